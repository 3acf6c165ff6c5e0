<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UIForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		m_bInitialzing = False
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
	Public WithEvents cmdPreview As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents chkReverseColumn As System.Windows.Forms.CheckBox
	Public WithEvents chkReverseRow As System.Windows.Forms.CheckBox
	Public WithEvents cboBehavior As System.Windows.Forms.ComboBox
	Public WithEvents txtStagger As System.Windows.Forms.TextBox
	Public WithEvents txtColSpacing As System.Windows.Forms.TextBox
	Public WithEvents txtRowSpacing As System.Windows.Forms.TextBox
	Public WithEvents txtColNum As System.Windows.Forms.TextBox
	Public WithEvents txtRowNum As System.Windows.Forms.TextBox
	Public WithEvents lblPattern As System.Windows.Forms.Label
	Public WithEvents lblStaggerOffset As System.Windows.Forms.Label
	Public WithEvents lblColSpacing As System.Windows.Forms.Label
	Public WithEvents lblRowSpacing As System.Windows.Forms.Label
	Public WithEvents lblNumCols As System.Windows.Forms.Label
	Public WithEvents lblNumRows As System.Windows.Forms.Label
	Public WithEvents fraOptions As System.Windows.Forms.GroupBox
	Public WithEvents pctPicture As System.Windows.Forms.PictureBox

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip()
		Me.cmdPreview = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.fraOptions = New System.Windows.Forms.GroupBox()
		Me.chkReverseColumn = New System.Windows.Forms.CheckBox()
		Me.chkReverseRow = New System.Windows.Forms.CheckBox()
		Me.cboBehavior = New System.Windows.Forms.ComboBox()
		Me.txtStagger = New System.Windows.Forms.TextBox()
		Me.txtColSpacing = New System.Windows.Forms.TextBox()
		Me.txtRowSpacing = New System.Windows.Forms.TextBox()
		Me.txtColNum = New System.Windows.Forms.TextBox()
		Me.txtRowNum = New System.Windows.Forms.TextBox()
		Me.lblPattern = New System.Windows.Forms.Label()
		Me.lblStaggerOffset = New System.Windows.Forms.Label()
		Me.lblColSpacing = New System.Windows.Forms.Label()
		Me.lblRowSpacing = New System.Windows.Forms.Label()
		Me.lblNumCols = New System.Windows.Forms.Label()
		Me.lblNumRows = New System.Windows.Forms.Label()
		Me.pctPicture = New System.Windows.Forms.PictureBox()
		Me.StatusBar = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.fraOptions.SuspendLayout()
		CType(Me.pctPicture, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StatusBar.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdPreview
		'
		Me.cmdPreview.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreview.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cmdPreview, "cmdPreview")
		Me.cmdPreview.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPreview.Name = "cmdPreview"
		Me.cmdPreview.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.CausesValidation = False
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cmdCancel, "cmdCancel")
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cmdOK, "cmdOK")
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'fraOptions
		'
		Me.fraOptions.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptions.Controls.Add(Me.chkReverseColumn)
		Me.fraOptions.Controls.Add(Me.chkReverseRow)
		Me.fraOptions.Controls.Add(Me.cboBehavior)
		Me.fraOptions.Controls.Add(Me.txtStagger)
		Me.fraOptions.Controls.Add(Me.txtColSpacing)
		Me.fraOptions.Controls.Add(Me.txtRowSpacing)
		Me.fraOptions.Controls.Add(Me.txtColNum)
		Me.fraOptions.Controls.Add(Me.txtRowNum)
		Me.fraOptions.Controls.Add(Me.lblPattern)
		Me.fraOptions.Controls.Add(Me.lblStaggerOffset)
		Me.fraOptions.Controls.Add(Me.lblColSpacing)
		Me.fraOptions.Controls.Add(Me.lblRowSpacing)
		Me.fraOptions.Controls.Add(Me.lblNumCols)
		Me.fraOptions.Controls.Add(Me.lblNumRows)
		resources.ApplyResources(Me.fraOptions, "fraOptions")
		Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptions.Name = "fraOptions"
		Me.fraOptions.TabStop = False
		'
		'chkReverseColumn
		'
		Me.chkReverseColumn.BackColor = System.Drawing.SystemColors.Control
		Me.chkReverseColumn.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkReverseColumn, "chkReverseColumn")
		Me.chkReverseColumn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReverseColumn.Name = "chkReverseColumn"
		Me.chkReverseColumn.UseVisualStyleBackColor = False
		'
		'chkReverseRow
		'
		Me.chkReverseRow.BackColor = System.Drawing.SystemColors.Control
		Me.chkReverseRow.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkReverseRow, "chkReverseRow")
		Me.chkReverseRow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReverseRow.Name = "chkReverseRow"
		Me.chkReverseRow.UseVisualStyleBackColor = False
		'
		'cboBehavior
		'
		Me.cboBehavior.BackColor = System.Drawing.SystemColors.Window
		Me.cboBehavior.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBehavior.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboBehavior, "cboBehavior")
		Me.cboBehavior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBehavior.Items.AddRange(New Object() {resources.GetString("cboBehavior.Items"), resources.GetString("cboBehavior.Items1")})
		Me.cboBehavior.Name = "cboBehavior"
		'
		'txtStagger
		'
		Me.txtStagger.AcceptsReturn = True
		Me.txtStagger.BackColor = System.Drawing.SystemColors.Window
		Me.txtStagger.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtStagger, "txtStagger")
		Me.txtStagger.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStagger.Name = "txtStagger"
		'
		'txtColSpacing
		'
		Me.txtColSpacing.AcceptsReturn = True
		Me.txtColSpacing.BackColor = System.Drawing.SystemColors.Window
		Me.txtColSpacing.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtColSpacing, "txtColSpacing")
		Me.txtColSpacing.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtColSpacing.Name = "txtColSpacing"
		'
		'txtRowSpacing
		'
		Me.txtRowSpacing.AcceptsReturn = True
		Me.txtRowSpacing.BackColor = System.Drawing.SystemColors.Window
		Me.txtRowSpacing.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtRowSpacing, "txtRowSpacing")
		Me.txtRowSpacing.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRowSpacing.Name = "txtRowSpacing"
		'
		'txtColNum
		'
		Me.txtColNum.AcceptsReturn = True
		Me.txtColNum.BackColor = System.Drawing.SystemColors.Window
		Me.txtColNum.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtColNum, "txtColNum")
		Me.txtColNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtColNum.Name = "txtColNum"
		'
		'txtRowNum
		'
		Me.txtRowNum.AcceptsReturn = True
		Me.txtRowNum.BackColor = System.Drawing.SystemColors.Window
		Me.txtRowNum.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtRowNum, "txtRowNum")
		Me.txtRowNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRowNum.Name = "txtRowNum"
		'
		'lblPattern
		'
		Me.lblPattern.BackColor = System.Drawing.SystemColors.Control
		Me.lblPattern.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblPattern, "lblPattern")
		Me.lblPattern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPattern.Name = "lblPattern"
		'
		'lblStaggerOffset
		'
		Me.lblStaggerOffset.BackColor = System.Drawing.SystemColors.Control
		Me.lblStaggerOffset.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblStaggerOffset, "lblStaggerOffset")
		Me.lblStaggerOffset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStaggerOffset.Name = "lblStaggerOffset"
		'
		'lblColSpacing
		'
		Me.lblColSpacing.BackColor = System.Drawing.SystemColors.Control
		Me.lblColSpacing.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblColSpacing, "lblColSpacing")
		Me.lblColSpacing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColSpacing.Name = "lblColSpacing"
		'
		'lblRowSpacing
		'
		Me.lblRowSpacing.BackColor = System.Drawing.SystemColors.Control
		Me.lblRowSpacing.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRowSpacing, "lblRowSpacing")
		Me.lblRowSpacing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRowSpacing.Name = "lblRowSpacing"
		'
		'lblNumCols
		'
		Me.lblNumCols.BackColor = System.Drawing.SystemColors.Control
		Me.lblNumCols.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblNumCols, "lblNumCols")
		Me.lblNumCols.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNumCols.Name = "lblNumCols"
		'
		'lblNumRows
		'
		Me.lblNumRows.BackColor = System.Drawing.SystemColors.Control
		Me.lblNumRows.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblNumRows, "lblNumRows")
		Me.lblNumRows.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNumRows.Name = "lblNumRows"
		'
		'pctPicture
		'
		Me.pctPicture.BackColor = System.Drawing.SystemColors.Control
		Me.pctPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pctPicture.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.pctPicture, "pctPicture")
		Me.pctPicture.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pctPicture.Name = "pctPicture"
		Me.pctPicture.TabStop = False
		'
		'StatusBar
		'
		Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
		resources.ApplyResources(Me.StatusBar, "StatusBar")
		Me.StatusBar.Name = "StatusBar"
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
		'
		'ToolStripStatusLabel2
		'
		Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
		resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
		'
		'UIForm
		'
		Me.AcceptButton = Me.cmdOK
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.StatusBar)
		Me.Controls.Add(Me.cmdPreview)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.fraOptions)
		Me.Controls.Add(Me.pctPicture)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "UIForm"
		Me.fraOptions.ResumeLayout(False)
		Me.fraOptions.PerformLayout()
		CType(Me.pctPicture, System.ComponentModel.ISupportInitialize).EndInit()
		Me.StatusBar.ResumeLayout(False)
		Me.StatusBar.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
#End Region 
End Class
