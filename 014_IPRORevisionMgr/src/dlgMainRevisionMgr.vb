' Shows the active scene's element tree and, for the chosen element, its bill-of-materials fields,
' basic properties, an optional preview picture and one tab per stored revision. Load builds the
' icon list and the tree; Activated (scene to tree) and Tree_AfterSelect (tree to dialog) both end
' in UpdateDialogBySelection, which sets m_cIZElmSelected, points m_cIPRORevision at it and
' refills the grids and revision tabs. m_bDontUpdateDialog is raised while the dialog changes the
' tree selection itself, so the AfterSelect handler does not run the update twice. The other
' commands add, edit or remove revisions, export them to Excel, zoom the camera and hide or show
' elements. A temporary preview folder lives from Load to FormClosed, and ICApplication should be
' assigned before the form loads because almost every handler goes through m_cIZBaseApp.
Imports System.IO
Imports System.Drawing.Imaging

Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Documents.Excel
Imports Infragistics.Win.UltraWinTabControl

Imports interop.ValvaVik
Imports IPROMain

Public Class dlgMainRevisionMgr

    ''' <summary>
    ''' user32 SetFocus, used in FormClosing to give keyboard focus back to the host application's
    ''' frame window, whose handle it takes as an Integer.
    ''' </summary>
    Private Declare Function apiSetFocus Lib "user32" Alias "SetFocus" (ByVal hWnd As Integer) As Integer

#Region "Form Opening Procedure"
    ''' <summary>
    ''' Utils.setActiveLanguage runs before InitializeComponent, so whatever it sets up is already
    ''' in place when the designer code builds the controls and reads their resources.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        Utils.setActiveLanguage()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private m_bOnInit As Boolean
    ''' <summary>
    ''' Raised while the dialog itself changes the tree selection or refills its panes. While it is
    ''' True, Tree_AfterSelect returns at once, so those changes are not sent back to the scene and
    ''' the panes are not refilled a second time.
    ''' </summary>
    Private m_bDontUpdateDialog As Boolean
    ''' <summary>
    ''' Host application handle given through ICApplication. FormClosing skips all its cleanup when
    ''' this is Nothing.
    ''' </summary>
    Private m_cIZBaseApp As IZBaseApp
    ''' <summary>
    ''' Element whose data the panes show. It is Nothing when a node with key 0 is chosen or the id
    ''' cannot be resolved; Excel export then starts from the document's top element.
    ''' </summary>
    Private m_cIZElmSelected As IZElement

    ''' <summary>
    ''' Splitter position recorded at ResizeBegin and put back at ResizeEnd, so the left panel keeps
    ''' its width while the form is resized.
    ''' </summary>
    Private m_iSplitterDistance As Integer

    ''' <summary>
    ''' Revision store for one element at a time, chosen by SetElement. ExportRevisionToSheet points
    ''' it at other elements for a moment and then restores the selected one.
    ''' </summary>
    Private m_cIPRORevision As IPRORevisionMgr
    ''' <summary>
    ''' Created on the first preview request and reused for every later preview.
    ''' </summary>
    Private m_cExportImage As ExportImage

    '/ temp image folder
    Private m_strPreviewImageFolder As String

    ''' <summary>
    ''' Which of six view directions ZoomOnElement uses next. It goes 0 to 5 and wraps, so each zoom
    ''' click shows the element from the next direction.
    ''' </summary>
    Private m_iCameraDirection As Integer

    ''' <summary>
    ''' Write-only entry point for the host application. Nothing in this form reads it back except
    ''' through m_cIZBaseApp.
    ''' </summary>
    Public WriteOnly Property ICApplication() As IZBaseApp
        Set(ByVal value As IZBaseApp)
            m_cIZBaseApp = value
        End Set
    End Property

    ''' <summary>
    ''' Any failure inside the single Try stops the remaining setup steps. The cursor is still reset
    ''' because that line sits after the Try block.
    ''' </summary>
    Private Sub dlgMainRevisionMgr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try


            ' Starts with no element; UpdateDialogBySelection calls SetElement before any revision
            ' data is read.
            m_cIPRORevision = New IPRORevisionMgr()

            '/ create temp directory
            m_strPreviewImageFolder = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & Path.GetRandomFileName
            My.Computer.FileSystem.CreateDirectory(m_strPreviewImageFolder)

            ' Restores the saved Top, Left and Width from the registry section written by
            ' SaveSettings, with the current value as the default. Height is not stored and keeps
            ' its designer value.
            Me.Top = Val(GetSetting("IronPROXT-IPROMainRevisionMgr", "DialogMgr", "Top", Me.Top))
            Me.Left = Val(GetSetting("IronPROXT-IPROMainRevisionMgr", "DialogMgr", "Left", Me.Left))
            Me.Width = Val(GetSetting("IronPROXT-IPROMainRevisionMgr", "DialogMgr", "Width", Me.Width))


            ' Adds up the widths and heights of all monitors to get a rough outer limit. For
            ' example, two 1920x1080 screens give 3840 by 2160.
            Dim iCumulatedWidth As Integer = 0
            Dim iCumulatedHeight As Integer = 0

            For i = 0 To Screen.AllScreens.Length - 1
                iCumulatedWidth = iCumulatedWidth + Screen.AllScreens(i).Bounds.Width
                iCumulatedHeight = iCumulatedHeight + Screen.AllScreens(i).Bounds.Height
            Next

            ' A saved Left beyond the summed width, such as 5000 with the numbers above, is
            ' replaced by half the primary screen width, 960 on a 1920-wide primary screen.
            If Me.Left > iCumulatedWidth Then
                Me.Left = My.Computer.Screen.Bounds.Width / 2
            End If

            If Me.Top > iCumulatedHeight Then
                Me.Top = My.Computer.Screen.Bounds.Height / 2
            End If

            ' A position left of or above the primary screen's origin is pulled back to that
            ' origin, so the title bar stays reachable.
            If Me.Left < My.Computer.Screen.Bounds.X Then
                Me.Left = My.Computer.Screen.Bounds.X
            End If

            If Me.Top < My.Computer.Screen.Bounds.Y Then
                Me.Top = My.Computer.Screen.Bounds.Y
            End If

            TabMainRevision.Tabs(0).Text = My.Resources.REV_TABREVISION


            ' Keys "0" to "39" are added in order, so each key equals its index in the list. The
            ' list is passed to SceneTree for node icons, and AddRevisionImageToNode reads index
            ' 39 directly, so new images must be added after it or that index changes.
            ImageListIcons.Images.Add("0", My.Resources.TreeScene) 'Scene
            ImageListIcons.Images.Add("1", My.Resources.NETHD) 'External Link

            ImageListIcons.Images.Add("2", My.Resources.TreeAss) 'Assembly
            ImageListIcons.Images.Add("3", My.Resources.TreeAssLink) 'Assembly Link
            ImageListIcons.Images.Add("4", My.Resources.TreeAssSupp) 'Assembly Suppressed
            ImageListIcons.Images.Add("5", My.Resources.TreeAssLinkSupp) 'Assembly Link Suppressed

            ImageListIcons.Images.Add("6", My.Resources.TreePart) 'Part
            ImageListIcons.Images.Add("7", My.Resources.TreePartLink) 'Part Link
            ImageListIcons.Images.Add("8", My.Resources.TreePartSupp) 'Part Suppressed
            ImageListIcons.Images.Add("9", My.Resources.TreePartLinkSupp) 'Part Link Suppressed

            ImageListIcons.Images.Add("10", My.Resources.TreeSM) 'SM
            ImageListIcons.Images.Add("11", My.Resources.TreeSMLink) 'SM Link
            ImageListIcons.Images.Add("12", My.Resources.TreeSMSupp) 'SM Suppressed
            ImageListIcons.Images.Add("13", My.Resources.TreeSMLinkSupp) 'SM Link Suppressed

            ImageListIcons.Images.Add("14", My.Resources.ExtLinkInfo)

            ImageListIcons.Images.Add("15", My.Resources.TreePart) 'Part
            ImageListIcons.Images.Add("16", My.Resources.TreePart) 'Part

            ImageListIcons.Images.Add("17", My.Resources.TreeCurve3D)
            ImageListIcons.Images.Add("18", My.Resources.TreeCurve3DLink)
            ImageListIcons.Images.Add("19", My.Resources.TreeCurve3DSupp)
            ImageListIcons.Images.Add("20", My.Resources.TreeCurve3DLinkSupp)
            ImageListIcons.Images.Add("21", My.Resources.TreeCurve3D)

            ImageListIcons.Images.Add("22", My.Resources.TreeFacetPart)
            ImageListIcons.Images.Add("23", My.Resources.TreeFacetPartLink)
            ImageListIcons.Images.Add("24", My.Resources.TreeFacetPartSupp)
            ImageListIcons.Images.Add("25", My.Resources.TreeFacetPartLinkSupp)

            ImageListIcons.Images.Add("26", My.Resources.TreeIShape)

            ImageListIcons.Images.Add("27", My.Resources.TreeIShapeSupp)

            ImageListIcons.Images.Add("28", My.Resources.TreeIShapeSupp)

            ImageListIcons.Images.Add("29", My.Resources.ICD)

            ImageListIcons.Images.Add("30", My.Resources.Attachment)

            ImageListIcons.Images.Add("31", My.Resources.TreeSurf)
            ImageListIcons.Images.Add("32", My.Resources.TreeSurfLink)
            ImageListIcons.Images.Add("33", My.Resources.TreeSurfSupp)
            ImageListIcons.Images.Add("34", My.Resources.TreeSurfLinkSupp)

            ImageListIcons.Images.Add("35", My.Resources.TreePImported)
            ImageListIcons.Images.Add("36", My.Resources.TreePImportedLink)
            ImageListIcons.Images.Add("37", My.Resources.TreePImportedSupp)
            ImageListIcons.Images.Add("38", My.Resources.TreePImportedSuppLink)
            ' Revision marker icon, read by index 39 in AddRevisionImageToNode. It must stay at
            ' this position.
            ImageListIcons.Images.Add("39", My.Resources.Rev01)


            ' Builds the first level of the tree; deeper levels are loaded on demand in
            ' TreeScene_BeforeExpand.
            PopulateSceneTreeView()
        Catch ex As Exception
        End Try

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Each time the dialog gets focus, the scene's current selection is copied into the tree.
    ''' Elements whose nodes have not been loaded yet are reached by loading their ancestors'
    ''' children first.
    ''' </summary>
    Private Sub dlgMainRevisionMgr_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim cIZsceneDoc As IZSceneDoc
        Dim cIZSelectionArray As IZArray

        Try
            ' A non-scene active document makes this cast throw, and the empty Catch leaves the
            ' tree unchanged.
            cIZsceneDoc = CType(m_cIZBaseApp.ActiveDoc(), IZSceneDoc)

            Dim cIZELM As IZElement = Nothing
            Dim cIZPart As IZPart
            Dim cIZAssembly As IZAssembly

            cIZSelectionArray = cIZsceneDoc.SelectionMgr.GetSelectedElementsZArray()

            Dim lSelCount As Long
            cIZSelectionArray.Count(lSelCount)

            If (lSelCount > 0) Then
                Dim cNode As Infragistics.Win.UltraWinTree.UltraTreeNode

                ' Guards the node selections below so that Tree_AfterSelect does not push them
                ' back into the scene. It is lowered again after the loop.
                m_bDontUpdateDialog = True

                ' Clears the previous tree selection so the tree shows only what is selected in
                ' the scene.
                TreeScene.SelectedNodes.Clear()
                cNode = Nothing

                Dim lCount As Long = lSelCount - 1

                For i As Integer = 0 To lCount

                    cIZSelectionArray.Get(i, cIZELM)

                    ' Tree node keys are element ids as strings, so a loaded node is found
                    ' directly.
                    cNode = TreeScene.GetNodeByKey(cIZELM.Id.ToString) 'begin from this native node
                    If Not (cNode Is Nothing) Then
                        cNode.Selected = True
                        cNode.BringIntoView()
                    Else
                        ' Reconstruct the hierarchy of elements
                        Dim alParentElmList() As Long = {0}

                        Dim cIZElmParent As IZElement

                        cIZElmParent = cIZELM.GetParent()
                        alParentElmList(0) = cIZElmParent.Id

                        ' Stops when GetParent returns Nothing or throws at the top of the
                        ' hierarchy.
                        Do
                            Try
                                cIZElmParent = cIZElmParent.GetParent()

                                If Not (cIZElmParent Is Nothing) Then
                                    ReDim Preserve alParentElmList(UBound(alParentElmList) + 1)
                                    alParentElmList(UBound(alParentElmList)) = cIZElmParent.Id
                                End If
                            Catch ex As Exception
                                Exit Do
                            End Try
                        Loop Until cIZElmParent Is Nothing

                        ' Searches from the highest ancestor downward for the first one that
                        ' already has a node, usually a top-level node built by
                        ' PopulateSceneTreeView. If none is found, lIndex stays -1 and the expand
                        ' loop below does nothing.
                        Dim lIndex As Integer = -1
                        For j As Integer = UBound(alParentElmList) To 0 Step -1

                            cNode = TreeScene.GetNodeByKey(alParentElmList(j).ToString)
                            If Not (cNode Is Nothing) Then
                                lIndex = j
                                Exit For
                            End If
                        Next

                        ' Expand the hierarchy of elements
                        For j As Integer = lIndex To 0 Step -1
                            ' Loads children level by level toward the immediate parent. With the
                            ' list {A2, A1, top} and the top node found at index 2, it loads top,
                            ' then A1, then A2, after which E's own node exists.
                            cNode = TreeScene.GetNodeByKey(alParentElmList(j).ToString)
                            If Not (cNode Is Nothing) Then
                                LoadSceneNodes(cNode)
                            End If
                        Next

                        cNode = TreeScene.GetNodeByKey(cIZELM.Id.ToString)
                        If Not (cNode Is Nothing) Then
                            cNode.Selected = True
                            cNode.BringIntoView()
                        End If
                    End If

                Next

                ' cNode and cIZELM now refer to the last selected element. The panes are refilled
                ' only when that element differs from the one already shown, so simply switching
                ' back to the dialog does not reload the grids.
                If Not (cNode Is Nothing) Then
                    If Not (m_cIZElmSelected Is Nothing) Then
                        If Not (cIZELM.Id = m_cIZElmSelected.Id) Then
                            UpdateDialogBySelection(cNode)
                        End If
                    Else
                        UpdateDialogBySelection(cNode)
                    End If
                End If

                m_bDontUpdateDialog = False

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the splitter distance only while the right panel is shown, because a collapsed panel
    ''' has no useful distance.
    ''' </summary>
    Private Sub dlgMainRevisionMg_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin

        If Not SplitContainerMain.Panel2Collapsed Then
            m_iSplitterDistance = SplitContainerMain.SplitterDistance
        End If
        ' Moves focus to the tree during the resize.
        TreeScene.Focus()
    End Sub


    Private Sub dlgMainRevisionMg_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub dlgMainRevisionMg_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd

        ' Restores the distance saved at ResizeBegin. The check for a positive value skips the
        ' restore when none was recorded.
        If Not SplitContainerMain.Panel2Collapsed And m_iSplitterDistance > 0 Then
            SplitContainerMain.SplitterDistance = m_iSplitterDistance
        End If
    End Sub


    Private Sub dlgMainRevisionMg_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
        Catch ex As Exception

        End Try

        '/ delete temp directory
        Try
            ' Removes the preview folder created in Load together with any images left in it.
            ' Errors are ignored so closing never fails here.
            My.Computer.FileSystem.DeleteDirectory(m_strPreviewImageFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dlgPROActiveMgr_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Without a host application none of the cleanup below can run.
        If m_cIZBaseApp Is Nothing Then Exit Sub

        Try
            ' Stores Top, Left and Width for the next Load.
            SaveSettings()
        Catch ex As Exception

        End Try

        Try
            ' Removes the attribute set named "IPRORevisionManager" from the host's attribute
            ' manager on every close. Any failure is ignored.
            m_cIZBaseApp.AttributeMgr.RemoveAttributeSet("IPRORevisionManager")
        Catch ex As Exception
        End Try

        Try
            ' Gives keyboard focus back to the host's main window after this dialog closes.
            Dim idHWND As Integer = m_cIZBaseApp.Frame.HWND
            apiSetFocus(idHWND)
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Existing Populate TreeView"

    ''' <summary>
    ''' Delegates to SceneTree, which fills TreeScene from the host application using ImageListIcons
    ''' for node icons.
    ''' </summary>
    Private Sub PopulateSceneTreeView()
        SceneTree.PopulateSceneTreeView(m_cIZBaseApp, TreeScene, ImageListIcons)
    End Sub

    ''' <summary>
    ''' Loads the children of one node through SceneTree. Used both when a node is expanded and when
    ''' Activated has to reach an element that is not yet in the tree.
    ''' </summary>
    Private Sub LoadSceneNodes(ByVal cParentNode As Infragistics.Win.UltraWinTree.UltraTreeNode)
        SceneTree.LoadSceneNodes(m_cIZBaseApp, ImageListIcons, cParentNode)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from the scene, for example after elements were added or removed in
    ''' the host.
    ''' </summary>
    Private Sub tsUpdateTreeView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsUpdateTreeView.Click
        PopulateSceneTreeView()
    End Sub

    ''' <summary>
    ''' Children are loaded only when a node is about to expand, which keeps the first load of a
    ''' large scene short.
    ''' </summary>
    Private Sub TreeScene_BeforeExpand(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.CancelableNodeEventArgs) Handles TreeScene.BeforeExpand

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        LoadSceneNodes(e.TreeNode)

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region


#Region "Selection"

    ''' <summary>
    ''' Runs for user selections in the tree. Selections made by the dialog itself are filtered out
    ''' by the guard flag.
    ''' </summary>
    Private Sub Tree_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles TreeScene.AfterSelect
        If m_bDontUpdateDialog Then Exit Sub

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If e.NewSelections.Count > 0 Then
            m_bDontUpdateDialog = True
            ' With several nodes selected, the last one in NewSelections decides which element the
            ' panes show, while all of them are sent to the scene when tsBtnSelection is checked.
            Dim cNode As Infragistics.Win.UltraWinTree.UltraTreeNode = e.NewSelections.Item(e.NewSelections.Count - 1)
            UpdateDialogBySelection(cNode)
            If tsBtnSelection.Checked Then
                updateSelectionInScene(e.NewSelections)
            End If
            m_bDontUpdateDialog = False
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the same registry keys that Load reads. Height is not saved.
    ''' </summary>
    Private Sub SaveSettings()

        SaveSetting("IronPROXT-IPROMainRevisionMgr", "DialogMgr", "Top", Me.Top)
        SaveSetting("IronPROXT-IPROMainRevisionMgr", "DialogMgr", "Left", Me.Left)
        SaveSetting("IronPROXT-IPROMainRevisionMgr", "DialogMgr", "Width", Me.Width)
    End Sub

    ''' <summary>
    ''' Refills every detail pane for a tree node. The dialog closes instead when the host is no
    ''' longer in its scene environment.
    ''' </summary>
    Public Sub UpdateDialogBySelection(ByVal cNode As Infragistics.Win.UltraWinTree.UltraTreeNode)
        Dim cIZsceneDoc As IZSceneDoc

        If Not (m_cIZBaseApp.EnvironmentMgr.ActiveEnvironment.EnvType = eZEnvType.Z_ENV_SCENE) Then

            Me.Close()
            Exit Sub
        End If

        ' Keeps AfterSelect quiet while the panes change, and also lowers the flag at the end for
        ' callers that did not raise it.
        m_bDontUpdateDialog = True

        m_cIZElmSelected = Nothing

        ' Val of a key that is zero or not numeric is 0. Such a node has no element, so the detail
        ' panes are hidden and whole-document Excel export is enabled, using the top element
        ' because m_cIZElmSelected stays Nothing.
        If Val(cNode.Key) = 0 Then
            ToggleElmPreview.Visible = False
            GridBOM.Visible = False
            GridElementInfo.Visible = False
            TabMainRevision.Visible = False
            If PicPreviewElm.Visible Then
                PicPreviewElm.Visible = False
            End If

            tsExportToExcel.Enabled = True
        Else
            ToggleElmPreview.Visible = True
            GridBOM.Visible = True
            GridElementInfo.Visible = True
            TabMainRevision.Visible = True

            If ToggleElmPreview.Checked Then
                PicPreviewElm.Visible = True
            End If

            ' Negative keys map to the same id as positive ones; for example key "-42" resolves
            ' element 42. updateSelectionInScene, by contrast, skips keys that are not positive.
            Dim IDElmSelected As Long = Math.Abs(Val(cNode.Key))

            ' Implicit conversion of the active document to the utility interface; it throws if
            ' the document does not support it, which the Catch below absorbs.
            Dim cIZsceneDocUtility As IZSceneDocUtility = m_cIZBaseApp.ActiveDoc

            Try
                m_cIZElmSelected = cIZsceneDocUtility.GetElementById(IDElmSelected)
                If Not (m_cIZElmSelected Is Nothing) Then

                    ' Must come before PopulateRevisionData, which reads the revisions of whatever
                    ' element the manager points at.
                    m_cIPRORevision.SetElement(m_cIZElmSelected)

                    ' The export-to-Excel command is offered only for assemblies, whose subtree
                    ' becomes one sheet per element. Every other element type disables it.
                    If m_cIZElmSelected.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                        tsExportToExcel.Enabled = True
                        Dim cIZAssembly As IZAssembly = m_cIZElmSelected
                        Dim strELMLexternallyLinked As String = cIZAssembly.GetExternallyLinkedInfo(True)
                    Else
                        tsExportToExcel.Enabled = False
                        Dim cIZPart As IZPart = m_cIZElmSelected
                        Dim strELMLexternallyLinked As String = cIZPart.GetExternallyLinkedInfo(True)

                    End If


                    ' The three fills share one Try, so an exception in the BOM grid also skips
                    ' the info grid and the revision tabs.
                    Try
                        populateBOMSection()
                        PopulateGridElmInfo()
                        PopulateRevisionData()
                    Catch ex As Exception
                    End Try

                    ' The preview is drawn only when the toggle is on. Turning the toggle on later
                    ' draws it through ToggleElmPreview_CheckedChanged.
                    If ToggleElmPreview.Checked Then
                        If Not m_cIZElmSelected Is Nothing Then
                            If m_cExportImage Is Nothing Then
                                m_cExportImage = New ExportImage(m_cIZBaseApp)
                            End If

                            m_cExportImage.DisplayPreviewImageOfElement(m_cIZElmSelected, m_strPreviewImageFolder, PicPreviewElm)
                        End If
                    End If

                Else
                End If
            Catch

            End Try

        End If

        ' Lowered on every path that gets this far, including a failed id lookup.
        m_bDontUpdateDialog = False
    End Sub

#End Region

#Region "BOM"

    ''' <summary>
    ''' Rebuilds a fixed three-row grid each time: column 0 holds read-only grey labels (part
    ''' number, description, quantity), column 1 the element's values.
    ''' </summary>
    Private Sub populateBOMSection()
        Dim cGrid As DataGridView = GridBOM

        cGrid.ColumnCount = 2
        cGrid.Columns.Item(0).DefaultCellStyle.BackColor = Color.WhiteSmoke
        cGrid.Columns.Item(0).ReadOnly = True
        cGrid.ColumnHeadersVisible = False
        cGrid.RowHeadersVisible = True
        cGrid.AllowUserToOrderColumns = False
        cGrid.AllowUserToResizeColumns = False
        cGrid.AllowUserToResizeRows = False
        cGrid.AllowUserToAddRows = False
        cGrid.RowHeadersWidth = 22
        cGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        cGrid.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        cGrid.Rows.Clear()
        ' Row indices 0 to 2 are used below. Adding or reordering rows means changing every index
        ' in this method.
        cGrid.Rows.Add(3)
        cGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
        cGrid.EditMode = DataGridViewEditMode.EditOnEnter

        cGrid.Rows.Item(0).Cells(0).Value = My.Resources.SN_PARTNUMBER ' "Part Number"
        cGrid.Rows.Item(1).Cells(0).Value = My.Resources.SN_DESCRIPTION ' "Description"
        cGrid.Rows.Item(2).Cells(0).Value = My.Resources.SN_QUANTITY ' "Quantity"

        If Not (m_cIZElmSelected Is Nothing) Then
            Try


                If m_cIZElmSelected.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then

                    Dim cIZAssembly As IZAssembly = CType(m_cIZElmSelected, IZAssembly)

                    cGrid.Rows.Item(0).Cells(1).Value = cIZAssembly.BOMPartNumber
                    cGrid.Rows.Item(1).Cells(1).Value = cIZAssembly.BOMDescription
                    ' Quantity can be edited only when the element uses a user-set quantity.
                    ' Otherwise the read-only resource text for a computed quantity is shown.
                    If cIZAssembly.UseUserSetBOMQuantity Then
                        cGrid.Rows.Item(2).Cells(1).Value = cIZAssembly.UserSetBOMQuantity
                        cGrid.Rows.Item(2).Cells(1).ReadOnly = False
                    Else
                        cGrid.Rows.Item(2).Cells(1).Value = My.Resources.SN_COMPUTED
                        cGrid.Rows.Item(2).Cells(1).ReadOnly = True
                    End If

                    ' The whole grid is disabled for elements excluded from the BOM. The value
                    ' column's background below follows this state.
                    cGrid.Enabled = cIZAssembly.IncludedInBOM

                    Dim expandInBom As Boolean = False

                    Dim expansionState As Boolean = cIZAssembly.GetExpansionStateInBOM(expandInBom)
                Else
                    ' Every non-assembly is treated as a part. If the element does not support
                    ' IZPart the cast throws, the Catch leaves the value cells empty, and the grid
                    ' keeps its last enabled state.
                    Dim cIZPart As IZPart = CType(m_cIZElmSelected, IZPart)

                    cGrid.Rows.Item(0).Cells(1).Value = cIZPart.BOMPartNumber
                    cGrid.Rows.Item(1).Cells(1).Value = cIZPart.BOMDescription
                    If cIZPart.UseUserSetBOMQuantity Then
                        cGrid.Rows.Item(2).Cells(1).Value = cIZPart.UserSetBOMQuantity
                        cGrid.Rows.Item(2).Cells(1).ReadOnly = False
                    Else
                        cGrid.Rows.Item(2).Cells(1).Value = My.Resources.SN_COMPUTED
                        cGrid.Rows.Item(2).Cells(1).ReadOnly = True

                    End If

                    cGrid.Enabled = cIZPart.IncludedInBOM


                End If

                If cGrid.Enabled Then
                    cGrid.Columns(1).DefaultCellStyle.BackColor = Color.White

                Else
                    cGrid.Columns(1).DefaultCellStyle.BackColor = Color.WhiteSmoke
                End If
            Catch ex As Exception

            End Try

        End If

        cGrid.ClearSelection()
        cGrid.Refresh()

        cGrid = Nothing
    End Sub

#End Region

#Region "Populate Grids"

    ''' <summary>
    ''' Four-row grid with name, material, color and category. What is filled in depends on whether
    ''' the element is an assembly, a part or sheet-metal part, or anything else.
    ''' </summary>
    Private Sub PopulateGridElmInfo()
        Dim cGrid As DataGridView = GridElementInfo

        cGrid.ColumnCount = 2
        cGrid.Columns.Item(0).DefaultCellStyle.BackColor = Color.WhiteSmoke
        cGrid.Columns.Item(0).ReadOnly = True
        cGrid.ColumnHeadersVisible = False
        cGrid.RowHeadersVisible = True
        cGrid.AllowUserToOrderColumns = False
        cGrid.AllowUserToResizeColumns = False
        cGrid.AllowUserToResizeRows = False
        cGrid.AllowUserToAddRows = False
        cGrid.RowHeadersWidth = 22
        cGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        cGrid.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        cGrid.Rows.Clear()
        cGrid.Rows.Add(4)

        cGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
        cGrid.EditMode = DataGridViewEditMode.EditOnEnter

        cGrid.Rows.Item(0).Cells(0).Value = My.Resources.SN_PARTNAME
        cGrid.Rows.Item(1).Cells(0).Value = My.Resources.SN_MATERIALNAME
        cGrid.Rows.Item(2).Cells(0).Value = My.Resources.SN_COLOR
        cGrid.Rows.Item(3).Cells(0).Value = My.Resources.SN_CATEGORY

        If Not (m_cIZElmSelected Is Nothing) Then
            ' The name row is filled for every element type and keeps the grid's default
            ' editability.
            cGrid.Rows.Item(0).Cells(1).Value = m_cIZElmSelected.Name

            If m_cIZElmSelected.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then

                ' Assemblies show the resource text for inherit in both the material and color
                ' rows, and those cells stay editable.
                cGrid.Rows.Item(1).Cells(1).Value = My.Resources.SN_INHERIT
                cGrid.Rows.Item(1).Cells(1).ReadOnly = False


                cGrid.Rows.Item(2).Cells(1).Value = My.Resources.SN_INHERIT
                cGrid.Rows.Item(2).Cells(1).ReadOnly = False

                Try
                    ' Custom properties are looked up by the same localized resource string used
                    ' as the row label, so the property name searched for depends on the active
                    ' language.
                    Dim cIZCPMgr As IZCustomPropMgr = m_cIZElmSelected.Item(True)
                    Dim strTypeMech As String = cIZCPMgr.GetValueByName(My.Resources.SN_CATEGORY)
                    cGrid.Rows.Item(3).Cells(1).Value = strTypeMech
                    cGrid.Rows.Item(3).Cells(1).ReadOnly = True
                Catch ex As Exception
                    cGrid.Rows.Item(3).Cells(1).Value = ""
                    cGrid.Rows.Item(3).Cells(1).ReadOnly = True
                End Try
            ElseIf m_cIZElmSelected.Type = eZElementType.Z_ELEMENT_PART Or m_cIZElmSelected.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART Then


                Try

                    Dim cIZPartPrp As IZPartProperty = m_cIZElmSelected
                    Dim strMaterialname As String = ""
                    Dim bUseReference As Boolean
                    ' GetMaterialName returns the name through its first ByRef argument. The
                    ' reference flag it also returns is not used.
                    cIZPartPrp.GetMaterialName(strMaterialname, bUseReference)
                    cGrid.Rows.Item(1).Cells(1).Value = strMaterialname
                    cGrid.Rows.Item(1).Cells(1).ReadOnly = False

                Catch ex As Exception
                    cGrid.Rows.Item(1).Cells(1).Value = ""
                    cGrid.Rows.Item(1).Cells(1).ReadOnly = True
                End Try


                Try
                    Dim cIZCPMgr As IZCustomPropMgr = m_cIZElmSelected.Item(True)
                    Dim strTypeMech As String = cIZCPMgr.GetValueByName(My.Resources.SN_COLOR)

                    cGrid.Rows.Item(2).Cells(1).Value = strTypeMech
                    cGrid.Rows.Item(2).Cells(1).ReadOnly = False

                Catch ex As Exception
                    cGrid.Rows.Item(2).Cells(1).Value = ""
                    cGrid.Rows.Item(2).Cells(1).ReadOnly = True
                End Try

                Try
                    Dim cIZCPMgr As IZCustomPropMgr = m_cIZElmSelected.Item(True)
                    Dim strTypeMech As String = cIZCPMgr.GetValueByName(My.Resources.SN_CATEGORY)
                    cGrid.Rows.Item(3).Cells(1).Value = strTypeMech
                    cGrid.Rows.Item(3).Cells(1).ReadOnly = True

                Catch ex As Exception
                    cGrid.Rows.Item(3).Cells(1).Value = ""
                    cGrid.Rows.Item(3).Cells(1).ReadOnly = True
                End Try

            Else
                ' Any other element type gets empty, read-only cells for material, color and
                ' category.
                cGrid.Rows.Item(1).Cells(1).Value = ""
                cGrid.Rows.Item(1).Cells(1).ReadOnly = True
                cGrid.Rows.Item(2).Cells(1).Value = ""
                cGrid.Rows.Item(2).Cells(1).ReadOnly = True
                cGrid.Rows.Item(3).Cells(1).Value = ""
                cGrid.Rows.Item(3).Cells(1).ReadOnly = True

            End If

        End If

        cGrid.ClearSelection()
        cGrid.Refresh()

        cGrid = Nothing
    End Sub

    ''' <summary>
    ''' Replaces the scene selection with the elements of the given tree nodes. Only keys that parse
    ''' to a positive id are selected, so nodes with key 0 or a negative key are skipped.
    ''' </summary>
    Private Sub updateSelectionInScene(ByVal cSelection As Infragistics.Win.UltraWinTree.SelectedNodesCollection)
        ' Closes the dialog instead when the scene is not the active environment. Callers such as
        ' the hide and show commands then act on whatever scene selection is left.
        If Not (m_cIZBaseApp.EnvironmentMgr.ActiveEnvironment.EnvType = eZEnvType.Z_ENV_SCENE) Then   'if the scene is not active 
            Me.Close()
            Exit Sub
        End If

        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)

        Dim cDocUtility As IZSceneDocUtility = CType(cActivedoc, IZSceneDocUtility)
        Dim cSelMgr As IZSelectionMgr = cActivedoc.SelectionMgr

        ' Clearing first makes the scene selection match the tree exactly, rather than adding to
        ' it.
        cSelMgr.RemoveAllFromSelection()

        Dim cEnumerator As Infragistics.Win.UltraWinTree.NodeEnumerator

        cEnumerator = cSelection.GetEnumerator()

        Dim iKey As Long

        Do While cEnumerator.MoveNext
            Dim cNode As Infragistics.Win.UltraWinTree.UltraTreeNode = cEnumerator.Current

            Dim cIZElement As IZElement

            iKey = Val(cNode.Key)
            If iKey > 0 Then

                Try
                    cIZElement = cDocUtility.GetElementById(iKey)
                    If cIZElement IsNot Nothing Then
                        ' Each id is resolved in its own Try, so one element that cannot be found
                        ' does not stop the others.
                        cSelMgr.AddElementToSelection(cIZElement, True)
                    End If
                Catch ex As Exception
                End Try
            End If
        Loop


    End Sub

    ''' <summary>
    ''' Works on the direct children of the given node rather than the node itself, and does not
    ''' check the active environment before casting the document.
    ''' </summary>
    Private Sub updateSelectionInScene(ByVal cSelection As Infragistics.Win.UltraWinTree.UltraTreeNode)
        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)

        Dim cDocUtility As IZSceneDocUtility = CType(cActivedoc, IZSceneDocUtility)
        Dim cSelMgr As IZSelectionMgr = cActivedoc.SelectionMgr

        cSelMgr.RemoveAllFromSelection()

        Dim cEnumerator As Infragistics.Win.UltraWinTree.NodeEnumerator

        cEnumerator = cSelection.Nodes.GetEnumerator()

        Dim iKey As Long

        Do While cEnumerator.MoveNext
            Dim cNode As Infragistics.Win.UltraWinTree.UltraTreeNode = cEnumerator.Current

            Dim cIZElement As IZElement

            iKey = Val(cNode.Key)
            If iKey > 0 Then

                Try
                    cIZElement = cDocUtility.GetElementById(iKey)
                    If cIZElement IsNot Nothing Then
                        cSelMgr.AddElementToSelection(cIZElement, True)
                    End If
                Catch ex As Exception
                End Try
            End If
        Loop


    End Sub

    ''' <summary>
    ''' Moves the grids aside for the preview picture or widens them again. For example, with a
    ''' 600-pixel panel and a 200-pixel preview, the grids become 393 wide and the preview starts at
    ''' x 396; when hidden, the grids become 595.
    ''' </summary>
    Private Sub ToggleElmPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleElmPreview.CheckedChanged
        If ToggleElmPreview.Checked Then
            PicPreviewElm.Visible = True

            GridBOM.Width = SplitContainerMain.Panel2.Width - PicPreviewElm.Width - 7
            GridElementInfo.Width = GridBOM.Width
            PicPreviewElm.Left = SplitContainerMain.Panel2.Width - PicPreviewElm.Width - 4


            ' Draws the preview right away when an element is shown, since UpdateDialogBySelection
            ' skipped it while the toggle was off.
            If Not m_cIZElmSelected Is Nothing Then
                If m_cExportImage Is Nothing Then
                    m_cExportImage = New ExportImage(m_cIZBaseApp)
                End If

                m_cExportImage.DisplayPreviewImageOfElement(m_cIZElmSelected, m_strPreviewImageFolder, PicPreviewElm)
            End If
        Else
            PicPreviewElm.Visible = False
            GridBOM.Width = SplitContainerMain.Panel2.Width - 5
            GridElementInfo.Width = GridBOM.Width
        End If
    End Sub

#End Region

#Region "Revision Tab"
    ''' <summary>
    ''' Clears and rebuilds the revision tabs from the revision manager's current element. The tab
    ''' strip and the revision export stay hidden or disabled when there are no revisions.
    ''' </summary>
    Private Sub PopulateRevisionData()
        Dim cListRevisions As List(Of IPRORevisionMgr.Revision)

        Try
            TabRevision.Visible = False
            TabRevision.SelectedTab = Nothing
            TabRevision.Tabs.Clear()
            tsExportRevToExcel.Enabled = False

        Catch ex As Exception

        End Try

        cListRevisions = m_cIPRORevision.GetRevisions

        If Not (cListRevisions Is Nothing) Then

            If cListRevisions.Count > 0 Then
                ' GetTabOrder True lists revisions from the last list entry to the first; False
                ' keeps list order. ExportRevisionToSheet uses the same rule, so sheet rows follow
                ' the tab order.
                If m_cIPRORevision.GetTabOrder() Then
                    For i As Integer = cListRevisions.Count - 1 To 0 Step -1
                        Dim iRevision As IPRORevisionMgr.Revision = cListRevisions.Item(i)
                        ' Each tab's key is always the revision's KeyIndex. In ZeroBased mode the
                        ' caption is the revision name; otherwise it is the number after
                        ' "Revision_", so "Revision_3" shows as 3.
                        If m_cIPRORevision.GetCountIndexMode = RevisionIndex.ZeroBased Then
                            TabRevision.Tabs.Add(iRevision.KeyIndex, iRevision.Name)
                        Else
                            Dim iIndex As Integer = Val(iRevision.KeyIndex.Replace("Revision_", ""))

                            TabRevision.Tabs.Add(iRevision.KeyIndex, iIndex)
                        End If
                    Next
                Else
                    For i As Integer = 0 To cListRevisions.Count - 1
                        Dim iRevision As IPRORevisionMgr.Revision = cListRevisions.Item(i)
                        If m_cIPRORevision.GetCountIndexMode = RevisionIndex.ZeroBased Then
                            TabRevision.Tabs.Add(iRevision.KeyIndex, iRevision.Name)
                        Else
                            Dim iIndex As Integer = Val(iRevision.KeyIndex.Replace("Revision_", ""))
                            TabRevision.Tabs.Add(iRevision.KeyIndex, iIndex)
                        End If

                    Next
                End If
                TabRevision.Visible = True
                TabRevision.Refresh()


                tsExportRevToExcel.Enabled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Fills the detail fields from the revision whose KeyIndex matches the tab key. Errors,
    ''' including a missing tab while the tabs are being cleared, are ignored.
    ''' </summary>
    Private Sub TabRevision_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabRevision.SelectedTabChanged
        Try
            Dim strKey As String = e.Tab.Key
            If strKey <> "" Then
                Dim cRevision As IPRORevisionMgr.Revision = m_cIPRORevision.GetRevision(strKey)

                If Not cRevision Is Nothing Then
                    If m_cIPRORevision.GetCountIndexMode = RevisionIndex.ZeroBased Then
                        txtRevision.Text = cRevision.Name
                    Else
                        ' Same caption rule as the tabs: "Revision_7" shows as 7 when not
                        ' ZeroBased.
                        txtRevision.Text = Val(cRevision.KeyIndex.Replace("Revision_", ""))
                    End If

                    ' The stored validity time is converted to local time and shown as a short
                    ' date.
                    txtDate.Text = cRevision.Validity.ToLocalTime.ToShortDateString
                    txtUser.Text = cRevision.User
                    txtRevDescr.Text = cRevision.ShortDescr
                    txtNote.Text = cRevision.LongDescr
                    ' The revision's stored picture is rebuilt from its byte array for display.
                    PicPreview.Image = Utils.ConvertByteArrayToImage(cRevision.ByteImage)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripRevision_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripRevision.DoubleClick
        ' Shift plus double-click on the revision toolbar shows the edit and remove buttons. The
        ' remove handlers hide them again once no revisions are left.
        If My.Computer.Keyboard.ShiftKeyDown Then
            ' show the hidden buttons
            tsEditRevision.Visible = True
            tsRemoveAllRevisions.Visible = True
            tsRemoveRevision.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' After a revision is added, the tabs are rebuilt and the tree nodes of the element's linked
    ''' elements get the revision icon.
    ''' </summary>
    Private Sub tsAddNewRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsAddNewRevision.Click
        Dim bReturn As Boolean = m_cIPRORevision.AddNewRevision

        If bReturn Then
            PopulateRevisionData()
            AddRevisionImageToNode()
        End If
    End Sub

    ''' <summary>
    ''' Adds the revision icon to the tree node of each internally linked element of the selected
    ''' element that is currently loaded. The "Revision" tag is how IsRevisionImageInTheNode and
    ''' RemoveRevisionImageToNode recognise the icon later.
    ''' </summary>
    Private Sub AddRevisionImageToNode()
        Try
            Dim cISMSceneElement As IZSceneElement = CType(m_cIZElmSelected, IZSceneElement)

            Dim iaLinkedElm = cISMSceneElement.GetInternallyLinkedElements()

            For idyn As Integer = 0 To iaLinkedElm.length - 1
                Dim cLinkedElm As IZElement = iaLinkedElm(idyn)
                Dim cNodeElm As Infragistics.Win.UltraWinTree.UltraTreeNode = TreeScene.GetNodeByKey(cLinkedElm.Id.ToString)

                If Not cNodeElm Is Nothing Then
                    ' Checking first keeps repeated additions from stacking several revision icons
                    ' on one node.
                    If Not IsRevisionImageInTheNode(cNodeElm) Then
                        Dim i As Image = ImageListIcons.Images(39)
                        i.Tag = "Revision"
                        cNodeElm.LeftImages.Add(i)
                    End If
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes every image tagged "Revision" from the nodes of the selected element's linked
    ''' elements that are in the tree.
    ''' </summary>
    Private Sub RemoveRevisionImageToNode()
        Try
            Dim cISMSceneElement As IZSceneElement = CType(m_cIZElmSelected, IZSceneElement)

            Dim iaLinkedElm = cISMSceneElement.GetInternallyLinkedElements()

            For idyn As Integer = 0 To iaLinkedElm.length - 1
                Dim cLinkedElm As IZElement = iaLinkedElm(idyn)
                Dim cNodeElm As Infragistics.Win.UltraWinTree.UltraTreeNode = TreeScene.GetNodeByKey(cLinkedElm.Id.ToString)

                If Not cNodeElm Is Nothing Then
                    ' Goes backwards so that removing an image does not move the ones not yet
                    ' checked.
                    For i = cNodeElm.LeftImages.Count - 1 To 0 Step -1
                        Dim iImage As Image = cNodeElm.LeftImages.Item(i)
                        If iImage.Tag = "Revision" Then
                            cNodeElm.LeftImages.Remove(iImage)
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True when any left image of the node carries the "Revision" tag. Untagged images do not
    ''' match.
    ''' </summary>
    Private Function IsRevisionImageInTheNode(ByVal cNode As Infragistics.Win.UltraWinTree.UltraTreeNode) As Boolean
        Dim bReturn As Boolean = False

        If cNode.LeftImages.Count > 0 Then
            For i = 0 To cNode.LeftImages.Count - 1
                Dim iImage As Image = cNode.LeftImages.Item(i)
                If iImage.Tag = "Revision" Then
                    bReturn = True
                    Exit For
                End If
            Next
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Edits the revision on the selected tab. The tab with the same key is selected again
    ''' afterwards because PopulateRevisionData clears the selection. With no tab selected, reading
    ''' its key throws and nothing happens.
    ''' </summary>
    Private Sub tsEditRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsEditRevision.Click
        Dim strKey As String

        Try

            strKey = TabRevision.SelectedTab.Key

            If strKey <> "" Then
                If m_cIPRORevision.EditRevision(strKey) Then
                    PopulateRevisionData()
                End If
            End If

            Try
                TabRevision.SelectedTab = TabRevision.Tabs.Item(strKey)
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Index and key are read before the tab is removed, because both are needed afterwards to pick
    ''' the next tab.
    ''' </summary>
    Private Sub tsRemoveRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRemoveRevision.Click
        Dim iIndex As Integer
        Dim strKey As String
        Try
            iIndex = TabRevision.SelectedTab.Index
            strKey = TabRevision.SelectedTab.Key

            If strKey <> "" Then
                If m_cIPRORevision.RemoveRevision(strKey) Then
                    Try
                        TabRevision.SelectedTab = Nothing

                        TabRevision.Tabs.RemoveAt(iIndex)

                        ' Selects the tab that moved into the removed one's place, or the one
                        ' before it. For example, removing index 2 of three tabs leaves two, so
                        ' index 1 is selected; removing the only tab makes Item(-1) throw, which
                        ' is ignored.
                        If iIndex <= TabRevision.Tabs.Count - 1 Then
                            TabRevision.Tabs.Item(iIndex).Selected = True
                        Else
                            TabRevision.Tabs.Item(iIndex - 1).Selected = True
                        End If
                    Catch ex As Exception
                    End Try

                    ' Once the last revision is gone, the element's revision data and the tree
                    ' icons are cleared and the hidden buttons hidden again, leaving the same
                    ' state as before the first revision.
                    If m_cIPRORevision.CountRevisions = 0 Then
                        TabRevision.Tabs.Clear()
                        m_cIPRORevision.RemoveAllRevision(False)
                        RemoveRevisionImageToNode()

                        TabRevision.Visible = False
                        tsExportRevToExcel.Enabled = False
                        tsEditRevision.Visible = False
                        tsRemoveAllRevisions.Visible = False
                        tsRemoveRevision.Visible = False

                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears all revisions of the selected element; on success the tabs are rebuilt (now empty)
    ''' and the tree icons and hidden buttons removed.
    ''' </summary>
    Private Sub tsRemoveAllRevisions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRemoveAllRevisions.Click
        If m_cIPRORevision.RemoveAllRevision(True) Then
            PopulateRevisionData()
            RemoveRevisionImageToNode()

            tsEditRevision.Visible = False
            tsRemoveAllRevisions.Visible = False
            tsRemoveRevision.Visible = False
        End If
    End Sub

#End Region

#Region "Excel Export"

    ''' <summary>
    ''' Shows licence information from "IronPROXT.lic" in the application folder with the title and
    ''' a "Major.Minor.Revision" version string. The application object is taken from the revision
    ''' manager's current element.
    ''' </summary>
    Private Sub tsInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsInfo.Click
        Dim iplicdialog = New IPROMain.IPROLic(m_cIPRORevision.Element.Application)
        iplicdialog.showInformations(Utils.GetAppFolder() & "\IronPROXT.lic", My.Application.Info.Title, My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
        iplicdialog = Nothing
    End Sub

    Private Sub tsBtnBOMOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsBtnBOMOptions.Click
        Dim Preferences As New dlgSettings

        ' Tabs are rebuilt on OK because their order and captions come from GetTabOrder and
        ' GetCountIndexMode on every rebuild.
        If Preferences.ShowDialog = Windows.Forms.DialogResult.OK Then
            PopulateRevisionData()
        End If

    End Sub

    Private Sub tsExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportToExcel.Click

        Dim cIZelmTop As IZElement = Nothing
        Try
            Dim strFileName As String = ""

            ' With nothing selected the export covers the whole document from its top element, and
            ' the file name is the document name with ".ics" turned into ".xlsx".
            If m_cIZElmSelected Is Nothing Then
                Dim cIZSceneDoc As IZSceneDoc = m_cIZBaseApp.ActiveDoc

                cIZelmTop = cIZSceneDoc.GetTopElement
                strFileName = m_cIZBaseApp.ActiveDoc.Name.Replace(".ics", ".xlsx")
            Else
                cIZelmTop = m_cIZElmSelected
                strFileName = m_cIZElmSelected.Name
                ' Removes every character that is not allowed in a file name; for example
                ' "Frame:A/1" becomes "FrameA1".
                Dim chrFile() As Char = Path.GetInvalidFileNameChars()
                For i = 0 To chrFile.Length - 1
                    strFileName = strFileName.Replace(chrFile(i), "")
                Next
            End If

            ' Returns an empty string when the user cancels the dialog.
            Dim strFileNameSelect As String = SelectFileExcelToSave(strFileName)

            ' The workbook format follows the chosen extension: ".xls" selects the 97-2003 format,
            ' any other extension the 2007 format.
            Dim localWorkbookFormat As WorkbookFormat = WorkbookFormat.Excel2007
            If Path.GetExtension(strFileNameSelect) = ".xls" Then
                localWorkbookFormat = WorkbookFormat.Excel97To2003
            End If


            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'Creating the excelsheet
            Dim cWorkbook As Workbook = New Workbook(localWorkbookFormat)

            ' The selected element, all its descendants and no duplicate linked copies, each
            ' getting a sheet only if it has revisions.
            Dim cListElements As ArrayList = GetAllAssemblyElements(cIZelmTop)
            For i = 0 To cListElements.Count - 1
                Dim cIZElm As IZElement = cListElements.Item(i)
                'Create a Worksheet of element 
                ExportRevisionToSheet(cWorkbook, cIZElm)
            Next
            cListElements.Clear()

            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' Nothing is saved when no element had revisions. The saved file is then opened
            ' through its shell association, and an error message is shown if that fails.
            If cWorkbook.Worksheets.Count > 0 Then
                cWorkbook.Save(strFileNameSelect)

                'open file
                Try
                    System.Diagnostics.Process.Start(strFileNameSelect)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error Starting MSExcel:" & vbCrLf & ex.Message, "IPRORevisionManager", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Exports only the selected element's revisions, suggesting a file named after the element in
    ''' the folder of the active document.
    ''' </summary>
    Private Sub tsExportRevToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportRevToExcel.Click
        Try

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim strFileName As String = m_cIZElmSelected.Name
            Dim chrFile() As Char = Path.GetInvalidFileNameChars()

            For i = 0 To chrFile.Length - 1
                strFileName = strFileName.Replace(chrFile(i), "")
            Next

            ' Builds the suggested full path: document folder, element name without invalid
            ' characters, and ".xlsx".
            strFileName = Path.GetDirectoryName(m_cIZBaseApp.ActiveDoc.Name) & "\" & strFileName & ".xlsx"
            Dim strFileNameSelect As String = SelectFileExcelToSave(strFileName)

            Dim localWorkbookFormat As WorkbookFormat = WorkbookFormat.Excel2007
            If Path.GetExtension(strFileNameSelect) = ".xls" Then
                localWorkbookFormat = WorkbookFormat.Excel97To2003
            End If

            Dim cWorkbook As Workbook = New Workbook(localWorkbookFormat)


            ' Adds at most one sheet, and none when the element has no revisions.
            ExportRevisionToSheet(cWorkbook, m_cIZElmSelected)


            If cWorkbook.Worksheets.Count > 0 Then
                cWorkbook.Save(strFileNameSelect)

                'open file
                Try
                    System.Diagnostics.Process.Start(strFileNameSelect)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error Starting MSExcel:" & vbCrLf & ex.Message, "IPRORevisionManager", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End Try
            End If

            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes one worksheet for an element, with a header row and one row per revision, plus an
    ''' optional picture per row when GetExportImage is set. Elements without revisions add no
    ''' sheet.
    ''' </summary>
    Private Sub ExportRevisionToSheet(ByVal cWorkbook As Workbook, ByVal cIZelement As IZElement)
        Dim cExportImage As ExportImage = New ExportImage(m_cIZBaseApp)

        ' Repoints m_cIPRORevision to this element for the export; the selected element is set
        ' again at the end.
        m_cIPRORevision.SetElement(cIZelement)

        Dim cListRevisions As List(Of IPRORevisionMgr.Revision) = m_cIPRORevision.GetRevisions

        If Not (cListRevisions Is Nothing) Then
            If cListRevisions.Count > 0 Then

                Try
                    ' Strips characters that Excel does not allow in sheet names: [ ] ? * : \ /
                    ' and the double quote.
                    Dim strName As String = cIZelement.Name
                    strName = strName.Replace("[", "")
                    strName = strName.Replace("]", "")
                    strName = strName.Replace("?", "")
                    strName = strName.Replace("*", "")
                    strName = strName.Replace(":", "")
                    strName = strName.Replace("\", "")
                    strName = strName.Replace("/", "")
                    strName = strName.Replace("""", "")

                    'Limit name to 31 characters for Excel
                    If strName.Length > 31 Then
                        ' Names longer than 31 characters are cut to their first 30; a
                        ' 40-character name becomes 30 characters.
                        strName = strName.Substring(0, 30)
                    End If

                    ' Any failure from here on, such as a rejected sheet name, is caught below and
                    ' this element gets no further rows.
                    Dim cWorksheet As Worksheet = cWorkbook.Worksheets.Add(strName)

                    Dim iRow As Integer = 0

                    ' Row 0 holds localized column headers; revisions start at row 1, in columns 0
                    ' to 4.
                    cWorksheet.Rows.Item(iRow).Cells(0).Value = My.Resources.REV_REVNAME
                    cWorksheet.Rows.Item(iRow).Cells(1).Value = My.Resources.REV_REVDATE
                    cWorksheet.Rows.Item(iRow).Cells(2).Value = My.Resources.REV_REVUSER
                    cWorksheet.Rows.Item(iRow).Cells(3).Value = My.Resources.REV_REVSDESCR
                    cWorksheet.Rows.Item(iRow).Cells(4).Value = My.Resources.REV_REVNOTE
                    Dim cRevision As IPRORevisionMgr.Revision
                    iRow = iRow + 1
                    ' Row order matches the tabs: list order when GetTabOrder is False, reversed
                    ' when it is True. The two loops differ only in their direction.
                    If Not m_cIPRORevision.GetTabOrder Then
                        For i = 0 To cListRevisions.Count - 1
                            cRevision = cListRevisions.Item(i)
                            If m_cIPRORevision.GetCountIndexMode = RevisionIndex.ZeroBased Then
                                cWorksheet.Rows.Item(iRow).Cells(0).Value = cRevision.Name
                            Else
                                ' Non-ZeroBased mode writes the number from KeyIndex as text;
                                ' "Revision_12" becomes "12".
                                cWorksheet.Rows.Item(iRow).Cells(0).Value = Val(cRevision.KeyIndex.Replace("Revision_", "")).ToString
                            End If

                            cWorksheet.Rows.Item(iRow).Cells(1).Value = cRevision.Validity.ToLocalTime.ToShortDateString
                            cWorksheet.Rows.Item(iRow).Cells(2).Value = cRevision.User
                            cWorksheet.Rows.Item(iRow).Cells(3).Value = cRevision.ShortDescr
                            cWorksheet.Rows.Item(iRow).Cells(4).Value = cRevision.LongDescr

                            If m_cIPRORevision.GetExportImage Then
                                Try

                                    'resize width and height
                                    cWorksheet.Columns.Item(5).Width = 4500
                                    ' Column 5 and this row are enlarged so the picture placed in
                                    ' that cell is visible.
                                    cWorksheet.Rows.Item(iRow).Height = 1500

                                    Dim strFolder As String = My.Computer.FileSystem.SpecialDirectories.Temp
                                    Dim strfoto As String = strFolder & "\" & Path.GetRandomFileName & ".jpg"

                                    Dim cPicture As Image

                                    ' The picture goes through a JPEG file in the temp folder,
                                    ' which is deleted at once, and is read back from memory. The
                                    ' image embedded in the sheet is therefore JPEG-encoded.
                                    cPicture = Utils.ConvertByteArrayToImage(cRevision.ByteImage)

                                    SaveImage(strfoto, cPicture)

                                    ' The bytes are copied into a MemoryStream that stays open, as
                                    ' Image.FromStream needs its stream for the image's lifetime;
                                    ' this lets the temp file be deleted right away.
                                    Dim cFST As MemoryStream = New MemoryStream(File.ReadAllBytes(strfoto))
                                    File.Delete(strfoto)
                                    Dim cImage As Image = Drawing.Image.FromStream(cFST)


                                    Dim cExcelImage As WorksheetImage = New WorksheetImage(cImage)
                                    Dim cSheetCellFrom As WorksheetCell = cWorksheet.Rows.Item(iRow).Cells(5)
                                    Dim cSheetCellTo As WorksheetCell = cWorksheet.Rows.Item(iRow).Cells(5)
                                    ' Both corners are anchored to the same column-5 cell of this
                                    ' row, from position (0,0) to (100,100), so the picture is
                                    ' bound to that one cell.
                                    cExcelImage.TopLeftCornerCell = cSheetCellFrom
                                    cExcelImage.TopLeftCornerPosition = New PointF(0.0F, 0.0F)
                                    cExcelImage.BottomRightCornerCell = cSheetCellTo
                                    cExcelImage.BottomRightCornerPosition = New PointF(100.0F, 100.0F)
                                    cWorksheet.Shapes.Add(cExcelImage)

                                Catch ex As Exception

                                End Try

                            End If

                            iRow = iRow + 1
                        Next
                    Else
                        ' Same row layout as the loop above, walking the list from the last entry
                        ' to the first.
                        For i = cListRevisions.Count - 1 To 0 Step -1
                            cRevision = cListRevisions.Item(i)
                            If m_cIPRORevision.GetCountIndexMode = RevisionIndex.ZeroBased Then
                                cWorksheet.Rows.Item(iRow).Cells(0).Value = cRevision.Name
                            Else
                                cWorksheet.Rows.Item(iRow).Cells(0).Value = Val(cRevision.KeyIndex.Replace("Revision_", "")).ToString
                            End If

                            cWorksheet.Rows.Item(iRow).Cells(1).Value = cRevision.Validity.ToLocalTime.ToShortDateString
                            cWorksheet.Rows.Item(iRow).Cells(2).Value = cRevision.User
                            cWorksheet.Rows.Item(iRow).Cells(3).Value = cRevision.ShortDescr
                            cWorksheet.Rows.Item(iRow).Cells(4).Value = cRevision.LongDescr

                            If m_cIPRORevision.GetExportImage Then
                                Try

                                    'resize width and height
                                    cWorksheet.Columns.Item(5).Width = 4500
                                    cWorksheet.Rows.Item(iRow).Height = 1500

                                    Dim strFolder As String = My.Computer.FileSystem.SpecialDirectories.Temp
                                    Dim strfoto As String = strFolder & "\" & Path.GetRandomFileName & ".jpg"

                                    Dim cPicture As Image

                                    cPicture = Utils.ConvertByteArrayToImage(cRevision.ByteImage)

                                    SaveImage(strfoto, cPicture)

                                    Dim cFST As MemoryStream = New MemoryStream(File.ReadAllBytes(strfoto))
                                    File.Delete(strfoto)
                                    Dim cImage As Image = Drawing.Image.FromStream(cFST)


                                    Dim cExcelImage As WorksheetImage = New WorksheetImage(cImage)
                                    Dim cSheetCellFrom As WorksheetCell = cWorksheet.Rows.Item(iRow).Cells(5)
                                    Dim cSheetCellTo As WorksheetCell = cWorksheet.Rows.Item(iRow).Cells(5)
                                    cExcelImage.TopLeftCornerCell = cSheetCellFrom
                                    cExcelImage.TopLeftCornerPosition = New PointF(0.0F, 0.0F)
                                    cExcelImage.BottomRightCornerCell = cSheetCellTo
                                    cExcelImage.BottomRightCornerPosition = New PointF(100.0F, 100.0F)
                                    cWorksheet.Shapes.Add(cExcelImage)

                                Catch ex As Exception

                                End Try

                            End If

                            iRow = iRow + 1
                        Next
                    End If


                Catch ex As Exception

                End Try

            End If
        End If

        ' Points the manager back at the displayed element. When nothing is selected it stays on
        ' the last element exported.
        If Not (m_cIZElmSelected Is Nothing) Then
            m_cIPRORevision.SetElement(m_cIZElmSelected)
        End If
    End Sub

    ''' <summary>
    ''' Opens the save dialog on the suggested name and its folder. The result is the chosen path,
    ''' or an empty string when cancelled.
    ''' </summary>
    Private Function SelectFileExcelToSave(ByVal strSuggestedFile As String) As String
        Dim file As New Windows.Forms.SaveFileDialog
        file.FileName = strSuggestedFile
        If strSuggestedFile <> "" Then
            file.RestoreDirectory = False
            file.InitialDirectory = Path.GetDirectoryName(strSuggestedFile)
        Else
            file.RestoreDirectory = True
        End If
        file.Title = "Revision manager - Select XLSX file to save"
        file.Filter = "All Excel Files (*.xls; *.xlsx)|*.xls;*.xlsx|Excel 97-2003 Files(*.xls)|*.xls|Excel 2007-2010 Files(*.xlsx)|*.xlsx"
        If file.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return file.FileName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Draws the image unscaled onto a new bitmap of the same size and saves that bitmap as JPEG,
    ''' so the source's own pixel format does not reach the encoder.
    ''' </summary>
    Private Sub SaveImage(ByVal filename As String, ByVal image As System.Drawing.Image)

        Dim FileSaved As Boolean = False

        Dim BM As New System.Drawing.Bitmap(image.Width, image.Height)
        Dim GR As System.Drawing.Graphics = Graphics.FromImage(BM)
        GR.DrawImageUnscaled(image, System.Drawing.Point.Empty)
        GR.Dispose()
        BM.Save(filename, ImageFormat.Jpeg)
        BM.Dispose()

    End Sub

    ''' <summary>
    ''' Flattens the element tree in pre-order and then removes linked duplicates. For assembly A
    ''' holding part P1 and subassembly S with part P2, the list is [A, P1, S, P2] before
    ''' RemoveLinkedFromList.
    ''' </summary>
    Private Function GetAllAssemblyElements(ByVal cIZParent As IZElement) As ArrayList
        Dim cList As New ArrayList


        If Not (cIZParent Is Nothing) Then
            cList.Add(cIZParent)
            GetElementsFromAssembly(cIZParent, cList)
        End If

        'remove element linked
        RemoveLinkedFromList(cList)

        Return cList
    End Function

    ''' <summary>
    ''' Adds each child in order and recurses into child assemblies right after adding them, so each
    ''' subassembly is followed by its contents.
    ''' </summary>
    Private Sub GetElementsFromAssembly(ByVal cIZParent As IZElement, ByVal cList As ArrayList)
        Dim cIZElm As IZElement

        cIZElm = cIZParent.GetFirstChild()

        Do While Not (cIZElm Is Nothing)
            If Not (cIZElm Is Nothing) Then
                cList.Add(cIZElm)
                If cIZElm.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                    GetElementsFromAssembly(cIZElm, cList)
                End If
            End If

            cIZElm = cIZParent.GetNextChild()
        Loop
    End Sub

    ''' <summary>
    ''' For each element still in the list, the entries at index 1 onward of its internally linked
    ''' elements are removed from the list by id. Index 0 of the linked array is never removed this
    ''' way.
    ''' </summary>
    Private Sub RemoveLinkedFromList(ByRef cList As ArrayList)
        For i = 0 To cList.Count - 1

            Dim cIZElement As IZElement = cList.Item(i)
            Try
                Dim cIZSceneElement As IZSceneElement = CType(cIZElement, IZSceneElement)
                Dim iaLinkedElm = cIZSceneElement.GetInternallyLinkedElements()
                If iaLinkedElm.length > 1 Then

                    For j As Integer = 1 To iaLinkedElm.length - 1
                        Dim cLinkedElm As IZElement = iaLinkedElm(j)

                        Try
                            Dim idLink As Integer = cLinkedElm.Id
                            RemoveElementFormList(cList, idLink)
                        Catch ex As Exception
                        End Try
                    Next
                End If


                ' The For bound was fixed when the loop began, so this check ends the loop once i
                ' reaches the last index of the list as it is after removals.
                If i < cList.Count - 1 Then
                Else
                    Exit For
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Scans from the end and removes only the first match found, that is, the last entry with the
    ''' given id.
    ''' </summary>
    Private Sub RemoveElementFormList(ByRef cList As ArrayList, ByVal iID As Integer)
        For i = cList.Count - 1 To 0 Step -1
            Dim cIZElement As IZElement = cList.Item(i)
            Try

                If cIZElement.Id = iID Then
                    cList.RemoveAt(i)
                    Exit For
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Zooms the camera onto the shown element; with nothing shown the button does nothing.
    ''' </summary>
    Private Sub ZoomOnSelectedItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnZoomOnElement.Click
        If Not (m_cIZElmSelected Is Nothing) Then
            ZoomOnElement(m_cIZElmSelected)
        End If
    End Sub

    ''' <summary>
    ''' Aims the active camera at the element's bounding box from one of six directions chosen by
    ''' m_iCameraDirection, then advances that counter. Nothing happens when the bounding box cannot
    ''' be computed.
    ''' </summary>
    Private Sub ZoomOnElement(ByVal cIZElement As IZElement)
        Dim cElmBoundingBox = New IPROElementBoundingBox(cIZElement)

        If cElmBoundingBox.CalculateBoundingBox(True) Then
            Dim cIZDoc As IZSceneDoc

            cIZDoc = m_cIZBaseApp.ActiveDoc

            ' The current position, center of interest, field of view and up vector are read
            ' first; the field of view is written back unchanged.
            Dim PositionLast = cIZDoc.CameraMgr.ActiveCamera.Position
            Dim CenterOfInterestLast = cIZDoc.CameraMgr.ActiveCamera.CenterOfInterest

            Dim fovLast = cIZDoc.CameraMgr.ActiveCamera.FieldOfView
            Dim upLast = cIZDoc.CameraMgr.ActiveCamera.Up


            Dim cVectorCenterBoundingBox As New ICAOCommon.ICVector4d
            ' Box center is the midpoint of the two corners. For corners (0,0,0) and (10,20,30) it
            ' is (5,10,15).
            cVectorCenterBoundingBox.SetPosition((cElmBoundingBox.BoundPoint1.X + cElmBoundingBox.BoundPoint2.X) / 2, (cElmBoundingBox.BoundPoint1.Y + cElmBoundingBox.BoundPoint2.Y) / 2, (cElmBoundingBox.BoundPoint1.Z + cElmBoundingBox.BoundPoint2.Z) / 2)

            ' Length of the box diagonal. For the corners above it is the square root of 1400,
            ' about 37.4.
            Dim iDistance As Double = GetPointDistance(cElmBoundingBox.BoundPoint1, cElmBoundingBox.BoundPoint2)

            Dim iCount As Integer = 0

            Dim cVectorUP As New ICAOCommon.ICVector4d
            Dim cVectorViewDirection As New ICAOCommon.ICVector4d

            ' In each case the two vectors are built from box corner coordinates that differ in
            ' only one axis; for example, case 0 differs in Z for cVectorUP and in X for
            ' cVectorViewDirection. A box with no extent along that axis gives a zero vector.
            Select Case m_iCameraDirection
                Case 0
                    cVectorUP.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint2.Z)
                    cVectorUP.Normalize()
                    cVectorViewDirection.SetPositionFromPoints(cElmBoundingBox.BoundPoint2.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint1.Z)
                    cVectorViewDirection.Normalize()
                Case 1
                    cVectorUP.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint2.Z)
                    cVectorUP.Normalize()
                    cVectorViewDirection.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint2.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint1.Z)
                    cVectorViewDirection.Normalize()
                Case 2
                    cVectorUP.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint2.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint1.Z)
                    cVectorUP.Normalize()
                    cVectorViewDirection.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint2.Z)
                    cVectorViewDirection.Normalize()
                Case 3
                    cVectorUP.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint2.Z, cElmBoundingBox.BoundPoint1.Z)
                    cVectorUP.Normalize()
                    cVectorViewDirection.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint2.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint1.Z)
                    cVectorViewDirection.Normalize()
                Case 4
                    cVectorUP.SetPositionFromPoints(cElmBoundingBox.BoundPoint2.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint1.Z)
                    cVectorUP.Normalize()
                    cVectorViewDirection.SetPositionFromPoints(cElmBoundingBox.BoundPoint2.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint1.Z)
                    cVectorViewDirection.Normalize()
                Case 5
                    cVectorUP.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint2.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint1.Z)
                    cVectorUP.Normalize()
                    cVectorViewDirection.SetPositionFromPoints(cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.X, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Y, cElmBoundingBox.BoundPoint1.Z, cElmBoundingBox.BoundPoint2.Z)
                    cVectorViewDirection.Normalize()
            End Select

            Dim cVectorFrom As New ICAOCommon.ICVector4d
            cVectorFrom.SetPositionFromPoints(CenterOfInterestLast(0), PositionLast(0), CenterOfInterestLast(1), PositionLast(1), CenterOfInterestLast(2), PositionLast(2))

            Dim cVectorCenterOfIntereset As New ICAOCommon.ICVector4d
            cVectorCenterOfIntereset.SetPosition(cVectorCenterBoundingBox.X, cVectorCenterBoundingBox.Y, cVectorCenterBoundingBox.Z)


            ' The vector named cVectorUP sets where the camera stands: the center moved along it
            ' by five diagonals, about 187 for the example box.
            cVectorCenterOfIntereset.MoveAlongVector(cVectorUP, iDistance * 5)

            Dim cUnits = New IPROUnits(cIZElement)

            ' Box coordinates are converted from page units to system length units before they are
            ' given to the camera.
            PositionLast(0) = cUnits.ConvertUnits(Nothing, cVectorCenterOfIntereset.X, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
            PositionLast(1) = cUnits.ConvertUnits(Nothing, cVectorCenterOfIntereset.Y, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
            PositionLast(2) = cUnits.ConvertUnits(Nothing, cVectorCenterOfIntereset.Z, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)

            CenterOfInterestLast(0) = cUnits.ConvertUnits(Nothing, cVectorCenterBoundingBox.X, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
            CenterOfInterestLast(1) = cUnits.ConvertUnits(Nothing, cVectorCenterBoundingBox.Y, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
            CenterOfInterestLast(2) = cUnits.ConvertUnits(Nothing, cVectorCenterBoundingBox.Z, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)

            ' The vector named cVectorViewDirection becomes the camera's Up. A zero-length one,
            ' from a box that is flat along that axis, keeps the previous Up.
            If cVectorViewDirection.Length > 0 Then
                upLast(0) = cVectorViewDirection.X
                upLast(1) = cVectorViewDirection.Y
                upLast(2) = cVectorViewDirection.Z
            End If


            ' set the camera to focus on the bounding box
            cIZDoc.CameraMgr.ActiveCamera.Position = PositionLast
            cIZDoc.CameraMgr.ActiveCamera.CenterOfInterest = CenterOfInterestLast
            cIZDoc.CameraMgr.ActiveCamera.FieldOfView = fovLast
            cIZDoc.CameraMgr.ActiveCamera.Up = upLast


            ' Redraws so the new camera takes effect at once.
            cIZDoc.Redraw()

            ' After case 5 the counter returns to 0, so six clicks go through every direction.
            m_iCameraDirection += 1
            If m_iCameraDirection > 5 Then
                m_iCameraDirection = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Straight-line distance between two points; (0,0,0) and (3,4,0) give 5.
    ''' </summary>
    Private Function GetPointDistance(ByVal cVec1 As ICAOCommon.ICVector4d, ByVal cVec2 As ICAOCommon.ICVector4d) As Double
        Dim x As Double = cVec1.X - cVec2.X
        Dim y As Double = cVec1.Y - cVec2.Y
        Dim z As Double = cVec1.Z - cVec2.Z

        Dim dblDist As Double = System.Math.Sqrt((x ^ 2) + (y ^ 2) + (z ^ 2))

        Return dblDist
    End Function

#End Region

#Region "Hide/Show in Scene"
    ''' <summary>
    ''' Copies the tree selection into the scene first, so the hide command acts on what is chosen
    ''' in the tree.
    ''' </summary>
    Private Sub tsMenuHideSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuHideSelected.Click
        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)
        Dim cSelectionMgr As IZSelectionMgr = cActivedoc.SelectionMgr

        SelectNodesInScene()

        cSelectionMgr.HideSelectedElements()

    End Sub

    ''' <summary>
    ''' Hides everything except the tree-selected elements and their ancestor assemblies. The scene
    ''' selection is made of all top-level elements, each ancestor assembly is replaced by its other
    ''' children, that set is hidden, and the chosen elements are then selected and unhidden.
    ''' </summary>
    Private Sub tsMenuHideUnselected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuHideUnselected.Click
        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)
        Dim cSelectionMgr As IZSelectionMgr = cActivedoc.SelectionMgr

        SelectNodesInScene()

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim vCount As Integer = 0
        Dim vElement As IZElement = Nothing

        ' This array of the originally selected elements is used by both loops below, after the
        ' scene selection has been rebuilt.
        Dim cIZArray As IZArray = cActivedoc.SelectionMgr.GetSelectedElementsZArray

        cIZArray.Count(vCount)


        If vCount > 0 Then
            ' Everything is unhidden first so that elements hidden earlier can be shown again by
            ' this command.
            cActivedoc.SelectionMgr.UnhideAllElements()

            cActivedoc.SelectionMgr.RemoveAllFromSelection()

            cActivedoc.SelectionMgr.SelectAllTopLevelElements()

            For i As Integer = 0 To vCount - 1
                cIZArray.Get(i, vElement)

                cActivedoc.SelectionMgr.RemoveElementFromSelection(vElement)

                ' Example: top assembly A holds P1, P2 and assembly S with Q1 and Q2, and Q1 is
                ' chosen. A is selected, then S is replaced by Q2 and A by P1 and P2, so the
                ' selection becomes {Q2, P1, P2} and only those are hidden.
                ManageSelectionElements(vElement, cActivedoc)
            Next

            cActivedoc.SelectionMgr.HideSelectedElements()

            cActivedoc.SelectionMgr.RemoveAllFromSelection()

            ' The chosen elements are selected again and unhidden, and SetParentVisibility unhides
            ' their ancestor assemblies, S and A in the example.
            For i As Integer = 0 To vCount - 1
                cIZArray.Get(i, vElement)

                cActivedoc.SelectionMgr.AddElementToSelection(vElement, True)

                Try
                    If vElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                        Dim cIZAssembly As IZAssembly = CType(vElement, IZAssembly)

                        cIZAssembly.IsHidden = False

                        SetParentVisibility(vElement, False)
                    Else
                        Dim cIZPart As IZPart = CType(vElement, IZPart)

                        cIZPart.IsHidden = False

                        SetParentVisibility(vElement, False)
                    End If
                Catch ex As Exception

                End Try
            Next
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unhides every element in the scene, regardless of the tree selection.
    ''' </summary>
    Private Sub tsMenuShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuShowAll.Click
        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)
        Dim cSelectionMgr As IZSelectionMgr = cActivedoc.SelectionMgr
        cSelectionMgr.UnhideAllElements()
    End Sub

    Private Sub tsMenuShowSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuShowSelected.Click
        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)

        ' Copies the tree selection into the scene, whose selection is then read back below.
        SelectNodesInScene()

        Dim vCount As Integer = 0
        Dim vElement As IZElement = Nothing
        Dim cIZArray As IZArray = cActivedoc.SelectionMgr.GetSelectedElementsZArray
        cIZArray.Count(vCount)

        ' The elements selected in the tree are shown together with their ancestor assemblies.
        For i As Integer = 0 To vCount - 1
            cIZArray.Get(i, vElement)
            Try
                If vElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                    CType(vElement, IZAssembly).IsHidden = False
                Else
                    CType(vElement, IZPart).IsHidden = False
                End If
                SetParentVisibility(vElement, False)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Sends the tree's current selection to the scene. updateSelectionInScene may close the dialog
    ''' if the scene is no longer active.
    ''' </summary>
    Private Sub SelectNodesInScene()
        Dim cSelectedNodes As Infragistics.Win.UltraWinTree.SelectedNodesCollection = TreeScene.SelectedNodes

        If Not (cSelectedNodes Is Nothing) Then
            updateSelectionInScene(cSelectedNodes)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the ancestor assemblies of an element with their other children in the scene
    ''' selection. The linked elements read afterwards are not used.
    ''' </summary>
    Private Sub ManageSelectionElements(ByVal cIZElem As IZElement, ByVal cIZsceneDoc As IZSceneDoc)
        Try
            Dim cIZelementParent As IZElement

            SetParentSelectionStatus(cIZElem, cIZsceneDoc)

            Dim cIZInternallyLinkedElements As IZSceneElement = CType(cIZElem, IZSceneElement)
            Dim cInternallyLinkedElements = cIZInternallyLinkedElements.GetInternallyLinkedElements

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Goes up one level per call: for an assembly parent, removes the parent from the selection
    ''' and adds each of its children except the current element, then repeats for the parent. Stops
    ''' at the top or at a parent that is not an assembly.
    ''' </summary>
    Private Sub SetParentSelectionStatus(ByVal cIZElem As IZElement, ByVal cIZsceneDoc As IZSceneDoc)
        Try
            Dim cIZparent = cIZElem.GetParent
            If cIZparent Is Nothing Then
                Return
            End If

            If cIZparent.Type <> eZElementType.Z_ELEMENT_ASSEMBLY Then
                Return
            End If

            cIZsceneDoc.SelectionMgr.RemoveElementFromSelection(cIZparent)

            Dim child = cIZparent.GetFirstChild
            Do While Not child Is Nothing
                If Not child.Id = cIZElem.Id Then
                    cIZsceneDoc.SelectionMgr.AddElementToSelection(child, True)
                End If
                child = cIZparent.GetNextChild
            Loop


            SetParentSelectionStatus(cIZparent, cIZsceneDoc)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes each ancestor assembly from the scene selection, one level per call, stopping at the
    ''' top or at a parent that is not an assembly.
    ''' </summary>
    Private Sub FixParentSelectionStatus(ByVal cIZElem As IZElement, ByVal cIZsceneDoc As IZSceneDoc)
        Try
            Dim cIZparent = cIZElem.GetParent
            If cIZparent Is Nothing Then
                Return
            End If

            If cIZparent.Type <> eZElementType.Z_ELEMENT_ASSEMBLY Then
                Return
            End If

            cIZsceneDoc.SelectionMgr.RemoveElementFromSelection(cIZparent)

            FixParentSelectionStatus(cIZparent, cIZsceneDoc)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets IsHidden to bStatus on each ancestor, not on the element itself. The walk goes up while
    ''' the current element is an assembly, part or sheet-metal part, and stops at the top, at
    ''' another type, or when a parent cannot be used as an assembly.
    ''' </summary>
    Private Sub SetParentVisibility(ByVal cIZElem As IZElement, ByVal bStatus As Boolean)
        Try
            Dim cIZParentElm As IZElement = cIZElem

            Do
                Try

                    If cIZParentElm.Type = eZElementType.Z_ELEMENT_ASSEMBLY Or cIZParentElm.Type = eZElementType.Z_ELEMENT_PART Or cIZParentElm.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                        cIZParentElm = cIZParentElm.GetParent()

                        If Not cIZParentElm Is Nothing Then
                            Dim cIZASS As IZAssembly = cIZParentElm
                            cIZASS.IsHidden = bStatus
                        Else
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Catch ex As Exception
                    Exit Do
                End Try


            Loop Until cIZParentElm Is Nothing
        Catch ex As Exception

        End Try

    End Sub


    Private Sub SplitContainerMain_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterCancelEventArgs) Handles SplitContainerMain.SplitterMoving
    End Sub

    ''' <summary>
    ''' Shows the revision picture in a separate dialog titled with the revision label and number. A
    ''' clone is passed, so the dialog never shares this form's Image object.
    ''' </summary>
    Private Sub PicPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicPreview.Click
        If Not PicPreview.Image Is Nothing Then
            Dim dlg As New dlgPreviewImage
            Dim cImage As Image = PicPreview.Image.Clone
            dlg.Text = My.Resources.REV_REVNAME & " " & txtRevision.Text
            dlg.PicPreview.Image = cImage
            dlg.ShowDialog()
            dlg.Dispose()
        End If
    End Sub

#End Region

End Class
