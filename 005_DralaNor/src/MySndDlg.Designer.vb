<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class MySndDlg
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'窗体重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents ListMenu As System.Windows.Forms.ListBox
	Public WithEvents LastBtn As System.Windows.Forms.Button
	Public WithEvents DataGrid1 As System.Windows.Forms.DataGridView
	Public WithEvents OKButton As System.Windows.Forms.Button
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MySndDlg))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.ListMenu = New System.Windows.Forms.ListBox
        Me.LastBtn = New System.Windows.Forms.Button
        Me.DataGrid1 = New System.Windows.Forms.DataGridView
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.WasherCheckBox = New System.Windows.Forms.CheckBox
        Me.CompressCheckBox = New System.Windows.Forms.CheckBox
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'ListMenu
        '
        Me.ListMenu.BackColor = System.Drawing.SystemColors.Window
        Me.ListMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListMenu.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.ListMenu, "ListMenu")
        Me.ListMenu.Name = "ListMenu"
        '
        'LastBtn
        '
        Me.LastBtn.BackColor = System.Drawing.SystemColors.Control
        Me.LastBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.LastBtn.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.LastBtn, "LastBtn")
        Me.LastBtn.Name = "LastBtn"
        Me.LastBtn.UseVisualStyleBackColor = False
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowUserToAddRows = False
        Me.DataGrid1.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.DataGrid1, "DataGrid1")
        Me.DataGrid1.MultiSelect = False
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.RowTemplate.Height = 23
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.CancelButton_Renamed, "CancelButton_Renamed")
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'WasherCheckBox
        '
        resources.ApplyResources(Me.WasherCheckBox, "WasherCheckBox")
        Me.WasherCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WasherCheckBox.Name = "WasherCheckBox"
        Me.WasherCheckBox.UseVisualStyleBackColor = True
        '
        'CompressCheckBox
        '
        resources.ApplyResources(Me.CompressCheckBox, "CompressCheckBox")
        Me.CompressCheckBox.Name = "CompressCheckBox"
        Me.CompressCheckBox.UseVisualStyleBackColor = True
        '
        'MySndDlg
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.CompressCheckBox)
        Me.Controls.Add(Me.WasherCheckBox)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.LastBtn)
        Me.Controls.Add(Me.ListMenu)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MySndDlg"
        Me.ShowInTaskbar = False
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents WasherCheckBox As System.Windows.Forms.CheckBox
	Friend WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Friend WithEvents CompressCheckBox As System.Windows.Forms.CheckBox
#End Region
End Class
