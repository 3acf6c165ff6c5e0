Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinDataSource

''' <summary>
''' The BOM jobs of the PRO Active Manager: the BOM type and options of the BOM menu (kept in the
''' same settings dlgSettings edits), the configuration combo, the creation of a BOM tab (one
''' UltraGrid per tab, the tab's Tag, filled by CreateBOM), cell edits written back through
''' CreateBOM.updateField, update, selection, column sizes and layouts.
''' </summary>
Partial Class dlgPROActiveMgr

    ''' <summary>
    ''' What a BOM tab was made from, so that Update makes it again the same way. An empty id list
    ''' means the whole document; more than one id means the nodes selected together.
    ''' </summary>
    Private Class BOMRequest
        Public Name As String
        Public BOMType As Integer
        Public Config As String
        Public CategoryFilter As String
        Public ElementIDs As New List(Of Long)
        Public IncludeCustoms As Boolean
        Public IncludeSuppressed As Boolean
        Public IncludeUnfoldedSM As Boolean
        Public MultiplyForAssembly As Boolean
        Public CountEmptyPN As Boolean
        Public Compact As Boolean
    End Class

    Private m_cBOMRequests As New Dictionary(Of UltraGrid, BOMRequest)
    Private m_iBOMTabCount As Integer                   'Used to give each BOM tab its own key
    Private m_bBOMSettingsLoading As Boolean            'True while the menu is set from the stored settings
    Private m_bUpdatingBOMGrid As Boolean               'True while a cell edit is written back

#Region "BOM settings"
    Private Sub dlgPROActiveMgr_LoadBOM(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowBOMSettings()
    End Sub

    ''' <summary>The configurations and filters listed again, then the stored BOM settings shown.</summary>
    Private Sub ShowBOMSettings()
        ' Filling the combo selects its first entry; the stored selection is read after it.
        m_bBOMSettingsLoading = True
        populateComboConfigs(tsComboConfig, "*.dat")
        populateComboConfigs(tsComboCategoryConfig, "*.flt")
        ' As in dlgSettings, the first entry of the filters is none.
        tsComboCategoryConfig.Items.Insert(0, "")
        GetBOMSettings()
    End Sub

    ''' <summary>
    ''' Sets the BOM menu from the settings dlgSettings saves: the type (the last True of BOMType1
    ''' to 6 wins, as in the dialog), the options, the level of the multi-assembly BOM and the
    ''' selected configuration and filter (stored as the dialog's index, whose first entry is blank).
    ''' </summary>
    Private Sub GetBOMSettings()
        m_bBOMSettingsLoading = True
        Try
            Dim vTypes() As ToolStripMenuItem = BOMTypeItems()
            Dim iType As Integer = 1
            For i As Integer = 1 To 6
                If CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType" & i, CStr(i = 1))) Then iType = i
            Next
            For i As Integer = 1 To 6
                vTypes(i - 1).Checked = (i = iType)
            Next

            tsMenuItemIncludeCustoms.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeCustoms", CStr(True)))
            tsMenuItemIncludeSuppressed.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeSuppressed", CStr(False)))
            tsMenuItemIncludeUnfoldedSM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeUnfoldedSM", CStr(False)))
            tsMenuItemMultiplyForAssembly.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "MultiplyByAssembly", CStr(False)))
            tsMenuItemCountEmptyPN.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeEmptyPN", CStr(True)))
            tsMenuCompactLayoutForStructuredBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "CompactLayout", CStr(False)))
            tsOpenAutoExportedBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "OpenAutoExportedBOM", CStr(True)))
            tsAutoResizeGridColumn.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "AutoResizeGridColumn", CStr(True)))
            m_iMultiBOMLevel = Val(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "MultiLevelBOM", CStr(1)))
            tsMultiBOMLevel.Text = CStr(m_iMultiBOMLevel)

            Dim iConfig As Integer = Val(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedConfig", CStr(0))) - 1
            If iConfig >= 0 And iConfig < tsComboConfig.Items.Count Then tsComboConfig.SelectedIndex = iConfig
            Dim iFilter As Integer = Val(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedCategoryFilter", CStr(0)))
            If iFilter >= 0 And iFilter < tsComboCategoryConfig.Items.Count Then tsComboCategoryConfig.SelectedIndex = iFilter
        Finally
            m_bBOMSettingsLoading = False
        End Try
    End Sub

    Private Function BOMTypeItems() As ToolStripMenuItem()
        Return New ToolStripMenuItem() {tsMenuItemBOM1, tsMenuItemBOM2, tsMenuItemBOM3, tsMenuItemBOM4, tsMenuItemBOM5, tsMenuItemBOM6}
    End Function

    ''' <summary>
    ''' 1 top level, 2 parts only, 3 structured, 4 multi-level, 5 multi-assembly, 6 flat: the
    ''' numbers of the menu items and of dlgSettings' BOMType keys.
    ''' </summary>
    Private Function GetBOMTypeMenu() As Integer
        Dim vTypes() As ToolStripMenuItem = BOMTypeItems()
        For i As Integer = 0 To 5
            If vTypes(i).Checked Then Return i + 1
        Next
        Return 1
    End Function

    ''' <summary>The menu types as CreateBOM numbers them; the flat BOM with its options is 5.</summary>
    Private Function GetCreateBOMType(ByVal iMenuType As Integer) As Integer
        Select Case iMenuType
            Case 6
                Return 5
            Case 5
                Return 1
            Case Else
                Return iMenuType
        End Select
    End Function

    Private Sub SetBOMTypeMenu(ByVal iType As Integer)
        Dim vTypes() As ToolStripMenuItem = BOMTypeItems()
        For i As Integer = 1 To 6
            vTypes(i - 1).Checked = (i = iType)
            SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType" & i, CStr(i = iType))
        Next
    End Sub

    ''' <summary>The BOM type items of the menu (1 to 6 in BOMTypeItems order): one is checked and stored.</summary>
    Private Sub tsMenuItemBOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuItemBOM1.Click, tsMenuItemBOM2.Click, tsMenuItemBOM3.Click, tsMenuItemBOM4.Click, tsMenuItemBOM5.Click, tsMenuItemBOM6.Click
        SetBOMTypeMenu(Array.IndexOf(BOMTypeItems(), sender) + 1)
    End Sub

    Private Sub tsFlatBOMOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsFlatBOMOption.Click
        Dim dlgFlatOptions As New dlgFlatBOMOptions
        dlgFlatOptions.ShowDialog(Me)
    End Sub

    ''' <summary>Each BOM option of the menu is stored under its key of the settings GetBOMSettings reads.</summary>
    Private Sub tsMenuItemBOMOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuItemIncludeCustoms.Click, tsMenuItemIncludeSuppressed.Click, tsMenuItemIncludeUnfoldedSM.Click, tsMenuItemMultiplyForAssembly.Click, tsMenuItemCountEmptyPN.Click, tsMenuCompactLayoutForStructuredBOM.Click
        Dim cItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cKeys As New Dictionary(Of ToolStripMenuItem, String) From {
            {tsMenuItemIncludeCustoms, "IncludeCustoms"}, {tsMenuItemIncludeSuppressed, "IncludeSuppressed"},
            {tsMenuItemIncludeUnfoldedSM, "IncludeUnfoldedSM"}, {tsMenuItemMultiplyForAssembly, "MultiplyByAssembly"},
            {tsMenuItemCountEmptyPN, "IncludeEmptyPN"}, {tsMenuCompactLayoutForStructuredBOM, "CompactLayout"}}
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", cKeys(cItem), CStr(cItem.Checked))
    End Sub

    ''' <summary>The settings dialog edits the same values; the menu shows them again afterwards.</summary>
    Private Sub tsBtnBOMOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnBOMOptions.Click, MenuBOMOptionsDlg.Click
        Dim Preferences As New dlgSettings
        Preferences.ShowDialog(Me)
        ShowBOMSettings()
    End Sub

    ''' <summary>
    ''' Opens the selected configuration file (Prefs\BOMConfigs\&lt;name&gt;.dat) with the program
    ''' that edits it, or the configuration folder when none is selected.
    ''' </summary>
    Private Sub tsBtnConfigBOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnConfigBOM.Click, MenuBOMConfig.Click
        Dim strPath As String = IO.Path.Combine(GetPrefsFolder(), "BOMConfigs")
        If CStr(tsComboConfig.SelectedItem) <> "" Then
            strPath = IO.Path.Combine(strPath, CStr(tsComboConfig.SelectedItem) & ".dat")
        End If
        Try
            System.Diagnostics.Process.Start(strPath)
        Catch ex As Exception
            MessageBox.Show(strPath & vbCrLf & ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Lists the configuration files again, keeping the selected one.</summary>
    Private Sub tsComboConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsComboConfig.Click
        Dim strConfig As String = CStr(tsComboConfig.SelectedItem)
        m_bBOMSettingsLoading = True
        populateComboConfigs(tsComboConfig, "*.dat")
        If strConfig <> "" AndAlso tsComboConfig.Items.Contains(strConfig) Then tsComboConfig.SelectedItem = strConfig
        m_bBOMSettingsLoading = False
    End Sub

    Private Sub tsComboConfig_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsComboConfig.SelectedIndexChanged
        If m_bBOMSettingsLoading Then Exit Sub
        ' Stored as dlgSettings stores it, whose list begins with a blank entry.
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedConfig", CStr(tsComboConfig.SelectedIndex + 1))
    End Sub
#End Region

#Region "BOM creation"
    Private Sub tsBtnCreaBOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnCreaBOM.Click, MenuBOMCreate.Click
        CreateBOMFromSelection()
    End Sub

    ''' <summary>
    ''' Makes a BOM tab of the selected tree nodes (the whole document when none or the scene is
    ''' selected). The multi-assembly type makes one top-level BOM tab for each assembly found
    ''' down to the level of its text box (0: all levels).
    ''' </summary>
    Private Sub CreateBOMFromSelection()
        Dim iMenuType As Integer = GetBOMTypeMenu()
        Dim cIDs As New List(Of Long)
        Dim bWholeDoc As Boolean = (TreeScene.SelectedNodes.Count = 0)
        For i As Integer = 0 To TreeScene.SelectedNodes.Count - 1
            ' Link and ICD nodes carry the negated id of their element.
            Dim lID As Long = Math.Abs(Val(TreeScene.SelectedNodes(i).Key))
            If lID = 0 Then bWholeDoc = True
            If lID > 0 And Not cIDs.Contains(lID) Then cIDs.Add(lID)
        Next
        If bWholeDoc Then cIDs.Clear()

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If iMenuType = 5 Then
            m_iMultiBOMLevel = Val(tsMultiBOMLevel.Text)
            Dim cUtility As IZSceneDocUtility = CType(m_cIZBaseApp.ActiveDoc, IZSceneDocUtility)
            Dim cRoots As New List(Of IZElement)
            If cIDs.Count = 0 Then
                cRoots.Add(CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc).GetTopElement())
            Else
                For Each lID As Long In cIDs
                    cRoots.Add(cUtility.GetElementById(lID))
                Next
            End If
            For Each cRoot As IZElement In cRoots
                AddAssemblyBOMs(cRoot, 0, cRoot.GetParent Is Nothing)
            Next
        Else
            Dim cRequest As BOMRequest = NewBOMRequest(iMenuType)
            cRequest.ElementIDs = cIDs
            If cIDs.Count = 1 Then
                cRequest.Name = CType(m_cIZBaseApp.ActiveDoc, IZSceneDocUtility).GetElementById(cIDs(0)).Name
            Else
                cRequest.Name = IO.Path.GetFileNameWithoutExtension(m_cIZBaseApp.ActiveDoc.Name)
            End If
            CreateBOMTab(cRequest)
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' One top-level BOM for the assembly and for each assembly under it, down to m_iMultiBOMLevel
    ''' levels below the start (0: all). The document's top element gets the document's BOM.
    ''' </summary>
    Private Sub AddAssemblyBOMs(ByVal cIZElm As IZElement, ByVal iLevel As Integer, ByVal bTop As Boolean)
        If cIZElm Is Nothing Then Exit Sub
        If cIZElm.Type <> eZElementType.Z_ELEMENT_ASSEMBLY Then Exit Sub
        Dim cRequest As BOMRequest = NewBOMRequest(5)
        If bTop Then
            cRequest.Name = IO.Path.GetFileNameWithoutExtension(m_cIZBaseApp.ActiveDoc.Name)
        Else
            cRequest.ElementIDs.Add(cIZElm.Id)
            cRequest.Name = cIZElm.Name
        End If
        CreateBOMTab(cRequest)
        If m_iMultiBOMLevel > 0 And iLevel >= m_iMultiBOMLevel Then Exit Sub
        For Each cChild As IZElement In ChildElements(cIZElm)
            AddAssemblyBOMs(cChild, iLevel + 1, False)
        Next
    End Sub

    Private Function NewBOMRequest(ByVal iMenuType As Integer) As BOMRequest
        Dim cRequest As New BOMRequest
        cRequest.BOMType = GetCreateBOMType(iMenuType)
        cRequest.Config = CStr(tsComboConfig.SelectedItem)
        If cRequest.Config = "" Then cRequest.Config = "Default"
        cRequest.CategoryFilter = CStr(tsComboCategoryConfig.SelectedItem)
        cRequest.IncludeCustoms = tsMenuItemIncludeCustoms.Checked
        cRequest.IncludeSuppressed = tsMenuItemIncludeSuppressed.Checked
        cRequest.IncludeUnfoldedSM = tsMenuItemIncludeUnfoldedSM.Checked
        cRequest.MultiplyForAssembly = tsMenuItemMultiplyForAssembly.Checked
        cRequest.CountEmptyPN = tsMenuItemCountEmptyPN.Checked
        cRequest.Compact = tsMenuCompactLayoutForStructuredBOM.Checked
        Return cRequest
    End Function

    ''' <summary>A new tab holding a new grid (the tab's Tag), filled and selected.</summary>
    Private Function CreateBOMTab(ByVal cRequest As BOMRequest) As UltraGrid
        m_iBOMTabCount += 1
        Dim cGrid As New UltraGrid
        cGrid.Name = "BOMGrid" & m_iBOMTabCount
        cGrid.DataSource = New UltraDataSource

        Dim cTab As UltraTab = TabBOM.Tabs.Add("BOM" & m_iBOMTabCount, cRequest.Name)
        cTab.Tag = cGrid
        ' The grid sits below the shared BOM tool strip.
        Dim iTop As Integer = ToolStripBOMGrid.Height
        cGrid.Location = New Point(0, iTop)
        cGrid.Size = New Size(Math.Max(cTab.TabPage.ClientSize.Width, 100), Math.Max(cTab.TabPage.ClientSize.Height - iTop, 100))
        cGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cTab.TabPage.Controls.Add(cGrid)
        cGrid.BringToFront()

        AddHandler cGrid.AfterCellUpdate, AddressOf BOMGrid_AfterCellUpdate
        AddHandler cGrid.AfterRowActivate, AddressOf BOMGrid_AfterRowActivate
        m_cBOMRequests(cGrid) = cRequest

        FillBOMGrid(cGrid, cRequest)
        TabBOM.SelectedTab = cTab
        Return cGrid
    End Function

    ''' <summary>
    ''' Fills the grid through CreateBOM as the request says. The grid's Tag becomes "name;config",
    ''' which the exports and the column layouts read. A saved layout of the configuration is
    ''' applied; without one the columns fit their text when auto-resize is on.
    ''' </summary>
    Private Sub FillBOMGrid(ByVal cGrid As UltraGrid, ByVal cRequest As BOMRequest)
        cGrid.Tag = cRequest.Name & ";" & cRequest.Config

        Dim cBOM As New CreateBOM
        cBOM.ICBaseApp = m_cIZBaseApp
        cBOM.BOMGrid = cGrid
        cBOM.BOMType = cRequest.BOMType
        cBOM.BOMConfig = cRequest.Config
        cBOM.BOMCategoryFilter = cRequest.CategoryFilter
        cBOM.IncludeAllCustoms = cRequest.IncludeCustoms
        cBOM.IncludeSuppressed = cRequest.IncludeSuppressed
        cBOM.IncludeUnfoldedSM = cRequest.IncludeUnfoldedSM
        cBOM.UseAssemblyMultiplicator = cRequest.MultiplyForAssembly
        cBOM.CountEmptyPN = cRequest.CountEmptyPN
        cBOM.StructCompressed = cRequest.Compact

        If cRequest.ElementIDs.Count = 0 Then
            cBOM.elaborateBOM(0)
        ElseIf cRequest.ElementIDs.Count = 1 Then
            cBOM.elaborateBOM(cRequest.ElementIDs(0))
        Else
            ' The elements selected together are selected again in the tree for the multiple BOM.
            m_bDontUpdateDialog = True
            Try
                TreeScene.SelectedNodes.Clear()
                For Each lID As Long In cRequest.ElementIDs
                    Dim cNode As UltraTreeNode = TreeScene.GetNodeByKey(lID.ToString)
                    If cNode IsNot Nothing Then cNode.Selected = True
                Next
            Finally
                m_bDontUpdateDialog = False
            End Try
            cBOM.elaborateMultiSelectionBOM(TreeScene.SelectedNodes)
        End If

        ' A run stopped with Escape leaves "InterruptedByUser"; the rows made so far stay.
        cGrid.Tag = cRequest.Name & ";" & cRequest.Config

        If BOMExport.IsColumnLayoutExisting(cGrid) Then
            BOMExport.LoadColumnLayout(cGrid)
        ElseIf tsAutoResizeGridColumn.Checked Then
            AutoResizeBOMColumns(cGrid)
        End If
    End Sub

    Private Function GetActiveBOMGrid() As UltraGrid
        If TabBOM.SelectedTab Is Nothing Then Return Nothing
        Return TryCast(TabBOM.SelectedTab.Tag, UltraGrid)
    End Function

    ''' <summary>
    ''' The Close of the BOM tool strip: the BOM tab shown is closed with its grid; the next tab
    ''' is shown.
    ''' </summary>
    Private Sub tsBtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnClose.Click
        Dim cTab As UltraTab = TabBOM.SelectedTab
        If cTab Is Nothing Then Exit Sub
        Dim cGrid As UltraGrid = TryCast(cTab.Tag, UltraGrid)
        TabBOM.Tabs.RemoveAt(cTab.Index)
        If cGrid IsNot Nothing Then
            m_cBOMRequests.Remove(cGrid)
            cGrid.Dispose()
        End If
    End Sub

    Private Sub TabBOM_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabBOM.SelectedTabChanged
        Dim bHasGrid As Boolean = e.Tab IsNot Nothing AndAlso TypeOf e.Tab.Tag Is UltraGrid
        For Each cItem As ToolStripItem In ToolStripBOMGrid.Items
            cItem.Enabled = bHasGrid
        Next
    End Sub
#End Region

#Region "BOM grid"
    ''' <summary>An edited cell is written back to the elements of its row.</summary>
    Private Sub BOMGrid_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs)
        If m_bUpdatingBOMGrid Then Exit Sub
        m_bUpdatingBOMGrid = True
        Try
            Dim cBOM As New CreateBOM
            cBOM.updateField(Me, CType(sender, UltraGrid), e.Cell.Row.Index, e.Cell.Column.Index)
            m_bBOMDataChanged = True
        Finally
            m_bUpdatingBOMGrid = False
        End Try
    End Sub

    ''' <summary>With the select toggle on, the elements of the active row are selected in the scene.</summary>
    Private Sub BOMGrid_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        If tsBtnSelectCells.Checked Then SelectBOMRowsInScene(CType(sender, UltraGrid))
    End Sub

    Private Sub tsBtnSelectCells_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSelectCells.Click
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid Is Nothing Then Exit Sub
        If tsBtnSelectCells.Checked Then SelectBOMRowsInScene(cGrid)
    End Sub

    ''' <summary>The element ids a BOM row lists in its Tag (";12;;15").</summary>
    Private Function GetBOMRowElementIDs(ByVal cRow As UltraGridRow) As List(Of Long)
        Dim cIDs As New List(Of Long)
        Dim strIDs As String = CStr(cRow.Tag)
        If strIDs = "" Then Return cIDs
        For Each strID As String In strIDs.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            If Val(strID) > 0 Then cIDs.Add(CLng(Val(strID)))
        Next
        Return cIDs
    End Function

    ''' <summary>Selects in the scene the elements of the selected rows, or of the active row.</summary>
    Private Sub SelectBOMRowsInScene(ByVal cGrid As UltraGrid)
        Dim cRows As New List(Of UltraGridRow)
        For Each cRow As UltraGridRow In cGrid.Rows
            If cRow.Selected Then cRows.Add(cRow)
        Next
        If cRows.Count = 0 And cGrid.ActiveRow IsNot Nothing Then cRows.Add(cGrid.ActiveRow)

        Dim cIDs As New List(Of Long)
        For Each cRow As UltraGridRow In cRows
            cIDs.AddRange(GetBOMRowElementIDs(cRow))
        Next
        SelectElementsInScene(cIDs)
    End Sub

    ''' <summary>Selects the rows of the active BOM that list an element selected in the tree.</summary>
    Private Sub tsBtnSelectRowsInBOMGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSelectRowsInBOMGrid.Click
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid Is Nothing Then Exit Sub
        Dim cIDs As New List(Of Long)
        For i As Integer = 0 To TreeScene.SelectedNodes.Count - 1
            cIDs.Add(Math.Abs(Val(TreeScene.SelectedNodes(i).Key)))
        Next

        cGrid.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Dim cFirst As UltraGridRow = Nothing
        For Each cRow As UltraGridRow In cGrid.Rows
            Dim bSelect As Boolean = False
            For Each lID As Long In GetBOMRowElementIDs(cRow)
                If cIDs.Contains(lID) Then bSelect = True
            Next
            cRow.Selected = bSelect
            If bSelect And cFirst Is Nothing Then cFirst = cRow
        Next
        If cFirst IsNot Nothing Then cGrid.ActiveRow = cFirst
    End Sub

    Private Sub tsBtnUpdateBOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnUpdateBOM.Click
        ' The button opens its items: update and import need a BOM tab.
        Dim bHasGrid As Boolean = GetActiveBOMGrid() IsNot Nothing
        UpdateBOMItem.Enabled = bHasGrid
        ImportBOMFromExcel.Enabled = bHasGrid
    End Sub

    ''' <summary>Makes the active BOM again from the scene, as it was first made.</summary>
    Private Sub UpdateBOMItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateBOMItem.Click
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid Is Nothing OrElse Not m_cBOMRequests.ContainsKey(cGrid) Then Exit Sub
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        FillBOMGrid(cGrid, m_cBOMRequests(cGrid))
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub tsBtnAutoResizeColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnAutoResizeColumns.Click
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid IsNot Nothing Then AutoResizeBOMColumns(cGrid)
    End Sub

    ''' <summary>Each shown column takes the width of its widest text, header included.</summary>
    Private Sub AutoResizeBOMColumns(ByVal cGrid As UltraGrid)
        If cGrid.DisplayLayout.Bands.Count = 0 Then Exit Sub
        cGrid.Refresh()
        cGrid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        For Each cCol As UltraGridColumn In cGrid.DisplayLayout.Bands(0).Columns
            If Not cCol.Hidden Then cCol.Width = cCol.Header.SizeResolved.Width
        Next
    End Sub

    Private Sub tsBtnSaveColumnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSaveColumnLayout.Click
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid Is Nothing Then Exit Sub
        Try
            BOMExport.SaveColumnLayout(cGrid)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsBtnRestoreColumnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnRestoreColumnLayout.Click
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid IsNot Nothing Then BOMExport.LoadColumnLayout(cGrid)
    End Sub
#End Region

End Class
