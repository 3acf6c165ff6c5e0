<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdit
    Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdit))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmdOK = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.fraModelingProperties = New System.Windows.Forms.GroupBox()
    Me.txtTaper = New System.Windows.Forms.TextBox()
    Me.chkTaper = New System.Windows.Forms.CheckBox()
    Me.chkThinWall = New System.Windows.Forms.CheckBox()
    Me.txtWallThickness = New System.Windows.Forms.TextBox()
    Me.lblAngleUnits = New System.Windows.Forms.Label()
    Me.lblThickness = New System.Windows.Forms.Label()
    Me.lblThicknessUnits = New System.Windows.Forms.Label()
    Me.lblAngle = New System.Windows.Forms.Label()
    Me.fraDirection = New System.Windows.Forms.GroupBox()
    Me.chkReverseDirection = New System.Windows.Forms.CheckBox()
    Me.chkExtrudeFromMidplane = New System.Windows.Forms.CheckBox()
    Me.fraExtrude = New System.Windows.Forms.GroupBox()
    Me.txtDistance = New System.Windows.Forms.TextBox()
    Me.lblLengthUnits = New System.Windows.Forms.Label()
    Me.fraModelingProperties.SuspendLayout()
    Me.fraDirection.SuspendLayout()
    Me.fraExtrude.SuspendLayout()
    Me.SuspendLayout()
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
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.cmdCancel, "cmdCancel")
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'fraModelingProperties
    '
    Me.fraModelingProperties.BackColor = System.Drawing.SystemColors.Control
    Me.fraModelingProperties.Controls.Add(Me.txtTaper)
    Me.fraModelingProperties.Controls.Add(Me.chkTaper)
    Me.fraModelingProperties.Controls.Add(Me.chkThinWall)
    Me.fraModelingProperties.Controls.Add(Me.txtWallThickness)
    Me.fraModelingProperties.Controls.Add(Me.lblAngleUnits)
    Me.fraModelingProperties.Controls.Add(Me.lblThickness)
    Me.fraModelingProperties.Controls.Add(Me.lblThicknessUnits)
    Me.fraModelingProperties.Controls.Add(Me.lblAngle)
    resources.ApplyResources(Me.fraModelingProperties, "fraModelingProperties")
    Me.fraModelingProperties.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraModelingProperties.Name = "fraModelingProperties"
    Me.fraModelingProperties.TabStop = False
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
    'chkTaper
    '
    Me.chkTaper.BackColor = System.Drawing.SystemColors.Control
    Me.chkTaper.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.chkTaper, "chkTaper")
    Me.chkTaper.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkTaper.Name = "chkTaper"
    Me.chkTaper.UseVisualStyleBackColor = False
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
    'txtWallThickness
    '
    Me.txtWallThickness.AcceptsReturn = True
    Me.txtWallThickness.BackColor = System.Drawing.SystemColors.Window
    Me.txtWallThickness.Cursor = System.Windows.Forms.Cursors.IBeam
    resources.ApplyResources(Me.txtWallThickness, "txtWallThickness")
    Me.txtWallThickness.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtWallThickness.Name = "txtWallThickness"
    '
    'lblAngleUnits
    '
    Me.lblAngleUnits.BackColor = System.Drawing.SystemColors.Control
    Me.lblAngleUnits.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.lblAngleUnits, "lblAngleUnits")
    Me.lblAngleUnits.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAngleUnits.Name = "lblAngleUnits"
    '
    'lblThickness
    '
    Me.lblThickness.BackColor = System.Drawing.SystemColors.Control
    Me.lblThickness.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.lblThickness, "lblThickness")
    Me.lblThickness.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblThickness.Name = "lblThickness"
    '
    'lblThicknessUnits
    '
    Me.lblThicknessUnits.BackColor = System.Drawing.SystemColors.Control
    Me.lblThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.lblThicknessUnits, "lblThicknessUnits")
    Me.lblThicknessUnits.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblThicknessUnits.Name = "lblThicknessUnits"
    '
    'lblAngle
    '
    Me.lblAngle.BackColor = System.Drawing.SystemColors.Control
    Me.lblAngle.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.lblAngle, "lblAngle")
    Me.lblAngle.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAngle.Name = "lblAngle"
    '
    'fraDirection
    '
    Me.fraDirection.BackColor = System.Drawing.SystemColors.Control
    Me.fraDirection.Controls.Add(Me.chkReverseDirection)
    Me.fraDirection.Controls.Add(Me.chkExtrudeFromMidplane)
    resources.ApplyResources(Me.fraDirection, "fraDirection")
    Me.fraDirection.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraDirection.Name = "fraDirection"
    Me.fraDirection.TabStop = False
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
    'chkExtrudeFromMidplane
    '
    Me.chkExtrudeFromMidplane.BackColor = System.Drawing.SystemColors.Control
    Me.chkExtrudeFromMidplane.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.chkExtrudeFromMidplane, "chkExtrudeFromMidplane")
    Me.chkExtrudeFromMidplane.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkExtrudeFromMidplane.Name = "chkExtrudeFromMidplane"
    Me.chkExtrudeFromMidplane.UseVisualStyleBackColor = False
    '
    'fraExtrude
    '
    Me.fraExtrude.BackColor = System.Drawing.SystemColors.Control
    Me.fraExtrude.Controls.Add(Me.txtDistance)
    Me.fraExtrude.Controls.Add(Me.lblLengthUnits)
    resources.ApplyResources(Me.fraExtrude, "fraExtrude")
    Me.fraExtrude.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraExtrude.Name = "fraExtrude"
    Me.fraExtrude.TabStop = False
    '
    'txtDistance
    '
    Me.txtDistance.AcceptsReturn = True
    Me.txtDistance.BackColor = System.Drawing.SystemColors.Window
    Me.txtDistance.Cursor = System.Windows.Forms.Cursors.IBeam
    resources.ApplyResources(Me.txtDistance, "txtDistance")
    Me.txtDistance.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtDistance.Name = "txtDistance"
    '
    'lblLengthUnits
    '
    Me.lblLengthUnits.BackColor = System.Drawing.SystemColors.Control
    Me.lblLengthUnits.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.lblLengthUnits, "lblLengthUnits")
    Me.lblLengthUnits.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblLengthUnits.Name = "lblLengthUnits"
    '
    'frmEdit
    '
    Me.AcceptButton = Me.cmdOK
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.fraModelingProperties)
    Me.Controls.Add(Me.fraDirection)
    Me.Controls.Add(Me.fraExtrude)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmEdit"
    Me.ShowInTaskbar = False
    Me.fraModelingProperties.ResumeLayout(False)
    Me.fraModelingProperties.PerformLayout()
    Me.fraDirection.ResumeLayout(False)
    Me.fraExtrude.ResumeLayout(False)
    Me.fraExtrude.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtTaper As System.Windows.Forms.TextBox
    Public WithEvents chkTaper As System.Windows.Forms.CheckBox
    Public WithEvents chkThinWall As System.Windows.Forms.CheckBox
    Public WithEvents txtWallThickness As System.Windows.Forms.TextBox
    Public WithEvents lblAngleUnits As System.Windows.Forms.Label
    Public WithEvents lblThickness As System.Windows.Forms.Label
    Public WithEvents lblThicknessUnits As System.Windows.Forms.Label
    Public WithEvents lblAngle As System.Windows.Forms.Label
    Public WithEvents fraModelingProperties As System.Windows.Forms.GroupBox
    Public WithEvents chkReverseDirection As System.Windows.Forms.CheckBox
    Public WithEvents chkExtrudeFromMidplane As System.Windows.Forms.CheckBox
    Public WithEvents fraDirection As System.Windows.Forms.GroupBox
    Public WithEvents txtDistance As System.Windows.Forms.TextBox
    Public WithEvents lblLengthUnits As System.Windows.Forms.Label
    Public WithEvents fraExtrude As System.Windows.Forms.GroupBox
End Class
