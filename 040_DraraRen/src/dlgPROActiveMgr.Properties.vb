Imports Infragistics.Win.UltraWinTree

''' <summary>
''' The property pages of the selection: scene and external-link file properties, the element's
''' info (name, material, colour, category), BOM fields and custom data, material, weight and size
''' box; the floating editors put over a grid cell; custom data to and from the children, CSV and
''' Excel files.
''' </summary>
Partial Class dlgPROActiveMgr

    ''' <summary>The grid whose cell the floating combos edit.</summary>
    Private m_cGridEdited As DataGridView

#Region "Selection"

    ''' <summary>
    ''' The nodes selected in the tree shown: the scene tree, the tree by type, the BOM tree (or the
    ''' not-in-BOM tree when it has the focus) or the search results.
    ''' </summary>
    Private Function SelectedTreeNodes() As SelectedNodesCollection
        ' The tree tab shown picks the tree; an index other than 1, 2 or 3 (the scene tab among
        ' them) falls through to the scene tree below.
        Select Case TabTree.SelectedTab.Index
            Case 1 : Return TreeByType.SelectedNodes
            ' On the BOM tab the not-in-BOM tree is used only while it holds the focus, so its
            ' selection counts only while the user is working in it.
            Case 2 : If TreeNotInBOM.Focused Then Return TreeNotInBOM.SelectedNodes Else Return TreeBOM.SelectedNodes
            Case 3 : Return TreeSearch.SelectedNodes
        End Select
        Return TreeScene.SelectedNodes
    End Function

    ''' <summary>
    ''' The elements of the selected nodes (link nodes give their element), each once.
    ''' </summary>
    Private Function SelectedElements() As List(Of IZElement)
        Dim lst As New List(Of IZElement)
        Dim cIZSceneDocUtil As IZSceneDocUtility = m_cIZBaseApp.ActiveDoc
        For Each uNode As UltraTreeNode In SelectedTreeNodes()
            ' Val reads the leading number of the key and Abs makes it positive, so keys "42" and
            ' "-42" both give element 42; a key with no leading number gives 0 and the node is
            ' skipped.
            Dim lElemId As Long = Math.Abs(Val(uNode.Key))
            If lElemId > 0 Then
                ' A failing lookup is swallowed, so one stale node does not stop the other
                ' selected nodes from being read.
                Try
                    Dim cIZElem As IZElement = cIZSceneDocUtil.GetElementById(lElemId)
                    ' The Id check keeps each element once, e.g. a part selected both directly and
                    ' through a link node is listed a single time.
                    If cIZElem IsNot Nothing AndAlso Not lst.Exists(Function(c) c.Id = cIZElem.Id) Then lst.Add(cIZElem)
                Catch ex As Exception
                End Try
            End If
        Next
        Return lst
    End Function

#End Region

#Region "Populate"

    ''' <summary>
    ''' The scene root shows the scene page; an element shows its element and physical pages and,
    ''' when it is externally linked, the link page.
    ''' </summary>
    Private Sub PopulatePropertyPages()
        ' The old flag is saved and the flag set, so CellEnter and CellValueChanged events raised
        ' while the grids are filled return early and write nothing to the elements.
        Dim bDontUpdate As Boolean = m_bDontUpdateDialog
        m_bDontUpdateDialog = True
        ' Any floating editor left over the previous selection's cells is hidden before the grids
        ' are rebuilt.
        HideInputItems()

        Dim bElement As Boolean = m_cIZElmSelected IsNot Nothing
        TabProperties.Tabs(1).Visible = bElement
        TabProperties.Tabs(3).Visible = bElement
        ' AndAlso keeps ExternalLinkOf from being called with no element; an empty link string
        ' means "not linked" and hides the link page.
        TabProperties.Tabs(2).Visible = bElement AndAlso ExternalLinkOf(m_cIZElmSelected) <> ""

        If bElement Then
            PopulateGridElmInfo()
            PopulateGridCustomData()
            PopulatePhysicalPage()
            PopulateAttachments()
            ' The link page is filled only when it is shown, so the link lookup is skipped for
            ' elements that are not linked.
            If TabProperties.Tabs(2).Visible Then PopulateExtLinkPage()
            ' From the scene page, or with no page chosen, the view moves to the element page; any
            ' other page the user was on stays chosen when the selection changes.
            If TabProperties.SelectedTab Is Nothing OrElse TabProperties.SelectedTab.Index = 0 Then TabProperties.SelectedTab = TabProperties.Tabs(1)
        Else
            PopulateScenePage()
            ' The element pages are hidden for the scene root, so the scene page is forced.
            TabProperties.SelectedTab = TabProperties.Tabs(0)
        End If
        ' The saved value is restored rather than False, so a caller that had already set the flag
        ' keeps its own suppression.
        m_bDontUpdateDialog = bDontUpdate
    End Sub

    Private Function ExternalLinkOf(ByVal cIZElem As IZElement) As String
        Try
            ' Assemblies and parts are cast to their own interface to read the link; a failed cast
            ' or call lands in the Catch and gives "".
            If cIZElem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then Return CType(cIZElem, IZAssembly).GetExternallyLinkedInfo(True)
            Return CType(cIZElem, IZPart).GetExternallyLinkedInfo(True)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>Two columns, the first the read-only titles.</summary>
    Private Sub SetupTitleValueGrid(ByVal cGrid As DataGridView, ByVal iRows As Integer)
        ' Rows are cleared first, so each populate call can rebuild the same grid from scratch.
        cGrid.Rows.Clear()
        cGrid.ColumnCount = 2
        cGrid.Columns.Item(0).DefaultCellStyle.BackColor = Color.WhiteSmoke
        cGrid.Columns.Item(0).ReadOnly = True
        cGrid.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        cGrid.ColumnHeadersVisible = False
        cGrid.AllowUserToAddRows = False
        cGrid.RowHeadersWidth = 22
        cGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
        cGrid.EditMode = DataGridViewEditMode.EditOnEnter
        ' Rows.Add(count) adds that many empty rows; with 0 the grid stays empty.
        If iRows > 0 Then cGrid.Rows.Add(iRows)
    End Sub

    Private Sub PopulateGridElmInfo()
        Dim cGrid As DataGridView = GridElementInfo
        ' The row order (0 name, 1 material, 2 colour, 3 category) must match the Case numbers of
        ' GridElementInfo_CellEnter and the rows written by TreeColor_Click and
        ' TreeMaterial_Click.
        SetupTitleValueGrid(cGrid, 4)
        cGrid.Rows.Item(0).Cells(0).Value = "Name"
        cGrid.Rows.Item(1).Cells(0).Value = "Material"
        cGrid.Rows.Item(2).Cells(0).Value = My.Resources.SN_COLOR
        cGrid.Rows.Item(3).Cells(0).Value = My.Resources.SN_CATEGORY

        cGrid.Rows.Item(0).Cells(1).Value = m_cIZElmSelected.Name
        cGrid.Rows.Item(1).Cells(1).Value = MaterialOf(m_cIZElmSelected)
        cGrid.Rows.Item(2).Cells(1).Value = Utils.GetCustomValue(m_cIZElmSelected, My.Resources.SN_COLOR)
        cGrid.Rows.Item(3).Cells(1).Value = Utils.GetCustomValue(m_cIZElmSelected, My.Resources.SN_CATEGORY)
        ' All values are read-only: they are changed only through the editors that
        ' GridElementInfo_CellEnter puts over the cells, never typed into the grid.
        For i As Integer = 0 To 3
            cGrid.Rows.Item(i).Cells(1).ReadOnly = True
        Next
        cGrid.ClearSelection()
    End Sub

    Private Function MaterialOf(ByVal cIZElem As IZElement) As String
        Dim strMaterialname As String = ""
        Try
            Dim bInherited As Boolean
            ' An element that is not an IZPartProperty makes the cast throw; the Catch leaves the
            ' name "". The inherited flag is read but not used.
            CType(cIZElem, IZPartProperty).GetMaterialName(strMaterialname, bInherited)
        Catch ex As Exception
        End Try
        Return strMaterialname
    End Function

    ''' <summary>
    ''' The element's custom data, then the default titles (general, and for assemblies or parts)
    ''' it does not hold yet, then an empty row for a new title.
    ''' </summary>
    Private Sub PopulateGridCustomData()
        Dim cGrid As DataGridView = GridCustomData
        ' One row to start: AddCustomPropertyRows writes the row iRow and then adds a row, so the
        ' row it writes into always exists and one empty row always follows the last written one.
        SetupTitleValueGrid(cGrid, 1)
        Dim iRow As Integer = 0
        Try
            ' If the element's property manager fails, iRow stays 0 and the grid holds only the
            ' default titles.
            AddCustomPropertyRows(cGrid, m_cIZElmSelected.CustomPropertiesMgr(True), iRow)
        Catch ex As Exception
        End Try

        ' Rows above iFirstDefault are the element's own titles; rows from it on are defaults,
        ' which RemoveRepeatedTitles checks against them.
        Dim iFirstDefault As Integer = iRow
        DataUtils.populateGridWithDefaultCustomNames(cGrid, iRow)
        If m_cIZElmSelected.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
            DataUtils.populateGridWithDefaultCustomAssemblyNames(cGrid, iRow)
        Else
            DataUtils.populateGridWithDefaultCustomPartNames(cGrid, iRow)
        End If
        RemoveRepeatedTitles(cGrid, iRow, iFirstDefault)
        cGrid.ClearSelection()
    End Sub

    ''' <summary>From iRow on, a row per property of cMgr (title, value as text), each followed by an empty row.</summary>
    Private Sub AddCustomPropertyRows(ByVal cGrid As DataGridView, ByVal cMgr As IZCustomPropMgr, ByRef iRow As Integer)
        ' Example: three properties fill rows 0 to 2, leave iRow at 3 and end with four rows, row
        ' 3 empty; with no properties nothing is written and the single starting row stays empty.
        For i As Integer = 0 To cMgr.Count - 1
            Dim strTitle As String = ""
            Dim objValue As Object = Nothing
            cMgr.GetAt(i, strTitle, objValue)
            cGrid.Rows(iRow).Cells(0).Value = strTitle
            ' A missing value is shown as an empty text instead of leaving the cell Nothing.
            cGrid.Rows(iRow).Cells(1).Value = If(objValue Is Nothing, "", objValue.ToString)
            iRow += 1
            cGrid.Rows.Add(1)
        Next
    End Sub

    ''' <summary>
    ''' The file properties of a document: the titles of DefaultFileTitles.dat and the properties
    ''' the document holds.
    ''' </summary>
    Private Sub PopulateDocPropertiesGrid(ByVal cGrid As DataGridView, ByVal cIZDoc As IZDoc)
        SetupTitleValueGrid(cGrid, 1)
        Dim iRow As Integer = 0
        ' A document whose manager is not an IZCustomPropMgr gets only the default file titles.
        Dim cMgr As IZCustomPropMgr = TryCast(cIZDoc.CustomDocPropertiesMgr, IZCustomPropMgr)
        If cMgr IsNot Nothing Then AddCustomPropertyRows(cGrid, cMgr, iRow)
        Dim iFirstDefault As Integer = iRow
        DataUtils.populateGridWithDefaultFileProperties(cGrid, iRow)
        RemoveRepeatedTitles(cGrid, iRow, iFirstDefault)
        ' The document is kept in the Tag so GridDocProperties_CellValueChanged knows where an
        ' edited value must be written.
        cGrid.Tag = cIZDoc
        cGrid.ClearSelection()
    End Sub

    ''' <summary>A default title the element or document already holds is not listed twice.</summary>
    Private Sub RemoveRepeatedTitles(ByVal cGrid As DataGridView, ByVal iRow As Integer, ByVal iFirstDefault As Integer)
        ' Default rows are walked from the bottom up, so RemoveAt does not shift rows not yet
        ' checked; each is compared with the own titles in rows 0 to iFirstDefault - 1, and the
        ' first match removes it.
        For i As Integer = iRow - 1 To iFirstDefault Step -1
            For j As Integer = 0 To iFirstDefault - 1
                ' Example: own titles A and B (iFirstDefault 2), defaults B, C, D in rows 2 to 4
                ' and iRow 5; D and C stay, B matches row 1 and is removed, leaving iRow 4 and
                ' rows A, B, C, D.
                If CStr(cGrid.Rows(i).Cells(0).Value) = CStr(cGrid.Rows(j).Cells(0).Value) Then
                    cGrid.Rows.RemoveAt(i)
                    iRow -= 1
                    Exit For
                End If
            Next
        Next
        ' Rows past iRow are trimmed so the grid keeps at most iRow + 1 rows, i.e. one row after
        ' the last title that iRow counts.
        Do While cGrid.Rows.Count > iRow + 1
            cGrid.Rows.RemoveAt(cGrid.Rows.Count - 1)
        Loop
    End Sub

    Private Sub PopulateScenePage()
        Dim cIZDoc As IZDoc = m_cIZBaseApp.ActiveDoc
        SetupTitleValueGrid(GridSceneInfo, 2)
        GridSceneInfo.Rows(0).Cells(0).Value = "Name"
        GridSceneInfo.Rows(0).Cells(1).Value = cIZDoc.Name
        GridSceneInfo.Rows(1).Cells(0).Value = "Elements"
        ' The element count is taken anew each time the scene page is filled.
        GridSceneInfo.Rows(1).Cells(1).Value = GetAllSceneElements().Count
        PopulateDocPropertiesGrid(GridSceneProperties, cIZDoc)
    End Sub

    ''' <summary>The linked file and, when it is open, its file properties.</summary>
    Private Sub PopulateExtLinkPage()
        Dim strLink As String = ExternalLinkOf(m_cIZElmSelected)
        Dim cIZDoc As IZDoc = Nothing
        Try
            ' A failing lookup leaves the document Nothing, which the page shows as a linked file
            ' that is not open.
            cIZDoc = m_cIZBaseApp.GetOpenDocByName(strLink)
        Catch ex As Exception
        End Try
        SetupTitleValueGrid(GridExtLinkInfo, 2)
        GridExtLinkInfo.Rows(0).Cells(0).Value = "File"
        GridExtLinkInfo.Rows(0).Cells(1).Value = strLink
        GridExtLinkInfo.Rows(1).Cells(0).Value = "Open"
        ' Boolean.ToString gives the text "True" or "False".
        GridExtLinkInfo.Rows(1).Cells(1).Value = (cIZDoc IsNot Nothing).ToString
        ' The properties grid can be edited only while the linked document is open; otherwise its
        ' rows are cleared so a previous document's properties are not shown.
        GridExtLinkProperties.Enabled = cIZDoc IsNot Nothing
        If cIZDoc IsNot Nothing Then
            PopulateDocPropertiesGrid(GridExtLinkProperties, cIZDoc)
        Else
            GridExtLinkProperties.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Material and density, weight and surface, and the size box grid: the position in row 0
    ''' and the box (btnCalculateSBox) in row 1.
    ''' </summary>
    Private Sub PopulatePhysicalPage()
        SetupTitleValueGrid(GridMaterial, 1)
        GridMaterial.Rows(0).Cells(0).Value = "Material"
        GridMaterial.Rows(0).Cells(1).Value = MaterialOf(m_cIZElmSelected)
        ' The density label is emptied here and left for other code to fill.
        lblSelectedDensity.Text = ""
        ' A kernel is always chosen, so btnCalculateWeight_Click passes SelectedIndex + 1 of at
        ' least 1.
        If ComboKernel.SelectedIndex < 0 Then ComboKernel.SelectedIndex = 0

        SetupTitleValueGrid(GridGeneral, 2)
        GridGeneral.Rows(0).Cells(0).Value = "Weight"
        ' Weight and surface values stay empty until btnCalculateWeight_Click fills them;
        ' ComboKernel_SelectedIndexChanged relies on an empty weight meaning "not computed yet".
        GridGeneral.Rows(1).Cells(0).Value = "Surface"

        SetupTitleValueGrid(GridCOG, 1)
        GridCOG.Rows(0).Cells(0).Value = "X, Y, Z"

        Dim cGrid As DataGridView = GridSizeBoxPosition
        cGrid.Rows.Clear()
        cGrid.ColumnCount = 3
        cGrid.Columns(0).HeaderText = "X"
        cGrid.Columns(1).HeaderText = "Y"
        cGrid.Columns(2).HeaderText = "Z"
        cGrid.AllowUserToAddRows = False
        cGrid.ReadOnly = True
        ' Two rows: row 0 is filled below, row 1 is left for the size box button named in the
        ' summary.
        cGrid.Rows.Add(2)
        Try
            Dim cIZApp As IZBaseAppOptions = m_cIZBaseApp
            Dim iPrecision As Integer = cIZApp.General.DialogPrecision
            ' The position is read from row 3, columns 0 to 2, of the element's transform to its
            ' parent.
            Dim cMatrix As ICAOCommon.ICMatrix4d = Utils.GetICMtrxTransformToParent(m_cIZElmSelected)
            Dim cUnits As New IPROUnits(m_cIZElmSelected)
            For i As Integer = 0 To 2
                ' Each coordinate is converted from the system length units to the page units
                ' before it is shown.
                Dim dValue As Double = cUnits.ConvertUnits(Nothing, cMatrix.Value(3, i), IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                ' Fixed decimals with the dialog precision, a leading zero, no parentheses and no
                ' digit grouping: 0.5 with precision 2 shows "0.50", 1234.5 shows "1234.50".
                cGrid.Rows(0).Cells(i).Value = FormatNumber(dValue, iPrecision, TriState.True, TriState.False, TriState.False)
            Next
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Floating editors"

    ''' <summary>Puts an editor over the value cell of a grid, on the grid's page.</summary>
    Private Sub PlaceOverCell(ByVal cEditor As Control, ByVal cGrid As DataGridView, ByVal iRow As Integer, ByVal iCol As Integer)
        ' The rectangle is in the grid's coordinates; cutOverflowed False gives the whole cell
        ' even when it is partly scrolled out.
        Dim rc As Rectangle = cGrid.GetCellDisplayRectangle(iCol, iRow, False)
        ' The editor is moved to the grid's parent, so the grid's Left and Top turn cell
        ' coordinates into the editor's coordinates.
        If cEditor.Parent IsNot cGrid.Parent Then cEditor.Parent = cGrid.Parent
        cEditor.Location = New Point(cGrid.Left + rc.Left, cGrid.Top + rc.Top)
        ' The editor is never narrower than 120 pixels, so a narrow cell still leaves room for the
        ' list.
        cEditor.Width = Math.Max(rc.Width, 120)
        cEditor.Visible = True
        cEditor.BringToFront()
    End Sub

    ''' <summary>
    ''' Material, colour and category are picked in a list put over their cell.
    ''' </summary>
    Private Sub GridElementInfo_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridElementInfo.CellEnter
        ' Only the value column reacts, never while the dialog is being filled or with no element
        ' shown; Or evaluates all three tests, none of which can throw.
        If m_bDontUpdateDialog Or e.ColumnIndex <> 1 Or m_cIZElmSelected Is Nothing Then Exit Sub
        ' Any editor already shown is hidden, so only one floating editor is visible at a time.
        HideInputItems()
        Select Case e.RowIndex
            Case 1
                ' Assemblies get no material editor; TreeMaterial_Click skips them as well.
                If m_cIZElmSelected.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then Exit Sub
                txtMaterial.Text = CStr(GridElementInfo.Rows(1).Cells(1).Value)
                ' The text box covers the material cell and the material tree is placed one row
                ' lower, so the tree opens below it like a drop-down list.
                PlaceOverCell(txtMaterial, GridElementInfo, 1, 1)
                PopulateTreeMaterial()
                PlaceOverCell(TreeMaterial, GridElementInfo, 2, 1)
            Case 2
                txtColor.Text = CStr(GridElementInfo.Rows(2).Cells(1).Value)
                PlaceOverCell(txtColor, GridElementInfo, 2, 1)
                PopulateTreeColor()
                PlaceOverCell(TreeColor, GridElementInfo, 3, 1)
            Case 3
                DataUtils.populateCategoryCombo(ComboCategory)
                ' IndexOf gives -1 for a category missing from the list; Math.Max then chooses the
                ' first entry.
                ComboCategory.SelectedIndex = Math.Max(0, ComboCategory.Items.IndexOf(CStr(GridElementInfo.Rows(3).Cells(1).Value)))
                PlaceOverCell(ComboCategory, GridElementInfo, 3, 1)
                ' The edit button sits 4 pixels to the right of the combo, at the same height.
                btnEditCategories.Location = New Point(ComboCategory.Right + 4, ComboCategory.Top)
                btnEditCategories.Visible = True
                btnEditCategories.BringToFront()
        End Select
    End Sub

    ''' <summary>The colours of the custom list of the colour title (Customs\&lt;colour&gt;.dat).</summary>
    Private Sub PopulateTreeColor()
        ' A throwaway combo is filled by the DataUtils helper only so its items can be read.
        Dim cCombo As New ComboBox
        DataUtils.populateComboItems(My.Resources.SN_COLOR, cCombo)
        TreeColor.Nodes.Clear()
        ' The loop starts at 1, so the combo's first item is never offered as a colour; keys are
        ' Color_1, Color_2 and so on, unique within the tree.
        For i As Integer = 1 To cCombo.Items.Count - 1
            TreeColor.Nodes.Add("Color_" & i, CStr(cCombo.Items(i)))
        Next
    End Sub

    ''' <summary>
    ''' The material folder: one node a material file (its name without extension), holding the
    ''' materials it lists, one a line (the first tab-separated field).
    ''' </summary>
    Private Sub PopulateTreeMaterial()
        TreeMaterial.Nodes.Clear()
        Dim strFolder As String = Utils.GetMaterialFolder()
        ' With no material folder the tree stays empty.
        If Not My.Computer.FileSystem.DirectoryExists(strFolder) Then Exit Sub
        ' Every file in the folder is read, whatever its extension, with the system's default
        ' encoding.
        For Each strFile As String In IO.Directory.GetFiles(strFolder)
            Dim cDB As UltraTreeNode = TreeMaterial.Nodes.Add("DB_" & IO.Path.GetFileName(strFile), IO.Path.GetFileNameWithoutExtension(strFile))
            cDB.LeftImages.Add(ImageListMaterial.Images(0))
            For Each strLine As String In IO.File.ReadAllLines(strFile, System.Text.Encoding.Default)
                ' Only the first tab-separated field names the material: a line "Steel<TAB>more"
                ' gives the node "Steel".
                Dim strName As String = strLine.Split(Chr(9))(0).Trim
                ' Blank lines and lines starting with "#" give no node.
                If strName <> "" And Not strName.StartsWith("#") Then
                    ' The child key ends in the child count before the add, so the materials of a
                    ' file are numbered 0, 1, 2 under the file's key.
                    cDB.Nodes.Add(cDB.Key & "_" & cDB.Nodes.Count, strName).LeftImages.Add(ImageListMaterial.Images(1))
                End If
            Next
        Next
    End Sub

    Private Sub TreeColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeColor.Click
        If TreeColor.SelectedNode Is Nothing Then Exit Sub
        Dim strColor As String = TreeColor.SelectedNode.Text
        ' The colour goes to every selected element, not only the one whose info is shown.
        For Each cIZElem As IZElement In SelectedElements()
            cIZElem.CustomPropertiesMgr(True).AddCustomProp(My.Resources.SN_COLOR, strColor, True)
        Next
        ' The grid cell is set directly, since the element info grid has no CellValueChanged
        ' handler to write it back.
        GridElementInfo.Rows(2).Cells(1).Value = strColor
        m_bCustomDataChanged = True
        HideInputItems()
    End Sub

    ''' <summary>A material (not a material file) is given to the selected parts.</summary>
    Private Sub TreeMaterial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeMaterial.Click
        Dim cNode As UltraTreeNode = TryCast(TreeMaterial.SelectedNode, UltraTreeNode)
        ' Material file nodes have no parent, so a click on one does nothing; only a material node
        ' is applied.
        If cNode Is Nothing OrElse cNode.Parent Is Nothing Then Exit Sub
        For Each cIZElem As IZElement In SelectedElements()
            Dim cPartProperty As IZPartProperty = TryCast(cIZElem, IZPartProperty)
            ' Parts and other elements that are not assemblies but do implement IZPartProperty get
            ' the material; And evaluates both tests.
            If cPartProperty IsNot Nothing And cIZElem.Type <> eZElementType.Z_ELEMENT_ASSEMBLY Then
                cPartProperty.SetMaterialName(cNode.Text, False)
            End If
        Next
        GridElementInfo.Rows(1).Cells(1).Value = cNode.Text
        ' Both grids that show the material are updated so the element and physical pages agree.
        GridMaterial.Rows(0).Cells(1).Value = cNode.Text
        HideInputItems()
    End Sub

    ''' <summary>
    ''' A title cell of the empty last row takes a title from the titles list, a value cell a value
    ''' from the title's list; both lists are put over the cell.
    ''' </summary>
    Private Sub GridCustomData_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCustomData.CellEnter, GridSceneProperties.CellEnter, GridExtLinkProperties.CellEnter
        If m_bDontUpdateDialog Then Exit Sub
        ' One handler serves three grids; m_cGridEdited records which one, so the combo handlers
        ' write back to the grid the user entered.
        Dim cGrid As DataGridView = sender
        ComboCustomTitles.Visible = False
        ComboCustomValues.Visible = False
        m_cGridEdited = cGrid
        Dim strTitle As String = CStr(cGrid.Rows(e.RowIndex).Cells(0).Value)
        If e.ColumnIndex = 0 Then
            ' Only an empty title cell offers the titles list; an existing title cannot be renamed
            ' here.
            If strTitle <> "" Then Exit Sub
            DataUtils.populateGridComboWithCustomNames(ComboCustomTitles)
            ' The style is reset to a fixed list each time, since choosing the first entry
            ' switches it to a typeable box.
            ComboCustomTitles.DropDownStyle = ComboBoxStyle.DropDownList
            ' The Tag keeps the row, because the shared combos' handlers need to know which row to
            ' write.
            ComboCustomTitles.Tag = e.RowIndex
            PlaceOverCell(ComboCustomTitles, cGrid, e.RowIndex, 0)
        ElseIf strTitle <> "" Then
            ' The last argument is True only for the element's custom data, which matches the
            ' parent and children entries being handled only for GridCustomData.
            DataUtils.populateComboItems(strTitle, ComboCustomValues, cGrid Is GridCustomData)
            ComboCustomValues.DropDownStyle = ComboBoxStyle.DropDownList
            ComboCustomValues.Tag = e.RowIndex
            PlaceOverCell(ComboCustomValues, cGrid, e.RowIndex, 1)
        End If
    End Sub

    ''' <summary>
    ''' The first entry lets a new title be typed; any other is the title of the row.
    ''' </summary>
    Private Sub ComboCustomTitles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCustomTitles.SelectedIndexChanged
        ' Index changes raised while the combo is filled before it is placed (it was hidden just
        ' before) are ignored by the Visible test.
        If Not ComboCustomTitles.Visible Or ComboCustomTitles.SelectedIndex < 0 Then Exit Sub
        If ComboCustomTitles.SelectedIndex = 0 Then
            ' The style is changed before the text is cleared, so the TextChanged raised by
            ' clearing sees an empty text and writes nothing.
            ComboCustomTitles.DropDownStyle = ComboBoxStyle.DropDown
            ComboCustomTitles.Text = ""
            ComboCustomTitles.Focus()
        Else
            SetEditedTitle(CStr(ComboCustomTitles.SelectedItem))
        End If
    End Sub

    Private Sub ComboCustomTitles_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCustomTitles.TextChanged
        ' While typing, each change is copied to the title cell; an empty text is not written.
        If ComboCustomTitles.Visible And ComboCustomTitles.DropDownStyle = ComboBoxStyle.DropDown And ComboCustomTitles.Text <> "" Then
            m_cGridEdited.Rows(CInt(ComboCustomTitles.Tag)).Cells(0).Value = ComboCustomTitles.Text
        End If
    End Sub

    ''' <summary>The row takes the title and a new empty row follows it.</summary>
    Private Sub SetEditedTitle(ByVal strTitle As String)
        Dim iRow As Integer = CInt(ComboCustomTitles.Tag)
        m_cGridEdited.Rows(iRow).Cells(0).Value = strTitle
        ' When the last row gets a title, an empty row is appended, so there is always a row for
        ' the next new title.
        If iRow = m_cGridEdited.Rows.Count - 1 Then m_cGridEdited.Rows.Add(1)
        ComboCustomTitles.Visible = False
    End Sub

    ''' <summary>
    ''' The first entry lets a value be typed; for custom data the next two take the parent's
    ''' value or give the element's value to its children; any other is the value.
    ''' </summary>
    Private Sub ComboCustomValues_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCustomValues.SelectedIndexChanged
        If Not ComboCustomValues.Visible Or ComboCustomValues.SelectedIndex < 0 Then Exit Sub
        Dim iRow As Integer = CInt(ComboCustomValues.Tag)
        Dim strTitle As String = CStr(m_cGridEdited.Rows(iRow).Cells(0).Value)
        Dim strItem As String = CStr(ComboCustomValues.SelectedItem)
        ' The typeable box starts with the cell's current value; setting that text raises
        ' TextChanged, which writes the same value back.
        If ComboCustomValues.SelectedIndex = 0 Then
            ComboCustomValues.DropDownStyle = ComboBoxStyle.DropDown
            ComboCustomValues.Text = CStr(m_cGridEdited.Rows(iRow).Cells(1).Value)
            ComboCustomValues.Focus()
        ElseIf m_cGridEdited Is GridCustomData And strItem = My.Resources.SN_GETCUSTOMFROMPARENT Then
            Dim cParent As IZElement = m_cIZElmSelected.GetParent
            ' Setting the cell raises GridCustomData_CellValueChanged, which writes the parent's
            ' value to the selected elements; an element with no parent is left unchanged.
            If cParent IsNot Nothing Then m_cGridEdited.Rows(iRow).Cells(1).Value = Utils.GetCustomValue(cParent, strTitle)
            ComboCustomValues.Visible = False
        ElseIf m_cGridEdited Is GridCustomData And strItem = My.Resources.SN_SETCUSTOMTOCHILDREN Then
            ' The value in the cell, not the list entry, goes to the descendants; the element
            ' itself is not written here.
            SetCustomToChildren(m_cIZElmSelected, strTitle, CStr(m_cGridEdited.Rows(iRow).Cells(1).Value))
            ComboCustomValues.Visible = False
        Else
            ' Any other entry becomes the cell value, and the grid's CellValueChanged handler then
            ' writes it to the elements or to the document.
            m_cGridEdited.Rows(iRow).Cells(1).Value = strItem
            ComboCustomValues.Visible = False
        End If
    End Sub

    Private Sub ComboCustomValues_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCustomValues.TextChanged
        ' Each keystroke sets the cell and so goes through CellValueChanged to the elements or
        ' document at once.
        If ComboCustomValues.Visible And ComboCustomValues.DropDownStyle = ComboBoxStyle.DropDown Then
            m_cGridEdited.Rows(CInt(ComboCustomValues.Tag)).Cells(1).Value = ComboCustomValues.Text
        End If
    End Sub

    ''' <summary>A value is written to the selected elements under the row's title.</summary>
    Private Sub GridCustomData_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCustomData.CellValueChanged
        ' Header rows (index -1) and the title column are ignored.
        If m_bDontUpdateDialog Or e.RowIndex < 0 Or e.ColumnIndex <> 1 Then Exit Sub
        Dim strTitle As String = CStr(GridCustomData.Rows(e.RowIndex).Cells(0).Value)
        ' A value typed before its row has a title is not written anywhere.
        If strTitle = "" Then Exit Sub
        Dim strValue As String = CStr(GridCustomData.Rows(e.RowIndex).Cells(1).Value)
        ' The value goes to every selected element under the row's title.
        For Each cIZElem As IZElement In SelectedElements()
            cIZElem.CustomPropertiesMgr(True).AddCustomProp(strTitle, strValue, True)
        Next
        m_bCustomDataChanged = True
    End Sub

    ''' <summary>A value is written to the grid's document (GridSceneProperties / GridExtLinkProperties).</summary>
    Private Sub GridDocProperties_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSceneProperties.CellValueChanged, GridExtLinkProperties.CellValueChanged
        If m_bDontUpdateDialog Or e.RowIndex < 0 Or e.ColumnIndex <> 1 Then Exit Sub
        Dim cGrid As DataGridView = sender
        Dim strTitle As String = CStr(cGrid.Rows(e.RowIndex).Cells(0).Value)
        Dim cIZDoc As IZDoc = TryCast(cGrid.Tag, IZDoc)
        ' No title, or a grid whose Tag holds no document (e.g. a grid cleared for a closed link),
        ' writes nothing.
        If strTitle = "" Or cIZDoc Is Nothing Then Exit Sub
        Dim cMgr As IZCustomPropMgr = TryCast(cIZDoc.CustomDocPropertiesMgr, IZCustomPropMgr)
        If cMgr Is Nothing Then Exit Sub
        cMgr.AddCustomProp(strTitle, CStr(cGrid.Rows(e.RowIndex).Cells(1).Value), True)
        ' The document is marked as modified so its change counts as unsaved.
        cIZDoc.SetModifiedFlag(True)
        ' The flag raised tells the scene's changes apart from the linked document's.
        If cGrid Is GridSceneProperties Then m_bSceneDataChanged = True Else m_bLinkedDataChanged = True
    End Sub

    Private Sub TabProperties_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabProperties.SelectedTabChanged
        ' A floating editor left over the previous page's cells is hidden.
        HideInputItems()
        m_iPreviousSelectedTab = e.Tab.Index
        If m_cIZBaseApp Is Nothing Then Exit Sub
        ' The configurations and search pages are filled only when opened, and only once the
        ' application object is set.
        If e.Tab.Index = 4 Then PopulateConfigurations()
        If e.Tab.Index = 5 Then PrepareSearchPage()
    End Sub

    Private Sub TabCustomAndRevision_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCustomAndRevision.SelectedIndexChanged
        HideInputItems()
    End Sub

#End Region

#Region "Custom data to children, import and export"

    ''' <summary>Every element below cIZElem gets the title with the value.</summary>
    Private Sub SetCustomToChildren(ByVal cIZElem As IZElement, ByVal strTitle As String, ByVal strValue As String)
        Dim lst As New List(Of IZElement)
        ' The list is built by AddElementAndChildren; the loop below starts at index 1, leaving
        ' out its first entry, which the summary takes to be cIZElem itself.
        AddElementAndChildren(cIZElem, lst)
        For i As Integer = 1 To lst.Count - 1
            lst(i).CustomPropertiesMgr(True).AddCustomProp(strTitle, strValue, True)
        Next
    End Sub

    ''' <summary>The selected element's custom data (every row with a title) goes to all its children.</summary>
    Private Sub tsBtnPopulateChildernCustoms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnPopulateChildernCustoms.Click
        If m_cIZElmSelected Is Nothing Then Exit Sub
        For Each cRow As DataGridViewRow In GridCustomData.Rows
            ' Every titled row goes down, default titles with empty values as well, so children
            ' get those titles with "" too; the element list is built anew for each row.
            If CStr(cRow.Cells(0).Value) <> "" Then SetCustomToChildren(m_cIZElmSelected, CStr(cRow.Cells(0).Value), CStr(cRow.Cells(1).Value))
        Next
    End Sub

    ''' <summary>The children's values of the selected element's custom titles are emptied.</summary>
    Private Sub tsbtnClearChildrenCustoms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnClearChildrenCustoms.Click
        If m_cIZElmSelected Is Nothing Then Exit Sub
        Dim lst As New List(Of IZElement)
        ' The list is built once and reused for every title.
        AddElementAndChildren(m_cIZElmSelected, lst)
        For Each cRow As DataGridViewRow In GridCustomData.Rows
            Dim strTitle As String = CStr(cRow.Cells(0).Value)
            If strTitle = "" Then Continue For
            For i As Integer = 1 To lst.Count - 1
                ' Only children that already hold a title have it emptied; no title is added to
                ' the others.
                If Utils.DoesCustomTitleExist(lst(i), strTitle) Then Utils.SetCustomValue(lst(i), strTitle, "")
            Next
        Next
    End Sub

    Private Function AskCustomFile(ByVal strFilter As String, ByVal bSave As Boolean) As String
        Dim dlg As FileDialog = If(bSave, CType(New SaveFileDialog, FileDialog), New OpenFileDialog)
        dlg.Filter = strFilter
        ' Cancel gives "", which every caller reads as "no file chosen".
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return ""
        Return dlg.FileName
    End Function

    ''' <summary>The custom data rows (title, value), one a line separated by ";".</summary>
    Private Sub btnExportCustomToCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportCustomToCSV.Click
        Dim strFile As String = AskCustomFile("CSV (*.csv)|*.csv", True)
        If strFile <> "" Then ExportCustomToCSV(strFile)
    End Sub

    Private Sub ExportCustomToCSV(ByVal strFile As String)
        ' The file is overwritten, not appended to, and written in the system's default encoding.
        Using w As New IO.StreamWriter(strFile, False, System.Text.Encoding.Default)
            For Each cRow As DataGridViewRow In GridCustomData.Rows
                ' Rows with no title, such as the empty last row, are not written.
                If CStr(cRow.Cells(0).Value) <> "" Then w.WriteLine(CStr(cRow.Cells(0).Value) & ";" & CStr(cRow.Cells(1).Value))
            Next
        End Using
    End Sub

    Private Sub btnImportCustomFromCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportCustomFromCSV.Click
        Dim strFile As String = AskCustomFile("CSV (*.csv)|*.csv", False)
        If strFile = "" Then Exit Sub
        Dim lst As New List(Of String())
        For Each strLine As String In IO.File.ReadAllLines(strFile, System.Text.Encoding.Default)
            ' Lines without ";" are skipped; Split keeps every field, and ImportCustoms uses only
            ' the first two.
            If strLine.Contains(";") Then lst.Add(strLine.Split(";"c))
        Next
        ImportCustoms(lst)
    End Sub

    ''' <summary>Each pair (title, value) is written to the selected elements, then shown.</summary>
    Private Sub ImportCustoms(ByVal lst As List(Of String()))
        For Each cIZElem As IZElement In SelectedElements()
            For Each pair As String() In lst
                ' The title is trimmed, the value is not, and a missing value gives "": the line
                ' "Supplier ; X" gives title "Supplier" and value " X".
                If pair(0).Trim <> "" Then cIZElem.CustomPropertiesMgr(True).AddCustomProp(pair(0).Trim, If(pair.Length > 1, pair(1), ""), True)
            Next
        Next
        m_bCustomDataChanged = True
        ' The grid is rebuilt so the imported titles show for the element on display.
        If m_cIZElmSelected IsNot Nothing Then PopulateGridCustomData()
    End Sub

    ''' <summary>The custom data rows as the first two columns of a workbook's first sheet.</summary>
    Private Sub btnExportCustomToMSExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportCustomToMSExcel.Click
        Dim strFile As String = AskCustomFile("Excel (*.xlsx)|*.xlsx", True)
        If strFile = "" Then Exit Sub
        ' A new xlsx workbook with one sheet, "Custom", written from row 0 with no header row.
        Dim cWorkbook As New Infragistics.Documents.Excel.Workbook(Infragistics.Documents.Excel.WorkbookFormat.Excel2007)
        Dim cSheet As Infragistics.Documents.Excel.Worksheet = cWorkbook.Worksheets.Add("Custom")
        Dim iRow As Integer = 0
        For Each cRow As DataGridViewRow In GridCustomData.Rows
            If CStr(cRow.Cells(0).Value) = "" Then Continue For
            cSheet.Rows(iRow).Cells(0).Value = CStr(cRow.Cells(0).Value)
            cSheet.Rows(iRow).Cells(1).Value = CStr(cRow.Cells(1).Value)
            iRow += 1
        Next
        cWorkbook.Save(strFile)
    End Sub

    Private Sub btnImportCustomFromMSExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportCustomFromMSExcel.Click
        Dim strFile As String = AskCustomFile("Excel (*.xlsx;*.xls)|*.xlsx;*.xls", False)
        If strFile = "" Then Exit Sub
        Dim cWorkbook As Infragistics.Documents.Excel.Workbook
        ' ReadWrite sharing lets a workbook that another program holds open still be read; the
        ' stream is closed once the workbook is loaded.
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            cWorkbook = Infragistics.Documents.Excel.Workbook.Load(fs)
        End Using
        Dim cSheet As Infragistics.Documents.Excel.Worksheet = cWorkbook.Worksheets.Item(0)
        Dim lst As New List(Of String())
        ' At most 1001 rows of the first sheet are read, stopping at the first row whose first
        ' cell is empty; values are taken as their text, so a number comes in as its printed form.
        For iRow As Integer = 0 To 1000
            Dim v As Object = cSheet.Rows(iRow).Cells(0).Value
            If v Is Nothing OrElse v.ToString = "" Then Exit For
            Dim v1 As Object = cSheet.Rows(iRow).Cells(1).Value
            lst.Add(New String() {v.ToString, If(v1 Is Nothing, "", v1.ToString)})
        Next
        ImportCustoms(lst)
    End Sub

#End Region

#Region "Weight"

    ''' <summary>
    ''' The weight of the selected element's parts (of the kernel chosen, or all), in the scene's
    ''' units, with the dialog precision.
    ''' </summary>
    Private Sub btnCalculateWeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculateWeight.Click
        If m_cIZElmSelected Is Nothing Then Exit Sub
        Dim cIZApp As IZBaseAppOptions = m_cIZBaseApp
        Dim iPrecision As Integer = cIZApp.General.DialogPrecision
        Dim dMass As Double = 0
        Dim dSurface As Double = 0
        ' The kernel list is 0-based and the utility gets SelectedIndex + 1, so the first entry is
        ' passed as 1.
        Utils.GetWeightOfParts(m_cIZElmSelected, 0, dMass, ComboKernel.SelectedIndex + 1)
        ' The surface does not depend on the chosen kernel.
        Utils.GetSurfaceOfParts(m_cIZElmSelected, dSurface)
        ' Both results use the same fixed-decimal format as the position on the physical page.
        GridGeneral.Rows(0).Cells(1).Value = FormatNumber(dMass, iPrecision, TriState.True, TriState.False, TriState.False)
        GridGeneral.Rows(1).Cells(1).Value = FormatNumber(dSurface, iPrecision, TriState.True, TriState.False, TriState.False)
    End Sub

    ''' <summary>The kernel whose parts the weight counts: the weight shown is computed again.</summary>
    Private Sub ComboKernel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboKernel.SelectedIndexChanged
        ' Kernel changes made while the dialog is filled, or with no element shown, start no
        ' computation.
        If m_bDontUpdateDialog Or m_cIZElmSelected Is Nothing Then Exit Sub
        ' The weight is recomputed only when one is already shown, so choosing a kernel alone
        ' starts no computation.
        If GridGeneral.Rows.Count > 0 AndAlso CStr(GridGeneral.Rows(0).Cells(1).Value) <> "" Then btnCalculateWeight_Click(sender, e)
    End Sub

#End Region

End Class
