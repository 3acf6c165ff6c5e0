''' <summary>
''' The revisions of the selected element (014's IPRORevisionMgr): add, edit, remove, remove all,
''' with the revision marker on the nodes of the element and its internally linked instances (as
''' the revision manager's dialog does them).
''' </summary>
Partial Class dlgPROActiveMgr

    Private Sub tsAddNewRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsAddNewRevision.Click
        If m_cIZElmSelected Is Nothing Then Exit Sub
        If m_cIPRORevision.AddNewRevision Then
            PopulateRevisionData()
            AddRevisionImageToNode()
        End If
    End Sub

    Private Sub tsEditRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsEditRevision.Click
        Try
            Dim strKey As String = TabRevision.SelectedTab.Key
            If strKey <> "" Then
                If m_cIPRORevision.EditRevision(strKey) Then
                    PopulateRevisionData()
                End If
                ' PopulateRevisionData leaves no tab selected: the edited revision's tab is selected again.
                TabRevision.SelectedTab = TabRevision.Tabs.Item(strKey)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes the revision of the selected tab and selects its neighbour; after the last one the
    ''' stored data and the node markers go.
    ''' </summary>
    Private Sub tsRemoveRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRemoveRevision.Click
        Try
            Dim iIndex As Integer = TabRevision.SelectedTab.Index
            Dim strKey As String = TabRevision.SelectedTab.Key
            If strKey = "" OrElse Not m_cIPRORevision.RemoveRevision(strKey) Then Exit Sub

            TabRevision.SelectedTab = Nothing
            TabRevision.Tabs.RemoveAt(iIndex)
            If TabRevision.Tabs.Count > 0 Then
                TabRevision.Tabs.Item(Math.Min(iIndex, TabRevision.Tabs.Count - 1)).Selected = True
            End If

            If m_cIPRORevision.CountRevisions = 0 Then
                TabRevision.Tabs.Clear()
                m_cIPRORevision.RemoveAllRevision(False)
                RemoveRevisionImageToNode()
                TabRevision.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsRemoveAllRevisions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRemoveAllRevisions.Click
        If m_cIZElmSelected Is Nothing Then Exit Sub
        If m_cIPRORevision.RemoveAllRevision(True) Then
            PopulateRevisionData()
            RemoveRevisionImageToNode()
        End If
    End Sub

    ''' <summary>The nodes of the selected element and of its internally linked instances.</summary>
    Private Function LinkedElementNodes() As List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
        Dim lst As New List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
        Try
            Dim iaLinkedElm = CType(m_cIZElmSelected, IZSceneElement).GetInternallyLinkedElements()
            For idyn As Integer = 0 To iaLinkedElm.length - 1
                Dim cLinkedElm As IZElement = iaLinkedElm(idyn)
                Dim cNodeElm As Infragistics.Win.UltraWinTree.UltraTreeNode = TreeScene.GetNodeByKey(cLinkedElm.Id.ToString)
                If Not cNodeElm Is Nothing Then lst.Add(cNodeElm)
            Next
        Catch ex As Exception
        End Try
        Return lst
    End Function

    Private Sub AddRevisionImageToNode()
        For Each cNodeElm As Infragistics.Win.UltraWinTree.UltraTreeNode In LinkedElementNodes()
            If Not IsRevisionImageInTheNode(cNodeElm) Then
                Dim i As Image = ImageListIcons.Images(39)
                i.Tag = "Revision"
                cNodeElm.LeftImages.Add(i)
            End If
        Next
    End Sub

    Private Sub RemoveRevisionImageToNode()
        For Each cNodeElm As Infragistics.Win.UltraWinTree.UltraTreeNode In LinkedElementNodes()
            For i As Integer = cNodeElm.LeftImages.Count - 1 To 0 Step -1
                Dim iImage As Image = cNodeElm.LeftImages.Item(i)
                If iImage.Tag = "Revision" Then cNodeElm.LeftImages.Remove(iImage)
            Next
        Next
    End Sub

    Private Function IsRevisionImageInTheNode(ByVal cNode As Infragistics.Win.UltraWinTree.UltraTreeNode) As Boolean
        For i As Integer = 0 To cNode.LeftImages.Count - 1
            Dim iImage As Image = cNode.LeftImages.Item(i)
            If iImage.Tag = "Revision" Then Return True
        Next
        Return False
    End Function

End Class
