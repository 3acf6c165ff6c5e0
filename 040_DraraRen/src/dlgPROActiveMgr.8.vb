Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Documents.Excel

''' <summary>
''' The start of the PRO Active Manager: what DraraRen hands the form (application, page, licence
''' state), the Load that assigns its fields, the scene tree and the selection kept in step with
''' the scene (as the revision manager's dialog does them), and the form members the BOM
''' back-end calls.
''' </summary>
Partial Class dlgPROActiveMgr

    Public Property ICApplication() As IZBaseApp
        Get
            Return m_cIZBaseApp
        End Get
        Set(ByVal value As IZBaseApp)
            m_cIZBaseApp = value
        End Set
    End Property

    Public Property ICPage() As Object
        Get
            Return m_objPage
        End Get
        Set(ByVal value As Object)
            m_objPage = value
        End Set
    End Property

    Public Property LicenseIsActive() As Boolean
        Get
            Return m_bLicenseActive
        End Get
        Set(ByVal value As Boolean)
            m_bLicenseActive = value
        End Set
    End Property

    ''' <summary>
    ''' ICApplication must be set before the form is shown. PopulateSceneTreeView reads it.
    ''' </summary>
    Private Sub dlgPROActiveMgr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        m_cSetTransparency = New SetTransparency
        m_cIPRORevision = New IPRORevisionMgr.IPRORevisionMgr()

        m_strPreviewImageFolder = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, IO.Path.GetRandomFileName)
        My.Computer.FileSystem.CreateDirectory(m_strPreviewImageFolder)

        LabelLicenseExpired.Visible = Not m_bLicenseActive

        ' StartApplication hands no page: the application object the host passes answers its
        ' active page late-bound (the tree shapes that suppression works on).
        If m_objPage Is Nothing Then
            Try
                m_objPage = CObj(m_cIZBaseApp).ActivePage
            Catch ex As Exception
            End Try
        End If

        ' The tree icons by position, as PopulateSceneTreeView reads them: scene, link, then groups of
        ' four (plain, link, suppressed, link suppressed) for assemblies, parts and sheet metal, the
        ' link info (14), ICD (29), attachment (30) and the revision marker (39).
        If ImageListIcons.Images.Count = 0 Then
            For i As Integer = 0 To 39
                Dim img As Image = My.Resources.TreePart
                Select Case i
                    Case 0, 2 To 5 : img = My.Resources.TreeAss
                    Case 1, 14 : img = My.Resources.NETHD
                    Case 10 To 13 : img = My.Resources.TreeSM
                    Case 29 : img = My.Resources.ICD
                    Case 30 : img = My.Resources.Attachment1
                    Case 39 : img = My.Resources.add
                End Select
                ImageListIcons.Images.Add(CStr(i), img)
            Next
        End If

        Try
            PopulateSceneTreeView()
            PopulatePropertyPages()
        Catch ex As Exception
        End Try
        PrepareSearchPage()

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub PopulateSceneTreeView()
        Dim cIZsceneDoc As IZSceneDoc

        cIZsceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)

        TreeScene.BeginUpdate()

        TreeScene.Nodes.Clear()

        Dim cNode As New Infragistics.Win.UltraWinTree.UltraTreeNode

        cNode.Text = m_cIZBaseApp.ActiveDoc.Name 'entry in Treeview with the scene name
        ' Val("Scene") is 0, which other methods use to recognise the root.
        cNode.Key = "Scene"
        cNode.LeftImages.Add(ImageListIcons.Images(0))
        cNode.Expanded = True
        TreeScene.Nodes.Add(cNode)

        LoadSceneNodes(cNode)

        TreeScene.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills a node's children on demand. The scene root gets the top-level elements, an assembly
    ''' node its direct children, and other nodes nothing.
    ''' </summary>
    Private Sub LoadSceneNodes(ByVal cParentNode As Infragistics.Win.UltraWinTree.UltraTreeNode)

        'Check if the parent node is the scene and if the scene hasn't already any child nodes
        If cParentNode.Key = "Scene" Then
            ' The root is filled only once.
            If cParentNode.Nodes.Count > 0 Then Exit Sub
            'Browse all the children of the scene and populate the treeview
            For Each cIZelem As IZElement In SceneTopElements()
                PopulateSceneTreeView(cIZelem, cParentNode)
            Next

        Else
            If cParentNode.Nodes.Count > 0 Then
                If cParentNode.Nodes.Count > 1 Then Exit Sub
                If cParentNode.Nodes.Count = 1 Then
                    ' A single child with a negative key is the external link node that
                    ' PopulateSceneTreeView adds when it creates the node, so it does not mean the
                    ' children were loaded. Any other child means they were, and the node must not
                    ' be filled twice.
                    If Val(cParentNode.Nodes.Item(0).Key) < 0 Then
                    Else
                        Exit Sub
                    End If
                End If
            End If

            Dim cIZDoc As IZDoc
            Dim cIZAssembly As IZAssembly
            Dim cIZSceneDocUtility As IZSceneDocUtility
            Dim cIZelem As IZElement

            Dim hKey As Long

            hKey = Val(cParentNode.Key)

            'Display the nodes from the complete hierarchy
            If hKey > 0 Then
                Try
                    cIZSceneDocUtility = m_cIZBaseApp.ActiveDoc
                    cIZelem = cIZSceneDocUtility.GetElementById(hKey)
                    If cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                        For Each cIZChild As IZElement In ChildElements(cIZelem)
                            PopulateSceneTreeView(cIZChild, cParentNode)
                        Next
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub tsUpdateTreeView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsUpdateTreeView.Click
        PopulateSceneTreeView()
    End Sub

    Private Sub TreeScene_BeforeExpand(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.CancelableNodeEventArgs) Handles TreeScene.BeforeExpand

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        LoadSceneNodes(e.TreeNode)

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    'Add nodes in the hierarchy below the element passed in parameter in the treeview following the hierarchy and located below the parent node passed in parameter
    Private Sub PopulateSceneTreeView(ByVal cIZelem As IZElement, ByVal cNodeSceneParent As Infragistics.Win.UltraWinTree.UltraTreeNode)
        Dim hKey As Long

        Dim cNode As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
        Dim cNodeELMLink As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
        Dim cNodeAtt As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing

        'assign the value to the treeview
        Dim cIZSceneElement As IZSceneElement
        Dim cIZSheetmetalPart As IZSheetMetalPart
        Dim cIZPart As IZPart
        Dim cIZAssembly As IZAssembly
        Dim strName As String
        Dim strELMLexternallyLinked As String = ""

        Dim ilImageIdx As Integer
        Dim ilParentImageIdx As Integer

        Dim bINBom As Boolean
        Dim bExpand As Boolean
        Dim bIsSup As Boolean


        ' Nothing passed in creates no node.
        If Not (cIZelem Is Nothing) Then
            strName = cIZelem.Name

            bIsSup = cIZelem.GetStateStatus(eZElementState.Z_SUPPRESSED)
            Dim isHidden As Boolean = cIZelem.GetStateStatus(eZElementState.Z_HIDDEN)
            hKey = cIZelem.Id

            If cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                ilImageIdx = 2
                cIZAssembly = CType(cIZelem, IZAssembly)
                bExpand = False
                strELMLexternallyLinked = cIZAssembly.GetExternallyLinkedInfo(True)
                bINBom = cIZAssembly.IncludedInBOM
                Dim bExpandInBOM As Boolean
                Dim expansionState As Boolean = cIZAssembly.GetExpansionStateInBOM(bExpandInBOM)
            ElseIf cIZelem.Type = eZElementType.Z_ELEMENT_PART Then
                ilImageIdx = 6
                cIZPart = CType(cIZelem, IZPart)
                bExpand = False
                strELMLexternallyLinked = cIZPart.GetExternallyLinkedInfo(True)
                bINBom = cIZPart.IncludedInBOM
                Try
                    ' An icon code other than 3 or 46 gives the group at 35. If the call throws,
                    ' the plain part group at 6 stays.
                    Select Case m_cIZBaseApp.GetElementIconIdx(cIZelem, True)
                        Case 3 'Leaf
                            'all ok
                        Case 98 'IShape
                            ilImageIdx = 35
                        Case 46 'Surface
                            ilImageIdx = 31
                        Case Else
                            ilImageIdx = 35
                    End Select

                Catch

                End Try

            ElseIf cIZelem.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                ilImageIdx = 10
                bExpand = False
                cIZSheetmetalPart = CType(cIZelem, IZSheetMetalPart)
                If cIZSheetmetalPart.IsFolded = False Then
                    ilImageIdx = 0 ' not valid
                Else
                    cIZPart = CType(cIZelem, IZPart)
                    strELMLexternallyLinked = cIZPart.GetExternallyLinkedInfo(True)
                    bINBom = cIZPart.IncludedInBOM
                End If

            ElseIf cIZelem.Type = eZElementType.Z_ELEMENT_WIRE Or cIZelem.Type = eZElementType.Z_ELEMENT_FACET_PART Then
                ilImageIdx = If(cIZelem.Type = eZElementType.Z_ELEMENT_WIRE, 17, 22)
                cIZPart = CType(cIZelem, IZPart)
                bExpand = False
                strELMLexternallyLinked = cIZPart.GetExternallyLinkedInfo(True)
                bINBom = cIZPart.IncludedInBOM
            Else
                ilImageIdx = 0
            End If

            ' Index 0 marks element types that get no node, and also unfolded sheet metal.
            ' Elements named CenterOfGravity are skipped as well.
            If ilImageIdx > 0 And strName <> "CenterOfGravity" Then
                cIZSceneElement = CType(cIZelem, IZSceneElement)

                ' More than one internally linked element selects the link variant of the icon
                ' (base + 1).
                If cIZSceneElement.GetInternallyLinkedElementsCount > 1 Then
                    ilImageIdx = ilImageIdx + 1
                End If

                ' Icons come in groups of four in ImageListIcons: base, link, suppressed, link
                ' suppressed. A part starts at 6, becomes 7 when internally linked and 9 when also
                ' suppressed.
                ilParentImageIdx = ilImageIdx
                If bIsSup Then
                    ilParentImageIdx = ilParentImageIdx + 2 'points to suppressed icon
                End If

                cNode = cNodeSceneParent.Nodes.Add(hKey.ToString, strName)
                cNode.LeftImages.Add(ImageListIcons.Images(ilParentImageIdx)) 'insert corresponding icon in front of the node name
                ' Holds the index with the link offset but without the suppressed offset.
                cNode.LeftImages.Tag = ilImageIdx
                cNode.DataKey = cIZelem.Type
                cNode.Expanded = bExpand
                cNodeSceneParent = cNode


                If cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                    ' Assemblies always show the expander because their children are only created
                    ' in BeforeExpand.
                    cNode.Override.ShowExpansionIndicator = Infragistics.Win.UltraWinTree.ShowExpansionIndicator.Always
                Else
                    cNode.Override.ShowExpansionIndicator = Infragistics.Win.UltraWinTree.ShowExpansionIndicator.Never
                End If

                ' Nodes created from here on get the revision marker at creation; nodes that
                ' already exist get it from AddRevisionImageToNode.
                If IPRORevisionMgr.IPRORevisionMgr.AreThereRevisions(cIZelem) Then
                    Dim i As Image = ImageListIcons.Images(39)
                    i.Tag = "Revision"
                    cNode.LeftImages.Add(i)
                End If


                ' Add here the link icons 
                ' Add the link icon after the icons so Attachments icon still at 0  when click happens
                If strELMLexternallyLinked <> "" Then
                    ' The link node is keyed with the negated Id (Id 57 gives "-57"), so Val of
                    ' its key is negative. LoadSceneNodes, updateSelectionInScene and
                    ' UpdateDialogBySelection rely on that sign.
                    cNode.LeftImages.Add(ImageListIcons.Images(1)) 'insert the external link icon after the icon of the node

                    ' Forced on even for parts, because the link node below becomes a child.
                    cNode.Override.ShowExpansionIndicator = Infragistics.Win.UltraWinTree.ShowExpansionIndicator.Always
                    ' insert node for icd file only if scene
                    cNodeELMLink = cNode.Nodes.Add(CStr(-CDbl(hKey.ToString)), strELMLexternallyLinked)
                    cNodeELMLink.LeftImages.Add(ImageListIcons.Images(14))

                    'look at the object Attributes for the icd
                    'For the moment use the ICDManager to find if there any ICD

                    Dim cIDZDoc As IZDoc = m_cIZBaseApp.GetOpenDocByName(strELMLexternallyLinked)
                    ' ICD entries are listed only when the linked document is open; otherwise the
                    ' link node stands alone.
                    If Not cIDZDoc Is Nothing Then
                        Dim cIZSceneDocExt As IZSceneDoc = CType(cIDZDoc, IZSceneDoc)

                        Dim cIZAttrMgrExt As ZAttributeMgr = cIZSceneDocExt.AttributeMgr
                        Dim cIZAttr As IZAttributeSet = Nothing
                        Try
                            cIZAttr = cIZAttrMgrExt.GetAttributeSet("IPRO_ConnectedICDFiles")
                        Catch ex As Exception
                        End Try

                        If Not (cIZAttr Is Nothing) Then
                            ' Attribute items are read from 1 to Count.
                            For i = 1 To cIZAttr.Count
                                Dim cIZA As ZAttribute
                                cIZA = cIZAttr.Item(i)
                                ' Every attribute whose name starts with IPRO_FileICD becomes one
                                ' child node showing its value.
                                If cIZA.AttributeName.StartsWith("IPRO_FileICD") Then

                                    Dim strIn As String = cIZA.AttributeValue
                                    ' The GUID makes each ICD key distinct, while Val still reads
                                    ' only the leading "-57", so these nodes behave like the link
                                    ' node.
                                    Dim icdFileNode As UltraTreeNode = cNode.Nodes.Add(CStr(-CDbl(hKey.ToString)) & "_" & System.Guid.NewGuid.ToString & "_icd", strIn)
                                    icdFileNode.LeftImages.Add(ImageListIcons.Images(29))
                                    icdFileNode.Override.LabelEdit = Infragistics.Win.DefaultableBoolean.[False]
                                End If
                            Next
                        End If

                    End If

                End If
            End If
        End If
    End Sub




    Private Sub Tree_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles TreeScene.AfterSelect
        ' True while this class selects nodes itself, so selection made in code does not loop back
        ' into the scene.
        If m_bDontUpdateDialog Then Exit Sub

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If e.NewSelections.Count > 0 Then
            m_bDontUpdateDialog = True
            ' Only the last node of the new selection drives the panels. The whole selection goes
            ' to the scene when the selection toggle is checked, which it is at startup.
            Dim cNode As Infragistics.Win.UltraWinTree.UltraTreeNode = e.NewSelections.Item(e.NewSelections.Count - 1)
            UpdateDialogBySelection(cNode)
            If tsBtnSelection.Checked Then
                updateSelectionInScene(e.NewSelections)
            End If
            m_bDontUpdateDialog = False
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub updateSelectionInScene(ByVal cSelection As Infragistics.Win.UltraWinTree.SelectedNodesCollection)
        If Not (m_cIZBaseApp.EnvironmentMgr.ActiveEnvironment.EnvType = eZEnvType.Z_ENV_SCENE) Then   'if the scene is not active 
            Me.Close()
            Exit Sub
        End If

        ' The root and the link and ICD nodes (key not positive) are skipped by SelectElementsInScene.
        Dim cIDs As New List(Of Long)
        For Each cNode As Infragistics.Win.UltraWinTree.UltraTreeNode In cSelection
            cIDs.Add(CLng(Val(cNode.Key)))
        Next
        SelectElementsInScene(cIDs)
    End Sub

    ''' <summary>
    ''' The scene selection is replaced, not extended, by the elements of the ids; an id not above
    ''' zero or an element not found is skipped.
    ''' </summary>
    Private Sub SelectElementsInScene(ByVal cIDs As IEnumerable(Of Long))
        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)
        Dim cDocUtility As IZSceneDocUtility = CType(cActivedoc, IZSceneDocUtility)
        Dim cSelMgr As IZSelectionMgr = cActivedoc.SelectionMgr

        cSelMgr.RemoveAllFromSelection()
        For Each iKey As Long In cIDs
            If iKey > 0 Then
                Try
                    Dim cIZElement As IZElement = cDocUtility.GetElementById(iKey)
                    If cIZElement IsNot Nothing Then
                        cSelMgr.AddElementToSelection(cIZElement, True)
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub


    Private Sub SelectNodesInScene()
        Dim cSelectedNodes As Infragistics.Win.UltraWinTree.SelectedNodesCollection = TreeScene.SelectedNodes

        If Not (cSelectedNodes Is Nothing) Then
            updateSelectionInScene(cSelectedNodes)
        End If
    End Sub

    ''' <summary>
    ''' Shows the element of the node: the selected element is looked up by the node's key (link
    ''' and ICD nodes carry the negated Id), its property pages and its revisions are shown; the
    ''' scene root shows the scene's pages.
    ''' </summary>
    Public Sub UpdateDialogBySelection(ByVal cNode As Infragistics.Win.UltraWinTree.UltraTreeNode)
        m_cIZElmSelected = Nothing

        Dim IDElmSelected As Long = Math.Abs(Val(cNode.Key))
        If IDElmSelected > 0 Then
            Dim cIZsceneDocUtility As IZSceneDocUtility = CType(m_cIZBaseApp.ActiveDoc, IZSceneDocUtility)
            Try
                m_cIZElmSelected = cIZsceneDocUtility.GetElementById(IDElmSelected)
                If Not (m_cIZElmSelected Is Nothing) Then
                    m_cIPRORevision.SetElement(m_cIZElmSelected)
                    PopulateRevisionData()
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            PopulatePropertyPages()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives the element the new name from a BOM cell. strOldValue is the text the cell held.
    ''' </summary>
    Public Sub RenameElement(ByVal cIZElement As IZElement, ByVal strNewName As String, ByVal strOldValue As String)
        If strNewName = strOldValue Then Exit Sub
        cIZElement.Name = strNewName
    End Sub

    ''' <summary>
    ''' Lists the configuration files of strFileType in Prefs\BOMConfigs, without extension.
    ''' </summary>
    Private Sub populateComboConfigs(ByVal cCombo As ToolStripComboBox, ByVal strFileType As String)
        cCombo.Items.Clear()
        Dim strPath As String = IO.Path.Combine(GetPrefsFolder(), "BOMConfigs")
        If My.Computer.FileSystem.DirectoryExists(strPath) Then
            For Each fInfo As IO.FileInfo In New IO.DirectoryInfo(strPath).GetFiles(strFileType)
                cCombo.Items.Add(IO.Path.GetFileNameWithoutExtension(fInfo.Name))
            Next
            If cCombo.Items.Count > 0 Then
                cCombo.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the first sheet of strFile to the BOM grid as dlgPreviewImportExcel compared it: the
    ''' data rows start below the row holding a column caption, each enabled cell whose value
    ''' differs takes the sheet's value and is written back to its element.
    ''' </summary>
    Public Sub ImportBOMFromExcelFile(ByVal cGrid As UltraGrid, ByVal strFile As String)
        Dim cWorkbook As Workbook
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            cWorkbook = Workbook.Load(fs)
        End Using
        Dim cWorkSheet As Worksheet = cWorkbook.Worksheets.Item(0)
        Dim cBOM As New CreateBOM

        Dim iTitleRow As Integer = -1
        For iCol As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1
            iTitleRow = FindInSheet(cWorkSheet, cGrid.DisplayLayout.Bands(0).Columns(iCol).Header.Caption, -1)
            If iTitleRow >= 0 Then Exit For
        Next
        If iTitleRow < 0 Then Exit Sub

        For iCol As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1
            Dim iSheetCol As Integer = FindInSheet(cWorkSheet, cGrid.DisplayLayout.Bands(0).Columns(iCol).Header.Caption, iTitleRow)
            If iSheetCol < 0 Then Continue For
            For iRow As Integer = 0 To cGrid.Rows.Count - 1
                If cGrid.Rows(iRow).Cells(iCol).Activation = Activation.Disabled Then Continue For
                Dim cExcelVal As Object = cWorkSheet.Rows(iTitleRow + 1 + iRow).Cells(iSheetCol).Value
                Dim strExcel As String = If(cExcelVal Is Nothing OrElse IsDBNull(cExcelVal), "", cExcelVal.ToString)
                Dim cGridVal As Object = cGrid.Rows(iRow).Cells(iCol).Value
                Dim strGrid As String = If(cGridVal Is Nothing OrElse IsDBNull(cGridVal), "", cGridVal.ToString)
                If strExcel <> strGrid Then
                    cGrid.Rows(iRow).Cells(iCol).Value = cExcelVal
                    cBOM.updateField(Me, cGrid, iRow, iCol)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' With iRow -1 gives the row of the first cell holding strTitle, else the column of strTitle in iRow.
    ''' </summary>
    Private Function FindInSheet(ByVal cWorkSheet As Worksheet, ByVal strTitle As String, ByVal iRow As Integer) As Integer
        For r As Integer = If(iRow < 0, 0, iRow) To If(iRow < 0, 50, iRow)
            For c As Integer = 0 To 50
                Dim v As Object = cWorkSheet.Rows(r).Cells(c).Value
                If v IsNot Nothing AndAlso v.ToString = strTitle Then Return If(iRow < 0, r, c)
            Next
        Next
        Return -1
    End Function

End Class
