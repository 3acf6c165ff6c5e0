Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GBHotFormedSteel1
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents List1 As System.Windows.Forms.ListBox
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents GBFirCommand2 As System.Windows.Forms.Button
	Public WithEvents GBFirCommand1 As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GBHotFormedSteel1))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.List1 = New System.Windows.Forms.ListBox
		Me.Picture1 = New System.Windows.Forms.PictureBox
		Me.GBFirCommand2 = New System.Windows.Forms.Button
		Me.GBFirCommand1 = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'List1
		'
		Me.List1.BackColor = System.Drawing.SystemColors.Window
		Me.List1.Cursor = System.Windows.Forms.Cursors.Default
		Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.List1, "List1")
		Me.List1.Name = "List1"
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.SystemColors.Control
		Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Picture1, "Picture1")
		Me.Picture1.Name = "Picture1"
		Me.Picture1.TabStop = False
		'
		'GBFirCommand2
		'
		Me.GBFirCommand2.BackColor = System.Drawing.SystemColors.Control
		Me.GBFirCommand2.Cursor = System.Windows.Forms.Cursors.Default
		Me.GBFirCommand2.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.GBFirCommand2, "GBFirCommand2")
		Me.GBFirCommand2.Name = "GBFirCommand2"
		Me.GBFirCommand2.UseVisualStyleBackColor = False
		'
		'GBFirCommand1
		'
		Me.GBFirCommand1.BackColor = System.Drawing.SystemColors.Control
		Me.GBFirCommand1.Cursor = System.Windows.Forms.Cursors.Default
		Me.GBFirCommand1.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.GBFirCommand1, "GBFirCommand1")
		Me.GBFirCommand1.Name = "GBFirCommand1"
		Me.GBFirCommand1.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'GBHotFormedSteel1
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.List1)
		Me.Controls.Add(Me.Picture1)
		Me.Controls.Add(Me.GBFirCommand2)
		Me.Controls.Add(Me.GBFirCommand1)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Name = "GBHotFormedSteel1"
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
