Imports Infragistics.Win.UltraWinTree

Imports interop.ValvaVik

''' <summary>
''' The scene tree of the revision manager, also shown by 040's active manager: the scene node, its
''' elements loaded level by level as nodes expand, each with its icon from the form's image list
''' (groups of four by element kind), revision marker, external link and ICD nodes.
''' </summary>
Public Module SceneTree

    Public Sub PopulateSceneTreeView(ByVal cIZBaseApp As IZBaseApp, ByVal cTreeScene As UltraTree, ByVal cImageListIcons As ImageList)
        Dim cIZsceneDoc As IZSceneDoc

        cIZsceneDoc = CType(cIZBaseApp.ActiveDoc, IZSceneDoc)

        cTreeScene.BeginUpdate()

        cTreeScene.Nodes.Clear()

        Dim cNode As New Infragistics.Win.UltraWinTree.UltraTreeNode

        cNode.Text = cIZBaseApp.ActiveDoc.Name 'entry in Treeview with the scene name
        ' Val("Scene") is 0, which other methods use to recognise the root.
        cNode.Key = "Scene"
        cNode.LeftImages.Add(cImageListIcons.Images(0))
        cNode.Expanded = True
        cTreeScene.Nodes.Add(cNode)

        LoadSceneNodes(cIZBaseApp, cImageListIcons, cNode)

        cTreeScene.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills a node's children on demand. The scene root gets the top-level elements, an assembly
    ''' node its direct children, and other nodes nothing.
    ''' </summary>
    Public Sub LoadSceneNodes(ByVal cIZBaseApp As IZBaseApp, ByVal cImageListIcons As ImageList, ByVal cParentNode As Infragistics.Win.UltraWinTree.UltraTreeNode)

        'Check if the parent node is the scene and if the scene hasn't already any child nodes
        If cParentNode.Key = "Scene" Then
            ' The root is filled only once.
            If cParentNode.Nodes.Count > 0 Then Exit Sub
            Dim cIZsceneDoc As IZSceneDoc

            cIZsceneDoc = CType(cIZBaseApp.ActiveDoc, IZSceneDoc)

            Dim cIZelem As IZElement = cIZsceneDoc.GetFirstChild()

            'Browse all the children of the scene and populate the treeview
            Do While cIZelem IsNot Nothing
                PopulateSceneTreeView(cIZBaseApp, cImageListIcons, cIZelem, cParentNode)
                cIZelem = cIZsceneDoc.GetNextChild
            Loop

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
                    cIZSceneDocUtility = cIZBaseApp.ActiveDoc
                    cIZelem = cIZSceneDocUtility.GetElementById(hKey)
                    If cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                        Dim cIZChild As IZElement = cIZelem.GetFirstChild
                        Do While cIZChild IsNot Nothing
                            PopulateSceneTreeView(cIZBaseApp, cImageListIcons, cIZChild, cParentNode)
                            cIZChild = cIZelem.GetNextChild
                        Loop
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub



    'Add nodes in the hierarchy below the element passed in parameter in the treeview following the hierarchy and located below the parent node passed in parameter
    Private Sub PopulateSceneTreeView(ByVal cIZBaseApp As IZBaseApp, ByVal cImageListIcons As ImageList, ByVal cIZelem As IZElement, ByVal cNodeSceneParent As Infragistics.Win.UltraWinTree.UltraTreeNode)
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
                    Select Case cIZBaseApp.GetElementIconIdx(cIZelem, True)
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

            ElseIf cIZelem.Type = eZElementType.Z_ELEMENT_WIRE Then
                ilImageIdx = 17
                cIZPart = CType(cIZelem, IZPart)
                bExpand = False
                strELMLexternallyLinked = cIZPart.GetExternallyLinkedInfo(True)
                bINBom = cIZPart.IncludedInBOM
            ElseIf cIZelem.Type = eZElementType.Z_ELEMENT_FACET_PART Then
                ilImageIdx = 22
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

                ' Icons come in groups of four in the image list: base, link, suppressed, link
                ' suppressed. A part starts at 6, becomes 7 when internally linked and 9 when also
                ' suppressed.
                ilParentImageIdx = ilImageIdx
                If bIsSup Then
                    ilParentImageIdx = ilParentImageIdx + 2 'points to suppressed icon
                End If

                cNode = cNodeSceneParent.Nodes.Add(hKey.ToString, strName)
                cNode.LeftImages.Add(cImageListIcons.Images(ilParentImageIdx)) 'insert corresponding icon in front of the node name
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
                If IPRORevisionMgr.AreThereRevisions(cIZelem) Then
                    Dim i As Image = cImageListIcons.Images(39)
                    i.Tag = "Revision"
                    cNode.LeftImages.Add(i)
                End If


                ' Add here the link icons 
                ' Add the link icon after the icons so Attachments icon still at 0  when click happens
                If strELMLexternallyLinked <> "" Then
                    ' The link node is keyed with the negated Id (Id 57 gives "-57"), so Val of
                    ' its key is negative. LoadSceneNodes, updateSelectionInScene and
                    ' UpdateDialogBySelection rely on that sign.
                    cNode.LeftImages.Add(cImageListIcons.Images(1)) 'insert the external link icon after the icon of the node

                    ' Forced on even for parts, because the link node below becomes a child.
                    cNode.Override.ShowExpansionIndicator = Infragistics.Win.UltraWinTree.ShowExpansionIndicator.Always
                    ' insert node for icd file only if scene
                    cNodeELMLink = cNode.Nodes.Add(CStr(-CDbl(hKey.ToString)), strELMLexternallyLinked)
                    cNodeELMLink.LeftImages.Add(cImageListIcons.Images(14))

                    'look at the object Attributes for the icd
                    'For the moment use the ICDManager to find if there any ICD

                    Dim cIDZDoc As IZDoc = cIZBaseApp.GetOpenDocByName(strELMLexternallyLinked)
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
                                    icdFileNode.LeftImages.Add(cImageListIcons.Images(29))
                                    icdFileNode.Override.LabelEdit = Infragistics.Win.DefaultableBoolean.[False]
                                End If
                            Next
                        End If

                    End If

                End If
            End If
        End If
    End Sub

End Module
