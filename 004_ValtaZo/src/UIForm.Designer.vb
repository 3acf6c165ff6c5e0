<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UIForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cboBottomAngle As System.Windows.Forms.ComboBox
    Public WithEvents optBottomFlat As System.Windows.Forms.RadioButton
    Public WithEvents optBottomVShape As System.Windows.Forms.RadioButton
    Public WithEvents cmdSettingsClear As System.Windows.Forms.Button
    Public WithEvents cmdSettingsApply As System.Windows.Forms.Button
    Public WithEvents cboSettingsSaved As System.Windows.Forms.ComboBox
    Public WithEvents pctDiagram As System.Windows.Forms.PictureBox
    Public WithEvents cboHDiameter As System.Windows.Forms.ComboBox
    Public WithEvents cboHExtent As System.Windows.Forms.ComboBox
    Public WithEvents cboHDepth As System.Windows.Forms.ComboBox
    Public WithEvents cboCBDepth As System.Windows.Forms.ComboBox
    Public WithEvents cboCBDiameter As System.Windows.Forms.ComboBox
    Public WithEvents cboCSAngle As System.Windows.Forms.ComboBox
    Public WithEvents txtInsideDiameter As System.Windows.Forms.TextBox
    Public WithEvents lblHDiameter As System.Windows.Forms.Label
    Public WithEvents lblHExtent As System.Windows.Forms.Label
    Public WithEvents lblHDepth As System.Windows.Forms.Label
    Public WithEvents lblCBDiameter As System.Windows.Forms.Label
    Public WithEvents lblCBDepth As System.Windows.Forms.Label
    Public WithEvents lblCSAngle As System.Windows.Forms.Label
    Public WithEvents lblInsideDiameter As System.Windows.Forms.Label
    Public WithEvents FrameHole As System.Windows.Forms.GroupBox
    Public WithEvents chkTaper As System.Windows.Forms.CheckBox
    Public WithEvents cboTaperMethod As System.Windows.Forms.ComboBox
    Public WithEvents cboTaperTaper As System.Windows.Forms.ComboBox
    Public WithEvents lblTaperMethod As System.Windows.Forms.Label
    Public WithEvents lblTaperTaper As System.Windows.Forms.Label
    Public WithEvents FrameTapered As System.Windows.Forms.GroupBox
    Public WithEvents chkThread As System.Windows.Forms.CheckBox
    Public WithEvents cboThreadType As System.Windows.Forms.ComboBox
    Public WithEvents cboThreadDepth As System.Windows.Forms.ComboBox
    Public WithEvents chkTransferThread As System.Windows.Forms.CheckBox
    Public WithEvents chkTransferCallout As System.Windows.Forms.CheckBox
    Public WithEvents lblThreadType As System.Windows.Forms.Label
    Public WithEvents lblThreadDepth As System.Windows.Forms.Label
    Public WithEvents FrameThreaded As System.Windows.Forms.GroupBox
    Public WithEvents cboUnits As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents pctCDrilled As System.Windows.Forms.PictureBox
    Public WithEvents pctCSunk As System.Windows.Forms.PictureBox
    Public WithEvents pctCBored As System.Windows.Forms.PictureBox
    Public WithEvents pctSimple As System.Windows.Forms.PictureBox
    Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblBottomAngle As System.Windows.Forms.Label
    Public WithEvents FrameBottom As System.Windows.Forms.GroupBox
    Public WithEvents FrameSettings As System.Windows.Forms.GroupBox
    Public WithEvents frameMain As System.Windows.Forms.GroupBox
    Public WithEvents pctTaperThread As PictureBox
    Friend WithEvents lblFitTypes As Label
    Friend WithEvents lblFitObjectSize As Label
    Friend WithEvents lblFitObjectName As Label
    Friend WithEvents cboFitTypes As ComboBox
    Friend WithEvents cboFitObjectSize As ComboBox
    Friend WithEvents cboFitObjectName As ComboBox
    Friend WithEvents FrameFit As GroupBox
    Friend WithEvents Label1 As Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pctCDrilled = New System.Windows.Forms.PictureBox()
        Me.pctCSunk = New System.Windows.Forms.PictureBox()
        Me.pctCBored = New System.Windows.Forms.PictureBox()
        Me.pctSimple = New System.Windows.Forms.PictureBox()
        Me.pctTaperThread = New System.Windows.Forms.PictureBox()
        Me.cboBottomAngle = New System.Windows.Forms.ComboBox()
        Me.optBottomFlat = New System.Windows.Forms.RadioButton()
        Me.optBottomVShape = New System.Windows.Forms.RadioButton()
        Me.cmdSettingsClear = New System.Windows.Forms.Button()
        Me.cmdSettingsApply = New System.Windows.Forms.Button()
        Me.cboSettingsSaved = New System.Windows.Forms.ComboBox()
        Me.pctDiagram = New System.Windows.Forms.PictureBox()
        Me.FrameHole = New System.Windows.Forms.GroupBox()
        Me.cboHDiameter = New System.Windows.Forms.ComboBox()
        Me.cboHExtent = New System.Windows.Forms.ComboBox()
        Me.cboHDepth = New System.Windows.Forms.ComboBox()
        Me.cboCBDepth = New System.Windows.Forms.ComboBox()
        Me.cboCBDiameter = New System.Windows.Forms.ComboBox()
        Me.cboCSAngle = New System.Windows.Forms.ComboBox()
        Me.txtInsideDiameter = New System.Windows.Forms.TextBox()
        Me.lblHDiameter = New System.Windows.Forms.Label()
        Me.lblHExtent = New System.Windows.Forms.Label()
        Me.lblHDepth = New System.Windows.Forms.Label()
        Me.lblCBDiameter = New System.Windows.Forms.Label()
        Me.lblCBDepth = New System.Windows.Forms.Label()
        Me.lblCSAngle = New System.Windows.Forms.Label()
        Me.lblInsideDiameter = New System.Windows.Forms.Label()
        Me.FrameTapered = New System.Windows.Forms.GroupBox()
        Me.chkTaper = New System.Windows.Forms.CheckBox()
        Me.cboTaperMethod = New System.Windows.Forms.ComboBox()
        Me.cboTaperTaper = New System.Windows.Forms.ComboBox()
        Me.lblTaperMethod = New System.Windows.Forms.Label()
        Me.lblTaperTaper = New System.Windows.Forms.Label()
        Me.FrameThreaded = New System.Windows.Forms.GroupBox()
        Me.chkThread = New System.Windows.Forms.CheckBox()
        Me.cboThreadType = New System.Windows.Forms.ComboBox()
        Me.cboThreadDepth = New System.Windows.Forms.ComboBox()
        Me.chkTransferThread = New System.Windows.Forms.CheckBox()
        Me.chkTransferCallout = New System.Windows.Forms.CheckBox()
        Me.lblThreadType = New System.Windows.Forms.Label()
        Me.lblThreadDepth = New System.Windows.Forms.Label()
        Me.cboUnits = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdSaveSettings = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.FrameBottom = New System.Windows.Forms.GroupBox()
        Me.lblBottomAngle = New System.Windows.Forms.Label()
        Me.FrameSettings = New System.Windows.Forms.GroupBox()
        Me.frameMain = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FrameFit = New System.Windows.Forms.GroupBox()
        Me.lblFitObjectSize = New System.Windows.Forms.Label()
        Me.cboFitTypes = New System.Windows.Forms.ComboBox()
        Me.lblFitObjectName = New System.Windows.Forms.Label()
        Me.cboFitObjectSize = New System.Windows.Forms.ComboBox()
        Me.lblFitTypes = New System.Windows.Forms.Label()
        Me.cboFitObjectName = New System.Windows.Forms.ComboBox()
        CType(Me.pctCDrilled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCSunk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCBored, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctSimple, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctTaperThread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameHole.SuspendLayout()
        Me.FrameTapered.SuspendLayout()
        Me.FrameThreaded.SuspendLayout()
        Me.FrameBottom.SuspendLayout()
        Me.FrameSettings.SuspendLayout()
        Me.frameMain.SuspendLayout()
        Me.FrameFit.SuspendLayout()
        Me.SuspendLayout()
        Me.pctCDrilled.BackColor = System.Drawing.SystemColors.Control
        Me.pctCDrilled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctCDrilled.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.pctCDrilled, "pctCDrilled")
        Me.pctCDrilled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pctCDrilled.Name = "pctCDrilled"
        Me.pctCDrilled.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctCDrilled, resources.GetString("pctCDrilled.ToolTip"))
        Me.pctCSunk.BackColor = System.Drawing.SystemColors.Control
        Me.pctCSunk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctCSunk.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.pctCSunk, "pctCSunk")
        Me.pctCSunk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pctCSunk.Name = "pctCSunk"
        Me.pctCSunk.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctCSunk, resources.GetString("pctCSunk.ToolTip"))
        Me.pctCBored.BackColor = System.Drawing.SystemColors.Control
        Me.pctCBored.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctCBored.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.pctCBored, "pctCBored")
        Me.pctCBored.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pctCBored.Name = "pctCBored"
        Me.pctCBored.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctCBored, resources.GetString("pctCBored.ToolTip"))
        Me.pctSimple.BackColor = System.Drawing.SystemColors.Control
        Me.pctSimple.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctSimple.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.pctSimple, "pctSimple")
        Me.pctSimple.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pctSimple.Name = "pctSimple"
        Me.pctSimple.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctSimple, resources.GetString("pctSimple.ToolTip"))
        Me.pctTaperThread.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.pctTaperThread, "pctTaperThread")
        Me.pctTaperThread.Name = "pctTaperThread"
        Me.pctTaperThread.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctTaperThread, resources.GetString("pctTaperThread.ToolTip"))
        Me.cboBottomAngle.BackColor = System.Drawing.SystemColors.Window
        Me.cboBottomAngle.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboBottomAngle, "cboBottomAngle")
        Me.cboBottomAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBottomAngle.Items.AddRange(New Object() {resources.GetString("cboBottomAngle.Items"), resources.GetString("cboBottomAngle.Items1"), resources.GetString("cboBottomAngle.Items2"), resources.GetString("cboBottomAngle.Items3")})
        Me.cboBottomAngle.Name = "cboBottomAngle"
        Me.optBottomFlat.BackColor = System.Drawing.SystemColors.Control
        Me.optBottomFlat.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optBottomFlat, "optBottomFlat")
        Me.optBottomFlat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBottomFlat.Name = "optBottomFlat"
        Me.optBottomFlat.TabStop = True
        Me.optBottomFlat.UseVisualStyleBackColor = False
        Me.optBottomVShape.BackColor = System.Drawing.SystemColors.Control
        Me.optBottomVShape.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optBottomVShape, "optBottomVShape")
        Me.optBottomVShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBottomVShape.Name = "optBottomVShape"
        Me.optBottomVShape.TabStop = True
        Me.optBottomVShape.UseVisualStyleBackColor = False
        Me.cmdSettingsClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSettingsClear.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cmdSettingsClear, "cmdSettingsClear")
        Me.cmdSettingsClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSettingsClear.Name = "cmdSettingsClear"
        Me.cmdSettingsClear.UseVisualStyleBackColor = False
        Me.cmdSettingsApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSettingsApply.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cmdSettingsApply, "cmdSettingsApply")
        Me.cmdSettingsApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSettingsApply.Name = "cmdSettingsApply"
        Me.cmdSettingsApply.UseVisualStyleBackColor = False
        Me.cboSettingsSaved.BackColor = System.Drawing.SystemColors.Window
        Me.cboSettingsSaved.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSettingsSaved.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboSettingsSaved, "cboSettingsSaved")
        Me.cboSettingsSaved.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSettingsSaved.Name = "cboSettingsSaved"
        Me.pctDiagram.BackColor = System.Drawing.SystemColors.Control
        Me.pctDiagram.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctDiagram.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.pctDiagram, "pctDiagram")
        Me.pctDiagram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pctDiagram.Name = "pctDiagram"
        Me.pctDiagram.TabStop = False
        Me.FrameHole.BackColor = System.Drawing.SystemColors.Control
        Me.FrameHole.Controls.Add(Me.cboHDiameter)
        Me.FrameHole.Controls.Add(Me.cboHExtent)
        Me.FrameHole.Controls.Add(Me.cboHDepth)
        Me.FrameHole.Controls.Add(Me.cboCBDepth)
        Me.FrameHole.Controls.Add(Me.cboCBDiameter)
        Me.FrameHole.Controls.Add(Me.cboCSAngle)
        Me.FrameHole.Controls.Add(Me.txtInsideDiameter)
        Me.FrameHole.Controls.Add(Me.lblHDiameter)
        Me.FrameHole.Controls.Add(Me.lblHExtent)
        Me.FrameHole.Controls.Add(Me.lblHDepth)
        Me.FrameHole.Controls.Add(Me.lblCBDiameter)
        Me.FrameHole.Controls.Add(Me.lblCBDepth)
        Me.FrameHole.Controls.Add(Me.lblCSAngle)
        Me.FrameHole.Controls.Add(Me.lblInsideDiameter)
        resources.ApplyResources(Me.FrameHole, "FrameHole")
        Me.FrameHole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameHole.Name = "FrameHole"
        Me.FrameHole.TabStop = False
        Me.cboHDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.cboHDiameter.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboHDiameter, "cboHDiameter")
        Me.cboHDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHDiameter.Name = "cboHDiameter"
        Me.cboHExtent.BackColor = System.Drawing.SystemColors.Window
        Me.cboHExtent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHExtent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboHExtent, "cboHExtent")
        Me.cboHExtent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHExtent.Items.AddRange(New Object() {resources.GetString("cboHExtent.Items"), resources.GetString("cboHExtent.Items1")})
        Me.cboHExtent.Name = "cboHExtent"
        Me.cboHDepth.BackColor = System.Drawing.SystemColors.Window
        Me.cboHDepth.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboHDepth, "cboHDepth")
        Me.cboHDepth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHDepth.Name = "cboHDepth"
        Me.cboCBDepth.BackColor = System.Drawing.SystemColors.Window
        Me.cboCBDepth.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboCBDepth, "cboCBDepth")
        Me.cboCBDepth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCBDepth.Name = "cboCBDepth"
        Me.cboCBDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.cboCBDiameter.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboCBDiameter, "cboCBDiameter")
        Me.cboCBDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCBDiameter.Name = "cboCBDiameter"
        Me.cboCSAngle.BackColor = System.Drawing.SystemColors.Window
        Me.cboCSAngle.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboCSAngle, "cboCSAngle")
        Me.cboCSAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCSAngle.Items.AddRange(New Object() {resources.GetString("cboCSAngle.Items"), resources.GetString("cboCSAngle.Items1"), resources.GetString("cboCSAngle.Items2"), resources.GetString("cboCSAngle.Items3")})
        Me.cboCSAngle.Name = "cboCSAngle"
        Me.txtInsideDiameter.AcceptsReturn = True
        Me.txtInsideDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.txtInsideDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtInsideDiameter, "txtInsideDiameter")
        Me.txtInsideDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInsideDiameter.Name = "txtInsideDiameter"
        Me.lblHDiameter.BackColor = System.Drawing.SystemColors.Control
        Me.lblHDiameter.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblHDiameter, "lblHDiameter")
        Me.lblHDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHDiameter.Name = "lblHDiameter"
        Me.lblHExtent.BackColor = System.Drawing.SystemColors.Control
        Me.lblHExtent.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblHExtent, "lblHExtent")
        Me.lblHExtent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHExtent.Name = "lblHExtent"
        Me.lblHDepth.BackColor = System.Drawing.SystemColors.Control
        Me.lblHDepth.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblHDepth, "lblHDepth")
        Me.lblHDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHDepth.Name = "lblHDepth"
        Me.lblCBDiameter.BackColor = System.Drawing.SystemColors.Control
        Me.lblCBDiameter.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblCBDiameter, "lblCBDiameter")
        Me.lblCBDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCBDiameter.Name = "lblCBDiameter"
        Me.lblCBDepth.BackColor = System.Drawing.SystemColors.Control
        Me.lblCBDepth.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblCBDepth, "lblCBDepth")
        Me.lblCBDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCBDepth.Name = "lblCBDepth"
        Me.lblCSAngle.BackColor = System.Drawing.SystemColors.Control
        Me.lblCSAngle.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblCSAngle, "lblCSAngle")
        Me.lblCSAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCSAngle.Name = "lblCSAngle"
        Me.lblInsideDiameter.BackColor = System.Drawing.SystemColors.Control
        Me.lblInsideDiameter.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblInsideDiameter, "lblInsideDiameter")
        Me.lblInsideDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInsideDiameter.Name = "lblInsideDiameter"
        Me.FrameTapered.BackColor = System.Drawing.SystemColors.Control
        Me.FrameTapered.Controls.Add(Me.chkTaper)
        Me.FrameTapered.Controls.Add(Me.cboTaperMethod)
        Me.FrameTapered.Controls.Add(Me.cboTaperTaper)
        Me.FrameTapered.Controls.Add(Me.lblTaperMethod)
        Me.FrameTapered.Controls.Add(Me.lblTaperTaper)
        resources.ApplyResources(Me.FrameTapered, "FrameTapered")
        Me.FrameTapered.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameTapered.Name = "FrameTapered"
        Me.FrameTapered.TabStop = False
        Me.chkTaper.BackColor = System.Drawing.SystemColors.Control
        Me.chkTaper.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkTaper, "chkTaper")
        Me.chkTaper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTaper.Name = "chkTaper"
        Me.chkTaper.UseVisualStyleBackColor = False
        Me.cboTaperMethod.BackColor = System.Drawing.SystemColors.Window
        Me.cboTaperMethod.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboTaperMethod, "cboTaperMethod")
        Me.cboTaperMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTaperMethod.Items.AddRange(New Object() {resources.GetString("cboTaperMethod.Items"), resources.GetString("cboTaperMethod.Items1")})
        Me.cboTaperMethod.Name = "cboTaperMethod"
        Me.cboTaperTaper.BackColor = System.Drawing.SystemColors.Window
        Me.cboTaperTaper.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboTaperTaper, "cboTaperTaper")
        Me.cboTaperTaper.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTaperTaper.Name = "cboTaperTaper"
        Me.lblTaperMethod.BackColor = System.Drawing.SystemColors.Control
        Me.lblTaperMethod.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblTaperMethod, "lblTaperMethod")
        Me.lblTaperMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTaperMethod.Name = "lblTaperMethod"
        Me.lblTaperTaper.BackColor = System.Drawing.SystemColors.Control
        Me.lblTaperTaper.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblTaperTaper, "lblTaperTaper")
        Me.lblTaperTaper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTaperTaper.Name = "lblTaperTaper"
        Me.FrameThreaded.BackColor = System.Drawing.SystemColors.Control
        Me.FrameThreaded.Controls.Add(Me.chkThread)
        Me.FrameThreaded.Controls.Add(Me.cboThreadType)
        Me.FrameThreaded.Controls.Add(Me.cboThreadDepth)
        Me.FrameThreaded.Controls.Add(Me.chkTransferThread)
        Me.FrameThreaded.Controls.Add(Me.chkTransferCallout)
        Me.FrameThreaded.Controls.Add(Me.lblThreadType)
        Me.FrameThreaded.Controls.Add(Me.lblThreadDepth)
        resources.ApplyResources(Me.FrameThreaded, "FrameThreaded")
        Me.FrameThreaded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameThreaded.Name = "FrameThreaded"
        Me.FrameThreaded.TabStop = False
        Me.chkThread.BackColor = System.Drawing.SystemColors.Control
        Me.chkThread.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkThread, "chkThread")
        Me.chkThread.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkThread.Name = "chkThread"
        Me.chkThread.UseVisualStyleBackColor = False
        Me.cboThreadType.BackColor = System.Drawing.SystemColors.Window
        Me.cboThreadType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboThreadType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboThreadType, "cboThreadType")
        Me.cboThreadType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboThreadType.Name = "cboThreadType"
        Me.cboThreadDepth.BackColor = System.Drawing.SystemColors.Window
        Me.cboThreadDepth.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cboThreadDepth, "cboThreadDepth")
        Me.cboThreadDepth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboThreadDepth.Name = "cboThreadDepth"
        Me.chkTransferThread.BackColor = System.Drawing.SystemColors.Control
        Me.chkTransferThread.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkTransferThread, "chkTransferThread")
        Me.chkTransferThread.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTransferThread.Name = "chkTransferThread"
        Me.chkTransferThread.UseVisualStyleBackColor = False
        Me.chkTransferCallout.BackColor = System.Drawing.SystemColors.Control
        Me.chkTransferCallout.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkTransferCallout, "chkTransferCallout")
        Me.chkTransferCallout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTransferCallout.Name = "chkTransferCallout"
        Me.chkTransferCallout.UseVisualStyleBackColor = False
        Me.lblThreadType.BackColor = System.Drawing.SystemColors.Control
        Me.lblThreadType.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblThreadType, "lblThreadType")
        Me.lblThreadType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThreadType.Name = "lblThreadType"
        Me.lblThreadDepth.BackColor = System.Drawing.SystemColors.Control
        Me.lblThreadDepth.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblThreadDepth, "lblThreadDepth")
        Me.lblThreadDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThreadDepth.Name = "lblThreadDepth"
        Me.cboUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cboUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboUnits, "cboUnits")
        Me.cboUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUnits.Items.AddRange(New Object() {resources.GetString("cboUnits.Items"), resources.GetString("cboUnits.Items1")})
        Me.cboUnits.Name = "cboUnits"
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = False
        Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cmdSaveSettings, "cmdSaveSettings")
        Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.FrameBottom.BackColor = System.Drawing.SystemColors.Control
        Me.FrameBottom.Controls.Add(Me.lblBottomAngle)
        Me.FrameBottom.Controls.Add(Me.cboBottomAngle)
        Me.FrameBottom.Controls.Add(Me.optBottomFlat)
        Me.FrameBottom.Controls.Add(Me.optBottomVShape)
        resources.ApplyResources(Me.FrameBottom, "FrameBottom")
        Me.FrameBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameBottom.Name = "FrameBottom"
        Me.FrameBottom.TabStop = False
        Me.lblBottomAngle.BackColor = System.Drawing.SystemColors.Control
        Me.lblBottomAngle.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblBottomAngle, "lblBottomAngle")
        Me.lblBottomAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBottomAngle.Name = "lblBottomAngle"
        Me.FrameSettings.BackColor = System.Drawing.SystemColors.Control
        Me.FrameSettings.Controls.Add(Me.cboSettingsSaved)
        Me.FrameSettings.Controls.Add(Me.cmdSettingsClear)
        Me.FrameSettings.Controls.Add(Me.cmdSaveSettings)
        Me.FrameSettings.Controls.Add(Me.cmdSettingsApply)
        resources.ApplyResources(Me.FrameSettings, "FrameSettings")
        Me.FrameSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameSettings.Name = "FrameSettings"
        Me.FrameSettings.TabStop = False
        Me.frameMain.BackColor = System.Drawing.SystemColors.Control
        Me.frameMain.Controls.Add(Me.Label1)
        Me.frameMain.Controls.Add(Me.FrameFit)
        Me.frameMain.Controls.Add(Me.FrameBottom)
        Me.frameMain.Controls.Add(Me.FrameHole)
        Me.frameMain.Controls.Add(Me.cboUnits)
        Me.frameMain.Controls.Add(Me.FrameThreaded)
        Me.frameMain.Controls.Add(Me.FrameTapered)
        Me.frameMain.Controls.Add(Me.FrameSettings)
        resources.ApplyResources(Me.frameMain, "frameMain")
        Me.frameMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameMain.Name = "frameMain"
        Me.frameMain.TabStop = False
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.FrameFit.Controls.Add(Me.lblFitObjectSize)
        Me.FrameFit.Controls.Add(Me.cboFitTypes)
        Me.FrameFit.Controls.Add(Me.lblFitObjectName)
        Me.FrameFit.Controls.Add(Me.cboFitObjectSize)
        Me.FrameFit.Controls.Add(Me.lblFitTypes)
        Me.FrameFit.Controls.Add(Me.cboFitObjectName)
        resources.ApplyResources(Me.FrameFit, "FrameFit")
        Me.FrameFit.Name = "FrameFit"
        Me.FrameFit.TabStop = False
        resources.ApplyResources(Me.lblFitObjectSize, "lblFitObjectSize")
        Me.lblFitObjectSize.Name = "lblFitObjectSize"
        Me.cboFitTypes.FormattingEnabled = True
        resources.ApplyResources(Me.cboFitTypes, "cboFitTypes")
        Me.cboFitTypes.Name = "cboFitTypes"
        resources.ApplyResources(Me.lblFitObjectName, "lblFitObjectName")
        Me.lblFitObjectName.Name = "lblFitObjectName"
        Me.cboFitObjectSize.FormattingEnabled = True
        resources.ApplyResources(Me.cboFitObjectSize, "cboFitObjectSize")
        Me.cboFitObjectSize.Name = "cboFitObjectSize"
        resources.ApplyResources(Me.lblFitTypes, "lblFitTypes")
        Me.lblFitTypes.Name = "lblFitTypes"
        Me.cboFitObjectName.DropDownWidth = 315
        Me.cboFitObjectName.FormattingEnabled = True
        resources.ApplyResources(Me.cboFitObjectName, "cboFitObjectName")
        Me.cboFitObjectName.Name = "cboFitObjectName"
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pctTaperThread)
        Me.Controls.Add(Me.pctDiagram)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pctCDrilled)
        Me.Controls.Add(Me.pctCSunk)
        Me.Controls.Add(Me.pctCBored)
        Me.Controls.Add(Me.pctSimple)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.frameMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "UIForm"
        CType(Me.pctCDrilled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCSunk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCBored, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctSimple, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctTaperThread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDiagram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameHole.ResumeLayout(False)
        Me.FrameHole.PerformLayout()
        Me.FrameTapered.ResumeLayout(False)
        Me.FrameThreaded.ResumeLayout(False)
        Me.FrameBottom.ResumeLayout(False)
        Me.FrameSettings.ResumeLayout(False)
        Me.frameMain.ResumeLayout(False)
        Me.frameMain.PerformLayout()
        Me.FrameFit.ResumeLayout(False)
        Me.FrameFit.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
