<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMainRevisionMgr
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgMainRevisionMgr))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.TabRevision = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.txtRevDescr = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRevision = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PicPreview = New System.Windows.Forms.PictureBox()
        Me.ToolStripRevision = New System.Windows.Forms.ToolStrip()
        Me.tsAddNewRevision = New System.Windows.Forms.ToolStripButton()
        Me.tsEditRevision = New System.Windows.Forms.ToolStripButton()
        Me.tsRemoveRevision = New System.Windows.Forms.ToolStripButton()
        Me.tsRemoveAllRevisions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsExportRevToExcel = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.TreeScene = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.ToolStripTree = New System.Windows.Forms.ToolStrip()
        Me.tsBtnSelection = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsUpdateTreeView = New System.Windows.Forms.ToolStripButton()
        Me.tsInfo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnBOMOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHideElements = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsMenuHideSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuHideUnselected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuShowSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsBtnZoomOnElement = New System.Windows.Forms.ToolStripButton()
        Me.tsExportToExcel = New System.Windows.Forms.ToolStripButton()
        Me.TabMainRevision = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.PicPreviewElm = New System.Windows.Forms.PictureBox()
        Me.GridBOM = New System.Windows.Forms.DataGridView()
        Me.GridElementInfo = New System.Windows.Forms.DataGridView()
        Me.ToggleElmPreview = New System.Windows.Forms.CheckBox()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ImageListIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.TabRevision, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabRevision.SuspendLayout()
        Me.UltraTabSharedControlsPage2.SuspendLayout()
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripRevision.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.TreeScene, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripTree.SuspendLayout()
        CType(Me.TabMainRevision, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMainRevision.SuspendLayout()
        CType(Me.PicPreviewElm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridElementInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        resources.ApplyResources(Me.UltraTabPageControl1, "UltraTabPageControl1")
        Me.UltraTabPageControl1.Controls.Add(Me.TabRevision)
        Me.UltraTabPageControl1.Controls.Add(Me.ToolStripRevision)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        '
        'TabRevision
        '
        resources.ApplyResources(Me.TabRevision, "TabRevision")
        Appearance1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Appearance1, "Appearance1")
        Me.TabRevision.ClientAreaAppearance = Appearance1
        Me.TabRevision.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.TabRevision.Name = "TabRevision"
        Me.TabRevision.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.txtDate, Me.Label7, Me.Label8, Me.txtNote, Me.txtRevDescr, Me.txtUser, Me.Label5, Me.Label4, Me.txtRevision, Me.Label6, Me.PicPreview})
        Me.TabRevision.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.TabRevision.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        '
        'UltraTabSharedControlsPage2
        '
        resources.ApplyResources(Me.UltraTabSharedControlsPage2, "UltraTabSharedControlsPage2")
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtDate)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label7)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label8)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtNote)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtRevDescr)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtUser)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label5)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label4)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtRevision)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label6)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.PicPreview)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        '
        'txtDate
        '
        resources.ApplyResources(Me.txtDate, "txtDate")
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ReadOnly = True
        '
        'txtRevDescr
        '
        resources.ApplyResources(Me.txtRevDescr, "txtRevDescr")
        Me.txtRevDescr.Name = "txtRevDescr"
        Me.txtRevDescr.ReadOnly = True
        '
        'txtUser
        '
        resources.ApplyResources(Me.txtUser, "txtUser")
        Me.txtUser.Name = "txtUser"
        Me.txtUser.ReadOnly = True
        Me.txtUser.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'txtRevision
        '
        resources.ApplyResources(Me.txtRevision, "txtRevision")
        Me.txtRevision.Name = "txtRevision"
        Me.txtRevision.ReadOnly = True
        Me.txtRevision.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'PicPreview
        '
        resources.ApplyResources(Me.PicPreview, "PicPreview")
        Me.PicPreview.BackColor = System.Drawing.Color.Transparent
        Me.PicPreview.Name = "PicPreview"
        Me.PicPreview.TabStop = False
        '
        'ToolStripRevision
        '
        resources.ApplyResources(Me.ToolStripRevision, "ToolStripRevision")
        Me.ToolStripRevision.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsAddNewRevision, Me.tsEditRevision, Me.tsRemoveRevision, Me.tsRemoveAllRevisions, Me.ToolStripSeparator4, Me.tsExportRevToExcel})
        Me.ToolStripRevision.Name = "ToolStripRevision"
        '
        'tsAddNewRevision
        '
        resources.ApplyResources(Me.tsAddNewRevision, "tsAddNewRevision")
        Me.tsAddNewRevision.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsAddNewRevision.Image = My.Resources.Resources.add
        Me.tsAddNewRevision.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.tsAddNewRevision.Name = "tsAddNewRevision"
        '
        'tsEditRevision
        '
        resources.ApplyResources(Me.tsEditRevision, "tsEditRevision")
        Me.tsEditRevision.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsEditRevision.Image = My.Resources.Resources.edit
        Me.tsEditRevision.Name = "tsEditRevision"
        '
        'tsRemoveRevision
        '
        resources.ApplyResources(Me.tsRemoveRevision, "tsRemoveRevision")
        Me.tsRemoveRevision.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRemoveRevision.Image = My.Resources.Resources.RevDeletel
        Me.tsRemoveRevision.Name = "tsRemoveRevision"
        '
        'tsRemoveAllRevisions
        '
        resources.ApplyResources(Me.tsRemoveAllRevisions, "tsRemoveAllRevisions")
        Me.tsRemoveAllRevisions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRemoveAllRevisions.Image = My.Resources.Resources.table_delete
        Me.tsRemoveAllRevisions.Name = "tsRemoveAllRevisions"
        '
        'ToolStripSeparator4
        '
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'tsExportRevToExcel
        '
        resources.ApplyResources(Me.tsExportRevToExcel, "tsExportRevToExcel")
        Me.tsExportRevToExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExportRevToExcel.Image = My.Resources.Resources.Excel
        Me.tsExportRevToExcel.Name = "tsExportRevToExcel"
        '
        'SplitContainerMain
        '
        resources.ApplyResources(Me.SplitContainerMain, "SplitContainerMain")
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        resources.ApplyResources(Me.SplitContainerMain.Panel1, "SplitContainerMain.Panel1")
        Me.SplitContainerMain.Panel1.Controls.Add(Me.TreeScene)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.ToolStripTree)
        '
        'SplitContainerMain.Panel2
        '
        resources.ApplyResources(Me.SplitContainerMain.Panel2, "SplitContainerMain.Panel2")
        Me.SplitContainerMain.Panel2.Controls.Add(Me.TabMainRevision)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PicPreviewElm)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.GridBOM)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.GridElementInfo)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.ToggleElmPreview)
        '
        'TreeScene
        '
        resources.ApplyResources(Me.TreeScene, "TreeScene")
        Me.TreeScene.HideSelection = False
        Me.TreeScene.ImagePadding = 5
        Me.TreeScene.Name = "TreeScene"
        Override1.AllowCut = Infragistics.Win.DefaultableBoolean.[False]
        Override1.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Override1.AllowPaste = Infragistics.Win.DefaultableBoolean.[False]
        Override1.ItemHeight = 18
        Override1.LabelEdit = Infragistics.Win.DefaultableBoolean.[False]
        Override1.SelectionType = Infragistics.Win.UltraWinTree.SelectType.Extended
        Me.TreeScene.Override = Override1
        Me.TreeScene.TabStop = False
        '
        'ToolStripTree
        '
        resources.ApplyResources(Me.ToolStripTree, "ToolStripTree")
        Me.ToolStripTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnSelection, Me.ToolStripSeparator1, Me.tsUpdateTreeView, Me.tsInfo, Me.ToolStripSeparator2, Me.tsBtnBOMOptions, Me.ToolStripSeparator3, Me.tsHideElements, Me.tsBtnZoomOnElement, Me.tsExportToExcel})
        Me.ToolStripTree.Name = "ToolStripTree"
        '
        'tsBtnSelection
        '
        resources.ApplyResources(Me.tsBtnSelection, "tsBtnSelection")
        Me.tsBtnSelection.Checked = True
        Me.tsBtnSelection.CheckOnClick = True
        Me.tsBtnSelection.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsBtnSelection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnSelection.Name = "tsBtnSelection"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'tsUpdateTreeView
        '
        resources.ApplyResources(Me.tsUpdateTreeView, "tsUpdateTreeView")
        Me.tsUpdateTreeView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsUpdateTreeView.Name = "tsUpdateTreeView"
        '
        'tsInfo
        '
        resources.ApplyResources(Me.tsInfo, "tsInfo")
        Me.tsInfo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsInfo.Image = My.Resources.Resources.info_16
        Me.tsInfo.Name = "tsInfo"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'tsBtnBOMOptions
        '
        resources.ApplyResources(Me.tsBtnBOMOptions, "tsBtnBOMOptions")
        Me.tsBtnBOMOptions.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBtnBOMOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnBOMOptions.Image = My.Resources.Resources.Options
        Me.tsBtnBOMOptions.Name = "tsBtnBOMOptions"
        '
        'ToolStripSeparator3
        '
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'tsHideElements
        '
        resources.ApplyResources(Me.tsHideElements, "tsHideElements")
        Me.tsHideElements.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHideElements.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenuHideSelected, Me.tsMenuHideUnselected, Me.tsMenuShowAll, Me.tsMenuShowSelected})
        Me.tsHideElements.Image = My.Resources.Resources.Hide_1
        Me.tsHideElements.Name = "tsHideElements"
        '
        'tsMenuHideSelected
        '
        resources.ApplyResources(Me.tsMenuHideSelected, "tsMenuHideSelected")
        Me.tsMenuHideSelected.Image = My.Resources.Resources.Hide_2
        Me.tsMenuHideSelected.Name = "tsMenuHideSelected"
        '
        'tsMenuHideUnselected
        '
        resources.ApplyResources(Me.tsMenuHideUnselected, "tsMenuHideUnselected")
        Me.tsMenuHideUnselected.Image = My.Resources.Resources.Hide_3
        Me.tsMenuHideUnselected.Name = "tsMenuHideUnselected"
        '
        'tsMenuShowAll
        '
        resources.ApplyResources(Me.tsMenuShowAll, "tsMenuShowAll")
        Me.tsMenuShowAll.Image = My.Resources.Resources.Hide_4
        Me.tsMenuShowAll.Name = "tsMenuShowAll"
        '
        'tsMenuShowSelected
        '
        resources.ApplyResources(Me.tsMenuShowSelected, "tsMenuShowSelected")
        Me.tsMenuShowSelected.Image = My.Resources.Resources.Hide_5
        Me.tsMenuShowSelected.Name = "tsMenuShowSelected"
        '
        'tsBtnZoomOnElement
        '
        resources.ApplyResources(Me.tsBtnZoomOnElement, "tsBtnZoomOnElement")
        Me.tsBtnZoomOnElement.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnZoomOnElement.Image = My.Resources.Resources.ZoomOnSelection
        Me.tsBtnZoomOnElement.Name = "tsBtnZoomOnElement"
        '
        'tsExportToExcel
        '
        resources.ApplyResources(Me.tsExportToExcel, "tsExportToExcel")
        Me.tsExportToExcel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExportToExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExportToExcel.Image = My.Resources.Resources.Excel
        Me.tsExportToExcel.Name = "tsExportToExcel"
        '
        'TabMainRevision
        '
        resources.ApplyResources(Me.TabMainRevision, "TabMainRevision")
        Appearance2.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Appearance2, "Appearance2")
        Me.TabMainRevision.ClientAreaAppearance = Appearance2
        Me.TabMainRevision.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabMainRevision.Controls.Add(Me.UltraTabPageControl1)
        Me.TabMainRevision.Name = "TabMainRevision"
        Me.TabMainRevision.SharedControlsPage = Me.UltraTabSharedControlsPage1
        UltraTab1.TabPage = Me.UltraTabPageControl1
        resources.ApplyResources(UltraTab1, "UltraTab2")
        UltraTab1.ForceApplyResources = ""
        Me.TabMainRevision.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        '
        'UltraTabSharedControlsPage1
        '
        resources.ApplyResources(Me.UltraTabSharedControlsPage1, "UltraTabSharedControlsPage1")
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'PicPreviewElm
        '
        resources.ApplyResources(Me.PicPreviewElm, "PicPreviewElm")
        Me.PicPreviewElm.BackColor = System.Drawing.Color.Transparent
        Me.PicPreviewElm.Name = "PicPreviewElm"
        Me.PicPreviewElm.TabStop = False
        '
        'GridBOM
        '
        resources.ApplyResources(Me.GridBOM, "GridBOM")
        Me.GridBOM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridBOM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridBOM.ColumnHeadersVisible = False
        Me.GridBOM.MultiSelect = False
        Me.GridBOM.Name = "GridBOM"
        Me.GridBOM.ReadOnly = True
        Me.GridBOM.StandardTab = True
        '
        'GridElementInfo
        '
        resources.ApplyResources(Me.GridElementInfo, "GridElementInfo")
        Me.GridElementInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridElementInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridElementInfo.ColumnHeadersVisible = False
        Me.GridElementInfo.MultiSelect = False
        Me.GridElementInfo.Name = "GridElementInfo"
        Me.GridElementInfo.ReadOnly = True
        Me.GridElementInfo.StandardTab = True
        '
        'ToggleElmPreview
        '
        resources.ApplyResources(Me.ToggleElmPreview, "ToggleElmPreview")
        Me.ToggleElmPreview.BackColor = System.Drawing.Color.Transparent
        Me.ToggleElmPreview.Name = "ToggleElmPreview"
        Me.ToggleElmPreview.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip.Name = "StatusStrip"
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, "StatusLabel")
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Spring = True
        '
        'ImageListIcons
        '
        Me.ImageListIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        resources.ApplyResources(Me.ImageListIcons, "ImageListIcons")
        Me.ImageListIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'dlgMainRevisionMgr
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.StatusStrip)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgMainRevisionMgr"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.TabRevision, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabRevision.ResumeLayout(False)
        Me.UltraTabSharedControlsPage2.ResumeLayout(False)
        Me.UltraTabSharedControlsPage2.PerformLayout()
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripRevision.ResumeLayout(False)
        Me.ToolStripRevision.PerformLayout()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.PerformLayout()
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.PerformLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        CType(Me.TreeScene, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripTree.ResumeLayout(False)
        Me.ToolStripTree.PerformLayout()
        CType(Me.TabMainRevision, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMainRevision.ResumeLayout(False)
        CType(Me.PicPreviewElm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridBOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridElementInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripTree As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBtnSelection As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsUpdateTreeView As System.Windows.Forms.ToolStripButton
    Friend WithEvents TreeScene As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents ToggleElmPreview As System.Windows.Forms.CheckBox
    Friend WithEvents PicPreviewElm As System.Windows.Forms.PictureBox
    Friend WithEvents GridBOM As System.Windows.Forms.DataGridView
    Friend WithEvents GridElementInfo As System.Windows.Forms.DataGridView
    Friend WithEvents TabMainRevision As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TabRevision As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents txtRevDescr As System.Windows.Forms.TextBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRevision As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PicPreview As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripRevision As System.Windows.Forms.ToolStrip
    Friend WithEvents tsAddNewRevision As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsEditRevision As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRemoveAllRevisions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageListIcons As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnBOMOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsExportRevToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsExportToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRemoveRevision As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsHideElements As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsMenuHideSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuHideUnselected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuShowAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuShowSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsBtnZoomOnElement As System.Windows.Forms.ToolStripButton
End Class
