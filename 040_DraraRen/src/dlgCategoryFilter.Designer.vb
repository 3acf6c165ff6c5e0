<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCategoryFilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgCategoryFilter))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GridData = New System.Windows.Forms.DataGridView()
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip()
        Me.tsComboFilters = New System.Windows.Forms.ToolStripComboBox()
        Me.tsOK = New System.Windows.Forms.ToolStripButton()
        Me.tsLoadSetting = New System.Windows.Forms.ToolStripButton()
        Me.tsSaveSetting = New System.Windows.Forms.ToolStripButton()
        Me.tsSaveAsSetting = New System.Windows.Forms.ToolStripButton()
        Me.ComboCategory = New System.Windows.Forms.ComboBox()
        Me.ComboType = New System.Windows.Forms.ComboBox()
        Me.StatusStrip.SuspendLayout()
        CType(Me.GridData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Name = "StatusStrip"
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, "StatusLabel")
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Spring = True
        '
        'GridData
        '
        resources.ApplyResources(Me.GridData, "GridData")
        Me.GridData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridData.Name = "GridData"
        '
        'ToolStripMain
        '
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsComboFilters, Me.tsOK, Me.tsLoadSetting, Me.tsSaveSetting, Me.tsSaveAsSetting})
        resources.ApplyResources(Me.ToolStripMain, "ToolStripMain")
        Me.ToolStripMain.Name = "ToolStripMain"
        '
        'tsComboFilters
        '
        Me.tsComboFilters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboFilters.Name = "tsComboFilters"
        resources.ApplyResources(Me.tsComboFilters, "tsComboFilters")
        '
        'tsOK
        '
        Me.tsOK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsOK.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOK.Image = Global.DraraRen.My.Resources.Resources.tick
        resources.ApplyResources(Me.tsOK, "tsOK")
        Me.tsOK.Name = "tsOK"
        '
        'tsLoadSetting
        '
        Me.tsLoadSetting.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsLoadSetting.Image = Global.DraraRen.My.Resources.Resources.conf_BOM_003
        resources.ApplyResources(Me.tsLoadSetting, "tsLoadSetting")
        Me.tsLoadSetting.Name = "tsLoadSetting"
        '
        'tsSaveSetting
        '
        Me.tsSaveSetting.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSaveSetting.Image = Global.DraraRen.My.Resources.Resources.BOMLayoutSave
        resources.ApplyResources(Me.tsSaveSetting, "tsSaveSetting")
        Me.tsSaveSetting.Name = "tsSaveSetting"
        '
        'tsSaveAsSetting
        '
        Me.tsSaveAsSetting.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSaveAsSetting.Image = Global.DraraRen.My.Resources.Resources.save_as
        resources.ApplyResources(Me.tsSaveAsSetting, "tsSaveAsSetting")
        Me.tsSaveAsSetting.Name = "tsSaveAsSetting"
        '
        'ComboCategory
        '
        Me.ComboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCategory.FormattingEnabled = True
        resources.ApplyResources(Me.ComboCategory, "ComboCategory")
        Me.ComboCategory.Name = "ComboCategory"
        '
        'ComboType
        '
        resources.ApplyResources(Me.ComboType, "ComboType")
        Me.ComboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboType.FormattingEnabled = True
        Me.ComboType.Items.AddRange(New Object() {resources.GetString("ComboType.Items"), resources.GetString("ComboType.Items1")})
        Me.ComboType.Name = "ComboType"
        '
        'dlgCategoryFilter
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ComboType)
        Me.Controls.Add(Me.ComboCategory)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Controls.Add(Me.GridData)
        Me.Controls.Add(Me.StatusStrip)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCategoryFilter"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.GridData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GridData As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsComboFilters As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSaveSetting As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsLoadSetting As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSaveAsSetting As System.Windows.Forms.ToolStripButton
    Friend WithEvents ComboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents ComboType As System.Windows.Forms.ComboBox
End Class
