<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UIForm
#Region "Windows Form Designer generated code "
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
	Public WithEvents cboVarRad As System.Windows.Forms.ComboBox
	Public WithEvents txtVarRadUser As System.Windows.Forms.TextBox
	Public WithEvents txtVarRadAngle As System.Windows.Forms.TextBox
	Public WithEvents chkRotateXSec As System.Windows.Forms.CheckBox
	Public WithEvents fraVariableRadius As System.Windows.Forms.GroupBox
	Public WithEvents cboRadiusType As System.Windows.Forms.ComboBox
	Public WithEvents fraRadiusParameters As System.Windows.Forms.GroupBox
	Public WithEvents cboRadiusTo As System.Windows.Forms.ComboBox
	Public WithEvents fraRadiusTo As System.Windows.Forms.GroupBox
	Public WithEvents cboSizeboxBehavior As System.Windows.Forms.ComboBox
	Public WithEvents frmSizeboxBehavior As System.Windows.Forms.GroupBox
	Public WithEvents cboPitchType As System.Windows.Forms.ComboBox
	Public WithEvents fraPitchType As System.Windows.Forms.GroupBox
	Public WithEvents optHeightByValue As System.Windows.Forms.RadioButton
	Public WithEvents optHeightByCoils As System.Windows.Forms.RadioButton
	Public WithEvents txtHeightCoils As System.Windows.Forms.TextBox
	Public WithEvents txtHeightHeight As System.Windows.Forms.TextBox
	Public WithEvents pctDiagram As System.Windows.Forms.PictureBox
	Public WithEvents chkResetAnchor As System.Windows.Forms.CheckBox
	Public WithEvents chkRemoveMaterial As System.Windows.Forms.CheckBox
	Public WithEvents chkReverseHelixDirection As System.Windows.Forms.CheckBox
	Public WithEvents fraProperties As System.Windows.Forms.GroupBox
	Public WithEvents txtPitchFinal As System.Windows.Forms.TextBox
	Public WithEvents txtPitchInitial As System.Windows.Forms.TextBox
	Public WithEvents lblPitchFinal As System.Windows.Forms.Label
	Public WithEvents lblPitchInitial As System.Windows.Forms.Label
	Public WithEvents fraPitch As System.Windows.Forms.GroupBox
	Public WithEvents txtXSecSize2 As System.Windows.Forms.TextBox
	Public WithEvents txtXSecSize As System.Windows.Forms.TextBox
	Public WithEvents cboXSecTypes As System.Windows.Forms.ComboBox
	Public WithEvents lblDimension2 As System.Windows.Forms.Label
	Public WithEvents lblDimension1 As System.Windows.Forms.Label
	Public WithEvents fraCrossSections As System.Windows.Forms.GroupBox
	Public WithEvents txtRadiusBaseRadius As System.Windows.Forms.TextBox
	Public WithEvents lblRadiusBaseRadius As System.Windows.Forms.Label
	Public WithEvents fraRadius As System.Windows.Forms.GroupBox
	Public WithEvents fraHeight As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkRotateXSec = New System.Windows.Forms.CheckBox
		Me.optHeightByValue = New System.Windows.Forms.RadioButton
		Me.optHeightByCoils = New System.Windows.Forms.RadioButton
		Me.chkRemoveMaterial = New System.Windows.Forms.CheckBox
		Me.chkReverseHelixDirection = New System.Windows.Forms.CheckBox
		Me.lblPitchFinal = New System.Windows.Forms.Label
		Me.lblPitchInitial = New System.Windows.Forms.Label
		Me.lblRadiusBaseRadius = New System.Windows.Forms.Label
		Me.fraVariableRadius = New System.Windows.Forms.GroupBox
		Me.cboVarRad = New System.Windows.Forms.ComboBox
		Me.txtVarRadUser = New System.Windows.Forms.TextBox
		Me.txtVarRadAngle = New System.Windows.Forms.TextBox
		Me.fraRadiusParameters = New System.Windows.Forms.GroupBox
		Me.cboRadiusType = New System.Windows.Forms.ComboBox
		Me.fraRadiusTo = New System.Windows.Forms.GroupBox
		Me.cboRadiusTo = New System.Windows.Forms.ComboBox
		Me.frmSizeboxBehavior = New System.Windows.Forms.GroupBox
		Me.cboSizeboxBehavior = New System.Windows.Forms.ComboBox
		Me.fraPitchType = New System.Windows.Forms.GroupBox
		Me.cboPitchType = New System.Windows.Forms.ComboBox
		Me.txtHeightCoils = New System.Windows.Forms.TextBox
		Me.txtHeightHeight = New System.Windows.Forms.TextBox
		Me.pctDiagram = New System.Windows.Forms.PictureBox
		Me.fraProperties = New System.Windows.Forms.GroupBox
		Me.chkResetAnchor = New System.Windows.Forms.CheckBox
		Me.fraPitch = New System.Windows.Forms.GroupBox
		Me.txtPitchFinal = New System.Windows.Forms.TextBox
		Me.txtPitchInitial = New System.Windows.Forms.TextBox
		Me.fraCrossSections = New System.Windows.Forms.GroupBox
		Me.txtXSecSize2 = New System.Windows.Forms.TextBox
		Me.txtXSecSize = New System.Windows.Forms.TextBox
		Me.cboXSecTypes = New System.Windows.Forms.ComboBox
		Me.lblDimension2 = New System.Windows.Forms.Label
		Me.lblDimension1 = New System.Windows.Forms.Label
		Me.fraRadius = New System.Windows.Forms.GroupBox
		Me.txtRadiusBaseRadius = New System.Windows.Forms.TextBox
		Me.fraHeight = New System.Windows.Forms.GroupBox
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me.fraVariableRadius.SuspendLayout()
		Me.fraRadiusParameters.SuspendLayout()
		Me.fraRadiusTo.SuspendLayout()
		Me.frmSizeboxBehavior.SuspendLayout()
		Me.fraPitchType.SuspendLayout()
		CType(Me.pctDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraProperties.SuspendLayout()
		Me.fraPitch.SuspendLayout()
		Me.fraCrossSections.SuspendLayout()
		Me.fraRadius.SuspendLayout()
		Me.fraHeight.SuspendLayout()
		Me.StatusStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkRotateXSec
		'
		Me.chkRotateXSec.BackColor = System.Drawing.SystemColors.Control
		Me.chkRotateXSec.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkRotateXSec, "chkRotateXSec")
		Me.chkRotateXSec.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRotateXSec.Name = "chkRotateXSec"
		Me.ToolTip1.SetToolTip(Me.chkRotateXSec, resources.GetString("chkRotateXSec.ToolTip"))
		Me.chkRotateXSec.UseVisualStyleBackColor = False
		'
		'optHeightByValue
		'
		Me.optHeightByValue.BackColor = System.Drawing.SystemColors.Control
		Me.optHeightByValue.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optHeightByValue, "optHeightByValue")
		Me.optHeightByValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optHeightByValue.Name = "optHeightByValue"
		Me.optHeightByValue.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optHeightByValue, resources.GetString("optHeightByValue.ToolTip"))
		Me.optHeightByValue.UseVisualStyleBackColor = False
		'
		'optHeightByCoils
		'
		Me.optHeightByCoils.BackColor = System.Drawing.SystemColors.Control
		Me.optHeightByCoils.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optHeightByCoils, "optHeightByCoils")
		Me.optHeightByCoils.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optHeightByCoils.Name = "optHeightByCoils"
		Me.optHeightByCoils.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optHeightByCoils, resources.GetString("optHeightByCoils.ToolTip"))
		Me.optHeightByCoils.UseVisualStyleBackColor = False
		'
		'chkRemoveMaterial
		'
		Me.chkRemoveMaterial.BackColor = System.Drawing.SystemColors.Control
		Me.chkRemoveMaterial.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkRemoveMaterial, "chkRemoveMaterial")
		Me.chkRemoveMaterial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRemoveMaterial.Name = "chkRemoveMaterial"
		Me.ToolTip1.SetToolTip(Me.chkRemoveMaterial, resources.GetString("chkRemoveMaterial.ToolTip"))
		Me.chkRemoveMaterial.UseVisualStyleBackColor = False
		'
		'chkReverseHelixDirection
		'
		Me.chkReverseHelixDirection.BackColor = System.Drawing.SystemColors.Control
		Me.chkReverseHelixDirection.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkReverseHelixDirection, "chkReverseHelixDirection")
		Me.chkReverseHelixDirection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReverseHelixDirection.Name = "chkReverseHelixDirection"
		Me.ToolTip1.SetToolTip(Me.chkReverseHelixDirection, resources.GetString("chkReverseHelixDirection.ToolTip"))
		Me.chkReverseHelixDirection.UseVisualStyleBackColor = False
		'
		'lblPitchFinal
		'
		Me.lblPitchFinal.BackColor = System.Drawing.SystemColors.Control
		Me.lblPitchFinal.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblPitchFinal, "lblPitchFinal")
		Me.lblPitchFinal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPitchFinal.Name = "lblPitchFinal"
		Me.ToolTip1.SetToolTip(Me.lblPitchFinal, resources.GetString("lblPitchFinal.ToolTip"))
		'
		'lblPitchInitial
		'
		Me.lblPitchInitial.BackColor = System.Drawing.SystemColors.Control
		Me.lblPitchInitial.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblPitchInitial, "lblPitchInitial")
		Me.lblPitchInitial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPitchInitial.Name = "lblPitchInitial"
		Me.ToolTip1.SetToolTip(Me.lblPitchInitial, resources.GetString("lblPitchInitial.ToolTip"))
		'
		'lblRadiusBaseRadius
		'
		Me.lblRadiusBaseRadius.BackColor = System.Drawing.SystemColors.Control
		Me.lblRadiusBaseRadius.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblRadiusBaseRadius, "lblRadiusBaseRadius")
		Me.lblRadiusBaseRadius.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRadiusBaseRadius.Name = "lblRadiusBaseRadius"
		Me.ToolTip1.SetToolTip(Me.lblRadiusBaseRadius, resources.GetString("lblRadiusBaseRadius.ToolTip"))
		'
		'fraVariableRadius
		'
		Me.fraVariableRadius.BackColor = System.Drawing.SystemColors.Control
		Me.fraVariableRadius.Controls.Add(Me.cboVarRad)
		Me.fraVariableRadius.Controls.Add(Me.txtVarRadUser)
		Me.fraVariableRadius.Controls.Add(Me.txtVarRadAngle)
		Me.fraVariableRadius.Controls.Add(Me.chkRotateXSec)
		resources.ApplyResources(Me.fraVariableRadius, "fraVariableRadius")
		Me.fraVariableRadius.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraVariableRadius.Name = "fraVariableRadius"
		Me.fraVariableRadius.TabStop = False
		'
		'cboVarRad
		'
		Me.cboVarRad.BackColor = System.Drawing.SystemColors.Window
		Me.cboVarRad.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboVarRad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboVarRad, "cboVarRad")
		Me.cboVarRad.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboVarRad.Items.AddRange(New Object() {resources.GetString("cboVarRad.Items"), resources.GetString("cboVarRad.Items1")})
		Me.cboVarRad.Name = "cboVarRad"
		'
		'txtVarRadUser
		'
		Me.txtVarRadUser.AcceptsReturn = True
		Me.txtVarRadUser.BackColor = System.Drawing.SystemColors.Window
		Me.txtVarRadUser.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtVarRadUser, "txtVarRadUser")
		Me.txtVarRadUser.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVarRadUser.Name = "txtVarRadUser"
		'
		'txtVarRadAngle
		'
		Me.txtVarRadAngle.AcceptsReturn = True
		Me.txtVarRadAngle.BackColor = System.Drawing.SystemColors.Window
		Me.txtVarRadAngle.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtVarRadAngle, "txtVarRadAngle")
		Me.txtVarRadAngle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVarRadAngle.Name = "txtVarRadAngle"
		'
		'fraRadiusParameters
		'
		Me.fraRadiusParameters.BackColor = System.Drawing.SystemColors.Control
		Me.fraRadiusParameters.Controls.Add(Me.cboRadiusType)
		resources.ApplyResources(Me.fraRadiusParameters, "fraRadiusParameters")
		Me.fraRadiusParameters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraRadiusParameters.Name = "fraRadiusParameters"
		Me.fraRadiusParameters.TabStop = False
		'
		'cboRadiusType
		'
		Me.cboRadiusType.BackColor = System.Drawing.SystemColors.Window
		Me.cboRadiusType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboRadiusType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboRadiusType, "cboRadiusType")
		Me.cboRadiusType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRadiusType.Items.AddRange(New Object() {resources.GetString("cboRadiusType.Items"), resources.GetString("cboRadiusType.Items1")})
		Me.cboRadiusType.Name = "cboRadiusType"
		'
		'fraRadiusTo
		'
		Me.fraRadiusTo.BackColor = System.Drawing.SystemColors.Control
		Me.fraRadiusTo.Controls.Add(Me.cboRadiusTo)
		resources.ApplyResources(Me.fraRadiusTo, "fraRadiusTo")
		Me.fraRadiusTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraRadiusTo.Name = "fraRadiusTo"
		Me.fraRadiusTo.TabStop = False
		'
		'cboRadiusTo
		'
		Me.cboRadiusTo.BackColor = System.Drawing.SystemColors.Window
		Me.cboRadiusTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboRadiusTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboRadiusTo, "cboRadiusTo")
		Me.cboRadiusTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRadiusTo.Items.AddRange(New Object() {resources.GetString("cboRadiusTo.Items"), resources.GetString("cboRadiusTo.Items1"), resources.GetString("cboRadiusTo.Items2")})
		Me.cboRadiusTo.Name = "cboRadiusTo"
		'
		'frmSizeboxBehavior
		'
		Me.frmSizeboxBehavior.BackColor = System.Drawing.SystemColors.Control
		Me.frmSizeboxBehavior.Controls.Add(Me.cboSizeboxBehavior)
		resources.ApplyResources(Me.frmSizeboxBehavior, "frmSizeboxBehavior")
		Me.frmSizeboxBehavior.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmSizeboxBehavior.Name = "frmSizeboxBehavior"
		Me.frmSizeboxBehavior.TabStop = False
		'
		'cboSizeboxBehavior
		'
		Me.cboSizeboxBehavior.BackColor = System.Drawing.SystemColors.Window
		Me.cboSizeboxBehavior.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSizeboxBehavior.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboSizeboxBehavior, "cboSizeboxBehavior")
		Me.cboSizeboxBehavior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSizeboxBehavior.Items.AddRange(New Object() {resources.GetString("cboSizeboxBehavior.Items"), resources.GetString("cboSizeboxBehavior.Items1"), resources.GetString("cboSizeboxBehavior.Items2")})
		Me.cboSizeboxBehavior.Name = "cboSizeboxBehavior"
		'
		'fraPitchType
		'
		Me.fraPitchType.BackColor = System.Drawing.SystemColors.Control
		Me.fraPitchType.Controls.Add(Me.cboPitchType)
		resources.ApplyResources(Me.fraPitchType, "fraPitchType")
		Me.fraPitchType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraPitchType.Name = "fraPitchType"
		Me.fraPitchType.TabStop = False
		'
		'cboPitchType
		'
		Me.cboPitchType.BackColor = System.Drawing.SystemColors.Window
		Me.cboPitchType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPitchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboPitchType, "cboPitchType")
		Me.cboPitchType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPitchType.Items.AddRange(New Object() {resources.GetString("cboPitchType.Items"), resources.GetString("cboPitchType.Items1")})
		Me.cboPitchType.Name = "cboPitchType"
		'
		'txtHeightCoils
		'
		Me.txtHeightCoils.AcceptsReturn = True
		Me.txtHeightCoils.BackColor = System.Drawing.SystemColors.Window
		Me.txtHeightCoils.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHeightCoils, "txtHeightCoils")
		Me.txtHeightCoils.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHeightCoils.Name = "txtHeightCoils"
		'
		'txtHeightHeight
		'
		Me.txtHeightHeight.AcceptsReturn = True
		Me.txtHeightHeight.BackColor = System.Drawing.SystemColors.Window
		Me.txtHeightHeight.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtHeightHeight, "txtHeightHeight")
		Me.txtHeightHeight.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHeightHeight.Name = "txtHeightHeight"
		'
		'pctDiagram
		'
		Me.pctDiagram.BackColor = System.Drawing.Color.White
		Me.pctDiagram.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pctDiagram.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.pctDiagram, "pctDiagram")
		Me.pctDiagram.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pctDiagram.Name = "pctDiagram"
		Me.pctDiagram.TabStop = False
		'
		'fraProperties
		'
		Me.fraProperties.BackColor = System.Drawing.SystemColors.Control
		Me.fraProperties.Controls.Add(Me.chkResetAnchor)
		Me.fraProperties.Controls.Add(Me.chkRemoveMaterial)
		Me.fraProperties.Controls.Add(Me.chkReverseHelixDirection)
		resources.ApplyResources(Me.fraProperties, "fraProperties")
		Me.fraProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraProperties.Name = "fraProperties"
		Me.fraProperties.TabStop = False
		'
		'chkResetAnchor
		'
		Me.chkResetAnchor.BackColor = System.Drawing.SystemColors.Control
		Me.chkResetAnchor.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkResetAnchor, "chkResetAnchor")
		Me.chkResetAnchor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkResetAnchor.Name = "chkResetAnchor"
		Me.chkResetAnchor.UseVisualStyleBackColor = False
		'
		'fraPitch
		'
		Me.fraPitch.BackColor = System.Drawing.SystemColors.Control
		Me.fraPitch.Controls.Add(Me.txtPitchFinal)
		Me.fraPitch.Controls.Add(Me.txtPitchInitial)
		Me.fraPitch.Controls.Add(Me.lblPitchFinal)
		Me.fraPitch.Controls.Add(Me.lblPitchInitial)
		resources.ApplyResources(Me.fraPitch, "fraPitch")
		Me.fraPitch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraPitch.Name = "fraPitch"
		Me.fraPitch.TabStop = False
		'
		'txtPitchFinal
		'
		Me.txtPitchFinal.AcceptsReturn = True
		Me.txtPitchFinal.BackColor = System.Drawing.SystemColors.Window
		Me.txtPitchFinal.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtPitchFinal, "txtPitchFinal")
		Me.txtPitchFinal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPitchFinal.Name = "txtPitchFinal"
		'
		'txtPitchInitial
		'
		Me.txtPitchInitial.AcceptsReturn = True
		Me.txtPitchInitial.BackColor = System.Drawing.SystemColors.Window
		Me.txtPitchInitial.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtPitchInitial, "txtPitchInitial")
		Me.txtPitchInitial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPitchInitial.Name = "txtPitchInitial"
		'
		'fraCrossSections
		'
		Me.fraCrossSections.BackColor = System.Drawing.SystemColors.Control
		Me.fraCrossSections.Controls.Add(Me.txtXSecSize2)
		Me.fraCrossSections.Controls.Add(Me.txtXSecSize)
		Me.fraCrossSections.Controls.Add(Me.cboXSecTypes)
		Me.fraCrossSections.Controls.Add(Me.lblDimension2)
		Me.fraCrossSections.Controls.Add(Me.lblDimension1)
		resources.ApplyResources(Me.fraCrossSections, "fraCrossSections")
		Me.fraCrossSections.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCrossSections.Name = "fraCrossSections"
		Me.fraCrossSections.TabStop = False
		'
		'txtXSecSize2
		'
		Me.txtXSecSize2.AcceptsReturn = True
		Me.txtXSecSize2.BackColor = System.Drawing.SystemColors.Window
		Me.txtXSecSize2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtXSecSize2, "txtXSecSize2")
		Me.txtXSecSize2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtXSecSize2.Name = "txtXSecSize2"
		'
		'txtXSecSize
		'
		Me.txtXSecSize.AcceptsReturn = True
		Me.txtXSecSize.BackColor = System.Drawing.SystemColors.Window
		Me.txtXSecSize.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtXSecSize, "txtXSecSize")
		Me.txtXSecSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtXSecSize.Name = "txtXSecSize"
		'
		'cboXSecTypes
		'
		Me.cboXSecTypes.BackColor = System.Drawing.SystemColors.Window
		Me.cboXSecTypes.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboXSecTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboXSecTypes, "cboXSecTypes")
		Me.cboXSecTypes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboXSecTypes.Items.AddRange(New Object() {resources.GetString("cboXSecTypes.Items"), resources.GetString("cboXSecTypes.Items1"), resources.GetString("cboXSecTypes.Items2"), resources.GetString("cboXSecTypes.Items3")})
		Me.cboXSecTypes.Name = "cboXSecTypes"
		'
		'lblDimension2
		'
		Me.lblDimension2.BackColor = System.Drawing.SystemColors.Control
		Me.lblDimension2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblDimension2, "lblDimension2")
		Me.lblDimension2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDimension2.Name = "lblDimension2"
		'
		'lblDimension1
		'
		Me.lblDimension1.BackColor = System.Drawing.SystemColors.Control
		Me.lblDimension1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblDimension1, "lblDimension1")
		Me.lblDimension1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDimension1.Name = "lblDimension1"
		'
		'fraRadius
		'
		Me.fraRadius.BackColor = System.Drawing.SystemColors.Control
		Me.fraRadius.Controls.Add(Me.txtRadiusBaseRadius)
		Me.fraRadius.Controls.Add(Me.lblRadiusBaseRadius)
		resources.ApplyResources(Me.fraRadius, "fraRadius")
		Me.fraRadius.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraRadius.Name = "fraRadius"
		Me.fraRadius.TabStop = False
		'
		'txtRadiusBaseRadius
		'
		Me.txtRadiusBaseRadius.AcceptsReturn = True
		Me.txtRadiusBaseRadius.BackColor = System.Drawing.SystemColors.Window
		Me.txtRadiusBaseRadius.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtRadiusBaseRadius, "txtRadiusBaseRadius")
		Me.txtRadiusBaseRadius.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRadiusBaseRadius.Name = "txtRadiusBaseRadius"
		'
		'fraHeight
		'
		Me.fraHeight.BackColor = System.Drawing.SystemColors.Control
		Me.fraHeight.Controls.Add(Me.optHeightByValue)
		Me.fraHeight.Controls.Add(Me.txtHeightHeight)
		Me.fraHeight.Controls.Add(Me.optHeightByCoils)
		resources.ApplyResources(Me.fraHeight, "fraHeight")
		Me.fraHeight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraHeight.Name = "fraHeight"
		Me.fraHeight.TabStop = False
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
		Me.Controls.Add(Me.fraVariableRadius)
		Me.Controls.Add(Me.fraRadiusParameters)
		Me.Controls.Add(Me.fraRadiusTo)
		Me.Controls.Add(Me.frmSizeboxBehavior)
		Me.Controls.Add(Me.fraPitchType)
		Me.Controls.Add(Me.txtHeightCoils)
		Me.Controls.Add(Me.pctDiagram)
		Me.Controls.Add(Me.fraProperties)
		Me.Controls.Add(Me.fraPitch)
		Me.Controls.Add(Me.fraCrossSections)
		Me.Controls.Add(Me.fraRadius)
		Me.Controls.Add(Me.fraHeight)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "UIForm"
		Me.fraVariableRadius.ResumeLayout(False)
		Me.fraVariableRadius.PerformLayout()
		Me.fraRadiusParameters.ResumeLayout(False)
		Me.fraRadiusTo.ResumeLayout(False)
		Me.frmSizeboxBehavior.ResumeLayout(False)
		Me.fraPitchType.ResumeLayout(False)
		CType(Me.pctDiagram, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraProperties.ResumeLayout(False)
		Me.fraPitch.ResumeLayout(False)
		Me.fraPitch.PerformLayout()
		Me.fraCrossSections.ResumeLayout(False)
		Me.fraCrossSections.PerformLayout()
		Me.fraRadius.ResumeLayout(False)
		Me.fraRadius.PerformLayout()
		Me.fraHeight.ResumeLayout(False)
		Me.fraHeight.PerformLayout()
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
#End Region 
End Class
