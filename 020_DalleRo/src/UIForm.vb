' Designer-declared form holding a tooltip, spur bore radius and radius type inputs, and a status
' strip, with a flag that is True only while the constructor builds the controls.
Option Explicit On

Imports System.Windows.Forms

Imports ZALRIDORExpress = ZALRIDORExpression

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class UIForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit dispose, while the base form is
        ' disposed on every path.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtSpurBoreRadius As System.Windows.Forms.TextBox
    Public WithEvents cboSpurRadiusType As System.Windows.Forms.ComboBox
    Public WithEvents txtSpurRadiusType As System.Windows.Forms.TextBox
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' True only during InitializeComponent inside New, and False after construction ends.
    ''' </summary>
    Private m_bInitialzing As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        ' The flag is set before InitializeComponent, so control events raised during setup can
        ' see it.
        m_bInitialzing = True
        InitializeComponent()
        m_bInitialzing = False
    End Sub

End Class
