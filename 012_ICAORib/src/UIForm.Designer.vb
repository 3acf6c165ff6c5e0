<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UIForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		m_bInitialzing = True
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
    Public WithEvents optLength As System.Windows.Forms.RadioButton
    Public WithEvents optWidth As System.Windows.Forms.RadioButton
    Public WithEvents fraDirection As System.Windows.Forms.GroupBox
    Public WithEvents chkTaper As System.Windows.Forms.CheckBox
    Public WithEvents txtTaperAngle As System.Windows.Forms.TextBox
    Public WithEvents lblTaperAngle As System.Windows.Forms.Label
    Public WithEvents fraTapering As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtHeight As System.Windows.Forms.TextBox
    Public WithEvents txtThickness As System.Windows.Forms.TextBox
    Public WithEvents lblHeight As System.Windows.Forms.Label
    Public WithEvents lblThickness As System.Windows.Forms.Label
    Public WithEvents fraParameters As System.Windows.Forms.GroupBox
    Public WithEvents pctPicture As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optLength = New System.Windows.Forms.RadioButton()
        Me.optWidth = New System.Windows.Forms.RadioButton()
        Me.fraDirection = New System.Windows.Forms.GroupBox()
        Me.fraTapering = New System.Windows.Forms.GroupBox()
        Me.chkTaper = New System.Windows.Forms.CheckBox()
        Me.txtTaperAngle = New System.Windows.Forms.TextBox()
        Me.lblTaperAngle = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraParameters = New System.Windows.Forms.GroupBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.txtThickness = New System.Windows.Forms.TextBox()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblThickness = New System.Windows.Forms.Label()
        Me.pctPicture = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.fraTapering.SuspendLayout()
        Me.fraParameters.SuspendLayout()
        CType(Me.pctPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'optLength
        '
        Me.optLength.BackColor = System.Drawing.SystemColors.Control
        Me.optLength.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optLength, "optLength")
        Me.optLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLength.Name = "optLength"
        Me.optLength.TabStop = True
        Me.optLength.UseVisualStyleBackColor = False
        '
        'optWidth
        '
        Me.optWidth.BackColor = System.Drawing.SystemColors.Control
        Me.optWidth.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optWidth, "optWidth")
        Me.optWidth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optWidth.Name = "optWidth"
        Me.optWidth.TabStop = True
        Me.optWidth.UseVisualStyleBackColor = False
        '
        'fraDirection
        '
        Me.fraDirection.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.fraDirection, "fraDirection")
        Me.fraDirection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDirection.Name = "fraDirection"
        Me.fraDirection.TabStop = False
        '
        'fraTapering
        '
        Me.fraTapering.BackColor = System.Drawing.SystemColors.Control
        Me.fraTapering.Controls.Add(Me.chkTaper)
        Me.fraTapering.Controls.Add(Me.txtTaperAngle)
        Me.fraTapering.Controls.Add(Me.lblTaperAngle)
        resources.ApplyResources(Me.fraTapering, "fraTapering")
        Me.fraTapering.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTapering.Name = "fraTapering"
        Me.fraTapering.TabStop = False
        '
        'chkTaper
        '
        Me.chkTaper.BackColor = System.Drawing.SystemColors.Control
        Me.chkTaper.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkTaper, "chkTaper")
        Me.chkTaper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTaper.Name = "chkTaper"
        Me.chkTaper.UseVisualStyleBackColor = False
        '
        'txtTaperAngle
        '
        Me.txtTaperAngle.AcceptsReturn = True
        Me.txtTaperAngle.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaperAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtTaperAngle, "txtTaperAngle")
        Me.txtTaperAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTaperAngle.Name = "txtTaperAngle"
        '
        'lblTaperAngle
        '
        Me.lblTaperAngle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTaperAngle.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblTaperAngle, "lblTaperAngle")
        Me.lblTaperAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTaperAngle.Name = "lblTaperAngle"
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
        'fraParameters
        '
        Me.fraParameters.BackColor = System.Drawing.SystemColors.Control
        Me.fraParameters.Controls.Add(Me.txtHeight)
        Me.fraParameters.Controls.Add(Me.txtThickness)
        Me.fraParameters.Controls.Add(Me.lblHeight)
        Me.fraParameters.Controls.Add(Me.lblThickness)
        resources.ApplyResources(Me.fraParameters, "fraParameters")
        Me.fraParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraParameters.Name = "fraParameters"
        Me.fraParameters.TabStop = False
        '
        'txtHeight
        '
        Me.txtHeight.AcceptsReturn = True
        Me.txtHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtHeight, "txtHeight")
        Me.txtHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeight.Name = "txtHeight"
        '
        'txtThickness
        '
        Me.txtThickness.AcceptsReturn = True
        Me.txtThickness.BackColor = System.Drawing.SystemColors.Window
        Me.txtThickness.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtThickness, "txtThickness")
        Me.txtThickness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtThickness.Name = "txtThickness"
        '
        'lblHeight
        '
        Me.lblHeight.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeight.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblHeight, "lblHeight")
        Me.lblHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeight.Name = "lblHeight"
        '
        'lblThickness
        '
        Me.lblThickness.BackColor = System.Drawing.SystemColors.Control
        Me.lblThickness.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblThickness, "lblThickness")
        Me.lblThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThickness.Name = "lblThickness"
        '
        'pctPicture
        '
        Me.pctPicture.BackColor = System.Drawing.Color.White
        Me.pctPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctPicture.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.pctPicture, "pctPicture")
        Me.pctPicture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pctPicture.Name = "pctPicture"
        Me.pctPicture.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'UIForm
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.optLength)
        Me.Controls.Add(Me.optWidth)
        Me.Controls.Add(Me.fraDirection)
        Me.Controls.Add(Me.fraTapering)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.fraParameters)
        Me.Controls.Add(Me.pctPicture)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UIForm"
        Me.fraTapering.ResumeLayout(False)
        Me.fraTapering.PerformLayout()
        Me.fraParameters.ResumeLayout(False)
        Me.fraParameters.PerformLayout()
        CType(Me.pctPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
#End Region
End Class
