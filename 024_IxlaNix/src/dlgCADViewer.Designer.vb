<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCADViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgCADViewer))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolMain = New System.Windows.Forms.ToolStrip()
        Me.tsComboLayout = New System.Windows.Forms.ToolStripComboBox()
        Me.IproCtrlCADViewer = New IxlaNix.IPROCtrlCADViewer()
        Me.tsBtnFileOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnInfo = New System.Windows.Forms.ToolStripButton()
        Me.tsZoomWin = New System.Windows.Forms.ToolStripButton()
        Me.tsFitView = New System.Windows.Forms.ToolStripButton()
        Me.tsZoomDown = New System.Windows.Forms.ToolStripButton()
        Me.tsZoomUp = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnLevels = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnSettings = New System.Windows.Forms.ToolStripButton()
        Me.tsBtrRunAssociatedApp = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip.SuspendLayout()
        Me.ToolMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 378)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(762, 22)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'tsLabel
        '
        Me.tsLabel.Name = "tsLabel"
        Me.tsLabel.Size = New System.Drawing.Size(747, 17)
        Me.tsLabel.Spring = True
        Me.tsLabel.Text = "  "
        Me.tsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolMain
        '
        Me.ToolMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnFileOpen, Me.tsBtnInfo, Me.tsZoomWin, Me.tsFitView, Me.tsZoomDown, Me.tsZoomUp, Me.tsBtnLevels, Me.tsBtnSettings, Me.tsComboLayout, Me.tsBtrRunAssociatedApp})
        Me.ToolMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolMain.Name = "ToolMain"
        Me.ToolMain.Size = New System.Drawing.Size(762, 48)
        Me.ToolMain.TabIndex = 3
        '
        'tsComboLayout
        '
        Me.tsComboLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboLayout.Margin = New System.Windows.Forms.Padding(20, 0, 1, 0)
        Me.tsComboLayout.Name = "tsComboLayout"
        Me.tsComboLayout.Size = New System.Drawing.Size(121, 48)
        '
        'IproCtrlCADViewer
        '
        Me.IproCtrlCADViewer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IproCtrlCADViewer.BackColor = System.Drawing.SystemColors.Control
        Me.IproCtrlCADViewer.CADFile = Nothing
        Me.IproCtrlCADViewer.Location = New System.Drawing.Point(0, 44)
        Me.IproCtrlCADViewer.Name = "IproCtrlCADViewer"
        Me.IproCtrlCADViewer.Size = New System.Drawing.Size(762, 306)
        Me.IproCtrlCADViewer.TabIndex = 1
        '
        'tsBtnFileOpen
        '
        Me.tsBtnFileOpen.AutoSize = False
        Me.tsBtnFileOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnFileOpen.Image = Global.IxlaNix.My.Resources.Resources.Open
        Me.tsBtnFileOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsBtnFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnFileOpen.Name = "tsBtnFileOpen"
        Me.tsBtnFileOpen.Size = New System.Drawing.Size(36, 36)
        Me.tsBtnFileOpen.ToolTipText = "Open Existing File"
        '
        'tsBtnInfo
        '
        Me.tsBtnInfo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBtnInfo.AutoSize = False
        Me.tsBtnInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnInfo.Image = Global.IxlaNix.My.Resources.Resources.Info
        Me.tsBtnInfo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsBtnInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnInfo.Name = "tsBtnInfo"
        Me.tsBtnInfo.Size = New System.Drawing.Size(36, 36)
        Me.tsBtnInfo.ToolTipText = "Info About..."
        '
        'tsZoomWin
        '
        Me.tsZoomWin.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsZoomWin.AutoSize = False
        Me.tsZoomWin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsZoomWin.Image = Global.IxlaNix.My.Resources.Resources.ZoomWin
        Me.tsZoomWin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsZoomWin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoomWin.Name = "tsZoomWin"
        Me.tsZoomWin.Size = New System.Drawing.Size(36, 36)
        '
        'tsFitView
        '
        Me.tsFitView.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsFitView.AutoSize = False
        Me.tsFitView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsFitView.Image = Global.IxlaNix.My.Resources.Resources.ZoomFit
        Me.tsFitView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsFitView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsFitView.Name = "tsFitView"
        Me.tsFitView.Size = New System.Drawing.Size(36, 36)
        Me.tsFitView.ToolTipText = "Fit View"
        '
        'tsZoomDown
        '
        Me.tsZoomDown.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsZoomDown.AutoSize = False
        Me.tsZoomDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsZoomDown.Image = Global.IxlaNix.My.Resources.Resources.ZoomDown
        Me.tsZoomDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsZoomDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoomDown.Name = "tsZoomDown"
        Me.tsZoomDown.Size = New System.Drawing.Size(36, 36)
        Me.tsZoomDown.ToolTipText = "Zoom Down"
        '
        'tsZoomUp
        '
        Me.tsZoomUp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsZoomUp.AutoSize = False
        Me.tsZoomUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsZoomUp.Image = Global.IxlaNix.My.Resources.Resources.ZoomUp
        Me.tsZoomUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsZoomUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsZoomUp.Name = "tsZoomUp"
        Me.tsZoomUp.Size = New System.Drawing.Size(36, 36)
        Me.tsZoomUp.ToolTipText = "Zoom Up"
        '
        'tsBtnLevels
        '
        Me.tsBtnLevels.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBtnLevels.AutoSize = False
        Me.tsBtnLevels.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnLevels.Image = Global.IxlaNix.My.Resources.Resources.Levels
        Me.tsBtnLevels.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsBtnLevels.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnLevels.Margin = New System.Windows.Forms.Padding(2, 1, 20, 0)
        Me.tsBtnLevels.Name = "tsBtnLevels"
        Me.tsBtnLevels.Size = New System.Drawing.Size(36, 36)
        Me.tsBtnLevels.ToolTipText = "Levels..."
        '
        'tsBtnSettings
        '
        Me.tsBtnSettings.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBtnSettings.AutoSize = False
        Me.tsBtnSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnSettings.Image = Global.IxlaNix.My.Resources.Resources.Settings
        Me.tsBtnSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsBtnSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnSettings.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.tsBtnSettings.Name = "tsBtnSettings"
        Me.tsBtnSettings.Size = New System.Drawing.Size(36, 36)
        Me.tsBtnSettings.ToolTipText = "Settings..."
        '
        'tsBtrRunAssociatedApp
        '
        Me.tsBtrRunAssociatedApp.AutoSize = False
        Me.tsBtrRunAssociatedApp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtrRunAssociatedApp.Image = CType(resources.GetObject("tsBtrRunAssociatedApp.Image"), System.Drawing.Image)
        Me.tsBtrRunAssociatedApp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsBtrRunAssociatedApp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtrRunAssociatedApp.Margin = New System.Windows.Forms.Padding(10, 10, 0, 2)
        Me.tsBtrRunAssociatedApp.Name = "tsBtrRunAssociatedApp"
        Me.tsBtrRunAssociatedApp.Size = New System.Drawing.Size(36, 36)
        Me.tsBtrRunAssociatedApp.ToolTipText = "Open the selected file in the Associated Application"
        Me.tsBtrRunAssociatedApp.Visible = False
        '
        'dlgCADViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(762, 400)
        Me.Controls.Add(Me.ToolMain)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.IproCtrlCADViewer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCADViewer"
        Me.Text = "IxlaNix - DWG/DXF Viewer"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolMain.ResumeLayout(False)
        Me.ToolMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IproCtrlCADViewer As IPROCtrlCADViewer
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBtnFileOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsZoomWin As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsFitView As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsZoomDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsZoomUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtrRunAssociatedApp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsComboLayout As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsBtnLevels As System.Windows.Forms.ToolStripButton

End Class
