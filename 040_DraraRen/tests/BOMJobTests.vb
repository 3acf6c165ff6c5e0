Imports System.Reflection
Imports Xunit
Imports Infragistics.Win.UltraWinGrid

''' <summary>The manager's BOM jobs behind the licence check (the dialog is opened as DraraRen opens
''' it, on data/frame.scene), its menus pressed as a user presses them; the preferences folder is a
''' new temporary folder.</summary>
Public Class BOMJobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each Fact, so every test gets its own host
    ''' application, frame page, dialog field and preferences folder.
    ''' </summary>
    Private ReadOnly m_app As New CadHost.Application()
    ''' <summary>
    ''' The frame.scene page, used to find shapes by name; tests that load data/stand.scene keep
    ''' that page separately or look nothing up by name.
    ''' </summary>
    Private ReadOnly m_page As CadHost.Page
    ''' <summary>
    ''' Stays Nothing until Open or CreateBOM sets it; a test that closes the dialog itself sets it
    ''' back to Nothing, so Dispose does not close it twice.
    ''' </summary>
    Private m_dialog As DraraRen.dlgPROActiveMgr
    Private ReadOnly m_guard As New ModalGuard
    ''' <summary>
    ''' Guid "N" format gives 32 hex digits without hyphens, so no two tests share a preferences
    ''' folder; Dispose deletes it with everything the test wrote.
    ''' </summary>
    Private ReadOnly m_strPrefs As String = IO.Path.Combine(IO.Path.GetTempPath(), "DraraRenBOM_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        ' Creating BOMConfigs also creates the folder above it; it must exist before tests write
        ' their .dat and .flt files and before the dialog lists them.
        IO.Directory.CreateDirectory(IO.Path.Combine(m_strPrefs, "BOMConfigs"))
        ' The key named as Utils opens it (Mono keeps each spelling of a key apart until it is written).
        Using cKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\Prirevo\\IronPROXT\\")
            ' PrefsDir points the dialog at the temporary folder, so the configurations, filters
            ' and category lists written by a test are the ones the dialog reads.
            cKey.SetValue("PrefsDir", m_strPrefs)
            cKey.Flush()
        End Using
        ' These settings outlive a test. Resetting both to 0 makes each test start from the first
        ' configuration and filter, whatever an earlier test chose.
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedConfig", "0")
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedCategoryFilter", "0")
        ' Loaded before any test body runs; tests that need the stand load data/stand.scene
        ' afterwards, before the dialog is opened.
        m_page = CadHost.SceneFile.Load(m_app, "data/frame.scene")
    End Sub

    ''' <summary>Opens the dialog (it lists the configurations when it loads), all BOM options off.</summary>
    Private Sub Open()
        ' The licence is on, so the BOM commands are enabled; the licence test builds its own
        ' dialog with it off.
        m_dialog = New DraraRen.dlgPROActiveMgr With {.ICApplication = m_app, .LicenseIsActive = True}
        m_dialog.Show()
        ' Set after Show, so these values replace whatever state the dialog set up while loading.
        Item(Of ToolStripMenuItem)("tsOpenAutoExportedBOM").Checked = False
        ' Each test that needs one of these options checks it after Open, so only that option
        ' differs from the default.
        For Each strOption As String In {"tsMenuItemIncludeCustoms", "tsMenuItemIncludeSuppressed", "tsMenuItemMultiplyForAssembly", "tsMenuCompactLayoutForStructuredBOM"}
            Item(Of ToolStripMenuItem)(strOption).Checked = False
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the dialog only if a test left it open.
        If m_dialog IsNot Nothing Then m_dialog.Close()
        ' Recursive delete, because the folder holds BOMConfigs and the exported files.
        IO.Directory.Delete(m_strPrefs, True)
        m_guard.Dispose()
    End Sub

    Private Function Item(Of T)(ByVal strName As String) As T
        ' VB exposes WithEvents controls as properties, so reflection by name reaches the dialog's
        ' private controls. An unknown name makes GetProperty return Nothing and the test fails
        ' with a NullReferenceException; a wrong T fails the cast.
        Return CType(GetType(DraraRen.dlgPROActiveMgr).GetProperty(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(m_dialog), T)
    End Function

    ''' <summary>Picks the BOM type in the menu and presses Create BOM; gives the new tab's grid.</summary>
    Private Function CreateBOM(ByVal strType As String) As UltraGrid
        ' Opened lazily, so tests needing no setup call CreateBOM directly, while tests that
        ' change settings first call Open themselves.
        If m_dialog Is Nothing Then Open()
        ' The BOM type item is clicked before Create BOM. The tests use BOM1 as top level, BOM2 as
        ' parts only, BOM3 as structured and BOM6 as flat.
        Item(Of ToolStripMenuItem)(strType).PerformClick()
        Item(Of ToolStripButton)("tsBtnCreaBOM").PerformClick()
        ' Expects the newly created tab to be the selected one and its Tag to hold that tab's
        ' grid.
        Return CType(Item(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)("TabBOM").SelectedTab.Tag, UltraGrid)
    End Function

    ''' <summary>Part number to quantity, from the columns so captioned.</summary>
    Private Shared Function Quantities(ByVal cGrid As UltraGrid) As Dictionary(Of String, String)
        Dim cColumns = cGrid.DisplayLayout.Bands(0).Columns.Cast(Of UltraGridColumn)()
        ' Columns are found by caption, not position, because configurations change the order.
        ' First throws if a caption is missing, which fails the test.
        Dim cPN = cColumns.First(Function(c) c.Header.Caption = "Part Number")
        Dim cQty = cColumns.First(Function(c) c.Header.Caption = "Quantity")
        Dim cResult As New Dictionary(Of String, String)
        For Each cRow As UltraGridRow In cGrid.Rows
            ' Keyed by the shown part number; a later row with the same number overwrites the
            ' earlier one.
            cResult(cRow.Cells(cPN).Text) = cRow.Cells(cQty).Text
        Next
        Return cResult
    End Function

    ''' <summary>Presses a menu item whose save (or open) dialog is answered with strFile.</summary>
    Private Sub ClickWithFileDialog(ByVal strItem As String, ByVal strFile As String)
        ' The click below blocks in the modal file dialog's message loop, which still dispatches
        ' this WinForms timer's Tick; every 200 ms it looks for the dialog until it appears.
        Dim cTimer As New Timer With {.Interval = 200}
        AddHandler cTimer.Tick, Sub()
                                    Dim cDlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.GetType.FullName.Contains("DialogForm"))
                                    If cDlg Is Nothing Then Exit Sub
                                    ' Stopped before filling in the dialog, so no later tick acts
                                    ' on the same dialog again.
                                    cTimer.Stop()
                                    ' The file name box is the one combo box with the editable
                                    ' DropDown style.
                                    Dim cName = AllControls(cDlg).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                    cName.Text = strFile
                                    ' Pressing the accept button closes the dialog, so the
                                    ' PerformClick below returns.
                                    CType(cDlg.AcceptButton, Button).PerformClick()
                                End Sub
        cTimer.Start()
        Item(Of ToolStripItem)(strItem).PerformClick()
        ' Runs only after the command has finished with its dialog.
        cTimer.Dispose()
    End Sub

    Private Shared Function AllControls(ByVal cParent As Control) As IEnumerable(Of Control)
        ' Depth-first, each control before its own children, reaching controls nested in panels
        ' and containers.
        Return cParent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    <Fact>
    Public Sub WithoutLicence_ShowsTheLabel_NoBOMNorRename_AndCloses()
        m_dialog = New DraraRen.dlgPROActiveMgr With {.ICApplication = m_app, .LicenseIsActive = False}
        m_dialog.Show()
        ' Without a licence, the dialog shows the expired label and disables Create BOM.
        Assert.True(Item(Of Label)("LabelLicenseExpired").Visible)
        Assert.False(Item(Of ToolStripButton)("tsBtnCreaBOM").Enabled)
        ' The tree still selects; the element's page then shows, its rename not available.
        Item(Of Infragistics.Win.UltraWinTree.UltraTree)("TreeScene").GetNodeByKey(m_page.FindShape("Plate").TSID.ToString).Selected = True
        ' The element's page still fills when its node is selected, but its rename command stays
        ' disabled.
        Assert.False(Item(Of ToolStripItem)("tsSetPartNameAsPartNumber").Enabled)
        m_dialog.Close()
        ' Closing a modeless form that was shown disposes it.
        Assert.True(m_dialog.IsDisposed)
        ' Cleared so Dispose does not close the dialog again.
        m_dialog = Nothing
    End Sub

    <Fact>
    Public Sub DWGExportOfTheStructuredBOM_DrawsTheLastItemToo()
        CadHost.SceneFile.Load(m_app, "data/stand.scene")
        CreateBOM("tsMenuItemBOM3")
        Dim strFile As String = IO.Path.Combine(m_strPrefs, "stand.dwg")
        ClickWithFileDialog("tsExportToDWG", strFile)
        Dim strDrawing As String = IO.File.ReadAllText(strFile)
        ' RO-20 and S-6 must both be in the drawing text; the test's name treats S-6 as the last
        ' item drawn.
        Assert.Contains("RO-20", strDrawing)
        Assert.Contains("S-6", strDrawing)
    End Sub

    <Fact>
    Public Sub CalculateWeight_OfAnAssembly_IsItsPartsVolumeTimesDensity()
        Dim cPage = CadHost.SceneFile.Load(m_app, "data/stand.scene")
        Open()
        ' Frame is the stand's assembly, so the weight is summed over its two parts.
        Item(Of Infragistics.Win.UltraWinTree.UltraTree)("TreeScene").GetNodeByKey(cPage.FindShape("Frame").TSID.ToString).Selected = True
        Dim cTabs = Item(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)("TabProperties")
        ' The weight button's page must be shown, so the tab containing that button is selected
        ' first.
        cTabs.SelectedTab = cTabs.Tabs.Cast(Of Infragistics.Win.UltraWinTabControl.UltraTab)().First(Function(t) t.TabPage.Contains(Item(Of Button)("btnCalculateWeight")))
        ' Worked numbers: 200·50·10 = 100,000 mm³ = 1e-4 m³, times 7850 gives 0.785 kg; 100·50·20
        ' = 100,000 mm³, times 2700 gives 0.27 kg. The surfaces come to 2·12,500 = 25,000 and
        ' 2·8,000 = 16,000 mm².
        Item(Of Button)("btnCalculateWeight").PerformClick()
        ' 200 x 50 x 10 mm of 7850 kg/m³ and 100 x 50 x 20 mm of 2700 kg/m³.
        Assert.Equal(0.785 + 0.27, CDbl(Item(Of DataGridView)("GridGeneral").Rows(0).Cells(1).Value), 4)
        ' The surfaces of their boxes, mm²: 2(200 x 50 + 50 x 10 + 10 x 200) + 2(100 x 50 + 50 x 20 + 20 x 100).
        Assert.Equal(25000 + 16000, CDbl(Item(Of DataGridView)("GridGeneral").Rows(1).Cells(1).Value), 4)
    End Sub

    <Fact>
    Public Sub StructuredBOM_WeightAreaAndVolume_OfThePartsAndTheAssembly()
        ' The assertions show that %f.3 gives three decimals (0.785) and %f.1 gives one (41000.0).
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "BOMConfigs", "Mass.dat"), {"Code|1||%s|1", "Wt|10||%f.3|0", "Area|26||%f.1|0", "Vol|27||%f.1|0"})
        CadHost.SceneFile.Load(m_app, "data/stand.scene")
        Open()
        Item(Of ToolStripComboBox)("tsComboConfig").SelectedItem = "Mass"
        Dim cGrid = CreateBOM("tsMenuItemBOM3")
        ' Each row joined by "/" so a whole row compares as one string. The frame's totals: 0.785
        ' + 0.270 = 1.055 kg, 25000 + 16000 = 41000 mm², 100000 + 100000 = 200000 mm³; its parts
        ' sit in the second column.
        Dim cRows = cGrid.Rows.Cast(Of UltraGridRow)().Select(Function(r) String.Join("/", r.Cells.Cast(Of UltraGridCell)().Select(Function(c) c.Text))).ToList()
        ' mm: the weight (kg) from each part's density, the area and volume of its box; the frame's the sums.
        Assert.Equal({"F-10//1.055/41000.0/200000.0", "/R-11/0.785/25000.0/100000.0", "/L-12/0.270/16000.0/100000.0", "RO-20//0.120/24800.0/120000.0"}, cRows.Take(4))
    End Sub

    <Fact>
    Public Sub SizeColumn_ShowsEachPartsHeight_AndTheERPTextLeavesAnEmptyCellEmpty()
        ' The rod's part number is replaced by a virtual line, which has no size.
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "BOMConfigs", "Sizes.dat"), {"[OutputFile]", IO.Path.Combine(m_strPrefs, "erp.txt"), "[VirtualCode_Folder]", m_strPrefs, "Code|1||%s|1", "Name|2||%s|0", "Qty|0||%i|0", "Height|6||%f.2|0"})
        ' Named after the rod's part number and placed in the VirtualCode_Folder, it turns the
        ' rod's line into RO-21 "Rod kit", as the ERP line asserted below shows.
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "RO-20.dat"), {"1;RO-21;Rod kit;0"})
        CadHost.SceneFile.Load(m_app, "data/stand.scene")
        Open()
        Item(Of ToolStripComboBox)("tsComboConfig").SelectedItem = "Sizes"
        Dim cGrid = CreateBOM("tsMenuItemBOM2")
        ' Code to Height by cell position in the Sizes order; ToDictionary throws on a repeated
        ' code, so each code must be one row here.
        Dim cHeights = cGrid.Rows.Cast(Of UltraGridRow)().ToDictionary(Function(r) r.Cells(0).Text, Function(r) r.Cells(3).Text)
        Assert.Equal("10.00", cHeights("R-11"))
        Assert.Equal("20.00", cHeights("L-12"))
        Assert.Equal("30.00", cHeights("S-6"))
        ' The ERP text goes to the [OutputFile] path of the configuration, "|" separated, headed
        ' by the captions; the virtual line's Height stays empty.
        Item(Of ToolStripButton)("tsBtnExportToTrend").PerformClick()
        Assert.Equal({"Code|Name|Qty|Height", "R-11|Rail|1|10.00", "L-12|Leg|1|20.00", "RO-21|Rod kit|1|", "S-6|Screw|2|30.00"}, IO.File.ReadAllLines(IO.Path.Combine(m_strPrefs, "erp.txt")))
    End Sub

    <Fact>
    Public Sub PartsOnlyBOM_CountsEachPartOnceWithItsQuantity_LeavesSuppressedOut()
        Dim cQty = Quantities(CreateBOM("tsMenuItemBOM2"))
        Assert.Equal("1", cQty("P-1"))
        Assert.Equal("2", cQty("B-8"))
        Assert.Equal("1", cQty("N-5"))
        Assert.Equal("2", cQty("L-3"))
        ' The hinge assembly H-2 is not listed, but its parts N-5 and L-3 are; the suppressed S-9
        ' is left out.
        Assert.False(cQty.ContainsKey("H-2"))
        Assert.False(cQty.ContainsKey("S-9"))
    End Sub

    <Fact>
    Public Sub StructuredBOM_PutsTheAssemblyPartsOnTheNextLevelUnderIt()
        Dim cGrid = CreateBOM("tsMenuItemBOM3")
        Dim cColumns = cGrid.DisplayLayout.Bands(0).Columns
        ' The hinge's parts go in the Level 1 column, one column right of the top-level codes.
        Assert.Equal("Level 1", cColumns(1).Header.Caption)
        Dim cTexts = cGrid.Rows.Cast(Of UltraGridRow)().Select(Function(r) r.Cells(0).Text & "/" & r.Cells(1).Text & "/" & r.Cells(2).Text).ToList()
        ' Cells are top-level code / Level 1 code / quantity. The hinge row is followed by its
        ' parts at their quantity within one hinge (1 and 2), not multiplied by the hinge's 2.
        Assert.Equal({"P-1//1", "B-8//2", "H-2//2", "/N-5/1", "/L-3/2"}, cTexts)
    End Sub

    <Fact>
    Public Sub FlatBOM_AssemblyNotExpandedAndTreatedAsPart_HidesItsParts()
        ' Written before Open, into the FlatBOMOption section, which the constructor does not
        ' reset.
        SaveSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "Treat", "1")
        SaveSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "AddToBom", "0")
        Open()
        ' The hinge, chosen in the tree, is set to one line in the BOM.
        Item(Of Infragistics.Win.UltraWinTree.UltraTree)("TreeScene").GetNodeByKey(m_page.FindShape("Hinge").TSID.ToString).Selected = True
        ' The expansion choice is made while the hinge is the tree's selection.
        Item(Of ToolStripComboBox)("tsComboAssemblyExpansion").SelectedIndex = 1
        Item(Of Infragistics.Win.UltraWinTree.UltraTree)("TreeScene").SelectedNodes.Clear()
        Dim cQty = Quantities(CreateBOM("tsMenuItemBOM6"))
        ' The hinge is one line with its quantity 2, and its part N-5 does not appear.
        Assert.Equal("2", cQty("H-2"))
        Assert.False(cQty.ContainsKey("N-5"))
        ' Put back to 0, since the registry value would otherwise carry over into later tests.
        SaveSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "Treat", "0")
    End Sub

    <Fact>
    Public Sub MultiplyForAssembly_TimesThePartsByTheAssemblyQuantity()
        Open()
        Item(Of ToolStripMenuItem)("tsMenuItemMultiplyForAssembly").Checked = True
        Dim cQty = Quantities(CreateBOM("tsMenuItemBOM2"))
        Assert.Equal("2", cQty("N-5"))
        ' Hinge quantity 2 times the parts' own: N-5 1·2 = 2, L-3 2·2 = 4.
        Assert.Equal("4", cQty("L-3"))
    End Sub

    <Fact>
    Public Sub TopLevelBOM_ListsTheAssemblyNotItsParts()
        Dim cQty = Quantities(CreateBOM("tsMenuItemBOM1"))
        Assert.Equal("2", cQty("H-2"))
        Assert.Equal("2", cQty("B-8"))
        ' Top level lists the hinge as one line with quantity 2, and none of its parts.
        Assert.False(cQty.ContainsKey("N-5"))
    End Sub

    <Fact>
    Public Sub IncludeSuppressed_CountsTheSuppressedPart()
        Open()
        Item(Of ToolStripMenuItem)("tsMenuItemIncludeSuppressed").Checked = True
        ' With the option on, the suppressed part is counted once.
        Assert.Equal("1", Quantities(CreateBOM("tsMenuItemBOM2"))("S-9"))
    End Sub

    <Fact>
    Public Sub CategoryFilterExcluding_LeavesThatCategoryOut()
        ' As dlgCategoryFilter saves it: "#1" excludes the categories listed.
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "BOMConfigs", "NoFasteners.flt"), {"#1", "Fastener"})
        Open()
        ' The filter is picked by its file name without the .flt extension.
        Item(Of ToolStripComboBox)("tsComboCategoryConfig").SelectedItem = "NoFasteners"
        Dim cQty = Quantities(CreateBOM("tsMenuItemBOM2"))
        Assert.False(cQty.ContainsKey("B-8"))
        Assert.Equal("1", cQty("P-1"))
    End Sub

    <Fact>
    Public Sub ConfigurationWithABlankLine_GivesItsOwnColumns()
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "BOMConfigs", "Gaps.dat"), {"Code|1||%s|1", "", "Qty|0||%i|0"})
        Open()
        Item(Of ToolStripComboBox)("tsComboConfig").SelectedItem = "Gaps"
        Dim cGrid = CreateBOM("tsMenuItemBOM2")
        ' Only visible columns are compared; the blank line adds no visible column, leaving Code
        ' and Qty in file order.
        Assert.Equal({"Code", "Qty"}, cGrid.DisplayLayout.Bands(0).Columns.Cast(Of UltraGridColumn)().Where(Function(c) Not c.Hidden).Select(Function(c) c.Header.Caption))
    End Sub

    <Fact>
    Public Sub CompactStructuredBOM_VirtualLineOfTwoScrews_AddsUpItsQuantity()
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "BOMConfigs", "Kits.dat"), {"[VirtualCode_Folder]", m_strPrefs, "Code|1||%s|1", "Name|2||%s|0", "Qty|0||%i|0"})
        ' Named after the screw's part number, this replaces both screws with the single line SK-1
        ' "Screw kit".
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "S-6.dat"), {"1;SK-1;Screw kit;0"})
        CadHost.SceneFile.Load(m_app, "data/stand.scene")
        Open()
        Item(Of ToolStripComboBox)("tsComboConfig").SelectedItem = "Kits"
        Item(Of ToolStripMenuItem)("tsMenuCompactLayoutForStructuredBOM").Checked = True
        Dim cGrid = CreateBOM("tsMenuItemBOM3")
        ' The first cell is skipped; the two screws add up to quantity 2 on the one virtual line.
        Dim cRows = cGrid.Rows.Cast(Of UltraGridRow)().Select(Function(r) String.Join("/", r.Cells.Cast(Of UltraGridCell)().Skip(1).Select(Function(c) c.Text))).ToList()
        Assert.Contains("SK-1/Screw kit/2", cRows)
    End Sub

    <Fact>
    Public Sub CategoryFilterPicked_ThenClosedByItsCloseBox_IsSavedWhenTheUserSaysYes()
        ' Categories.dat supplies the categories offered in the filter's drop-down.
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "Categories.dat"), {"Fastener", "Plate"})
        Dim strFilter As String = IO.Path.Combine(m_strPrefs, "BOMConfigs", "Mine.flt")
        IO.File.WriteAllLines(strFilter, {"#0", "Plate"})
        Open()
        Dim cAnswer As New Timer With {.Interval = 200}
        AddHandler cAnswer.Tick, Sub()
                                     ' The question is whichever visible modal form is not the
                                     ' filter dialog; its Yes button is found with the "&"
                                     ' mnemonic removed from the text.
                                     Dim cAsk = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso TypeOf f IsNot DraraRen.dlgCategoryFilter)
                                     If cAsk Is Nothing Then Exit Sub
                                     cAnswer.Stop()
                                     AllControls(cAsk).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()
                                 End Sub
        ' cPick edits the filter, starts cAnswer, then closes the filter. cAnswer must be started
        ' first, because Close shows the modal question and blocks.
        Dim cPick As New Timer With {.Interval = 200}
        AddHandler cPick.Tick, Sub()
                                   Dim cFilter = Application.OpenForms.OfType(Of DraraRen.dlgCategoryFilter)().FirstOrDefault()
                                   If cFilter Is Nothing Then Exit Sub
                                   cPick.Stop()
                                   Dim cGridData = AllControls(cFilter).OfType(Of DataGridView)().First()
                                   ' Row 0 holds Plate from the file, so row 1 is the empty row
                                   ' that receives Fastener.
                                   cGridData.CurrentCell = cGridData.Rows(1).Cells(0)
                                   ' Focus leaves the cell for the drop-down placed over it.
                                   cGridData.EndEdit()
                                   AllControls(cFilter).OfType(Of ComboBox)().First(Function(c) c.Name = "ComboCategory").SelectedItem = "Fastener"
                                   cAnswer.Start()
                                   cFilter.Close()
                               End Sub
        cPick.Start()
        ' Blocks while the filter dialog is modal; both timers do their work meanwhile.
        Item(Of ToolStripMenuItem)("tsMenuSetCategoryFilters").PerformClick()
        cPick.Dispose()
        cAnswer.Dispose()
        ' Saving keeps the exclusion flag and Plate, and appends Fastener.
        Assert.Equal({"#0", "Plate", "Fastener"}, IO.File.ReadAllLines(strFilter))
    End Sub

    <Fact>
    Public Sub CloseButton_ClosesTheBOMTabShown_TheOtherStays()
        Dim cFirst = CreateBOM("tsMenuItemBOM1")
        CreateBOM("tsMenuItemBOM2")
        ' Close acts on the tab shown, which is the second BOM.
        Item(Of ToolStripButton)("tsBtnClose").PerformClick()
        Dim cTabs = Item(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)("TabBOM")
        Assert.Equal(1, cTabs.Tabs.Count)
        ' The first tab is left selected and still holds the first grid.
        Assert.Same(cFirst, cTabs.SelectedTab.Tag)
        Assert.True(m_dialog.Visible)
    End Sub

    <Fact>
    Public Sub EditedDescription_IsWrittenToEveryElementOfTheRow()
        Dim cGrid = CreateBOM("tsMenuItemBOM2")
        Dim iRow = cGrid.Rows.Cast(Of UltraGridRow)().First(Function(r) r.Cells(0).Text = "B-8").Index
        ' The index counts visible columns only, matching the cells as the user sees them.
        Dim iCol = cGrid.DisplayLayout.Bands(0).Columns.Cast(Of UltraGridColumn)().Where(Function(c) Not c.Hidden).ToList().FindIndex(Function(c) c.Header.Caption = "Description")
        ' As the user types into the shown cell.
        CType(cGrid, DataGridView).Rows(iRow).Cells(iCol).Value = "Bolt M8x40"
        ' Every shape with part number B-8 (the row's quantity is 2) must carry the new
        ' description.
        For Each cShape As CadHost.Shape In m_page.AllShapes().Where(Function(s) s.BOMPartNo = "B-8")
            Assert.Equal("Bolt M8x40", cShape.BOMDescription)
        Next
    End Sub

    <Fact>
    Public Sub PartNumberTypedForTheSelectedElement_IsItsNewPartNumber()
        Open()
        Item(Of Infragistics.Win.UltraWinTree.UltraTree)("TreeScene").GetNodeByKey(m_page.FindShape("Plate").TSID.ToString).Selected = True
        ' Row 0, cell 1 of GridBOM holds the selected element's part number; writing it renames
        ' Plate's part number.
        Item(Of DataGridView)("GridBOM").Rows(0).Cells(1).Value = "P-100"
        Assert.Equal("P-100", m_page.FindShape("Plate").BOMPartNo)
    End Sub

    <Fact>
    Public Sub ConfigurationChosen_IsKeptForTheNextOpening_AndGivesTheCSVItsColumnsAndSeparator()
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "BOMConfigs", "Short.dat"), {"[Separator]", ";", "Code|1||%s|1", "Qty|0||%i|0"})
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "BOMConfigs", "Ref.dat"), {"[Separator]", "|", "Ref|1||%s|1", "N|0||%i|0"})
        ' Expected header line per configuration, each joined by its own [Separator].
        Dim cHeaders As New Dictionary(Of String, String) From {{"Short", "Code;Qty"}, {"Ref", "Ref|N"}}
        Open()
        ' The one the list does not start with.
        Item(Of ToolStripComboBox)("tsComboConfig").SelectedIndex = 1
        ' The name is read back so the expectations hold whichever configuration sorts first.
        Dim strConfig As String = CStr(Item(Of ToolStripComboBox)("tsComboConfig").SelectedItem)
        ' Closing and reopening checks that the chosen configuration is restored from the stored
        ' setting.
        m_dialog.Close()
        Open()
        Assert.Equal(strConfig, CStr(Item(Of ToolStripComboBox)("tsComboConfig").SelectedItem))

        CreateBOM("tsMenuItemBOM1")
        Dim strFile As String = IO.Path.Combine(m_strPrefs, "frame.csv")
        ClickWithFileDialog("tsExportToCSV", strFile)
        Dim vLines() As String = IO.File.ReadAllLines(strFile)
        Assert.Equal(cHeaders(strConfig), vLines(0))
        ' B-8 and its quantity 2, joined by that configuration's separator.
        Assert.Contains("B-8" & If(strConfig = "Short", ";", "|") & "2", vLines)
        ' A header and three top-level rows: P-1, B-8 and H-2.
        Assert.Equal(4, vLines.Length)
    End Sub

    <Fact>
    Public Sub CSVExport_DescriptionWithAComma_KeepsItsComma()
        IO.File.WriteAllLines(IO.Path.Combine(m_strPrefs, "BOMConfigs", "Named.dat"), {"[Separator]", ";", "Code|1||%s|1", "Name|2||%s|0", "Qty|0||%i|0"})
        m_page.FindShape("Plate").BOMDescription = "Plate, 10 mm"
        Open()
        Item(Of ToolStripComboBox)("tsComboConfig").SelectedItem = "Named"
        CreateBOM("tsMenuItemBOM1")
        Dim strFile As String = IO.Path.Combine(m_strPrefs, "frame.csv")
        ClickWithFileDialog("tsExportToCSV", strFile)
        ' The separator is ";", so the comma stays inside the description field.
        Assert.Contains("P-1;Plate, 10 mm;1", IO.File.ReadAllLines(strFile))
    End Sub

    <Fact>
    Public Sub ExcelExport_ThenImportOfTheChangedWorkbook_WritesTheChangeToTheElement()
        CreateBOM("tsMenuItemBOM1")
        Dim strFile As String = IO.Path.Combine(m_strPrefs, "frame.xlsx")
        ClickWithFileDialog("tsExportToMSExcel", strFile)

        Dim cBook As Infragistics.Documents.Excel.Workbook
        ' ReadAllBytes has already closed the file, so Save can write over it afterwards.
        cBook = Infragistics.Documents.Excel.Workbook.Load(New IO.MemoryStream(IO.File.ReadAllBytes(strFile)))
        Dim cSheet = cBook.Worksheets(0)
        Assert.Equal("Description", cSheet.Rows(0).Cells(2).Value)
        ' Row 0 holds the headers; the plate is searched among the three top-level rows.
        Dim iPlate As Integer = Enumerable.Range(1, 3).First(Function(r) CStr(cSheet.Rows(r).Cells(0).Value) = "P-1")
        cSheet.Rows(iPlate).Cells(2).Value = "Base plate"
        cBook.Save(strFile)

        ' The preview compares, its OK applies.
        Dim cTimer As New Timer With {.Interval = 300}
        AddHandler cTimer.Tick, Sub()
                                    Dim cPreview = Application.OpenForms.OfType(Of DraraRen.dlgPreviewImportExcel)().FirstOrDefault()
                                    If cPreview Is Nothing Then Exit Sub
                                    cTimer.Stop()
                                    AllControls(cPreview).OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.Cast(Of ToolStripItem)()).First(Function(i) i.Name = "tsBtnOK").PerformClick()
                                End Sub
        ' Started before the import, because the preview opens inside the import click and blocks
        ' it.
        cTimer.Start()
        ' ClickWithFileDialog's own timer answers the open dialog, and cTimer presses the
        ' preview's OK.
        ClickWithFileDialog("ImportBOMFromExcel", strFile)
        cTimer.Dispose()
        ' Applying the preview writes the workbook's changed description to the element.
        Assert.Equal("Base plate", m_page.FindShape("Plate").BOMDescription)
    End Sub

End Class
