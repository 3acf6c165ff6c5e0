Option Strict Off
Option Explicit On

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
	Public WithEvents optNewPart As System.Windows.Forms.RadioButton
	Public WithEvents optAddMaterial As System.Windows.Forms.RadioButton
	Public WithEvents optRemoveMaterial As System.Windows.Forms.RadioButton
    Public WithEvents cboSceneParts As System.Windows.Forms.ComboBox
	Public WithEvents fraAddRemovePart As System.Windows.Forms.GroupBox
	Public WithEvents fraCreation As System.Windows.Forms.GroupBox
	Public WithEvents chkExtrudeFromMidplane As System.Windows.Forms.CheckBox
	Public WithEvents chkReverseDirection As System.Windows.Forms.CheckBox
	Public WithEvents fraDirection As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtWallThickness As System.Windows.Forms.TextBox
	Public WithEvents chkThinWall As System.Windows.Forms.CheckBox
	Public WithEvents chkTaper As System.Windows.Forms.CheckBox
	Public WithEvents txtTaper As System.Windows.Forms.TextBox
    Public WithEvents lblAngle As System.Windows.Forms.Label
	Public WithEvents lblThicknessUnits As System.Windows.Forms.Label
	Public WithEvents lblThickness As System.Windows.Forms.Label
	Public WithEvents lblAngleUnits As System.Windows.Forms.Label
	Public WithEvents fraModelingProperties As System.Windows.Forms.GroupBox
	Public WithEvents txtBlind As System.Windows.Forms.TextBox
    Public WithEvents lblBlindUnits As System.Windows.Forms.Label
	Public WithEvents fraHeight As System.Windows.Forms.GroupBox
    Public WithEvents cboDefinitionShapes As System.Windows.Forms.ComboBox
	Public WithEvents fraDefinitionShape As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optNewPart = New System.Windows.Forms.RadioButton()
        Me.optAddMaterial = New System.Windows.Forms.RadioButton()
        Me.optRemoveMaterial = New System.Windows.Forms.RadioButton()
        Me.fraAddRemovePart = New System.Windows.Forms.GroupBox()
        Me.cboSceneParts = New System.Windows.Forms.ComboBox()
        Me.fraCreation = New System.Windows.Forms.GroupBox()
        Me.fraDirection = New System.Windows.Forms.GroupBox()
        Me.chkExtrudeFromMidplane = New System.Windows.Forms.CheckBox()
        Me.chkReverseDirection = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.fraModelingProperties = New System.Windows.Forms.GroupBox()
        Me.txtWallThickness = New System.Windows.Forms.TextBox()
        Me.chkThinWall = New System.Windows.Forms.CheckBox()
        Me.chkTaper = New System.Windows.Forms.CheckBox()
        Me.txtTaper = New System.Windows.Forms.TextBox()
        Me.lblAngle = New System.Windows.Forms.Label()
        Me.lblThicknessUnits = New System.Windows.Forms.Label()
        Me.lblThickness = New System.Windows.Forms.Label()
        Me.lblAngleUnits = New System.Windows.Forms.Label()
        Me.fraHeight = New System.Windows.Forms.GroupBox()
        Me.txtBlind = New System.Windows.Forms.TextBox()
        Me.lblBlindUnits = New System.Windows.Forms.Label()
        Me.fraDefinitionShape = New System.Windows.Forms.GroupBox()
        Me.cboDefinitionShapes = New System.Windows.Forms.ComboBox()
        Me.fraAddRemovePart.SuspendLayout()
        Me.fraCreation.SuspendLayout()
        Me.fraDirection.SuspendLayout()
        Me.fraModelingProperties.SuspendLayout()
        Me.fraHeight.SuspendLayout()
        Me.fraDefinitionShape.SuspendLayout()
        Me.SuspendLayout()
        '
        'optNewPart
        '
        Me.optNewPart.BackColor = System.Drawing.SystemColors.Control
        Me.optNewPart.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optNewPart, "optNewPart")
        Me.optNewPart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNewPart.Name = "optNewPart"
        Me.optNewPart.TabStop = True
        Me.optNewPart.UseVisualStyleBackColor = False
        '
        'optAddMaterial
        '
        Me.optAddMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.optAddMaterial.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optAddMaterial, "optAddMaterial")
        Me.optAddMaterial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAddMaterial.Name = "optAddMaterial"
        Me.optAddMaterial.TabStop = True
        Me.optAddMaterial.UseVisualStyleBackColor = False
        '
        'optRemoveMaterial
        '
        Me.optRemoveMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.optRemoveMaterial.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optRemoveMaterial, "optRemoveMaterial")
        Me.optRemoveMaterial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRemoveMaterial.Name = "optRemoveMaterial"
        Me.optRemoveMaterial.TabStop = True
        Me.optRemoveMaterial.UseVisualStyleBackColor = False
        '
        'fraAddRemovePart
        '
        Me.fraAddRemovePart.BackColor = System.Drawing.SystemColors.Control
        Me.fraAddRemovePart.Controls.Add(Me.cboSceneParts)
        resources.ApplyResources(Me.fraAddRemovePart, "fraAddRemovePart")
        Me.fraAddRemovePart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAddRemovePart.Name = "fraAddRemovePart"
        Me.fraAddRemovePart.TabStop = False
        '
        'cboSceneParts
        '
        Me.cboSceneParts.BackColor = System.Drawing.SystemColors.Window
        Me.cboSceneParts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSceneParts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboSceneParts, "cboSceneParts")
        Me.cboSceneParts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSceneParts.Name = "cboSceneParts"
        '
        'fraCreation
        '
        Me.fraCreation.BackColor = System.Drawing.SystemColors.Control
        Me.fraCreation.Controls.Add(Me.fraAddRemovePart)
        resources.ApplyResources(Me.fraCreation, "fraCreation")
        Me.fraCreation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCreation.Name = "fraCreation"
        Me.fraCreation.TabStop = False
        '
        'fraDirection
        '
        Me.fraDirection.BackColor = System.Drawing.SystemColors.Control
        Me.fraDirection.Controls.Add(Me.chkExtrudeFromMidplane)
        Me.fraDirection.Controls.Add(Me.chkReverseDirection)
        resources.ApplyResources(Me.fraDirection, "fraDirection")
        Me.fraDirection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDirection.Name = "fraDirection"
        Me.fraDirection.TabStop = False
        '
        'chkExtrudeFromMidplane
        '
        Me.chkExtrudeFromMidplane.BackColor = System.Drawing.SystemColors.Control
        Me.chkExtrudeFromMidplane.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkExtrudeFromMidplane, "chkExtrudeFromMidplane")
        Me.chkExtrudeFromMidplane.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExtrudeFromMidplane.Name = "chkExtrudeFromMidplane"
        Me.chkExtrudeFromMidplane.UseVisualStyleBackColor = False
        '
        'chkReverseDirection
        '
        Me.chkReverseDirection.BackColor = System.Drawing.SystemColors.Control
        Me.chkReverseDirection.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkReverseDirection, "chkReverseDirection")
        Me.chkReverseDirection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReverseDirection.Name = "chkReverseDirection"
        Me.chkReverseDirection.UseVisualStyleBackColor = False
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
        'fraModelingProperties
        '
        Me.fraModelingProperties.BackColor = System.Drawing.SystemColors.Control
        Me.fraModelingProperties.Controls.Add(Me.txtWallThickness)
        Me.fraModelingProperties.Controls.Add(Me.chkThinWall)
        Me.fraModelingProperties.Controls.Add(Me.chkTaper)
        Me.fraModelingProperties.Controls.Add(Me.txtTaper)
        Me.fraModelingProperties.Controls.Add(Me.lblAngle)
        Me.fraModelingProperties.Controls.Add(Me.lblThicknessUnits)
        Me.fraModelingProperties.Controls.Add(Me.lblThickness)
        Me.fraModelingProperties.Controls.Add(Me.lblAngleUnits)
        resources.ApplyResources(Me.fraModelingProperties, "fraModelingProperties")
        Me.fraModelingProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraModelingProperties.Name = "fraModelingProperties"
        Me.fraModelingProperties.TabStop = False
        '
        'txtWallThickness
        '
        Me.txtWallThickness.AcceptsReturn = True
        Me.txtWallThickness.BackColor = System.Drawing.SystemColors.Window
        Me.txtWallThickness.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtWallThickness, "txtWallThickness")
        Me.txtWallThickness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWallThickness.Name = "txtWallThickness"
        '
        'chkThinWall
        '
        Me.chkThinWall.BackColor = System.Drawing.SystemColors.Control
        Me.chkThinWall.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkThinWall, "chkThinWall")
        Me.chkThinWall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkThinWall.Name = "chkThinWall"
        Me.chkThinWall.UseVisualStyleBackColor = False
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
        'txtTaper
        '
        Me.txtTaper.AcceptsReturn = True
        Me.txtTaper.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaper.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtTaper, "txtTaper")
        Me.txtTaper.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTaper.Name = "txtTaper"
        '
        'lblAngle
        '
        Me.lblAngle.BackColor = System.Drawing.SystemColors.Control
        Me.lblAngle.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblAngle, "lblAngle")
        Me.lblAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAngle.Name = "lblAngle"
        '
        'lblThicknessUnits
        '
        Me.lblThicknessUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblThicknessUnits, "lblThicknessUnits")
        Me.lblThicknessUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThicknessUnits.Name = "lblThicknessUnits"
        '
        'lblThickness
        '
        Me.lblThickness.BackColor = System.Drawing.SystemColors.Control
        Me.lblThickness.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblThickness, "lblThickness")
        Me.lblThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThickness.Name = "lblThickness"
        '
        'lblAngleUnits
        '
        Me.lblAngleUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblAngleUnits.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblAngleUnits, "lblAngleUnits")
        Me.lblAngleUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAngleUnits.Name = "lblAngleUnits"
        '
        'fraHeight
        '
        Me.fraHeight.BackColor = System.Drawing.SystemColors.Control
        Me.fraHeight.Controls.Add(Me.txtBlind)
        Me.fraHeight.Controls.Add(Me.lblBlindUnits)
        resources.ApplyResources(Me.fraHeight, "fraHeight")
        Me.fraHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraHeight.Name = "fraHeight"
        Me.fraHeight.TabStop = False
        '
        'txtBlind
        '
        Me.txtBlind.AcceptsReturn = True
        Me.txtBlind.BackColor = System.Drawing.SystemColors.Window
        Me.txtBlind.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtBlind, "txtBlind")
        Me.txtBlind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBlind.Name = "txtBlind"
        '
        'lblBlindUnits
        '
        Me.lblBlindUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblBlindUnits.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblBlindUnits, "lblBlindUnits")
        Me.lblBlindUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBlindUnits.Name = "lblBlindUnits"
        '
        'fraDefinitionShape
        '
        Me.fraDefinitionShape.BackColor = System.Drawing.SystemColors.Control
        Me.fraDefinitionShape.Controls.Add(Me.cboDefinitionShapes)
        resources.ApplyResources(Me.fraDefinitionShape, "fraDefinitionShape")
        Me.fraDefinitionShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDefinitionShape.Name = "fraDefinitionShape"
        Me.fraDefinitionShape.TabStop = False
        '
        'cboDefinitionShapes
        '
        Me.cboDefinitionShapes.BackColor = System.Drawing.SystemColors.Window
        Me.cboDefinitionShapes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefinitionShapes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboDefinitionShapes, "cboDefinitionShapes")
        Me.cboDefinitionShapes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDefinitionShapes.Name = "cboDefinitionShapes"
        '
        'UIForm
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.optNewPart)
        Me.Controls.Add(Me.optAddMaterial)
        Me.Controls.Add(Me.optRemoveMaterial)
        Me.Controls.Add(Me.fraCreation)
        Me.Controls.Add(Me.fraDirection)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraModelingProperties)
        Me.Controls.Add(Me.fraHeight)
        Me.Controls.Add(Me.fraDefinitionShape)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UIForm"
        Me.fraAddRemovePart.ResumeLayout(False)
        Me.fraCreation.ResumeLayout(False)
        Me.fraDirection.ResumeLayout(False)
        Me.fraModelingProperties.ResumeLayout(False)
        Me.fraModelingProperties.PerformLayout()
        Me.fraHeight.ResumeLayout(False)
        Me.fraHeight.PerformLayout()
        Me.fraDefinitionShape.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
