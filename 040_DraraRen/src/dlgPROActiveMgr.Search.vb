Imports Infragistics.Win.UltraWinTree

''' <summary>
''' The search of the scene: conditions (and/or, field, comparison, value) in GridSearch, edited
''' with the three combos put over their cells; the element types, attachments, links and case
''' options; saved searches (Prefs\SearchConditions14.dat through DataUtils); the search by
''' material or category (dlgSearchByPropertySettings). The results go to TreeSearch.
''' </summary>
Partial Class dlgPROActiveMgr

    ''' <summary>The fixed search fields; the custom titles of Customs\Titles.dat follow them.</summary>
    Private Enum SearchField
        Name = 0
        PartNumber = 1
        Description = 2
        Material = 3
        Category = 4
    End Enum

    ''' <summary>The comparisons of ComboSearchCondition, by index.</summary>
    Private ReadOnly m_strSearchConditions() As String = {"=", "<>", "contains", "does not contain", "starts with", "ends with", ">", "<"}

    ''' <summary>The combos' lists and the grid's four columns, once.</summary>
    Private Sub PrepareSearchPage()
        ' GridSearch.ColumnCount doubles as the prepared flag. The first call sets it to 4, so the
        ' later calls from Load, search, save and load return at once and keep the combos' lists
        ' and selections.
        If GridSearch.ColumnCount = 4 Then Exit Sub
        GridSearch.ColumnCount = 4
        GridSearch.AllowUserToAddRows = False
        GridSearch.RowHeadersWidth = 22
        ' Only the value column stretches. Columns 0 to 2 are read-only because their text is set
        ' through the combos placed over them, not typed.
        GridSearch.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        For i As Integer = 0 To 2
            GridSearch.Columns(i).ReadOnly = True
        Next

        ComboSearchField.Items.Clear()
        ComboSearchField.Items.AddRange(New Object() {"Name", My.Resources.SN_PARTNUMBER, My.Resources.SN_DESCRIPTION, "Material", My.Resources.SN_CATEGORY})
        ' A throwaway ComboBox receives the custom titles and its first item is skipped, so the
        ' next titles follow the five fixed fields. With three items in it, items 1 and 2 become
        ' ComboSearchField indexes 5 and 6.
        Dim cTitles As New ComboBox
        DataUtils.populateGridComboWithCustomNames(cTitles)
        For i As Integer = 1 To cTitles.Items.Count - 1
            ComboSearchField.Items.Add(cTitles.Items(i))
        Next
        ComboSearchCondition.Items.Clear()
        ComboSearchCondition.Items.AddRange(m_strSearchConditions)
        ' Setting these indexes raises SelectedIndexChanged. SearchCombo_SelectedIndexChanged
        ' writes a cell only when the combo is visible and carries a row in its Tag.
        ComboCondition.SelectedIndex = 0
        ComboSearchField.SelectedIndex = 0
        ComboSearchCondition.SelectedIndex = 0
        DataUtils.populateSearchCombo(ComboSavedSearch)
    End Sub

    ''' <summary>A row's cell shows an item of its combo and keeps the item's index in its Tag.</summary>
    Private Sub SetSearchCell(ByVal iRow As Integer, ByVal iCol As Integer, ByVal cCombo As ComboBox, ByVal iIndex As Integer)
        ' An index outside the combo's list leaves the cell untouched, with neither text nor Tag.
        If iIndex < 0 Or iIndex >= cCombo.Items.Count Then Exit Sub
        ' The Tag, not the shown text, is what ElementMatchesSearch and GridSearch_CellEnter read
        ' back, so both are set together here.
        GridSearch.Rows(iRow).Cells(iCol).Tag = iIndex
        GridSearch.Rows(iRow).Cells(iCol).Value = cCombo.Items(iIndex).ToString
    End Sub

    ''' <summary>A new condition with the combos' choices and an empty value.</summary>
    Private Sub tsAddCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsAddCondition.Click
        ' The four columns must exist before the first row is added.
        PrepareSearchPage()
        AddSearchCondition(ComboCondition.SelectedIndex, ComboSearchField.SelectedIndex, ComboSearchCondition.SelectedIndex, "")
        ' The current cell moves to the value column so the user can type the value next. Entering
        ' columns 0 to 2 would show a combo instead.
        GridSearch.CurrentCell = GridSearch.Rows(GridSearch.Rows.Count - 1).Cells(3)
    End Sub

    ''' <summary>
    ''' Used by the add button and by LoadSearchSettings. A negative index, such as the -1 of a
    ''' combo with nothing selected, becomes 0, the first item.
    ''' </summary>
    Private Sub AddSearchCondition(ByVal iCondition As Integer, ByVal iField As Integer, ByVal iComparison As Integer, ByVal strValue As String)
        PrepareSearchPage()
        ' Rows.Add(1) returns the index of the new row. With user-added rows off, that is the last
        ' row.
        Dim iRow As Integer = GridSearch.Rows.Add(1)
        SetSearchCell(iRow, 0, ComboCondition, Math.Max(0, iCondition))
        SetSearchCell(iRow, 1, ComboSearchField, Math.Max(0, iField))
        SetSearchCell(iRow, 2, ComboSearchCondition, Math.Max(0, iComparison))
        GridSearch.Rows(iRow).Cells(3).Value = strValue
    End Sub

    Private Sub tsRemoveCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRemoveCondition.Click
        ' A combo may still sit over the removed row, so all three are hidden.
        If GridSearch.CurrentRow IsNot Nothing Then GridSearch.Rows.Remove(GridSearch.CurrentRow)
        HideSearchCombos()
    End Sub

    Private Sub tsClearConditions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsClearConditions.Click
        GridSearch.Rows.Clear()
        HideSearchCombos()
    End Sub

    ''' <summary>
    ''' Hiding keeps each combo's Tag. The Visible test in SearchCombo_SelectedIndexChanged is what
    ''' stops a hidden combo from writing to its old row.
    ''' </summary>
    Private Sub HideSearchCombos()
        ComboCondition.Visible = False
        ComboSearchField.Visible = False
        ComboSearchCondition.Visible = False
    End Sub

    ''' <summary>The combo of the cell's column is put over it, showing the cell's choice.</summary>
    Private Sub GridSearch_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSearch.CellEnter
        ' The header row (-1) and the value column (3) get no combo.
        HideSearchCombos()
        If e.RowIndex < 0 Or e.ColumnIndex > 2 Then Exit Sub
        ' The column index picks the combo: 0 is and/or, 1 is field and 2 is comparison, matching
        ' the columns SetSearchCell fills.
        Dim cCombo As ComboBox = {ComboCondition, ComboSearchField, ComboSearchCondition}(e.ColumnIndex)
        ' Tag is cleared before SelectedIndex is set, so the change event raised here does not
        ' write back into the grid. The row is stored only afterwards.
        cCombo.Tag = Nothing
        cCombo.SelectedIndex = CInt(Val(GridSearch.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag))
        cCombo.Tag = e.RowIndex
        PlaceOverCell(cCombo, GridSearch, e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub SearchCombo_SelectedIndexChanged(ByVal cCombo As ComboBox, ByVal iCol As Integer)
        ' This skips events raised while a combo is being set up or is hidden. The row test covers
        ' a Tag left from a row that has since been removed.
        If cCombo.Tag Is Nothing OrElse Not cCombo.Visible Then Exit Sub
        Dim iRow As Integer = CInt(cCombo.Tag)
        If iRow < GridSearch.Rows.Count Then SetSearchCell(iRow, iCol, cCombo, cCombo.SelectedIndex)
    End Sub

    Private Sub ComboCondition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCondition.SelectedIndexChanged
        SearchCombo_SelectedIndexChanged(ComboCondition, 0)
    End Sub

    Private Sub ComboSearchField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSearchField.SelectedIndexChanged
        SearchCombo_SelectedIndexChanged(ComboSearchField, 1)
    End Sub

    Private Sub ComboSearchCondition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSearchCondition.SelectedIndexChanged
        SearchCombo_SelectedIndexChanged(ComboSearchCondition, 2)
    End Sub

    ''' <summary>These two options have no check-on-click of their own.</summary>
    Private Sub tsOptSearchAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsOptSearchAttachment.Click
        tsOptSearchAttachment.Checked = Not tsOptSearchAttachment.Checked
    End Sub

    Private Sub tsOptSearchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsOptSearchLink.Click
        tsOptSearchLink.Checked = Not tsOptSearchLink.Checked
    End Sub

    ''' <summary>The value of a search field of an element.</summary>
    Private Function SearchFieldValue(ByVal cIZElem As IZElement, ByVal iField As Integer) As String
        ' Indexes 0 to 4 are the fixed fields. A higher index is a custom title, looked up by the
        ' combo item's current text.
        Select Case iField
            Case SearchField.Name : Return cIZElem.Name
            Case SearchField.PartNumber : Return Utils.GetPartNumber(cIZElem)
            Case SearchField.Description : Return GetDescription(cIZElem)
            Case SearchField.Material : Return MaterialOf(cIZElem)
            Case SearchField.Category : Return Utils.GetCustomValue(cIZElem, My.Resources.SN_CATEGORY)
        End Select
        ' For example, index 5 reads the custom value whose title is the text of ComboSearchField
        ' item 5.
        If iField < ComboSearchField.Items.Count Then Return Utils.GetCustomValue(cIZElem, ComboSearchField.Items(iField).ToString)
        Return ""
    End Function

    ''' <summary>One comparison; numbers compare as numbers when both sides are numbers.</summary>
    Private Function CompareSearchValue(ByVal strValue As String, ByVal iComparison As Integer, ByVal strWanted As String) As Boolean
        ' Null sides become empty strings so the string methods below can run.
        If strValue Is Nothing Then strValue = ""
        If strWanted Is Nothing Then strWanted = ""
        ' Without case sensitivity both sides are lowered, so "Bolt" contains "BOL".
        If Not tsOptCaseSensitive.Checked Then
            strValue = strValue.ToLower
            strWanted = strWanted.ToLower
        End If
        ' Both sides must be numeric for a number comparison. "10" > "9" is true as numbers, but
        ' the ordinal text comparison would give false because '1' sorts before '9'. Contains,
        ' starts with and ends with always compare text.
        Dim bNumbers As Boolean = IsNumeric(strValue) And IsNumeric(strWanted)
        ' The cases follow the order of m_strSearchConditions; an unknown index falls through to
        ' False.
        Select Case iComparison
            ' When both are numeric, "1.0" equals "1"; otherwise equality is exact text.
            Case 0 : Return If(bNumbers, Val(strValue) = Val(strWanted), strValue = strWanted)
            Case 1 : Return If(bNumbers, Val(strValue) <> Val(strWanted), strValue <> strWanted)
            Case 2 : Return strValue.Contains(strWanted)
            Case 3 : Return Not strValue.Contains(strWanted)
            Case 4 : Return strValue.StartsWith(strWanted)
            Case 5 : Return strValue.EndsWith(strWanted)
            Case 6 : Return If(bNumbers, Val(strValue) > Val(strWanted), String.CompareOrdinal(strValue, strWanted) > 0)
            Case 7 : Return If(bNumbers, Val(strValue) < Val(strWanted), String.CompareOrdinal(strValue, strWanted) < 0)
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Whether an element is found: of a type searched for, with attachments or an external link
    ''' when asked, and meeting the conditions taken in order, each joined to the result so far by
    ''' its and/or (the first one's is not used).
    ''' </summary>
    Private Function ElementMatchesSearch(ByVal cIZElem As IZElement) As Boolean
        ' Elements that are not assemblies, parts or sheet metal never match, whatever the
        ' conditions.
        Select Case cIZElem.Type
            Case eZElementType.Z_ELEMENT_ASSEMBLY : If Not tsOptSearchAssembly.Checked Then Return False
            Case eZElementType.Z_ELEMENT_PART : If Not tsOptSearchPart.Checked Then Return False
            Case eZElementType.Z_ELEMENT_SHEETMETAL_PART : If Not tsOptSearchSM.Checked Then Return False
            Case Else : Return False
        End Select
        ' Each filter applies only when its option is checked. The element then needs a
        ' non-Nothing attachment set or a non-empty external link.
        If tsOptSearchAttachment.Checked AndAlso AttachmentSet(cIZElem, False) Is Nothing Then Return False
        If tsOptSearchLink.Checked AndAlso ExternalLinkOf(cIZElem) = "" Then Return False

        ' With no condition rows the result stays True, so every element passing the filters above
        ' is found.
        Dim bResult As Boolean = True
        For iRow As Integer = 0 To GridSearch.Rows.Count - 1
            Dim cCells As DataGridViewCellCollection = GridSearch.Rows(iRow).Cells
            Dim bCondition As Boolean = CompareSearchValue(SearchFieldValue(cIZElem, CInt(Val(cCells(1).Tag))), CInt(Val(cCells(2).Tag)), CStr(cCells(3).Value))
            ' Conditions fold left to right with no precedence: A, or B, and C gives (A Or B) And
            ' C. A Tag of 1 means or; any other value means and.
            If iRow = 0 Then
                bResult = bCondition
            ElseIf Val(cCells(0).Tag) = 1 Then
                bResult = bResult Or bCondition
            Else
                bResult = bResult And bCondition
            End If
        Next
        Return bResult
    End Function

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PrepareSearchPage()
        ' EndEdit commits a value still being typed, so the search reads it.
        GridSearch.EndEdit()
        HideSearchCombos()
        ' FindAll keeps the order of GetAllSceneElements, and the results are listed flat, one
        ' node per element.
        Dim lst As List(Of IZElement) = GetAllSceneElements().FindAll(AddressOf ElementMatchesSearch)

        TreeSearch.BeginUpdate()
        TreeSearch.Nodes.Clear()
        For Each cIZElem As IZElement In lst
            AddSearchNode(TreeSearch.Nodes, cIZElem)
        Next
        TreeSearch.EndUpdate()
        ' The status shows the number of elements found, and the fourth tab of TabTree is brought
        ' forward to show them.
        lblSearchStatus.Text = lst.Count.ToString
        TabTree.SelectedTab = TabTree.Tabs(3)
    End Sub

    Private Function AddSearchNode(ByVal cNodes As TreeNodesCollection, ByVal cIZElem As IZElement) As UltraTreeNode
        ' The key is the element id, and DataKey keeps the type. Images 2, 10 and 6 are the plain
        ' assembly, sheet metal and part icons of the list built in Load.
        Dim cNode As UltraTreeNode = cNodes.Add(cIZElem.Id.ToString, cIZElem.Name)
        cNode.DataKey = cIZElem.Type
        Select Case cIZElem.Type
            Case eZElementType.Z_ELEMENT_ASSEMBLY : cNode.LeftImages.Add(ImageListIcons.Images(2))
            Case eZElementType.Z_ELEMENT_SHEETMETAL_PART : cNode.LeftImages.Add(ImageListIcons.Images(10))
            Case Else : cNode.LeftImages.Add(ImageListIcons.Images(6))
        End Select
        Return cNode
    End Function

#Region "Saved searches"

    Private Sub btnSaveSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSearch.Click
        PrepareSearchPage()
        ' LoadSearchSettings splits on ';', so semicolons in the name become spaces. A cancelled
        ' or blank input saves nothing.
        Dim strName As String = InputBox(My.Resources.SNFIELDTITLE, "DraraRen").Replace(";", " ").Trim
        If strName = "" Then Exit Sub
        If DataUtils.SaveSearchSettings(strName, Me) Then
            DataUtils.populateSearchCombo(ComboSavedSearch)
            ' Selecting the last item raises ComboSavedSearch_SelectedIndexChanged, which loads
            ' that item into the options and grid.
            ComboSavedSearch.SelectedIndex = ComboSavedSearch.Items.Count - 1
        End If
    End Sub

    Private Sub btnDeleteSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSearch.Click
        Dim info As SettingInfo = TryCast(ComboSavedSearch.SelectedItem, SettingInfo)
        If info Is Nothing Then Exit Sub
        If DataUtils.DeleteSearchSettings(info.ID) Then
            DataUtils.populateSearchCombo(ComboSavedSearch)
            ' The grid and the options keep the deleted search's conditions; only the combo's text
            ' is cleared.
            ComboSavedSearch.Text = ""
        End If
    End Sub

    ''' <summary>A saved search fills the options and the conditions.</summary>
    Private Sub ComboSavedSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSavedSearch.SelectedIndexChanged
        ' Only SettingInfo items load anything; any other selection leaves the page unchanged.
        Dim info As SettingInfo = TryCast(ComboSavedSearch.SelectedItem, SettingInfo)
        If info IsNot Nothing Then LoadSearchSettings(DataUtils.GetSearchSettings(info.ID))
    End Sub

    ''' <summary>
    ''' A line as SaveSearchSettings writes it: ID; name; assemblies; parts; sheet metal; 0; case;
    ''' then and/or; field; comparison; value for each condition.
    ''' </summary>
    Private Sub LoadSearchSettings(ByVal strLine As String)
        ' For example, "3;Bolts;1;1;0;0;0;0;1;2;M6" checks assemblies and parts, unchecks sheet
        ' metal and case, and adds one condition: and, field 1 (part number), comparison 2
        ' (contains), value "M6".
        Dim strFields() As String = strLine.Split(";"c)
        ' A line with fewer than seven fields changes nothing. Field 5 is not read.
        If strFields.Length < 7 Then Exit Sub
        PrepareSearchPage()
        tsOptSearchAssembly.Checked = Val(strFields(2)) <> 0
        tsOptSearchPart.Checked = Val(strFields(3)) <> 0
        tsOptSearchSM.Checked = Val(strFields(4)) <> 0
        tsOptCaseSensitive.Checked = Val(strFields(6)) <> 0
        GridSearch.Rows.Clear()
        ' The loop stops at the last complete group of four, so a trailing partial group is
        ' ignored.
        For i As Integer = 7 To strFields.Length - 4 Step 4
            AddSearchCondition(CInt(Val(strFields(i))), CInt(Val(strFields(i + 1))), CInt(Val(strFields(i + 2))), strFields(i + 3))
        Next
    End Sub

    Private Sub btnApplySettingSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplySettingSearch.Click
        ' The selected saved search is reloaded before running, replacing any grid edits made
        ' since. With nothing selected, the current grid is searched.
        ComboSavedSearch_SelectedIndexChanged(sender, e)
        btnSearch_Click(sender, e)
    End Sub

#End Region

#Region "Search by material and category"

    Private Sub tsSearchMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchMaterial.Click
        SearchByProperty(AddressOf MaterialOf)
    End Sub

    Private Sub tsSearchCategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchCategories.Click
        ' This uses the same custom value as the Category search field.
        SearchByProperty(Function(c) Utils.GetCustomValue(c, My.Resources.SN_CATEGORY))
    End Sub

    Private Sub tsSearchSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchSettings.Click
        ' SearchByProperty reads its settings from the registry on every run, so changes made in
        ' this dialog apply to the next search.
        Dim dlg As New dlgSearchByPropertySettings
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' TreeSearch gets one node a value of the property, holding the elements having it. With the
    ''' settings of dlgSearchByPropertySettings, assemblies are listed themselves (search assemblies)
    ''' and either stand for their content (treated as parts) or are looked into.
    ''' </summary>
    Private Sub SearchByProperty(ByVal getValue As Func(Of IZElement, String))
        ' A stored 0 means on. The default "1" therefore leaves both off: assemblies are not
        ' listed and the search descends into them.
        Dim bAssembliesAsParts As Boolean = Val(GetSetting("IronPROXT-PROActiveManager", "SearchPropertiesSettings", "ElaborateAssembliesAsPart", "1")) = 0
        Dim bSearchAssemblies As Boolean = Val(GetSetting("IronPROXT-PROActiveManager", "SearchPropertiesSettings", "CountAssemblies", "1")) = 0

        TreeSearch.BeginUpdate()
        TreeSearch.Nodes.Clear()
        ' Unlike btnSearch_Click, this walks the tree from the top elements, so what is visited
        ' depends on the assembly settings.
        For Each cIZelem As IZElement In SceneTopElements()
            AddByProperty(cIZelem, getValue, bAssembliesAsParts, bSearchAssemblies)
        Next
        TreeSearch.EndUpdate()
        ' The status counts value groups, not elements, unlike btnSearch_Click.
        lblSearchStatus.Text = TreeSearch.Nodes.Count.ToString
        TabTree.SelectedTab = TabTree.Tabs(3)
    End Sub

    Private Sub AddByProperty(ByVal cIZElem As IZElement, ByVal getValue As Func(Of IZElement, String), ByVal bAssembliesAsParts As Boolean, ByVal bSearchAssemblies As Boolean)
        Dim bAssembly As Boolean = cIZElem.Type = eZElementType.Z_ELEMENT_ASSEMBLY
        ' An assembly is grouped only when assemblies are searched. Parts and sheet metal are
        ' always grouped, and other types never are.
        If Not bAssembly Or bSearchAssemblies Then
            If bAssembly Or cIZElem.Type = eZElementType.Z_ELEMENT_PART Or cIZElem.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                Dim strValue As String = getValue(cIZElem)
                ' Group keys prefix the value with "Value_", so two parts with material "Steel"
                ' share the node "Value_Steel". An empty value gets its own group, captioned
                ' SN_EMPTY_VALUE_FOR_CUSTOM.
                Dim cGroup As UltraTreeNode = TreeSearch.Nodes("Value_" & strValue)
                If cGroup Is Nothing Then cGroup = TreeSearch.Nodes.Add("Value_" & strValue, If(strValue = "", My.Resources.SN_EMPTY_VALUE_FOR_CUSTOM, strValue))
                AddSearchNode(cGroup.Nodes, cIZElem)
            End If
        End If
        ' The descent happens whether or not the assembly itself was listed. When assemblies count
        ' as parts, their children are never visited; with the defaults, an assembly of three
        ' parts adds those three parts to their groups.
        If bAssembly And Not bAssembliesAsParts Then
            For Each cChild As IZElement In ChildElements(cIZElem)
                AddByProperty(cChild, getValue, bAssembliesAsParts, bSearchAssemblies)
            Next
        End If
    End Sub

#End Region

End Class
