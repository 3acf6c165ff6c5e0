' Builds and navigates a lazily filled tree of the model library folder, and keeps the models list
' view size between sessions. PopulateTreeFolder clears the tree and adds one untagged root node
' with the library's immediate subfolders. Deeper folders and *.ics files are added only when
' PopulateNodesCollection runs, which happens on expansion or while PopulateTreviewNodes walks a
' path. Every node is keyed by its full path and tagged with its DirectoryInfo or FileInfo, which
' lets GetNodeByKey find any node that has already been created and lets PopulateTreviewNodes
' reopen and select m_strSelectedFile one path segment at a time.
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.Misc
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinEditors
Imports System.IO

Partial Public Class dlgCutTube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the list view width and height only when they differ from the stored values; a
    ''' setting that was never stored reads as 0, so the first resize always saves.
    ''' </summary>
    Private Sub PopUpContainerModels_AfterDropDownResize(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim nListViewPosX As Integer = Val(GetSetting("IronPROXT-IPROInsert", "Dialog", "ListView_W", 0))
        Dim nListViewPosY As Integer = Val(GetSetting("IronPROXT-IPROInsert", "Dialog", "ListView_H", 0))

        If Not nListViewPosX = UltraListViewModels.Width Then _
            SaveSetting("IronPROXT-IPROInsert", "Dialog", "ListView_W", UltraListViewModels.Width)

        If Not nListViewPosY = UltraListViewModels.Height Then _
            SaveSetting("IronPROXT-IPROInsert", "Dialog", "ListView_H", UltraListViewModels.Height)
    End Sub

    Private Sub PopulateTreeFolder()
        'Clear up the root nodes
        Me.Cursor = Cursors.WaitCursor
        Dim strLibraryFolder As String = Utils.GetLibraryFolder() & "_Models\Library\"

        TreeFolders.Nodes.Clear()

        ' The root node gets no Tag, so PopulateNodesCollection ignores it and its first level of
        ' children must be added here.
        Dim oRootUserLibraryNode As UltraTreeNode = TreeFolders.Nodes.Add(strLibraryFolder, My.Resources.SN_USERLIBRARY)

        oRootUserLibraryNode.Override.NodeAppearance.Image = 0
        oRootUserLibraryNode.Override.ExpandedNodeAppearance.Image = 0

        Try

            Dim oDI As DirectoryInfo = New DirectoryInfo(strLibraryFolder)
            If oDI Is Nothing Then Exit Sub

            ' If the library folder is missing or unreadable this throws, and the catch leaves
            ' only the root node, so the cursor is still restored below.
            Dim aryOfDirInfo As DirectoryInfo() = oDI.GetDirectories

            For Each di As DirectoryInfo In aryOfDirInfo

                Dim strFolder = di.FullName

                Dim oNode As UltraTreeNode = oRootUserLibraryNode.Nodes.Add(di.FullName, di.Name)
                oNode.Tag = di
                oNode.Override.NodeAppearance.Image = 1
                oNode.Override.ExpandedNodeAppearance.Image = 2


            Next
        Catch ex As Exception

        End Try
        oRootUserLibraryNode.Expanded = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub TreeFolders_BeforeExpand(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.CancelableNodeEventArgs) Handles TreeFolders.BeforeExpand
        ' While PopulateTreviewNodes holds BeginUpdate it fills nodes itself, so the expansions it
        ' triggers are not filled a second time here.
        If TreeFolders.IsUpdating Then Exit Sub
        Call PopulateNodesCollection(e.TreeNode)
    End Sub

    ''' <summary>
    ''' Clicking a collapsed node anywhere except its expansion indicator expands it, which raises
    ''' BeforeExpand and so fills it; clicks on the indicator are left to the tree, so the node is
    ''' not toggled twice.
    ''' </summary>
    Private Sub TreeFolders_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeFolders.MouseUp
        Dim oUltraTree As Infragistics.Win.UltraWinTree.UltraTree = CType(sender, Infragistics.Win.UltraWinTree.UltraTree)
        Dim pt As New Point(e.X, e.Y)

        ' Get the node from the current point.
        Dim nde As Infragistics.Win.UltraWinTree.UltraTreeNode = oUltraTree.GetNodeFromPoint(pt)
        If nde Is Nothing Then Exit Sub
        If nde.Expanded Then Exit Sub

        ' If expansion indicator doesn't exist at the current 
        ' point, expand and select the node.
        Dim expansionIndicatorUI As Infragistics.Win.UltraWinTree.ExpansionIndicatorUIElement = Nothing

        ' Check for expansion indicator.
        Dim uiElement As Infragistics.Win.UIElement = CType(oUltraTree.UIElement.ElementFromPoint(pt), Infragistics.Win.UIElement)
        If TypeOf uiElement Is Infragistics.Win.UltraWinTree.ExpansionIndicatorUIElement Then Exit Sub
        nde.Expanded = True
    End Sub
    ''' <summary>
    ''' Acts only on folder nodes; file nodes and the root node have no DirectoryInfo tag and are
    ''' skipped.
    ''' </summary>
    Private Sub PopulateNodesCollection(ByVal cParentNode As UltraTreeNode)

        If TypeOf cParentNode.Tag Is DirectoryInfo Then
            Try
                Dim node As UltraTreeNode

                Dim doc As DirectoryInfo = CType(cParentNode.Tag, DirectoryInfo)
                If doc Is Nothing Then Exit Sub
                ' A folder is listed only once, so later expansions reuse the children it already
                ' has.
                If cParentNode.HasNodes Then Exit Sub

                Dim aryOfDirInfo As DirectoryInfo() = doc.GetDirectories

                For Each di As DirectoryInfo In aryOfDirInfo

                    Dim strFolder = di.FullName
                    ' The lookup covers the whole tree, so no key is added twice, which would
                    ' otherwise make Add fail.
                    node = TreeFolders.GetNodeByKey(strFolder)
                    If node Is Nothing Then
                        node = cParentNode.Nodes.Add(di.FullName, di.Name)
                        node.Tag = di
                        node.Override.NodeAppearance.Image = 1
                        node.Override.ExpandedNodeAppearance.Image = 2

                    End If
                Next
                ' A failure while listing files is caught here, so the subfolders added above stay
                ' in place and the node can still expand.
                Try

                    Dim afInfo As FileInfo() = doc.GetFiles("*.ics")
                    If afInfo.Length > 0 Then

                        For Each fi As FileInfo In afInfo
                            Dim strFile = fi.FullName
                            node = TreeFolders.GetNodeByKey(strFile)

                            If node Is Nothing Then
                                node = cParentNode.Nodes.Add(fi.FullName, fi.Name)
                                node.Tag = fi
                                node.Override.NodeAppearance.Image = 4
                                node.Override.ExpandedNodeAppearance.Image = 4
                                ' File nodes have no children, so they never show an expander.
                                node.Override.ShowExpansionIndicator = ShowExpansionIndicator.Never
                            End If
                        Next

                    End If

                Catch

                End Try
                'If the parent has something in it expand it
                If cParentNode.Nodes.Count > 0 Then cParentNode.Expanded = True
            Catch ex As Exception
                'Permission denied probably
                If TypeOf ex Is UnauthorizedAccessException Then
                    ' Image 3 marks a folder whose contents could not be read because access was
                    ' denied.
                    cParentNode.Override.NodeAppearance.Image = 3
                    cParentNode.Override.ExpandedNodeAppearance.Image = 3
                End If
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when m_strSelectedFile lies under the library folder and its node is found
    ''' and selected. It also rewrites m_strSelectedFile to the relative path. For example, for
    ''' Library\A\B\x.ics the parts are A, B and x.ics: A is filled, then B is filled (which adds
    ''' x.ics), then x.ics is looked up and becomes the node that is selected.
    ''' </summary>
    Private Function PopulateTreviewNodes() As Boolean
        'Select the equivalent node in oTreeview... starts from root 
        Dim bFound As Boolean = False
        Dim rootNode As UltraTreeNode = Nothing
        Dim oCurNode As UltraTreeNode = Nothing

        Dim cUserNodeDir As DirectoryInfo
        Dim bUpdating As Boolean = False

        Dim strUserLibraryFolder = Utils.GetLibraryFolder + "_Models\Library\"

        ' The prefix must end in a backslash so that the remainder does not start with one, which
        ' would make the first part empty.
        If Not strUserLibraryFolder.EndsWith("\") Then strUserLibraryFolder = strUserLibraryFolder + "\"

        If m_strSelectedFile.StartsWith(strUserLibraryFolder) Then
            m_strSelectedFile = m_strSelectedFile.Replace(strUserLibraryFolder, "")

            Try
                Dim astrDirs As String()

                astrDirs = m_strSelectedFile.Split("\"c)

                Dim strCurFolder As String = ""
                rootNode = TreeFolders.Nodes(0) 'Get the first node

                If rootNode Is Nothing Then Exit Try

                ' A node that PopulateNodesCollection expands here raises BeforeExpand, and the
                ' IsUpdating check in that handler stops it from refilling the node.
                TreeFolders.BeginUpdate()
                bUpdating = True

                strCurFolder = strUserLibraryFolder & astrDirs(0)
                cUserNodeDir = New DirectoryInfo(strCurFolder)

                ' Runs once per path part, and the last pass only looks up the final key. If a
                ' lookup fails, the key stays the same, and the final oCurNode is whatever the
                ' last lookup returned.
                For idx As Integer = 1 To astrDirs.Length
                    oCurNode = TreeFolders.GetNodeByKey(strCurFolder)
                    If Not oCurNode Is Nothing Then
                        PopulateNodesCollection(oCurNode)
                        If Not idx > astrDirs.Length - 1 Then _
                            strCurFolder = strCurFolder & "\" & astrDirs(idx)
                    End If
                Next

                TreeFolders.EndUpdate()
                bUpdating = False
                If Not oCurNode Is Nothing Then
                    Call UpdateDialogAfterTreeSelection(oCurNode)
                    oCurNode.Selected = True
                    oCurNode.BringIntoView()
                    bFound = True
                    Return bFound
                End If
            Catch ex As Exception

            End Try

            ' If an exception was thrown between BeginUpdate and EndUpdate, the tree is released
            ' here.
            If bUpdating Then TreeFolders.EndUpdate()
        End If
        Return bFound
    End Function

    ''' <summary>
    ''' m_bReverse is flipped at the same time as m_cLibCute reverses its element, so the two stay
    ''' in step.
    ''' </summary>
    Private Sub btnReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReverse.Click
        m_bReverse = Not m_bReverse
        m_cLibCute.ReverseLibraryElement()
    End Sub


End Class
