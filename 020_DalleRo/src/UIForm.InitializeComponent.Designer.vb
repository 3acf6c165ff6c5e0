Partial Class UIForm
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.  
		'Do not modify it using the code editor.
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ctlTab = New System.Windows.Forms.TabControl()
		Me._ctlTab_TabPage0 = New System.Windows.Forms.TabPage()
		Me.frameSpurSizeProperties = New System.Windows.Forms.GroupBox()
		Me.txtSpurBoreRadius = New System.Windows.Forms.TextBox()
		Me.cboSpurRadiusType = New System.Windows.Forms.ComboBox()
		Me.txtSpurRadiusType = New System.Windows.Forms.TextBox()
		Me.txtSpurThickness = New System.Windows.Forms.TextBox()
		Me.lblSpurThickness = New System.Windows.Forms.Label()
		Me.lblSpurBoreRadius = New System.Windows.Forms.Label()
		Me.frameSpurTeethProperties = New System.Windows.Forms.GroupBox()
		Me.cboSpurToothProfile = New System.Windows.Forms.ComboBox()
		Me.chkSpurFilletTeeth = New System.Windows.Forms.CheckBox()
		Me.txtSpurNumberTeeth = New System.Windows.Forms.TextBox()
		Me.cboSpurPressureAngle = New System.Windows.Forms.ComboBox()
		Me.lblSpurDeg = New System.Windows.Forms.Label()
		Me.lblSpurNumberTeeth = New System.Windows.Forms.Label()
		Me.lblSpurPressureAngle = New System.Windows.Forms.Label()
		Me.lblSpurToothProfile = New System.Windows.Forms.Label()
		Me.chkSpurInternal = New System.Windows.Forms.CheckBox()
		Me.PictureBoxSpur = New System.Windows.Forms.PictureBox()
		Me._ctlTab_TabPage1 = New System.Windows.Forms.TabPage()
		Me.PictureBoxHelical = New System.Windows.Forms.PictureBox()
		Me.frameHelicalSizeProperties = New System.Windows.Forms.GroupBox()
		Me.txtHelicalThickness = New System.Windows.Forms.TextBox()
		Me.txtHelicalRadiusType = New System.Windows.Forms.TextBox()
		Me.cboHelicalRadiusType = New System.Windows.Forms.ComboBox()
		Me.txtHelicalBoreRadius = New System.Windows.Forms.TextBox()
		Me.lblHelicalBoreRadius = New System.Windows.Forms.Label()
		Me.lblHelicalThickness = New System.Windows.Forms.Label()
		Me.frameHelicalTeethProperties = New System.Windows.Forms.GroupBox()
		Me.frameHelicalType = New System.Windows.Forms.GroupBox()
		Me.cboHelicalType = New System.Windows.Forms.ComboBox()
		Me.txtHelicalGrooveWidth = New System.Windows.Forms.TextBox()
		Me.txtHelicalStaggerRatio = New System.Windows.Forms.TextBox()
		Me.lblHelicalGrooveWidth = New System.Windows.Forms.Label()
		Me.lblHelicalStaggerRatio = New System.Windows.Forms.Label()
		Me.lblHelicalStaggerRatioLimits = New System.Windows.Forms.Label()
		Me.txtHelicalHelixAngle = New System.Windows.Forms.TextBox()
		Me.cboHelicalPressureAngle = New System.Windows.Forms.ComboBox()
		Me.txtHelicalNumberTeeth = New System.Windows.Forms.TextBox()
		Me.chkHelicalFilletTeeth = New System.Windows.Forms.CheckBox()
		Me.cboHelicalToothProfile = New System.Windows.Forms.ComboBox()
		Me.lblHelicalDeg2 = New System.Windows.Forms.Label()
		Me.lblHelicalDeg1 = New System.Windows.Forms.Label()
		Me.lblHelicalHelixAngle = New System.Windows.Forms.Label()
		Me.lblHelicalToothProfile = New System.Windows.Forms.Label()
		Me.lblHelicalPressureAngle = New System.Windows.Forms.Label()
		Me.lblHelicalNumberTeeth = New System.Windows.Forms.Label()
		Me.chkHelicalInternal = New System.Windows.Forms.CheckBox()
		Me._ctlTab_TabPage2 = New System.Windows.Forms.TabPage()
		Me.PictureBoxBevel = New System.Windows.Forms.PictureBox()
		Me.frameBevelSizeProperties = New System.Windows.Forms.GroupBox()
		Me.txtBevelThickness = New System.Windows.Forms.TextBox()
		Me.txtBevelBoreRadius = New System.Windows.Forms.TextBox()
		Me.cboBevelRadiusType = New System.Windows.Forms.ComboBox()
		Me.txtBevelRadiusType = New System.Windows.Forms.TextBox()
		Me.lblBevelThickness = New System.Windows.Forms.Label()
		Me.lblBevelBoreRadius = New System.Windows.Forms.Label()
		Me.frameBevelTeethProperties = New System.Windows.Forms.GroupBox()
		Me.frameBevelType = New System.Windows.Forms.GroupBox()
		Me.txtBevelZerolAngle = New System.Windows.Forms.TextBox()
		Me.txtBevelSkewAngle = New System.Windows.Forms.TextBox()
		Me.cboBevelType = New System.Windows.Forms.ComboBox()
		Me.lblBevelZerolAngle = New System.Windows.Forms.Label()
		Me.lblBevelSkewAngle = New System.Windows.Forms.Label()
		Me.lblBevelDeg3 = New System.Windows.Forms.Label()
		Me.lblBevelDeg4 = New System.Windows.Forms.Label()
		Me.txtBevelPitchAngle = New System.Windows.Forms.TextBox()
		Me.cboBevelToothProfile = New System.Windows.Forms.ComboBox()
		Me.chkBevelFilletTeeth = New System.Windows.Forms.CheckBox()
		Me.txtBevelNumberTeeth = New System.Windows.Forms.TextBox()
		Me.cboBevelPressureAngle = New System.Windows.Forms.ComboBox()
		Me.lblBevelDeg2 = New System.Windows.Forms.Label()
		Me.lblBevelDeg1 = New System.Windows.Forms.Label()
		Me.lblBevelPitchAngle = New System.Windows.Forms.Label()
		Me.lblBevelNumberTeeth = New System.Windows.Forms.Label()
		Me.lblBevelPressureAngle = New System.Windows.Forms.Label()
		Me.lblBevelToothProfile = New System.Windows.Forms.Label()
		Me._ctlTab_TabPage3 = New System.Windows.Forms.TabPage()
		Me.PictureBoxWorm = New System.Windows.Forms.PictureBox()
		Me.frameWormSizeProperties = New System.Windows.Forms.GroupBox()
		Me.txtWormThreadLength = New System.Windows.Forms.TextBox()
		Me.txtWormRadiusType = New System.Windows.Forms.TextBox()
		Me.cboWormRadiusType = New System.Windows.Forms.ComboBox()
		Me.txtWormShaftLength = New System.Windows.Forms.TextBox()
		Me.lblWormShaftLength = New System.Windows.Forms.Label()
		Me.lblWormThreadLength = New System.Windows.Forms.Label()
		Me.frameWormTeethProperties = New System.Windows.Forms.GroupBox()
		Me.cboWormPressureAngle = New System.Windows.Forms.ComboBox()
		Me.txtWormNumberCoils = New System.Windows.Forms.TextBox()
		Me.lblWormDeg = New System.Windows.Forms.Label()
		Me.lblWormPressureAngle = New System.Windows.Forms.Label()
		Me.lblWormNumberCoils = New System.Windows.Forms.Label()
		Me._ctlTab_TabPage4 = New System.Windows.Forms.TabPage()
		Me.PictureBoxRack = New System.Windows.Forms.PictureBox()
		Me.frameRackTeethProperties = New System.Windows.Forms.GroupBox()
		Me.cboRackPressureAngle = New System.Windows.Forms.ComboBox()
		Me.txtRackNumberTeeth = New System.Windows.Forms.TextBox()
		Me.chkRackFilletTeeth = New System.Windows.Forms.CheckBox()
		Me.cboRackToothProfile = New System.Windows.Forms.ComboBox()
		Me.lblRackDeg = New System.Windows.Forms.Label()
		Me.lblRackToothProfile = New System.Windows.Forms.Label()
		Me.lblRackPressureAngle = New System.Windows.Forms.Label()
		Me.lblRackNumberTeeth = New System.Windows.Forms.Label()
		Me.frameRackSizeProperties = New System.Windows.Forms.GroupBox()
		Me.txtRackBaseHeight = New System.Windows.Forms.TextBox()
		Me.txtRackLength = New System.Windows.Forms.TextBox()
		Me.txtRackThickness = New System.Windows.Forms.TextBox()
		Me.lblRackBaseHeight = New System.Windows.Forms.Label()
		Me.lblRackLength = New System.Windows.Forms.Label()
		Me.lblRackThickness = New System.Windows.Forms.Label()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.StatusBar = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ctlTab.SuspendLayout()
		Me._ctlTab_TabPage0.SuspendLayout()
		Me.frameSpurSizeProperties.SuspendLayout()
		Me.frameSpurTeethProperties.SuspendLayout()
		CType(Me.PictureBoxSpur, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._ctlTab_TabPage1.SuspendLayout()
		CType(Me.PictureBoxHelical, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frameHelicalSizeProperties.SuspendLayout()
		Me.frameHelicalTeethProperties.SuspendLayout()
		Me.frameHelicalType.SuspendLayout()
		Me._ctlTab_TabPage2.SuspendLayout()
		CType(Me.PictureBoxBevel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frameBevelSizeProperties.SuspendLayout()
		Me.frameBevelTeethProperties.SuspendLayout()
		Me.frameBevelType.SuspendLayout()
		Me._ctlTab_TabPage3.SuspendLayout()
		CType(Me.PictureBoxWorm, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frameWormSizeProperties.SuspendLayout()
		Me.frameWormTeethProperties.SuspendLayout()
		Me._ctlTab_TabPage4.SuspendLayout()
		CType(Me.PictureBoxRack, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frameRackTeethProperties.SuspendLayout()
		Me.frameRackSizeProperties.SuspendLayout()
		Me.StatusBar.SuspendLayout()
		Me.SuspendLayout()
		'
		'ctlTab
		'
		resources.ApplyResources(Me.ctlTab, "ctlTab")
		Me.ctlTab.Controls.Add(Me._ctlTab_TabPage0)
		Me.ctlTab.Controls.Add(Me._ctlTab_TabPage1)
		Me.ctlTab.Controls.Add(Me._ctlTab_TabPage2)
		Me.ctlTab.Controls.Add(Me._ctlTab_TabPage3)
		Me.ctlTab.Controls.Add(Me._ctlTab_TabPage4)
		Me.ctlTab.Name = "ctlTab"
		Me.ctlTab.SelectedIndex = 4
		'
		'_ctlTab_TabPage0
		'
		Me._ctlTab_TabPage0.Controls.Add(Me.frameSpurSizeProperties)
		Me._ctlTab_TabPage0.Controls.Add(Me.frameSpurTeethProperties)
		Me._ctlTab_TabPage0.Controls.Add(Me.chkSpurInternal)
		Me._ctlTab_TabPage0.Controls.Add(Me.PictureBoxSpur)
		resources.ApplyResources(Me._ctlTab_TabPage0, "_ctlTab_TabPage0")
		Me._ctlTab_TabPage0.Name = "_ctlTab_TabPage0"
		'
		'frameSpurSizeProperties
		'
		Me.frameSpurSizeProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameSpurSizeProperties.Controls.Add(Me.txtSpurBoreRadius)
		Me.frameSpurSizeProperties.Controls.Add(Me.cboSpurRadiusType)
		Me.frameSpurSizeProperties.Controls.Add(Me.txtSpurRadiusType)
		Me.frameSpurSizeProperties.Controls.Add(Me.txtSpurThickness)
		Me.frameSpurSizeProperties.Controls.Add(Me.lblSpurThickness)
		Me.frameSpurSizeProperties.Controls.Add(Me.lblSpurBoreRadius)
		resources.ApplyResources(Me.frameSpurSizeProperties, "frameSpurSizeProperties")
		Me.frameSpurSizeProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameSpurSizeProperties.Name = "frameSpurSizeProperties"
		Me.frameSpurSizeProperties.TabStop = False
		'
		'txtSpurBoreRadius
		'
		Me.txtSpurBoreRadius.AcceptsReturn = True
		Me.txtSpurBoreRadius.BackColor = System.Drawing.SystemColors.Window
		Me.txtSpurBoreRadius.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtSpurBoreRadius, "txtSpurBoreRadius")
		Me.txtSpurBoreRadius.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSpurBoreRadius.Name = "txtSpurBoreRadius"
		Me.txtSpurBoreRadius.Tag = "1"
		'
		'cboSpurRadiusType
		'
		Me.cboSpurRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.cboSpurRadiusType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSpurRadiusType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboSpurRadiusType, "cboSpurRadiusType")
		Me.cboSpurRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSpurRadiusType.Items.AddRange(New Object() {resources.GetString("cboSpurRadiusType.Items"), resources.GetString("cboSpurRadiusType.Items1"), resources.GetString("cboSpurRadiusType.Items2")})
		Me.cboSpurRadiusType.Name = "cboSpurRadiusType"
		Me.cboSpurRadiusType.Tag = "1"
		'
		'txtSpurRadiusType
		'
		Me.txtSpurRadiusType.AcceptsReturn = True
		Me.txtSpurRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.txtSpurRadiusType.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtSpurRadiusType, "txtSpurRadiusType")
		Me.txtSpurRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSpurRadiusType.Name = "txtSpurRadiusType"
		Me.txtSpurRadiusType.Tag = "1"
		'
		'txtSpurThickness
		'
		Me.txtSpurThickness.AcceptsReturn = True
		Me.txtSpurThickness.BackColor = System.Drawing.SystemColors.Window
		Me.txtSpurThickness.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtSpurThickness, "txtSpurThickness")
		Me.txtSpurThickness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSpurThickness.Name = "txtSpurThickness"
		Me.txtSpurThickness.Tag = "1"
		'
		'lblSpurThickness
		'
		Me.lblSpurThickness.BackColor = System.Drawing.SystemColors.Control
		Me.lblSpurThickness.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblSpurThickness, "lblSpurThickness")
		Me.lblSpurThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSpurThickness.Name = "lblSpurThickness"
		'
		'lblSpurBoreRadius
		'
		Me.lblSpurBoreRadius.BackColor = System.Drawing.SystemColors.Control
		Me.lblSpurBoreRadius.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblSpurBoreRadius, "lblSpurBoreRadius")
		Me.lblSpurBoreRadius.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSpurBoreRadius.Name = "lblSpurBoreRadius"
		'
		'frameSpurTeethProperties
		'
		Me.frameSpurTeethProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameSpurTeethProperties.Controls.Add(Me.cboSpurToothProfile)
		Me.frameSpurTeethProperties.Controls.Add(Me.chkSpurFilletTeeth)
		Me.frameSpurTeethProperties.Controls.Add(Me.txtSpurNumberTeeth)
		Me.frameSpurTeethProperties.Controls.Add(Me.cboSpurPressureAngle)
		Me.frameSpurTeethProperties.Controls.Add(Me.lblSpurDeg)
		Me.frameSpurTeethProperties.Controls.Add(Me.lblSpurNumberTeeth)
		Me.frameSpurTeethProperties.Controls.Add(Me.lblSpurPressureAngle)
		Me.frameSpurTeethProperties.Controls.Add(Me.lblSpurToothProfile)
		resources.ApplyResources(Me.frameSpurTeethProperties, "frameSpurTeethProperties")
		Me.frameSpurTeethProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameSpurTeethProperties.Name = "frameSpurTeethProperties"
		Me.frameSpurTeethProperties.TabStop = False
		'
		'cboSpurToothProfile
		'
		Me.cboSpurToothProfile.BackColor = System.Drawing.SystemColors.Window
		Me.cboSpurToothProfile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSpurToothProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboSpurToothProfile, "cboSpurToothProfile")
		Me.cboSpurToothProfile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSpurToothProfile.Items.AddRange(New Object() {resources.GetString("cboSpurToothProfile.Items"), resources.GetString("cboSpurToothProfile.Items1"), resources.GetString("cboSpurToothProfile.Items2"), resources.GetString("cboSpurToothProfile.Items3"), resources.GetString("cboSpurToothProfile.Items4"), resources.GetString("cboSpurToothProfile.Items5")})
		Me.cboSpurToothProfile.Name = "cboSpurToothProfile"
		Me.cboSpurToothProfile.Tag = "1"
		'
		'chkSpurFilletTeeth
		'
		Me.chkSpurFilletTeeth.BackColor = System.Drawing.SystemColors.Control
		Me.chkSpurFilletTeeth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkSpurFilletTeeth, "chkSpurFilletTeeth")
		Me.chkSpurFilletTeeth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSpurFilletTeeth.Name = "chkSpurFilletTeeth"
		Me.chkSpurFilletTeeth.Tag = "1"
		Me.chkSpurFilletTeeth.UseVisualStyleBackColor = False
		'
		'txtSpurNumberTeeth
		'
		Me.txtSpurNumberTeeth.AcceptsReturn = True
		Me.txtSpurNumberTeeth.BackColor = System.Drawing.SystemColors.Window
		Me.txtSpurNumberTeeth.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtSpurNumberTeeth, "txtSpurNumberTeeth")
		Me.txtSpurNumberTeeth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSpurNumberTeeth.Name = "txtSpurNumberTeeth"
		Me.txtSpurNumberTeeth.Tag = "1"
		'
		'cboSpurPressureAngle
		'
		Me.cboSpurPressureAngle.BackColor = System.Drawing.SystemColors.Window
		Me.cboSpurPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cboSpurPressureAngle, "cboSpurPressureAngle")
		Me.cboSpurPressureAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSpurPressureAngle.Items.AddRange(New Object() {resources.GetString("cboSpurPressureAngle.Items"), resources.GetString("cboSpurPressureAngle.Items1"), resources.GetString("cboSpurPressureAngle.Items2"), resources.GetString("cboSpurPressureAngle.Items3")})
		Me.cboSpurPressureAngle.Name = "cboSpurPressureAngle"
		Me.cboSpurPressureAngle.Tag = "1"
		'
		'lblSpurDeg
		'
		Me.lblSpurDeg.BackColor = System.Drawing.SystemColors.Control
		Me.lblSpurDeg.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblSpurDeg, "lblSpurDeg")
		Me.lblSpurDeg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSpurDeg.Name = "lblSpurDeg"
		'
		'lblSpurNumberTeeth
		'
		Me.lblSpurNumberTeeth.BackColor = System.Drawing.SystemColors.Control
		Me.lblSpurNumberTeeth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblSpurNumberTeeth, "lblSpurNumberTeeth")
		Me.lblSpurNumberTeeth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSpurNumberTeeth.Name = "lblSpurNumberTeeth"
		'
		'lblSpurPressureAngle
		'
		Me.lblSpurPressureAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblSpurPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblSpurPressureAngle, "lblSpurPressureAngle")
		Me.lblSpurPressureAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSpurPressureAngle.Name = "lblSpurPressureAngle"
		'
		'lblSpurToothProfile
		'
		Me.lblSpurToothProfile.BackColor = System.Drawing.SystemColors.Control
		Me.lblSpurToothProfile.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblSpurToothProfile, "lblSpurToothProfile")
		Me.lblSpurToothProfile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSpurToothProfile.Name = "lblSpurToothProfile"
		'
		'chkSpurInternal
		'
		Me.chkSpurInternal.BackColor = System.Drawing.SystemColors.Control
		Me.chkSpurInternal.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkSpurInternal, "chkSpurInternal")
		Me.chkSpurInternal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSpurInternal.Name = "chkSpurInternal"
		Me.chkSpurInternal.Tag = "1"
		Me.chkSpurInternal.UseVisualStyleBackColor = False
		'
		'PictureBoxSpur
		'
		Me.PictureBoxSpur.BackColor = System.Drawing.SystemColors.Control
		Me.PictureBoxSpur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBoxSpur.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.PictureBoxSpur, "PictureBoxSpur")
		Me.PictureBoxSpur.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PictureBoxSpur.Name = "PictureBoxSpur"
		Me.PictureBoxSpur.TabStop = False
		'
		'_ctlTab_TabPage1
		'
		Me._ctlTab_TabPage1.Controls.Add(Me.PictureBoxHelical)
		Me._ctlTab_TabPage1.Controls.Add(Me.frameHelicalSizeProperties)
		Me._ctlTab_TabPage1.Controls.Add(Me.frameHelicalTeethProperties)
		Me._ctlTab_TabPage1.Controls.Add(Me.chkHelicalInternal)
		resources.ApplyResources(Me._ctlTab_TabPage1, "_ctlTab_TabPage1")
		Me._ctlTab_TabPage1.Name = "_ctlTab_TabPage1"
		'
		'PictureBoxHelical
		'
		Me.PictureBoxHelical.BackColor = System.Drawing.SystemColors.Control
		Me.PictureBoxHelical.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBoxHelical.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.PictureBoxHelical, "PictureBoxHelical")
		Me.PictureBoxHelical.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PictureBoxHelical.Name = "PictureBoxHelical"
		Me.PictureBoxHelical.TabStop = False
		'
		'frameHelicalSizeProperties
		'
		Me.frameHelicalSizeProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameHelicalSizeProperties.Controls.Add(Me.txtHelicalThickness)
		Me.frameHelicalSizeProperties.Controls.Add(Me.txtHelicalRadiusType)
		Me.frameHelicalSizeProperties.Controls.Add(Me.cboHelicalRadiusType)
		Me.frameHelicalSizeProperties.Controls.Add(Me.txtHelicalBoreRadius)
		Me.frameHelicalSizeProperties.Controls.Add(Me.lblHelicalBoreRadius)
		Me.frameHelicalSizeProperties.Controls.Add(Me.lblHelicalThickness)
		resources.ApplyResources(Me.frameHelicalSizeProperties, "frameHelicalSizeProperties")
		Me.frameHelicalSizeProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameHelicalSizeProperties.Name = "frameHelicalSizeProperties"
		Me.frameHelicalSizeProperties.TabStop = False
		'
		'txtHelicalThickness
		'
		Me.txtHelicalThickness.AcceptsReturn = True
		Me.txtHelicalThickness.BackColor = System.Drawing.SystemColors.Window
		Me.txtHelicalThickness.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHelicalThickness, "txtHelicalThickness")
		Me.txtHelicalThickness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHelicalThickness.Name = "txtHelicalThickness"
		Me.txtHelicalThickness.Tag = "2"
		'
		'txtHelicalRadiusType
		'
		Me.txtHelicalRadiusType.AcceptsReturn = True
		Me.txtHelicalRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.txtHelicalRadiusType.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHelicalRadiusType, "txtHelicalRadiusType")
		Me.txtHelicalRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHelicalRadiusType.Name = "txtHelicalRadiusType"
		Me.txtHelicalRadiusType.Tag = "2"
		'
		'cboHelicalRadiusType
		'
		Me.cboHelicalRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.cboHelicalRadiusType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboHelicalRadiusType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboHelicalRadiusType, "cboHelicalRadiusType")
		Me.cboHelicalRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboHelicalRadiusType.Items.AddRange(New Object() {resources.GetString("cboHelicalRadiusType.Items"), resources.GetString("cboHelicalRadiusType.Items1"), resources.GetString("cboHelicalRadiusType.Items2")})
		Me.cboHelicalRadiusType.Name = "cboHelicalRadiusType"
		Me.cboHelicalRadiusType.Tag = "2"
		'
		'txtHelicalBoreRadius
		'
		Me.txtHelicalBoreRadius.AcceptsReturn = True
		Me.txtHelicalBoreRadius.BackColor = System.Drawing.SystemColors.Window
		Me.txtHelicalBoreRadius.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHelicalBoreRadius, "txtHelicalBoreRadius")
		Me.txtHelicalBoreRadius.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHelicalBoreRadius.Name = "txtHelicalBoreRadius"
		Me.txtHelicalBoreRadius.Tag = "2"
		'
		'lblHelicalBoreRadius
		'
		Me.lblHelicalBoreRadius.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalBoreRadius.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalBoreRadius, "lblHelicalBoreRadius")
		Me.lblHelicalBoreRadius.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalBoreRadius.Name = "lblHelicalBoreRadius"
		'
		'lblHelicalThickness
		'
		Me.lblHelicalThickness.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalThickness.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalThickness, "lblHelicalThickness")
		Me.lblHelicalThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalThickness.Name = "lblHelicalThickness"
		'
		'frameHelicalTeethProperties
		'
		Me.frameHelicalTeethProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameHelicalTeethProperties.Controls.Add(Me.frameHelicalType)
		Me.frameHelicalTeethProperties.Controls.Add(Me.txtHelicalHelixAngle)
		Me.frameHelicalTeethProperties.Controls.Add(Me.cboHelicalPressureAngle)
		Me.frameHelicalTeethProperties.Controls.Add(Me.txtHelicalNumberTeeth)
		Me.frameHelicalTeethProperties.Controls.Add(Me.chkHelicalFilletTeeth)
		Me.frameHelicalTeethProperties.Controls.Add(Me.cboHelicalToothProfile)
		Me.frameHelicalTeethProperties.Controls.Add(Me.lblHelicalDeg2)
		Me.frameHelicalTeethProperties.Controls.Add(Me.lblHelicalDeg1)
		Me.frameHelicalTeethProperties.Controls.Add(Me.lblHelicalHelixAngle)
		Me.frameHelicalTeethProperties.Controls.Add(Me.lblHelicalToothProfile)
		Me.frameHelicalTeethProperties.Controls.Add(Me.lblHelicalPressureAngle)
		Me.frameHelicalTeethProperties.Controls.Add(Me.lblHelicalNumberTeeth)
		resources.ApplyResources(Me.frameHelicalTeethProperties, "frameHelicalTeethProperties")
		Me.frameHelicalTeethProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameHelicalTeethProperties.Name = "frameHelicalTeethProperties"
		Me.frameHelicalTeethProperties.TabStop = False
		'
		'frameHelicalType
		'
		Me.frameHelicalType.BackColor = System.Drawing.SystemColors.Control
		Me.frameHelicalType.Controls.Add(Me.cboHelicalType)
		Me.frameHelicalType.Controls.Add(Me.txtHelicalGrooveWidth)
		Me.frameHelicalType.Controls.Add(Me.txtHelicalStaggerRatio)
		Me.frameHelicalType.Controls.Add(Me.lblHelicalGrooveWidth)
		Me.frameHelicalType.Controls.Add(Me.lblHelicalStaggerRatio)
		Me.frameHelicalType.Controls.Add(Me.lblHelicalStaggerRatioLimits)
		resources.ApplyResources(Me.frameHelicalType, "frameHelicalType")
		Me.frameHelicalType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameHelicalType.Name = "frameHelicalType"
		Me.frameHelicalType.TabStop = False
		'
		'cboHelicalType
		'
		Me.cboHelicalType.BackColor = System.Drawing.SystemColors.Window
		Me.cboHelicalType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboHelicalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboHelicalType, "cboHelicalType")
		Me.cboHelicalType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboHelicalType.Items.AddRange(New Object() {resources.GetString("cboHelicalType.Items"), resources.GetString("cboHelicalType.Items1"), resources.GetString("cboHelicalType.Items2"), resources.GetString("cboHelicalType.Items3")})
		Me.cboHelicalType.Name = "cboHelicalType"
		Me.cboHelicalType.Tag = "2"
		'
		'txtHelicalGrooveWidth
		'
		Me.txtHelicalGrooveWidth.AcceptsReturn = True
		Me.txtHelicalGrooveWidth.BackColor = System.Drawing.SystemColors.Window
		Me.txtHelicalGrooveWidth.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHelicalGrooveWidth, "txtHelicalGrooveWidth")
		Me.txtHelicalGrooveWidth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHelicalGrooveWidth.Name = "txtHelicalGrooveWidth"
		Me.txtHelicalGrooveWidth.Tag = "2"
		'
		'txtHelicalStaggerRatio
		'
		Me.txtHelicalStaggerRatio.AcceptsReturn = True
		Me.txtHelicalStaggerRatio.BackColor = System.Drawing.SystemColors.Window
		Me.txtHelicalStaggerRatio.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHelicalStaggerRatio, "txtHelicalStaggerRatio")
		Me.txtHelicalStaggerRatio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHelicalStaggerRatio.Name = "txtHelicalStaggerRatio"
		Me.txtHelicalStaggerRatio.Tag = "2"
		'
		'lblHelicalGrooveWidth
		'
		Me.lblHelicalGrooveWidth.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalGrooveWidth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalGrooveWidth, "lblHelicalGrooveWidth")
		Me.lblHelicalGrooveWidth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalGrooveWidth.Name = "lblHelicalGrooveWidth"
		'
		'lblHelicalStaggerRatio
		'
		Me.lblHelicalStaggerRatio.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalStaggerRatio.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalStaggerRatio, "lblHelicalStaggerRatio")
		Me.lblHelicalStaggerRatio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalStaggerRatio.Name = "lblHelicalStaggerRatio"
		'
		'lblHelicalStaggerRatioLimits
		'
		Me.lblHelicalStaggerRatioLimits.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalStaggerRatioLimits.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalStaggerRatioLimits, "lblHelicalStaggerRatioLimits")
		Me.lblHelicalStaggerRatioLimits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalStaggerRatioLimits.Name = "lblHelicalStaggerRatioLimits"
		'
		'txtHelicalHelixAngle
		'
		Me.txtHelicalHelixAngle.AcceptsReturn = True
		Me.txtHelicalHelixAngle.BackColor = System.Drawing.SystemColors.Window
		Me.txtHelicalHelixAngle.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHelicalHelixAngle, "txtHelicalHelixAngle")
		Me.txtHelicalHelixAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHelicalHelixAngle.Name = "txtHelicalHelixAngle"
		Me.txtHelicalHelixAngle.Tag = "2"
		'
		'cboHelicalPressureAngle
		'
		Me.cboHelicalPressureAngle.BackColor = System.Drawing.SystemColors.Window
		Me.cboHelicalPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cboHelicalPressureAngle, "cboHelicalPressureAngle")
		Me.cboHelicalPressureAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboHelicalPressureAngle.Items.AddRange(New Object() {resources.GetString("cboHelicalPressureAngle.Items"), resources.GetString("cboHelicalPressureAngle.Items1"), resources.GetString("cboHelicalPressureAngle.Items2"), resources.GetString("cboHelicalPressureAngle.Items3")})
		Me.cboHelicalPressureAngle.Name = "cboHelicalPressureAngle"
		Me.cboHelicalPressureAngle.Tag = "2"
		'
		'txtHelicalNumberTeeth
		'
		Me.txtHelicalNumberTeeth.AcceptsReturn = True
		Me.txtHelicalNumberTeeth.BackColor = System.Drawing.SystemColors.Window
		Me.txtHelicalNumberTeeth.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHelicalNumberTeeth, "txtHelicalNumberTeeth")
		Me.txtHelicalNumberTeeth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHelicalNumberTeeth.Name = "txtHelicalNumberTeeth"
		Me.txtHelicalNumberTeeth.Tag = "2"
		'
		'chkHelicalFilletTeeth
		'
		Me.chkHelicalFilletTeeth.BackColor = System.Drawing.SystemColors.Control
		Me.chkHelicalFilletTeeth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkHelicalFilletTeeth, "chkHelicalFilletTeeth")
		Me.chkHelicalFilletTeeth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHelicalFilletTeeth.Name = "chkHelicalFilletTeeth"
		Me.chkHelicalFilletTeeth.Tag = "2"
		Me.chkHelicalFilletTeeth.UseVisualStyleBackColor = False
		'
		'cboHelicalToothProfile
		'
		Me.cboHelicalToothProfile.BackColor = System.Drawing.SystemColors.Window
		Me.cboHelicalToothProfile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboHelicalToothProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboHelicalToothProfile, "cboHelicalToothProfile")
		Me.cboHelicalToothProfile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboHelicalToothProfile.Items.AddRange(New Object() {resources.GetString("cboHelicalToothProfile.Items"), resources.GetString("cboHelicalToothProfile.Items1"), resources.GetString("cboHelicalToothProfile.Items2"), resources.GetString("cboHelicalToothProfile.Items3"), resources.GetString("cboHelicalToothProfile.Items4"), resources.GetString("cboHelicalToothProfile.Items5")})
		Me.cboHelicalToothProfile.Name = "cboHelicalToothProfile"
		Me.cboHelicalToothProfile.Tag = "2"
		'
		'lblHelicalDeg2
		'
		Me.lblHelicalDeg2.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalDeg2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalDeg2, "lblHelicalDeg2")
		Me.lblHelicalDeg2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalDeg2.Name = "lblHelicalDeg2"
		'
		'lblHelicalDeg1
		'
		Me.lblHelicalDeg1.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalDeg1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalDeg1, "lblHelicalDeg1")
		Me.lblHelicalDeg1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalDeg1.Name = "lblHelicalDeg1"
		'
		'lblHelicalHelixAngle
		'
		Me.lblHelicalHelixAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalHelixAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalHelixAngle, "lblHelicalHelixAngle")
		Me.lblHelicalHelixAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalHelixAngle.Name = "lblHelicalHelixAngle"
		'
		'lblHelicalToothProfile
		'
		Me.lblHelicalToothProfile.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalToothProfile.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalToothProfile, "lblHelicalToothProfile")
		Me.lblHelicalToothProfile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalToothProfile.Name = "lblHelicalToothProfile"
		'
		'lblHelicalPressureAngle
		'
		Me.lblHelicalPressureAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalPressureAngle, "lblHelicalPressureAngle")
		Me.lblHelicalPressureAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalPressureAngle.Name = "lblHelicalPressureAngle"
		'
		'lblHelicalNumberTeeth
		'
		Me.lblHelicalNumberTeeth.BackColor = System.Drawing.SystemColors.Control
		Me.lblHelicalNumberTeeth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblHelicalNumberTeeth, "lblHelicalNumberTeeth")
		Me.lblHelicalNumberTeeth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHelicalNumberTeeth.Name = "lblHelicalNumberTeeth"
		'
		'chkHelicalInternal
		'
		Me.chkHelicalInternal.BackColor = System.Drawing.SystemColors.Control
		Me.chkHelicalInternal.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkHelicalInternal, "chkHelicalInternal")
		Me.chkHelicalInternal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHelicalInternal.Name = "chkHelicalInternal"
		Me.chkHelicalInternal.Tag = "2"
		Me.chkHelicalInternal.UseVisualStyleBackColor = False
		'
		'_ctlTab_TabPage2
		'
		Me._ctlTab_TabPage2.Controls.Add(Me.PictureBoxBevel)
		Me._ctlTab_TabPage2.Controls.Add(Me.frameBevelSizeProperties)
		Me._ctlTab_TabPage2.Controls.Add(Me.frameBevelTeethProperties)
		resources.ApplyResources(Me._ctlTab_TabPage2, "_ctlTab_TabPage2")
		Me._ctlTab_TabPage2.Name = "_ctlTab_TabPage2"
		'
		'PictureBoxBevel
		'
		Me.PictureBoxBevel.BackColor = System.Drawing.SystemColors.Control
		Me.PictureBoxBevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBoxBevel.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.PictureBoxBevel, "PictureBoxBevel")
		Me.PictureBoxBevel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PictureBoxBevel.Name = "PictureBoxBevel"
		Me.PictureBoxBevel.TabStop = False
		'
		'frameBevelSizeProperties
		'
		Me.frameBevelSizeProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameBevelSizeProperties.Controls.Add(Me.txtBevelThickness)
		Me.frameBevelSizeProperties.Controls.Add(Me.txtBevelBoreRadius)
		Me.frameBevelSizeProperties.Controls.Add(Me.cboBevelRadiusType)
		Me.frameBevelSizeProperties.Controls.Add(Me.txtBevelRadiusType)
		Me.frameBevelSizeProperties.Controls.Add(Me.lblBevelThickness)
		Me.frameBevelSizeProperties.Controls.Add(Me.lblBevelBoreRadius)
		resources.ApplyResources(Me.frameBevelSizeProperties, "frameBevelSizeProperties")
		Me.frameBevelSizeProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBevelSizeProperties.Name = "frameBevelSizeProperties"
		Me.frameBevelSizeProperties.TabStop = False
		'
		'txtBevelThickness
		'
		Me.txtBevelThickness.AcceptsReturn = True
		Me.txtBevelThickness.BackColor = System.Drawing.SystemColors.Window
		Me.txtBevelThickness.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtBevelThickness, "txtBevelThickness")
		Me.txtBevelThickness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBevelThickness.Name = "txtBevelThickness"
		Me.txtBevelThickness.ReadOnly = True
		Me.txtBevelThickness.TabStop = False
		Me.txtBevelThickness.Tag = "3"
		'
		'txtBevelBoreRadius
		'
		Me.txtBevelBoreRadius.AcceptsReturn = True
		Me.txtBevelBoreRadius.BackColor = System.Drawing.SystemColors.Window
		Me.txtBevelBoreRadius.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtBevelBoreRadius, "txtBevelBoreRadius")
		Me.txtBevelBoreRadius.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBevelBoreRadius.Name = "txtBevelBoreRadius"
		Me.txtBevelBoreRadius.Tag = "3"
		'
		'cboBevelRadiusType
		'
		Me.cboBevelRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.cboBevelRadiusType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBevelRadiusType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboBevelRadiusType, "cboBevelRadiusType")
		Me.cboBevelRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBevelRadiusType.Items.AddRange(New Object() {resources.GetString("cboBevelRadiusType.Items"), resources.GetString("cboBevelRadiusType.Items1"), resources.GetString("cboBevelRadiusType.Items2")})
		Me.cboBevelRadiusType.Name = "cboBevelRadiusType"
		Me.cboBevelRadiusType.Tag = "3"
		'
		'txtBevelRadiusType
		'
		Me.txtBevelRadiusType.AcceptsReturn = True
		Me.txtBevelRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.txtBevelRadiusType.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtBevelRadiusType, "txtBevelRadiusType")
		Me.txtBevelRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBevelRadiusType.Name = "txtBevelRadiusType"
		Me.txtBevelRadiusType.Tag = "3"
		'
		'lblBevelThickness
		'
		Me.lblBevelThickness.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelThickness.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelThickness, "lblBevelThickness")
		Me.lblBevelThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelThickness.Name = "lblBevelThickness"
		'
		'lblBevelBoreRadius
		'
		Me.lblBevelBoreRadius.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelBoreRadius.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelBoreRadius, "lblBevelBoreRadius")
		Me.lblBevelBoreRadius.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelBoreRadius.Name = "lblBevelBoreRadius"
		'
		'frameBevelTeethProperties
		'
		Me.frameBevelTeethProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameBevelTeethProperties.Controls.Add(Me.frameBevelType)
		Me.frameBevelTeethProperties.Controls.Add(Me.txtBevelPitchAngle)
		Me.frameBevelTeethProperties.Controls.Add(Me.cboBevelToothProfile)
		Me.frameBevelTeethProperties.Controls.Add(Me.chkBevelFilletTeeth)
		Me.frameBevelTeethProperties.Controls.Add(Me.txtBevelNumberTeeth)
		Me.frameBevelTeethProperties.Controls.Add(Me.cboBevelPressureAngle)
		Me.frameBevelTeethProperties.Controls.Add(Me.lblBevelDeg2)
		Me.frameBevelTeethProperties.Controls.Add(Me.lblBevelDeg1)
		Me.frameBevelTeethProperties.Controls.Add(Me.lblBevelPitchAngle)
		Me.frameBevelTeethProperties.Controls.Add(Me.lblBevelNumberTeeth)
		Me.frameBevelTeethProperties.Controls.Add(Me.lblBevelPressureAngle)
		Me.frameBevelTeethProperties.Controls.Add(Me.lblBevelToothProfile)
		resources.ApplyResources(Me.frameBevelTeethProperties, "frameBevelTeethProperties")
		Me.frameBevelTeethProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBevelTeethProperties.Name = "frameBevelTeethProperties"
		Me.frameBevelTeethProperties.TabStop = False
		'
		'frameBevelType
		'
		Me.frameBevelType.BackColor = System.Drawing.SystemColors.Control
		Me.frameBevelType.Controls.Add(Me.txtBevelZerolAngle)
		Me.frameBevelType.Controls.Add(Me.txtBevelSkewAngle)
		Me.frameBevelType.Controls.Add(Me.cboBevelType)
		Me.frameBevelType.Controls.Add(Me.lblBevelZerolAngle)
		Me.frameBevelType.Controls.Add(Me.lblBevelSkewAngle)
		Me.frameBevelType.Controls.Add(Me.lblBevelDeg3)
		Me.frameBevelType.Controls.Add(Me.lblBevelDeg4)
		resources.ApplyResources(Me.frameBevelType, "frameBevelType")
		Me.frameBevelType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBevelType.Name = "frameBevelType"
		Me.frameBevelType.TabStop = False
		'
		'txtBevelZerolAngle
		'
		Me.txtBevelZerolAngle.AcceptsReturn = True
		Me.txtBevelZerolAngle.BackColor = System.Drawing.SystemColors.Window
		Me.txtBevelZerolAngle.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtBevelZerolAngle, "txtBevelZerolAngle")
		Me.txtBevelZerolAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBevelZerolAngle.Name = "txtBevelZerolAngle"
		Me.txtBevelZerolAngle.Tag = "3"
		'
		'txtBevelSkewAngle
		'
		Me.txtBevelSkewAngle.AcceptsReturn = True
		Me.txtBevelSkewAngle.BackColor = System.Drawing.SystemColors.Window
		Me.txtBevelSkewAngle.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtBevelSkewAngle, "txtBevelSkewAngle")
		Me.txtBevelSkewAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBevelSkewAngle.Name = "txtBevelSkewAngle"
		Me.txtBevelSkewAngle.Tag = "3"
		'
		'cboBevelType
		'
		Me.cboBevelType.BackColor = System.Drawing.SystemColors.Window
		Me.cboBevelType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBevelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboBevelType, "cboBevelType")
		Me.cboBevelType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBevelType.Items.AddRange(New Object() {resources.GetString("cboBevelType.Items"), resources.GetString("cboBevelType.Items1"), resources.GetString("cboBevelType.Items2"), resources.GetString("cboBevelType.Items3")})
		Me.cboBevelType.Name = "cboBevelType"
		Me.cboBevelType.Tag = "3"
		'
		'lblBevelZerolAngle
		'
		Me.lblBevelZerolAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelZerolAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelZerolAngle, "lblBevelZerolAngle")
		Me.lblBevelZerolAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelZerolAngle.Name = "lblBevelZerolAngle"
		'
		'lblBevelSkewAngle
		'
		Me.lblBevelSkewAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelSkewAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelSkewAngle, "lblBevelSkewAngle")
		Me.lblBevelSkewAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelSkewAngle.Name = "lblBevelSkewAngle"
		'
		'lblBevelDeg3
		'
		Me.lblBevelDeg3.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelDeg3.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelDeg3, "lblBevelDeg3")
		Me.lblBevelDeg3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelDeg3.Name = "lblBevelDeg3"
		'
		'lblBevelDeg4
		'
		Me.lblBevelDeg4.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelDeg4.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelDeg4, "lblBevelDeg4")
		Me.lblBevelDeg4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelDeg4.Name = "lblBevelDeg4"
		'
		'txtBevelPitchAngle
		'
		Me.txtBevelPitchAngle.AcceptsReturn = True
		Me.txtBevelPitchAngle.BackColor = System.Drawing.SystemColors.Window
		Me.txtBevelPitchAngle.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtBevelPitchAngle, "txtBevelPitchAngle")
		Me.txtBevelPitchAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBevelPitchAngle.Name = "txtBevelPitchAngle"
		Me.txtBevelPitchAngle.Tag = "3"
		'
		'cboBevelToothProfile
		'
		Me.cboBevelToothProfile.BackColor = System.Drawing.SystemColors.Window
		Me.cboBevelToothProfile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBevelToothProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboBevelToothProfile, "cboBevelToothProfile")
		Me.cboBevelToothProfile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBevelToothProfile.Items.AddRange(New Object() {resources.GetString("cboBevelToothProfile.Items"), resources.GetString("cboBevelToothProfile.Items1"), resources.GetString("cboBevelToothProfile.Items2"), resources.GetString("cboBevelToothProfile.Items3"), resources.GetString("cboBevelToothProfile.Items4")})
		Me.cboBevelToothProfile.Name = "cboBevelToothProfile"
		Me.cboBevelToothProfile.Tag = "3"
		'
		'chkBevelFilletTeeth
		'
		Me.chkBevelFilletTeeth.BackColor = System.Drawing.SystemColors.Control
		Me.chkBevelFilletTeeth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkBevelFilletTeeth, "chkBevelFilletTeeth")
		Me.chkBevelFilletTeeth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBevelFilletTeeth.Name = "chkBevelFilletTeeth"
		Me.chkBevelFilletTeeth.Tag = "3"
		Me.chkBevelFilletTeeth.UseVisualStyleBackColor = False
		'
		'txtBevelNumberTeeth
		'
		Me.txtBevelNumberTeeth.AcceptsReturn = True
		Me.txtBevelNumberTeeth.BackColor = System.Drawing.SystemColors.Window
		Me.txtBevelNumberTeeth.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtBevelNumberTeeth, "txtBevelNumberTeeth")
		Me.txtBevelNumberTeeth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBevelNumberTeeth.Name = "txtBevelNumberTeeth"
		Me.txtBevelNumberTeeth.Tag = "3"
		'
		'cboBevelPressureAngle
		'
		Me.cboBevelPressureAngle.BackColor = System.Drawing.SystemColors.Window
		Me.cboBevelPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cboBevelPressureAngle, "cboBevelPressureAngle")
		Me.cboBevelPressureAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBevelPressureAngle.Items.AddRange(New Object() {resources.GetString("cboBevelPressureAngle.Items"), resources.GetString("cboBevelPressureAngle.Items1"), resources.GetString("cboBevelPressureAngle.Items2"), resources.GetString("cboBevelPressureAngle.Items3")})
		Me.cboBevelPressureAngle.Name = "cboBevelPressureAngle"
		Me.cboBevelPressureAngle.Tag = "3"
		'
		'lblBevelDeg2
		'
		Me.lblBevelDeg2.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelDeg2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelDeg2, "lblBevelDeg2")
		Me.lblBevelDeg2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelDeg2.Name = "lblBevelDeg2"
		'
		'lblBevelDeg1
		'
		Me.lblBevelDeg1.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelDeg1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelDeg1, "lblBevelDeg1")
		Me.lblBevelDeg1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelDeg1.Name = "lblBevelDeg1"
		'
		'lblBevelPitchAngle
		'
		Me.lblBevelPitchAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelPitchAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelPitchAngle, "lblBevelPitchAngle")
		Me.lblBevelPitchAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelPitchAngle.Name = "lblBevelPitchAngle"
		'
		'lblBevelNumberTeeth
		'
		Me.lblBevelNumberTeeth.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelNumberTeeth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelNumberTeeth, "lblBevelNumberTeeth")
		Me.lblBevelNumberTeeth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelNumberTeeth.Name = "lblBevelNumberTeeth"
		'
		'lblBevelPressureAngle
		'
		Me.lblBevelPressureAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelPressureAngle, "lblBevelPressureAngle")
		Me.lblBevelPressureAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelPressureAngle.Name = "lblBevelPressureAngle"
		'
		'lblBevelToothProfile
		'
		Me.lblBevelToothProfile.BackColor = System.Drawing.SystemColors.Control
		Me.lblBevelToothProfile.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblBevelToothProfile, "lblBevelToothProfile")
		Me.lblBevelToothProfile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBevelToothProfile.Name = "lblBevelToothProfile"
		'
		'_ctlTab_TabPage3
		'
		Me._ctlTab_TabPage3.Controls.Add(Me.PictureBoxWorm)
		Me._ctlTab_TabPage3.Controls.Add(Me.frameWormSizeProperties)
		Me._ctlTab_TabPage3.Controls.Add(Me.frameWormTeethProperties)
		resources.ApplyResources(Me._ctlTab_TabPage3, "_ctlTab_TabPage3")
		Me._ctlTab_TabPage3.Name = "_ctlTab_TabPage3"
		'
		'PictureBoxWorm
		'
		Me.PictureBoxWorm.BackColor = System.Drawing.SystemColors.Control
		Me.PictureBoxWorm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBoxWorm.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.PictureBoxWorm, "PictureBoxWorm")
		Me.PictureBoxWorm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PictureBoxWorm.Name = "PictureBoxWorm"
		Me.PictureBoxWorm.TabStop = False
		'
		'frameWormSizeProperties
		'
		Me.frameWormSizeProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameWormSizeProperties.Controls.Add(Me.txtWormThreadLength)
		Me.frameWormSizeProperties.Controls.Add(Me.txtWormRadiusType)
		Me.frameWormSizeProperties.Controls.Add(Me.cboWormRadiusType)
		Me.frameWormSizeProperties.Controls.Add(Me.txtWormShaftLength)
		Me.frameWormSizeProperties.Controls.Add(Me.lblWormShaftLength)
		Me.frameWormSizeProperties.Controls.Add(Me.lblWormThreadLength)
		resources.ApplyResources(Me.frameWormSizeProperties, "frameWormSizeProperties")
		Me.frameWormSizeProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameWormSizeProperties.Name = "frameWormSizeProperties"
		Me.frameWormSizeProperties.TabStop = False
		'
		'txtWormThreadLength
		'
		Me.txtWormThreadLength.AcceptsReturn = True
		Me.txtWormThreadLength.BackColor = System.Drawing.SystemColors.Window
		Me.txtWormThreadLength.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtWormThreadLength, "txtWormThreadLength")
		Me.txtWormThreadLength.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWormThreadLength.Name = "txtWormThreadLength"
		Me.txtWormThreadLength.Tag = "4"
		'
		'txtWormRadiusType
		'
		Me.txtWormRadiusType.AcceptsReturn = True
		Me.txtWormRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.txtWormRadiusType.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtWormRadiusType, "txtWormRadiusType")
		Me.txtWormRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWormRadiusType.Name = "txtWormRadiusType"
		Me.txtWormRadiusType.Tag = "4"
		'
		'cboWormRadiusType
		'
		Me.cboWormRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.cboWormRadiusType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboWormRadiusType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboWormRadiusType, "cboWormRadiusType")
		Me.cboWormRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboWormRadiusType.Items.AddRange(New Object() {resources.GetString("cboWormRadiusType.Items"), resources.GetString("cboWormRadiusType.Items1"), resources.GetString("cboWormRadiusType.Items2")})
		Me.cboWormRadiusType.Name = "cboWormRadiusType"
		Me.cboWormRadiusType.Tag = "4"
		'
		'txtWormShaftLength
		'
		Me.txtWormShaftLength.AcceptsReturn = True
		Me.txtWormShaftLength.BackColor = System.Drawing.SystemColors.Window
		Me.txtWormShaftLength.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtWormShaftLength, "txtWormShaftLength")
		Me.txtWormShaftLength.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWormShaftLength.Name = "txtWormShaftLength"
		Me.txtWormShaftLength.Tag = "4"
		'
		'lblWormShaftLength
		'
		Me.lblWormShaftLength.BackColor = System.Drawing.SystemColors.Control
		Me.lblWormShaftLength.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblWormShaftLength, "lblWormShaftLength")
		Me.lblWormShaftLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWormShaftLength.Name = "lblWormShaftLength"
		'
		'lblWormThreadLength
		'
		Me.lblWormThreadLength.BackColor = System.Drawing.SystemColors.Control
		Me.lblWormThreadLength.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblWormThreadLength, "lblWormThreadLength")
		Me.lblWormThreadLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWormThreadLength.Name = "lblWormThreadLength"
		'
		'frameWormTeethProperties
		'
		Me.frameWormTeethProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameWormTeethProperties.Controls.Add(Me.cboWormPressureAngle)
		Me.frameWormTeethProperties.Controls.Add(Me.txtWormNumberCoils)
		Me.frameWormTeethProperties.Controls.Add(Me.lblWormDeg)
		Me.frameWormTeethProperties.Controls.Add(Me.lblWormPressureAngle)
		Me.frameWormTeethProperties.Controls.Add(Me.lblWormNumberCoils)
		resources.ApplyResources(Me.frameWormTeethProperties, "frameWormTeethProperties")
		Me.frameWormTeethProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameWormTeethProperties.Name = "frameWormTeethProperties"
		Me.frameWormTeethProperties.TabStop = False
		'
		'cboWormPressureAngle
		'
		Me.cboWormPressureAngle.BackColor = System.Drawing.SystemColors.Window
		Me.cboWormPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cboWormPressureAngle, "cboWormPressureAngle")
		Me.cboWormPressureAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboWormPressureAngle.Items.AddRange(New Object() {resources.GetString("cboWormPressureAngle.Items"), resources.GetString("cboWormPressureAngle.Items1"), resources.GetString("cboWormPressureAngle.Items2"), resources.GetString("cboWormPressureAngle.Items3")})
		Me.cboWormPressureAngle.Name = "cboWormPressureAngle"
		Me.cboWormPressureAngle.Tag = "4"
		'
		'txtWormNumberCoils
		'
		Me.txtWormNumberCoils.AcceptsReturn = True
		Me.txtWormNumberCoils.BackColor = System.Drawing.SystemColors.Window
		Me.txtWormNumberCoils.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtWormNumberCoils, "txtWormNumberCoils")
		Me.txtWormNumberCoils.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWormNumberCoils.Name = "txtWormNumberCoils"
		Me.txtWormNumberCoils.Tag = "4"
		'
		'lblWormDeg
		'
		Me.lblWormDeg.BackColor = System.Drawing.SystemColors.Control
		Me.lblWormDeg.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblWormDeg, "lblWormDeg")
		Me.lblWormDeg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWormDeg.Name = "lblWormDeg"
		'
		'lblWormPressureAngle
		'
		Me.lblWormPressureAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblWormPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblWormPressureAngle, "lblWormPressureAngle")
		Me.lblWormPressureAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWormPressureAngle.Name = "lblWormPressureAngle"
		'
		'lblWormNumberCoils
		'
		Me.lblWormNumberCoils.BackColor = System.Drawing.SystemColors.Control
		Me.lblWormNumberCoils.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblWormNumberCoils, "lblWormNumberCoils")
		Me.lblWormNumberCoils.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWormNumberCoils.Name = "lblWormNumberCoils"
		'
		'_ctlTab_TabPage4
		'
		Me._ctlTab_TabPage4.Controls.Add(Me.PictureBoxRack)
		Me._ctlTab_TabPage4.Controls.Add(Me.frameRackTeethProperties)
		Me._ctlTab_TabPage4.Controls.Add(Me.frameRackSizeProperties)
		resources.ApplyResources(Me._ctlTab_TabPage4, "_ctlTab_TabPage4")
		Me._ctlTab_TabPage4.Name = "_ctlTab_TabPage4"
		'
		'PictureBoxRack
		'
		Me.PictureBoxRack.BackColor = System.Drawing.SystemColors.Control
		Me.PictureBoxRack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBoxRack.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.PictureBoxRack, "PictureBoxRack")
		Me.PictureBoxRack.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PictureBoxRack.Name = "PictureBoxRack"
		Me.PictureBoxRack.TabStop = False
		'
		'frameRackTeethProperties
		'
		Me.frameRackTeethProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameRackTeethProperties.Controls.Add(Me.cboRackPressureAngle)
		Me.frameRackTeethProperties.Controls.Add(Me.txtRackNumberTeeth)
		Me.frameRackTeethProperties.Controls.Add(Me.chkRackFilletTeeth)
		Me.frameRackTeethProperties.Controls.Add(Me.cboRackToothProfile)
		Me.frameRackTeethProperties.Controls.Add(Me.lblRackDeg)
		Me.frameRackTeethProperties.Controls.Add(Me.lblRackToothProfile)
		Me.frameRackTeethProperties.Controls.Add(Me.lblRackPressureAngle)
		Me.frameRackTeethProperties.Controls.Add(Me.lblRackNumberTeeth)
		resources.ApplyResources(Me.frameRackTeethProperties, "frameRackTeethProperties")
		Me.frameRackTeethProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameRackTeethProperties.Name = "frameRackTeethProperties"
		Me.frameRackTeethProperties.TabStop = False
		'
		'cboRackPressureAngle
		'
		Me.cboRackPressureAngle.BackColor = System.Drawing.SystemColors.Window
		Me.cboRackPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cboRackPressureAngle, "cboRackPressureAngle")
		Me.cboRackPressureAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRackPressureAngle.Items.AddRange(New Object() {resources.GetString("cboRackPressureAngle.Items"), resources.GetString("cboRackPressureAngle.Items1"), resources.GetString("cboRackPressureAngle.Items2"), resources.GetString("cboRackPressureAngle.Items3")})
		Me.cboRackPressureAngle.Name = "cboRackPressureAngle"
		Me.cboRackPressureAngle.Tag = "5"
		'
		'txtRackNumberTeeth
		'
		Me.txtRackNumberTeeth.AcceptsReturn = True
		Me.txtRackNumberTeeth.BackColor = System.Drawing.SystemColors.Window
		Me.txtRackNumberTeeth.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtRackNumberTeeth, "txtRackNumberTeeth")
		Me.txtRackNumberTeeth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRackNumberTeeth.Name = "txtRackNumberTeeth"
		Me.txtRackNumberTeeth.Tag = "5"
		'
		'chkRackFilletTeeth
		'
		Me.chkRackFilletTeeth.BackColor = System.Drawing.SystemColors.Control
		Me.chkRackFilletTeeth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkRackFilletTeeth, "chkRackFilletTeeth")
		Me.chkRackFilletTeeth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRackFilletTeeth.Name = "chkRackFilletTeeth"
		Me.chkRackFilletTeeth.Tag = "5"
		Me.chkRackFilletTeeth.UseVisualStyleBackColor = False
		'
		'cboRackToothProfile
		'
		Me.cboRackToothProfile.BackColor = System.Drawing.SystemColors.Window
		Me.cboRackToothProfile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboRackToothProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboRackToothProfile, "cboRackToothProfile")
		Me.cboRackToothProfile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRackToothProfile.Items.AddRange(New Object() {resources.GetString("cboRackToothProfile.Items"), resources.GetString("cboRackToothProfile.Items1"), resources.GetString("cboRackToothProfile.Items2"), resources.GetString("cboRackToothProfile.Items3"), resources.GetString("cboRackToothProfile.Items4")})
		Me.cboRackToothProfile.Name = "cboRackToothProfile"
		Me.cboRackToothProfile.Tag = "5"
		'
		'lblRackDeg
		'
		Me.lblRackDeg.BackColor = System.Drawing.SystemColors.Control
		Me.lblRackDeg.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRackDeg, "lblRackDeg")
		Me.lblRackDeg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRackDeg.Name = "lblRackDeg"
		'
		'lblRackToothProfile
		'
		Me.lblRackToothProfile.BackColor = System.Drawing.SystemColors.Control
		Me.lblRackToothProfile.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRackToothProfile, "lblRackToothProfile")
		Me.lblRackToothProfile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRackToothProfile.Name = "lblRackToothProfile"
		'
		'lblRackPressureAngle
		'
		Me.lblRackPressureAngle.BackColor = System.Drawing.SystemColors.Control
		Me.lblRackPressureAngle.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRackPressureAngle, "lblRackPressureAngle")
		Me.lblRackPressureAngle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRackPressureAngle.Name = "lblRackPressureAngle"
		'
		'lblRackNumberTeeth
		'
		Me.lblRackNumberTeeth.BackColor = System.Drawing.SystemColors.Control
		Me.lblRackNumberTeeth.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRackNumberTeeth, "lblRackNumberTeeth")
		Me.lblRackNumberTeeth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRackNumberTeeth.Name = "lblRackNumberTeeth"
		'
		'frameRackSizeProperties
		'
		Me.frameRackSizeProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameRackSizeProperties.Controls.Add(Me.txtRackBaseHeight)
		Me.frameRackSizeProperties.Controls.Add(Me.txtRackLength)
		Me.frameRackSizeProperties.Controls.Add(Me.txtRackThickness)
		Me.frameRackSizeProperties.Controls.Add(Me.lblRackBaseHeight)
		Me.frameRackSizeProperties.Controls.Add(Me.lblRackLength)
		Me.frameRackSizeProperties.Controls.Add(Me.lblRackThickness)
		resources.ApplyResources(Me.frameRackSizeProperties, "frameRackSizeProperties")
		Me.frameRackSizeProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameRackSizeProperties.Name = "frameRackSizeProperties"
		Me.frameRackSizeProperties.TabStop = False
		'
		'txtRackBaseHeight
		'
		Me.txtRackBaseHeight.AcceptsReturn = True
		Me.txtRackBaseHeight.BackColor = System.Drawing.SystemColors.Window
		Me.txtRackBaseHeight.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtRackBaseHeight, "txtRackBaseHeight")
		Me.txtRackBaseHeight.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRackBaseHeight.Name = "txtRackBaseHeight"
		Me.txtRackBaseHeight.Tag = "5"
		'
		'txtRackLength
		'
		Me.txtRackLength.AcceptsReturn = True
		Me.txtRackLength.BackColor = System.Drawing.SystemColors.Window
		Me.txtRackLength.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtRackLength, "txtRackLength")
		Me.txtRackLength.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRackLength.Name = "txtRackLength"
		Me.txtRackLength.Tag = "5"
		'
		'txtRackThickness
		'
		Me.txtRackThickness.AcceptsReturn = True
		Me.txtRackThickness.BackColor = System.Drawing.SystemColors.Window
		Me.txtRackThickness.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtRackThickness, "txtRackThickness")
		Me.txtRackThickness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRackThickness.Name = "txtRackThickness"
		Me.txtRackThickness.Tag = "5"
		'
		'lblRackBaseHeight
		'
		Me.lblRackBaseHeight.BackColor = System.Drawing.SystemColors.Control
		Me.lblRackBaseHeight.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRackBaseHeight, "lblRackBaseHeight")
		Me.lblRackBaseHeight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRackBaseHeight.Name = "lblRackBaseHeight"
		'
		'lblRackLength
		'
		Me.lblRackLength.BackColor = System.Drawing.SystemColors.Control
		Me.lblRackLength.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRackLength, "lblRackLength")
		Me.lblRackLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRackLength.Name = "lblRackLength"
		'
		'lblRackThickness
		'
		Me.lblRackThickness.BackColor = System.Drawing.SystemColors.Control
		Me.lblRackThickness.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRackThickness, "lblRackThickness")
		Me.lblRackThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRackThickness.Name = "lblRackThickness"
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.CausesValidation = False
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
		'StatusBar
		'
		Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
		resources.ApplyResources(Me.StatusBar, "StatusBar")
		Me.StatusBar.Name = "StatusBar"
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
		Me.CancelButton = Me.cmdCancel
		Me.Controls.Add(Me.StatusBar)
		Me.Controls.Add(Me.ctlTab)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "UIForm"
		Me.ctlTab.ResumeLayout(False)
		Me._ctlTab_TabPage0.ResumeLayout(False)
		Me.frameSpurSizeProperties.ResumeLayout(False)
		Me.frameSpurSizeProperties.PerformLayout()
		Me.frameSpurTeethProperties.ResumeLayout(False)
		Me.frameSpurTeethProperties.PerformLayout()
		CType(Me.PictureBoxSpur, System.ComponentModel.ISupportInitialize).EndInit()
		Me._ctlTab_TabPage1.ResumeLayout(False)
		CType(Me.PictureBoxHelical, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frameHelicalSizeProperties.ResumeLayout(False)
		Me.frameHelicalSizeProperties.PerformLayout()
		Me.frameHelicalTeethProperties.ResumeLayout(False)
		Me.frameHelicalTeethProperties.PerformLayout()
		Me.frameHelicalType.ResumeLayout(False)
		Me.frameHelicalType.PerformLayout()
		Me._ctlTab_TabPage2.ResumeLayout(False)
		CType(Me.PictureBoxBevel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frameBevelSizeProperties.ResumeLayout(False)
		Me.frameBevelSizeProperties.PerformLayout()
		Me.frameBevelTeethProperties.ResumeLayout(False)
		Me.frameBevelTeethProperties.PerformLayout()
		Me.frameBevelType.ResumeLayout(False)
		Me.frameBevelType.PerformLayout()
		Me._ctlTab_TabPage3.ResumeLayout(False)
		CType(Me.PictureBoxWorm, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frameWormSizeProperties.ResumeLayout(False)
		Me.frameWormSizeProperties.PerformLayout()
		Me.frameWormTeethProperties.ResumeLayout(False)
		Me.frameWormTeethProperties.PerformLayout()
		Me._ctlTab_TabPage4.ResumeLayout(False)
		CType(Me.PictureBoxRack, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frameRackTeethProperties.ResumeLayout(False)
		Me.frameRackTeethProperties.PerformLayout()
		Me.frameRackSizeProperties.ResumeLayout(False)
		Me.frameRackSizeProperties.PerformLayout()
		Me.StatusBar.ResumeLayout(False)
		Me.StatusBar.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
