' Builds a bill-of-materials table in an UltraGrid bound to an UltraDataSource from the element
' tree of the active scene document, and writes edits made in that grid back to the elements. A
' caller sets ICBaseApp, BOMGrid and the option properties, then calls elaborateBOM,
' elaborateBOMSearch or elaborateMultiSelectionBOM; each loads the column definitions into
' m_cArrayFields, rebuilds the grid columns in initGridBOMList and feeds elements to the recursive
' PopulateBOMGrid. PopulateBOMGrid either adds a row or merges the element into a row found by
' findValueInBomList or findValueInCompressBomList, adding its quantity, weight and <SUM> values
' and appending its id to the row Tag. GetValueFromElement resolves every column value from a
' ConfigEntry, and updateField reads the semicolon-separated ids in a row Tag to push an edited
' cell back to those elements. Pressing Escape during a run and confirming sets the grid Tag to
' "InterruptedByUser", which every loop checks so it can stop.
Imports Infragistics.Documents.Excel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.IO
Imports Infragistics.Win.UltraWinTree
Imports interop

''' <summary>
''' State here lives for one run. Set ICBaseApp and BOMGrid before calling any elaborate method,
''' because both are read without checks and the grid's DataSource is cast to UltraDataSource
''' everywhere. Each run rebuilds m_cArrayFields from the configuration and clears it at the end.
''' Any method that reads the field list, such as getActiveBOMLevel or GetFieldQuantity, therefore
''' only works while a run is in progress.
''' </summary>
Public Class CreateBOM
    'elaborate Bill of Material
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As System.Windows.Forms.Keys) As Short

    ''' <summary>
    ''' Application object received through ICBaseApp. The active document is copied from it into
    ''' m_cIZDoc at that moment, and the elaborate methods walk that document.
    ''' </summary>
    Private m_cIZBase As ValvaVik.IZBaseApp
    ''' <summary>
    ''' Document whose elements the elaborate methods resolve by id or walk from the top element. It
    ''' is captured only when ICBaseApp is set, whereas updateField asks the dialog manager for the
    ''' current active document instead.
    ''' </summary>
    Private m_cIZDoc As ValvaVik.IZDoc
    ''' <summary>
    ''' Target grid. All row, column and Tag manipulation in this class goes through it or through
    ''' its UltraDataSource.
    ''' </summary>
    Private m_cGrid As UltraGrid  'Grid Managment

    ''' <summary>
    ''' Holds one ConfigEntry per configured column, in file order. The list position i is used as
    ''' the data column key "_i" in initGridBOMList and in FormatExpression, so the order of entries
    ''' defines the order of the grid columns.
    ''' </summary>
    Private m_cArrayFields As System.Collections.ArrayList 'array of stuctures to save definition of field that will be populated in the bom
    Private m_bIncludeAllCustoms As Boolean  'Include Custom Properties of Elements
    ''' <summary>
    ''' The code branches on values 1 to 5. Value 1 expands only the first level, 2 takes the
    ''' flat-BOM path, 3 and 4 allow the compressed structure and force counting of empty part
    ''' numbers, and 5 reads extra stored FlatBOMOption settings.
    ''' </summary>
    Private m_iBOMTYpe As Integer '0 -> Leaf, 1 -> 1° Level
    Private m_bIncludeSuppressed As Boolean 'include suppressed element
    Private m_bIncludeUnfoldedSM As Boolean 'Include Sheetmetal Unformed Element (condidered as single part)
    Private m_strBOMConfig As String
    ''' <summary>
    ''' Position of the first field marked CountUsingThisField, counted without fields of type 17 or
    ''' 18. It falls back to the part-number position when none is marked. Per-level reference
    ''' columns are inserted starting at this position, so every later column index is shifted
    ''' relative to it.
    ''' </summary>
    Private m_iIdxFieldRefStructBOM As Integer
    ''' <summary>
    ''' Set when no counting field exists. PopulateBOMGrid then skips the merge search entirely, so
    ''' each counted element gets a row of its own.
    ''' </summary>
    Private m_bDontCount As Boolean 'Used m_iIdxFieldRefStructBOM, ma solo per l'ultimo livello della struttura 
    Private m_bUseAssemblyMultiplicator As Boolean 'Assume that sub assembly is repeated for each occurence in the parent assembly
    Private m_bCountEmptyPN As Boolean 'count the empty part number
    ''' <summary>
    ''' Per-depth counters, one entry for each nesting level reached. Each new row increments the
    ''' counter of its own level. In compressed mode the counters from level 0 down to the current
    ''' one are joined as the dotted number shown in the level column.
    ''' </summary>
    Private m_iLevel() As Integer 'for each BOM level store the order number of appearance
    Private m_bCompressStructure As Boolean 'included only parts placed in the last level, create a structured BOM
    ''' <summary>
    ''' Filled from the [VirtualCode_Folder] section of the configuration. When it is not blank, an
    ''' element whose part number has a matching .dat file in this folder is expanded into rows read
    ''' from that file instead of being counted itself.
    ''' </summary>
    Private m_strVirtualCodeFolder As String
    Private m_bBOMBySearchedElements As Boolean
    Private m_strExcelSeedFile As String
    Private m_bExportTitleInExcel As Boolean
    Private m_bExportValuesInExcel As Boolean
    Private m_iSortType As Integer 'info to define the sorting order of componets
    Private m_strSortField As String
    ''' <summary>
    ''' Name of the category filter. When it is not empty, elaborateBOM and
    ''' elaborateMultiSelectionBOM pass it to DataUtils.getCategoryBOMFilters to get the category
    ''' list.
    ''' </summary>
    Private m_strBOMCategoryFilter As String
    ''' <summary>
    ''' Categories compared case-insensitively with each element's category custom property. Nothing
    ''' disables filtering. An empty array excludes everything in include mode and nothing in
    ''' exclude mode.
    ''' </summary>
    Private m_strFilterCategories() As String
    ''' <summary>
    ''' Filter mode read in PopulateBOMGrid. Value 0 keeps only the listed categories; any other
    ''' value keeps everything except the listed categories.
    ''' </summary>
    Private m_iListCategoriesType As Integer



    Sub New()

    End Sub

    ''' <summary>
    ''' Setting this also captures the application's active document at that moment. Set it again
    ''' after the active document changes, or the elaborate methods keep reading the old document.
    ''' </summary>
    Public WriteOnly Property ICBaseApp() As ValvaVik.IZBaseApp
        Set(ByVal value As ValvaVik.IZBaseApp)
            m_cIZBase = value
            m_cIZDoc = m_cIZBase.ActiveDoc
        End Set
    End Property


    ''' <summary>
    ''' The grid must already have an UltraDataSource as its DataSource. initGridBOMList clears that
    ''' source's columns and rows and rebuilds them on every run.
    ''' </summary>
    Public WriteOnly Property BOMGrid() As UltraWinGrid.UltraGrid
        Set(ByVal value As UltraWinGrid.UltraGrid)
            m_cGrid = value
        End Set
    End Property

    ''' <summary>
    ''' When True, PopulateBOMGrid never descends into children. Only the elements listed by the
    ''' search node are processed.
    ''' </summary>
    Public WriteOnly Property BOMOfSearchCondition() As Boolean
        Set(ByVal value As Boolean)
            m_bBOMBySearchedElements = value
        End Set
    End Property

    Public WriteOnly Property IncludeAllCustoms() As Boolean
        Set(ByVal value As Boolean)
            m_bIncludeAllCustoms = value
        End Set
    End Property

    Public WriteOnly Property IncludeSuppressed() As Boolean
        Set(ByVal value As Boolean)
            m_bIncludeSuppressed = value
        End Set
    End Property

    Public WriteOnly Property IncludeUnfoldedSM() As Boolean
        Set(ByVal value As Boolean)
            m_bIncludeUnfoldedSM = value
        End Set
    End Property

    Public WriteOnly Property UseAssemblyMultiplicator() As Boolean
        Set(ByVal value As Boolean)
            m_bUseAssemblyMultiplicator = value
        End Set
    End Property

    Public WriteOnly Property CountEmptyPN() As Boolean
        Set(ByVal value As Boolean)
            m_bCountEmptyPN = value
        End Set
    End Property

    ''' <summary>
    ''' Configuration name without extension, looked up as a .dat file under the BOMConfigs
    ''' preferences folder. An empty name, or a file that yields no fields, falls back to the three
    ''' default columns.
    ''' </summary>
    Public WriteOnly Property BOMConfig() As String
        Set(ByVal value As String)
            m_strBOMConfig = value
        End Set
    End Property

    ''' <summary>
    ''' Empty means no filter. In that case m_strFilterCategories is not reloaded by the elaborate
    ''' methods.
    ''' </summary>
    Public WriteOnly Property BOMCategoryFilter() As String
        Set(ByVal value As String)
            m_strBOMCategoryFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Read at the start of each run. It also changes the grid setup: for types 3 and 4, clicking a
    ''' column header selects the column instead of sorting.
    ''' </summary>
    Public WriteOnly Property BOMType() As Integer
        Set(ByVal value As Integer)
            m_iBOMTYpe = value
        End Set
    End Property

    ''' <summary>
    ''' Only honoured for BOM types 3 and 4. Every elaborate method resets it to False for other
    ''' types before the grid is built.
    ''' </summary>
    Public WriteOnly Property StructCompressed() As Boolean
        Set(ByVal value As Boolean)
            m_bCompressStructure = value
        End Set
    End Property

    ''' <summary>
    ''' Applied in GetOrderedChildren. Value 0 keeps the document's child order, 1 sorts by element
    ''' id, 2 by part number, and 3 by the custom property named in SortByCustomTitle.
    ''' </summary>
    Public WriteOnly Property SortType() As Integer
        Set(ByVal value As Integer)
            m_iSortType = value
        End Set
    End Property

    ''' <summary>
    ''' Custom property title used by sort type 3. When it is empty, the comparer treats all
    ''' elements as equal.
    ''' </summary>
    Public WriteOnly Property SortByCustomTitle() As String
        Set(ByVal value As String)
            m_strSortField = value
        End Set
    End Property

    ''' <summary>
    ''' Writes the edited cell at iRow, iCol back to every element whose id is listed in that row's
    ''' Tag. Only columns whose ConfigEntry GetValueFrom is 1 to 5 are written: part number,
    ''' description, custom, material and element name. Errors for one element are swallowed so the
    ''' other ids in the row are still processed. Example: a row Tag ";12;;15" updates elements 12
    ''' and 15 with the same text.
    ''' </summary>
    Public Sub updateField(ByVal cDlgMgr As dlgPROActiveMgr, ByVal cGrid As UltraGrid, ByVal iRow As Integer, ByVal iCol As Integer)
        ' A negative row index, for example from a header click, carries no element ids.
        If iRow < 0 Then Exit Sub
        Dim strElementIDs As String = CType(cGrid.Rows(iRow).Tag, String)
        ' Rows created by the grid's add-new line, or rows never filled by PopulateBOMGrid, have
        ' no id list and are ignored.
        If strElementIDs = "" Then Exit Sub 'it could be an empty bom line 
        ' Column Tags are set by initGridBOMList, by addCustomsDataToBom and, for inserted level
        ' columns, by PopulateBOMGrid with the reference field's entry. A column without a Tag is
        ' not editable back to the model.
        Dim cFieldInfo As ConfigEntry = CType(cGrid.DisplayLayout.Bands(0).Columns(iCol).Tag, ConfigEntry)
        If cFieldInfo Is Nothing Then Exit Sub

        ' Current text of the edited cell. When the cell Tag holds a value different from this
        ' text, the text is stored as an expression on the element instead of a plain value.
        Dim strOldValue As String = cGrid.Rows(iRow).Cells(iCol).Text

        ' Row Tags look like ";12;" or ";12;;15" because PopulateBOMGrid appends ";" & id to an
        ' existing tag. RemoveEmptyEntries drops the blank pieces so only real ids remain.
        Dim sSplitChar() As Char = {";"c}
        If cFieldInfo.GetValueFrom > 0 And cFieldInfo.GetValueFrom <= 5 Then
            Dim vElID() As String = strElementIDs.Split(sSplitChar, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To vElID.Length - 1
                ' Val returns 0 for text that is not numeric, and the check below skips it.
                Dim lElmID As Long = Val(vElID(i))
                If lElmID > 0 Then
                    Try
                        ' Resolves ids against the dialog's current active document rather than
                        ' the document captured in m_cIZDoc.
                        Dim cIZSceneUtility As ValvaVik.IZSceneDocUtility = CType(cDlgMgr.ICApplication.ActiveDoc, ValvaVik.IZSceneDocUtility)
                        Dim cIzelm As ValvaVik.IZElement = cIZSceneUtility.GetElementById(lElmID)
                        If Not cIzelm Is Nothing Then
                            Select Case cFieldInfo.GetValueFrom
                                Case 1, 2 'part/assembly number or description
                                    ' Every element that is not an assembly is cast to IZPart. A
                                    ' cast failure is caught by the outer Try and skips only this
                                    ' id.
                                    If cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                                        Dim cAssy As ValvaVik.IZAssembly = CType(cIzelm, ValvaVik.IZAssembly)
                                        ' A non-empty cell Tag selects the expression path. The
                                        ' typed text is stored through SetIPROCodeGenExpression
                                        ' only when it differs from the Tag, and the cell is then
                                        ' refreshed with the value the element reports afterwards.
                                        If cGrid.Rows(iRow).Cells(iCol).Tag <> "" Then 'sono soddisfatti i filtri, non tutti o in parte, verificare tutto
                                            If cFieldInfo.GetValueFrom = 1 Then
                                                'manage expression of format <..>
                                                If cGrid.Rows(iRow).Cells(iCol).Tag <> strOldValue Then
                                                    IPROCodeGenUtils.SetIPROCodeGenExpression(cIzelm, "PartNumber", strOldValue)
                                                End If
                                                ' Replaces the typed text with the element's
                                                ' resulting part number, so the grid shows the
                                                ' evaluated value rather than the expression.
                                                cGrid.Rows(iRow).Cells(iCol).Value = cAssy.BOMPartNumber
                                            Else
                                                If cGrid.Rows(iRow).Cells(iCol).Tag <> strOldValue Then
                                                    IPROCodeGenUtils.SetIPROCodeGenExpression(cIzelm, "Description", strOldValue)
                                                End If
                                                cGrid.Rows(iRow).Cells(iCol).Value = cAssy.BOMDescription
                                            End If
                                        Else
                                            ' No cell Tag: the typed text goes straight into the
                                            ' BOM part number or BOM description.
                                            If cFieldInfo.GetValueFrom = 1 Then
                                                cAssy.BOMPartNumber = cGrid.Rows(iRow).Cells(iCol).Text
                                            Else
                                                cAssy.BOMDescription = cGrid.Rows(iRow).Cells(iCol).Text
                                            End If
                                        End If
                                    Else
                                        Dim cPart As ValvaVik.IZPart = CType(cIzelm, ValvaVik.IZPart)
                                        If cGrid.Rows(iRow).Cells(iCol).Tag <> "" Then 'sono soddisfatti i filtri, non tutti o in parte, verificare tutto
                                            If cFieldInfo.GetValueFrom = 1 Then
                                                If cGrid.Rows(iRow).Cells(iCol).Tag <> strOldValue Then
                                                    IPROCodeGenUtils.SetIPROCodeGenExpression(cIzelm, "PartNumber", strOldValue)
                                                End If
                                                cGrid.Rows(iRow).Cells(iCol).Value = cPart.BOMPartNumber
                                            Else
                                                If cGrid.Rows(iRow).Cells(iCol).Tag <> strOldValue Then
                                                    IPROCodeGenUtils.SetIPROCodeGenExpression(cIzelm, "Description", strOldValue)
                                                End If
                                                cGrid.Rows(iRow).Cells(iCol).Value = cPart.BOMDescription
                                            End If
                                        Else
                                            If cFieldInfo.GetValueFrom = 1 Then
                                                cPart.BOMPartNumber = cGrid.Rows(iRow).Cells(iCol).Text
                                            Else
                                                cPart.BOMDescription = cGrid.Rows(iRow).Cells(iCol).Text
                                            End If
                                        End If

                                    End If

                                ' Target titles come from Options with "<Create>" removed and
                                ' split on ';', or from the field Name when Options is empty. Each
                                ' title is matched by exact, case-sensitive comparison against the
                                ' element's custom properties.
                                Case 3 'custom
                                    Dim CustomPropMgr As ValvaVik.IZCustomPropMgr = cIzelm(True)
                                    Dim vCustomTitles() As String = Nothing
                                    Dim oCustomValue As Object = Nothing

                                    ' An empty cell is stored as the SN_EMPTY_VALUE_FOR_CUSTOM
                                    ' placeholder. GetValueFromElement and addCustomsDataToBom
                                    ' turn that placeholder back into an empty string when
                                    ' reading.
                                    Dim strNewValue As String = cGrid.Rows(iRow).Cells(iCol).Text
                                    If strNewValue = "" Then strNewValue = My.Resources.SN_EMPTY_VALUE_FOR_CUSTOM

                                    Dim sOptions As Object = cFieldInfo.Options.Replace("<Create>", "")
                                    If sOptions = "" Then
                                        ReDim Preserve vCustomTitles(0)
                                        vCustomTitles(0) = cFieldInfo.Name
                                    Else
                                        vCustomTitles = sOptions.Split(sSplitChar, StringSplitOptions.RemoveEmptyEntries)
                                    End If

                                    ' Each title is handled in its own Try, so a failure on one
                                    ' title still lets the remaining titles be written.
                                    For Each sCustTitleToModify As String In vCustomTitles
                                        Try
                                            Dim bModified As Boolean = False
                                            ' Scans the properties by index until the title
                                            ' matches. A plain write sets bModified and stops the
                                            ' scan.
                                            For iIdxCustom As Integer = 0 To CustomPropMgr.Count - 1
                                                Dim sCustTitle As String = ""
                                                CustomPropMgr.GetAt(iIdxCustom, sCustTitle, oCustomValue)

                                                'REMOVING EXPRESSION AFTER UPDATING EXPRESSION BEFORE BOM EXECUTION
                                                If sCustTitle = sCustTitleToModify Then
                                                    If cGrid.Rows(iRow).Cells(iCol).Tag <> "" Then 'sono soddisfatti i filtri, non tutti o in parte, verificare tutto
                                                        If cGrid.Rows(iRow).Cells(iCol).Tag <> strOldValue Then
                                                            IPROCodeGenUtils.SetIPROCodeGenExpression(cIzelm, sCustTitle, strOldValue)
                                                            CustomPropMgr.GetAt(iIdxCustom, sCustTitle, oCustomValue)
                                                            cGrid.Rows(iRow).Cells(iCol).Value = oCustomValue
                                                        End If
                                                    Else
                                                        ' Overwrites the existing property at the matched
                                                        ' index with the new text, or with the placeholder
                                                        ' when the cell was empty.
                                                        CustomPropMgr.SetValueAt(iIdxCustom, strNewValue)
                                                        bModified = True
                                                        Exit For
                                                    End If

                                                End If
                                            Next

                                            ' When no SetValueAt happened during the scan, a
                                            ' property is added under the first title of the list,
                                            ' whichever title was being processed.
                                            If Not bModified Then
                                                CustomPropMgr.AddCustomProp(vCustomTitles(0), strNewValue, True)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Next

                                ' Any expression on MaterialName is cleared first, so the typed
                                ' material becomes a plain value. Assemblies are left unchanged.
                                Case 4 'material
                                    IPROCodeGenUtils.ClearIPROCodeGenExpression(cIzelm, "MaterialName")
                                    Try
                                        If Not cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                                            Dim partProperty As ValvaVik.IZPartProperty = CType(cIzelm, ValvaVik.IZPartProperty)
                                            partProperty.SetMaterialName(cGrid.Rows(iRow).Cells(iCol).Text, False)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                ' Renaming goes through the dialog manager, which receives both
                                ' the new and the old text. In expression mode the cell then shows
                                ' the element's actual resulting name.
                                Case 5 'la descrizione di diseno
                                    cDlgMgr.RenameElement(cIzelm, cGrid.Rows(iRow).Cells(iCol).Text, strOldValue)

                                    If cGrid.Rows(iRow).Cells(iCol).Tag <> "" Then 'sono soddisfatti i filtri, non tutti o in parte, verificare tutto
                                        cGrid.Rows(iRow).Cells(iCol).Value = cIzelm.Name
                                    End If
                            End Select

                            'MANAGE EXTERNAL LINKED FILES
                            Try
                                ' After any edit, the document that the element is externally
                                ' linked to is looked up among the open documents and flagged as
                                ' modified. Any failure along the way, such as the document not
                                ' being open, is swallowed.
                                Dim sExtLinksNames As String = ""
                                Dim cIZAssy As ValvaVik.IZAssembly
                                Dim bSearchInChildElements As Boolean
                                If cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                                    cIZAssy = CType(cIzelm, ValvaVik.IZAssembly)
                                    bSearchInChildElements = True
                                    sExtLinksNames = cIZAssy.GetExternallyLinkedInfo(bSearchInChildElements)
                                ElseIf cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_FACET_PART Or _
                                    cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_PART Or _
                                    cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_PROFILE_PART Or _
                                    cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_PART Or _
                                    cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_WIRE_PART Then
                                    Dim cIZPart As ValvaVik.IZPart = CType(cIzelm, ValvaVik.IZPart)
                                    bSearchInChildElements = True
                                    sExtLinksNames = cIZPart.GetExternallyLinkedInfo(bSearchInChildElements)
                                End If
                                If sExtLinksNames <> "" Then
                                    ' GetOpenDocByName is given the linked name as returned by
                                    ' GetExternallyLinkedInfo.
                                    Dim cIZDocExtLink As ValvaVik.IZDoc = cIzelm.Application.GetOpenDocByName(sExtLinksNames)
                                    cIZDocExtLink.SetModifiedFlag(True)
                                End If

                            Catch ex As Exception

                            End Try

                            ' If the tree node keyed by this id is currently selected, the dialog
                            ' is refreshed from that node so the change is reflected there too.
                            Try
                                Dim node As UltraTreeNode = cDlgMgr.TreeScene.GetNodeByKey(lElmID.ToString)
                                If Not node Is Nothing Then
                                    If node.Selected Then
                                        'select all element that has key partnumber
                                        cDlgMgr.UpdateDialogBySelection(node)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try


                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the BOM from the children of a search-result tree node. Each child's Key is an
    ''' element id. It runs the same preparation as elaborateBOM but does not reload the category
    ''' filter, so PopulateBOMGrid applies whatever m_strFilterCategories still holds from an
    ''' earlier run.
    ''' </summary>
    Public Sub elaborateBOMSearch(ByVal cMainNodeSearch As UltraTreeNode)
        Dim cIzelm As ValvaVik.IZElement = Nothing
        Dim lIndexLevel As Long = 0
        Dim cIZDoc As ValvaVik.IZDoc = m_cIZDoc
        Dim cGrid As UltraWinGrid.UltraGrid = m_cGrid


        'reset level values 
        ReDim m_iLevel(-1)
        ' Configuration load order: a named .dat file is tried first. The three default columns
        ' are used when the name is empty or the load returns False, which happens on a read error
        ' or when no field lines are found.
        If m_strBOMConfig <> "" Then
            If Not GetBOMConfiguration(m_strBOMConfig) Then
                CreateStandardConfiguration()
            End If
        Else
            CreateStandardConfiguration()
        End If
        ' If no field has CountUsingThisField, counting is switched off for this run and the
        ' part-number position becomes the anchor for level columns.
        m_iIdxFieldRefStructBOM = GetFieldToUseForRefInStructBOM()
        If m_iIdxFieldRefStructBOM < 0 Then
            m_bDontCount = True
            m_iIdxFieldRefStructBOM = GetFieldPartNumbert()
        End If

        ' Without a part-number field, every element would have an empty part number, and the
        ' empty-number rule would drop all of them.
        If Not IsFieldPartNumbertDefined() Then 'if partnumber is not defined all partnumber are empty, so empty partnumber components are to be counted
            m_bCountEmptyPN = True
        End If

        ' Compression only applies to types 3 and 4, and those types also keep elements with empty
        ' part numbers. For example, type 1 with StructCompressed set builds an uncompressed grid.
        If m_iBOMTYpe <> 3 And m_iBOMTYpe <> 4 Then m_bCompressStructure = False
        If m_iBOMTYpe = 3 Or m_iBOMTYpe = 4 Then m_bCountEmptyPN = True


        'At the end of the validation m_arrayFields contains the elements correctly set


        initGridBOMList(cGrid)
        ' BeginUpdate suspends grid painting while many rows and columns are added. EndUpdate and
        ' Refresh below repaint once at the end.
        cGrid.BeginUpdate()
        Dim iOutRow As Integer = 0
        Dim iMultiplicator As Integer = 1

        ' The search node's children are processed in tree order; GetOrderedChildren sorting is
        ' not applied at this top level.
        For i As Integer = 0 To cMainNodeSearch.Nodes.Count - 1
            Dim cNodeSearch As UltraTreeNode = cMainNodeSearch.Nodes(i)
            ' Val turns a non-numeric key into 0. GetElementById then receives 0.
            Dim lElmID As Integer = Val(cNodeSearch.Key)

            Dim cIZSceneUtility As ValvaVik.IZSceneDocUtility = CType(cIZDoc, ValvaVik.IZSceneDocUtility)
            cIzelm = cIZSceneUtility.GetElementById(lElmID)


            PopulateBOMGrid(cIzelm, cGrid, lIndexLevel, iOutRow, iMultiplicator)
            ' Stop flag set by PopulateBOMGrid when the user confirms the Escape prompt. It ends
            ' the loop over the remaining nodes.
            If CStr(cGrid.Tag) = "InterruptedByUser" Then
                Exit For
            End If
        Next
        cGrid.EndUpdate()

        cGrid.Refresh()
        ' The field list is emptied after each run. updateField therefore relies on the
        ' ConfigEntry stored in each column Tag, not on m_cArrayFields.
        m_cArrayFields.Clear()

    End Sub

    ''' <summary>
    ''' Builds the BOM for one element id. Id 0 means the whole document: every child of the top
    ''' element is processed at level 0 in GetOrderedChildren order. For another id, type 1
    ''' processes the children of an assembly, so a part under type 1 adds nothing; every other type
    ''' processes the element itself, recursively.
    ''' </summary>
    Public Sub elaborateBOM(ByVal lElmID As Long)
        Dim cIzelm As ValvaVik.IZElement = Nothing
        Dim lIndexLevel As Long = 0
        Dim cIZDoc As ValvaVik.IZDoc = m_cIZDoc
        Dim cGrid As UltraWinGrid.UltraGrid = m_cGrid


        'reset level values 
        ReDim m_iLevel(-1)
        If m_strBOMConfig <> "" Then
            If Not GetBOMConfiguration(m_strBOMConfig) Then
                CreateStandardConfiguration()
            End If
        Else
            CreateStandardConfiguration()
        End If
        m_iIdxFieldRefStructBOM = GetFieldToUseForRefInStructBOM()
        If m_iIdxFieldRefStructBOM < 0 Then
            m_bDontCount = True
            m_iIdxFieldRefStructBOM = GetFieldPartNumbert()
        End If

        If Not IsFieldPartNumbertDefined() Then 'if partnumber is not defined all partnumber are empty, so empty partnumber components are to be counted
            m_bCountEmptyPN = True
        End If

        If m_iBOMTYpe <> 3 And m_iBOMTYpe <> 4 Then m_bCompressStructure = False
        If m_iBOMTYpe = 3 Or m_iBOMTYpe = 4 Then m_bCountEmptyPN = True


        'At the end of the validation m_arrayFields contains the elements correctly set


        initGridBOMList(cGrid)
        cGrid.BeginUpdate()

        ' Category filter loading happens after the grid is built. An empty or missing result only
        ' shows a warning, and the run continues with that result.
        If m_strBOMCategoryFilter <> "" Then
            Dim bEmptyFilter As Boolean = False
            m_strFilterCategories = DataUtils.getCategoryBOMFilters(m_strBOMCategoryFilter, m_iListCategoriesType)
            ' Nothing disables filtering in PopulateBOMGrid. An empty array still filters: include
            ' mode then drops every counted element and exclude mode drops none.
            If m_strFilterCategories Is Nothing Then
                bEmptyFilter = True
            ElseIf m_strFilterCategories.Length = 0 Then
                bEmptyFilter = True
            End If
            If bEmptyFilter Then
                MessageBox.Show(My.Resources.MSG_EMPTYCATEGORYFILTERS, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        ' Id 0 is the whole-document case.
        If lElmID = 0 Then 'BOM of entire document
            Dim cIZSceneDoc As ValvaVik.IZSceneDoc = CType(cIZDoc, ValvaVik.IZSceneDoc)
            cIzelm = cIZSceneDoc.GetTopElement()

            'process all children 
            Dim vElements As System.Collections.ArrayList = GetOrderedChildren(cIzelm)
            For i As Integer = 0 To vElements.Count - 1
                Dim cIZElmChild As ValvaVik.IZElement = vElements.Item(i)
                ' Top-level children start the row search at row 0 with multiplier 1.
                PopulateBOMGrid(cIZElmChild, cGrid, lIndexLevel, 0, 1)
                If CStr(cGrid.Tag) = "InterruptedByUser" Then
                    Exit For
                End If
            Next
            vElements.Clear()
            vElements = Nothing

        Else 'BOM only of element seleted
            ' A failed lookup leaves cIzelm as Nothing, and nothing is added to the grid.
            Try
                Dim cIZSceneUtility As ValvaVik.IZSceneDocUtility = CType(cIZDoc, ValvaVik.IZSceneDocUtility)
                cIzelm = cIZSceneUtility.GetElementById(lElmID)
            Catch ex As Exception

            End Try

            If Not cIzelm Is Nothing Then

                Try
                    ' Type 1 lists the direct children of the selected assembly, each processed
                    ' with the full rules of PopulateBOMGrid.
                    If m_iBOMTYpe = 1 Then
                        If cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                            Dim vElementsC As System.Collections.ArrayList = GetOrderedChildren(cIzelm)
                            For i2 As Integer = 0 To vElementsC.Count - 1
                                Dim cIZElmChild As ValvaVik.IZElement = vElementsC.Item(i2)
                                PopulateBOMGrid(cIZElmChild, cGrid, lIndexLevel, 0, 1)

                                If CStr(cGrid.Tag) = "InterruptedByUser" Then
                                    Exit For
                                End If
                            Next
                            vElementsC.Clear()
                            vElementsC = Nothing
                        End If
                    Else
                        '' craete BOM only for this element (as LEAF type)
                        PopulateBOMGrid(cIzelm, cGrid, lIndexLevel, 0, 1)
                    End If

                Catch ex As Exception

                End Try

            End If

        End If

        cGrid.EndUpdate()
        cGrid.Refresh()
        m_cArrayFields.Clear()

    End Sub

    ''' <summary>
    ''' Runs the single-element logic for every selected tree node and adds all results to one grid.
    ''' Because rows accumulate across nodes, an element from a later node can merge into a row
    ''' created for an earlier node when the counting fields match.
    ''' </summary>
    Public Sub elaborateMultiSelectionBOM(ByVal cNodeSel As SelectedNodesCollection)
        Dim cIzelm As ValvaVik.IZElement = Nothing
        Dim lIndexLevel As Long = 0
        Dim cIZDoc As ValvaVik.IZDoc = m_cIZDoc
        Dim cGrid As UltraWinGrid.UltraGrid = m_cGrid


        'reset level values 
        ReDim m_iLevel(-1)
        If m_strBOMConfig <> "" Then
            If Not GetBOMConfiguration(m_strBOMConfig) Then
                CreateStandardConfiguration()
            End If
        Else
            CreateStandardConfiguration()
        End If
        m_iIdxFieldRefStructBOM = GetFieldToUseForRefInStructBOM()
        If m_iIdxFieldRefStructBOM < 0 Then
            m_bDontCount = True
            m_iIdxFieldRefStructBOM = GetFieldPartNumbert()
        End If

        If Not IsFieldPartNumbertDefined() Then 'if partnumber is not defined all partnumber are empty, so empty partnumber components are to be counted
            m_bCountEmptyPN = True
        End If

        If m_iBOMTYpe <> 3 And m_iBOMTYpe <> 4 Then m_bCompressStructure = False
        If m_iBOMTYpe = 3 Or m_iBOMTYpe = 4 Then m_bCountEmptyPN = True


        'At the end of the validation m_arrayFields contains the elements correctly set


        initGridBOMList(cGrid)
        cGrid.BeginUpdate()

        If m_strBOMCategoryFilter <> "" Then
            Dim bEmptyFilter As Boolean = False
            m_strFilterCategories = DataUtils.getCategoryBOMFilters(m_strBOMCategoryFilter, m_iListCategoriesType)
            If m_strFilterCategories Is Nothing Then
                bEmptyFilter = True
            ElseIf m_strFilterCategories.Length = 0 Then
                bEmptyFilter = True
            End If
            If bEmptyFilter Then
                MessageBox.Show(My.Resources.MSG_EMPTYCATEGORYFILTERS, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        Dim iStartRow As Integer = 0
        Dim iMultiplicator As Integer = 1

        ' Nodes are processed in selection-collection order. The stop flag is checked after each
        ' node so Escape ends the whole multi-selection.
        For i As Integer = 0 To cNodeSel.Count - 1
            Dim cSelNode As UltraTreeNode = cNodeSel(i)
            Dim iElmID As Integer = Val(cSelNode.Key)

            ' A node key of 0 stands for the document root, as in elaborateBOM.
            If iElmID = 0 Then 'BOM of entire document
                Try
                    Dim cIZSceneDoc As ValvaVik.IZSceneDoc = CType(cIZDoc, ValvaVik.IZSceneDoc)
                    cIzelm = cIZSceneDoc.GetTopElement()

                    'process all children 
                    Dim vElements As System.Collections.ArrayList = GetOrderedChildren(cIzelm)
                    For i2 As Integer = 0 To vElements.Count - 1
                        PopulateBOMGrid(vElements.Item(i2), cGrid, lIndexLevel, iStartRow, 1)

                        If CStr(cGrid.Tag) = "InterruptedByUser" Then
                            Exit For
                        End If
                    Next
                    vElements.Clear()
                Catch ex As Exception

                End Try
                ' Re-checked outside the inner Try so a stop inside the root loop also ends the
                ' outer loop.
                If CStr(cGrid.Tag) = "InterruptedByUser" Then
                    Exit For
                End If
            Else 'BOM only of element seleted
                ' cIzelm keeps the element from the previous iteration if this lookup throws.
                Try
                    Dim cIZSceneUtility As ValvaVik.IZSceneDocUtility = CType(cIZDoc, ValvaVik.IZSceneDocUtility)
                    cIzelm = cIZSceneUtility.GetElementById(iElmID)
                Catch ex As Exception

                End Try

                If Not cIzelm Is Nothing Then

                    Try
                        If m_iBOMTYpe = 1 Then
                            If cIzelm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                                Dim vElementsC As System.Collections.ArrayList = GetOrderedChildren(cIzelm)
                                For i2 As Integer = 0 To vElementsC.Count - 1
                                    Dim cIZElmChild As ValvaVik.IZElement = vElementsC.Item(i2)
                                    PopulateBOMGrid(cIZElmChild, cGrid, lIndexLevel, 0, 1)

                                    If CStr(cGrid.Tag) = "InterruptedByUser" Then
                                        Exit For
                                    End If
                                Next
                                vElementsC.Clear()
                            End If
                        Else
                            '' craete BOM only for this element (as LEAF type)
                            PopulateBOMGrid(cIzelm, cGrid, lIndexLevel, iStartRow, 1)
                        End If

                    Catch ex As Exception

                    End Try

                    If CStr(cGrid.Tag) = "InterruptedByUser" Then
                        Exit For
                    End If

                End If

            End If
        Next

        cGrid.EndUpdate()
        cGrid.Refresh()
        m_cArrayFields.Clear()

    End Sub

    ''' <summary>
    ''' Recursive core of a run. For one element it decides whether it is counted from its type, BOM
    ''' type, BOM inclusion, category, part number and visibility, then computes its quantity. A
    ''' counted element is written as virtual-code rows, merged into a matching row, or added as a
    ''' new row; afterwards the children are visited according to BOM type and expansion state.
    ''' iIndexLevel is the nesting depth, iStartRow the first row the merge search considers, and
    ''' iMultiplier the parent's quantity.
    ''' </summary>
    Private Sub PopulateBOMGrid(ByVal cIZElm As ValvaVik.IZElement, ByVal cGrid As UltraWinGrid.UltraGrid, ByVal iIndexLevel As Integer, ByRef iStartRow As Integer, ByVal iMultiplier As Integer)
        Dim cIZPart As ValvaVik.IZPart = Nothing
        Dim cIZAssy As ValvaVik.IZAssembly = Nothing
        Dim dQtyElm As Double
        Dim bUseQtyElm As Boolean
        Dim dQtyElmOriginal As Double
        Dim strPartNumberElm As String = ""
        Dim strDescriptionElm As String = ""
        Dim iRowDest As Integer
        Dim iLastIndexLevel As Integer
        Dim bToBeCounted As Boolean
        Dim bHasRefForStructuredBOMActive As Boolean = False
        ' Declared as Object but used as a flag. It becomes True for an assembly that has no
        ' direct part children and either has no BOM part number or is excluded from the BOM. Type
        ' 1 only descends into assemblies flagged this way.
        Dim vQtyOffSets As Object = False

        ' Returns at once if an earlier call has already stopped the run.
        If CStr(cGrid.Tag) = "InterruptedByUser" Then Exit Sub

        ' Number of per-level reference columns already inserted, before this element can add one.
        ' It is compared with iIndexLevel to decide whether a new level column is needed.
        iLastIndexLevel = getActiveBOMLevel(cGrid)

        Debug.Print(cIZElm.Name)

        ' First Escape checkpoint. Confirming the prompt sets the shared stop flag that every
        ' caller and loop tests.
        If GetAsyncKeyState(Keys.Escape) < 0 Then
            If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                cGrid.Tag = "InterruptedByUser"
                Exit Sub
            End If
        End If

        ' An assembly is uncounted unless one of the branches below sets it to counted.
        bToBeCounted = False 'quando è un assieme, di default non è da contarlo nel BOM
        If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
            cIZAssy = CType(cIZElm, ValvaVik.IZAssembly)
            ' Non-flat types count an assembly that is included in the BOM and read its part
            ' number, description and user quantity from its BOM settings.
            If m_iBOMTYpe <> 2 Then 'bom is not flat
                If cIZAssy.IncludedInBOM Then
                    bToBeCounted = True
                    cIZAssy.GetBOMSetting(strPartNumberElm, strDescriptionElm, bUseQtyElm, dQtyElmOriginal)
                End If

                'If the part has no part number and has no children part, is not to be included in the BOM regardless flatbom setting
                Dim cIZAssemblyChildElement As ValvaVik.IZElement = Nothing
                ' Only the first level of children is inspected, and only facet, standard and
                ' sheet-metal parts count as part children.
                Dim bChildrenAreParts As Boolean = False
                Dim vChildren As Integer = 0
                ' The children array is read through the IZArray interface, with the count
                ' returned through a ByRef argument.
                Dim zArray As ValvaVik.IZArray = cIZElm.GetChildrenZArray
                zArray.Count(vChildren)
                For i As Integer = 0 To vChildren - 1
                    zArray.Get(i, cIZAssemblyChildElement)
                    If cIZAssemblyChildElement.Type = ValvaVik.eZElementType.Z_ELEMENT_FACET_PART Or _
                        cIZAssemblyChildElement.Type = ValvaVik.eZElementType.Z_ELEMENT_PART Or _
                        cIZAssemblyChildElement.Type = ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                        bChildrenAreParts = True
                        Exit For
                    End If
                    If GetAsyncKeyState(Keys.Escape) < 0 Then
                        If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            cGrid.Tag = "InterruptedByUser"
                            Exit Sub
                        End If
                    End If
                Next
                ' Example: an assembly with only sub-assemblies as children and an empty BOM part
                ' number is not counted, and vQtyOffSets is set so type 1 looks through it to its
                ' children.
                If Not bChildrenAreParts And (cIZAssy.BOMPartNumber = "" Or Not cIZAssy.IncludedInBOM) Then 'No Part Assembly to include in BOM
                    vQtyOffSets = True
                    bToBeCounted = False
                End If

                ' For type 5, an assembly whose BOM expansion state is False is left uncounted
                ' when the stored FlatBOMOption AddToBom setting equals 1.
                If m_iBOMTYpe = 5 Then
                    Dim bCountPartParentNotIncluded As Boolean
                    If Not cIZAssy.GetExpansionStateInBOM(bCountPartParentNotIncluded) Then
                        If CDbl(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "AddToBom", CStr(0))) = 1 Then
                            bToBeCounted = False
                        End If
                    End If

                End If
            Else 'flat bom
                ' Flat type 2 counts an assembly only when it is not expanded in the BOM and is
                ' included in the BOM. An expanded assembly contributes only through its children.
                If m_iBOMTYpe = 2 Then
                    Dim bIsExpanded As Boolean
                    cIZAssy.GetBOMSetting(strPartNumberElm, strDescriptionElm, bUseQtyElm, dQtyElmOriginal)

                    ' GetExpansionStateInBOM is read through its return value here; the ByRef flag
                    ' is not used afterwards.
                    If Not cIZAssy.GetExpansionStateInBOM(bIsExpanded) Then
                        If cIZAssy.IncludedInBOM Then
                            bToBeCounted = True
                        End If
                    End If
                End If
                ' The stored CountPartParentNotInBOM setting defaults to True. When it is False,
                ' an assembly excluded from the BOM is never counted, whatever the branch above
                ' decided.
                If Not CBool(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "CountPartParentNotInBOM", CStr(True))) Then
                    If Not cIZAssy.IncludedInBOM Then
                        bToBeCounted = False
                    End If
                End If
            End If

        ElseIf cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_PART Or _
        cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_PART Or _
        cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_FACET_PART Then
            ' Parts read their BOM values directly. Element types other than assembly, part,
            ' sheet-metal and facet part return below without being counted or descended into.
            cIZPart = CType(cIZElm, ValvaVik.IZPart)
            If cIZPart.IncludedInBOM Then
                bToBeCounted = True
                strPartNumberElm = cIZPart.BOMPartNumber
                strDescriptionElm = cIZPart.BOMDescription
                bUseQtyElm = cIZPart.UseUserSetBOMQuantity
                dQtyElmOriginal = cIZPart.UserSetBOMQuantityDbl

                ' Unfolded sheet metal is counted only when IncludeUnfoldedSM is set. Folded sheet
                ' metal follows the normal part rules.
                If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                    Dim cSM As ValvaVik.IZSheetMetalPart = CType(cIZElm, ValvaVik.IZSheetMetalPart)
                    If Not m_bIncludeUnfoldedSM Then
                        If Not cSM.IsFolded Then
                            bToBeCounted = False
                        End If
                    End If
                End If
            End If

        Else 'not a component can be in the BOM, exit to avoid columns canot filled with null elements
            ' Exiting here also skips the child recursion. Any other element type therefore ends
            ' its branch of the tree.
            Exit Sub
        End If

        ''filter by categories
        If bToBeCounted Then
            ' The category is read from the custom property named by SN_CATEGORY. A missing
            ' property or a failed read leaves it empty.
            If Not m_strFilterCategories Is Nothing Then
                Dim strCategory As String = ""
                Try
                    Dim cCustomPropMgr As ValvaVik.IZCustomPropMgr = cIZElm(True)
                    strCategory = CStr(cCustomPropMgr.GetValueByName(My.Resources.SN_CATEGORY))
                Catch ex As Exception

                End Try
                ' An empty category is compared as "None", so a filter list containing "none"
                ' matches elements without a category.
                If strCategory = "" Then strCategory = "None"

                ' Mode 0 keeps an element only if its category is in the list. Example: list
                ' {"Bolt","Nut"} keeps category "bolt" and drops "Washer".
                If m_iListCategoriesType = 0 Then 'include only selected
                    'only element that match filter must be included
                    Dim bIncludeInBOM As Boolean = False
                    For i As Integer = 0 To m_strFilterCategories.Length - 1
                        If strCategory.ToLower = m_strFilterCategories(i).ToLower Then
                            bIncludeInBOM = True
                            Exit For
                        End If
                    Next
                    If Not bIncludeInBOM Then
                        'does not include in BOM
                        bToBeCounted = False
                    End If
                Else 'exclude selected
                    'only element that do not match filter must be included in the BOM
                    Dim bIncludeInBOM As Boolean = False
                    ' Exclude mode reuses the same match test but drops the element when it
                    ' matches.
                    For i As Integer = 0 To m_strFilterCategories.Length - 1
                        If strCategory.ToLower = m_strFilterCategories(i).ToLower Then
                            bIncludeInBOM = True
                            Exit For
                        End If
                    Next
                    If bIncludeInBOM Then
                        bToBeCounted = False
                    End If
                End If

            End If
        End If



        ' Quantity is 1 unless the element carries a user-set BOM quantity. With the multiplicator
        ' it is scaled by the parent's quantity. Example: user quantity 2 under a parent counted 3
        ' times gives 6.
        dQtyElm = 1

        If bUseQtyElm Then dQtyElm = dQtyElmOriginal
        ' iMultiplier arrives as the parent's quantity converted to Integer at the recursion step
        ' below.
        If m_bUseAssemblyMultiplicator Then
            dQtyElm = dQtyElm * iMultiplier
        End If

        ' Empty part numbers are dropped unless counting of them is enabled. iRowDest is set to
        ' the incoming start row so the child recursion searches from the same place as this
        ' element's parent.
        If Not m_bCountEmptyPN And (strPartNumberElm = "") Then
            bToBeCounted = False
            iRowDest = iStartRow
        End If

        ' Suppressed or hidden elements are neither counted nor descended into when
        ' IncludeSuppressed is off, because bIsInvisible blocks the child step at the end.
        Dim bIsInvisible As Boolean = False
        If Not m_bIncludeSuppressed Then
            If cIZElm.GetStateStatus(ValvaVik.eZElementState.Z_SUPPRESSED) Or cIZElm.GetStateStatus(ValvaVik.eZElementState.Z_HIDDEN) Then
                bToBeCounted = False
                bIsInvisible = True
            End If
        End If

        If GetAsyncKeyState(Keys.Escape) < 0 Then
            If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                cGrid.Tag = "InterruptedByUser"
                Exit Sub
            End If
        End If


        'handle case of custom field with "<create>" flags for empty values
        For Each cField As ConfigEntry In m_cArrayFields
            ' Fields marked "<Create>" make sure the custom exists on every element reaching this
            ' point, counted or not, by adding it with the empty placeholder. A failure, for
            ' example when the property already exists, is swallowed.
            If cField.GetValueFrom = 3 Then
                If cField.Options.Contains("<Create>") Then
                    Dim CustomPropMgr As ValvaVik.IZCustomPropMgr = cIZElm(True)
                    Try
                        CustomPropMgr.AddCustomProp(cField.Name, My.Resources.SN_EMPTY_VALUE_FOR_CUSTOM, False)
                    Catch ex As Exception

                    End Try
                End If
            End If
            If GetAsyncKeyState(Keys.Escape) < 0 Then
                If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    cGrid.Tag = "InterruptedByUser"
                    Exit Sub
                End If
            End If
        Next

        ' Data-source view of the grid. Columns are inserted and rows added here, while activation
        ' and Tags are set on the matching grid rows.
        Dim cIZDustDS As Infragistics.Win.UltraWinDataSource.UltraDataSource = CType(cGrid.DataSource, Infragistics.Win.UltraWinDataSource.UltraDataSource)
        If bToBeCounted Then
            ' Grows the per-level counters to the current depth without losing the counts already
            ' made for shallower levels.
            ReDim Preserve m_iLevel(iIndexLevel)

            'Inserisce colonne per dettagliare livello BOM nella quale l'elemento è stato incluso e in caso di bom compressa, inserisce la numerazione processuale
            If iIndexLevel > iLastIndexLevel And Not m_bCompressStructure Then
                'it could when adding a new element of a assembly to a BOM
                'if compress structure then is not important the increasing values of subparts of a assebly
                Dim cFieldRefBOM As ConfigEntry
                Dim sNameFieldRefBOM As String
                ' When this element is deeper than any existing level column, a column "_<ref
                ' name>_<level>" is inserted at ref position + level and tagged with the reference
                ' field. Example: ref position 0 and level 2 insert the column at position 2, and
                ' every later column shifts one place to the right.
                cFieldRefBOM = CType(m_cArrayFields(m_iIdxFieldRefStructBOM), ConfigEntry)
                sNameFieldRefBOM = cFieldRefBOM.Name

                Dim cDataCol As Infragistics.Win.UltraWinDataSource.UltraDataColumn = Nothing
                ' The Exists check keeps a level from getting a second column when another element
                ' at the same depth arrives later.
                If Not cIZDustDS.Band.Columns.Exists("_" & sNameFieldRefBOM & "_" & CStr(iIndexLevel)) Then
                    cIZDustDS.Band.Columns.Insert(m_iIdxFieldRefStructBOM + iIndexLevel, "_" & sNameFieldRefBOM & "_" & CStr(iIndexLevel), GetType(System.String))
                    cIZDustDS.Band.Columns.Item("_" & sNameFieldRefBOM & "_" & CStr(iIndexLevel)).Tag = cFieldRefBOM
                    cGrid.DisplayLayout.Bands(0).Columns.Item("_" & sNameFieldRefBOM & "_" & CStr(iIndexLevel)).Tag = cFieldRefBOM

                    cGrid.DisplayLayout.Bands(0).Columns.Item("_" & sNameFieldRefBOM & "_" & CStr(iIndexLevel)).Header.Caption = sNameFieldRefBOM

                    ' Rows that already exist get the new cell disabled, since they have no value
                    ' at this depth.
                    For i As Integer = 0 To cGrid.Rows.Count - 1
                        cGrid.Rows(i).Cells(m_iIdxFieldRefStructBOM + iIndexLevel).Activation = Activation.Disabled
                    Next

                    'Make group visibile
                    Dim cUltraGroup As UltraGridGroup = cGrid.DisplayLayout.Bands(0).Groups.Item("Codes")
                    ' The "Codes" group created hidden by initGridBOMList becomes visible and is
                    ' captioned with the reference field name.
                    cUltraGroup.Hidden = False
                    cUltraGroup.Header.Caption = sNameFieldRefBOM


                    ' All level columns, from the base reference column through the new one, are
                    ' placed in the group and captioned SN_BOMLEVEL with their relative level,
                    ' from 0 upwards.
                    For i2 As Integer = m_iIdxFieldRefStructBOM To m_iIdxFieldRefStructBOM + iIndexLevel
                        'Put column in group
                        cGrid.DisplayLayout.Bands(0).Columns.Item(i2).RowLayoutColumnInfo.ParentGroup = cGrid.DisplayLayout.Bands(0).Groups.Item("Codes")
                        cGrid.DisplayLayout.Bands(0).Columns.Item(i2).Header.Caption = My.Resources.SN_BOMLEVEL & " " & CStr((i2 - m_iIdxFieldRefStructBOM))
                    Next

                End If
            End If

            If GetAsyncKeyState(Keys.Escape) < 0 Then
                If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    cGrid.Tag = "InterruptedByUser"
                    Exit Sub
                End If
            End If

            ' Re-read after a possible insertion, minus one. Data fields after the reference field
            ' sit iLastIndexLevel + 1 columns to the right. Example: ref position 0 with level
            ' columns for levels 1 and 2 gives 1, so field 2 lands in column 2 + 1 + 1 = 4.
            iLastIndexLevel = getActiveBOMLevel(cGrid) - 1

            'Elabora Virtual code file
            Dim bRet As Boolean = False
            ' Virtual-code expansion is tried only when a folder is configured and not just
            ' spaces. When a file was read, bRet is True and the merge and new-row steps below are
            ' skipped for this element.
            If m_strVirtualCodeFolder <> "" Then
                If m_strVirtualCodeFolder.Trim <> "" Then
                    bRet = elaborateVirtualCode(strPartNumberElm, dQtyElm, iIndexLevel, cIZElm, cGrid, iStartRow, iLastIndexLevel + 1)
                End If
            End If


            'fine elaborazione VirtualCode
            If Not bRet Then
                ' Merging needs both a counting field and a quantity field. Otherwise every
                ' counted element becomes a new row.
                If Not m_bDontCount Then
                    ' Both positions are counted without type 17 and 18 fields, matching the base
                    ' data-column numbering before any level columns are inserted.
                    Dim iColIndexQty As Integer = GetFieldQuantity()
                    Dim iColIndexWeight As Integer = GetFieldWeight()

                    If iColIndexQty >= 0 Then
                        ' Every field listed here must have equal values on the element and on the
                        ' row's first tagged element for a merge to happen.
                        Dim vFieldsIdx() As Integer = Me.GetFieldsToCount

                        If vFieldsIdx.Length > 0 Then
                            If Not m_bCompressStructure Then
                                ' Non-compressed merging searches the level column for this depth,
                                ' from iStartRow onwards, so nested elements merge only at or
                                ' after their parent's row.
                                iRowDest = findValueInBomList(vFieldsIdx, m_iIdxFieldRefStructBOM + iIndexLevel + 0, iStartRow, cGrid, cIZElm)
                            Else
                                ' Compressed grids have the level-number column at position 0, so
                                ' the reference field's data is one column to the right.
                                iRowDest = findValueInCompressBomList(vFieldsIdx, iIndexLevel, m_iIdxFieldRefStructBOM + 1, iStartRow, cGrid, cIZElm)
                            End If

                            'Se Valore trovato ed è accettabile è stato trovato/impostato allora incrementa il conto
                            If iRowDest >= 0 Then
                                ' A found row marks the element as merged. That suppresses a new
                                ' row and, for types 3 and 4, decides how the children are
                                ' visited.
                                bHasRefForStructuredBOMActive = True
                                Dim idrw As Infragistics.Win.UltraWinDataSource.UltraDataRow = cIZDustDS.Rows.Item(iRowDest)
                                Dim dWeight As Double = 0
                                If iColIndexWeight >= 0 Then
                                    Try
                                        Dim oWeight As Object
                                        Dim cCfField As ConfigEntry = CType(m_cArrayFields.Item(iColIndexWeight), ConfigEntry)
                                        oWeight = GetValueFromElement(cIZElm, cCfField)
                                        ' Commas are turned into dots before Val, since Val only
                                        ' reads '.' as a decimal separator. Example: "12,5"
                                        ' becomes 12.5 instead of 12.
                                        dWeight = Val(oWeight.ToString.Replace(",", "."))
                                    Catch ex As Exception
                                    End Try
                                End If

                                Try
                                    ' Column arithmetic for the quantity: a quantity field before
                                    ' the reference field is not shifted, a later one is shifted
                                    ' by the level columns, and compressed grids shift every field
                                    ' by one.
                                    If Not m_bCompressStructure Then
                                        ' The weight index gets the level shift in both branches,
                                        ' even when the quantity field precedes the reference
                                        ' field.
                                        If iColIndexQty < m_iIdxFieldRefStructBOM Then
                                            'For one level
                                            idrw.Item(iColIndexQty) = idrw.Item(iColIndexQty) + dQtyElm
                                            If iColIndexWeight >= 0 Then
                                                idrw.Item(iColIndexWeight + iLastIndexLevel + 1) = idrw.Item(iColIndexWeight + iLastIndexLevel + 1) + dWeight
                                            End If
                                        Else
                                            'For one level
                                            idrw.Item(iColIndexQty + iLastIndexLevel + 1) = idrw.Item(iColIndexQty + iLastIndexLevel + 1) + dQtyElm
                                            If iColIndexWeight >= 0 Then
                                                idrw.Item(iColIndexWeight + iLastIndexLevel + 1) = idrw.Item(iColIndexWeight + iLastIndexLevel + 1) + dWeight
                                            End If
                                        End If
                                    Else
                                        'For one level
                                        idrw.Item(iColIndexQty + 1) = idrw.Item(iColIndexQty + 1) + dQtyElm
                                        If iColIndexWeight >= 0 Then
                                            idrw.Item(iColIndexWeight + 1) = idrw.Item(iColIndexWeight + 1) + dWeight
                                        End If

                                    End If
                                Catch ex As Exception

                                End Try

                                If GetAsyncKeyState(Keys.Escape) < 0 Then
                                    If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        cGrid.Tag = "InterruptedByUser"
                                        Exit Sub
                                    End If
                                End If


                                ' Fields with "<SUM>" accumulate value times quantity into the
                                ' merged row. Example: 2.5 per piece with quantity 4 adds 10. ii
                                ' counts only data fields, so it follows the same column mapping
                                ' as new rows.
                                Dim ii As Integer = 0
                                For i2 As Integer = 0 To m_cArrayFields.Count - 1
                                    Dim cCfField As ConfigEntry = CType(m_cArrayFields.Item(i2), ConfigEntry)
                                    ' Formula fields (17, 18) are skipped without advancing ii,
                                    ' because they have no data column of their own in the base
                                    ' numbering.
                                    If cCfField.GetValueFrom = 17 Or cCfField.GetValueFrom = 18 Then Continue For
                                    If cCfField.Options.Contains("<SUM>") Then
                                        'Only sum is done of values that are in the same position inside a bom node,
                                        'values of subparts are not to be inserted
                                        Dim oVal2 As Object
                                        oVal2 = GetValueFromElement(cIZElm, cCfField)
                                        If Val(oVal2) > 0 Then
                                            Dim iColIdx As Integer = ii
                                            If Not m_bCompressStructure Then
                                                If ii < m_iIdxFieldRefStructBOM Then
                                                    iColIdx = ii
                                                ElseIf ii = m_iIdxFieldRefStructBOM Then
                                                    iColIdx = ii + iIndexLevel
                                                Else
                                                    iColIdx = ii + iLastIndexLevel + 1
                                                End If
                                            Else
                                                If ii = m_iIdxFieldRefStructBOM Then
                                                    iColIdx = m_iIdxFieldRefStructBOM + 1
                                                Else
                                                    iColIdx = ii + 1
                                                End If

                                            End If
                                            ' Val treats an empty or DBNull cell as 0, so the
                                            ' first sum into a blank cell starts from zero.
                                            idrw.Item(iColIdx) = Val(idrw.Item(iColIdx)) + Val(oVal2) * dQtyElm
                                        End If

                                    End If

                                    If GetAsyncKeyState(Keys.Escape) < 0 Then
                                        If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            cGrid.Tag = "InterruptedByUser"
                                            Exit Sub
                                        End If
                                    End If

                                    ii += 1
                                Next

                                ' Appends this id to the merged row's id list. Example: ";12;"
                                ' becomes ";12;;15", which updateField and the find methods split
                                ' with RemoveEmptyEntries.
                                cGrid.Rows(iRowDest).Tag = cGrid.Rows(iRowDest).Tag & ";" & cIZElm.Id
                            End If

                        End If
                    End If

                End If

                If GetAsyncKeyState(Keys.Escape) < 0 Then
                    If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        cGrid.Tag = "InterruptedByUser"
                        Exit Sub
                    End If
                End If


                'Aggiunge una riga e gli elementi alla griglia
                If Not bHasRefForStructuredBOMActive Then
                    ' New row: bumps the counter for this level, appends a data row and first
                    ' disables every cell. The loop then re-enables editable fields, and the row
                    ' Tag is set to ";" & id & ";".
                    m_iLevel(iIndexLevel) += 1
                    Dim idrwFormula As Infragistics.Win.UltraWinDataSource.UltraDataRow
                    idrwFormula = cIZDustDS.Rows.Add
                    iRowDest = cIZDustDS.Rows.Count - 1
                    For iCell As Integer = 0 To cGrid.Rows(iRowDest).Cells.Count - 1
                        cGrid.Rows(iRowDest).Cells(iCell).Activation = Activation.Disabled
                    Next

                    Dim i2 As Integer = 0
                    For Each cCfField As ConfigEntry In m_cArrayFields
                        If GetAsyncKeyState(Keys.Escape) < 0 Then
                            If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                cGrid.Tag = "InterruptedByUser"
                                Exit Sub
                            End If
                        End If

                        Dim oNewValue As Object = Nothing
                        ' Formula fields are skipped here too, so i2 stays equal to the field's
                        ' base data-column position.
                        If cCfField.GetValueFrom = 17 Or cCfField.GetValueFrom = 18 Then Continue For
                        ' Quantity writes the computed quantity. It also sets this shared entry's
                        ' Format to "%i", which changes how later GetValueFromElement calls format
                        ' this field.
                        If cCfField.GetValueFrom = 0 Then
                            oNewValue = dQtyElm
                            cCfField.Format = "%i"
                        ElseIf cCfField.GetValueFrom = 25 Then
                            Dim iOffSet As Integer = 0
                            If cCfField.Options <> "" Then
                                iOffSet = Val(cCfField.Options)
                                If iOffSet > 0 Then iOffSet = iOffSet - 1
                            End If
                            oNewValue = cGrid.Rows.Count + iOffSet
                        Else
                            oNewValue = GetValueFromElement(cIZElm, cCfField)
                            ' Per-piece <SUM> values are multiplied by quantity on the first row,
                            ' matching how merges add value times quantity.
                            If cCfField.Options.Contains("<SUM>") Then
                                oNewValue = Val(oNewValue) * dQtyElm
                            End If

                        End If


                        'New value on values saved in database must follow those of database 0=qty, 1=partnumber, 2=description, 3=custom, 4=weight
                        Dim iColDest As Integer = i2

                        ' Same column mapping as the merge branch. In compressed mode every field
                        ' moves one column right, past the level-number column.
                        If Not m_bCompressStructure Then
                            If i2 < m_iIdxFieldRefStructBOM Then
                                iColDest = i2
                            ElseIf i2 = m_iIdxFieldRefStructBOM Then
                                iColDest = i2 + iIndexLevel
                            Else
                                iColDest = i2 + iLastIndexLevel + 1
                            End If
                        Else
                            If i2 = m_iIdxFieldRefStructBOM Then
                                iColDest = m_iIdxFieldRefStructBOM + 1
                            Else
                                iColDest = i2 + 1
                            End If

                        End If

                        Try
                            If Not oNewValue Is Nothing Then
                                ' String formats are stored as they are. Every numeric format goes
                                ' through Val, which stops at a comma, so "3,5" stored in a
                                ' numeric column becomes 3.
                                If cCfField.Format = "%s" Or cCfField.Format = "" Then
                                    idrwFormula(iColDest) = oNewValue
                                ElseIf cCfField.Format = "%d" Or cCfField.Format = "%i" Then
                                    idrwFormula(iColDest) = Val(oNewValue)
                                ElseIf cCfField.Format.StartsWith("%fc") Then
                                    idrwFormula(iColDest) = Val(oNewValue)
                                Else
                                    idrwFormula(iColDest) = Val(oNewValue)
                                End If
                            End If

                            'if the field that holds the value is locked, the row cell is disabled
                            If Me.getLockedState(cCfField) = Infragistics.Win.DefaultableBoolean.True Then
                                cGrid.Rows(iRowDest).Cells(iColDest).Activation = Activation.Disabled
                            Else
                                cGrid.Rows(iRowDest).Cells(iColDest).Activation = Activation.AllowEdit
                            End If

                        Catch ex As Exception

                        End Try

                        i2 += 1
                    Next

                    'Updates Graphic Element view of line (element id is stored in the grid row tag field)
                    cGrid.Rows(iRowDest).Tag = ";" & cIZElm.Id & ";"

                    ' Compressed rows get a dotted position built from the level counters.
                    ' Example: counters {2,1,3} at level 2 give "2.1.3".
                    If m_bCompressStructure Then
                        Dim strLEvel As String = ""
                        For i3 As Integer = 0 To iIndexLevel
                            strLEvel = strLEvel & m_iLevel(i3) & "."
                        Next
                        idrwFormula.Item("_" & My.Resources.SN_BOMLEVEL) = strLEvel.Substring(0, strLEvel.Length - 1)
                    End If

                End If

                If GetAsyncKeyState(Keys.Escape) < 0 Then
                    If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        cGrid.Tag = "InterruptedByUser"
                        Exit Sub
                    End If
                End If

                'Addes customs value to a row in the BOM  that refers to the element 
                If m_bIncludeAllCustoms Then
                    ' Appends every remaining custom of the element as an extra column, using the
                    ' row just added or merged.
                    addCustomsDataToBom(cIZElm, iRowDest, cGrid)
                End If

            End If


        End If

        'continue with the children 
        If Not m_bBOMBySearchedElements And Not bIsInvisible Then
            ' Search-result BOMs and invisible elements stop here. Children inherit this element's
            ' quantity as their multiplier when the multiplicator is on. The Double is converted
            ' to Integer with banker's rounding, so 2.5 becomes 2.
            If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim iChildMultiplier As Integer = 1
                If m_bUseAssemblyMultiplicator Then
                    iChildMultiplier = dQtyElm
                End If

                Dim elimAssembliesUnderEliminatedAssemblies As Boolean
                ' The expanded case branches by BOM type. A collapsed assembly only descends for
                ' type 4, or for type 5 when the Treat setting is 0.
                If cIZAssy.GetExpansionStateInBOM(elimAssembliesUnderEliminatedAssemblies) Then

                    ' Type 1 visits the children at the same level, starting their search at this
                    ' element's row, and only for assemblies flagged through vQtyOffSets.
                    If m_iBOMTYpe = 1 Then
                        'Processa soltanto i primi componenti o assiemi del prim'ultimo livello gestito 
                        If Not CBool(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "CountPartParentNotInBOM", CStr(True))) Then
                            If Not cIZAssy.IncludedInBOM Then
                                Exit Sub
                            End If
                        End If

                        ' Unflagged assemblies end the type 1 descent here, so only their own row
                        ' appears.
                        If vQtyOffSets Then
                            Dim vElements As System.Collections.ArrayList = GetOrderedChildren(cIZElm)
                            For i3 As Integer = 0 To vElements.Count - 1
                                PopulateBOMGrid(vElements.Item(i3), cGrid, iIndexLevel, iRowDest, iChildMultiplier)
                                If GetAsyncKeyState(Keys.Escape) < 0 Then
                                    If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        cGrid.Tag = "InterruptedByUser"
                                        Exit Sub
                                    End If
                                End If
                            Next
                            vElements.Clear()
                        End If

                    ElseIf m_iBOMTYpe = 3 Or m_iBOMTYpe = 4 Then 'bom by compress structure
                        ' A merged compressed row descends one level deeper only when the
                        ' multiplicator is on. Without it, the merged quantities already stand for
                        ' the children.
                        If bHasRefForStructuredBOMActive Then
                            'process of children only if element is evaluate and located at the last level inthe compress structure bom
                            If m_bUseAssemblyMultiplicator Then 'because of the possibili to have level of virtual code managed in enxt cycle
                                Dim vElements As System.Collections.ArrayList = GetOrderedChildren(cIZElm)
                                For i3 As Integer = 0 To vElements.Count - 1
                                    PopulateBOMGrid(vElements.Item(i3), cGrid, iIndexLevel + 1, iRowDest, iChildMultiplier)
                                    If GetAsyncKeyState(Keys.Escape) < 0 Then
                                        If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            cGrid.Tag = "InterruptedByUser"
                                            Exit Sub
                                        End If
                                    End If
                                Next
                                vElements.Clear()
                            End If
                        Else
                            ' Unmerged elements: a counted assembly places its children one level
                            ' deeper, while an uncounted one passes them through at its own level.
                            Dim vElements As System.Collections.ArrayList = GetOrderedChildren(cIZElm)
                            For i3 As Integer = 0 To vElements.Count - 1
                                If bToBeCounted Then
                                    PopulateBOMGrid(vElements.Item(i3), cGrid, iIndexLevel + 1, iRowDest, iChildMultiplier)
                                    If GetAsyncKeyState(Keys.Escape) < 0 Then
                                        If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            cGrid.Tag = "InterruptedByUser"
                                            Exit Sub
                                        End If
                                    End If
                                Else
                                    PopulateBOMGrid(vElements.Item(i3), cGrid, iIndexLevel, iRowDest, iChildMultiplier)
                                    If GetAsyncKeyState(Keys.Escape) < 0 Then
                                        If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            cGrid.Tag = "InterruptedByUser"
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            Next
                            vElements.Clear()
                            vElements = Nothing
                        End If

                    ElseIf m_iBOMTYpe = 2 Then 'flat bom
                        ' Flat BOM: the same stored setting can stop descent under assemblies
                        ' excluded from the BOM.
                        If Not CBool(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "CountPartParentNotInBOM", CStr(True))) Then
                            If Not cIZAssy.IncludedInBOM Then
                                Exit Sub
                            End If
                        End If

                        ' Flat children keep the parent's level.
                        Dim vElementsC As System.Collections.ArrayList = GetOrderedChildren(cIZElm)
                        For i2 As Integer = 0 To vElementsC.Count - 1
                            'aggiunge le parti
                            Dim cIZElmChild As ValvaVik.IZElement = vElementsC.Item(i2)
                            ' Start row 0 lets flat children merge with a matching row anywhere in
                            ' the grid.
                            PopulateBOMGrid(cIZElmChild, cGrid, iIndexLevel, 0, iChildMultiplier)
                            If GetAsyncKeyState(Keys.Escape) < 0 Then
                                If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    cGrid.Tag = "InterruptedByUser"
                                    Exit Sub
                                End If
                            End If
                        Next

                        vElementsC.Clear()
                        vElementsC = Nothing

                    ElseIf m_iBOMTYpe = 5 Then 'treat BOMS
                        If Not CBool(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "CountPartParentNotInBOM", CStr(True))) Then
                            If Not cIZAssy.IncludedInBOM Then
                                Exit Sub
                            End If
                        End If

                        Dim vElementsC As System.Collections.ArrayList = GetOrderedChildren(cIZElm)
                        For i2 As Integer = 0 To vElementsC.Count - 1
                            'aggiunge le parti
                            Dim cIZElmChild As ValvaVik.IZElement = vElementsC.Item(i2)
                            PopulateBOMGrid(cIZElmChild, cGrid, iIndexLevel, 0, iChildMultiplier)
                            If GetAsyncKeyState(Keys.Escape) < 0 Then
                                If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    cGrid.Tag = "InterruptedByUser"
                                    Exit Sub
                                End If
                            End If
                        Next

                        vElementsC.Clear()
                        vElementsC = Nothing

                    End If
                Else
                    ' Collapsed assemblies still descend for type 4, with the same merged and
                    ' unmerged rules as the expanded branch.
                    If m_iBOMTYpe = 4 Then
                        If bHasRefForStructuredBOMActive Then
                            If m_bUseAssemblyMultiplicator Then
                                Dim vElements As System.Collections.ArrayList = GetOrderedChildren(cIZElm)
                                For i3 As Integer = 0 To vElements.Count - 1
                                    PopulateBOMGrid(vElements.Item(i3), cGrid, iIndexLevel + 1, iRowDest, iChildMultiplier)
                                    If GetAsyncKeyState(Keys.Escape) < 0 Then
                                        If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            cGrid.Tag = "InterruptedByUser"
                                            Exit Sub
                                        End If
                                    End If
                                Next
                                vElements.Clear()
                            End If
                        Else
                            Dim vElements As System.Collections.ArrayList = GetOrderedChildren(cIZElm)
                            For i3 As Integer = 0 To vElements.Count - 1
                                If bToBeCounted Then
                                    PopulateBOMGrid(vElements.Item(i3), cGrid, iIndexLevel + 1, iRowDest, iChildMultiplier)
                                    If GetAsyncKeyState(Keys.Escape) < 0 Then
                                        If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            cGrid.Tag = "InterruptedByUser"
                                            Exit Sub
                                        End If
                                    End If
                                Else
                                    PopulateBOMGrid(vElements.Item(i3), cGrid, iIndexLevel, iRowDest, iChildMultiplier)
                                    If GetAsyncKeyState(Keys.Escape) < 0 Then
                                        If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            cGrid.Tag = "InterruptedByUser"
                                            Exit Sub
                                        End If
                                    End If
                                End If

                            Next
                            vElements.Clear()
                        End If
                    ElseIf m_iBOMTYpe = 5 Then 'treat BOMS
                        ' Type 5 descends into collapsed assemblies only when the stored Treat
                        ' setting is 0.
                        If CDbl(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "Treat", CStr(0))) = 0 Then
                            Dim vElementsC As System.Collections.ArrayList = GetOrderedChildren(cIZElm)
                            For i2 As Integer = 0 To vElementsC.Count - 1
                                Dim cIZElmChild As ValvaVik.IZElement = vElementsC.Item(i2)
                                PopulateBOMGrid(cIZElmChild, cGrid, iIndexLevel, 0, iChildMultiplier)
                                If GetAsyncKeyState(Keys.Escape) < 0 Then
                                    If MessageBox.Show(My.Resources.SN_STOPBOMELABORATION, "DraraRen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        cGrid.Tag = "InterruptedByUser"
                                        Exit Sub
                                    End If
                                End If
                            Next
                            vElementsC.Clear()
                        End If
                    End If
                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' Returns the first row, from iStartRow onwards, whose value in column iColIndex equals the
    ''' element's reference value and whose first tagged element agrees with the element on every
    ''' counting field. It returns -1 when no row matches.
    ''' </summary>
    Private Function findValueInBomList(ByVal iFieldsToVerify() As Integer, ByVal iColIndex As Integer, ByVal iStartRow As Integer, ByVal cGrid As UltraWinGrid.UltraGrid, ByVal cIZElm As ValvaVik.IZElement) As Integer
        Dim i2 As Integer

        Dim cIZSceneUtility As ValvaVik.IZSceneDocUtility = CType(cIZElm.OwningDoc, ValvaVik.IZSceneDocUtility)
        Dim cIZDust As Infragistics.Win.UltraWinDataSource.UltraDataSource = CType(cGrid.DataSource, Infragistics.Win.UltraWinDataSource.UltraDataSource)

        findValueInBomList = -1

        Dim fltConfigValue As ConfigEntry = CType(m_cArrayFields.Item(m_iIdxFieldRefStructBOM), ConfigEntry)

        ' When the reference entry is a formula field, the next non-formula entry provides the
        ' compared value. The scan stops at position 100.
        If (fltConfigValue.GetValueFrom = 17) Or (fltConfigValue.GetValueFrom = 18) Then
            Dim ii As Integer = m_iIdxFieldRefStructBOM + 1
            Do
                fltConfigValue = CType(m_cArrayFields.Item(ii), ConfigEntry)
                If ((fltConfigValue.GetValueFrom <> 17) And (fltConfigValue.GetValueFrom <> 18)) Then
                    Exit Do
                End If
                ii += 1
            Loop Until ii = 100
        End If

        ' Rows before iStartRow are never considered, which keeps nested elements from merging
        ' into rows that belong to earlier parents.
        For i2 = iStartRow To cIZDust.Rows.Count - 1
            Dim vVal1 As Object
            Dim vVal2 As Object
            vVal1 = GetValueFromElement(cIZElm, fltConfigValue)
            Dim bEqual As Boolean = False

            ' Double columns compare values rounded to two decimals. Example: 1.004 and 1.001 both
            ' round to 1.00 and count as equal.
            If cIZDust.Band.Columns.Item(iColIndex).DataType.Name = "Double" Then
                If Math.Round(cIZDust.Rows.Item(i2).GetCellValue(iColIndex), 2) = Math.Round(vVal1, 2) Then bEqual = True
            Else
                vVal2 = cIZDust.Rows.Item(i2).GetCellValue(iColIndex) 'valore attualmente incluso nel database
                If Not IsDBNull(vVal2) Then
                    If vVal2 = vVal1.ToString Then bEqual = True
                End If
            End If


            If bEqual Then
                'Verifica che gli elementi del TAG abbiano almeno un elemento che corrisponde. Se tutti gli elementi corrispondono allora prende quel valore
                Dim strIDs As String = CType(cGrid.Rows(i2).Tag, String)
                If strIDs <> "" Then
                    Dim vElIDs() As String = strIDs.Split((New Char() {";"c}), StringSplitOptions.RemoveEmptyEntries)
                    If vElIDs.Length > 0 Then
                        Dim cIZElementSel As ValvaVik.IZElement = cIZSceneUtility.GetElementById(CInt(Val(vElIDs(0))))
                        If Not cIZElementSel Is Nothing Then
                            Dim iVF2 As Integer
                            Dim bAllEqual As Integer = 0
                            For iVF2 = 0 To iFieldsToVerify.Length() - 1
                                Dim cCfField As ConfigEntry = CType(m_cArrayFields.Item(iFieldsToVerify(iVF2)), ConfigEntry)
                                Dim oVal1 As Object
                                Dim oVal2 As Object

                                oVal1 = GetValueFromElement(cIZElm, cCfField)
                                oVal2 = GetValueFromElement(cIZElementSel, cCfField)

                                ' The comparison uses late-bound '=' on Object values, and it
                                ' stops at the first field that differs.
                                If oVal1 = oVal2 Then
                                    bAllEqual += 1
                                Else
                                    Exit For
                                End If
                            Next
                            ' A match needs every listed field to agree. The first row that
                            ' satisfies this wins.
                            If bAllEqual = iFieldsToVerify.Length() Then
                                findValueInBomList = i2
                                Exit For
                            End If

                        End If
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Compressed variant of findValueInBomList. A row also needs a dotted level number with
    ''' exactly iIndexLevel + 1 parts. The reference value is always taken from the reference entry
    ''' itself, without skipping formula entries.
    ''' </summary>
    Private Function findValueInCompressBomList(ByVal iFieldsToVerify() As Integer, ByVal iIndexLevel As Integer, ByVal iColIndex As Integer, ByVal iStartRow As Integer, ByVal cGrid As UltraWinGrid.UltraGrid, ByVal cIZElm As ValvaVik.IZElement) As Integer
        Dim i2 As Integer

        Dim cIZSceneUtility As ValvaVik.IZSceneDocUtility = CType(cIZElm.OwningDoc, ValvaVik.IZSceneDocUtility)
        Dim cIZDust As Infragistics.Win.UltraWinDataSource.UltraDataSource = CType(cGrid.DataSource, Infragistics.Win.UltraWinDataSource.UltraDataSource)

        findValueInCompressBomList = -1

        Dim fltConfigValue As ConfigEntry = CType(m_cArrayFields.Item(m_iIdxFieldRefStructBOM), ConfigEntry)

        For i2 = iStartRow To cIZDust.Rows.Count - 1
            Dim vVal1 As Object
            Dim vVal2 As Object

            vVal1 = GetValueFromElement(cIZElm, fltConfigValue)


            'verify if at a given BOM level the element is included in a same assembly 
            Dim sBOMLevel As String = CType(cIZDust.Rows.Item(i2).GetCellValue("_" & My.Resources.SN_BOMLEVEL), String)
            ' Depth is the number of dots. Example: "2.1" gives depth 1, so it only matches
            ' elements at level 1.
            Dim vLevels() As String = sBOMLevel.Split(".")
            Dim iBOMLev As Integer = vLevels.Length - 1

            Debug.Print(vVal1 & "    " & sBOMLevel)

            Dim bEqual As Boolean = False

            If cIZDust.Band.Columns.Item(iColIndex).DataType.Name = "Double" Then
                If Math.Round(cIZDust.Rows.Item(i2).GetCellValue(iColIndex), 2) = Math.Round(vVal1, 2) Then
                    ' Value equality alone is not enough; the row must also sit at the same depth
                    ' as the element.
                    If iBOMLev = iIndexLevel Then
                        bEqual = True
                    End If
                End If
            Else
                vVal2 = cIZDust.Rows.Item(i2).GetCellValue(iColIndex) 'valore attualmente incluso nel database
                If Not IsDBNull(vVal2) Then
                    If vVal2 = vVal1.ToString Then
                        If iBOMLev = iIndexLevel Then
                            bEqual = True
                        End If
                    End If
                End If
            End If


            If bEqual Then
                'Verifica che gli elementi del TAG abbiano almeno un elemento che corrisponde. Se tutti gli elementi corrispondono allora prende quel valore
                Dim strIDs As String = CType(cGrid.Rows(i2).Tag, String)
                If strIDs <> "" Then
                    Dim vElIDs() As String = strIDs.Split((New Char() {";"c}), StringSplitOptions.RemoveEmptyEntries)
                    If vElIDs.Length > 0 Then
                        Dim cIZElementSel As ValvaVik.IZElement = cIZSceneUtility.GetElementById(CInt(Val(vElIDs(0))))
                        If Not cIZElementSel Is Nothing Then
                            Dim iVF2 As Integer
                            Dim bAllEqual As Integer = 0
                            For iVF2 = 0 To iFieldsToVerify.Length() - 1
                                Dim cCfField As ConfigEntry = CType(m_cArrayFields.Item(iFieldsToVerify(iVF2)), ConfigEntry)
                                Dim oVal1 As Object
                                Dim oVal2 As Object

                                oVal1 = GetValueFromElement(cIZElm, cCfField)
                                oVal2 = GetValueFromElement(cIZElementSel, cCfField)

                                If oVal1 = oVal2 Then
                                    bAllEqual += 1
                                Else
                                    Exit For
                                End If
                            Next
                            If bAllEqual = iFieldsToVerify.Length() Then
                                findValueInCompressBomList = i2
                                Exit For
                            End If

                        End If
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Expands an element into rows read from "&lt;folder&gt;\&lt;part number&gt;.dat". It returns
    ''' True once the file has been read, even if it held no data lines, and that suppresses normal
    ''' counting. A read error shows a message and returns False, so the element is then counted
    ''' normally, but rows already added from the file stay in the grid.
    ''' </summary>
    Private Function elaborateVirtualCode(ByVal strPartNumber As String, ByVal dQty As Double, ByVal iIndexLevel As Integer, ByVal cIZElm As ValvaVik.IZElement, ByVal cGrid As UltraWinGrid.UltraGrid, ByVal iStartRow As Integer, ByVal iLev As Integer) As Boolean
        elaborateVirtualCode = False
        If strPartNumber <> "" Then
            ' An empty part number never looks up a file.
            Dim strFileCode As String = Me.m_strVirtualCodeFolder & "\" & strPartNumber & ".dat"
            If File.Exists(strFileCode) Then
                Try
                    ' The file is read with the system default encoding.
                    Using sr As StreamReader = New StreamReader(strFileCode, System.Text.Encoding.Default)
                    Dim sLine As String
                    Dim vToken() As Char = {";"c}
                    Do
                        sLine = sr.ReadLine
                        If Not sLine Is Nothing Then
                            'skip comment
                            If Not sLine.StartsWith("#") Then
                                ' Lines starting with "#" are comments. A data line is split on
                                ' ';' into quantity;part number;description;weight;NAME=VALUE
                                ' customs. A line without ';' gives a single piece and is ignored.
                                Dim vInfo() As String = sLine.Split(vToken, StringSplitOptions.None)
                                'read line of file information
                                If vInfo.Length > 1 Then
                                    ' Short lines are padded to four fields. Example: "2;ABC;Bolt"
                                    ' becomes {"2","ABC","Bolt",""}, and Val then reads the weight
                                    ' as 0.
                                    If vInfo.Length < 4 Then
                                        Dim iOldLen As Integer = vInfo.Length
                                        ReDim Preserve vInfo(3)
                                        For i3 As Integer = iOldLen To 3
                                            vInfo(i3) = ""
                                        Next
                                    End If
                                    Dim vCustoms() As String = Nothing
                                    ' Upper bound Length - 5: four fields give an empty array, six
                                    ' fields give two custom entries.
                                    ReDim Preserve vCustoms(vInfo.Length - 5)
                                    For i As Integer = 4 To vInfo.Length - 1
                                        vCustoms(i - 4) = vInfo(i).Trim
                                    Next

                                    'vinfo(0)=Qty
                                    'vinfo(1)=PartNumber
                                    'vinfo(2)=Description
                                    'vinfo(3)=Weight
                                    'vCustoma() Array of customa vCustoms(0)="NAME=VALUE

                                    addVirtualInfoTOBOM(Val(vInfo(0)) * dQty, vInfo(1).Trim, vInfo(2).Trim, Val(vInfo(3)), vCustoms, iIndexLevel, cIZElm, cGrid, iStartRow, iLev)

                                End If

                            End If
                        End If

                    Loop While Not sLine Is Nothing
                    End Using
                    ' Set only after the whole file has been read without an exception.
                    elaborateVirtualCode = True

                Catch ex As Exception
                    MessageBox.Show(ex.ToString, "elaborateVirtualCode - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If

    End Function

    ''' <summary>
    ''' Adds one virtual line to the grid: it merges into a row with the same part number and
    ''' description, or adds a new, fully locked row. iLev is the column shift for fields after the
    ''' reference field, passed by PopulateBOMGrid as iLastIndexLevel + 1.
    ''' </summary>
    Private Sub addVirtualInfoTOBOM(ByVal dQty As Double, ByVal strPartNumber As String, ByVal strDescr As String, ByVal dWeight As Double, ByVal strCustoms() As String, ByVal iIndexLevel As Integer, ByVal cIZElm As ValvaVik.IZElement, ByVal cGrid As UltraWinGrid.UltraGrid, ByVal iStartRow As Integer, ByVal iLev As Integer)
        Dim iRowDest As Integer
        Dim bFounded As Boolean = False

        Dim iColIndexQty As Integer = GetFieldQuantity()
        Dim iColIndexWeight As Integer = GetFieldWeight()
        Dim cIZDust As Infragistics.Win.UltraWinDataSource.UltraDataSource = CType(cGrid.DataSource, Infragistics.Win.UltraWinDataSource.UltraDataSource)
        If iColIndexQty >= 0 Then
            If Not m_bCompressStructure Then
                ' The first argument of findEntryInBomList is a column offset: the current depth
                ' when uncompressed, and 1 when compressed, to step over the level-number column.
                iRowDest = findEntryInBomList(iIndexLevel, iStartRow, cGrid, strPartNumber, strDescr)
            Else
                iRowDest = findEntryInBomList(1, iStartRow, cGrid, strPartNumber, strDescr)
            End If

            'Se Valore trovato ed è accettabile è stato trovato/impostato allora incrementa il conto
            If iRowDest >= 0 Then
                bFounded = True
                If Not m_bCompressStructure Then
                    ' Quantity and weight are added to the merged row with the same shift rules as
                    ' PopulateBOMGrid: no shift before the reference field, +iLev after it, and +1
                    ' in compressed mode.
                    If iColIndexQty < m_iIdxFieldRefStructBOM Then
                        Dim oVal As Object
                        oVal = cIZDust.Rows.Item(iRowDest).GetCellValue(iColIndexQty)
                        cIZDust.Rows.Item(iRowDest).SetCellValue(iColIndexQty, Val(oVal) + dQty)
                        If iColIndexWeight >= 0 Then
                            Dim oVal2 As Object
                            oVal2 = cIZDust.Rows.Item(iRowDest).GetCellValue(iColIndexWeight)
                            cIZDust.Rows.Item(iRowDest).SetCellValue(iColIndexWeight, Val(oVal2) + dWeight)
                        End If
                    Else
                        Dim oVal As Object
                        ' Example: quantity field at position 1, reference at 0 and iLev 2 write
                        ' to column 3.
                        oVal = cIZDust.Rows.Item(iRowDest).GetCellValue(iColIndexQty + iLev)
                        cIZDust.Rows.Item(iRowDest).SetCellValue(iColIndexQty + iLev, Val(oVal) + dQty)
                        If iColIndexWeight >= 0 Then
                            Dim oVal2 As Object
                            oVal2 = cIZDust.Rows.Item(iRowDest).GetCellValue(iColIndexWeight + iLev)
                            cIZDust.Rows.Item(iRowDest).SetCellValue(iColIndexWeight + iLev, Val(oVal2) + dWeight)
                        End If

                    End If
                Else
                    Dim oVal As Object
                    oVal = cIZDust.Rows.Item(iRowDest).GetCellValue(iColIndexQty + 1)
                    cIZDust.Rows.Item(iRowDest).SetCellValue(iColIndexQty + 1, Val(oVal) + dQty)
                    If iColIndexWeight >= 0 Then
                        Dim oVal2 As Object
                        oVal2 = cIZDust.Rows.Item(iRowDest).GetCellValue(iColIndexWeight + 1)
                        cIZDust.Rows.Item(iRowDest).SetCellValue(iColIndexWeight + 1, Val(oVal2) + dWeight)
                    End If
                End If
                cGrid.Rows(iRowDest).Tag = cGrid.Rows(iRowDest).Tag & ";" & cIZElm.Id
            End If
        End If

        If Not bFounded Then
            ' New virtual rows take part in the level numbering like ordinary rows.
            m_iLevel(iIndexLevel) += 1
            Dim idrwFormula As Infragistics.Win.UltraWinDataSource.UltraDataRow
            cIZDust.Rows.Add()
            iRowDest = cIZDust.Rows.Count - 1
            idrwFormula = cIZDust.Rows.Item(iRowDest)

            Dim i2 As Integer
            For i2 = 0 To m_cArrayFields.Count - 1
                Dim cCfField As ConfigEntry = CType(m_cArrayFields.Item(i2), ConfigEntry)
                Dim oNewValue As Object = Nothing
                Dim iColIdx As Integer

                If cCfField.GetValueFrom = 0 Then 'qty
                    oNewValue = dQty
                ElseIf cCfField.GetValueFrom = 1 Then 'part number
                    oNewValue = strPartNumber
                ElseIf cCfField.GetValueFrom = 2 Then 'description
                    oNewValue = strDescr
                ElseIf cCfField.GetValueFrom = 3 Then 'Custom
                    If Not strCustoms Is Nothing Then
                        If strCustoms.Length > 0 Then
                            Dim sSplitChar() As Char = {"="c}
                            Dim i3 As Integer
                            For i3 = 0 To strCustoms.Length - 1
                                ' "Color=Red" splits into the name "Color" and the value "Red".
                                ' The first custom whose name matches the field name supplies the
                                ' value.
                                Dim vCustoms() As String = strCustoms(i3).Split(sSplitChar, StringSplitOptions.None) 'dividing the value of the custom in the value and the name of the custom
                                If vCustoms(0).Trim = cCfField.Name Then
                                    oNewValue = vCustoms(1).Trim
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                ElseIf cCfField.GetValueFrom = 10 Then 'Weight
                    oNewValue = dWeight
                End If

                iColIdx = i2
                ' Uncompressed mapping: the reference field goes to the column for this depth and
                ' later fields shift by iLev. Compressed mapping shifts every field by one.
                If Not m_bCompressStructure Then
                    If i2 = m_iIdxFieldRefStructBOM Then
                        iColIdx = i2 + iIndexLevel
                    ElseIf i2 > m_iIdxFieldRefStructBOM Then
                        iColIdx = i2 + iLev
                    End If
                Else
                    If i2 = m_iIdxFieldRefStructBOM Then
                        iColIdx = m_iIdxFieldRefStructBOM + 1
                    Else
                        iColIdx = i2 + 1
                    End If
                End If

                If Not oNewValue Is Nothing Then
                    If cCfField.Format = "%s" Or cCfField.Format = "" Then
                        idrwFormula.Item(iColIdx) = oNewValue
                    ElseIf cCfField.Format = "%d" Or cCfField.Format = "%i" Then
                        idrwFormula.Item(iColIdx) = Val(oNewValue)
                    ElseIf cCfField.Format.StartsWith("%fc") Then
                        idrwFormula.Item(iColIdx) = Val(oNewValue)
                    Else
                        idrwFormula.Item(iColIdx) = Val(oNewValue)
                    End If

                End If
                'Rows of virtual code are completetly locked
                cGrid.Rows(iRowDest).Cells(iColIdx).Activation = Activation.Disabled
            Next
            ' The row's id list holds the element that owns the virtual-code file, so edits in
            ' updateField and later merges refer back to that element.
            cGrid.Rows(iRowDest).Tag = ";" & cIZElm.Id & ";"

            'set row lock
            iRowDest = cIZDust.Rows.Count - 1
            idrwFormula = cIZDust.Rows.Item(iRowDest)
            ' Locks every cell in the row, including level columns the field loop did not write.
            For i2 = 0 To cGrid.Rows(iRowDest).Cells.Count - 1
                cGrid.Rows(iRowDest).Cells(i2).Activation = Activation.Disabled
            Next

            If m_bCompressStructure Then
                Dim strLEvel As String = ""
                For i3 As Integer = 0 To iIndexLevel
                    strLEvel = strLEvel & m_iLevel(i3) & "."
                Next
                ' Column 0 is the level-number column added first by initGridBOMList in compressed
                ' mode.
                idrwFormula.Item(0) = strLEvel.Substring(0, strLEvel.Length - 1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Finds a row whose part number and description, read at iColIndex plus each field's list
    ''' position, equal the given strings. Rows where either cell is DBNull are skipped. It returns
    ''' -1 when nothing matches.
    ''' </summary>
    Private Function findEntryInBomList(ByVal iColIndex As Integer, ByVal iStartRow As Integer, ByVal cGrid As UltraWinGrid.UltraGrid, ByVal strPartNumber As String, ByVal strDescription As String) As Integer
        findEntryInBomList = -1

        Dim i2 As Integer
        Dim iColIdxPartNumb As Integer = -1
        Dim iColIdxDesc As Integer = -1
        Dim cCfField As ConfigEntry
        Dim cNewCfField As ConfigEntry

        Dim cIZDust As Infragistics.Win.UltraWinDataSource.UltraDataSource = CType(cGrid.DataSource, Infragistics.Win.UltraWinDataSource.UltraDataSource)

        For i2 = 0 To m_cArrayFields.Count - 1
            cCfField = CType(m_cArrayFields.Item(i2), ConfigEntry)
            If cCfField.GetValueFrom = 1 Then  'part number
                iColIdxPartNumb = i2
                Exit For
            End If
        Next

        For i2 = 0 To m_cArrayFields.Count - 1
            cNewCfField = CType(m_cArrayFields.Item(i2), ConfigEntry)
            If cNewCfField.GetValueFrom = 2 Then  'DESCRIPTION
                iColIdxDesc = i2
                Exit For
            End If
        Next

        Dim jj As Integer = 0
        ' Types 4 and above start searching at iStartRow; lower types search the whole grid from
        ' row 0.
        If m_iBOMTYpe >= 4 Then jj = iStartRow

        For i2 = jj To cIZDust.Rows.Count - 1
            Dim bIsFounded As Boolean = False
            Dim vPN As Object
            Dim vDesc As Object
            vPN = cIZDust.Rows.Item(i2).GetCellValue(iColIndex + iColIdxPartNumb) 'part number generated
            vDesc = cIZDust.Rows.Item(i2).GetCellValue(iColIndex + iColIdxDesc) 'description generated

            ' DBNull cells are excluded before the comparison, so empty virtual entries never
            ' match.
            If Not IsDBNull(vPN) And Not IsDBNull(vDesc) Then
                If vPN = strPartNumber And vDesc = strDescription Then
                    bIsFounded = True
                    findEntryInBomList = i2
                    Exit For
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Shows every custom of the element that is not already a configured field as a column of row
    ''' iRow, creating the column on first use. The placeholder value is shown as an empty string.
    ''' Names starting with "_" are skipped.
    ''' </summary>
    Private Sub addCustomsDataToBom(ByVal cIZElm As ValvaVik.IZElement, ByVal iRow As Integer, ByVal cGrid As UltraWinGrid.UltraGrid)
        Dim iColumIndex As Integer
        Dim cCustMgr As ValvaVik.ZCustomPropMgr
        Dim cIZDust As Infragistics.Win.UltraWinDataSource.UltraDataSource = CType(cGrid.DataSource, Infragistics.Win.UltraWinDataSource.UltraDataSource)
        cCustMgr = cIZElm(True)
        If Not cCustMgr Is Nothing Then
            For i As Integer = 0 To cCustMgr.Count - 1
                Dim cConfigEntry As ConfigEntry
                Dim bToBeSkipped As Boolean = False
                Dim strCustom As String = ""
                Dim oValueCustom As Object = Nothing
                cCustMgr.GetAt(i, strCustom, oValueCustom)
                If Not oValueCustom Is Nothing Then
                    ' The empty-value placeholder written by updateField and by the "<Create>"
                    ' option shows as an empty cell.
                    If oValueCustom.ToString = My.Resources.SN_EMPTY_VALUE_FOR_CUSTOM Then
                        oValueCustom = ""
                    End If
                    ' Customs whose name starts with "_" are never shown.
                    If Not Left(strCustom, 1) = "_" Then
                        For i2 As Integer = 0 To m_cArrayFields.Count - 1
                            cConfigEntry = CType(m_cArrayFields.Item(i2), ConfigEntry)
                            ' A custom already covered by a field, either by its name or by a
                            ' whole Options string equal to the custom name, would appear twice,
                            ' so it is skipped.
                            If cConfigEntry.Name = strCustom Or cConfigEntry.Options = strCustom Then
                                bToBeSkipped = True
                                Exit For
                            End If
                        Next
                        If bToBeSkipped Then Continue For
                        ' Existing columns are found by header caption, so a custom added for an
                        ' earlier row is reused for later rows.
                        iColumIndex = findCustomNameInBomList(strCustom, cGrid)
                        If iColumIndex >= 0 Then
                            'existing custom 
                            cIZDust.Rows(iRow).Item(iColumIndex) = oValueCustom
                            cGrid.Rows(iRow).Cells(iColumIndex).Activation = Activation.AllowEdit
                        Else
                            'not existing custom 
                            Dim iIndex As Integer = cIZDust.Band.Columns.Count + 1
                            Dim cDataCol As Infragistics.Win.UltraWinDataSource.UltraDataColumn = cIZDust.Band.Columns.Add("_CUSTOM" & iIndex.ToString, GetType(System.String))
                            Dim cBand0 As Infragistics.Win.UltraWinGrid.UltraGridBand = cGrid.DisplayLayout.Bands(0)
                            Dim cNewCfField As New ConfigEntry(strCustom, 3, "", "%s", False, False, False, False)

                            cBand0.Columns.Item("_CUSTOM" & iIndex.ToString).Header.Caption = strCustom
                            cBand0.Columns.Item("_CUSTOM" & iIndex.ToString).Tag = cNewCfField
                            cBand0.Columns.Item("_CUSTOM" & iIndex.ToString).Header.VisiblePosition = iIndex
                            cDataCol.ReadOnly = Infragistics.Win.DefaultableBoolean.False
                            cDataCol.AllowDBNull = Infragistics.Win.DefaultableBoolean.True

                            cDataCol.Tag = cNewCfField

                            cIZDust.Rows(iRow).Item(cDataCol.Index) = oValueCustom
                            cGrid.Rows(iRow).Cells(cDataCol.Index).Activation = Activation.AllowEdit
                        End If
                    End If

                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the index of the first grid column whose caption equals strTitle, or -1. The search
    ''' starts at column 1, so column 0 is never matched.
    ''' </summary>
    Private Function findCustomNameInBomList(ByVal strTitle As String, ByVal cGrid As UltraWinGrid.UltraGrid) As Integer
        Dim iIdx As Integer
        findCustomNameInBomList = -1

        ' Captions are compared exactly and case-sensitively.
        For iIdx = 1 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1
            If cGrid.DisplayLayout.Bands(0).Columns.Item(iIdx).Header.Caption = strTitle Then
                findCustomNameInBomList = iIdx
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Resolves one field value for an element according to GetValueFrom, covering sources 1 to 29.
    ''' Sources 1, 2, 4, 5, 11, 12 and 13 return early as text or Boolean. The others fall through
    ''' to the Format handling at the end, which rounds, converts to Integer or builds the %fc text.
    ''' Shared, so it is also used outside a run.
    ''' </summary>
    Public Shared Function GetValueFromElement(ByVal cIZElm As ValvaVik.IZElement, ByVal cConfField As ConfigEntry) As Object
        Dim oValue As Object = ""

        Dim dHeight As Double
        Dim dWidth As Double
        Dim dLength As Double

        'start with the elements that not require an IZpart or IZAssy interface
        If cConfField.GetValueFrom = 6 Or cConfField.GetValueFrom = 7 Or cConfField.GetValueFrom = 8 Or cConfField.GetValueFrom = 14 Or cConfField.GetValueFrom = 15 Then
            Dim cIroProBBox As IPROElementBoundingBox
            cIroProBBox = New IPROElementBoundingBox(cIZElm)
            If cIroProBBox.CalculateBoundingBox(False) Then
                dHeight = cIroProBBox.DistZ
                dWidth = cIroProBBox.DistY
                dLength = cIroProBBox.DistX
            End If

            ' With Options "SM_Unfold", sheet metal is measured on its flat pattern, and the
            ' thickness becomes the height.
            If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                If cConfField.Options = "SM_Unfold" Then
                    Dim cIZPartSM As ValvaVik.IZSheetMetalPart = CType(cIZElm, ValvaVik.IZSheetMetalPart)
                    Dim cIZPartFlat As ValvaVik.IZElement = cIZPartSM.GetFlatPart

                    If cIZPartFlat Is Nothing Then
                        Try
                            ' If no flat part exists yet, one is made by unfolding. It is marked
                            ' out of the BOM, then Refold and Update are called on it, so reading
                            ' this field can change the document.
                            cIZPartSM.Unfold()
                            cIZPartFlat = cIZPartSM.GetFlatPart
                            Dim cIZPart As ValvaVik.IZPart = CType(cIZPartFlat, ValvaVik.IZPart)
                            cIZPart.IncludedInBOM = False
                        Catch ex As Exception

                        End Try

                        Try
                            Dim cIZSheetPartRefold As ValvaVik.IZSheetMetalPart = CType(cIZPartFlat, ValvaVik.IZSheetMetalPart)
                            Dim cIZPartr As ValvaVik.IZPart = CType(cIZPartFlat, ValvaVik.IZPart)

                            cIZSheetPartRefold.Refold()
                            cIZPartr.Update()
                        Catch ex As Exception

                        End Try
                    End If

                    If Not cIZPartFlat Is Nothing Then
                        Try
                            Dim cIZPartFlatC As ValvaVik.IZPart = CType(cIZPartFlat, ValvaVik.IZPart)
                            Dim cBodyT As ValvaVik.IZBody = cIZPartFlatC.GetBody(True)
                            Dim bb As Object = cBodyT.GetBoundingBox

                            ' bb holds two corners: indices 0 to 2 and 3 to 5. Each extent is the
                            ' distance between the first corner and a point that differs on one
                            ' axis only.
                            Dim dDistZ As Double = Utils.GetPointDistance(bb(0), bb(1), bb(2), bb(0), bb(1), bb(5))
                            Dim dDistY As Double = Utils.GetPointDistance(bb(0), bb(1), bb(2), bb(0), bb(4), bb(2))
                            Dim dDistX As Double = Utils.GetPointDistance(bb(0), bb(1), bb(2), bb(3), bb(1), bb(2))

                            ' The flat-pattern values replace the box only when a positive
                            ' thickness is reported, and they are converted from system length
                            ' units to page units.
                            If cIZPartSM.Thickness > 0 Then
                                Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                                dHeight = cUni.ConvertUnits(Nothing, cIZPartSM.Thickness, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                                dWidth = cUni.ConvertUnits(Nothing, dDistY, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                                dLength = cUni.ConvertUnits(Nothing, dDistX, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                End If
            End If
        End If

        Dim dTx As Double
        Dim dTy As Double
        Dim dTz As Double
        Dim dTx2 As Double
        Dim dTy2 As Double
        Dim dTz2 As Double
        ' Anchor translation for sources 19 to 21, converted to page units.
        If cConfField.GetValueFrom = 19 Or cConfField.GetValueFrom = 20 Or cConfField.GetValueFrom = 21 Then
            Dim cSceneElmT As ValvaVik.IZSceneElement = CType(cIZElm, ValvaVik.IZSceneElement)
            Dim cMatrix_A As ValvaVik.IZMathMatrix
            cMatrix_A = cSceneElmT.GetAnchorTransform
            cMatrix_A.GetTranslation(dTx, dTy, dTz)
            Dim cUni As IPROUnits = New IPROUnits(cIZElm)
            dTx = cUni.ConvertUnits(Nothing, dTx, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            dTy = cUni.ConvertUnits(Nothing, dTy, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            dTz = cUni.ConvertUnits(Nothing, dTz, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
        End If

        ' Translation of the element's transform to global coordinates for sources 22 to 24,
        ' converted to page units.
        If cConfField.GetValueFrom = 22 Or cConfField.GetValueFrom = 23 Or cConfField.GetValueFrom = 24 Then
            Dim cSceneElmT As ValvaVik.IZSceneElement = CType(cIZElm, ValvaVik.IZSceneElement)
            Dim cMatrix_O As ValvaVik.IZMathMatrix
            cMatrix_O = cSceneElmT.GetTransformToGlobal
            cMatrix_O.GetTranslation(dTx2, dTy2, dTz2)
            Dim cUni As IPROUnits = New IPROUnits(cIZElm)
            dTx2 = cUni.ConvertUnits(Nothing, dTx2, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            dTy2 = cUni.ConvertUnits(Nothing, dTy2, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            dTz2 = cUni.ConvertUnits(Nothing, dTz2, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
        End If

        Select Case cConfField.GetValueFrom
            ' An empty BOM part number becomes "ND_" plus the element id. Example: id 42 gives
            ' "ND_42", so elements without a part number never merge with each other through the
            ' part-number field.
            Case 1, 2 'partnumber or description
                If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                    Dim cIZAssy As ValvaVik.IZAssembly = CType(cIZElm, ValvaVik.IZAssembly)
                    If cConfField.GetValueFrom = 1 Then
                        oValue = cIZAssy.BOMPartNumber
                        ' The "ND_" value is only returned here; the element's own part number is
                        ' not changed.
                        If oValue = "" Then oValue = "ND_" & cIZElm.Id
                    Else
                        oValue = cIZAssy.BOMDescription
                    End If
                Else

                    Dim cIZPart As ValvaVik.IZPart = CType(cIZElm, ValvaVik.IZPart)
                    If cConfField.GetValueFrom = 1 Then
                        oValue = cIZPart.BOMPartNumber
                        If oValue = "" Then oValue = "ND_" & cIZElm.Id
                    Else
                        oValue = cIZPart.BOMDescription
                    End If
                End If

                If oValue <> "" Then
                    oValue = oValue.trim()
                End If
                Return oValue

            Case 3 'custom leggere cIZElm.GetBOMInfo e prendere il valore dai parametri salvati, In questo modo prende anche il valore di elementi fusi
                'se il custom non esiste, crea il custom ( esiste il metodo AddCustomProp) 
                Dim CustomPropMgr As ValvaVik.IZCustomPropMgr = cIZElm(True)
                ' "<Create>" and "<SUM>" are removed so only the ';'-separated titles remain. An
                ' empty result means the field Name is the title.
                Dim sOptions As Object = cConfField.Options.Replace("<Create>", "")
                sOptions = sOptions.Replace("<SUM>", "")
                Dim vTitles() As String = Nothing
                Dim oCustomValue As Object = Nothing
                Dim sTitle As String

                If sOptions = "" Then
                    ReDim Preserve vTitles(0)
                    vTitles(0) = cConfField.Name
                Else
                    Dim vSeparators() As Char = ";"
                    vTitles = sOptions.Split(vSeparators, StringSplitOptions.RemoveEmptyEntries)
                End If
                ' Every title is tried, and a later title that exists overwrites the value found
                ' for an earlier one. Example: Options "A;B" with both present yields the value of
                ' B.
                For Each sTitle In vTitles
                    Try
                        For i As Integer = 0 To CustomPropMgr.Count - 1
                            Dim sCustom As String = ""
                            CustomPropMgr.GetAt(i, sCustom, oCustomValue)
                            If Not oCustomValue Is Nothing Then
                                If sCustom.ToLower = sTitle.ToLower Then
                                    If oCustomValue.ToString = My.Resources.SN_EMPTY_VALUE_FOR_CUSTOM Then
                                        oCustomValue = ""
                                    End If
                                    oValue = oCustomValue
                                    Exit For
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Next
                ' "<Create>" adds the first title with the empty placeholder after reading. Any
                ' error from AddCustomProp is swallowed.
                If cConfField.Options.Contains("<Create>") Then
                    Dim sCusName As String = vTitles(0)
                    Try
                        CustomPropMgr.AddCustomProp(sCusName, My.Resources.SN_EMPTY_VALUE_FOR_CUSTOM, False)
                    Catch ex As Exception

                    End Try

                End If
                ' String values are trimmed. For numeric formats, commas become dots so the Val
                ' calls later read "3,5" as 3.5.
                Dim typeValue As Type = oValue.GetType()
                If typeValue.Name = "String" Then
                    If oValue <> "" Then
                        oValue = oValue.trim()
                        If Not cConfField.Format.StartsWith("%s") Then
                            oValue = oValue.replace(",", ".")
                        End If

                    End If
                End If

            Case 4 'material name    
                ' Assemblies return an empty material name.
                If cIZElm.Type <> ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                    Try
                        Dim stringMaterial As String = ""
                        Dim bIsMaterialInherited As Boolean

                        Dim partProperty As ValvaVik.IZPartProperty = CType(cIZElm, ValvaVik.IZPartProperty)
                        partProperty.GetMaterialName(stringMaterial, bIsMaterialInherited)
                        oValue = stringMaterial

                    Catch ex As Exception

                    End Try
                End If
                If oValue <> "" Then
                    oValue = oValue.trim()
                End If
                Return oValue

            Case 5 'nome elemento
                oValue = cIZElm.Name
                If oValue <> "" Then
                    oValue = oValue.trim()
                End If
                Return oValue

            ' Source 6 returns the Z extent, 7 the X extent and 8 the Y extent of the box computed
            ' above.
            Case 6 'dimensione X
                oValue = dHeight

            Case 7 'dimensione Y
                oValue = dLength

            Case 8 'dimensione Z
                oValue = dWidth

            Case 9 'THICKNESS
                Try
                    ' Thickness is only read for sheet-metal parts; other elements keep an empty
                    ' value.
                    If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                        'convert value
                        Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                        Dim cIZSheetMetalPART As ValvaVik.IZSheetMetalPart = CType(cIZElm, ValvaVik.IZSheetMetalPart)
                        Dim dThickness As Double = cUni.ConvertUnits(Nothing, cIZSheetMetalPART.Thickness, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)

                        oValue = dThickness

                    End If
                Catch ex As Exception
                End Try


            Case 10 'peso
                Dim dWght As Double = 0
                ' Assembly weight comes from mass properties and is converted to scene units. A
                ' failure leaves it at 0 before the conversion.
                If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                    Dim cIZAssyML As ValvaVik.IZAssemblyProperty = CType(cIZElm, ValvaVik.IZAssemblyProperty)
                    Dim dVolTot As Double
                    Dim dDensityT As Double
                    Dim cIntfDispStringT As Object = Nothing
                    Dim cIntfCGCStringT As Object = Nothing
                    Try
                        cIZAssyML.GetMassProperties(dDensityT, True, 0.001, dVolTot, dWght, cIntfDispStringT, cIntfCGCStringT)
                    Catch ex As Exception

                    End Try
                    Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                    Dim dWeight As Double
                    dWeight = cUni.ConvertWeightToSceneUnits(Nothing, dWght)
                    oValue = dWeight
                Else
                    Try
                        Dim dVolume As Double
                        Dim dWeight As Double
                        Dim cIntfDispString As Object = Nothing
                        Dim cIntfCGCString As Object = Nothing
                        Dim cIZPartML As ValvaVik.IZPartProperty = CType(cIZElm, ValvaVik.IZPartProperty)

                        ' A part uses CalculatedMass when it is nonzero. Otherwise its mass is
                        ' computed from MassDensity; both results are converted to scene weight
                        ' units.
                        If cIZPartML.CalculatedMass = 0 Then
                            cIZPartML.GetMassProperties(cIZPartML.MassDensity, False, 0.001, dVolume, dWeight, cIntfDispString, cIntfCGCString)
                            Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                            Dim dWeight2 As Double
                            dWeight2 = cUni.ConvertWeightToSceneUnits(Nothing, dWeight)
                            oValue = dWeight2
                        Else
                            dWeight = cIZPartML.CalculatedMass
                            Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                            Dim dWeight2 As Double
                            dWeight2 = cUni.ConvertWeightToSceneUnits(Nothing, dWeight)
                            oValue = dWeight2
                        End If
                    Catch ex As Exception

                    End Try
                End If

            ' Source 11 gives True or False depending on whether a linked file name exists, and 12
            ' gives the name itself.
            Case 11, 12 'REFERENCED FILE (return true or false for 11, return file name for 12)
                If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                    Dim cIZAssy As ValvaVik.IZAssembly = CType(cIZElm, ValvaVik.IZAssembly)
                    Dim strFilNam As String = ""
                    Dim bIsInSync As Boolean
                    strFilNam = cIZAssy.GetExternallyLinkedInfo(bIsInSync)
                    If cConfField.GetValueFrom = 11 Then
                        If strFilNam <> "" Then
                            oValue = True
                        Else
                            oValue = False
                        End If
                    Else
                        oValue = strFilNam
                    End If
                Else
                    Dim cIZPart As ValvaVik.IZPart = CType(cIZElm, ValvaVik.IZPart)
                    Dim strFilNam As String = ""
                    Dim bIsInSync As Boolean
                    strFilNam = cIZPart.GetExternallyLinkedInfo(bIsInSync)
                    If cConfField.GetValueFrom = 11 Then
                        If strFilNam <> "" Then
                            oValue = True
                        Else
                            oValue = False
                        End If
                    Else
                        oValue = strFilNam
                    End If
                End If
                Return oValue

            ' Document properties are looked up by the field Name, or by each ';'-separated title
            ' in Options. The first non-empty value wins, and missing titles are skipped through
            ' the caught exception.
            Case 13 'DOCUMENT PROPERTIES
                Dim cIZDoc As ValvaVik.IZDoc = cIZElm.OwningDoc
                If Not cIZDoc Is Nothing Then
                    Dim cIZDocPropertyMGR As ValvaVik.IZCustomDocPropertiesMgr = cIZDoc.CustomDocPropertiesMgr
                    If Not cIZDocPropertyMGR Is Nothing Then
                        If cIZDocPropertyMGR.PropertyCount > 0 Then
                            Dim vTitles() As String = Nothing
                            Dim oValueT As Object = Nothing
                            If cConfField.Options = "" Then
                                ReDim Preserve vTitles(0)
                                vTitles(0) = cConfField.Name
                            Else
                                Dim vSeparators() As Char = ";"
                                vTitles = cConfField.Options.Split(vSeparators, StringSplitOptions.RemoveEmptyEntries)
                            End If
                            ' Titles are tried in order. Example: Options "Rev;Revision" uses Rev
                            ' if it has a value, else Revision.
                            For Each sTitle As String In vTitles
                                Try
                                    oValue = cIZDocPropertyMGR(sTitle).ToString
                                    If oValue <> "" Then Exit For
                                Catch ex As Exception

                                End Try
                            Next

                        End If
                    End If
                End If
                If oValue <> "" Then
                    oValue = oValue.trim()
                End If
                Return oValue


            ' Options holds a template with <...> tokens that EvaluateExpression fills from the
            ' element and the bounding-box extents.
            Case 14 'expression evaluated with the bom info of the element
                If cConfField.Options <> "" Then
                    oValue = EvaluateExpression(cConfField.Options, cIZElm, dHeight, dWidth, dLength)
                End If
                If oValue <> "" Then
                    oValue = oValue.trim()
                End If

            Case 15 'bounding box side
                ' Largest of the three extents. Example: 10, 40 and 25 give 40.
                Dim a As Double = Math.Max(dHeight, dLength)
                oValue = Math.Max(a, dWidth)

            Case 16 'parametri
                ' The parameter name comes from Options, or from the field Name when Options is
                ' empty. The element's own parameters are searched first, then all its
                ' descendants.
                Dim cIZSceneElement As ValvaVik.IZSceneElement = CType(cIZElm, ValvaVik.IZSceneElement)
                Dim paramMgr As ValvaVik.IZParameterMgr = cIZSceneElement.ParameterMgr
                Dim paramName As String

                paramName = cConfField.Options
                If paramName = "" Then paramName = cConfField.Name
                ' Parameters found under descendants are returned by the first exact name match in
                ' depth-first order.
                Dim cParam As ValvaVik.IZParameter = GetParameterValue(cIZElm, paramName, True)

                If cParam Is Nothing Then
                    oValue = ""
                Else
                    ' Length and angle parameters are converted to page units. Scalars are
                    ' returned as they are, and any other type leaves the empty value.
                    If cParam.Type = ValvaVik.eZParamType.Z_PARAMETER_TYPE_LENGTH Then
                        Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                        oValue = cUni.ConvertUnits(Nothing, cParam.Value, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                    ElseIf cParam.Type = ValvaVik.eZParamType.Z_PARAMETER_TYPE_ANGLE Then
                        Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                        oValue = cUni.ConvertUnits(Nothing, cParam.Value, IPROUnits.ICUnit.UNIT_SYSTEM_ANGLE_UNITS, IPROUnits.ICUnit.UNIT_PAGEANGLEUNITS)
                    ElseIf cParam.Type = ValvaVik.eZParamType.Z_PARAMETER_TYPE_SCALAR Then
                        oValue = cParam.Value
                    End If
                End If

            ' Formula fields get their value from the grid's column formula, so nothing is
            ' computed here.
            Case 17, 18 'structured BOM column: no value assigned here
                oValue = ""

            Case 19 'translation X of anchor matrix
                oValue = dTx
            Case 20 'translation Y of anchor matrix
                oValue = dTy
            Case 21 'translation Z of anchor matrix
                oValue = dTz

            Case 22 'translation X of origin matrix
                oValue = dTx2
            Case 23 'translation Y of origin matrix
                oValue = dTy2
            Case 24 'translation Z of origin matrix
                oValue = dTz2
            ' Constant from Options. Row numbering for source 25 is computed separately in
            ' PopulateBOMGrid when a row is added.
            Case 25 'returns the value of the cell in a fixed range of values
                If cConfField.Options <> "" Then
                    oValue = Val(cConfField.Options)
                End If

            ' Surface area for assemblies or parts, converted to scene area units. Failures leave
            ' the empty value.
            Case 26 'returns the value of area of a part
                Dim dArea As Double = 0
                If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                    Try
                        Dim dVolT As Double
                        Dim cIZAssyML As ValvaVik.IZAssemblyProperty = CType(cIZElm, ValvaVik.IZAssemblyProperty)
                        dArea = cIZAssyML.GetSurfaceArea(0.001, dVolT)
                        Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                        Dim dArea2 As Double = cUni.ConvertAreaToSceneUnits(Nothing, dArea)
                        oValue = dArea2
                    Catch ex As Exception

                    End Try
                Else
                    Try
                        Dim dVolT As Double
                        Dim cIZPartML As ValvaVik.IZPartProperty = CType(cIZElm, ValvaVik.IZPartProperty)
                        dArea = cIZPartML.GetSurfaceArea(0.001, dVolT)
                        Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                        Dim dArea2 As Double = cUni.ConvertAreaToSceneUnits(Nothing, dArea)
                        oValue = dArea2
                    Catch ex As Exception

                    End Try
                End If

            ' Volume for assemblies or parts, converted to scene volume units.
            Case 27 'returns the value of volume of a part
                Dim dVolume As Double = 0
                If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                    Try
                        Dim dMassTot As Double
                        Dim cIZAssyML As ValvaVik.IZAssemblyProperty = CType(cIZElm, ValvaVik.IZAssemblyProperty)
                        dVolume = cIZAssyML.GetVolume(0.001, dMassTot)
                        Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                        Dim dVolume2 As Double = cUni.ConvertVolumeToSceneUnits(Nothing, dVolume)
                        oValue = dVolume2
                    Catch ex As Exception

                    End Try
                Else
                    Try
                        Dim dMassTot As Double
                        Dim cIZPartML As ValvaVik.IZPartProperty = CType(cIZElm, ValvaVik.IZPartProperty)
                        dVolume = cIZPartML.GetVolume(0.001, dMassTot)
                        Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                        Dim dVolume2 As Double = cUni.ConvertVolumeToSceneUnits(Nothing, dVolume)
                        oValue = dVolume2
                    Catch ex As Exception

                    End Try
                End If
            ' Assemblies delegate to Utils.GetWeightInWaterOfParts. A part uses the difference
            ' between its own density and the fixed dDensityWater value, times its volume,
            ' converted to scene weight units.
            Case 28 'weight in water
                Dim densityInWater As Double = 0
                If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                    Utils.GetWeightInWaterOfParts(cIZElm, 0, densityInWater)
                    oValue = densityInWater
                Else
                    Try
                        Dim dVolOut As Double
                        Dim cIZPartML As ValvaVik.IZPartProperty = CType(cIZElm, ValvaVik.IZPartProperty)
                        Dim dDensityNormal As Double = cIZPartML.MassDensity
                        Dim dDensityWater As Double = 1035
                        Dim dRealVolume As Double = 0

                        Try
                            dRealVolume = cIZPartML.GetVolume(0.0001, dVolOut)
                        Catch ex As Exception

                        End Try

                        ' Example: density 7850 and volume 0.002 give (7850 - 1035) * 0.002 =
                        ' 13.63 before conversion.
                        Dim realWeight As Double = (dDensityNormal - dDensityWater) * dRealVolume

                        Dim cUni As IPROUnits = New IPROUnits(cIZElm)
                        densityInWater = cUni.ConvertWeightToSceneUnits(Nothing, realWeight)
                        oValue = densityInWater

                    Catch ex As Exception

                    End Try

                End If
            ' Density is only read for standard and sheet-metal parts; anything else returns an
            ' empty string.
            Case 29 'densità
                Dim dDensity As Double = 0
                Dim cOpt As ValvaVik.IZBaseAppOptions
                cOpt = cIZElm.Application
                Dim iDensityPrecision As Integer = cOpt.General.DialogPrecision
                Try
                    If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_PART Or cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                        Dim dVolume As Double = 0
                        Dim cIntfDispStringDensity As Object = Nothing
                        Dim cIntfCGCStringDensity As Object = Nothing
                        Dim RealD_PartModifiedString As String = ""

                        Try
                            Dim cIZPartML As ValvaVik.IZPartProperty = CType(cIZElm, ValvaVik.IZPartProperty)
                            dDensity = cIZPartML.MassDensity
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
                If dDensity <> 0 Then
                    Dim cIZDocProp As ValvaVik.IZSceneDocProperty = CType(cIZElm.Application.ActiveDoc, ValvaVik.IZSceneDocProperty)
                    Dim dDensityMassUnit As ValvaVik.eZMassUnit = cIZDocProp.DensityMassUnit
                    Dim dDensityLengthUnit As ValvaVik.eZLengthUnit = cIZDocProp.DensityLengthUnit
                    Dim dfactorConversion As Double = 1000

                    ' The factor follows the document's density mass and length units, and
                    ' unlisted combinations keep 1000. Example: kilogram and millimetre give 7850
                    ' * 0.000000001 = 0.00000785.
                    If (dDensityMassUnit = ValvaVik.eZMassUnit.Z_KILOGRAM) And (dDensityLengthUnit = ValvaVik.eZLengthUnit.Z_METER) Then
                        dfactorConversion = 1
                    ElseIf (dDensityMassUnit = ValvaVik.eZMassUnit.Z_GRAM) And (dDensityLengthUnit = ValvaVik.eZLengthUnit.Z_METER) Then
                        dfactorConversion = 1000
                    ElseIf (dDensityMassUnit = ValvaVik.eZMassUnit.Z_KILOGRAM) And (dDensityLengthUnit = ValvaVik.eZLengthUnit.Z_MILLERMETER) Then
                        dfactorConversion = 0.000000001
                    ElseIf (dDensityMassUnit = ValvaVik.eZMassUnit.Z_GRAM) And (dDensityLengthUnit = ValvaVik.eZLengthUnit.Z_MILLERMETER) Then
                        dfactorConversion = 0.000001
                    ElseIf (dDensityMassUnit = ValvaVik.eZMassUnit.Z_KILOGRAM) And (dDensityLengthUnit = ValvaVik.eZLengthUnit.Z_CENTIMETER) Then
                        dfactorConversion = 0.000001
                    ElseIf (dDensityMassUnit = ValvaVik.eZMassUnit.Z_GRAM) And (dDensityLengthUnit = ValvaVik.eZLengthUnit.Z_CENTIMETER) Then
                        dfactorConversion = 0.001
                    End If

                    ' Formatted to the application's dialog precision with a leading digit and
                    ' without grouping, and commas are turned into dots.
                    oValue = FormatNumber((dDensity * dfactorConversion), iDensityPrecision, TriState.True, TriState.False, TriState.False).ToString().Replace(",", ".")
                Else
                    oValue = ""

                End If

            Case Else

        End Select

        ' Format post-processing for sources that did not return early. "%s" or an empty format
        ' leaves the value unchanged.
        If cConfField.Format = "%s" Or cConfField.Format = "" Then
            'oValue in this case is returned as string
        Else
            ' "%fc" output: integer part, a separator character taken from position 3 of the
            ' format, and the fraction as digits. It only applies to positive values with a
            ' separator in the format.
            If cConfField.Format.StartsWith("%fc") And Val(oValue) > 0 Then
                If cConfField.Format.Length > 3 Then
                    Dim strType As String = cConfField.Format.Substring(3, 1)
                    Dim iPos As Integer = -1
                    If cConfField.Format.Length > 4 Then
                        iPos = Val(cConfField.Format.Substring(4))
                    End If

                    ' The fraction is scaled to seven digits. Example: "%fc.9" with 3.25 gives
                    ' "2500000", padded to nine digits, which yields "3.250000000". When the digit
                    ' string is already at least as long as requested, all seven digits are kept.
                    Dim sRetVal As String = (oValue - Int(oValue)) * 10000000
                    If sRetVal.Length < iPos Then
                        sRetVal = sRetVal.PadRight(iPos, "0")
                    Else
                        iPos = 7
                    End If
                    If iPos = 0 Then
                        strType = ""
                    End If

                    Dim sRet As String = Int(oValue) & strType & sRetVal.Substring(0, iPos)
                    oValue = sRet
                End If

            ElseIf cConfField.Format.StartsWith("%f") Then
                'The number of decimal is specified after the "." character
                Dim iP As Integer = cConfField.Format.IndexOf(".")
                ' "%f.N" rounds to N decimals. Example: "%f.2" with 3.14159 gives 3.14. A format
                ' without a dot leaves the value unrounded.
                If iP > 0 Then
                    Dim iDec As Integer = Val(cConfField.Format.Substring(iP + 1))
                    oValue = Math.Round(Val(oValue), iDec)
                End If

            ElseIf cConfField.Format = "%d" Or cConfField.Format = "%i" Then
                ' Integer formats use CInt, with banker's rounding, so 2.5 becomes 2. Values that
                ' cannot be converted, such as text, become 0.
                Try
                    If Not oValue Is Nothing Then
                        oValue = CInt(oValue)
                    Else
                        oValue = CInt(0)
                    End If
                Catch ex As Exception
                    oValue = CInt(0)
                End Try
            End If
        End If


        Return oValue
    End Function

    ''' <summary>
    ''' Looks up a parameter by exact name on the element. When it is not found there and the flag
    ''' is set, it searches the flattened list of every descendant's parameters. It returns Nothing
    ''' when nothing matches.
    ''' </summary>
    Private Shared Function GetParameterValue(ByVal cIZElement As ValvaVik.IZElement, ByVal strParamName As String, ByVal bSearchInChildrenElements As Boolean) As ValvaVik.IZParameter
        Dim cIZParamOut As ValvaVik.IZParameter = Nothing
        Dim cIZSceneElement As ValvaVik.IZSceneElement = CType(cIZElement, ValvaVik.IZSceneElement)
        Dim paramMgr As ValvaVik.IZParameterMgr = cIZSceneElement.ParameterMgr
        Dim cParamT As ValvaVik.IZParameter = Nothing

        Try
            cParamT = paramMgr.GetParameterByName(strParamName)
        Catch ex As Exception

        End Try

        ' A parameter on the element itself always wins over one with the same name on a
        ' descendant.
        If Not cParamT Is Nothing Then
            cIZParamOut = cParamT
        Else
            ' The descendant list is built in full before the search, even when an early match
            ' would be enough.
            If bSearchInChildrenElements Then
                Dim cChdParamsArray() As ValvaVik.IZParameter = Nothing
                GetChildrenParameters(cIZElement, cChdParamsArray)
                If Not cChdParamsArray Is Nothing Then
                    For i As Integer = 0 To cChdParamsArray.Length - 1
                        Dim param1 As ValvaVik.IZParameter = cChdParamsArray(i)
                        If param1.Name = strParamName Then
                            cIZParamOut = param1
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

        Return cIZParamOut
    End Function

    ''' <summary>
    ''' Appends the parameters of every descendant to cParams, depth-first: first a child's own
    ''' parameters, then those of its descendants. cParams starts as Nothing and grows by one slot
    ''' for each parameter.
    ''' </summary>
    Private Shared Sub GetChildrenParameters(ByVal cIZElement As ValvaVik.IZElement, ByRef cParams() As ValvaVik.IZParameter)
        Dim nChildren As Object

        ' Elements without children leave cParams unchanged.
        If cIZElement.GetChildrenCount > 0 Then
            nChildren = cIZElement.GetChildren()

            For i As Integer = 0 To nChildren.length - 1
                Try
                    Dim cIZSceneElement As ValvaVik.IZSceneElement = nChildren(i)
                    Dim paramMgr As ValvaVik.IZParameterMgr = cIZSceneElement.ParameterMgr
                    Dim o_Element As ValvaVik.IZElement
                    If paramMgr.Count > 0 Then
                        For e As Integer = 0 To paramMgr.Count - 1
                            Dim cParamT As ValvaVik.IZParameter = paramMgr.GetParameter(e)
                            ' The first parameter creates a one-element array; each later one
                            ' extends it by one, keeping the existing contents.
                            If cParams Is Nothing Then
                                ReDim Preserve cParams(0)
                            Else
                                ReDim Preserve cParams(cParams.Length)
                            End If
                            cParams(cParams.Length - 1) = cParamT
                        Next
                    End If

                    'children names
                    o_Element = nChildren(i)

                    ' Recursion happens inside the per-child Try, so a failure in one subtree
                    ' skips only that subtree.
                    If o_Element.GetChildrenCount > 0 Then
                        GetChildrenParameters(o_Element, cParams)
                    End If
                Catch ex As Exception

                End Try
            Next


        End If
    End Sub

    Private Shared Function EvaluateExpression(ByVal strExpr As String, ByVal cIZElm As ValvaVik.IZElement, ByVal dh As Double, ByVal dw As Double, ByVal dl As Double) As String
        'consents to use <..> expression as values, so are substituted with corresponding string value
        Dim iPosBeg As Integer
        Dim iPosEnd As Integer
        Dim strExprN As String
        Dim strFilNam As String = ""
        Dim strKey As String
        Dim strPartDescr As String
        Dim strPartNumber As String
        Dim iQty As Integer = 1

        ' Part number, description and quantity are read once. Quantity stays 1 unless a user-set
        ' BOM quantity is used.
        If cIZElm.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
            Dim cIZAssy As ValvaVik.IZAssembly = CType(cIZElm, ValvaVik.IZAssembly)
            strPartDescr = cIZAssy.BOMDescription
            strPartNumber = cIZAssy.BOMPartNumber
            If cIZAssy.UseUserSetBOMQuantity Then iQty = cIZAssy.UserSetBOMQuantity
        Else
            Dim cIZPart As ValvaVik.IZPart = CType(cIZElm, ValvaVik.IZPart)
            strPartDescr = cIZPart.BOMDescription
            strPartNumber = cIZPart.BOMPartNumber
            If cIZPart.UseUserSetBOMQuantity Then iQty = cIZPart.UserSetBOMQuantity
        End If
        strExprN = strExpr

        iPosBeg = 1
        Try
            Do
                ' Each pass rescans from the start and replaces the leftmost complete token. A "<"
                ' without a later ">" ends the loop and leaves the remaining text as it is.
                iPosBeg = InStr(1, strExprN, "<")
                If iPosBeg > 0 Then
                    iPosEnd = InStr(iPosBeg, strExprN, ">")
                    If iPosEnd > 0 Then
                        ' Key text between the brackets, without the brackets themselves.
                        strKey = Mid(strExprN, iPosBeg + 1, iPosEnd - iPosBeg - 1)
                        strFilNam = ""
                        If strKey = "PartNumber" Then
                            strFilNam = strPartNumber
                        ElseIf strKey = "Description" Then
                            strFilNam = strPartDescr
                        ElseIf strKey.StartsWith("@") Then
                            Dim ls As String = Mid(strKey, 2)
                            If ls <> "" Then
                                Try
                                    strFilNam = ""
                                    Dim cCustomPropMgr As ValvaVik.ZCustomPropMgr = cIZElm(True)
                                    If Not cCustomPropMgr Is Nothing Then
                                        For icustom As Integer = 0 To cCustomPropMgr.Count - 1
                                            Dim strCustomTitle As String = ""
                                            Dim strCustomValue As String = ""
                                            cCustomPropMgr.GetAt(icustom, strCustomTitle, strCustomValue)
                                            If strCustomTitle.ToUpper = ls.ToUpper Then
                                                strFilNam = strCustomValue
                                            End If
                                        Next
                                    End If

                                Catch ex As Exception

                                End Try
                            End If
                        ElseIf strKey = "Sizebox Height" Then
                            ' Box extents are converted with CInt, so 12.6 becomes "13".
                            strFilNam = CInt(dh)
                        ElseIf strKey = "Sizebox Width" Then
                            strFilNam = CInt(dw)
                        ElseIf strKey = "Sizebox Length" Then
                            strFilNam = CInt(dl)
                        ElseIf strKey = "MaterialName" Then
                            Try
                                Dim stringMaterial As String = ""
                                Dim bIsMaterialInherited As Boolean

                                Dim partProperty As ValvaVik.IZPartProperty = CType(cIZElm, ValvaVik.IZPartProperty)
                                partProperty.GetMaterialName(stringMaterial, bIsMaterialInherited)
                                strFilNam = stringMaterial

                            Catch ex As Exception
                                strFilNam = ""
                            End Try
                        ElseIf strKey = "Quantity" Then
                            strFilNam = iQty
                        ElseIf strKey = "ElementName" Then
                            strFilNam = cIZElm.Name
                        End If
                        ' The token and its brackets are replaced by strFilNam, which was reset to
                        ' empty before the key lookup.
                        strExprN = Mid(strExprN, 1, iPosBeg - 1) & strFilNam & Mid(strExprN, iPosEnd + 1)
                    End If
                End If
            Loop While iPosBeg > 0 And iPosEnd > 0
        Catch ex As Exception

        End Try

        Return strExprN
    End Function


    ''' <summary>
    ''' Decides whether a column is read-only. Sources 0 to 5, the ones updateField writes back, are
    ''' editable, and computed sources 6 to 27 are locked.
    ''' </summary>
    Private Function getLockedState(ByVal cConfField As ConfigEntry) As Infragistics.Win.DefaultableBoolean
        Dim defbool As Infragistics.Win.DefaultableBoolean
        'specify Default, True , False COndition
        Select Case cConfField.GetValueFrom
            ' Sources without a case keep the variable's initial value, which is not True, so
            ' their cells stay editable in PopulateBOMGrid.
            Case 0
                defbool = Infragistics.Win.DefaultableBoolean.False 'Quantity

            Case 1, 2
                defbool = Infragistics.Win.DefaultableBoolean.False 'Part number and DEscription
            Case 3
                defbool = Infragistics.Win.DefaultableBoolean.False 'Custom
            Case 4
                defbool = Infragistics.Win.DefaultableBoolean.False 'Material 
            Case 5 'element name
                defbool = Infragistics.Win.DefaultableBoolean.False

            Case 6 'dimx
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 7 'dimy
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 8 'dimz
                defbool = Infragistics.Win.DefaultableBoolean.True

            Case 9 'thickness
                defbool = Infragistics.Win.DefaultableBoolean.True

            Case 10 'weight
                defbool = Infragistics.Win.DefaultableBoolean.True

            Case 11, 12 'externally linked info
                defbool = Infragistics.Win.DefaultableBoolean.True

            Case 13 'document properties
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 14 'expression
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 15 'bboxside
                defbool = Infragistics.Win.DefaultableBoolean.True

            Case 16 'getparvalue
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 17, 18 'get structured BOM level
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 19, 20, 21 'get translation of Anchor Matrix
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 22, 23, 24 'get translation of Origin Matrix
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 25 'special case is used to number rows in the order are inserted or in a range
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 26 'get area
                defbool = Infragistics.Win.DefaultableBoolean.True
            Case 27 'get volume
                defbool = Infragistics.Win.DefaultableBoolean.True

        End Select
        Return defbool

    End Function

    ''' <summary>
    ''' Counts the data columns whose key starts with "_" plus the reference field name. Those are
    ''' the level columns PopulateBOMGrid inserts; base columns are keyed "_0", "_1" and so on. It
    ''' reads m_cArrayFields, so it only works during a run.
    ''' </summary>
    Private Function getActiveBOMLevel(ByVal cGrid As UltraWinGrid.UltraGrid) As Integer
        Dim i As Integer

        Dim cIZDust As Infragistics.Win.UltraWinDataSource.UltraDataSource = CType(cGrid.DataSource, Infragistics.Win.UltraWinDataSource.UltraDataSource)
        Dim cFieldRefBOM As ConfigEntry
        Dim sNameFieldRefBOM As String
        cFieldRefBOM = CType(m_cArrayFields(m_iIdxFieldRefStructBOM), ConfigEntry)
        sNameFieldRefBOM = cFieldRefBOM.Name


        getActiveBOMLevel = 0
        For i = 0 To cIZDust.Band.Columns.Count - 1
            ' Example: level columns "_Code_1" and "_Code_2" give 2. Without inserted levels the
            ' result is 0.
            If cIZDust.Band.Columns(i).Key.StartsWith("_" & sNameFieldRefBOM) Then
                getActiveBOMLevel = getActiveBOMLevel + 1
            End If
        Next

    End Function

    ''' <summary>
    ''' Reads the alternate row colour from the stored setting "A;R;G;B;name". Only the first four
    ''' numbers are used.
    ''' </summary>
    Private Function GetColorForAlternateRow() As Color
        GetColorForAlternateRow = New Color
        ' The default setting gives alpha 255, red 224, green 255 and blue 255.
        Dim strColorAlternate As String = GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "AlternateRowColor", "255;224;255;255;LightCyan")
        If strColorAlternate <> "" Then
            'retrieve color from string passed in the arguments
            Dim vInfoScreen() As String = Split(strColorAlternate, ";", -1, CompareMethod.Binary)
            Dim intA As Integer = Val(vInfoScreen(0))
            Dim intR As Integer = Val(vInfoScreen(1))
            Dim intG As Integer = Val(vInfoScreen(2))
            Dim intB As Integer = Val(vInfoScreen(3))
            Dim ccl As Color
            ccl = Color.FromArgb(intA, intR, intG, intB)
            GetColorForAlternateRow = ccl
        End If

    End Function

    ''' <summary>
    ''' Clears the data source and the grid layout, then creates one column per field in
    ''' m_cArrayFields. It must run after the configuration is loaded and before any row is added,
    ''' because PopulateBOMGrid relies on the "_i" keys, the column Tags and the "Codes" group
    ''' created here.
    ''' </summary>
    Private Sub initGridBOMList(ByVal cGrid As UltraGrid)
        Dim cGridBOM As UltraWinGrid.UltraGrid = cGrid
        Dim cIZDust As Infragistics.Win.UltraWinDataSource.UltraDataSource = CType(cGrid.DataSource, Infragistics.Win.UltraWinDataSource.UltraDataSource)
        ' Columns and rows are emptied first, so each run starts from an empty table regardless of
        ' the previous BOM type.
        cIZDust.Band.Columns.Clear()
        cIZDust.Rows.Clear()

        cGrid.ResetDisplayLayout()
        cGrid.Layouts.Clear()
        cGrid.ResetLayouts()

        cGrid.DisplayLayout.Override.AllowRowLayoutColMoving = Infragistics.Win.Layout.GridBagLayoutAllowMoving.AllowAll
        cGrid.DisplayLayout.GroupByBox.Hidden = True
        cGrid.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        cGrid.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        cGrid.DisplayLayout.Override.RowAlternateAppearance.BackColor = GetColorForAlternateRow()
        cGrid.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        cGrid.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        cGrid.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        cGrid.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        cGrid.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        cGrid.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        cGrid.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.All
        cGrid.DisplayLayout.Override.RowSelectorNumberStyle = Infragistics.Win.UltraWinGrid.RowSelectorNumberStyle.RowIndex
        cGrid.DisplayLayout.Override.InvalidValueBehavior = Infragistics.Win.UltraWinGrid.InvalidValueBehavior.RetainValueAndFocus
        cGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        ' For types 3 and 4, clicking a header selects the column instead of sorting, so rows stay
        ' in insertion order.
        If m_iBOMTYpe = 3 Or m_iBOMTYpe = 4 Then
            cGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        End If

        With cGrid.DisplayLayout.Bands(0)
            For i As Integer = 0 To .Columns.Count - 1
                .Columns.Remove(i)
            Next
            .RowLayoutStyle = Infragistics.Win.UltraWinGrid.RowLayoutStyle.GroupLayout

            ' Compressed mode adds the read-only level-number column first, which is why all data
            ' fields shift one column to the right.
            If m_bCompressStructure Then
                cIZDust.Band.Columns.Add("_" & My.Resources.SN_BOMLEVEL, GetType(System.String))
                cIZDust.Band.Columns.Item("_" & My.Resources.SN_BOMLEVEL).ReadOnly = Infragistics.Win.DefaultableBoolean.True
                cIZDust.Band.Columns.Item("_" & My.Resources.SN_BOMLEVEL).AllowDBNull = Infragistics.Win.DefaultableBoolean.True
                cIZDust.Band.Columns.Item("_" & My.Resources.SN_BOMLEVEL).Tag = My.Resources.SN_BOMLEVEL

                .Columns.Item("_" & My.Resources.SN_BOMLEVEL).Header.Caption = My.Resources.SN_BOMLEVEL
                .Columns.Item("_" & My.Resources.SN_BOMLEVEL).Header.VisiblePosition = 0
            End If

            For i As Integer = 0 To m_cArrayFields.Count - 1

                'inserisce nella whish list dei campi da gestire

                Dim cCfField As ConfigEntry = CType(m_cArrayFields.Item(i), ConfigEntry)
                ' Ordinary fields become data columns keyed "_i", using the raw list position.
                ' Formula fields become unbound grid columns in the else branch.
                If (cCfField.GetValueFrom <> 17) And (cCfField.GetValueFrom <> 18) Then
                    ' Column type follows Format: "%s" or empty gives String, "%d" or "%i" gives
                    ' Int32, "%fc" gives Double shown with "F", and anything else gives Double.
                    If cCfField.Format = "%s" Or cCfField.Format = "" Then
                        cIZDust.Band.Columns.Add("_" & i.ToString, GetType(System.String))
                    ElseIf cCfField.Format = "%d" Or cCfField.Format = "%i" Then
                        cIZDust.Band.Columns.Add("_" & i.ToString, GetType(System.Int32))
                    ElseIf cCfField.Format.StartsWith("%fc") Then
                        cIZDust.Band.Columns.Add("_" & i.ToString, GetType(System.Double))
                        .Columns("_" & i.ToString).Format = "F"
                    Else
                        ' "%f.N" builds a display mask of "0." plus N zeros. Example: "%f.3" gives
                        ' "0.000".
                        Dim strFixedFormat As String = "0."
                        Dim pp As Integer = cCfField.Format.IndexOf(".")
                        If pp > 0 Then
                            Dim iDec As Integer = Val(cCfField.Format.Substring(pp + 1))
                            For i2 As Integer = 1 To iDec
                                strFixedFormat = strFixedFormat & "0"
                            Next
                        End If
                        cIZDust.Band.Columns.Add("_" & i.ToString, GetType(System.Double))
                        .Columns("_" & i.ToString).Format = strFixedFormat
                    End If

                    .Columns("_" & i.ToString).Header.VisiblePosition = i
                    .Columns.Item("_" & i.ToString).Header.Caption = cCfField.Name
                    .Columns.Item("_" & i.ToString).Tag = cCfField
                    .Columns.Item("_" & i.ToString).Hidden = cCfField.HiddenField

                    cIZDust.Band.Columns.Item("_" & i).ReadOnly = getLockedState(cCfField)
                    cIZDust.Band.Columns.Item("_" & i).AllowDBNull = Infragistics.Win.DefaultableBoolean.True
                    cIZDust.Band.Columns.Item("_" & i).Tag = cCfField
                Else
                    ' Formula fields only exist in the grid layout, not in the data source. Source
                    ' 18 columns are always hidden.
                    Dim oColG As UltraWinGrid.UltraGridColumn = cGrid.DisplayLayout.Bands(0).Columns.Add("_" & i.ToString, cCfField.Name)
                    If (cCfField.GetValueFrom = 18) Or (cCfField.HiddenField) Then oColG.Hidden = True
                    If cCfField.Format = "%s" Or cCfField.Format = "" Then
                        oColG.DataType = GetType(System.String)
                    ElseIf cCfField.Format = "%d" Or cCfField.Format = "%i" Then
                        oColG.DataType = GetType(System.Int32)
                    ElseIf cCfField.Format.StartsWith("%fc") Then
                        oColG.Format = "F"
                    Else
                        Dim strFixedFormat As String = "0."
                        Dim pp As Integer = cCfField.Format.IndexOf(".")
                        If pp > 0 Then
                            Dim iDec As Integer = Val(cCfField.Format.Substring(pp + 1))
                            For i2 As Integer = 1 To iDec
                                strFixedFormat = strFixedFormat & "0"
                            Next
                        End If
                        oColG.DataType = GetType(System.Double)
                        oColG.Format = strFixedFormat
                    End If
                    oColG.Header.VisiblePosition = i
                    ' FormatExpression rewrites field names in the formula to column keys before
                    ' it is assigned.
                    oColG.Formula = FormatExpression(cCfField.Options)
                End If


            Next

            ' Keeps the level-number column at the far left after the field columns have set their
            ' positions.
            If m_bCompressStructure Then
                .Columns("_" & My.Resources.SN_BOMLEVEL).Header.VisiblePosition = 0
            End If

            .Groups.Clear()

            ' The group starts hidden. PopulateBOMGrid shows it once the first level column is
            ' inserted.
            Dim cUGroup As UltraGridGroup = .Groups.Add("Codes", " ")
            cUGroup.Hidden = True
        End With

        cGridBOM = Nothing

    End Sub


    ''' <summary>
    ''' Rewrites "[field name]" references into "[_i]" column keys, using each field's list
    ''' position. Example: "[Qty]*[Weight]" with Qty at 1 and Weight at 3 becomes "[_1]*[_3]".
    ''' </summary>
    Private Function FormatExpression(ByVal strExpr As String) As String
        'consents to use <..> expression as values, so are substituted with corresponding string value

        FormatExpression = strExpr
        Dim strExprM As String
        strExprM = strExpr
        For i As Integer = 0 To m_cArrayFields.Count - 1
            Dim cCfField As ConfigEntry = CType(m_cArrayFields.Item(i), ConfigEntry)
            Try
                ' Names are replaced in list order, so a name appearing twice in the list maps to
                ' its first position.
                strExprM = strExprM.Replace("[" & cCfField.Name & "]", "[_" & i & "]")
            Catch ex As Exception

            End Try
        Next
        FormatExpression = strExprM

    End Function

    ''' <summary>
    ''' Default columns used when no configuration is loaded: part number (counting, structure
    ''' reference), quantity, and description (counting).
    ''' </summary>
    Private Sub CreateStandardConfiguration()

        m_cArrayFields = New System.Collections.ArrayList
        Dim cCfField As ConfigEntry
        ' As the first counting field, the part number becomes the reference position 0. Merging
        ' then needs both the part number and the description to match.
        cCfField = New ConfigEntry(My.Resources.SN_PARTNUMBER, 1, "", "%s", True, True, False, False)
        m_cArrayFields.Add(cCfField)
        cCfField = New ConfigEntry(My.Resources.SN_QUANTITY, 0, "", "%i", False, False, False, False)
        m_cArrayFields.Add(cCfField)
        cCfField = New ConfigEntry(My.Resources.SN_DESCRIPTION, 2, "", "%s", True, False, False, False)
        m_cArrayFields.Add(cCfField)

    End Sub

    ''' <summary>
    ''' Loads field definitions from "&lt;prefs&gt;\BOMConfigs\&lt;name&gt;.dat". It returns True
    ''' only if at least one field line was added. A missing file or a read error returns False, and
    ''' the caller then builds the default configuration.
    ''' </summary>
    Private Function GetBOMConfiguration(ByVal strConfigName As String) As Boolean
        ' The folder is resolved on each call through Utils.GetPrefsFolder.
        Dim strBOMCONFDirPath As String = Utils.GetPrefsFolder() & "\BOMConfigs\"

        Dim strBOMConfigFilePath As String = strBOMCONFDirPath & strConfigName & ".dat"
        If File.Exists(strBOMConfigFilePath) Then
            Try
                Using sr As StreamReader = New StreamReader(strBOMConfigFilePath, System.Text.Encoding.Default)
                m_cArrayFields = New System.Collections.ArrayList
                Dim sLine As String
                Dim skipLine As Boolean
                Dim vSeparators() As Char = "|"
                Do
                    sLine = sr.ReadLine
                    If Not sLine Is Nothing Then
                        sLine = sLine.Trim()
                        ' Bracketed section headers consume the following line as their value.
                        ' [Separator], [OutputFile], [DecSeparator] and [MSExcel_ExportSheet] read
                        ' that line without using it.
                        If sLine.StartsWith("[Separator]") Then
                            sLine = sr.ReadLine
                        ElseIf sLine.StartsWith("[OutputFile]") Then
                            sLine = sr.ReadLine
                        ElseIf sLine.StartsWith("[DecSeparator]") Then
                            sLine = sr.ReadLine
                        ElseIf sLine.StartsWith("[VirtualCode_Folder]") Then
                            sLine = sr.ReadLine
                            m_strVirtualCodeFolder = sLine
                        ElseIf sLine.StartsWith("[MSExcel_SeedFile]") Then
                            sLine = sr.ReadLine
                            m_strExcelSeedFile = sLine.Trim()
                        ElseIf sLine.StartsWith("[MSExcel_ExportTitles]") Then
                            sLine = sr.ReadLine
                            ' Any value whose Val is nonzero counts as True.
                            m_bExportTitleInExcel = Not Val(sLine) = 0
                        ElseIf sLine.StartsWith("[MSExcel_ExportValues]") Then
                            sLine = sr.ReadLine
                            m_bExportValuesInExcel = Not Val(sLine) = 0
                        ElseIf sLine.StartsWith("[MSExcel_ExportSheet]") Then
                            sLine = sr.ReadLine
                        Else
                            ' A blank line, a bare "#", or "#" followed by a non-alphanumeric
                            ' character, is ignored. A line starting with "#" and a letter or digit
                            ' is read as a field, with the "#" kept in its name. Any other line
                            ' must have at least five fields; a shorter one raises and the whole
                            ' load returns False.
                            If sLine = "#" Or sLine = "" Then
                                skipLine = False
                            ElseIf sLine.StartsWith("#") And sLine.Length > 1 Then
                                If Char.IsLetterOrDigit(sLine, 1) Then
                                    skipLine = True
                                Else
                                    skipLine = False
                                End If
                            Else
                                skipLine = True
                            End If
                            If skipLine Then
                                ' Field line format: name|source|options|format|count, optionally
                                ' followed by |reference|hidden|inherited. Example: "Qty|0||%i|0"
                                ' gives a quantity column that does not take part in merging.
                                Dim vInfo() As String = sLine.Split(vSeparators, StringSplitOptions.None)
                                Dim cConfigEntry As ConfigEntry = New ConfigEntry
                                cConfigEntry.Name = vInfo(0).Trim
                                cConfigEntry.GetValueFrom = CInt(Val(vInfo(1).Trim))
                                cConfigEntry.Options = vInfo(2).Trim
                                cConfigEntry.Format = vInfo(3).Trim
                                cConfigEntry.CountUsingThisField = CBool(Val(vInfo(4).Trim))

                                ' Missing optional fields default to False.
                                If vInfo.Length > 5 Then
                                    cConfigEntry.RefForStructuredBOM = CBool(Val(vInfo(5).Trim))
                                Else
                                    cConfigEntry.RefForStructuredBOM = False
                                End If

                                If vInfo.Length > 6 Then
                                    cConfigEntry.HiddenField = CBool(Val(vInfo(6).Trim))
                                Else
                                    cConfigEntry.HiddenField = False
                                End If

                                If vInfo.Length > 7 Then
                                    cConfigEntry.InheritedByChildren = CBool(Val(vInfo(7).Trim))
                                Else
                                    cConfigEntry.InheritedByChildren = False
                                End If


                                m_cArrayFields.Add(cConfigEntry)
                                ' Any added field makes the load successful, even if other lines
                                ' were skipped.
                                GetBOMConfiguration = True
                            End If
                        End If
                    End If
                Loop While Not sLine Is Nothing
                End Using
            Catch ex As Exception
                ' Reached when reading fails, including a field line with fewer than five fields.
                GetBOMConfiguration = False
            End Try
        End If

    End Function

    ''' <summary>
    ''' Returns the position, counted without formula fields, of the first field with
    ''' CountUsingThisField, or -1 if none. Example: [A(17), PartNo(count), Qty] returns 0.
    ''' </summary>
    Private Function GetFieldToUseForRefInStructBOM() As Integer
        Dim i As Integer = 0
        GetFieldToUseForRefInStructBOM = -1

        For Each cCfField As ConfigEntry In m_cArrayFields
            If (cCfField.GetValueFrom = 17) Or (cCfField.GetValueFrom = 18) Then
                Continue For
            End If
            ' Only the first counting field is the structure reference. Other counting fields only
            ' take part in merge comparisons.
            If cCfField.CountUsingThisField Then
                GetFieldToUseForRefInStructBOM = i
                Exit For
            End If
            i += 1
        Next

    End Function

    ''' <summary>
    ''' Returns the positions, counted without formula fields, of every field with
    ''' CountUsingThisField, in list order. Example: default configuration gives {0, 2}.
    ''' </summary>
    Private Function GetFieldsToCount() As Integer()
        ' The array starts with one slot holding 0, so when no field counts, the result is {0}.
        Dim ivFieldsToCount(0) As Integer
        Dim i As Integer = 0
        Dim k As Object = 0

        For Each cCfField As ConfigEntry In m_cArrayFields
            If (cCfField.GetValueFrom = 17) Or (cCfField.GetValueFrom = 18) Then
                Continue For
            End If
            If cCfField.CountUsingThisField Then
                ReDim Preserve ivFieldsToCount(k)
                ivFieldsToCount(k) = i
                k += 1
            End If
            i += 1
        Next

        Return ivFieldsToCount
    End Function

    ''' <summary>
    ''' True if any field, formula fields included, reads the part number.
    ''' </summary>
    Private Function IsFieldPartNumbertDefined() As Boolean
        IsFieldPartNumbertDefined = False
        For Each cCfField As ConfigEntry In m_cArrayFields
            If cCfField.GetValueFrom = 1 Then
                IsFieldPartNumbertDefined = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Position of the first part-number field, counted without formula fields. It returns 0 when
    ''' there is none.
    ''' </summary>
    Private Function GetFieldPartNumbert() As Integer
        Dim i As Integer = 0
        GetFieldPartNumbert = 0

        For Each cCfField As ConfigEntry In m_cArrayFields
            If (cCfField.GetValueFrom = 17) Or (cCfField.GetValueFrom = 18) Then
                Continue For
            End If
            If cCfField.GetValueFrom = 1 Then
                GetFieldPartNumbert = i
                Exit For
            End If
            i += 1
        Next

    End Function

    ''' <summary>
    ''' Position of the first quantity field, counted without formula fields, or -1. PopulateBOMGrid
    ''' only merges rows when this is 0 or higher.
    ''' </summary>
    Private Function GetFieldQuantity() As Integer
        Dim i As Integer = 0
        GetFieldQuantity = -1

        For Each cCfField As ConfigEntry In m_cArrayFields
            If (cCfField.GetValueFrom = 17) Or (cCfField.GetValueFrom = 18) Then
                Continue For
            End If
            If cCfField.GetValueFrom = 0 Then
                GetFieldQuantity = i
                Exit For
            End If
            i += 1
        Next

    End Function

    ''' <summary>
    ''' Position of the first weight field, counted without formula fields, or -1 when no weight
    ''' column is configured.
    ''' </summary>
    Private Function GetFieldWeight() As Integer
        Dim i As Integer = 0
        GetFieldWeight = -1

        For Each cCfField As ConfigEntry In m_cArrayFields
            If (cCfField.GetValueFrom = 17) Or (cCfField.GetValueFrom = 18) Then
                Continue For
            End If
            If cCfField.GetValueFrom = 10 Then
                GetFieldWeight = i
                Exit For
            End If
            i += 1
        Next

    End Function

    ''' <summary>
    ''' Returns the direct children of an element as a list, sorted by the current sort type.
    ''' Children whose retrieval throws are left out.
    ''' </summary>
    Private Function GetOrderedChildren(ByVal cIZAssElm As ValvaVik.IZElement) As System.Collections.ArrayList
        Dim lCount As Integer = 0
        Dim tmpOrderedChildren As New System.Collections.ArrayList

        Dim cIZArray As ValvaVik.IZArray = cIZAssElm.GetChildrenZArray
        cIZArray.Count(lCount)

        Dim cIZElm As ValvaVik.IZElement = Nothing
        For j As Integer = 0 To lCount - 1
            Try
                cIZArray.Get(j, cIZElm)
                tmpOrderedChildren.Add(cIZElm)
            Catch ex As Exception

            End Try
        Next

        ' Sort type 0 keeps the document order. ArrayList.Sort is not stable, so elements that
        ' compare as equal may change their relative order.
        If m_iSortType > 0 Then
            Dim cComp As ClassComparerComponents = New ClassComparerComponents
            cComp.SortType = m_iSortType
            cComp.SortByCustomTitle = m_strSortField
            tmpOrderedChildren.Sort(cComp)
        End If

        Return tmpOrderedChildren

    End Function

    ''' <summary>
    ''' Comparer for child lists: type 1 compares ids, type 2 compares part numbers
    ''' case-insensitively, and type 3 compares a named custom value case-insensitively.
    ''' </summary>
    Private Class ClassComparerComponents
        Implements System.Collections.IComparer

        Private m_iSortType As Integer
        Private m_strSortField As String

        Public WriteOnly Property SortType() As Integer
            Set(ByVal value As Integer)
                m_iSortType = value
            End Set
        End Property

        Public WriteOnly Property SortByCustomTitle() As String
            Set(ByVal value As String)
                m_strSortField = value
            End Set
        End Property

        ''' <summary>
        ''' Compares two elements according to the sort type set through the properties.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim cIZElmX As ValvaVik.IZElement = CType(x, ValvaVik.IZElement)
            Dim cIZElmY As ValvaVik.IZElement = CType(y, ValvaVik.IZElement)
            ' Returns -1 or 1 only, never 0. Elements with equal ids are ordered as if x were
            ' larger.
            If m_iSortType = 1 Then 'sort by elemnt id
                If cIZElmX.Id < cIZElmY.Id Then
                    Return -1
                Else
                    Return 1
                End If
            ElseIf m_iSortType = 2 Then 'sort by Partnumber
                Dim pn1, pn2 As String
                pn1 = Utils.GetPartNumber(cIZElmX)
                pn2 = Utils.GetPartNumber(cIZElmY)
                ' Part numbers are read through Utils.GetPartNumber and compared without regard to
                ' case. Example: "abc" and "ABC" compare equal.
                Return New System.Collections.CaseInsensitiveComparer().Compare(pn1, pn2)
            ElseIf m_iSortType = 3 Then 'sort by value of a specified custom
                ' Without a custom title the function returns 0, so every pair counts as equal.
                If m_strSortField <> "" Then
                    Dim val1, val2 As String
                    val1 = Utils.GetCustomValue(cIZElmX, m_strSortField)
                    val2 = Utils.GetCustomValue(cIZElmY, m_strSortField)
                    Return New System.Collections.CaseInsensitiveComparer().Compare(val1, val2)
                Else
                    'not defined sort criterion,  so order is not modified
                End If

            End If
        End Function
    End Class

    ''' <summary>
    ''' One column definition: heading name, value source code, Options text (titles, templates or
    ''' flags such as "&lt;Create&gt;" and "&lt;SUM&gt;"), Format code, and the counting,
    ''' structure-reference, hidden and inherited flags. GetValueFromElement reads sources 19 to 29
    ''' in addition to those listed on GetValueFrom.
    ''' </summary>
    Public Class ConfigEntry

        Private m_strName As String 'Name of Column field
        ''' <summary>
        ''' Source code dispatched by GetValueFromElement, getLockedState and the column setup.
        ''' </summary>
        Private m_iGetValueFrom As Integer
        ''' <summary>
        ''' Holds ';'-separated titles, a template, a parameter name, a number or flags, depending
        ''' on the source.
        ''' </summary>
        Private m_strOptions As String
        ''' <summary>
        ''' Format code such as "%s", "%i", "%f.2" or "%fc.9". It selects the column type in
        ''' initGridBOMList and the conversion in GetValueFromElement.
        ''' </summary>
        Private m_strFormat As String
        Private m_bUseToCount As Boolean
        Private m_bUseAsRefForStructBOM As Boolean
        Private m_bHiddenField As Boolean
        Private m_bInheritedByChildren As Boolean


        Public Property Name() As String

            Get
                Return m_strName
            End Get
            Set(ByVal value As String)
                m_strName = value
            End Set


        End Property
        ''' <summary>
        ''' GetValueFrom =
        ''' (Quantity)0, 
        ''' (partNumber)1,
        ''' (Description)2, 
        ''' (custom)3, 
        ''' (material)4, 
        ''' (nameElement)5, 
        ''' (boxDimX)6, 
        ''' (boxDimY)7, 
        ''' (boxDimZ)8, 
        ''' (thickness)9, 
        ''' (weight)10,
        ''' (IsExternallyLinked)11, 
        ''' (ExternallyLinkedInfo)12,
        ''' (DocProp)13
        ''' (GetBomInfos)14
        ''' (BoundingBoxSide)15
        ''' (GetParameterInfos)16
        ''' (StructBOM node No)17
        ''' (StructBOM range Column)18
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GetValueFrom() As Integer
            Get
                Return m_iGetValueFrom
            End Get
            Set(ByVal value As Integer)
                m_iGetValueFrom = value
            End Set
        End Property

        Public Property Options() As String
            Get
                Return m_strOptions
            End Get
            Set(ByVal value As String)
                m_strOptions = value
            End Set
        End Property


        Public Property Format() As String
            Get
                Return m_strFormat
            End Get
            Set(ByVal value As String)
                m_strFormat = value
            End Set
        End Property

        Public Property InheritedByChildren() As Boolean
            Get
                Return m_bInheritedByChildren
            End Get
            Set(ByVal value As Boolean)
                m_bInheritedByChildren = value
            End Set
        End Property

        Public Property CountUsingThisField() As Boolean
            Get
                Return m_bUseToCount
            End Get
            Set(ByVal value As Boolean)
                m_bUseToCount = value
            End Set
        End Property

        Public Property RefForStructuredBOM() As Boolean
            Get
                Return m_bUseAsRefForStructBOM
            End Get
            Set(ByVal value As Boolean)
                m_bUseAsRefForStructBOM = value
            End Set
        End Property

        Public Property HiddenField() As Boolean
            Get
                Return m_bHiddenField
            End Get
            Set(ByVal value As Boolean)
                m_bHiddenField = value
            End Set
        End Property


        ''' <summary>
        ''' Builds an entry with every property given, as used by CreateStandardConfiguration and
        ''' addCustomsDataToBom.
        ''' </summary>
        Public Sub New(ByVal strName As String, ByVal iGetValueFrom As Integer, ByVal strOptions As String, ByVal strFormat As String, ByVal bCountUsingThis As Boolean, ByVal bRefForStructBOM As Boolean, ByVal bHidden As Boolean, ByVal bInheritedByChildren As Boolean)
            m_strName = strName
            m_iGetValueFrom = iGetValueFrom
            m_strOptions = strOptions
            m_strFormat = strFormat
            m_bUseToCount = bCountUsingThis
            m_bUseAsRefForStructBOM = bRefForStructBOM
            m_bHiddenField = bHidden
            m_bInheritedByChildren = bInheritedByChildren
        End Sub

        ''' <summary>
        ''' Leaves every property at Nothing or False. GetBOMConfiguration fills them in afterwards.
        ''' </summary>
        Public Sub New()
            'default constructor
        End Sub

        ''' <summary>
        ''' Joins name, source, options, format, counting flag and reference flag with ';'. The
        ''' hidden and inherited flags are not included.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return m_strName & ";" & CStr(m_iGetValueFrom) & ";" & m_strOptions & ";" & m_strFormat & ";" & CStr(m_bUseToCount) & ";" & CStr(m_bUseAsRefForStructBOM)
        End Function
    End Class
End Class
