Partial Class dlgCutTube
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgCutTube))
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblMeasureNotFoundTee = New System.Windows.Forms.Label()
        Me.OptTee3 = New System.Windows.Forms.RadioButton()
        Me.OptTee2 = New System.Windows.Forms.RadioButton()
        Me.OptTee1 = New System.Windows.Forms.RadioButton()
        Me.ToggleAuthoredTee = New System.Windows.Forms.CheckBox()
        Me.GridDataTee = New System.Windows.Forms.DataGridView()
        Me.TabData = New System.Windows.Forms.TabControl()
        Me.TabPageBOM = New System.Windows.Forms.TabPage()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtDescrTee = New System.Windows.Forms.TextBox()
        Me.txtPNTee = New System.Windows.Forms.TextBox()
        Me.ComboPartNameTee = New System.Windows.Forms.ComboBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblPN = New System.Windows.Forms.Label()
        Me.ComboPNModeTee = New System.Windows.Forms.ComboBox()
        Me.ToggleBOMTee = New System.Windows.Forms.CheckBox()
        Me.TabPageCustom = New System.Windows.Forms.TabPage()
        Me.GridCustomTee = New System.Windows.Forms.DataGridView()
        Me.ComboTypeTee = New System.Windows.Forms.ComboBox()
        Me.ComboMaterialTee = New System.Windows.Forms.ComboBox()
        Me.lblMaterial = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtDist = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblMeasureNotFoundFlange = New System.Windows.Forms.Label()
        Me.GridDataFlange = New System.Windows.Forms.DataGridView()
        Me.ToggleAuthoredFlange = New System.Windows.Forms.CheckBox()
        Me.OptFlange3 = New System.Windows.Forms.RadioButton()
        Me.OptFlange2 = New System.Windows.Forms.RadioButton()
        Me.OptFlange1 = New System.Windows.Forms.RadioButton()
        Me.ComboTypeFlange = New System.Windows.Forms.ComboBox()
        Me.ComboMaterialFlange = New System.Windows.Forms.ComboBox()
        Me.LblMaterialFlange = New System.Windows.Forms.Label()
        Me.lblTypeFlange = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescrFlange = New System.Windows.Forms.TextBox()
        Me.txtPNFlange = New System.Windows.Forms.TextBox()
        Me.ComboPartNameFlange = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboPNModeFlange = New System.Windows.Forms.ComboBox()
        Me.ToggleBOMFlange = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GridCustomFlange = New System.Windows.Forms.DataGridView()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.btnReverse = New System.Windows.Forms.Button()
        Me.ToggleAuthoredLib = New System.Windows.Forms.CheckBox()
        Me.PicPreviewLibrary = New System.Windows.Forms.PictureBox()
        Me.ToggleLinkStatus = New System.Windows.Forms.CheckBox()
        Me.ComboElement = New System.Windows.Forms.ComboBox()
        Me.dropBtnModels = New Infragistics.Win.Misc.UltraDropDownButton()
        Me.PopupContainerModels = New Infragistics.Win.Misc.UltraPopupControlContainer(Me.components)
        Me.UltraListViewModels = New Infragistics.Win.UltraWinListView.UltraListView()
        Me.ComboFolder = New System.Windows.Forms.ComboBox()
        Me.DropBtnFolders = New Infragistics.Win.Misc.UltraDropDownButton()
        Me.PopupContainerFolders = New Infragistics.Win.Misc.UltraPopupControlContainer(Me.components)
        Me.TreeFolders = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolView = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownView = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsListDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsListIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsListTiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDescrLib = New System.Windows.Forms.TextBox()
        Me.txtPNLib = New System.Windows.Forms.TextBox()
        Me.ComboPartNameLib = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboPNModeLib = New System.Windows.Forms.ComboBox()
        Me.ToggleBOMLib = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GridCustomLib = New System.Windows.Forms.DataGridView()
        Me.ToggleConnectPoints = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnTriBall = New System.Windows.Forms.Button()
        Me.GridParams = New System.Windows.Forms.DataGridView()
        Me.TabElements = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.ToggleOnlyCut = New System.Windows.Forms.CheckBox()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.GridDataTee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabData.SuspendLayout()
        Me.TabPageBOM.SuspendLayout()
        Me.TabPageCustom.SuspendLayout()
        CType(Me.GridCustomTee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.GridDataFlange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.GridCustomFlange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.PicPreviewLibrary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraListViewModels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolView.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.GridCustomLib, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridParams, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabElements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabElements.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        resources.ApplyResources(Me.UltraTabPageControl1, "UltraTabPageControl1")
        Me.UltraTabPageControl1.Controls.Add(Me.lblMeasureNotFoundTee)
        Me.UltraTabPageControl1.Controls.Add(Me.OptTee3)
        Me.UltraTabPageControl1.Controls.Add(Me.OptTee2)
        Me.UltraTabPageControl1.Controls.Add(Me.OptTee1)
        Me.UltraTabPageControl1.Controls.Add(Me.ToggleAuthoredTee)
        Me.UltraTabPageControl1.Controls.Add(Me.GridDataTee)
        Me.UltraTabPageControl1.Controls.Add(Me.TabData)
        Me.UltraTabPageControl1.Controls.Add(Me.ComboTypeTee)
        Me.UltraTabPageControl1.Controls.Add(Me.ComboMaterialTee)
        Me.UltraTabPageControl1.Controls.Add(Me.lblMaterial)
        Me.UltraTabPageControl1.Controls.Add(Me.lblType)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        '
        'lblMeasureNotFoundTee
        '
        resources.ApplyResources(Me.lblMeasureNotFoundTee, "lblMeasureNotFoundTee")
        Me.lblMeasureNotFoundTee.Name = "lblMeasureNotFoundTee"
        '
        'OptTee3
        '
        resources.ApplyResources(Me.OptTee3, "OptTee3")
        Me.OptTee3.FlatAppearance.BorderSize = 0
        Me.OptTee3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.OptTee3.Image = My.Resources.Resources.IpMech_05
        Me.OptTee3.Name = "OptTee3"
        Me.OptTee3.UseVisualStyleBackColor = True
        '
        'OptTee2
        '
        resources.ApplyResources(Me.OptTee2, "OptTee2")
        Me.OptTee2.FlatAppearance.BorderSize = 0
        Me.OptTee2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.OptTee2.Image = My.Resources.Resources.TeeR
        Me.OptTee2.Name = "OptTee2"
        Me.OptTee2.UseVisualStyleBackColor = True
        '
        'OptTee1
        '
        resources.ApplyResources(Me.OptTee1, "OptTee1")
        Me.OptTee1.FlatAppearance.BorderSize = 0
        Me.OptTee1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.OptTee1.Image = My.Resources.Resources.Tee
        Me.OptTee1.Name = "OptTee1"
        Me.OptTee1.UseVisualStyleBackColor = True
        '
        'ToggleAuthoredTee
        '
        resources.ApplyResources(Me.ToggleAuthoredTee, "ToggleAuthoredTee")
        Me.ToggleAuthoredTee.BackColor = System.Drawing.Color.Transparent
        Me.ToggleAuthoredTee.Checked = True
        Me.ToggleAuthoredTee.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToggleAuthoredTee.Name = "ToggleAuthoredTee"
        Me.ToggleAuthoredTee.UseVisualStyleBackColor = False
        '
        'GridDataTee
        '
        resources.ApplyResources(Me.GridDataTee, "GridDataTee")
        Me.GridDataTee.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridDataTee.Name = "GridDataTee"
        '
        'TabData
        '
        resources.ApplyResources(Me.TabData, "TabData")
        Me.TabData.Controls.Add(Me.TabPageBOM)
        Me.TabData.Controls.Add(Me.TabPageCustom)
        Me.TabData.Name = "TabData"
        Me.TabData.SelectedIndex = 0
        '
        'TabPageBOM
        '
        resources.ApplyResources(Me.TabPageBOM, "TabPageBOM")
        Me.TabPageBOM.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPageBOM.Controls.Add(Me.Label35)
        Me.TabPageBOM.Controls.Add(Me.txtDescrTee)
        Me.TabPageBOM.Controls.Add(Me.txtPNTee)
        Me.TabPageBOM.Controls.Add(Me.ComboPartNameTee)
        Me.TabPageBOM.Controls.Add(Me.lblDescription)
        Me.TabPageBOM.Controls.Add(Me.lblPN)
        Me.TabPageBOM.Controls.Add(Me.ComboPNModeTee)
        Me.TabPageBOM.Controls.Add(Me.ToggleBOMTee)
        Me.TabPageBOM.Name = "TabPageBOM"
        Me.TabPageBOM.UseVisualStyleBackColor = True
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Name = "Label35"
        '
        'txtDescrTee
        '
        resources.ApplyResources(Me.txtDescrTee, "txtDescrTee")
        Me.txtDescrTee.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDescrTee.Name = "txtDescrTee"
        '
        'txtPNTee
        '
        resources.ApplyResources(Me.txtPNTee, "txtPNTee")
        Me.txtPNTee.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPNTee.Name = "txtPNTee"
        '
        'ComboPartNameTee
        '
        resources.ApplyResources(Me.ComboPartNameTee, "ComboPartNameTee")
        Me.ComboPartNameTee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPartNameTee.DropDownWidth = 250
        Me.ComboPartNameTee.FormattingEnabled = True
        Me.ComboPartNameTee.Items.AddRange(New Object() {resources.GetString("ComboPartNameTee.Items"), resources.GetString("ComboPartNameTee.Items1"), resources.GetString("ComboPartNameTee.Items2")})
        Me.ComboPartNameTee.Name = "ComboPartNameTee"
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Name = "lblDescription"
        '
        'lblPN
        '
        resources.ApplyResources(Me.lblPN, "lblPN")
        Me.lblPN.BackColor = System.Drawing.Color.Transparent
        Me.lblPN.Name = "lblPN"
        '
        'ComboPNModeTee
        '
        resources.ApplyResources(Me.ComboPNModeTee, "ComboPNModeTee")
        Me.ComboPNModeTee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPNModeTee.DropDownWidth = 180
        Me.ComboPNModeTee.FormattingEnabled = True
        Me.ComboPNModeTee.Name = "ComboPNModeTee"
        '
        'ToggleBOMTee
        '
        resources.ApplyResources(Me.ToggleBOMTee, "ToggleBOMTee")
        Me.ToggleBOMTee.BackColor = System.Drawing.Color.Transparent
        Me.ToggleBOMTee.Name = "ToggleBOMTee"
        Me.ToggleBOMTee.UseVisualStyleBackColor = False
        '
        'TabPageCustom
        '
        resources.ApplyResources(Me.TabPageCustom, "TabPageCustom")
        Me.TabPageCustom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPageCustom.Controls.Add(Me.GridCustomTee)
        Me.TabPageCustom.Name = "TabPageCustom"
        Me.TabPageCustom.UseVisualStyleBackColor = True
        '
        'GridCustomTee
        '
        resources.ApplyResources(Me.GridCustomTee, "GridCustomTee")
        Me.GridCustomTee.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCustomTee.Name = "GridCustomTee"
        '
        'ComboTypeTee
        '
        resources.ApplyResources(Me.ComboTypeTee, "ComboTypeTee")
        Me.ComboTypeTee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTypeTee.FormattingEnabled = True
        Me.ComboTypeTee.Name = "ComboTypeTee"
        '
        'ComboMaterialTee
        '
        resources.ApplyResources(Me.ComboMaterialTee, "ComboMaterialTee")
        Me.ComboMaterialTee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMaterialTee.FormattingEnabled = True
        Me.ComboMaterialTee.Name = "ComboMaterialTee"
        '
        'lblMaterial
        '
        resources.ApplyResources(Me.lblMaterial, "lblMaterial")
        Me.lblMaterial.Name = "lblMaterial"
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.Name = "lblType"
        '
        'UltraTabPageControl2
        '
        resources.ApplyResources(Me.UltraTabPageControl2, "UltraTabPageControl2")
        Me.UltraTabPageControl2.Controls.Add(Me.txtDist)
        Me.UltraTabPageControl2.Controls.Add(Me.Label7)
        Me.UltraTabPageControl2.Controls.Add(Me.lblMeasureNotFoundFlange)
        Me.UltraTabPageControl2.Controls.Add(Me.GridDataFlange)
        Me.UltraTabPageControl2.Controls.Add(Me.ToggleAuthoredFlange)
        Me.UltraTabPageControl2.Controls.Add(Me.OptFlange3)
        Me.UltraTabPageControl2.Controls.Add(Me.OptFlange2)
        Me.UltraTabPageControl2.Controls.Add(Me.OptFlange1)
        Me.UltraTabPageControl2.Controls.Add(Me.ComboTypeFlange)
        Me.UltraTabPageControl2.Controls.Add(Me.ComboMaterialFlange)
        Me.UltraTabPageControl2.Controls.Add(Me.LblMaterialFlange)
        Me.UltraTabPageControl2.Controls.Add(Me.lblTypeFlange)
        Me.UltraTabPageControl2.Controls.Add(Me.TabControl1)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        '
        'txtDist
        '
        resources.ApplyResources(Me.txtDist, "txtDist")
        Me.txtDist.Name = "txtDist"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lblMeasureNotFoundFlange
        '
        resources.ApplyResources(Me.lblMeasureNotFoundFlange, "lblMeasureNotFoundFlange")
        Me.lblMeasureNotFoundFlange.Name = "lblMeasureNotFoundFlange"
        '
        'GridDataFlange
        '
        resources.ApplyResources(Me.GridDataFlange, "GridDataFlange")
        Me.GridDataFlange.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridDataFlange.Name = "GridDataFlange"
        '
        'ToggleAuthoredFlange
        '
        resources.ApplyResources(Me.ToggleAuthoredFlange, "ToggleAuthoredFlange")
        Me.ToggleAuthoredFlange.BackColor = System.Drawing.Color.Transparent
        Me.ToggleAuthoredFlange.Checked = True
        Me.ToggleAuthoredFlange.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToggleAuthoredFlange.Name = "ToggleAuthoredFlange"
        Me.ToggleAuthoredFlange.UseVisualStyleBackColor = False
        '
        'OptFlange3
        '
        resources.ApplyResources(Me.OptFlange3, "OptFlange3")
        Me.OptFlange3.FlatAppearance.BorderSize = 0
        Me.OptFlange3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.OptFlange3.Image = My.Resources.Resources.Flange3
        Me.OptFlange3.Name = "OptFlange3"
        Me.OptFlange3.UseVisualStyleBackColor = True
        '
        'OptFlange2
        '
        resources.ApplyResources(Me.OptFlange2, "OptFlange2")
        Me.OptFlange2.FlatAppearance.BorderSize = 0
        Me.OptFlange2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.OptFlange2.Image = My.Resources.Resources.Flange2
        Me.OptFlange2.Name = "OptFlange2"
        Me.OptFlange2.UseVisualStyleBackColor = True
        '
        'OptFlange1
        '
        resources.ApplyResources(Me.OptFlange1, "OptFlange1")
        Me.OptFlange1.FlatAppearance.BorderSize = 0
        Me.OptFlange1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.OptFlange1.Image = My.Resources.Resources.Flange1
        Me.OptFlange1.Name = "OptFlange1"
        Me.OptFlange1.UseVisualStyleBackColor = True
        '
        'ComboTypeFlange
        '
        resources.ApplyResources(Me.ComboTypeFlange, "ComboTypeFlange")
        Me.ComboTypeFlange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTypeFlange.FormattingEnabled = True
        Me.ComboTypeFlange.Name = "ComboTypeFlange"
        '
        'ComboMaterialFlange
        '
        resources.ApplyResources(Me.ComboMaterialFlange, "ComboMaterialFlange")
        Me.ComboMaterialFlange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMaterialFlange.FormattingEnabled = True
        Me.ComboMaterialFlange.Name = "ComboMaterialFlange"
        '
        'LblMaterialFlange
        '
        resources.ApplyResources(Me.LblMaterialFlange, "LblMaterialFlange")
        Me.LblMaterialFlange.Name = "LblMaterialFlange"
        '
        'lblTypeFlange
        '
        resources.ApplyResources(Me.lblTypeFlange, "lblTypeFlange")
        Me.lblTypeFlange.Name = "lblTypeFlange"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtDescrFlange)
        Me.TabPage1.Controls.Add(Me.txtPNFlange)
        Me.TabPage1.Controls.Add(Me.ComboPartNameFlange)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.ComboPNModeFlange)
        Me.TabPage1.Controls.Add(Me.ToggleBOMFlange)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'txtDescrFlange
        '
        resources.ApplyResources(Me.txtDescrFlange, "txtDescrFlange")
        Me.txtDescrFlange.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDescrFlange.Name = "txtDescrFlange"
        '
        'txtPNFlange
        '
        resources.ApplyResources(Me.txtPNFlange, "txtPNFlange")
        Me.txtPNFlange.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPNFlange.Name = "txtPNFlange"
        '
        'ComboPartNameFlange
        '
        resources.ApplyResources(Me.ComboPartNameFlange, "ComboPartNameFlange")
        Me.ComboPartNameFlange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPartNameFlange.DropDownWidth = 250
        Me.ComboPartNameFlange.FormattingEnabled = True
        Me.ComboPartNameFlange.Items.AddRange(New Object() {resources.GetString("ComboPartNameFlange.Items"), resources.GetString("ComboPartNameFlange.Items1"), resources.GetString("ComboPartNameFlange.Items2")})
        Me.ComboPartNameFlange.Name = "ComboPartNameFlange"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'ComboPNModeFlange
        '
        resources.ApplyResources(Me.ComboPNModeFlange, "ComboPNModeFlange")
        Me.ComboPNModeFlange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPNModeFlange.DropDownWidth = 180
        Me.ComboPNModeFlange.FormattingEnabled = True
        Me.ComboPNModeFlange.Name = "ComboPNModeFlange"
        '
        'ToggleBOMFlange
        '
        resources.ApplyResources(Me.ToggleBOMFlange, "ToggleBOMFlange")
        Me.ToggleBOMFlange.BackColor = System.Drawing.Color.Transparent
        Me.ToggleBOMFlange.Name = "ToggleBOMFlange"
        Me.ToggleBOMFlange.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.GridCustomFlange)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GridCustomFlange
        '
        resources.ApplyResources(Me.GridCustomFlange, "GridCustomFlange")
        Me.GridCustomFlange.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCustomFlange.Name = "GridCustomFlange"
        '
        'UltraTabPageControl3
        '
        resources.ApplyResources(Me.UltraTabPageControl3, "UltraTabPageControl3")
        Me.UltraTabPageControl3.Controls.Add(Me.btnReverse)
        Me.UltraTabPageControl3.Controls.Add(Me.ToggleAuthoredLib)
        Me.UltraTabPageControl3.Controls.Add(Me.PicPreviewLibrary)
        Me.UltraTabPageControl3.Controls.Add(Me.ToggleLinkStatus)
        Me.UltraTabPageControl3.Controls.Add(Me.ComboElement)
        Me.UltraTabPageControl3.Controls.Add(Me.dropBtnModels)
        Me.UltraTabPageControl3.Controls.Add(Me.ComboFolder)
        Me.UltraTabPageControl3.Controls.Add(Me.DropBtnFolders)
        Me.UltraTabPageControl3.Controls.Add(Me.ToolView)
        Me.UltraTabPageControl3.Controls.Add(Me.TabControl2)
        Me.UltraTabPageControl3.Controls.Add(Me.UltraListViewModels)
        Me.UltraTabPageControl3.Controls.Add(Me.TreeFolders)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        '
        'btnReverse
        '
        resources.ApplyResources(Me.btnReverse, "btnReverse")
        Me.btnReverse.FlatAppearance.BorderSize = 0
        Me.btnReverse.Image = My.Resources.Resources.ribalta
        Me.btnReverse.Name = "btnReverse"
        Me.btnReverse.TabStop = False
        Me.btnReverse.UseVisualStyleBackColor = True
        '
        'ToggleAuthoredLib
        '
        resources.ApplyResources(Me.ToggleAuthoredLib, "ToggleAuthoredLib")
        Me.ToggleAuthoredLib.BackColor = System.Drawing.Color.Transparent
        Me.ToggleAuthoredLib.Checked = True
        Me.ToggleAuthoredLib.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToggleAuthoredLib.Name = "ToggleAuthoredLib"
        Me.ToggleAuthoredLib.UseVisualStyleBackColor = False
        '
        'PicPreviewLibrary
        '
        resources.ApplyResources(Me.PicPreviewLibrary, "PicPreviewLibrary")
        Me.PicPreviewLibrary.Name = "PicPreviewLibrary"
        Me.PicPreviewLibrary.TabStop = False
        '
        'ToggleLinkStatus
        '
        resources.ApplyResources(Me.ToggleLinkStatus, "ToggleLinkStatus")
        Me.ToggleLinkStatus.FlatAppearance.BorderSize = 0
        Me.ToggleLinkStatus.Name = "ToggleLinkStatus"
        Me.ToggleLinkStatus.UseVisualStyleBackColor = True
        '
        'ComboElement
        '
        resources.ApplyResources(Me.ComboElement, "ComboElement")
        Me.ComboElement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboElement.FormattingEnabled = True
        Me.ComboElement.Name = "ComboElement"
        '
        'dropBtnModels
        '
        resources.ApplyResources(Me.dropBtnModels, "dropBtnModels")
        Me.dropBtnModels.ImageSize = New System.Drawing.Size(0, 0)
        Me.dropBtnModels.Name = "dropBtnModels"
        Me.dropBtnModels.PopupItemKey = "UltraListViewModels"
        Me.dropBtnModels.PopupItemProvider = Me.PopupContainerModels
        Me.dropBtnModels.Tag = "1"
        '
        'PopupContainerModels
        '
        Me.PopupContainerModels.DropDownResizeHandleStyle = Infragistics.Win.DropDownResizeHandleStyle.VerticalResize
        Me.PopupContainerModels.PopupControl = Me.UltraListViewModels
        '
        'UltraListViewModels
        '
        resources.ApplyResources(Me.UltraListViewModels, "UltraListViewModels")
        Appearance13.ForegroundAlpha = Infragistics.Win.Alpha.Opaque
        resources.ApplyResources(Appearance13, "Appearance1")
        Me.UltraListViewModels.Appearance = Appearance13
        Me.UltraListViewModels.ItemSettings.HideSelection = False
        Me.UltraListViewModels.ItemSettings.HotTracking = True
        Appearance1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Appearance1, "Appearance2")
        Me.UltraListViewModels.ItemSettings.SelectedAppearance = Appearance1
        Me.UltraListViewModels.ItemSettings.SelectionType = Infragistics.Win.UltraWinListView.SelectionType.[Single]
        Me.UltraListViewModels.Name = "UltraListViewModels"
        Me.UltraListViewModels.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Thumbnails
        Me.UltraListViewModels.ViewSettingsIcons.ImageSize = New System.Drawing.Size(0, 0)
        Me.UltraListViewModels.ViewSettingsIcons.ItemSize = New System.Drawing.Size(240, 240)
        Me.UltraListViewModels.ViewSettingsIcons.Spacing = New System.Drawing.Size(1, 1)
        Me.UltraListViewModels.ViewSettingsThumbnails.ImageSize = New System.Drawing.Size(65, 43)
        Me.UltraListViewModels.ViewSettingsThumbnails.Spacing = New System.Drawing.Size(1, 1)
        '
        'ComboFolder
        '
        resources.ApplyResources(Me.ComboFolder, "ComboFolder")
        Me.ComboFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFolder.FormattingEnabled = True
        Me.ComboFolder.Name = "ComboFolder"
        '
        'DropBtnFolders
        '
        resources.ApplyResources(Me.DropBtnFolders, "DropBtnFolders")
        Me.DropBtnFolders.ImageSize = New System.Drawing.Size(0, 0)
        Me.DropBtnFolders.Name = "DropBtnFolders"
        Me.DropBtnFolders.PopupItemKey = "TreeFolders"
        Me.DropBtnFolders.PopupItemProvider = Me.PopupContainerFolders
        Me.DropBtnFolders.Tag = "1"
        '
        'PopupContainerFolders
        '
        Me.PopupContainerFolders.DropDownResizeHandleStyle = Infragistics.Win.DropDownResizeHandleStyle.VerticalResize
        Me.PopupContainerFolders.PopupControl = Me.TreeFolders
        Me.PopupContainerFolders.PreferredDropDownSize = New System.Drawing.Size(200, 250)
        '
        'TreeFolders
        '
        resources.ApplyResources(Me.TreeFolders, "TreeFolders")
        Me.TreeFolders.HideSelection = False
        Me.TreeFolders.ImageList = Me.ImageListTree
        Me.TreeFolders.Name = "TreeFolders"
        Override1.ShowExpansionIndicator = Infragistics.Win.UltraWinTree.ShowExpansionIndicator.CheckOnDisplay
        Me.TreeFolders.Override = Override1
        Me.TreeFolders.ShowLines = False
        '
        'ImageListTree
        '
        Me.ImageListTree.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        resources.ApplyResources(Me.ImageListTree, "ImageListTree")
        Me.ImageListTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolView
        '
        resources.ApplyResources(Me.ToolView, "ToolView")
        Me.ToolView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownView})
        Me.ToolView.Name = "ToolView"
        Me.ToolView.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripDropDownView
        '
        resources.ApplyResources(Me.ToolStripDropDownView, "ToolStripDropDownView")
        Me.ToolStripDropDownView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsListDetails, Me.tsListIcons, Me.tsListTiles})
        Me.ToolStripDropDownView.Image = My.Resources.Resources.attributes_display
        Me.ToolStripDropDownView.Name = "ToolStripDropDownView"
        '
        'tsListDetails
        '
        resources.ApplyResources(Me.tsListDetails, "tsListDetails")
        Me.tsListDetails.Image = My.Resources.Resources.application_view_detail
        Me.tsListDetails.Name = "tsListDetails"
        '
        'tsListIcons
        '
        resources.ApplyResources(Me.tsListIcons, "tsListIcons")
        Me.tsListIcons.Image = My.Resources.Resources.application_view_icons
        Me.tsListIcons.Name = "tsListIcons"
        '
        'tsListTiles
        '
        resources.ApplyResources(Me.tsListTiles, "tsListTiles")
        Me.tsListTiles.Image = My.Resources.Resources.application_view_tile
        Me.tsListTiles.Name = "tsListTiles"
        '
        'TabControl2
        '
        resources.ApplyResources(Me.TabControl2, "TabControl2")
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.txtDescrLib)
        Me.TabPage3.Controls.Add(Me.txtPNLib)
        Me.TabPage3.Controls.Add(Me.ComboPartNameLib)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.ComboPNModeLib)
        Me.TabPage3.Controls.Add(Me.ToggleBOMLib)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'txtDescrLib
        '
        resources.ApplyResources(Me.txtDescrLib, "txtDescrLib")
        Me.txtDescrLib.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDescrLib.Name = "txtDescrLib"
        '
        'txtPNLib
        '
        resources.ApplyResources(Me.txtPNLib, "txtPNLib")
        Me.txtPNLib.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPNLib.Name = "txtPNLib"
        '
        'ComboPartNameLib
        '
        resources.ApplyResources(Me.ComboPartNameLib, "ComboPartNameLib")
        Me.ComboPartNameLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPartNameLib.DropDownWidth = 250
        Me.ComboPartNameLib.FormattingEnabled = True
        Me.ComboPartNameLib.Items.AddRange(New Object() {resources.GetString("ComboPartNameLib.Items"), resources.GetString("ComboPartNameLib.Items1"), resources.GetString("ComboPartNameLib.Items2")})
        Me.ComboPartNameLib.Name = "ComboPartNameLib"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'ComboPNModeLib
        '
        resources.ApplyResources(Me.ComboPNModeLib, "ComboPNModeLib")
        Me.ComboPNModeLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPNModeLib.DropDownWidth = 180
        Me.ComboPNModeLib.FormattingEnabled = True
        Me.ComboPNModeLib.Name = "ComboPNModeLib"
        '
        'ToggleBOMLib
        '
        resources.ApplyResources(Me.ToggleBOMLib, "ToggleBOMLib")
        Me.ToggleBOMLib.BackColor = System.Drawing.Color.Transparent
        Me.ToggleBOMLib.Name = "ToggleBOMLib"
        Me.ToggleBOMLib.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage4.Controls.Add(Me.GridCustomLib)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GridCustomLib
        '
        resources.ApplyResources(Me.GridCustomLib, "GridCustomLib")
        Me.GridCustomLib.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCustomLib.Name = "GridCustomLib"
        '
        'ToggleConnectPoints
        '
        resources.ApplyResources(Me.ToggleConnectPoints, "ToggleConnectPoints")
        Me.ToggleConnectPoints.BackColor = System.Drawing.Color.Transparent
        Me.ToggleConnectPoints.Checked = True
        Me.ToggleConnectPoints.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToggleConnectPoints.Name = "ToggleConnectPoints"
        Me.ToggleConnectPoints.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.Image = My.Resources.Resources.IpMech_05
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabStop = False
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.FlatAppearance.BorderSize = 0
        Me.btnApply.Image = My.Resources.Resources.IpMech_03
        Me.btnApply.Name = "btnApply"
        Me.btnApply.TabStop = False
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.FlatAppearance.BorderSize = 0
        Me.btnOK.Image = My.Resources.Resources.IpMech_04
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabStop = False
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnTriBall
        '
        resources.ApplyResources(Me.btnTriBall, "btnTriBall")
        Me.btnTriBall.FlatAppearance.BorderSize = 0
        Me.btnTriBall.Image = My.Resources.Resources.IpMech_02
        Me.btnTriBall.Name = "btnTriBall"
        Me.btnTriBall.TabStop = False
        Me.btnTriBall.UseVisualStyleBackColor = True
        '
        'GridParams
        '
        resources.ApplyResources(Me.GridParams, "GridParams")
        Me.GridParams.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridParams.Name = "GridParams"
        '
        'TabElements
        '
        resources.ApplyResources(Me.TabElements, "TabElements")
        resources.ApplyResources(Appearance14, "Appearance3")
        Appearance14.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.TabElements.ClientAreaAppearance = Appearance14
        Me.TabElements.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabElements.Controls.Add(Me.UltraTabPageControl1)
        Me.TabElements.Controls.Add(Me.UltraTabPageControl2)
        Me.TabElements.Controls.Add(Me.UltraTabPageControl3)
        Me.TabElements.Name = "TabElements"
        Me.TabElements.SharedControlsPage = Me.UltraTabSharedControlsPage1
        UltraTab3.TabPage = Me.UltraTabPageControl1
        resources.ApplyResources(UltraTab3, "UltraTab3")
        UltraTab3.ForceApplyResources = ""
        UltraTab4.TabPage = Me.UltraTabPageControl2
        resources.ApplyResources(UltraTab4, "UltraTab4")
        UltraTab4.ForceApplyResources = ""
        UltraTab1.TabPage = Me.UltraTabPageControl3
        resources.ApplyResources(UltraTab1, "UltraTab1")
        UltraTab1.ForceApplyResources = ""
        Me.TabElements.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab3, UltraTab4, UltraTab1})
        '
        'UltraTabSharedControlsPage1
        '
        resources.ApplyResources(Me.UltraTabSharedControlsPage1, "UltraTabSharedControlsPage1")
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'ToggleOnlyCut
        '
        resources.ApplyResources(Me.ToggleOnlyCut, "ToggleOnlyCut")
        Me.ToggleOnlyCut.Name = "ToggleOnlyCut"
        Me.ToggleOnlyCut.UseVisualStyleBackColor = True
        '
        'dlgCutTube
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToggleOnlyCut)
        Me.Controls.Add(Me.GridParams)
        Me.Controls.Add(Me.TabElements)
        Me.Controls.Add(Me.btnTriBall)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ToggleConnectPoints)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCutTube"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.GridDataTee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabData.ResumeLayout(False)
        Me.TabPageBOM.ResumeLayout(False)
        Me.TabPageBOM.PerformLayout()
        Me.TabPageCustom.ResumeLayout(False)
        CType(Me.GridCustomTee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.GridDataFlange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.GridCustomFlange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        CType(Me.PicPreviewLibrary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraListViewModels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeFolders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolView.ResumeLayout(False)
        Me.ToolView.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.GridCustomLib, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridParams, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabElements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabElements.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
