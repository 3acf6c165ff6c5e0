Partial Class dlgPROActiveMgr
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgPROActiveMgr))
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim Override2 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim Override3 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim Override4 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim Override5 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim UltraToolTipInfo1 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Edit Categories...", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim DropDownEditorButton1 As Infragistics.Win.UltraWinEditors.DropDownEditorButton = New Infragistics.Win.UltraWinEditors.DropDownEditorButton()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolTipInfo2 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Remove All Attachments", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo3 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Remove Attachment...", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo4 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Extract Attachment...", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo5 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Add Attachment...", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo6 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Open Attachment...", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim DropDownEditorButton2 As Infragistics.Win.UltraWinEditors.DropDownEditorButton = New Infragistics.Win.UltraWinEditors.DropDownEditorButton()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.TreeColor = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.TreeMaterial = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.TreeScene = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.ImageListIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.TreeByType = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ComboBOMType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainerBOM = New System.Windows.Forms.SplitContainer()
        Me.TreeBOM = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.TreeNotInBOM = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.UltraTabPageControl13 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.TreeSearch = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.ImageListSearch = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ComboCustomValues = New System.Windows.Forms.ComboBox()
        Me.ComboCustomTitles = New System.Windows.Forms.ComboBox()
        Me.GridSceneProperties = New System.Windows.Forms.DataGridView()
        Me.PicPreviewScene = New System.Windows.Forms.PictureBox()
        Me.GridSceneInfo = New System.Windows.Forms.DataGridView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TogglePreviewScene = New System.Windows.Forms.CheckBox()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.btnEditCategories = New System.Windows.Forms.Button()
        Me.ComboCategory = New System.Windows.Forms.ComboBox()
        Me.txtColor = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.PicPreviewElm = New System.Windows.Forms.PictureBox()
        Me.ToggleElmPreview = New System.Windows.Forms.CheckBox()
        Me.GridBOM = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStripNaming = New System.Windows.Forms.ToolStrip()
        Me.tsSetPartNameAsPartNumber = New System.Windows.Forms.ToolStripButton()
        Me.tsSetPartNameAsDescrition = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSetPartNumberAsPartName = New System.Windows.Forms.ToolStripButton()
        Me.tsSetDescriptionAsPartName = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSetPartNameUsingCustomSchema = New System.Windows.Forms.ToolStripButton()
        Me.tsSetAllPartsNameUsingCustomSchema = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSetCustomSchema = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnNumbering = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImportCustomData = New System.Windows.Forms.ToolStripSplitButton()
        Me.btnImportCustomFromCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImportCustomFromMSExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExportCustomData = New System.Windows.Forms.ToolStripSplitButton()
        Me.btnExportCustomToCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExportCustomToMSExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripBOM = New System.Windows.Forms.ToolStrip()
        Me.btnSelectNextPart = New System.Windows.Forms.ToolStripButton()
        Me.btnSearchPrevPart = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnCount = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnUserQty = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsLblAss = New System.Windows.Forms.ToolStripLabel()
        Me.tsComboAssemblyExpansion = New System.Windows.Forms.ToolStripComboBox()
        Me.tsComboAssemblyExpansionState = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnTDAConnect = New System.Windows.Forms.ToolStripButton()
        Me.btnTDANoteLav = New System.Windows.Forms.ToolStripButton()
        Me.TabCustomAndRevision = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GridCustomData = New System.Windows.Forms.DataGridView()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TabRevision = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage4 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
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
        Me.GridElementInfo = New System.Windows.Forms.DataGridView()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.GridExtLinkProperties = New System.Windows.Forms.DataGridView()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PicPreviewExtLink = New System.Windows.Forms.PictureBox()
        Me.TogglePreviewLink = New System.Windows.Forms.CheckBox()
        Me.GridExtLinkInfo = New System.Windows.Forms.DataGridView()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.PicMirrored = New System.Windows.Forms.PictureBox()
        Me.btnCalculateSBox = New System.Windows.Forms.Button()
        Me.btnAttachRemoveAll = New System.Windows.Forms.Button()
        Me.btnAttachRemove = New System.Windows.Forms.Button()
        Me.btnAttachExtract = New System.Windows.Forms.Button()
        Me.btnAttachAdd = New System.Windows.Forms.Button()
        Me.btnAttachOpen = New System.Windows.Forms.Button()
        Me.lvAttachments = New System.Windows.Forms.ListView()
        Me.TabControl9 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.lblSelectedDensity = New System.Windows.Forms.Label()
        Me.GridGeneral = New System.Windows.Forms.DataGridView()
        Me.GridCOG = New System.Windows.Forms.DataGridView()
        Me.btnCalculateWeight = New System.Windows.Forms.Button()
        Me.txtMaterial = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.GridMaterial = New System.Windows.Forms.DataGridView()
        Me.GridSizeBoxPosition = New System.Windows.Forms.DataGridView()
        Me.ComboKernel = New System.Windows.Forms.ComboBox()
        Me.lblKernelType = New System.Windows.Forms.Label()
        Me.TabControl7 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabControl6 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabControl5 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ToggleConfigStorePosition = New System.Windows.Forms.CheckBox()
        Me.ToggleConfigStoreFeatureSuppression = New System.Windows.Forms.CheckBox()
        Me.ToggleConfigDefaultSuppState = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblActiveConfig = New System.Windows.Forms.Label()
        Me.btnApplyConfig = New System.Windows.Forms.Button()
        Me.btnUpdateConfig = New System.Windows.Forms.Button()
        Me.btnDeleteConfig = New System.Windows.Forms.Button()
        Me.btnRenameConfig = New System.Windows.Forms.Button()
        Me.btnNewConfig = New System.Windows.Forms.Button()
        Me.txtConfigName = New System.Windows.Forms.TextBox()
        Me.LstConfig = New System.Windows.Forms.ListBox()
        Me.UltraTabPageControl12 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ComboCondition = New System.Windows.Forms.ComboBox()
        Me.lblSearchStatus = New System.Windows.Forms.Label()
        Me.ComboSearchCondition = New System.Windows.Forms.ComboBox()
        Me.ComboSearchField = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolStripSearchOptions = New System.Windows.Forms.ToolStrip()
        Me.tsClearTreeView = New System.Windows.Forms.ToolStripButton()
        Me.tsOptCaseSensitive = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsOptSearchAttachment = New System.Windows.Forms.ToolStripButton()
        Me.tsOptSearchLink = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsOptSearchSM = New System.Windows.Forms.ToolStripButton()
        Me.tsOptSearchPart = New System.Windows.Forms.ToolStripButton()
        Me.tsOptSearchAssembly = New System.Windows.Forms.ToolStripButton()
        Me.tsClearConditions = New System.Windows.Forms.ToolStripButton()
        Me.tsAddCondition = New System.Windows.Forms.ToolStripButton()
        Me.tsRemoveCondition = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSaveSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnDeleteSearch = New System.Windows.Forms.ToolStripButton()
        Me.ComboSavedSearch = New System.Windows.Forms.ToolStripComboBox()
        Me.btnApplySettingSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabControl8 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.GridSearch = New System.Windows.Forms.DataGridView()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.TabTree = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.PanelBOMManagement = New System.Windows.Forms.Panel()
        Me.ToolStripBOMgr = New System.Windows.Forms.ToolStrip()
        Me.tsBtnCreaBOM = New System.Windows.Forms.ToolStripButton()
        Me.tsOptBOM = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsComboConfig = New System.Windows.Forms.ToolStripComboBox()
        Me.tsComboCategoryConfig = New System.Windows.Forms.ToolStripComboBox()
        Me.tsMenuBOMType = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemBOM1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemBOM2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemBOM6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsFlatBOMOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemBOM3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemBOM4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemBOM5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMultiBOMLevel = New System.Windows.Forms.ToolStripTextBox()
        Me.tsMenuBOMOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemIncludeCustoms = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemIncludeUnfoldedSM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemIncludeSuppressed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemMultiplyForAssembly = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemCountEmptyPN = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuCompactLayoutForStructuredBOM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuSetCategoryFilters = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnBOMOptions = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnConfigBOM = New System.Windows.Forms.ToolStripButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStripTree = New System.Windows.Forms.ToolStrip()
        Me.tsBtnSelection = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsUpdateTreeView = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnRenameChildren = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnReplaceText = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnSelectRowsInBOMGrid = New System.Windows.Forms.ToolStripButton()
        Me.tsHideElements = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsMenuHideSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuHideUnselected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuShowSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnZoomOnElement = New System.Windows.Forms.ToolStripButton()
        Me.tsToggleTransparency = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnSuppressMgr = New System.Windows.Forms.ToolStripButton()
        Me.btnSuppressSelection = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnCreateConfig = New System.Windows.Forms.ToolStripButton()
        Me.btnUnsuppressSelection = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnOpenICD = New System.Windows.Forms.ToolStripButton()
        Me.tsSort = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TSMenuItemSortAscending = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemSortDescending = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItemSortNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSearch = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsSearchMaterial = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSearchCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSearchSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUpdateTreeview = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuZoomOnSelectedItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSuppressManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSuppressSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUnsuppressSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCreateConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuReplaceText = New System.Windows.Forms.ToolStripMenuItem()
        Me.BomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBOMOptionsDlg = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBOMConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBOMCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.TabProperties = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.TabBOM = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage3 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.ToolStripBOMGrid = New System.Windows.Forms.ToolStrip()
        Me.tsBtnUpdateBOM = New System.Windows.Forms.ToolStripDropDownButton()
        Me.UpdateBOMItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportBOMFromExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsExportToMSExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExportAllToMSExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExportToPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExportToXPS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExportToWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExportToCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExportToDWG = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsOpenAutoExportedBOM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsBtnPreviewPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnExportToTrend = New System.Windows.Forms.ToolStripButton()
        Me.tsAutoResizeGridColumn = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnAutoResizeColumns = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnSaveColumnLayout = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnRestoreColumnLayout = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnPopulateChildernCustoms = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnClearChildrenCustoms = New System.Windows.Forms.ToolStripButton()
        Me.tsSepPopulateChildrend = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnSelectCells = New System.Windows.Forms.ToolStripButton()
        Me.TrackOpacity = New Infragistics.Win.UltraWinEditors.UltraTrackBar()
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraToolTipManager = New Infragistics.Win.UltraWinToolTip.UltraToolTipManager(Me.components)
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ImageListMaterial = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.UltraGridWordWriter = New Infragistics.Win.UltraWinGrid.WordWriter.UltraGridWordWriter(Me.components)
        Me.UltraGridExcelExporter = New Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter(Me.components)
        Me.UltraGridDocumentExporter = New Infragistics.Win.UltraWinGrid.DocumentExport.UltraGridDocumentExporter(Me.components)
        Me.UltraCalcManager1 = New Infragistics.Win.UltraWinCalcManager.UltraCalcManager(Me.components)
        Me.UltraProgressBar = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.LabelLicenseExpired = New System.Windows.Forms.Label()
        CType(Me.TreeColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.TreeScene, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.TreeByType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.SplitContainerBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBOM.Panel1.SuspendLayout()
        Me.SplitContainerBOM.Panel2.SuspendLayout()
        Me.SplitContainerBOM.SuspendLayout()
        CType(Me.TreeBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeNotInBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl13.SuspendLayout()
        CType(Me.TreeSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.GridSceneProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPreviewScene, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSceneInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.txtColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPreviewElm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStripNaming.SuspendLayout()
        Me.ToolStripBOM.SuspendLayout()
        Me.TabCustomAndRevision.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.GridCustomData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.TabRevision, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabRevision.SuspendLayout()
        Me.UltraTabSharedControlsPage4.SuspendLayout()
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripRevision.SuspendLayout()
        CType(Me.GridElementInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.GridExtLinkProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        CType(Me.PicPreviewExtLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridExtLinkInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl7.SuspendLayout()
        CType(Me.PicMirrored, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl9.SuspendLayout()
        CType(Me.GridGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridCOG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSizeBoxPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl7.SuspendLayout()
        Me.TabControl6.SuspendLayout()
        Me.TabControl5.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.UltraTabPageControl12.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStripSearchOptions.SuspendLayout()
        Me.TabControl8.SuspendLayout()
        CType(Me.GridSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.TabTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTree.SuspendLayout()
        Me.PanelBOMManagement.SuspendLayout()
        Me.ToolStripBOMgr.SuspendLayout()
        Me.ToolStripTree.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.TabProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabProperties.SuspendLayout()
        CType(Me.TabBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabBOM.SuspendLayout()
        Me.UltraTabSharedControlsPage3.SuspendLayout()
        Me.ToolStripBOMGrid.SuspendLayout()
        CType(Me.TrackOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        CType(Me.UltraCalcManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeColor
        '
        Me.TreeColor.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        resources.ApplyResources(Me.TreeColor, "TreeColor")
        Me.TreeColor.Name = "TreeColor"
        Me.TreeColor.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Office2007
        '
        'TreeMaterial
        '
        Me.TreeMaterial.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        resources.ApplyResources(Me.TreeMaterial, "TreeMaterial")
        Me.TreeMaterial.Name = "TreeMaterial"
        Me.TreeMaterial.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Office2007
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.TreeScene)
        resources.ApplyResources(Me.UltraTabPageControl1, "UltraTabPageControl1")
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        '
        'TreeScene
        '
        resources.ApplyResources(Me.TreeScene, "TreeScene")
        Me.TreeScene.HideSelection = False
        Me.TreeScene.ImageList = Me.ImageListIcons
        Me.TreeScene.ImagePadding = 5
        Me.TreeScene.Name = "TreeScene"
        Override1.AllowCut = Infragistics.Win.DefaultableBoolean.[False]
        Override1.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Override1.AllowPaste = Infragistics.Win.DefaultableBoolean.[False]
        Override1.ItemHeight = 18
        Override1.LabelEdit = Infragistics.Win.DefaultableBoolean.[True]
        Override1.SelectionType = Infragistics.Win.UltraWinTree.SelectType.Extended
        Me.TreeScene.Override = Override1
        Me.TreeScene.SelectionBehavior = Infragistics.Win.UltraWinTree.SelectionBehavior.DragAndDrop
        Me.TreeScene.TabStop = False
        '
        'ImageListIcons
        '
        Me.ImageListIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        resources.ApplyResources(Me.ImageListIcons, "ImageListIcons")
        Me.ImageListIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.TreeByType)
        resources.ApplyResources(Me.UltraTabPageControl2, "UltraTabPageControl2")
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        '
        'TreeByType
        '
        resources.ApplyResources(Me.TreeByType, "TreeByType")
        Me.TreeByType.HideSelection = False
        Me.TreeByType.ImageList = Me.ImageListIcons
        Me.TreeByType.ImagePadding = 5
        Me.TreeByType.Name = "TreeByType"
        Override2.AllowCut = Infragistics.Win.DefaultableBoolean.[False]
        Override2.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Override2.AllowPaste = Infragistics.Win.DefaultableBoolean.[False]
        Override2.ItemHeight = 18
        Override2.LabelEdit = Infragistics.Win.DefaultableBoolean.[True]
        Override2.SelectionType = Infragistics.Win.UltraWinTree.SelectType.Extended
        Me.TreeByType.Override = Override2
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.ComboBOMType)
        Me.UltraTabPageControl3.Controls.Add(Me.Label1)
        Me.UltraTabPageControl3.Controls.Add(Me.SplitContainerBOM)
        resources.ApplyResources(Me.UltraTabPageControl3, "UltraTabPageControl3")
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        '
        'ComboBOMType
        '
        resources.ApplyResources(Me.ComboBOMType, "ComboBOMType")
        Me.ComboBOMType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBOMType.FormattingEnabled = True
        Me.ComboBOMType.Items.AddRange(New Object() {resources.GetString("ComboBOMType.Items"), resources.GetString("ComboBOMType.Items1"), resources.GetString("ComboBOMType.Items2")})
        Me.ComboBOMType.Name = "ComboBOMType"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'SplitContainerBOM
        '
        resources.ApplyResources(Me.SplitContainerBOM, "SplitContainerBOM")
        Me.SplitContainerBOM.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerBOM.Name = "SplitContainerBOM"
        '
        'SplitContainerBOM.Panel1
        '
        Me.SplitContainerBOM.Panel1.Controls.Add(Me.TreeBOM)
        '
        'SplitContainerBOM.Panel2
        '
        Me.SplitContainerBOM.Panel2.Controls.Add(Me.TreeNotInBOM)
        '
        'TreeBOM
        '
        resources.ApplyResources(Me.TreeBOM, "TreeBOM")
        Me.TreeBOM.ImageList = Me.ImageListIcons
        Me.TreeBOM.ImagePadding = 5
        Me.TreeBOM.Name = "TreeBOM"
        Override3.AllowCut = Infragistics.Win.DefaultableBoolean.[False]
        Override3.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Override3.AllowPaste = Infragistics.Win.DefaultableBoolean.[False]
        Override3.ItemHeight = 18
        Override3.LabelEdit = Infragistics.Win.DefaultableBoolean.[False]
        Override3.SelectionType = Infragistics.Win.UltraWinTree.SelectType.Extended
        Me.TreeBOM.Override = Override3
        '
        'TreeNotInBOM
        '
        resources.ApplyResources(Me.TreeNotInBOM, "TreeNotInBOM")
        Me.TreeNotInBOM.ImageList = Me.ImageListIcons
        Me.TreeNotInBOM.ImagePadding = 5
        Me.TreeNotInBOM.Name = "TreeNotInBOM"
        Override4.AllowCut = Infragistics.Win.DefaultableBoolean.[False]
        Override4.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Override4.AllowPaste = Infragistics.Win.DefaultableBoolean.[False]
        Override4.ItemHeight = 18
        Override4.LabelEdit = Infragistics.Win.DefaultableBoolean.[False]
        Override4.SelectionType = Infragistics.Win.UltraWinTree.SelectType.Extended
        Me.TreeNotInBOM.Override = Override4
        '
        'UltraTabPageControl13
        '
        Me.UltraTabPageControl13.Controls.Add(Me.TreeSearch)
        resources.ApplyResources(Me.UltraTabPageControl13, "UltraTabPageControl13")
        Me.UltraTabPageControl13.Name = "UltraTabPageControl13"
        '
        'TreeSearch
        '
        resources.ApplyResources(Me.TreeSearch, "TreeSearch")
        Me.TreeSearch.HideSelection = False
        Me.TreeSearch.ImageList = Me.ImageListSearch
        Me.TreeSearch.ImagePadding = 5
        Me.TreeSearch.Name = "TreeSearch"
        Override5.AllowCopy = Infragistics.Win.DefaultableBoolean.[False]
        Override5.AllowCut = Infragistics.Win.DefaultableBoolean.[False]
        Override5.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Override5.AllowPaste = Infragistics.Win.DefaultableBoolean.[False]
        Override5.ItemHeight = 18
        Override5.LabelEdit = Infragistics.Win.DefaultableBoolean.[True]
        Override5.SelectionType = Infragistics.Win.UltraWinTree.SelectType.Extended
        Me.TreeSearch.Override = Override5
        '
        'ImageListSearch
        '
        Me.ImageListSearch.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        resources.ApplyResources(Me.ImageListSearch, "ImageListSearch")
        Me.ImageListSearch.TransparentColor = System.Drawing.Color.Transparent
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.ComboCustomValues)
        Me.UltraTabPageControl4.Controls.Add(Me.ComboCustomTitles)
        Me.UltraTabPageControl4.Controls.Add(Me.GridSceneProperties)
        Me.UltraTabPageControl4.Controls.Add(Me.PicPreviewScene)
        Me.UltraTabPageControl4.Controls.Add(Me.GridSceneInfo)
        Me.UltraTabPageControl4.Controls.Add(Me.TabControl1)
        Me.UltraTabPageControl4.Controls.Add(Me.TogglePreviewScene)
        resources.ApplyResources(Me.UltraTabPageControl4, "UltraTabPageControl4")
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        '
        'ComboCustomValues
        '
        Me.ComboCustomValues.FormattingEnabled = True
        resources.ApplyResources(Me.ComboCustomValues, "ComboCustomValues")
        Me.ComboCustomValues.Name = "ComboCustomValues"
        Me.ComboCustomValues.TabStop = False
        '
        'ComboCustomTitles
        '
        Me.ComboCustomTitles.FormattingEnabled = True
        resources.ApplyResources(Me.ComboCustomTitles, "ComboCustomTitles")
        Me.ComboCustomTitles.Name = "ComboCustomTitles"
        '
        'GridSceneProperties
        '
        resources.ApplyResources(Me.GridSceneProperties, "GridSceneProperties")
        Me.GridSceneProperties.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridSceneProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridSceneProperties.ColumnHeadersVisible = False
        Me.GridSceneProperties.Name = "GridSceneProperties"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridSceneProperties, False)
        '
        'PicPreviewScene
        '
        resources.ApplyResources(Me.PicPreviewScene, "PicPreviewScene")
        Me.PicPreviewScene.BackColor = System.Drawing.Color.Transparent
        Me.PicPreviewScene.Name = "PicPreviewScene"
        Me.PicPreviewScene.TabStop = False
        '
        'GridSceneInfo
        '
        resources.ApplyResources(Me.GridSceneInfo, "GridSceneInfo")
        Me.GridSceneInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridSceneInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridSceneInfo.ColumnHeadersVisible = False
        Me.GridSceneInfo.Name = "GridSceneInfo"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridSceneInfo, False)
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TogglePreviewScene
        '
        resources.ApplyResources(Me.TogglePreviewScene, "TogglePreviewScene")
        Me.TogglePreviewScene.BackColor = System.Drawing.Color.Transparent
        Me.TogglePreviewScene.Name = "TogglePreviewScene"
        Me.TogglePreviewScene.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.btnEditCategories)
        Me.UltraTabPageControl5.Controls.Add(Me.ComboCategory)
        Me.UltraTabPageControl5.Controls.Add(Me.TreeColor)
        Me.UltraTabPageControl5.Controls.Add(Me.txtColor)
        Me.UltraTabPageControl5.Controls.Add(Me.PicPreviewElm)
        Me.UltraTabPageControl5.Controls.Add(Me.ToggleElmPreview)
        Me.UltraTabPageControl5.Controls.Add(Me.GridBOM)
        Me.UltraTabPageControl5.Controls.Add(Me.Panel1)
        Me.UltraTabPageControl5.Controls.Add(Me.ToolStripBOM)
        Me.UltraTabPageControl5.Controls.Add(Me.TabCustomAndRevision)
        Me.UltraTabPageControl5.Controls.Add(Me.GridElementInfo)
        resources.ApplyResources(Me.UltraTabPageControl5, "UltraTabPageControl5")
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        '
        'btnEditCategories
        '
        Me.btnEditCategories.BackColor = System.Drawing.Color.Transparent
        Me.btnEditCategories.FlatAppearance.BorderSize = 0
        Me.btnEditCategories.Image = Global.DraraRen.My.Resources.Resources.Category
        resources.ApplyResources(Me.btnEditCategories, "btnEditCategories")
        Me.btnEditCategories.Name = "btnEditCategories"
        resources.ApplyResources(UltraToolTipInfo1, "UltraToolTipInfo1")
        Me.UltraToolTipManager.SetUltraToolTip(Me.btnEditCategories, UltraToolTipInfo1)
        Me.btnEditCategories.UseVisualStyleBackColor = True
        '
        'ComboCategory
        '
        Me.ComboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCategory.FormattingEnabled = True
        resources.ApplyResources(Me.ComboCategory, "ComboCategory")
        Me.ComboCategory.Name = "ComboCategory"
        '
        'txtColor
        '
        resources.ApplyResources(Me.txtColor, "txtColor")
        DropDownEditorButton1.Control = Me.TreeColor
        Me.txtColor.ButtonsRight.Add(DropDownEditorButton1)
        Me.txtColor.Name = "txtColor"
        Me.txtColor.TabStop = False
        Me.txtColor.WordWrap = False
        '
        'PicPreviewElm
        '
        resources.ApplyResources(Me.PicPreviewElm, "PicPreviewElm")
        Me.PicPreviewElm.BackColor = System.Drawing.Color.Transparent
        Me.PicPreviewElm.Name = "PicPreviewElm"
        Me.PicPreviewElm.TabStop = False
        '
        'ToggleElmPreview
        '
        resources.ApplyResources(Me.ToggleElmPreview, "ToggleElmPreview")
        Me.ToggleElmPreview.BackColor = System.Drawing.Color.Transparent
        Me.ToggleElmPreview.Name = "ToggleElmPreview"
        Me.ToggleElmPreview.UseVisualStyleBackColor = True
        '
        'GridBOM
        '
        resources.ApplyResources(Me.GridBOM, "GridBOM")
        Me.GridBOM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridBOM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridBOM.ColumnHeadersVisible = False
        Me.GridBOM.MultiSelect = False
        Me.GridBOM.Name = "GridBOM"
        Me.GridBOM.StandardTab = True
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridBOM, False)
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.ToolStripNaming)
        Me.Panel1.Name = "Panel1"
        '
        'ToolStripNaming
        '
        resources.ApplyResources(Me.ToolStripNaming, "ToolStripNaming")
        Me.ToolStripNaming.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSetPartNameAsPartNumber, Me.tsSetPartNameAsDescrition, Me.ToolStripSeparator4, Me.tsSetPartNumberAsPartName, Me.tsSetDescriptionAsPartName, Me.ToolStripSeparator5, Me.tsSetPartNameUsingCustomSchema, Me.tsSetAllPartsNameUsingCustomSchema, Me.ToolStripSeparator6, Me.tsSetCustomSchema, Me.ToolStripSeparator18, Me.tsBtnNumbering, Me.ToolStripSeparator20, Me.btnImportCustomData, Me.btnExportCustomData})
        Me.ToolStripNaming.Name = "ToolStripNaming"
        '
        'tsSetPartNameAsPartNumber
        '
        Me.tsSetPartNameAsPartNumber.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsSetPartNameAsPartNumber, "tsSetPartNameAsPartNumber")
        Me.tsSetPartNameAsPartNumber.Name = "tsSetPartNameAsPartNumber"
        '
        'tsSetPartNameAsDescrition
        '
        Me.tsSetPartNameAsDescrition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsSetPartNameAsDescrition, "tsSetPartNameAsDescrition")
        Me.tsSetPartNameAsDescrition.Name = "tsSetPartNameAsDescrition"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'tsSetPartNumberAsPartName
        '
        Me.tsSetPartNumberAsPartName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsSetPartNumberAsPartName, "tsSetPartNumberAsPartName")
        Me.tsSetPartNumberAsPartName.Name = "tsSetPartNumberAsPartName"
        '
        'tsSetDescriptionAsPartName
        '
        Me.tsSetDescriptionAsPartName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsSetDescriptionAsPartName, "tsSetDescriptionAsPartName")
        Me.tsSetDescriptionAsPartName.Name = "tsSetDescriptionAsPartName"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'tsSetPartNameUsingCustomSchema
        '
        Me.tsSetPartNameUsingCustomSchema.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsSetPartNameUsingCustomSchema, "tsSetPartNameUsingCustomSchema")
        Me.tsSetPartNameUsingCustomSchema.Name = "tsSetPartNameUsingCustomSchema"
        '
        'tsSetAllPartsNameUsingCustomSchema
        '
        Me.tsSetAllPartsNameUsingCustomSchema.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsSetAllPartsNameUsingCustomSchema, "tsSetAllPartsNameUsingCustomSchema")
        Me.tsSetAllPartsNameUsingCustomSchema.Name = "tsSetAllPartsNameUsingCustomSchema"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'tsSetCustomSchema
        '
        Me.tsSetCustomSchema.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsSetCustomSchema, "tsSetCustomSchema")
        Me.tsSetCustomSchema.Name = "tsSetCustomSchema"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(Me.ToolStripSeparator18, "ToolStripSeparator18")
        '
        'tsBtnNumbering
        '
        Me.tsBtnNumbering.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnNumbering.Image = Global.DraraRen.My.Resources.Resources.control_panel_access
        resources.ApplyResources(Me.tsBtnNumbering, "tsBtnNumbering")
        Me.tsBtnNumbering.Name = "tsBtnNumbering"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        resources.ApplyResources(Me.ToolStripSeparator20, "ToolStripSeparator20")
        '
        'btnImportCustomData
        '
        Me.btnImportCustomData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImportCustomData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImportCustomFromCSV, Me.btnImportCustomFromMSExcel})
        Me.btnImportCustomData.Image = Global.DraraRen.My.Resources.Resources.conf_BOM_003
        resources.ApplyResources(Me.btnImportCustomData, "btnImportCustomData")
        Me.btnImportCustomData.Name = "btnImportCustomData"
        '
        'btnImportCustomFromCSV
        '
        Me.btnImportCustomFromCSV.Image = Global.DraraRen.My.Resources.Resources.tb08_cvs
        Me.btnImportCustomFromCSV.Name = "btnImportCustomFromCSV"
        resources.ApplyResources(Me.btnImportCustomFromCSV, "btnImportCustomFromCSV")
        '
        'btnImportCustomFromMSExcel
        '
        Me.btnImportCustomFromMSExcel.Image = Global.DraraRen.My.Resources.Resources.tb04_excel1
        Me.btnImportCustomFromMSExcel.Name = "btnImportCustomFromMSExcel"
        resources.ApplyResources(Me.btnImportCustomFromMSExcel, "btnImportCustomFromMSExcel")
        '
        'btnExportCustomData
        '
        Me.btnExportCustomData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExportCustomData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportCustomToCSV, Me.btnExportCustomToMSExcel})
        Me.btnExportCustomData.Image = Global.DraraRen.My.Resources.Resources.I004
        resources.ApplyResources(Me.btnExportCustomData, "btnExportCustomData")
        Me.btnExportCustomData.Name = "btnExportCustomData"
        '
        'btnExportCustomToCSV
        '
        Me.btnExportCustomToCSV.Image = Global.DraraRen.My.Resources.Resources.tb08_cvs
        Me.btnExportCustomToCSV.Name = "btnExportCustomToCSV"
        resources.ApplyResources(Me.btnExportCustomToCSV, "btnExportCustomToCSV")
        '
        'btnExportCustomToMSExcel
        '
        Me.btnExportCustomToMSExcel.Image = Global.DraraRen.My.Resources.Resources.tb04_excel
        Me.btnExportCustomToMSExcel.Name = "btnExportCustomToMSExcel"
        resources.ApplyResources(Me.btnExportCustomToMSExcel, "btnExportCustomToMSExcel")
        '
        'ToolStripBOM
        '
        Me.ToolStripBOM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectNextPart, Me.btnSearchPrevPart, Me.ToolStripSeparator3, Me.tsBtnCount, Me.tsBtnUserQty, Me.ToolStripLabel1, Me.tsLblAss, Me.tsComboAssemblyExpansion, Me.tsComboAssemblyExpansionState, Me.ToolStripSeparator8, Me.btnTDAConnect, Me.btnTDANoteLav})
        resources.ApplyResources(Me.ToolStripBOM, "ToolStripBOM")
        Me.ToolStripBOM.Name = "ToolStripBOM"
        '
        'btnSelectNextPart
        '
        Me.btnSelectNextPart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnSelectNextPart, "btnSelectNextPart")
        Me.btnSelectNextPart.Name = "btnSelectNextPart"
        '
        'btnSearchPrevPart
        '
        Me.btnSearchPrevPart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnSearchPrevPart, "btnSearchPrevPart")
        Me.btnSearchPrevPart.Name = "btnSearchPrevPart"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'tsBtnCount
        '
        Me.tsBtnCount.CheckOnClick = True
        Me.tsBtnCount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnCount, "tsBtnCount")
        Me.tsBtnCount.Name = "tsBtnCount"
        '
        'tsBtnUserQty
        '
        Me.tsBtnUserQty.CheckOnClick = True
        Me.tsBtnUserQty.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnUserQty, "tsBtnUserQty")
        Me.tsBtnUserQty.Name = "tsBtnUserQty"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        '
        'tsLblAss
        '
        Me.tsLblAss.Image = Global.DraraRen.My.Resources.Resources.TreeAss
        Me.tsLblAss.Name = "tsLblAss"
        resources.ApplyResources(Me.tsLblAss, "tsLblAss")
        '
        'tsComboAssemblyExpansion
        '
        resources.ApplyResources(Me.tsComboAssemblyExpansion, "tsComboAssemblyExpansion")
        Me.tsComboAssemblyExpansion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboAssemblyExpansion.Items.AddRange(New Object() {resources.GetString("tsComboAssemblyExpansion.Items"), resources.GetString("tsComboAssemblyExpansion.Items1")})
        Me.tsComboAssemblyExpansion.Name = "tsComboAssemblyExpansion"
        '
        'tsComboAssemblyExpansionState
        '
        Me.tsComboAssemblyExpansionState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.tsComboAssemblyExpansionState, "tsComboAssemblyExpansionState")
        Me.tsComboAssemblyExpansionState.Items.AddRange(New Object() {resources.GetString("tsComboAssemblyExpansionState.Items"), resources.GetString("tsComboAssemblyExpansionState.Items1")})
        Me.tsComboAssemblyExpansionState.Name = "tsComboAssemblyExpansionState"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'btnTDAConnect
        '
        Me.btnTDAConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnTDAConnect, "btnTDAConnect")
        Me.btnTDAConnect.Name = "btnTDAConnect"
        '
        'btnTDANoteLav
        '
        Me.btnTDANoteLav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnTDANoteLav, "btnTDANoteLav")
        Me.btnTDANoteLav.Name = "btnTDANoteLav"
        '
        'TabCustomAndRevision
        '
        resources.ApplyResources(Me.TabCustomAndRevision, "TabCustomAndRevision")
        Me.TabCustomAndRevision.Controls.Add(Me.TabPage3)
        Me.TabCustomAndRevision.Controls.Add(Me.TabPage10)
        Me.TabCustomAndRevision.Name = "TabCustomAndRevision"
        Me.TabCustomAndRevision.SelectedIndex = 0
        Me.TabCustomAndRevision.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GridCustomData)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GridCustomData
        '
        resources.ApplyResources(Me.GridCustomData, "GridCustomData")
        Me.GridCustomData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridCustomData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCustomData.ColumnHeadersVisible = False
        Me.GridCustomData.Name = "GridCustomData"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridCustomData, False)
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.TabRevision)
        Me.TabPage10.Controls.Add(Me.ToolStripRevision)
        resources.ApplyResources(Me.TabPage10, "TabPage10")
        Me.TabPage10.Name = "TabPage10"
        '
        'TabRevision
        '
        resources.ApplyResources(Me.TabRevision, "TabRevision")
        Appearance6.BackColor = System.Drawing.SystemColors.Control
        Me.TabRevision.ClientAreaAppearance = Appearance6
        Me.TabRevision.Controls.Add(Me.UltraTabSharedControlsPage4)
        Me.TabRevision.Name = "TabRevision"
        Me.TabRevision.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.txtDate, Me.Label7, Me.Label8, Me.txtNote, Me.txtRevDescr, Me.txtUser, Me.Label5, Me.Label4, Me.txtRevision, Me.Label6, Me.PicPreview})
        Me.TabRevision.SharedControlsPage = Me.UltraTabSharedControlsPage4
        '
        'UltraTabSharedControlsPage4
        '
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.txtDate)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.Label7)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.Label8)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.txtNote)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.txtRevDescr)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.txtUser)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.Label5)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.Label4)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.txtRevision)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.Label6)
        Me.UltraTabSharedControlsPage4.Controls.Add(Me.PicPreview)
        resources.ApplyResources(Me.UltraTabSharedControlsPage4, "UltraTabSharedControlsPage4")
        Me.UltraTabSharedControlsPage4.Name = "UltraTabSharedControlsPage4"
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
        Me.ToolStripRevision.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsAddNewRevision, Me.tsEditRevision, Me.tsRemoveRevision, Me.tsRemoveAllRevisions})
        resources.ApplyResources(Me.ToolStripRevision, "ToolStripRevision")
        Me.ToolStripRevision.Name = "ToolStripRevision"
        '
        'tsAddNewRevision
        '
        Me.tsAddNewRevision.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsAddNewRevision.Image = Global.DraraRen.My.Resources.Resources.add
        resources.ApplyResources(Me.tsAddNewRevision, "tsAddNewRevision")
        Me.tsAddNewRevision.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.tsAddNewRevision.Name = "tsAddNewRevision"
        '
        'tsEditRevision
        '
        Me.tsEditRevision.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsEditRevision.Image = Global.DraraRen.My.Resources.Resources.edit
        resources.ApplyResources(Me.tsEditRevision, "tsEditRevision")
        Me.tsEditRevision.Name = "tsEditRevision"
        '
        'tsRemoveRevision
        '
        Me.tsRemoveRevision.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRemoveRevision.Image = Global.DraraRen.My.Resources.Resources.ConfDel
        resources.ApplyResources(Me.tsRemoveRevision, "tsRemoveRevision")
        Me.tsRemoveRevision.Name = "tsRemoveRevision"
        '
        'tsRemoveAllRevisions
        '
        Me.tsRemoveAllRevisions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRemoveAllRevisions.Image = Global.DraraRen.My.Resources.Resources.table_delete
        resources.ApplyResources(Me.tsRemoveAllRevisions, "tsRemoveAllRevisions")
        Me.tsRemoveAllRevisions.Name = "tsRemoveAllRevisions"
        '
        'GridElementInfo
        '
        resources.ApplyResources(Me.GridElementInfo, "GridElementInfo")
        Me.GridElementInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridElementInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridElementInfo.ColumnHeadersVisible = False
        Me.GridElementInfo.MultiSelect = False
        Me.GridElementInfo.Name = "GridElementInfo"
        Me.GridElementInfo.StandardTab = True
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridElementInfo, False)
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.GridExtLinkProperties)
        Me.UltraTabPageControl6.Controls.Add(Me.TabControl2)
        Me.UltraTabPageControl6.Controls.Add(Me.PicPreviewExtLink)
        Me.UltraTabPageControl6.Controls.Add(Me.TogglePreviewLink)
        Me.UltraTabPageControl6.Controls.Add(Me.GridExtLinkInfo)
        resources.ApplyResources(Me.UltraTabPageControl6, "UltraTabPageControl6")
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        '
        'GridExtLinkProperties
        '
        resources.ApplyResources(Me.GridExtLinkProperties, "GridExtLinkProperties")
        Me.GridExtLinkProperties.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridExtLinkProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridExtLinkProperties.ColumnHeadersVisible = False
        Me.GridExtLinkProperties.Name = "GridExtLinkProperties"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridExtLinkProperties, False)
        '
        'TabControl2
        '
        resources.ApplyResources(Me.TabControl2, "TabControl2")
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PicPreviewExtLink
        '
        resources.ApplyResources(Me.PicPreviewExtLink, "PicPreviewExtLink")
        Me.PicPreviewExtLink.BackColor = System.Drawing.Color.Transparent
        Me.PicPreviewExtLink.Name = "PicPreviewExtLink"
        Me.PicPreviewExtLink.TabStop = False
        '
        'TogglePreviewLink
        '
        resources.ApplyResources(Me.TogglePreviewLink, "TogglePreviewLink")
        Me.TogglePreviewLink.BackColor = System.Drawing.Color.Transparent
        Me.TogglePreviewLink.Name = "TogglePreviewLink"
        Me.TogglePreviewLink.UseVisualStyleBackColor = False
        '
        'GridExtLinkInfo
        '
        resources.ApplyResources(Me.GridExtLinkInfo, "GridExtLinkInfo")
        Me.GridExtLinkInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridExtLinkInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridExtLinkInfo.ColumnHeadersVisible = False
        Me.GridExtLinkInfo.Name = "GridExtLinkInfo"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridExtLinkInfo, False)
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.PicMirrored)
        Me.UltraTabPageControl7.Controls.Add(Me.btnCalculateSBox)
        Me.UltraTabPageControl7.Controls.Add(Me.btnAttachRemoveAll)
        Me.UltraTabPageControl7.Controls.Add(Me.btnAttachRemove)
        Me.UltraTabPageControl7.Controls.Add(Me.btnAttachExtract)
        Me.UltraTabPageControl7.Controls.Add(Me.btnAttachAdd)
        Me.UltraTabPageControl7.Controls.Add(Me.btnAttachOpen)
        Me.UltraTabPageControl7.Controls.Add(Me.lvAttachments)
        Me.UltraTabPageControl7.Controls.Add(Me.TabControl9)
        Me.UltraTabPageControl7.Controls.Add(Me.lblSelectedDensity)
        Me.UltraTabPageControl7.Controls.Add(Me.GridGeneral)
        Me.UltraTabPageControl7.Controls.Add(Me.TreeMaterial)
        Me.UltraTabPageControl7.Controls.Add(Me.GridCOG)
        Me.UltraTabPageControl7.Controls.Add(Me.btnCalculateWeight)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMaterial)
        Me.UltraTabPageControl7.Controls.Add(Me.GridMaterial)
        Me.UltraTabPageControl7.Controls.Add(Me.GridSizeBoxPosition)
        Me.UltraTabPageControl7.Controls.Add(Me.ComboKernel)
        Me.UltraTabPageControl7.Controls.Add(Me.lblKernelType)
        Me.UltraTabPageControl7.Controls.Add(Me.TabControl7)
        Me.UltraTabPageControl7.Controls.Add(Me.TabControl6)
        Me.UltraTabPageControl7.Controls.Add(Me.TabControl5)
        Me.UltraTabPageControl7.Controls.Add(Me.TabControl4)
        resources.ApplyResources(Me.UltraTabPageControl7, "UltraTabPageControl7")
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        '
        'PicMirrored
        '
        Me.PicMirrored.Image = Global.DraraRen.My.Resources.Resources.MirrorON
        resources.ApplyResources(Me.PicMirrored, "PicMirrored")
        Me.PicMirrored.Name = "PicMirrored"
        Me.PicMirrored.TabStop = False
        '
        'btnCalculateSBox
        '
        resources.ApplyResources(Me.btnCalculateSBox, "btnCalculateSBox")
        Me.btnCalculateSBox.BackColor = System.Drawing.Color.Transparent
        Me.btnCalculateSBox.FlatAppearance.BorderSize = 0
        Me.btnCalculateSBox.Name = "btnCalculateSBox"
        Me.btnCalculateSBox.UseVisualStyleBackColor = False
        '
        'btnAttachRemoveAll
        '
        Me.btnAttachRemoveAll.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.btnAttachRemoveAll, "btnAttachRemoveAll")
        Me.btnAttachRemoveAll.FlatAppearance.BorderSize = 0
        Me.btnAttachRemoveAll.Image = Global.DraraRen.My.Resources.Resources.AttachmentRemoveAll
        Me.btnAttachRemoveAll.Name = "btnAttachRemoveAll"
        resources.ApplyResources(UltraToolTipInfo2, "UltraToolTipInfo2")
        Me.UltraToolTipManager.SetUltraToolTip(Me.btnAttachRemoveAll, UltraToolTipInfo2)
        Me.btnAttachRemoveAll.UseVisualStyleBackColor = False
        '
        'btnAttachRemove
        '
        Me.btnAttachRemove.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.btnAttachRemove, "btnAttachRemove")
        Me.btnAttachRemove.FlatAppearance.BorderSize = 0
        Me.btnAttachRemove.Image = Global.DraraRen.My.Resources.Resources.AttachmentRemove
        Me.btnAttachRemove.Name = "btnAttachRemove"
        resources.ApplyResources(UltraToolTipInfo3, "UltraToolTipInfo3")
        Me.UltraToolTipManager.SetUltraToolTip(Me.btnAttachRemove, UltraToolTipInfo3)
        Me.btnAttachRemove.UseVisualStyleBackColor = False
        '
        'btnAttachExtract
        '
        Me.btnAttachExtract.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.btnAttachExtract, "btnAttachExtract")
        Me.btnAttachExtract.FlatAppearance.BorderSize = 0
        Me.btnAttachExtract.Image = Global.DraraRen.My.Resources.Resources.AttachmentSave
        Me.btnAttachExtract.Name = "btnAttachExtract"
        resources.ApplyResources(UltraToolTipInfo4, "UltraToolTipInfo4")
        Me.UltraToolTipManager.SetUltraToolTip(Me.btnAttachExtract, UltraToolTipInfo4)
        Me.btnAttachExtract.UseVisualStyleBackColor = False
        '
        'btnAttachAdd
        '
        Me.btnAttachAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnAttachAdd.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnAttachAdd, "btnAttachAdd")
        Me.btnAttachAdd.Image = Global.DraraRen.My.Resources.Resources.AttachmentAdd
        Me.btnAttachAdd.Name = "btnAttachAdd"
        resources.ApplyResources(UltraToolTipInfo5, "UltraToolTipInfo5")
        Me.UltraToolTipManager.SetUltraToolTip(Me.btnAttachAdd, UltraToolTipInfo5)
        Me.btnAttachAdd.UseVisualStyleBackColor = False
        '
        'btnAttachOpen
        '
        Me.btnAttachOpen.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.btnAttachOpen, "btnAttachOpen")
        Me.btnAttachOpen.FlatAppearance.BorderSize = 0
        Me.btnAttachOpen.Image = Global.DraraRen.My.Resources.Resources.AttachmentOpen
        Me.btnAttachOpen.Name = "btnAttachOpen"
        resources.ApplyResources(UltraToolTipInfo6, "UltraToolTipInfo6")
        Me.UltraToolTipManager.SetUltraToolTip(Me.btnAttachOpen, UltraToolTipInfo6)
        Me.btnAttachOpen.UseVisualStyleBackColor = False
        '
        'lvAttachments
        '
        resources.ApplyResources(Me.lvAttachments, "lvAttachments")
        Me.lvAttachments.FullRowSelect = True
        Me.lvAttachments.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvAttachments.MultiSelect = False
        Me.lvAttachments.Name = "lvAttachments"
        Me.lvAttachments.UseCompatibleStateImageBehavior = False
        Me.lvAttachments.View = System.Windows.Forms.View.Details
        '
        'TabControl9
        '
        Me.TabControl9.Controls.Add(Me.TabPage9)
        resources.ApplyResources(Me.TabControl9, "TabControl9")
        Me.TabControl9.Name = "TabControl9"
        Me.TabControl9.SelectedIndex = 0
        Me.TabControl9.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'TabPage9
        '
        resources.ApplyResources(Me.TabPage9, "TabPage9")
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'lblSelectedDensity
        '
        resources.ApplyResources(Me.lblSelectedDensity, "lblSelectedDensity")
        Me.lblSelectedDensity.Name = "lblSelectedDensity"
        '
        'GridGeneral
        '
        resources.ApplyResources(Me.GridGeneral, "GridGeneral")
        Me.GridGeneral.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridGeneral.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridGeneral.ColumnHeadersVisible = False
        Me.GridGeneral.Name = "GridGeneral"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridGeneral, False)
        '
        'GridCOG
        '
        resources.ApplyResources(Me.GridCOG, "GridCOG")
        Me.GridCOG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridCOG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCOG.ColumnHeadersVisible = False
        Me.GridCOG.Name = "GridCOG"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridCOG, False)
        '
        'btnCalculateWeight
        '
        resources.ApplyResources(Me.btnCalculateWeight, "btnCalculateWeight")
        Me.btnCalculateWeight.BackColor = System.Drawing.Color.Transparent
        Me.btnCalculateWeight.FlatAppearance.BorderSize = 0
        Me.btnCalculateWeight.Name = "btnCalculateWeight"
        Me.btnCalculateWeight.UseVisualStyleBackColor = False
        '
        'txtMaterial
        '
        resources.ApplyResources(Me.txtMaterial, "txtMaterial")
        DropDownEditorButton2.Control = Me.TreeMaterial
        Me.txtMaterial.ButtonsRight.Add(DropDownEditorButton2)
        Me.txtMaterial.Name = "txtMaterial"
        Me.txtMaterial.TabStop = False
        Me.txtMaterial.WordWrap = False
        '
        'GridMaterial
        '
        resources.ApplyResources(Me.GridMaterial, "GridMaterial")
        Me.GridMaterial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridMaterial.ColumnHeadersVisible = False
        Me.GridMaterial.Name = "GridMaterial"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridMaterial, False)
        '
        'GridSizeBoxPosition
        '
        resources.ApplyResources(Me.GridSizeBoxPosition, "GridSizeBoxPosition")
        Me.GridSizeBoxPosition.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridSizeBoxPosition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridSizeBoxPosition.ColumnHeadersVisible = False
        Me.GridSizeBoxPosition.Name = "GridSizeBoxPosition"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridSizeBoxPosition, False)
        '
        'ComboKernel
        '
        resources.ApplyResources(Me.ComboKernel, "ComboKernel")
        Me.ComboKernel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboKernel.FormattingEnabled = True
        Me.ComboKernel.Items.AddRange(New Object() {resources.GetString("ComboKernel.Items"), resources.GetString("ComboKernel.Items1")})
        Me.ComboKernel.Name = "ComboKernel"
        '
        'lblKernelType
        '
        resources.ApplyResources(Me.lblKernelType, "lblKernelType")
        Me.lblKernelType.Name = "lblKernelType"
        '
        'TabControl7
        '
        resources.ApplyResources(Me.TabControl7, "TabControl7")
        Me.TabControl7.Controls.Add(Me.TabPage7)
        Me.TabControl7.Name = "TabControl7"
        Me.TabControl7.SelectedIndex = 0
        Me.TabControl7.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'TabPage7
        '
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabControl6
        '
        resources.ApplyResources(Me.TabControl6, "TabControl6")
        Me.TabControl6.Controls.Add(Me.TabPage6)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'TabPage6
        '
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabControl5
        '
        resources.ApplyResources(Me.TabControl5, "TabControl5")
        Me.TabControl5.Controls.Add(Me.TabPage5)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'TabPage5
        '
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        resources.ApplyResources(Me.TabControl4, "TabControl4")
        Me.TabControl4.Controls.Add(Me.TabPage4)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.ToggleConfigStorePosition)
        Me.UltraTabPageControl8.Controls.Add(Me.ToggleConfigStoreFeatureSuppression)
        Me.UltraTabPageControl8.Controls.Add(Me.ToggleConfigDefaultSuppState)
        Me.UltraTabPageControl8.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.UltraTabPageControl8, "UltraTabPageControl8")
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        '
        'ToggleConfigStorePosition
        '
        resources.ApplyResources(Me.ToggleConfigStorePosition, "ToggleConfigStorePosition")
        Me.ToggleConfigStorePosition.BackColor = System.Drawing.Color.Transparent
        Me.ToggleConfigStorePosition.Name = "ToggleConfigStorePosition"
        Me.ToggleConfigStorePosition.UseVisualStyleBackColor = False
        '
        'ToggleConfigStoreFeatureSuppression
        '
        resources.ApplyResources(Me.ToggleConfigStoreFeatureSuppression, "ToggleConfigStoreFeatureSuppression")
        Me.ToggleConfigStoreFeatureSuppression.BackColor = System.Drawing.Color.Transparent
        Me.ToggleConfigStoreFeatureSuppression.Name = "ToggleConfigStoreFeatureSuppression"
        Me.ToggleConfigStoreFeatureSuppression.UseVisualStyleBackColor = False
        '
        'ToggleConfigDefaultSuppState
        '
        resources.ApplyResources(Me.ToggleConfigDefaultSuppState, "ToggleConfigDefaultSuppState")
        Me.ToggleConfigDefaultSuppState.BackColor = System.Drawing.Color.Transparent
        Me.ToggleConfigDefaultSuppState.Checked = True
        Me.ToggleConfigDefaultSuppState.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToggleConfigDefaultSuppState.Name = "ToggleConfigDefaultSuppState"
        Me.ToggleConfigDefaultSuppState.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.btnApplyConfig)
        Me.GroupBox1.Controls.Add(Me.btnUpdateConfig)
        Me.GroupBox1.Controls.Add(Me.btnDeleteConfig)
        Me.GroupBox1.Controls.Add(Me.btnRenameConfig)
        Me.GroupBox1.Controls.Add(Me.btnNewConfig)
        Me.GroupBox1.Controls.Add(Me.txtConfigName)
        Me.GroupBox1.Controls.Add(Me.LstConfig)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.lblActiveConfig)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lblActiveConfig
        '
        resources.ApplyResources(Me.lblActiveConfig, "lblActiveConfig")
        Me.lblActiveConfig.Name = "lblActiveConfig"
        '
        'btnApplyConfig
        '
        resources.ApplyResources(Me.btnApplyConfig, "btnApplyConfig")
        Me.btnApplyConfig.Name = "btnApplyConfig"
        Me.btnApplyConfig.UseVisualStyleBackColor = True
        '
        'btnUpdateConfig
        '
        resources.ApplyResources(Me.btnUpdateConfig, "btnUpdateConfig")
        Me.btnUpdateConfig.Name = "btnUpdateConfig"
        Me.btnUpdateConfig.UseVisualStyleBackColor = True
        '
        'btnDeleteConfig
        '
        resources.ApplyResources(Me.btnDeleteConfig, "btnDeleteConfig")
        Me.btnDeleteConfig.Name = "btnDeleteConfig"
        Me.btnDeleteConfig.UseVisualStyleBackColor = True
        '
        'btnRenameConfig
        '
        resources.ApplyResources(Me.btnRenameConfig, "btnRenameConfig")
        Me.btnRenameConfig.Name = "btnRenameConfig"
        Me.btnRenameConfig.UseVisualStyleBackColor = True
        '
        'btnNewConfig
        '
        resources.ApplyResources(Me.btnNewConfig, "btnNewConfig")
        Me.btnNewConfig.Name = "btnNewConfig"
        Me.btnNewConfig.UseVisualStyleBackColor = True
        '
        'txtConfigName
        '
        resources.ApplyResources(Me.txtConfigName, "txtConfigName")
        Me.txtConfigName.Name = "txtConfigName"
        '
        'LstConfig
        '
        resources.ApplyResources(Me.LstConfig, "LstConfig")
        Me.LstConfig.FormattingEnabled = True
        Me.LstConfig.Name = "LstConfig"
        '
        'UltraTabPageControl12
        '
        Me.UltraTabPageControl12.Controls.Add(Me.ComboCondition)
        Me.UltraTabPageControl12.Controls.Add(Me.lblSearchStatus)
        Me.UltraTabPageControl12.Controls.Add(Me.ComboSearchCondition)
        Me.UltraTabPageControl12.Controls.Add(Me.ComboSearchField)
        Me.UltraTabPageControl12.Controls.Add(Me.Panel2)
        Me.UltraTabPageControl12.Controls.Add(Me.TabControl8)
        Me.UltraTabPageControl12.Controls.Add(Me.GridSearch)
        resources.ApplyResources(Me.UltraTabPageControl12, "UltraTabPageControl12")
        Me.UltraTabPageControl12.Name = "UltraTabPageControl12"
        '
        'ComboCondition
        '
        Me.ComboCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCondition.FormattingEnabled = True
        Me.ComboCondition.Items.AddRange(New Object() {resources.GetString("ComboCondition.Items"), resources.GetString("ComboCondition.Items1")})
        resources.ApplyResources(Me.ComboCondition, "ComboCondition")
        Me.ComboCondition.Name = "ComboCondition"
        '
        'lblSearchStatus
        '
        resources.ApplyResources(Me.lblSearchStatus, "lblSearchStatus")
        Me.lblSearchStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchStatus.Name = "lblSearchStatus"
        '
        'ComboSearchCondition
        '
        Me.ComboSearchCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSearchCondition.FormattingEnabled = True
        resources.ApplyResources(Me.ComboSearchCondition, "ComboSearchCondition")
        Me.ComboSearchCondition.Name = "ComboSearchCondition"
        '
        'ComboSearchField
        '
        Me.ComboSearchField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSearchField.FormattingEnabled = True
        resources.ApplyResources(Me.ComboSearchField, "ComboSearchField")
        Me.ComboSearchField.Name = "ComboSearchField"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.ToolStripSearchOptions)
        Me.Panel2.Name = "Panel2"
        '
        'ToolStripSearchOptions
        '
        Me.ToolStripSearchOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsClearTreeView, Me.tsOptCaseSensitive, Me.ToolStripSeparator11, Me.tsOptSearchAttachment, Me.tsOptSearchLink, Me.ToolStripSeparator19, Me.tsOptSearchSM, Me.tsOptSearchPart, Me.tsOptSearchAssembly, Me.tsClearConditions, Me.tsAddCondition, Me.tsRemoveCondition, Me.ToolStripSeparator12, Me.btnSearch, Me.ToolStripSeparator13, Me.btnSaveSearch, Me.btnDeleteSearch, Me.ComboSavedSearch, Me.btnApplySettingSearch, Me.ToolStripSeparator14})
        resources.ApplyResources(Me.ToolStripSearchOptions, "ToolStripSearchOptions")
        Me.ToolStripSearchOptions.Name = "ToolStripSearchOptions"
        '
        'tsClearTreeView
        '
        Me.tsClearTreeView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsClearTreeView.Image = Global.DraraRen.My.Resources.Resources.ClearTree
        resources.ApplyResources(Me.tsClearTreeView, "tsClearTreeView")
        Me.tsClearTreeView.Name = "tsClearTreeView"
        '
        'tsOptCaseSensitive
        '
        Me.tsOptCaseSensitive.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsOptCaseSensitive.CheckOnClick = True
        Me.tsOptCaseSensitive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsOptCaseSensitive, "tsOptCaseSensitive")
        Me.tsOptCaseSensitive.Name = "tsOptCaseSensitive"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'tsOptSearchAttachment
        '
        Me.tsOptSearchAttachment.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsOptSearchAttachment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOptSearchAttachment.Image = Global.DraraRen.My.Resources.Resources.Attachment1
        resources.ApplyResources(Me.tsOptSearchAttachment, "tsOptSearchAttachment")
        Me.tsOptSearchAttachment.Name = "tsOptSearchAttachment"
        '
        'tsOptSearchLink
        '
        Me.tsOptSearchLink.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsOptSearchLink.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOptSearchLink.Image = Global.DraraRen.My.Resources.Resources.NETHD
        resources.ApplyResources(Me.tsOptSearchLink, "tsOptSearchLink")
        Me.tsOptSearchLink.Name = "tsOptSearchLink"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        resources.ApplyResources(Me.ToolStripSeparator19, "ToolStripSeparator19")
        '
        'tsOptSearchSM
        '
        Me.tsOptSearchSM.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsOptSearchSM.Checked = True
        Me.tsOptSearchSM.CheckOnClick = True
        Me.tsOptSearchSM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsOptSearchSM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOptSearchSM.Image = Global.DraraRen.My.Resources.Resources.TreeSM
        resources.ApplyResources(Me.tsOptSearchSM, "tsOptSearchSM")
        Me.tsOptSearchSM.Name = "tsOptSearchSM"
        '
        'tsOptSearchPart
        '
        Me.tsOptSearchPart.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsOptSearchPart.Checked = True
        Me.tsOptSearchPart.CheckOnClick = True
        Me.tsOptSearchPart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsOptSearchPart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOptSearchPart.Image = Global.DraraRen.My.Resources.Resources.TreePart
        resources.ApplyResources(Me.tsOptSearchPart, "tsOptSearchPart")
        Me.tsOptSearchPart.Name = "tsOptSearchPart"
        '
        'tsOptSearchAssembly
        '
        Me.tsOptSearchAssembly.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsOptSearchAssembly.Checked = True
        Me.tsOptSearchAssembly.CheckOnClick = True
        Me.tsOptSearchAssembly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsOptSearchAssembly.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOptSearchAssembly.Image = Global.DraraRen.My.Resources.Resources.TreeAss
        resources.ApplyResources(Me.tsOptSearchAssembly, "tsOptSearchAssembly")
        Me.tsOptSearchAssembly.Name = "tsOptSearchAssembly"
        '
        'tsClearConditions
        '
        Me.tsClearConditions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsClearConditions.Image = Global.DraraRen.My.Resources.Resources.ClearSearch
        resources.ApplyResources(Me.tsClearConditions, "tsClearConditions")
        Me.tsClearConditions.Name = "tsClearConditions"
        '
        'tsAddCondition
        '
        Me.tsAddCondition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsAddCondition, "tsAddCondition")
        Me.tsAddCondition.Name = "tsAddCondition"
        '
        'tsRemoveCondition
        '
        Me.tsRemoveCondition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsRemoveCondition, "tsRemoveCondition")
        Me.tsRemoveCondition.Name = "tsRemoveCondition"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnSearch, "btnSearch")
        Me.btnSearch.Name = "btnSearch"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'btnSaveSearch
        '
        Me.btnSaveSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnSaveSearch, "btnSaveSearch")
        Me.btnSaveSearch.Name = "btnSaveSearch"
        '
        'btnDeleteSearch
        '
        Me.btnDeleteSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDeleteSearch, "btnDeleteSearch")
        Me.btnDeleteSearch.Name = "btnDeleteSearch"
        '
        'ComboSavedSearch
        '
        Me.ComboSavedSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboSavedSearch, "ComboSavedSearch")
        Me.ComboSavedSearch.Name = "ComboSavedSearch"
        '
        'btnApplySettingSearch
        '
        Me.btnApplySettingSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnApplySettingSearch, "btnApplySettingSearch")
        Me.btnApplySettingSearch.Name = "btnApplySettingSearch"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'TabControl8
        '
        resources.ApplyResources(Me.TabControl8, "TabControl8")
        Me.TabControl8.Controls.Add(Me.TabPage8)
        Me.TabControl8.Name = "TabControl8"
        Me.TabControl8.SelectedIndex = 0
        Me.TabControl8.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'TabPage8
        '
        resources.ApplyResources(Me.TabPage8, "TabPage8")
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GridSearch
        '
        resources.ApplyResources(Me.GridSearch, "GridSearch")
        Me.GridSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridSearch.ColumnHeadersVisible = False
        Me.GridSearch.Name = "GridSearch"
        Me.UltraCalcManager1.SetUseInCalcManager(Me.GridSearch, False)
        '
        'SplitContainerMain
        '
        resources.ApplyResources(Me.SplitContainerMain, "SplitContainerMain")
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainer)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.TabBOM)
        '
        'SplitContainer
        '
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.TabTree)
        Me.SplitContainer.Panel1.Controls.Add(Me.PanelBOMManagement)
        Me.SplitContainer.Panel1.Controls.Add(Me.ToolStripTree)
        Me.SplitContainer.Panel1.Controls.Add(Me.MenuStrip1)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.btnInfo)
        Me.SplitContainer.Panel2.Controls.Add(Me.TabProperties)
        '
        'TabTree
        '
        Me.TabTree.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabTree.Controls.Add(Me.UltraTabPageControl1)
        Me.TabTree.Controls.Add(Me.UltraTabPageControl2)
        Me.TabTree.Controls.Add(Me.UltraTabPageControl3)
        Me.TabTree.Controls.Add(Me.UltraTabPageControl13)
        resources.ApplyResources(Me.TabTree, "TabTree")
        Me.TabTree.Name = "TabTree"
        Me.TabTree.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabTree.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowFixed
        Me.TabTree.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.RightTop
        UltraTab1.TabPage = Me.UltraTabPageControl1
        resources.ApplyResources(UltraTab1, "UltraTab1")
        UltraTab1.ForceApplyResources = ""
        UltraTab2.TabPage = Me.UltraTabPageControl2
        resources.ApplyResources(UltraTab2, "UltraTab2")
        UltraTab2.ForceApplyResources = ""
        UltraTab3.TabPage = Me.UltraTabPageControl3
        resources.ApplyResources(UltraTab3, "UltraTab3")
        UltraTab3.ForceApplyResources = ""
        UltraTab4.TabPage = Me.UltraTabPageControl13
        resources.ApplyResources(UltraTab4, "UltraTab4")
        UltraTab4.ForceApplyResources = ""
        Me.TabTree.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        resources.ApplyResources(Me.UltraTabSharedControlsPage1, "UltraTabSharedControlsPage1")
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'PanelBOMManagement
        '
        Me.PanelBOMManagement.Controls.Add(Me.ToolStripBOMgr)
        Me.PanelBOMManagement.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.PanelBOMManagement, "PanelBOMManagement")
        Me.PanelBOMManagement.Name = "PanelBOMManagement"
        '
        'ToolStripBOMgr
        '
        Me.ToolStripBOMgr.AllowMerge = False
        resources.ApplyResources(Me.ToolStripBOMgr, "ToolStripBOMgr")
        Me.ToolStripBOMgr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripBOMgr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnCreaBOM, Me.tsOptBOM, Me.ToolStripSeparator17, Me.tsBtnBOMOptions, Me.tsBtnConfigBOM})
        Me.ToolStripBOMgr.Name = "ToolStripBOMgr"
        '
        'tsBtnCreaBOM
        '
        Me.tsBtnCreaBOM.Image = Global.DraraRen.My.Resources.Resources.BOMTab
        resources.ApplyResources(Me.tsBtnCreaBOM, "tsBtnCreaBOM")
        Me.tsBtnCreaBOM.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tsBtnCreaBOM.Name = "tsBtnCreaBOM"
        '
        'tsOptBOM
        '
        Me.tsOptBOM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOptBOM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsComboConfig, Me.tsComboCategoryConfig, Me.tsMenuBOMType, Me.tsMenuBOMOptions})
        Me.tsOptBOM.Image = Global.DraraRen.My.Resources.Resources.BOMType
        resources.ApplyResources(Me.tsOptBOM, "tsOptBOM")
        Me.tsOptBOM.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.tsOptBOM.Name = "tsOptBOM"
        '
        'tsComboConfig
        '
        Me.tsComboConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboConfig.DropDownWidth = 250
        Me.tsComboConfig.Name = "tsComboConfig"
        resources.ApplyResources(Me.tsComboConfig, "tsComboConfig")
        '
        'tsComboCategoryConfig
        '
        Me.tsComboCategoryConfig.Name = "tsComboCategoryConfig"
        resources.ApplyResources(Me.tsComboCategoryConfig, "tsComboCategoryConfig")
        '
        'tsMenuBOMType
        '
        Me.tsMenuBOMType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenuItemBOM1, Me.tsMenuItemBOM2, Me.tsMenuItemBOM6, Me.tsMenuItemBOM3, Me.tsMenuItemBOM4, Me.tsMenuItemBOM5})
        resources.ApplyResources(Me.tsMenuBOMType, "tsMenuBOMType")
        Me.tsMenuBOMType.Name = "tsMenuBOMType"
        '
        'tsMenuItemBOM1
        '
        Me.tsMenuItemBOM1.CheckOnClick = True
        resources.ApplyResources(Me.tsMenuItemBOM1, "tsMenuItemBOM1")
        Me.tsMenuItemBOM1.Name = "tsMenuItemBOM1"
        '
        'tsMenuItemBOM2
        '
        Me.tsMenuItemBOM2.CheckOnClick = True
        Me.tsMenuItemBOM2.Image = Global.DraraRen.My.Resources.Resources.BOMType2
        Me.tsMenuItemBOM2.Name = "tsMenuItemBOM2"
        resources.ApplyResources(Me.tsMenuItemBOM2, "tsMenuItemBOM2")
        '
        'tsMenuItemBOM6
        '
        Me.tsMenuItemBOM6.CheckOnClick = True
        Me.tsMenuItemBOM6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsFlatBOMOption})
        Me.tsMenuItemBOM6.Image = Global.DraraRen.My.Resources.Resources.BOMTypeFlat
        Me.tsMenuItemBOM6.Name = "tsMenuItemBOM6"
        resources.ApplyResources(Me.tsMenuItemBOM6, "tsMenuItemBOM6")
        '
        'tsFlatBOMOption
        '
        Me.tsFlatBOMOption.Image = Global.DraraRen.My.Resources.Resources.BOMOption
        Me.tsFlatBOMOption.Name = "tsFlatBOMOption"
        resources.ApplyResources(Me.tsFlatBOMOption, "tsFlatBOMOption")
        '
        'tsMenuItemBOM3
        '
        Me.tsMenuItemBOM3.CheckOnClick = True
        resources.ApplyResources(Me.tsMenuItemBOM3, "tsMenuItemBOM3")
        Me.tsMenuItemBOM3.Name = "tsMenuItemBOM3"
        '
        'tsMenuItemBOM4
        '
        Me.tsMenuItemBOM4.CheckOnClick = True
        resources.ApplyResources(Me.tsMenuItemBOM4, "tsMenuItemBOM4")
        Me.tsMenuItemBOM4.Name = "tsMenuItemBOM4"
        '
        'tsMenuItemBOM5
        '
        Me.tsMenuItemBOM5.CheckOnClick = True
        Me.tsMenuItemBOM5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMultiBOMLevel})
        Me.tsMenuItemBOM5.Image = Global.DraraRen.My.Resources.Resources.MultiBOM
        Me.tsMenuItemBOM5.Name = "tsMenuItemBOM5"
        resources.ApplyResources(Me.tsMenuItemBOM5, "tsMenuItemBOM5")
        '
        'tsMultiBOMLevel
        '
        resources.ApplyResources(Me.tsMultiBOMLevel, "tsMultiBOMLevel")
        Me.tsMultiBOMLevel.Name = "tsMultiBOMLevel"
        Me.tsMultiBOMLevel.ShortcutsEnabled = False
        '
        'tsMenuBOMOptions
        '
        Me.tsMenuBOMOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenuItemIncludeCustoms, Me.tsMenuItemIncludeUnfoldedSM, Me.tsMenuItemIncludeSuppressed, Me.tsMenuItemMultiplyForAssembly, Me.tsMenuItemCountEmptyPN, Me.tsMenuCompactLayoutForStructuredBOM, Me.tsMenuSetCategoryFilters})
        resources.ApplyResources(Me.tsMenuBOMOptions, "tsMenuBOMOptions")
        Me.tsMenuBOMOptions.Name = "tsMenuBOMOptions"
        '
        'tsMenuItemIncludeCustoms
        '
        Me.tsMenuItemIncludeCustoms.CheckOnClick = True
        resources.ApplyResources(Me.tsMenuItemIncludeCustoms, "tsMenuItemIncludeCustoms")
        Me.tsMenuItemIncludeCustoms.Name = "tsMenuItemIncludeCustoms"
        '
        'tsMenuItemIncludeUnfoldedSM
        '
        Me.tsMenuItemIncludeUnfoldedSM.CheckOnClick = True
        resources.ApplyResources(Me.tsMenuItemIncludeUnfoldedSM, "tsMenuItemIncludeUnfoldedSM")
        Me.tsMenuItemIncludeUnfoldedSM.Name = "tsMenuItemIncludeUnfoldedSM"
        '
        'tsMenuItemIncludeSuppressed
        '
        Me.tsMenuItemIncludeSuppressed.CheckOnClick = True
        resources.ApplyResources(Me.tsMenuItemIncludeSuppressed, "tsMenuItemIncludeSuppressed")
        Me.tsMenuItemIncludeSuppressed.Name = "tsMenuItemIncludeSuppressed"
        '
        'tsMenuItemMultiplyForAssembly
        '
        Me.tsMenuItemMultiplyForAssembly.CheckOnClick = True
        Me.tsMenuItemMultiplyForAssembly.Image = Global.DraraRen.My.Resources.Resources.BOMCount
        Me.tsMenuItemMultiplyForAssembly.Name = "tsMenuItemMultiplyForAssembly"
        resources.ApplyResources(Me.tsMenuItemMultiplyForAssembly, "tsMenuItemMultiplyForAssembly")
        '
        'tsMenuItemCountEmptyPN
        '
        Me.tsMenuItemCountEmptyPN.CheckOnClick = True
        Me.tsMenuItemCountEmptyPN.Image = Global.DraraRen.My.Resources.Resources.BOMNoCode
        Me.tsMenuItemCountEmptyPN.Name = "tsMenuItemCountEmptyPN"
        resources.ApplyResources(Me.tsMenuItemCountEmptyPN, "tsMenuItemCountEmptyPN")
        '
        'tsMenuCompactLayoutForStructuredBOM
        '
        Me.tsMenuCompactLayoutForStructuredBOM.CheckOnClick = True
        Me.tsMenuCompactLayoutForStructuredBOM.Image = Global.DraraRen.My.Resources.Resources.BOMCompact
        Me.tsMenuCompactLayoutForStructuredBOM.Name = "tsMenuCompactLayoutForStructuredBOM"
        resources.ApplyResources(Me.tsMenuCompactLayoutForStructuredBOM, "tsMenuCompactLayoutForStructuredBOM")
        '
        'tsMenuSetCategoryFilters
        '
        Me.tsMenuSetCategoryFilters.Image = Global.DraraRen.My.Resources.Resources.Category
        Me.tsMenuSetCategoryFilters.Name = "tsMenuSetCategoryFilters"
        resources.ApplyResources(Me.tsMenuSetCategoryFilters, "tsMenuSetCategoryFilters")
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(Me.ToolStripSeparator17, "ToolStripSeparator17")
        '
        'tsBtnBOMOptions
        '
        Me.tsBtnBOMOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnBOMOptions.Image = Global.DraraRen.My.Resources.Resources.BOMOption
        resources.ApplyResources(Me.tsBtnBOMOptions, "tsBtnBOMOptions")
        Me.tsBtnBOMOptions.Name = "tsBtnBOMOptions"
        '
        'tsBtnConfigBOM
        '
        Me.tsBtnConfigBOM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnConfigBOM, "tsBtnConfigBOM")
        Me.tsBtnConfigBOM.Name = "tsBtnConfigBOM"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlLight
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ToolStripTree
        '
        Me.ToolStripTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnSelection, Me.ToolStripSeparator1, Me.tsUpdateTreeView, Me.tsBtnRenameChildren, Me.tsBtnReplaceText, Me.tsBtnSelectRowsInBOMGrid, Me.tsHideElements, Me.ToolStripSeparator7, Me.tsBtnZoomOnElement, Me.tsToggleTransparency, Me.ToolStripSeparator21, Me.tsBtnSuppressMgr, Me.btnSuppressSelection, Me.tsBtnCreateConfig, Me.btnUnsuppressSelection, Me.ToolStripSeparator9, Me.tsBtnOpenICD, Me.tsSort, Me.tsSearch})
        resources.ApplyResources(Me.ToolStripTree, "ToolStripTree")
        Me.ToolStripTree.Name = "ToolStripTree"
        '
        'tsBtnSelection
        '
        Me.tsBtnSelection.Checked = True
        Me.tsBtnSelection.CheckOnClick = True
        Me.tsBtnSelection.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsBtnSelection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnSelection, "tsBtnSelection")
        Me.tsBtnSelection.Name = "tsBtnSelection"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tsUpdateTreeView
        '
        Me.tsUpdateTreeView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsUpdateTreeView, "tsUpdateTreeView")
        Me.tsUpdateTreeView.Name = "tsUpdateTreeView"
        '
        'tsBtnRenameChildren
        '
        Me.tsBtnRenameChildren.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.tsBtnRenameChildren, "tsBtnRenameChildren")
        Me.tsBtnRenameChildren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnRenameChildren.Name = "tsBtnRenameChildren"
        '
        'tsBtnReplaceText
        '
        Me.tsBtnReplaceText.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBtnReplaceText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnReplaceText, "tsBtnReplaceText")
        Me.tsBtnReplaceText.Name = "tsBtnReplaceText"
        '
        'tsBtnSelectRowsInBOMGrid
        '
        Me.tsBtnSelectRowsInBOMGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnSelectRowsInBOMGrid, "tsBtnSelectRowsInBOMGrid")
        Me.tsBtnSelectRowsInBOMGrid.Name = "tsBtnSelectRowsInBOMGrid"
        '
        'tsHideElements
        '
        Me.tsHideElements.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHideElements.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenuHideSelected, Me.tsMenuHideUnselected, Me.tsMenuShowAll, Me.tsMenuShowSelected})
        Me.tsHideElements.Image = Global.DraraRen.My.Resources.Resources.Hide_1
        resources.ApplyResources(Me.tsHideElements, "tsHideElements")
        Me.tsHideElements.Name = "tsHideElements"
        '
        'tsMenuHideSelected
        '
        Me.tsMenuHideSelected.Image = Global.DraraRen.My.Resources.Resources.Hide_1
        Me.tsMenuHideSelected.Name = "tsMenuHideSelected"
        resources.ApplyResources(Me.tsMenuHideSelected, "tsMenuHideSelected")
        '
        'tsMenuHideUnselected
        '
        Me.tsMenuHideUnselected.Image = Global.DraraRen.My.Resources.Resources.Hide_2
        Me.tsMenuHideUnselected.Name = "tsMenuHideUnselected"
        resources.ApplyResources(Me.tsMenuHideUnselected, "tsMenuHideUnselected")
        '
        'tsMenuShowAll
        '
        Me.tsMenuShowAll.Image = Global.DraraRen.My.Resources.Resources.Hide_3
        Me.tsMenuShowAll.Name = "tsMenuShowAll"
        resources.ApplyResources(Me.tsMenuShowAll, "tsMenuShowAll")
        '
        'tsMenuShowSelected
        '
        Me.tsMenuShowSelected.Image = Global.DraraRen.My.Resources.Resources.Hide_4
        Me.tsMenuShowSelected.Name = "tsMenuShowSelected"
        resources.ApplyResources(Me.tsMenuShowSelected, "tsMenuShowSelected")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'tsBtnZoomOnElement
        '
        Me.tsBtnZoomOnElement.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnZoomOnElement.Image = Global.DraraRen.My.Resources.Resources.ZoomOnSelection
        resources.ApplyResources(Me.tsBtnZoomOnElement, "tsBtnZoomOnElement")
        Me.tsBtnZoomOnElement.Name = "tsBtnZoomOnElement"
        '
        'tsToggleTransparency
        '
        Me.tsToggleTransparency.CheckOnClick = True
        Me.tsToggleTransparency.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsToggleTransparency.Image = Global.DraraRen.My.Resources.Resources.TransparentMgr
        resources.ApplyResources(Me.tsToggleTransparency, "tsToggleTransparency")
        Me.tsToggleTransparency.Name = "tsToggleTransparency"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        resources.ApplyResources(Me.ToolStripSeparator21, "ToolStripSeparator21")
        '
        'tsBtnSuppressMgr
        '
        Me.tsBtnSuppressMgr.CheckOnClick = True
        Me.tsBtnSuppressMgr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnSuppressMgr, "tsBtnSuppressMgr")
        Me.tsBtnSuppressMgr.Name = "tsBtnSuppressMgr"
        '
        'btnSuppressSelection
        '
        Me.btnSuppressSelection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnSuppressSelection, "btnSuppressSelection")
        Me.btnSuppressSelection.Name = "btnSuppressSelection"
        '
        'tsBtnCreateConfig
        '
        Me.tsBtnCreateConfig.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnCreateConfig, "tsBtnCreateConfig")
        Me.tsBtnCreateConfig.Name = "tsBtnCreateConfig"
        '
        'btnUnsuppressSelection
        '
        Me.btnUnsuppressSelection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnUnsuppressSelection, "btnUnsuppressSelection")
        Me.btnUnsuppressSelection.Name = "btnUnsuppressSelection"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'tsBtnOpenICD
        '
        Me.tsBtnOpenICD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnOpenICD.Image = Global.DraraRen.My.Resources.Resources.ICD
        resources.ApplyResources(Me.tsBtnOpenICD, "tsBtnOpenICD")
        Me.tsBtnOpenICD.Name = "tsBtnOpenICD"
        '
        'tsSort
        '
        Me.tsSort.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMenuItemSortAscending, Me.TSMenuItemSortDescending, Me.TSMenuItemSortNone})
        Me.tsSort.Image = Global.DraraRen.My.Resources.Resources.sort
        resources.ApplyResources(Me.tsSort, "tsSort")
        Me.tsSort.Name = "tsSort"
        '
        'TSMenuItemSortAscending
        '
        Me.TSMenuItemSortAscending.Image = Global.DraraRen.My.Resources.Resources.sort_ascending
        Me.TSMenuItemSortAscending.Name = "TSMenuItemSortAscending"
        resources.ApplyResources(Me.TSMenuItemSortAscending, "TSMenuItemSortAscending")
        '
        'TSMenuItemSortDescending
        '
        Me.TSMenuItemSortDescending.Image = Global.DraraRen.My.Resources.Resources.sort_descending
        Me.TSMenuItemSortDescending.Name = "TSMenuItemSortDescending"
        resources.ApplyResources(Me.TSMenuItemSortDescending, "TSMenuItemSortDescending")
        '
        'TSMenuItemSortNone
        '
        Me.TSMenuItemSortNone.Name = "TSMenuItemSortNone"
        resources.ApplyResources(Me.TSMenuItemSortNone, "TSMenuItemSortNone")
        '
        'tsSearch
        '
        Me.tsSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearch.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSearchMaterial, Me.tsSearchCategories, Me.tsSearchSettings})
        Me.tsSearch.Image = Global.DraraRen.My.Resources.Resources.Search
        resources.ApplyResources(Me.tsSearch, "tsSearch")
        Me.tsSearch.Name = "tsSearch"
        '
        'tsSearchMaterial
        '
        Me.tsSearchMaterial.Image = Global.DraraRen.My.Resources.Resources.Material
        Me.tsSearchMaterial.Name = "tsSearchMaterial"
        resources.ApplyResources(Me.tsSearchMaterial, "tsSearchMaterial")
        '
        'tsSearchCategories
        '
        Me.tsSearchCategories.Image = Global.DraraRen.My.Resources.Resources.Category
        Me.tsSearchCategories.Name = "tsSearchCategories"
        resources.ApplyResources(Me.tsSearchCategories, "tsSearchCategories")
        '
        'tsSearchSettings
        '
        Me.tsSearchSettings.Image = Global.DraraRen.My.Resources.Resources.settings
        Me.tsSearchSettings.Name = "tsSearchSettings"
        resources.ApplyResources(Me.tsSearchSettings, "tsSearchSettings")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.BomToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSelection, Me.MenuUpdateTreeview, Me.MenuZoomOnSelectedItem, Me.MenuSuppressManager, Me.MenuSuppressSelection, Me.MenuUnsuppressSelection, Me.MenuCreateConfiguration, Me.MenuReplaceText})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        resources.ApplyResources(Me.OptionsToolStripMenuItem, "OptionsToolStripMenuItem")
        '
        'MenuSelection
        '
        Me.MenuSelection.Image = Global.DraraRen.My.Resources.Resources._Select
        Me.MenuSelection.Name = "MenuSelection"
        resources.ApplyResources(Me.MenuSelection, "MenuSelection")
        '
        'MenuUpdateTreeview
        '
        Me.MenuUpdateTreeview.Image = Global.DraraRen.My.Resources.Resources.UpdateTree
        Me.MenuUpdateTreeview.Name = "MenuUpdateTreeview"
        resources.ApplyResources(Me.MenuUpdateTreeview, "MenuUpdateTreeview")
        '
        'MenuZoomOnSelectedItem
        '
        Me.MenuZoomOnSelectedItem.Image = Global.DraraRen.My.Resources.Resources.ZoomOnSelection
        Me.MenuZoomOnSelectedItem.Name = "MenuZoomOnSelectedItem"
        resources.ApplyResources(Me.MenuZoomOnSelectedItem, "MenuZoomOnSelectedItem")
        '
        'MenuSuppressManager
        '
        Me.MenuSuppressManager.CheckOnClick = True
        Me.MenuSuppressManager.Image = Global.DraraRen.My.Resources.Resources.SuppressMgr
        Me.MenuSuppressManager.Name = "MenuSuppressManager"
        resources.ApplyResources(Me.MenuSuppressManager, "MenuSuppressManager")
        '
        'MenuSuppressSelection
        '
        Me.MenuSuppressSelection.Image = Global.DraraRen.My.Resources.Resources.SuppressSel
        Me.MenuSuppressSelection.Name = "MenuSuppressSelection"
        resources.ApplyResources(Me.MenuSuppressSelection, "MenuSuppressSelection")
        '
        'MenuUnsuppressSelection
        '
        Me.MenuUnsuppressSelection.Image = Global.DraraRen.My.Resources.Resources.UnsuppressSel
        Me.MenuUnsuppressSelection.Name = "MenuUnsuppressSelection"
        resources.ApplyResources(Me.MenuUnsuppressSelection, "MenuUnsuppressSelection")
        '
        'MenuCreateConfiguration
        '
        resources.ApplyResources(Me.MenuCreateConfiguration, "MenuCreateConfiguration")
        Me.MenuCreateConfiguration.Image = Global.DraraRen.My.Resources.Resources.Config1
        Me.MenuCreateConfiguration.Name = "MenuCreateConfiguration"
        '
        'MenuReplaceText
        '
        Me.MenuReplaceText.Image = Global.DraraRen.My.Resources.Resources.RelaceText
        Me.MenuReplaceText.Name = "MenuReplaceText"
        resources.ApplyResources(Me.MenuReplaceText, "MenuReplaceText")
        '
        'BomToolStripMenuItem
        '
        Me.BomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuBOMOptionsDlg, Me.MenuBOMConfig, Me.MenuBOMCreate})
        Me.BomToolStripMenuItem.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.BomToolStripMenuItem.Name = "BomToolStripMenuItem"
        resources.ApplyResources(Me.BomToolStripMenuItem, "BomToolStripMenuItem")
        '
        'MenuBOMOptionsDlg
        '
        Me.MenuBOMOptionsDlg.Image = Global.DraraRen.My.Resources.Resources.BOMOption1
        Me.MenuBOMOptionsDlg.Name = "MenuBOMOptionsDlg"
        resources.ApplyResources(Me.MenuBOMOptionsDlg, "MenuBOMOptionsDlg")
        '
        'MenuBOMConfig
        '
        Me.MenuBOMConfig.Image = Global.DraraRen.My.Resources.Resources.BOMConfig
        Me.MenuBOMConfig.Name = "MenuBOMConfig"
        resources.ApplyResources(Me.MenuBOMConfig, "MenuBOMConfig")
        '
        'MenuBOMCreate
        '
        Me.MenuBOMCreate.Image = Global.DraraRen.My.Resources.Resources.BOMTab
        Me.MenuBOMCreate.Name = "MenuBOMCreate"
        resources.ApplyResources(Me.MenuBOMCreate, "MenuBOMCreate")
        '
        'btnInfo
        '
        resources.ApplyResources(Me.btnInfo, "btnInfo")
        Me.btnInfo.Image = Global.DraraRen.My.Resources.Resources.info_16
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'TabProperties
        '
        Me.TabProperties.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.TabProperties.Controls.Add(Me.UltraTabPageControl4)
        Me.TabProperties.Controls.Add(Me.UltraTabPageControl5)
        Me.TabProperties.Controls.Add(Me.UltraTabPageControl6)
        Me.TabProperties.Controls.Add(Me.UltraTabPageControl7)
        Me.TabProperties.Controls.Add(Me.UltraTabPageControl8)
        Me.TabProperties.Controls.Add(Me.UltraTabPageControl12)
        resources.ApplyResources(Me.TabProperties, "TabProperties")
        Me.TabProperties.MinTabWidth = 70
        Me.TabProperties.Name = "TabProperties"
        Me.TabProperties.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Appearance2.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        UltraTab5.ClientAreaAppearance = Appearance2
        UltraTab5.TabPage = Me.UltraTabPageControl4
        resources.ApplyResources(UltraTab5, "UltraTab5")
        UltraTab5.ForceApplyResources = ""
        Appearance3.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        UltraTab6.ClientAreaAppearance = Appearance3
        UltraTab6.TabPage = Me.UltraTabPageControl5
        resources.ApplyResources(UltraTab6, "UltraTab6")
        UltraTab6.Visible = False
        UltraTab6.ForceApplyResources = ""
        Appearance4.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        UltraTab7.ClientAreaAppearance = Appearance4
        UltraTab7.TabPage = Me.UltraTabPageControl6
        resources.ApplyResources(UltraTab7, "UltraTab7")
        UltraTab7.Visible = False
        UltraTab7.ForceApplyResources = ""
        Appearance5.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        UltraTab8.ClientAreaAppearance = Appearance5
        UltraTab8.TabPage = Me.UltraTabPageControl7
        resources.ApplyResources(UltraTab8, "UltraTab8")
        UltraTab8.Visible = False
        UltraTab8.ForceApplyResources = ""
        Appearance7.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        UltraTab9.ClientAreaAppearance = Appearance7
        UltraTab9.TabPage = Me.UltraTabPageControl8
        resources.ApplyResources(UltraTab9, "UltraTab9")
        UltraTab9.ForceApplyResources = ""
        Appearance8.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        UltraTab10.ClientAreaAppearance = Appearance8
        UltraTab10.TabPage = Me.UltraTabPageControl12
        resources.ApplyResources(UltraTab10, "UltraTab10")
        UltraTab10.ForceApplyResources = ""
        Me.TabProperties.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab5, UltraTab6, UltraTab7, UltraTab8, UltraTab9, UltraTab10})
        '
        'UltraTabSharedControlsPage2
        '
        resources.ApplyResources(Me.UltraTabSharedControlsPage2, "UltraTabSharedControlsPage2")
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        '
        'TabBOM
        '
        resources.ApplyResources(Me.TabBOM, "TabBOM")
        Appearance9.Image = Global.DraraRen.My.Resources.Resources.TabNotSel
        Me.TabBOM.Appearance = Appearance9
        Me.TabBOM.Controls.Add(Me.UltraTabSharedControlsPage3)
        Me.TabBOM.Name = "TabBOM"
        Me.TabBOM.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.ToolStripBOMGrid})
        Me.TabBOM.SharedControlsPage = Me.UltraTabSharedControlsPage3
        Me.TabBOM.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.RightTop
        '
        'UltraTabSharedControlsPage3
        '
        Me.UltraTabSharedControlsPage3.Controls.Add(Me.ToolStripBOMGrid)
        resources.ApplyResources(Me.UltraTabSharedControlsPage3, "UltraTabSharedControlsPage3")
        Me.UltraTabSharedControlsPage3.Name = "UltraTabSharedControlsPage3"
        '
        'ToolStripBOMGrid
        '
        Me.ToolStripBOMGrid.AllowMerge = False
        Me.ToolStripBOMGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnUpdateBOM, Me.ToolStripSeparator16, Me.tsBtnExport, Me.tsBtnPreviewPrint, Me.tsBtnPrint, Me.tsBtnClose, Me.ToolStripSeparator10, Me.tsBtnExportToTrend, Me.tsAutoResizeGridColumn, Me.tsBtnAutoResizeColumns, Me.tsBtnSaveColumnLayout, Me.tsBtnRestoreColumnLayout, Me.ToolStripSeparator15, Me.tsBtnPopulateChildernCustoms, Me.tsbtnClearChildrenCustoms, Me.tsSepPopulateChildrend, Me.tsBtnSelectCells})
        resources.ApplyResources(Me.ToolStripBOMGrid, "ToolStripBOMGrid")
        Me.ToolStripBOMGrid.Name = "ToolStripBOMGrid"
        '
        'tsBtnUpdateBOM
        '
        Me.tsBtnUpdateBOM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnUpdateBOM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateBOMItem, Me.ImportBOMFromExcel})
        Me.tsBtnUpdateBOM.Image = Global.DraraRen.My.Resources.Resources.BOMTab
        resources.ApplyResources(Me.tsBtnUpdateBOM, "tsBtnUpdateBOM")
        Me.tsBtnUpdateBOM.Name = "tsBtnUpdateBOM"
        '
        'UpdateBOMItem
        '
        Me.UpdateBOMItem.Image = Global.DraraRen.My.Resources.Resources.BOMTab
        Me.UpdateBOMItem.Name = "UpdateBOMItem"
        resources.ApplyResources(Me.UpdateBOMItem, "UpdateBOMItem")
        '
        'ImportBOMFromExcel
        '
        Me.ImportBOMFromExcel.Image = Global.DraraRen.My.Resources.Resources.tb04_excel
        Me.ImportBOMFromExcel.Name = "ImportBOMFromExcel"
        resources.ApplyResources(Me.ImportBOMFromExcel, "ImportBOMFromExcel")
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'tsBtnExport
        '
        Me.tsBtnExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExportToMSExcel, Me.tsExportAllToMSExcel, Me.tsExportToPDF, Me.tsExportToXPS, Me.tsExportToWord, Me.tsExportToCSV, Me.tsExportToDWG, Me.tsOpenAutoExportedBOM})
        resources.ApplyResources(Me.tsBtnExport, "tsBtnExport")
        Me.tsBtnExport.Name = "tsBtnExport"
        '
        'tsExportToMSExcel
        '
        resources.ApplyResources(Me.tsExportToMSExcel, "tsExportToMSExcel")
        Me.tsExportToMSExcel.Name = "tsExportToMSExcel"
        '
        'tsExportAllToMSExcel
        '
        Me.tsExportAllToMSExcel.Image = Global.DraraRen.My.Resources.Resources.tb04_excel
        Me.tsExportAllToMSExcel.Name = "tsExportAllToMSExcel"
        resources.ApplyResources(Me.tsExportAllToMSExcel, "tsExportAllToMSExcel")
        '
        'tsExportToPDF
        '
        resources.ApplyResources(Me.tsExportToPDF, "tsExportToPDF")
        Me.tsExportToPDF.Name = "tsExportToPDF"
        '
        'tsExportToXPS
        '
        resources.ApplyResources(Me.tsExportToXPS, "tsExportToXPS")
        Me.tsExportToXPS.Name = "tsExportToXPS"
        '
        'tsExportToWord
        '
        resources.ApplyResources(Me.tsExportToWord, "tsExportToWord")
        Me.tsExportToWord.Name = "tsExportToWord"
        '
        'tsExportToCSV
        '
        resources.ApplyResources(Me.tsExportToCSV, "tsExportToCSV")
        Me.tsExportToCSV.Name = "tsExportToCSV"
        '
        'tsExportToDWG
        '
        Me.tsExportToDWG.Image = Global.DraraRen.My.Resources.Resources.file_extension_dwg
        Me.tsExportToDWG.Name = "tsExportToDWG"
        resources.ApplyResources(Me.tsExportToDWG, "tsExportToDWG")
        '
        'tsOpenAutoExportedBOM
        '
        Me.tsOpenAutoExportedBOM.Checked = True
        Me.tsOpenAutoExportedBOM.CheckOnClick = True
        Me.tsOpenAutoExportedBOM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsOpenAutoExportedBOM.Image = Global.DraraRen.My.Resources.Resources.EditExportedBOM
        Me.tsOpenAutoExportedBOM.Name = "tsOpenAutoExportedBOM"
        resources.ApplyResources(Me.tsOpenAutoExportedBOM, "tsOpenAutoExportedBOM")
        '
        'tsBtnPreviewPrint
        '
        Me.tsBtnPreviewPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnPreviewPrint, "tsBtnPreviewPrint")
        Me.tsBtnPreviewPrint.Name = "tsBtnPreviewPrint"
        '
        'tsBtnPrint
        '
        Me.tsBtnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnPrint, "tsBtnPrint")
        Me.tsBtnPrint.Name = "tsBtnPrint"
        '
        'tsBtnClose
        '
        Me.tsBtnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnClose, "tsBtnClose")
        Me.tsBtnClose.Name = "tsBtnClose"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'tsBtnExportToTrend
        '
        Me.tsBtnExportToTrend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnExportToTrend, "tsBtnExportToTrend")
        Me.tsBtnExportToTrend.Name = "tsBtnExportToTrend"
        '
        'tsAutoResizeGridColumn
        '
        Me.tsAutoResizeGridColumn.BackColor = System.Drawing.Color.Transparent
        Me.tsAutoResizeGridColumn.Checked = True
        Me.tsAutoResizeGridColumn.CheckOnClick = True
        Me.tsAutoResizeGridColumn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsAutoResizeGridColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsAutoResizeGridColumn.Image = Global.DraraRen.My.Resources.Resources.AutoResizeBOM
        resources.ApplyResources(Me.tsAutoResizeGridColumn, "tsAutoResizeGridColumn")
        Me.tsAutoResizeGridColumn.Name = "tsAutoResizeGridColumn"
        '
        'tsBtnAutoResizeColumns
        '
        Me.tsBtnAutoResizeColumns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnAutoResizeColumns.Image = Global.DraraRen.My.Resources.Resources.ResizeAllBOM
        resources.ApplyResources(Me.tsBtnAutoResizeColumns, "tsBtnAutoResizeColumns")
        Me.tsBtnAutoResizeColumns.Name = "tsBtnAutoResizeColumns"
        '
        'tsBtnSaveColumnLayout
        '
        Me.tsBtnSaveColumnLayout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnSaveColumnLayout.Image = Global.DraraRen.My.Resources.Resources.BOMLayoutSave
        resources.ApplyResources(Me.tsBtnSaveColumnLayout, "tsBtnSaveColumnLayout")
        Me.tsBtnSaveColumnLayout.Name = "tsBtnSaveColumnLayout"
        '
        'tsBtnRestoreColumnLayout
        '
        Me.tsBtnRestoreColumnLayout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnRestoreColumnLayout, "tsBtnRestoreColumnLayout")
        Me.tsBtnRestoreColumnLayout.Image = Global.DraraRen.My.Resources.Resources.BOMLayoutRestore
        Me.tsBtnRestoreColumnLayout.Name = "tsBtnRestoreColumnLayout"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'tsBtnPopulateChildernCustoms
        '
        Me.tsBtnPopulateChildernCustoms.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnPopulateChildernCustoms.Image = Global.DraraRen.My.Resources.Resources.CutsomToChildren_add
        resources.ApplyResources(Me.tsBtnPopulateChildernCustoms, "tsBtnPopulateChildernCustoms")
        Me.tsBtnPopulateChildernCustoms.Name = "tsBtnPopulateChildernCustoms"
        '
        'tsbtnClearChildrenCustoms
        '
        Me.tsbtnClearChildrenCustoms.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnClearChildrenCustoms.Image = Global.DraraRen.My.Resources.Resources.CustomToChildren_delete
        resources.ApplyResources(Me.tsbtnClearChildrenCustoms, "tsbtnClearChildrenCustoms")
        Me.tsbtnClearChildrenCustoms.Name = "tsbtnClearChildrenCustoms"
        '
        'tsSepPopulateChildrend
        '
        Me.tsSepPopulateChildrend.Name = "tsSepPopulateChildrend"
        resources.ApplyResources(Me.tsSepPopulateChildrend, "tsSepPopulateChildrend")
        '
        'tsBtnSelectCells
        '
        Me.tsBtnSelectCells.CheckOnClick = True
        Me.tsBtnSelectCells.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnSelectCells.Image = Global.DraraRen.My.Resources.Resources.tb04b_cursor
        resources.ApplyResources(Me.tsBtnSelectCells, "tsBtnSelectCells")
        Me.tsBtnSelectCells.Name = "tsBtnSelectCells"
        '
        'TrackOpacity
        '
        Me.TrackOpacity.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.[On]
        resources.ApplyResources(Me.TrackOpacity, "TrackOpacity")
        Appearance10.BackColorAlpha = Infragistics.Win.Alpha.Transparent
        Me.TrackOpacity.Appearance = Appearance10
        Me.TrackOpacity.BackColor = System.Drawing.Color.Transparent
        Me.TrackOpacity.BackColorInternal = System.Drawing.Color.Transparent
        Me.TrackOpacity.ButtonSettings.ShowIncrementButtons = Infragistics.Win.DefaultableBoolean.[False]
        Me.TrackOpacity.ButtonSettings.ShowMinMaxButtons = Infragistics.Win.DefaultableBoolean.[True]
        Me.TrackOpacity.LargeChange = 30
        Me.TrackOpacity.MaxValue = 60
        Me.TrackOpacity.MidpointSettings.Visible = Infragistics.Win.DefaultableBoolean.[False]
        Me.TrackOpacity.Name = "TrackOpacity"
        Me.TrackOpacity.SmallChange = 10
        Me.TrackOpacity.ViewStyle = Infragistics.Win.UltraWinEditors.TrackBarViewStyle.Office2007
        '
        'UltraTabPageControl9
        '
        resources.ApplyResources(Me.UltraTabPageControl9, "UltraTabPageControl9")
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        '
        'UltraToolTipManager
        '
        Me.UltraToolTipManager.ContainingControl = Me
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
        'ImageListMaterial
        '
        Me.ImageListMaterial.ImageStream = CType(resources.GetObject("ImageListMaterial.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMaterial.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListMaterial.Images.SetKeyName(0, "Database.ico")
        Me.ImageListMaterial.Images.SetKeyName(1, "Set1.ico")
        '
        'UltraTabPageControl10
        '
        resources.ApplyResources(Me.UltraTabPageControl10, "UltraTabPageControl10")
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        '
        'UltraTabPageControl11
        '
        resources.ApplyResources(Me.UltraTabPageControl11, "UltraTabPageControl11")
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        '
        'UltraCalcManager1
        '
        Me.UltraCalcManager1.ContainingControl = Me
        '
        'UltraProgressBar
        '
        resources.ApplyResources(Me.UltraProgressBar, "UltraProgressBar")
        Me.UltraProgressBar.Name = "UltraProgressBar"
        Me.UltraProgressBar.Step = 1
        '
        'LabelLicenseExpired
        '
        resources.ApplyResources(Me.LabelLicenseExpired, "LabelLicenseExpired")
        Me.LabelLicenseExpired.Image = Global.DraraRen.My.Resources.Resources._error
        Me.LabelLicenseExpired.Name = "LabelLicenseExpired"
        '
        'dlgPROActiveMgr
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelLicenseExpired)
        Me.Controls.Add(Me.UltraProgressBar)
        Me.Controls.Add(Me.TrackOpacity)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.MaximizeBox = False
        Me.Name = "dlgPROActiveMgr"
        CType(Me.TreeColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.TreeScene, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.TreeByType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        Me.SplitContainerBOM.Panel1.ResumeLayout(False)
        Me.SplitContainerBOM.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerBOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBOM.ResumeLayout(False)
        CType(Me.TreeBOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeNotInBOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl13.ResumeLayout(False)
        CType(Me.TreeSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl4.PerformLayout()
        CType(Me.GridSceneProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPreviewScene, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSceneInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.txtColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPreviewElm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridBOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ToolStripNaming.ResumeLayout(False)
        Me.ToolStripNaming.PerformLayout()
        Me.ToolStripBOM.ResumeLayout(False)
        Me.ToolStripBOM.PerformLayout()
        Me.TabCustomAndRevision.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.GridCustomData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        CType(Me.TabRevision, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabRevision.ResumeLayout(False)
        Me.UltraTabSharedControlsPage4.ResumeLayout(False)
        Me.UltraTabSharedControlsPage4.PerformLayout()
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripRevision.ResumeLayout(False)
        Me.ToolStripRevision.PerformLayout()
        CType(Me.GridElementInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl6.PerformLayout()
        CType(Me.GridExtLinkProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        CType(Me.PicPreviewExtLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridExtLinkInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.UltraTabPageControl7.PerformLayout()
        CType(Me.PicMirrored, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl9.ResumeLayout(False)
        CType(Me.GridGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridCOG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSizeBoxPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl7.ResumeLayout(False)
        Me.TabControl6.ResumeLayout(False)
        Me.TabControl5.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.UltraTabPageControl12.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStripSearchOptions.ResumeLayout(False)
        Me.ToolStripSearchOptions.PerformLayout()
        Me.TabControl8.ResumeLayout(False)
        CType(Me.GridSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel1.PerformLayout()
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.TabTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTree.ResumeLayout(False)
        Me.PanelBOMManagement.ResumeLayout(False)
        Me.ToolStripBOMgr.ResumeLayout(False)
        Me.ToolStripBOMgr.PerformLayout()
        Me.ToolStripTree.ResumeLayout(False)
        Me.ToolStripTree.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.TabProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabProperties.ResumeLayout(False)
        CType(Me.TabBOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabBOM.ResumeLayout(False)
        Me.UltraTabSharedControlsPage3.ResumeLayout(False)
        Me.UltraTabSharedControlsPage3.PerformLayout()
        Me.ToolStripBOMGrid.ResumeLayout(False)
        Me.ToolStripBOMGrid.PerformLayout()
        CType(Me.TrackOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.UltraCalcManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
