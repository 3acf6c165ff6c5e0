Imports Infragistics.Win.UltraWinTree

''' <summary>
''' The scene tree's commands: selection kept in step with the scene both ways, the tree by type,
''' update and clear, zoom, hide, the previous/next part with the same part number, the ICD of a
''' link, and closing (as the revision manager's dialog does them).
''' </summary>
Partial Class dlgPROActiveMgr

    ''' <summary>
    ''' The scene's selection is shown in the tree: the nodes of the selected elements are loaded
    ''' (their assemblies expanded) and selected, and the last one drives the panels.
    ''' </summary>
    Private Sub dlgPROActiveMgr_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If m_cIZBaseApp Is Nothing Or m_bSuppressManagerIsActive Then Exit Sub
        Try
            Dim cIZsceneDoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc(), IZSceneDoc)
            Dim cIZSelectionArray As IZArray = cIZsceneDoc.SelectionMgr.GetSelectedElementsZArray()
            Dim lSelCount As Integer
            cIZSelectionArray.Count(lSelCount)
            If lSelCount = 0 Then Exit Sub

            m_bDontUpdateDialog = True
            TreeScene.SelectedNodes.Clear()
            Dim cNode As UltraTreeNode = Nothing
            Dim cIZELM As IZElement = Nothing
            For i As Integer = 0 To lSelCount - 1
                cIZSelectionArray.Get(i, cIZELM)
                cNode = FindSceneNode(cIZELM)
                If Not (cNode Is Nothing) Then
                    cNode.Selected = True
                    cNode.BringIntoView()
                End If
            Next
            m_bDontUpdateDialog = False

            If Not (cNode Is Nothing) Then
                If m_cIZElmSelected Is Nothing OrElse cIZELM.Id <> m_cIZElmSelected.Id Then
                    UpdateDialogBySelection(cNode)
                End If
            End If
        Catch ex As Exception
            m_bDontUpdateDialog = False
        End Try
    End Sub

    ''' <summary>
    ''' The element's node, loading the nodes of its assemblies from the top down when it is not
    ''' loaded yet.
    ''' </summary>
    Private Function FindSceneNode(ByVal cIZELM As IZElement) As UltraTreeNode
        Dim cNode As UltraTreeNode = TreeScene.GetNodeByKey(cIZELM.Id.ToString)
        If Not (cNode Is Nothing) Then Return cNode

        Dim alParents As New List(Of Integer)
        Dim cIZElmParent As IZElement = cIZELM.GetParent()
        Do While Not (cIZElmParent Is Nothing)
            alParents.Insert(0, cIZElmParent.Id)
            Try
                cIZElmParent = cIZElmParent.GetParent()
            Catch ex As Exception
                Exit Do
            End Try
        Loop
        For Each iId As Integer In alParents
            cNode = TreeScene.GetNodeByKey(iId.ToString)
            If Not (cNode Is Nothing) Then LoadSceneNodes(cNode)
        Next
        Return TreeScene.GetNodeByKey(cIZELM.Id.ToString)
    End Function

    Private Sub dlgPROActiveMgr_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If m_cIZBaseApp Is Nothing Then Exit Sub

        ' DraraRen keeps the open dialog in this set; a closed one must not be brought back.
        Try
            m_cIZBaseApp.AttributeMgr.RemoveAttributeSet("DraraRen")
        Catch ex As Exception
        End Try

        Try
            If tsToggleTransparency.Checked Then m_cSetTransparency.DeActivate()
        Catch ex As Exception
        End Try

        Try
            apiSetFocus(m_cIZBaseApp.Frame.HWND)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dlgPROActiveMgr_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            My.Computer.FileSystem.DeleteDirectory(m_strPreviewImageFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The BOM grids' automatic column widths (the setting dlgSettings also edits); switched on,
    ''' the shown BOM grid is fitted at once.
    ''' </summary>
    Private Sub tsAutoResizeGridColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsAutoResizeGridColumn.Click
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "AutoResizeGridColumn", CStr(tsAutoResizeGridColumn.Checked))
        If tsAutoResizeGridColumn.Checked Then tsBtnAutoResizeColumns.PerformClick()
    End Sub

    ''' <summary>
    ''' The selection toggle: while checked, the tree's selection is sent to the scene, at once
    ''' when it is switched on.
    ''' </summary>
    Private Sub tsBtnSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSelection.Click
        MenuSelection.Checked = tsBtnSelection.Checked
        If tsBtnSelection.Checked Then SelectNodesInScene()
    End Sub

    Private Sub MenuSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelection.Click
        tsBtnSelection.Checked = Not tsBtnSelection.Checked
        tsBtnSelection_Click(sender, e)
    End Sub

    Private Sub MenuUpdateTreeview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuUpdateTreeview.Click
        PopulateSceneTreeView()
    End Sub

    ''' <summary>
    ''' Empties the tree of the search results.
    ''' </summary>
    Private Sub tsClearTreeView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsClearTreeView.Click
        TreeSearch.Nodes.Clear()
        lblSearchStatus.Text = ""
    End Sub

    Private Sub TabTree_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabTree.SelectedTabChanged
        If e.Tab.Index = 1 And m_cIZBaseApp IsNot Nothing Then
            PopulateTreeByType()
        End If
    End Sub

    ''' <summary>
    ''' The tree by type: one node for assemblies, parts and sheet metal parts, each holding the
    ''' elements of that type anywhere in the scene, keyed by Id as in the scene tree.
    ''' </summary>
    Private Sub PopulateTreeByType()
        TreeByType.BeginUpdate()
        TreeByType.Nodes.Clear()

        Dim cAss As UltraTreeNode = TreeByType.Nodes.Add("Type_" & eZElementType.Z_ELEMENT_ASSEMBLY, eZElementType.Z_ELEMENT_ASSEMBLY.ToString.Replace("Z_ELEMENT_", ""))
        Dim cPart As UltraTreeNode = TreeByType.Nodes.Add("Type_" & eZElementType.Z_ELEMENT_PART, eZElementType.Z_ELEMENT_PART.ToString.Replace("Z_ELEMENT_", ""))
        Dim cSM As UltraTreeNode = TreeByType.Nodes.Add("Type_" & eZElementType.Z_ELEMENT_SHEETMETAL_PART, eZElementType.Z_ELEMENT_SHEETMETAL_PART.ToString.Replace("Z_ELEMENT_", ""))
        cAss.LeftImages.Add(ImageListIcons.Images(2))
        cPart.LeftImages.Add(ImageListIcons.Images(6))
        cSM.LeftImages.Add(ImageListIcons.Images(10))

        For Each cIZElem As IZElement In GetAllSceneElements()
            Dim cNode As UltraTreeNode = Nothing
            Select Case cIZElem.Type
                Case eZElementType.Z_ELEMENT_ASSEMBLY : cNode = cAss.Nodes.Add(cIZElem.Id.ToString, cIZElem.Name)
                Case eZElementType.Z_ELEMENT_PART : cNode = cPart.Nodes.Add(cIZElem.Id.ToString, cIZElem.Name)
                Case eZElementType.Z_ELEMENT_SHEETMETAL_PART : cNode = cSM.Nodes.Add(cIZElem.Id.ToString, cIZElem.Name)
            End Select
            If cNode IsNot Nothing Then cNode.DataKey = cIZElem.Type
        Next
        TreeByType.EndUpdate()
    End Sub

    ''' <summary>
    ''' Every element of the scene below its top level, parents before their children.
    ''' </summary>
    Private Function GetAllSceneElements() As List(Of IZElement)
        Dim lst As New List(Of IZElement)
        For Each cIZelem As IZElement In SceneTopElements()
            AddElementAndChildren(cIZelem, lst)
        Next
        Return lst
    End Function

    Private Sub AddElementAndChildren(ByVal cIZelem As IZElement, ByVal lst As List(Of IZElement))
        lst.Add(cIZelem)
        If cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
            For Each cChild As IZElement In ChildElements(cIZelem)
                AddElementAndChildren(cChild, lst)
            Next
        End If
    End Sub

    ''' <summary>The top-level elements of the active scene, in scene order.</summary>
    Private Function SceneTopElements() As List(Of IZElement)
        Dim lst As New List(Of IZElement)
        Dim cIZsceneDoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)
        Dim cIZelem As IZElement = cIZsceneDoc.GetFirstChild()
        Do While cIZelem IsNot Nothing
            lst.Add(cIZelem)
            cIZelem = cIZsceneDoc.GetNextChild
        Loop
        Return lst
    End Function

    ''' <summary>The children of an element, in scene order.</summary>
    Private Function ChildElements(ByVal cIZParent As IZElement) As List(Of IZElement)
        Dim lst As New List(Of IZElement)
        Dim cChild As IZElement = cIZParent.GetFirstChild
        Do While cChild IsNot Nothing
            lst.Add(cChild)
            cChild = cIZParent.GetNextChild
        Loop
        Return lst
    End Function

    Private Sub tsBtnZoomOnElement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnZoomOnElement.Click, MenuZoomOnSelectedItem.Click
        If Not (m_cIZElmSelected Is Nothing) Then
            ZoomOnElement(m_cIZElmSelected)
        End If
    End Sub

    Private Sub tsMenuHideSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuHideSelected.Click
        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)
        Dim cSelectionMgr As IZSelectionMgr = cActivedoc.SelectionMgr

        SelectNodesInScene()

        cSelectionMgr.HideSelectedElements()
    End Sub

    Private Sub btnSelectNextPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNextPart.Click
        SelectPartWithSamePartNumber(1)
    End Sub

    Private Sub btnSearchPrevPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchPrevPart.Click
        SelectPartWithSamePartNumber(-1)
    End Sub

    ''' <summary>
    ''' Selects, in scene order, the next (iStep 1) or previous (-1) element whose part number is
    ''' the selected element's, going round at the ends. An element without a part number has no
    ''' such neighbours.
    ''' </summary>
    Private Sub SelectPartWithSamePartNumber(ByVal iStep As Integer)
        If m_cIZElmSelected Is Nothing Then Exit Sub
        Dim strPartNumber As String = Utils.GetPartNumber(m_cIZElmSelected)
        If strPartNumber = "" Then Exit Sub

        Dim lst As List(Of IZElement) = GetAllSceneElements()
        Dim iCurrent As Integer = lst.FindIndex(Function(c) c.Id = m_cIZElmSelected.Id)
        For i As Integer = 1 To lst.Count - 1
            Dim cIZElem As IZElement = lst((iCurrent + iStep * i + lst.Count * lst.Count) Mod lst.Count)
            If Utils.GetPartNumber(cIZElem) = strPartNumber Then
                Dim cNode As UltraTreeNode = FindSceneNode(cIZElem)
                If cNode Is Nothing Then Exit Sub
                TabTree.SelectedTab = TabTree.Tabs(0)
                TreeScene.SelectedNodes.Clear()
                cNode.Selected = True
                cNode.BringIntoView()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the interface-control drawing of the selected ICD node (listed below a link) with the
    ''' program the system associates with it; a relative name is taken beside the linked file.
    ''' </summary>
    Private Sub tsBtnOpenICD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnOpenICD.Click
        For Each cNode As UltraTreeNode In TreeScene.SelectedNodes
            If cNode.Key.EndsWith("_icd") Then
                Dim strFile As String = cNode.Text
                If Not IO.Path.IsPathRooted(strFile) And cNode.Parent IsNot Nothing Then
                    Dim cLink As UltraTreeNode = cNode.Parent.Nodes(CStr(-Val(cNode.Parent.Key)))
                    If cLink IsNot Nothing Then strFile = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(cLink.Text)), strFile)
                End If
                Try
                    Process.Start(strFile)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Next
    End Sub

End Class
