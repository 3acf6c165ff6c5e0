<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UIForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
        Me.fraExplodeOptions = New System.Windows.Forms.GroupBox
        Me.fraAnimation = New System.Windows.Forms.GroupBox
        Me.optExplodeAssy = New System.Windows.Forms.RadioButton
        Me.optExplodeAnim = New System.Windows.Forms.RadioButton
        Me.optExplodeView = New System.Windows.Forms.RadioButton
        Me.fraPositioning = New System.Windows.Forms.GroupBox
        Me.fraDistance = New System.Windows.Forms.GroupBox
        Me.txtMaxDist = New System.Windows.Forms.TextBox
        Me.lblMaxDist = New System.Windows.Forms.Label
        Me.txtMinDist = New System.Windows.Forms.TextBox
        Me.lblMinDist = New System.Windows.Forms.Label
        Me.chkSpecifyDistance = New System.Windows.Forms.CheckBox
        Me.chkResetAnchor = New System.Windows.Forms.CheckBox
        Me.OptionsFrame = New System.Windows.Forms.GroupBox
        Me.lblTime = New System.Windows.Forms.Label
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.chkZNormal = New System.Windows.Forms.CheckBox
        Me.chkNewScene = New System.Windows.Forms.CheckBox
        Me.cboIncludeAssembly = New System.Windows.Forms.ComboBox
        Me.lblSelectedGroup = New System.Windows.Forms.Label
        Me.chkSelectedGroup = New System.Windows.Forms.CheckBox
        Me.ProgressFrame = New System.Windows.Forms.GroupBox
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblStatus = New System.Windows.Forms.Label
        Me.cmdExplode = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.fraExplodeOptions.SuspendLayout()
        Me.fraAnimation.SuspendLayout()
        Me.fraPositioning.SuspendLayout()
        Me.fraDistance.SuspendLayout()
        Me.OptionsFrame.SuspendLayout()
        Me.ProgressFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraExplodeOptions
        '
        Me.fraExplodeOptions.Controls.Add(Me.fraAnimation)
        Me.fraExplodeOptions.Controls.Add(Me.optExplodeView)
        resources.ApplyResources(Me.fraExplodeOptions, "fraExplodeOptions")
        Me.fraExplodeOptions.Name = "fraExplodeOptions"
        Me.fraExplodeOptions.TabStop = False
        '
        'fraAnimation
        '
        Me.fraAnimation.Controls.Add(Me.optExplodeAssy)
        Me.fraAnimation.Controls.Add(Me.optExplodeAnim)
        resources.ApplyResources(Me.fraAnimation, "fraAnimation")
        Me.fraAnimation.Name = "fraAnimation"
        Me.fraAnimation.TabStop = False
        '
        'optExplodeAssy
        '
        resources.ApplyResources(Me.optExplodeAssy, "optExplodeAssy")
        Me.optExplodeAssy.Name = "optExplodeAssy"
        Me.optExplodeAssy.TabStop = True
        Me.optExplodeAssy.UseVisualStyleBackColor = True
        '
        'optExplodeAnim
        '
        resources.ApplyResources(Me.optExplodeAnim, "optExplodeAnim")
        Me.optExplodeAnim.Name = "optExplodeAnim"
        Me.optExplodeAnim.TabStop = True
        Me.optExplodeAnim.UseVisualStyleBackColor = True
        '
        'optExplodeView
        '
        resources.ApplyResources(Me.optExplodeView, "optExplodeView")
        Me.optExplodeView.Name = "optExplodeView"
        Me.optExplodeView.TabStop = True
        Me.optExplodeView.UseVisualStyleBackColor = True
        '
        'fraPositioning
        '
        Me.fraPositioning.Controls.Add(Me.fraDistance)
        Me.fraPositioning.Controls.Add(Me.chkSpecifyDistance)
        Me.fraPositioning.Controls.Add(Me.chkResetAnchor)
        resources.ApplyResources(Me.fraPositioning, "fraPositioning")
        Me.fraPositioning.Name = "fraPositioning"
        Me.fraPositioning.TabStop = False
        '
        'fraDistance
        '
        Me.fraDistance.Controls.Add(Me.txtMaxDist)
        Me.fraDistance.Controls.Add(Me.lblMaxDist)
        Me.fraDistance.Controls.Add(Me.txtMinDist)
        Me.fraDistance.Controls.Add(Me.lblMinDist)
        resources.ApplyResources(Me.fraDistance, "fraDistance")
        Me.fraDistance.Name = "fraDistance"
        Me.fraDistance.TabStop = False
        '
        'txtMaxDist
        '
        resources.ApplyResources(Me.txtMaxDist, "txtMaxDist")
        Me.txtMaxDist.Name = "txtMaxDist"
        '
        'lblMaxDist
        '
        resources.ApplyResources(Me.lblMaxDist, "lblMaxDist")
        Me.lblMaxDist.Name = "lblMaxDist"
        '
        'txtMinDist
        '
        resources.ApplyResources(Me.txtMinDist, "txtMinDist")
        Me.txtMinDist.Name = "txtMinDist"
        '
        'lblMinDist
        '
        resources.ApplyResources(Me.lblMinDist, "lblMinDist")
        Me.lblMinDist.Name = "lblMinDist"
        '
        'chkSpecifyDistance
        '
        resources.ApplyResources(Me.chkSpecifyDistance, "chkSpecifyDistance")
        Me.chkSpecifyDistance.Name = "chkSpecifyDistance"
        Me.chkSpecifyDistance.UseVisualStyleBackColor = True
        '
        'chkResetAnchor
        '
        resources.ApplyResources(Me.chkResetAnchor, "chkResetAnchor")
        Me.chkResetAnchor.Name = "chkResetAnchor"
        Me.chkResetAnchor.UseVisualStyleBackColor = True
        '
        'OptionsFrame
        '
        Me.OptionsFrame.Controls.Add(Me.lblTime)
        Me.OptionsFrame.Controls.Add(Me.txtTime)
        Me.OptionsFrame.Controls.Add(Me.chkZNormal)
        Me.OptionsFrame.Controls.Add(Me.chkNewScene)
        Me.OptionsFrame.Controls.Add(Me.cboIncludeAssembly)
        Me.OptionsFrame.Controls.Add(Me.lblSelectedGroup)
        Me.OptionsFrame.Controls.Add(Me.chkSelectedGroup)
        resources.ApplyResources(Me.OptionsFrame, "OptionsFrame")
        Me.OptionsFrame.Name = "OptionsFrame"
        Me.OptionsFrame.TabStop = False
        '
        'lblTime
        '
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.Name = "lblTime"
        '
        'txtTime
        '
        resources.ApplyResources(Me.txtTime, "txtTime")
        Me.txtTime.Name = "txtTime"
        '
        'chkZNormal
        '
        resources.ApplyResources(Me.chkZNormal, "chkZNormal")
        Me.chkZNormal.Name = "chkZNormal"
        Me.chkZNormal.UseVisualStyleBackColor = True
        '
        'chkNewScene
        '
        resources.ApplyResources(Me.chkNewScene, "chkNewScene")
        Me.chkNewScene.Name = "chkNewScene"
        Me.chkNewScene.UseVisualStyleBackColor = True
        '
        'cboIncludeAssembly
        '
        Me.cboIncludeAssembly.FormattingEnabled = True
        Me.cboIncludeAssembly.Items.AddRange(New Object() {resources.GetString("cboIncludeAssembly.Items"), resources.GetString("cboIncludeAssembly.Items1")})
        resources.ApplyResources(Me.cboIncludeAssembly, "cboIncludeAssembly")
        Me.cboIncludeAssembly.Name = "cboIncludeAssembly"
        '
        'lblSelectedGroup
        '
        resources.ApplyResources(Me.lblSelectedGroup, "lblSelectedGroup")
        Me.lblSelectedGroup.Name = "lblSelectedGroup"
        '
        'chkSelectedGroup
        '
        resources.ApplyResources(Me.chkSelectedGroup, "chkSelectedGroup")
        Me.chkSelectedGroup.Name = "chkSelectedGroup"
        Me.chkSelectedGroup.UseVisualStyleBackColor = True
        '
        'ProgressFrame
        '
        Me.ProgressFrame.Controls.Add(Me.ProgressBar)
        Me.ProgressFrame.Controls.Add(Me.lblStatus)
        resources.ApplyResources(Me.ProgressFrame, "ProgressFrame")
        Me.ProgressFrame.Name = "ProgressFrame"
        Me.ProgressFrame.TabStop = False
        '
        'ProgressBar
        '
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Name = "ProgressBar"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'cmdExplode
        '
        resources.ApplyResources(Me.cmdExplode, "cmdExplode")
        Me.cmdExplode.Name = "cmdExplode"
        Me.cmdExplode.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'UIForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdExplode)
        Me.Controls.Add(Me.ProgressFrame)
        Me.Controls.Add(Me.OptionsFrame)
        Me.Controls.Add(Me.fraPositioning)
        Me.Controls.Add(Me.fraExplodeOptions)
        Me.Name = "UIForm"
        Me.fraExplodeOptions.ResumeLayout(False)
        Me.fraExplodeOptions.PerformLayout()
        Me.fraAnimation.ResumeLayout(False)
        Me.fraAnimation.PerformLayout()
        Me.fraPositioning.ResumeLayout(False)
        Me.fraPositioning.PerformLayout()
        Me.fraDistance.ResumeLayout(False)
        Me.fraDistance.PerformLayout()
        Me.OptionsFrame.ResumeLayout(False)
        Me.OptionsFrame.PerformLayout()
        Me.ProgressFrame.ResumeLayout(False)
        Me.ProgressFrame.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraExplodeOptions As System.Windows.Forms.GroupBox
    Friend WithEvents fraAnimation As System.Windows.Forms.GroupBox
    Friend WithEvents optExplodeAnim As System.Windows.Forms.RadioButton
    Friend WithEvents optExplodeView As System.Windows.Forms.RadioButton
    Friend WithEvents optExplodeAssy As System.Windows.Forms.RadioButton
    Friend WithEvents fraPositioning As System.Windows.Forms.GroupBox
    Friend WithEvents chkSpecifyDistance As System.Windows.Forms.CheckBox
    Friend WithEvents chkResetAnchor As System.Windows.Forms.CheckBox
    Friend WithEvents fraDistance As System.Windows.Forms.GroupBox
    Friend WithEvents txtMaxDist As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxDist As System.Windows.Forms.Label
    Friend WithEvents txtMinDist As System.Windows.Forms.TextBox
    Friend WithEvents lblMinDist As System.Windows.Forms.Label
    Friend WithEvents OptionsFrame As System.Windows.Forms.GroupBox
    Friend WithEvents cboIncludeAssembly As System.Windows.Forms.ComboBox
    Friend WithEvents lblSelectedGroup As System.Windows.Forms.Label
    Friend WithEvents chkSelectedGroup As System.Windows.Forms.CheckBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents chkZNormal As System.Windows.Forms.CheckBox
    Friend WithEvents chkNewScene As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressFrame As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmdExplode As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button

End Class
