<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSettings
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgSettings))
        Dim UltraToolTipInfo12 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo13 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo(resources.GetString("ToggleCountEmptyPN.UltraToolTip"), Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo14 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Use the Quantity number defined in the Assembly as multiplier during the count o" & _
                "f the children parts.", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo15 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Nimmt abgewickelte Blechbauteile in die Stückliste auf (diese werden sonst nicht a" & _
                "ufgenommen).", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo16 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo(" Will include unfolded sheet metal parts that normally are not included in the BO" & _
                "M.", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo17 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo10 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, "Włącz połączone aplikacje po eksporcie Listy Części", Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo9 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Resize automatically all the BOM Columns when the dialog has resized", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo11 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, "Run the associated application after exporting of BOM", Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo8 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Will only show information from assemblies and parts in the top level " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of the scene browser tree or directly under the selected assembly", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo7 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo6 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo5 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo4 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo3 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo2 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Active BOM Configuration", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo1 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Active Category Setting", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.[Default])
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboIPROCodeGenStartup = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSetCategories = New System.Windows.Forms.Button
        Me.ColorPickerAlternateRow = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToggleCompactLayoutForStructuredBOM = New System.Windows.Forms.CheckBox
        Me.ToggleCountEmptyPN = New System.Windows.Forms.CheckBox
        Me.ToggleMultiplyForAssembly = New System.Windows.Forms.CheckBox
        Me.ToggleIncludeSuppressed = New System.Windows.Forms.CheckBox
        Me.ToggleIncludeUnfoldedSM = New System.Windows.Forms.CheckBox
        Me.ToggleIncludeCustoms = New System.Windows.Forms.CheckBox
        Me.ToggleOpenAutoExportedBOM = New System.Windows.Forms.CheckBox
        Me.ToggleAutoResizeGridColumn = New System.Windows.Forms.CheckBox
        Me.Toggle = New System.Windows.Forms.GroupBox
        Me.btnExcelExportOption = New System.Windows.Forms.Button
        Me.UltraToolTipManager = New Infragistics.Win.UltraWinToolTip.UltraToolTipManager(Me.components)
        Me.OptTopLevelBOM = New System.Windows.Forms.RadioButton
        Me.OptOnlyPartsBOM = New System.Windows.Forms.RadioButton
        Me.OptFlatBOM = New System.Windows.Forms.RadioButton
        Me.OptStructuredBOM = New System.Windows.Forms.RadioButton
        Me.OptMultiLevelBOM = New System.Windows.Forms.RadioButton
        Me.OptMultyAssBOM = New System.Windows.Forms.RadioButton
        Me.ComboBOMConfig = New System.Windows.Forms.ComboBox
        Me.ComboCategory = New System.Windows.Forms.ComboBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLevel = New System.Windows.Forms.TextBox
        Me.btnOptFlatBOM = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip
        Me.tsBtnReloadCustom = New System.Windows.Forms.ToolStripButton
        Me.tsBtnSaveCustom = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsInsertRowCustom = New System.Windows.Forms.ToolStripButton
        Me.tsRemoveRowCustom = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsMoveUpCustom = New System.Windows.Forms.ToolStripButton
        Me.tsMoveDownCustom = New System.Windows.Forms.ToolStripButton
        Me.GridDefaultData = New System.Windows.Forms.DataGridView
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnLoad = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsBtnReloadFile = New System.Windows.Forms.ToolStripButton
        Me.tsBtnSaveFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsInsertRowFile = New System.Windows.Forms.ToolStripButton
        Me.tsRemoveRowFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsMoveUpFile = New System.Windows.Forms.ToolStripButton
        Me.tsMoveDownFile = New System.Windows.Forms.ToolStripButton
        Me.GridFileProperties = New System.Windows.Forms.DataGridView
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ToggleCustomToFileProperties = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnSearchMaterialSettings = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ColorPickerAlternateRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Toggle.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        CType(Me.GridDefaultData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.GridFileProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboIPROCodeGenStartup)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ComboIPROCodeGenStartup
        '
        Me.ComboIPROCodeGenStartup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboIPROCodeGenStartup.FormattingEnabled = True
        Me.ComboIPROCodeGenStartup.Items.AddRange(New Object() {resources.GetString("ComboIPROCodeGenStartup.Items"), resources.GetString("ComboIPROCodeGenStartup.Items1"), resources.GetString("ComboIPROCodeGenStartup.Items2")})
        resources.ApplyResources(Me.ComboIPROCodeGenStartup, "ComboIPROCodeGenStartup")
        Me.ComboIPROCodeGenStartup.Name = "ComboIPROCodeGenStartup"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.StartCodeAuto
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSetCategories)
        Me.GroupBox2.Controls.Add(Me.ColorPickerAlternateRow)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ToggleCompactLayoutForStructuredBOM)
        Me.GroupBox2.Controls.Add(Me.ToggleCountEmptyPN)
        Me.GroupBox2.Controls.Add(Me.ToggleMultiplyForAssembly)
        Me.GroupBox2.Controls.Add(Me.ToggleIncludeSuppressed)
        Me.GroupBox2.Controls.Add(Me.ToggleIncludeUnfoldedSM)
        Me.GroupBox2.Controls.Add(Me.ToggleIncludeCustoms)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'btnSetCategories
        '
        Me.btnSetCategories.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnSetCategories, "btnSetCategories")
        Me.btnSetCategories.Image = My.Resources.Category
        Me.btnSetCategories.Name = "btnSetCategories"
        Me.btnSetCategories.UseVisualStyleBackColor = True
        '
        'ColorPickerAlternateRow
        '
        Me.ColorPickerAlternateRow.Color = System.Drawing.Color.LightCyan
        resources.ApplyResources(Me.ColorPickerAlternateRow, "ColorPickerAlternateRow")
        Me.ColorPickerAlternateRow.Name = "ColorPickerAlternateRow"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ToggleCompactLayoutForStructuredBOM
        '
        Me.ToggleCompactLayoutForStructuredBOM.Image = My.Resources.BOMCompact
        resources.ApplyResources(Me.ToggleCompactLayoutForStructuredBOM, "ToggleCompactLayoutForStructuredBOM")
        Me.ToggleCompactLayoutForStructuredBOM.Name = "ToggleCompactLayoutForStructuredBOM"
        resources.ApplyResources(UltraToolTipInfo12, "UltraToolTipInfo12")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ToggleCompactLayoutForStructuredBOM, UltraToolTipInfo12)
        Me.ToggleCompactLayoutForStructuredBOM.UseVisualStyleBackColor = True
        '
        'ToggleCountEmptyPN
        '
        Me.ToggleCountEmptyPN.Image = My.Resources.BOMNoCode
        resources.ApplyResources(Me.ToggleCountEmptyPN, "ToggleCountEmptyPN")
        Me.ToggleCountEmptyPN.Name = "ToggleCountEmptyPN"
        resources.ApplyResources(UltraToolTipInfo13, "UltraToolTipInfo13")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ToggleCountEmptyPN, UltraToolTipInfo13)
        Me.ToggleCountEmptyPN.UseVisualStyleBackColor = True
        '
        'ToggleMultiplyForAssembly
        '
        Me.ToggleMultiplyForAssembly.Image = My.Resources.BOMCount
        resources.ApplyResources(Me.ToggleMultiplyForAssembly, "ToggleMultiplyForAssembly")
        Me.ToggleMultiplyForAssembly.Name = "ToggleMultiplyForAssembly"
        resources.ApplyResources(UltraToolTipInfo14, "UltraToolTipInfo14")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ToggleMultiplyForAssembly, UltraToolTipInfo14)
        Me.ToggleMultiplyForAssembly.UseVisualStyleBackColor = True
        '
        'ToggleIncludeSuppressed
        '
        Me.ToggleIncludeSuppressed.Image = My.Resources.BOMSUpp
        resources.ApplyResources(Me.ToggleIncludeSuppressed, "ToggleIncludeSuppressed")
        Me.ToggleIncludeSuppressed.Name = "ToggleIncludeSuppressed"
        resources.ApplyResources(UltraToolTipInfo15, "UltraToolTipInfo15")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ToggleIncludeSuppressed, UltraToolTipInfo15)
        Me.ToggleIncludeSuppressed.UseVisualStyleBackColor = True
        '
        'ToggleIncludeUnfoldedSM
        '
        Me.ToggleIncludeUnfoldedSM.Image = My.Resources.BOMSM
        resources.ApplyResources(Me.ToggleIncludeUnfoldedSM, "ToggleIncludeUnfoldedSM")
        Me.ToggleIncludeUnfoldedSM.Name = "ToggleIncludeUnfoldedSM"
        resources.ApplyResources(UltraToolTipInfo16, "UltraToolTipInfo16")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ToggleIncludeUnfoldedSM, UltraToolTipInfo16)
        Me.ToggleIncludeUnfoldedSM.UseVisualStyleBackColor = True
        '
        'ToggleIncludeCustoms
        '
        Me.ToggleIncludeCustoms.Image = My.Resources.BOMCustom
        resources.ApplyResources(Me.ToggleIncludeCustoms, "ToggleIncludeCustoms")
        Me.ToggleIncludeCustoms.Name = "ToggleIncludeCustoms"
        resources.ApplyResources(UltraToolTipInfo17, "UltraToolTipInfo17")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ToggleIncludeCustoms, UltraToolTipInfo17)
        Me.ToggleIncludeCustoms.UseVisualStyleBackColor = True
        '
        'ToggleOpenAutoExportedBOM
        '
        Me.ToggleOpenAutoExportedBOM.Image = My.Resources.EditExportedBOM
        resources.ApplyResources(Me.ToggleOpenAutoExportedBOM, "ToggleOpenAutoExportedBOM")
        Me.ToggleOpenAutoExportedBOM.Name = "ToggleOpenAutoExportedBOM"
        resources.ApplyResources(UltraToolTipInfo10, "UltraToolTipInfo10")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ToggleOpenAutoExportedBOM, UltraToolTipInfo10)
        Me.ToggleOpenAutoExportedBOM.UseVisualStyleBackColor = True
        '
        'ToggleAutoResizeGridColumn
        '
        Me.ToggleAutoResizeGridColumn.Image = My.Resources.AutoResizeBOM
        resources.ApplyResources(Me.ToggleAutoResizeGridColumn, "ToggleAutoResizeGridColumn")
        Me.ToggleAutoResizeGridColumn.Name = "ToggleAutoResizeGridColumn"
        resources.ApplyResources(UltraToolTipInfo9, "UltraToolTipInfo9")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ToggleAutoResizeGridColumn, UltraToolTipInfo9)
        Me.ToggleAutoResizeGridColumn.UseVisualStyleBackColor = True
        '
        'Toggle
        '
        Me.Toggle.Controls.Add(Me.btnExcelExportOption)
        Me.Toggle.Controls.Add(Me.ToggleAutoResizeGridColumn)
        Me.Toggle.Controls.Add(Me.ToggleOpenAutoExportedBOM)
        resources.ApplyResources(Me.Toggle, "Toggle")
        Me.Toggle.Name = "Toggle"
        Me.Toggle.TabStop = False
        resources.ApplyResources(UltraToolTipInfo11, "UltraToolTipInfo11")
        Me.UltraToolTipManager.SetUltraToolTip(Me.Toggle, UltraToolTipInfo11)
        '
        'btnExcelExportOption
        '
        Me.btnExcelExportOption.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnExcelExportOption, "btnExcelExportOption")
        Me.btnExcelExportOption.Image = My.Resources.tb04_excel
        Me.btnExcelExportOption.Name = "btnExcelExportOption"
        Me.btnExcelExportOption.UseVisualStyleBackColor = True
        '
        'UltraToolTipManager
        '
        Me.UltraToolTipManager.ContainingControl = Me
        '
        'OptTopLevelBOM
        '
        Me.OptTopLevelBOM.Image = My.Resources.BOMType5
        resources.ApplyResources(Me.OptTopLevelBOM, "OptTopLevelBOM")
        Me.OptTopLevelBOM.Name = "OptTopLevelBOM"
        Me.OptTopLevelBOM.TabStop = True
        resources.ApplyResources(UltraToolTipInfo8, "UltraToolTipInfo8")
        Me.UltraToolTipManager.SetUltraToolTip(Me.OptTopLevelBOM, UltraToolTipInfo8)
        Me.OptTopLevelBOM.UseVisualStyleBackColor = True
        '
        'OptOnlyPartsBOM
        '
        Me.OptOnlyPartsBOM.Image = My.Resources.BOMType2
        resources.ApplyResources(Me.OptOnlyPartsBOM, "OptOnlyPartsBOM")
        Me.OptOnlyPartsBOM.Name = "OptOnlyPartsBOM"
        Me.OptOnlyPartsBOM.TabStop = True
        resources.ApplyResources(UltraToolTipInfo7, "UltraToolTipInfo7")
        Me.UltraToolTipManager.SetUltraToolTip(Me.OptOnlyPartsBOM, UltraToolTipInfo7)
        Me.OptOnlyPartsBOM.UseVisualStyleBackColor = True
        '
        'OptFlatBOM
        '
        Me.OptFlatBOM.Image = My.Resources.BOMTypeFlat
        resources.ApplyResources(Me.OptFlatBOM, "OptFlatBOM")
        Me.OptFlatBOM.Name = "OptFlatBOM"
        Me.OptFlatBOM.TabStop = True
        resources.ApplyResources(UltraToolTipInfo6, "UltraToolTipInfo6")
        Me.UltraToolTipManager.SetUltraToolTip(Me.OptFlatBOM, UltraToolTipInfo6)
        Me.OptFlatBOM.UseVisualStyleBackColor = True
        '
        'OptStructuredBOM
        '
        Me.OptStructuredBOM.Image = My.Resources.BOMType3
        resources.ApplyResources(Me.OptStructuredBOM, "OptStructuredBOM")
        Me.OptStructuredBOM.Name = "OptStructuredBOM"
        Me.OptStructuredBOM.TabStop = True
        resources.ApplyResources(UltraToolTipInfo5, "UltraToolTipInfo5")
        Me.UltraToolTipManager.SetUltraToolTip(Me.OptStructuredBOM, UltraToolTipInfo5)
        Me.OptStructuredBOM.UseVisualStyleBackColor = True
        '
        'OptMultiLevelBOM
        '
        Me.OptMultiLevelBOM.Image = My.Resources.BOMType4
        resources.ApplyResources(Me.OptMultiLevelBOM, "OptMultiLevelBOM")
        Me.OptMultiLevelBOM.Name = "OptMultiLevelBOM"
        Me.OptMultiLevelBOM.TabStop = True
        resources.ApplyResources(UltraToolTipInfo4, "UltraToolTipInfo4")
        Me.UltraToolTipManager.SetUltraToolTip(Me.OptMultiLevelBOM, UltraToolTipInfo4)
        Me.OptMultiLevelBOM.UseVisualStyleBackColor = False
        '
        'OptMultyAssBOM
        '
        Me.OptMultyAssBOM.Image = My.Resources.MultiBOM
        resources.ApplyResources(Me.OptMultyAssBOM, "OptMultyAssBOM")
        Me.OptMultyAssBOM.Name = "OptMultyAssBOM"
        Me.OptMultyAssBOM.TabStop = True
        resources.ApplyResources(UltraToolTipInfo3, "UltraToolTipInfo3")
        Me.UltraToolTipManager.SetUltraToolTip(Me.OptMultyAssBOM, UltraToolTipInfo3)
        Me.OptMultyAssBOM.UseVisualStyleBackColor = True
        '
        'ComboBOMConfig
        '
        Me.ComboBOMConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBOMConfig.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBOMConfig, "ComboBOMConfig")
        Me.ComboBOMConfig.Name = "ComboBOMConfig"
        resources.ApplyResources(UltraToolTipInfo2, "UltraToolTipInfo2")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ComboBOMConfig, UltraToolTipInfo2)
        '
        'ComboCategory
        '
        Me.ComboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCategory.FormattingEnabled = True
        resources.ApplyResources(Me.ComboCategory, "ComboCategory")
        Me.ComboCategory.Name = "ComboCategory"
        resources.ApplyResources(UltraToolTipInfo1, "UltraToolTipInfo1")
        Me.UltraToolTipManager.SetUltraToolTip(Me.ComboCategory, UltraToolTipInfo1)
        '
        'btnOk
        '
        Me.btnOk.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Image = My.Resources.IpMech_04
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.ComboCategory)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.ComboBOMConfig)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtLevel)
        Me.GroupBox3.Controls.Add(Me.OptMultyAssBOM)
        Me.GroupBox3.Controls.Add(Me.OptMultiLevelBOM)
        Me.GroupBox3.Controls.Add(Me.OptStructuredBOM)
        Me.GroupBox3.Controls.Add(Me.OptFlatBOM)
        Me.GroupBox3.Controls.Add(Me.OptOnlyPartsBOM)
        Me.GroupBox3.Controls.Add(Me.OptTopLevelBOM)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtLevel
        '
        resources.ApplyResources(Me.txtLevel, "txtLevel")
        Me.txtLevel.Name = "txtLevel"
        '
        'btnOptFlatBOM
        '
        Me.btnOptFlatBOM.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnOptFlatBOM, "btnOptFlatBOM")
        Me.btnOptFlatBOM.Image = My.Resources.BOMOption
        Me.btnOptFlatBOM.Name = "btnOptFlatBOM"
        Me.btnOptFlatBOM.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ToolStripMain)
        Me.GroupBox4.Controls.Add(Me.GridDefaultData)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'ToolStripMain
        '
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnReloadCustom, Me.tsBtnSaveCustom, Me.ToolStripSeparator1, Me.tsInsertRowCustom, Me.tsRemoveRowCustom, Me.ToolStripSeparator2, Me.tsMoveUpCustom, Me.tsMoveDownCustom})
        resources.ApplyResources(Me.ToolStripMain, "ToolStripMain")
        Me.ToolStripMain.Name = "ToolStripMain"
        '
        'tsBtnReloadCustom
        '
        Me.tsBtnReloadCustom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnReloadCustom.Image = My.Resources.conf_BOM_003
        resources.ApplyResources(Me.tsBtnReloadCustom, "tsBtnReloadCustom")
        Me.tsBtnReloadCustom.Name = "tsBtnReloadCustom"
        '
        'tsBtnSaveCustom
        '
        Me.tsBtnSaveCustom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnSaveCustom, "tsBtnSaveCustom")
        Me.tsBtnSaveCustom.Name = "tsBtnSaveCustom"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tsInsertRowCustom
        '
        Me.tsInsertRowCustom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsInsertRowCustom, "tsInsertRowCustom")
        Me.tsInsertRowCustom.Name = "tsInsertRowCustom"
        '
        'tsRemoveRowCustom
        '
        Me.tsRemoveRowCustom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsRemoveRowCustom, "tsRemoveRowCustom")
        Me.tsRemoveRowCustom.Name = "tsRemoveRowCustom"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'tsMoveUpCustom
        '
        Me.tsMoveUpCustom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsMoveUpCustom, "tsMoveUpCustom")
        Me.tsMoveUpCustom.Name = "tsMoveUpCustom"
        '
        'tsMoveDownCustom
        '
        Me.tsMoveDownCustom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsMoveDownCustom, "tsMoveDownCustom")
        Me.tsMoveDownCustom.Name = "tsMoveDownCustom"
        '
        'GridDefaultData
        '
        resources.ApplyResources(Me.GridDefaultData, "GridDefaultData")
        Me.GridDefaultData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridDefaultData.Name = "GridDefaultData"
        '
        'btnExport
        '
        Me.btnExport.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.Name = "btnExport"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnLoad, "btnLoad")
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ToolStrip1)
        Me.GroupBox5.Controls.Add(Me.GridFileProperties)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnReloadFile, Me.tsBtnSaveFile, Me.ToolStripSeparator3, Me.tsInsertRowFile, Me.tsRemoveRowFile, Me.ToolStripSeparator4, Me.tsMoveUpFile, Me.tsMoveDownFile})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'tsBtnReloadFile
        '
        Me.tsBtnReloadFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnReloadFile.Image = My.Resources.conf_BOM_003
        resources.ApplyResources(Me.tsBtnReloadFile, "tsBtnReloadFile")
        Me.tsBtnReloadFile.Name = "tsBtnReloadFile"
        '
        'tsBtnSaveFile
        '
        Me.tsBtnSaveFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsBtnSaveFile, "tsBtnSaveFile")
        Me.tsBtnSaveFile.Name = "tsBtnSaveFile"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'tsInsertRowFile
        '
        Me.tsInsertRowFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsInsertRowFile, "tsInsertRowFile")
        Me.tsInsertRowFile.Name = "tsInsertRowFile"
        '
        'tsRemoveRowFile
        '
        Me.tsRemoveRowFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsRemoveRowFile, "tsRemoveRowFile")
        Me.tsRemoveRowFile.Name = "tsRemoveRowFile"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'tsMoveUpFile
        '
        Me.tsMoveUpFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsMoveUpFile, "tsMoveUpFile")
        Me.tsMoveUpFile.Name = "tsMoveUpFile"
        '
        'tsMoveDownFile
        '
        Me.tsMoveDownFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsMoveDownFile, "tsMoveDownFile")
        Me.tsMoveDownFile.Name = "tsMoveDownFile"
        '
        'GridFileProperties
        '
        resources.ApplyResources(Me.GridFileProperties, "GridFileProperties")
        Me.GridFileProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridFileProperties.Name = "GridFileProperties"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ToggleCustomToFileProperties
        '
        resources.ApplyResources(Me.ToggleCustomToFileProperties, "ToggleCustomToFileProperties")
        Me.ToggleCustomToFileProperties.Name = "ToggleCustomToFileProperties"
        Me.ToggleCustomToFileProperties.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ToggleCustomToFileProperties)
        Me.GroupBox6.Controls.Add(Me.btnOptFlatBOM)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'btnSearchMaterialSettings
        '
        Me.btnSearchMaterialSettings.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnSearchMaterialSettings, "btnSearchMaterialSettings")
        Me.btnSearchMaterialSettings.Image = My.Resources.Material
        Me.btnSearchMaterialSettings.Name = "btnSearchMaterialSettings"
        Me.btnSearchMaterialSettings.UseVisualStyleBackColor = True
        '
        'dlgSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.btnSearchMaterialSettings)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Toggle)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSettings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ColorPickerAlternateRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Toggle.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        CType(Me.GridDefaultData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.GridFileProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToggleIncludeCustoms As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleIncludeUnfoldedSM As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleIncludeSuppressed As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleMultiplyForAssembly As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleCountEmptyPN As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleCompactLayoutForStructuredBOM As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleOpenAutoExportedBOM As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleAutoResizeGridColumn As System.Windows.Forms.CheckBox
    Friend WithEvents Toggle As System.Windows.Forms.GroupBox
    Friend WithEvents UltraToolTipManager As Infragistics.Win.UltraWinToolTip.UltraToolTipManager
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboIPROCodeGenStartup As System.Windows.Forms.ComboBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents OptTopLevelBOM As System.Windows.Forms.RadioButton
    Friend WithEvents OptOnlyPartsBOM As System.Windows.Forms.RadioButton
    Friend WithEvents OptFlatBOM As System.Windows.Forms.RadioButton
    Friend WithEvents OptStructuredBOM As System.Windows.Forms.RadioButton
    Friend WithEvents btnOptFlatBOM As System.Windows.Forms.Button
    Friend WithEvents OptMultiLevelBOM As System.Windows.Forms.RadioButton
    Friend WithEvents OptMultyAssBOM As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLevel As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBOMConfig As System.Windows.Forms.ComboBox
    Friend WithEvents ColorPickerAlternateRow As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GridDefaultData As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBtnReloadCustom As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnSaveCustom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsInsertRowCustom As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRemoveRowCustom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMoveUpCustom As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMoveDownCustom As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnExcelExportOption As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBtnReloadFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnSaveFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsInsertRowFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRemoveRowFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMoveUpFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMoveDownFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents GridFileProperties As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnSetCategories As System.Windows.Forms.Button
    Friend WithEvents ToggleCustomToFileProperties As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearchMaterialSettings As System.Windows.Forms.Button
End Class
