' Declares the designer part of a Windows Forms window with a tooltip, a status strip holding one
' label, a context menu, and a private Boolean and Integer.
Option Strict Off
Option Explicit On

Imports FendaLor
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class UIForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods in this partial class handle the strip's events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

    Private m_bInitialzing As Boolean
    Private m_intSelectedTab As Integer
    Public PopupMenu As System.Windows.Forms.ContextMenu
End Class
