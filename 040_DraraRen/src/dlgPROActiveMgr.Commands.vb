' Runs the commands of the active-element manager dialog against the open scene, reached through
' m_cIZBaseApp.ActiveDoc. The commands hide everything except the picked elements, tag picked tree
' nodes with a category, tint picked elements through m_cSetTransparency, aim the camera at an
' element and fill the revision tabs from m_cIPRORevision. The category and transparency handlers
' read the picked items from whichever tree the TabTree tab shows, and they turn each node key
' into a scene element id. ZoomOnElement keeps m_iCameraDirection between calls, so repeated zooms
' step through six viewing directions. The hide command relies on helpers that walk from an
' element up through its parent assemblies and change the selection manager as they go. Most scene
' calls sit in Try blocks that ignore errors, so a failing element is usually skipped and the
' command goes on.
Imports System.Drawing.Imaging

Imports WW.Math
Imports WW.Cad.Math
Imports WW.Cad.Base
Imports WW.Cad.Model
Imports WW.Cad.Model.Tree
Imports WW.Cad.IO

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinGrid.DocumentExport

Imports interop.ValvaVik

Imports DraraRen.PRO_administration


Partial Public Class dlgPROActiveMgr
    Inherits System.Windows.Forms.Form

#Region "IronPro context menu related functions"
    ''' <summary>
    ''' Hides every top-level element except the picked ones, while keeping the assembly ancestors
    ''' of each picked element visible. It selects all top-level elements, swaps each picked element
    ''' out of the selection via ManageSelectionElements, hides what is left, then reselects and
    ''' unhides the picked elements and their ancestors. Example: top assembly A holds B and C, and
    ''' B holds D and E; picking D leaves E and C selected, so only E and C are hidden while A, B
    ''' and D stay shown.
    ''' </summary>
    Private Sub tsMenuHideUnselected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuHideUnselected.Click
        Dim cSceneDoc As IZSceneDoc = m_cIZBaseApp.ActiveDoc
        Dim cSelectedElements As IZSelectionMgr = cSceneDoc.SelectionMgr

        ' Runs before the selection is read, so the list taken below reflects what
        ' SelectNodesInScene leaves selected in the scene.
        SelectNodesInScene()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim iNumber As Integer = 0
        Dim cZElem As IZElement = Nothing
        ' The later loops read the picked elements from this array, which is fetched before the
        ' selection is rebuilt.
        Dim cZElemSelList As IZArray = cSceneDoc.SelectionMgr.GetSelectedElementsZArray

        ' Count returns the number through its argument; when nothing is picked, the scene is left
        ' unchanged.
        cZElemSelList.Count(iNumber)
        If iNumber > 0 Then

            ' Unhiding first brings elements hidden by an earlier run back into play, and the
            ' selection then restarts from every top-level element.
            cSceneDoc.SelectionMgr.UnhideAllElements()
            cSceneDoc.SelectionMgr.RemoveAllFromSelection()
            cSceneDoc.SelectionMgr.SelectAllTopLevelElements()

            ' Each picked element leaves the selection, and ManageSelectionElements swaps its
            ' assembly ancestors for their other children, so the ancestors themselves are not
            ' hidden.
            For jj As Integer = 0 To iNumber - 1
                cZElemSelList.Get(jj, cZElem)
                cSceneDoc.SelectionMgr.RemoveElementFromSelection(cZElem)
                ManageSelectionElements(cZElem, cSceneDoc)
            Next

            ' Hides exactly what is still selected: the remaining top-level elements and the
            ' siblings that are off the path to a picked element.
            cSceneDoc.SelectionMgr.HideSelectedElements()

            cSceneDoc.SelectionMgr.RemoveAllFromSelection()

            ' Reselects the picked elements and clears IsHidden on each of them;
            ' SetParentVisibility with False then sets IsHidden to False on the parents up the
            ' chain.
            For jj As Integer = 0 To iNumber - 1
                cZElemSelList.Get(jj, cZElem)
                cSceneDoc.SelectionMgr.AddElementToSelection(cZElem, True)
                Try
                    ' Non-assembly elements are cast to IZPart; if that cast fails, the exception
                    ' is swallowed, that element's ancestors are not unhidden, and the loop goes
                    ' on.
                    If cZElem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                        Dim tempAssembly As IZAssembly = cZElem
                        tempAssembly.IsHidden = False
                        SetParentVisibility(cZElem, False)
                    Else
                        Dim tempPart As IZPart = cZElem
                        tempPart.IsHidden = False
                        SetParentVisibility(cZElem, False)
                    End If
                Catch ex As Exception

                End Try
            Next
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Unhides every scene element, whatever is currently selected.
    ''' </summary>
    Private Sub tsMenuShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuShowAll.Click
        Dim cSceneDoc As IZSceneDoc = m_cIZBaseApp.ActiveDoc
        Dim cSelectedElements As IZSelectionMgr = cSceneDoc.SelectionMgr

        cSelectedElements.UnhideAllElements()
    End Sub

    Private Sub tsMenuShowSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuShowSelected.Click

    End Sub

    ''' <summary>
    ''' Applies SetParentSelectionStatus to one element and swallows any exception, including a
    ''' failed cast to IZSceneElement, so the caller's loop keeps going.
    ''' </summary>
    Private Sub ManageSelectionElements(ByVal cIZElem As IZElement, ByVal cIZsceneDoc As IZSceneDoc)
        Try
            SetParentSelectionStatus(cIZElem, cIZsceneDoc)

            Dim objSceneElem As IZSceneElement = cIZElem
            Dim lstOfObjects As Object = objSceneElem.GetInternallyLinkedElements
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recursively walks up the parent chain. At each assembly parent it removes that parent from
    ''' the selection and adds all of the parent's children except the one on the path. The walk
    ''' stops at a Nothing parent or at the first parent that is not an assembly. Children are
    ''' listed with GetFirstChild and GetNextChild on the parent, and that listing finishes before
    ''' the recursive call.
    ''' </summary>
    Private Sub SetParentSelectionStatus(ByVal cIZElem As IZElement, ByVal cIZsceneDoc As IZSceneDoc)
        Dim cParentElem As IZElement
        Dim cChildElem As IZElement

        Try
            cParentElem = cIZElem.GetParent()
            If Not cParentElem Is Nothing Then
                If cParentElem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                    cIZsceneDoc.SelectionMgr.RemoveElementFromSelection(cParentElem)

                    cChildElem = cParentElem.GetFirstChild()
                    While Not cChildElem Is Nothing
                        ' The element on the path is matched by Id, so it stays out of the
                        ' selection while its siblings are added.
                        If Not cChildElem.Id = cIZElem.Id Then
                            cIZsceneDoc.SelectionMgr.AddElementToSelection(cChildElem, True)
                        End If
                        cChildElem = cParentElem.GetNextChild()
                    End While

                    SetParentSelectionStatus(cParentElem, cIZsceneDoc)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Walks the same parent chain as SetParentSelectionStatus but only removes each assembly
    ''' ancestor from the selection and adds no siblings. It stops at a Nothing or non-assembly
    ''' parent, and any exception ends the walk silently.
    ''' </summary>
    Private Sub FixParentSelectionStatus(ByVal cIZElem As IZElement, ByVal cIZsceneDoc As IZSceneDoc)
        Dim cParentElem As IZElement

        Try
            cParentElem = cIZElem.GetParent()
            If Not cParentElem Is Nothing Then
                If cParentElem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                    cIZsceneDoc.SelectionMgr.RemoveElementFromSelection(cParentElem)

                    FixParentSelectionStatus(cParentElem, cIZsceneDoc)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets IsHidden to bStatus on the ancestors of cIZElem, so passing False makes the parent
    ''' chain visible. The walk goes on while the current element is an assembly, part or
    ''' sheet-metal part, and it casts each parent to IZAssembly. It stops at a Nothing parent, at
    ''' any other element type, or at the first exception, such as a failed cast.
    ''' </summary>
    Private Sub SetParentVisibility(ByVal cIZElem As IZElement, ByVal bStatus As Boolean)
        Dim cParentElem As IZElement

        Try
            cParentElem = cIZElem

            Do
                Try
                    ' The element's own IsHidden is not changed here; only parents reached through
                    ' GetParent are set.
                    If cParentElem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Or cParentElem.Type = eZElementType.Z_ELEMENT_PART Or cParentElem.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                        cParentElem = cParentElem.GetParent()
                        If cParentElem Is Nothing = False Then
                            Dim tempAssembly As IZAssembly = cParentElem
                            tempAssembly.IsHidden = bStatus
                        Else
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Catch ex As Exception
                    Exit Do
                End Try
            Loop While Not cParentElem Is Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the chosen category into row 3 of GridElementInfo and stores it as the SN_CATEGORY
    ''' custom property on each element picked in the current tree. It then hides the combo and its
    ''' edit button.
    ''' </summary>
    Private Sub ComboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCategory.SelectedIndexChanged
        Dim cIZSceneDocUtil As IZSceneDocUtility
        Dim cNodes As Infragistics.Win.UltraWinTree.SelectedNodesCollection = Nothing
        Dim lElemId As Long = 0
        Dim strSelection As String
        Dim cIZElem As IZElement
        Dim cIZCustomPropMgr As IZCustomPropMgr

        ' Acts only while the combo is shown as an inline editor; index changes made while it is
        ' hidden leave the elements untouched.
        If ComboCategory.Visible = False Then Exit Sub

        strSelection = ComboCategory.SelectedItem
        GridElementInfo.Rows(3).Cells(1).Value = strSelection

        ' Tab 0 is the scene tree, 1 the by-type tree, 2 the BOM tree unless the not-in-BOM tree
        ' has focus, and 3 the search tree; tsToggleTransparency_Click makes the same choice.
        If TabTree.SelectedTab.Index = 0 Then
            cNodes = TreeScene.SelectedNodes
        ElseIf TabTree.SelectedTab.Index = 1 Then
            cNodes = TreeByType.SelectedNodes
        ElseIf TabTree.SelectedTab.Index = 2 Then
            cNodes = TreeBOM.SelectedNodes
            If TreeNotInBOM.Focused = True Then
                cNodes = TreeNotInBOM.SelectedNodes
            End If
        ElseIf TabTree.SelectedTab.Index = 3 Then
            cNodes = TreeSearch.SelectedNodes
        End If

        cIZSceneDocUtil = m_cIZBaseApp.ActiveDoc
        For Each uNode As UltraTreeNode In cNodes
            Try
                ' Node keys are parsed with Val and made positive, so "-42" and "42abc" both give
                ' element 42; a key with no leading number gives 0 and is skipped.
                lElemId = Math.Abs(Val(uNode.Key))
                If lElemId > 0 Then
                    cIZElem = CType(cIZSceneDocUtil.GetElementById(lElemId), IZElement)
                    cIZCustomPropMgr = cIZElem.CustomData
                    ' Passes True as the third argument when adding the category; if one node
                    ' fails, the exception is swallowed and the loop moves on.
                    cIZCustomPropMgr.AddCustomProp(My.Resources.SN_CATEGORY, strSelection, True)
                End If
            Catch ex As Exception

            End Try
        Next

        ComboCategory.Visible = False
        btnEditCategories.Visible = False
    End Sub

    ''' <summary>
    ''' Opens dlgCustoms modally on the "_Categories_" list and disposes it before ComboCategory is
    ''' refilled, so edits to the list show up in the combo.
    ''' </summary>
    Private Sub btnEditCategories_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCategories.Click
        Dim dlg As New dlgCustoms

        dlg.Customs = "_Categories_"
        dlg.ShowDialog()

        dlg.Dispose()
        dlg = Nothing

        'Updating combo categories in case the list changed
        DataUtils.populateCategoryCombo(ComboCategory)

    End Sub

    ''' <summary>
    ''' Hides every inline input control, ends pending grid edits and clears the grid selections.
    ''' </summary>
    Private Sub HideInputItems()
        txtColor.Visible = False
        ComboCategory.Visible = False
        btnEditCategories.Visible = False
        ComboCustomTitles.Visible = False
        ComboCustomValues.Visible = False
        txtMaterial.Visible = False

        ' GridBOM commits its pending edit with EndEdit, while the other four grids discard theirs
        ' with CancelEdit.
        GridBOM.EndEdit()
        GridBOM.ClearSelection()
        GridElementInfo.CancelEdit()
        GridElementInfo.ClearSelection()
        GridCustomData.CancelEdit()
        GridCustomData.ClearSelection()
        GridSceneProperties.CancelEdit()
        GridSceneProperties.ClearSelection()
        GridExtLinkProperties.CancelEdit()
        GridExtLinkProperties.ClearSelection()
    End Sub

#End Region

#Region "Filter by Category"
    ''' <summary>
    ''' Shows the category filter dialog. Whatever the dialog result, the dialog is disposed and
    ''' tsComboCategoryConfig is refilled from files matching "*.flt", so the combo reflects the
    ''' filter files present afterwards.
    ''' </summary>
    Private Sub tsMenuFilterByCategoryBOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuSetCategoryFilters.Click
        Dim dlgCategoryBOMFilter As New dlgCategoryFilter

        If dlgCategoryBOMFilter.ShowDialog = System.Windows.Forms.DialogResult.OK Then

        End If
        dlgCategoryBOMFilter.Dispose()
        populateComboConfigs(tsComboCategoryConfig, "*.flt")
    End Sub
#End Region

    ''' <summary>
    ''' Pastes into the grid shown on the selected BOM tab.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The grid is kept in the Tag of the selected BOM tab; a Tag that is not an UltraGrid
        ' makes CType throw, while a Tag of Nothing means nothing happens.
        Dim cGrid As UltraGrid = CType(TabBOM.SelectedTab.Tag, UltraGrid)

        If cGrid Is Nothing = False Then
            cGrid.PerformAction(UltraGridAction.Paste)
        End If

    End Sub

    ''' <summary>
    ''' Cuts from the grid on the selected BOM tab, which is found the same way as for paste.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cGrid As UltraGrid = CType(TabBOM.SelectedTab.Tag, UltraGrid)

        If cGrid Is Nothing = False Then
            cGrid.PerformAction(UltraGridAction.Cut)
        End If
    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Sends F10 twice to the focused window and waits after each key until it has been processed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.SendKeys.SendWait("{F10}")
        System.Windows.Forms.SendKeys.SendWait("{F10}")
    End Sub

    ''' <summary>
    ''' Shows the bounding box sizes of m_cIZElmSelected in row 1 of GridSizeBoxPosition as depth,
    ''' width and height, taken from the box's X, Y and Z extents.
    ''' </summary>
    Private Sub btnCalculateSBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculateSBox.Click
        Dim cIZApp As IZBaseAppOptions = m_cIZBaseApp
        Dim iPrecision As Integer = cIZApp.General.DialogPrecision

        Dim dHeight As Double
        Dim dWidth As Double
        Dim dDepth As Double

        Dim cBoxInfo As New IPROElementBoundingBox(m_cIZElmSelected)
        ' If CalculateBoundingBox fails, all three sizes stay 0 and zeros are shown.
        If cBoxInfo.CalculateBoundingBox(False) Then
            dHeight = cBoxInfo.DistZ
            dWidth = cBoxInfo.DistY
            dDepth = cBoxInfo.DistX
        End If

        ' FormatNumber uses the dialog precision with a leading zero, no parentheses and no digit
        ' grouping; with precision 2, 1234.5 shows as "1234.50" and 0.5 as "0.50".
        GridSizeBoxPosition.Rows(1).Cells(0).Value = FormatNumber(dDepth, iPrecision, TriState.True, TriState.False, TriState.False)
        GridSizeBoxPosition.Rows(1).Cells(1).Value = FormatNumber(dWidth, iPrecision, TriState.True, TriState.False, TriState.False)
        GridSizeBoxPosition.Rows(1).Cells(2).Value = FormatNumber(dHeight, iPrecision, TriState.True, TriState.False, TriState.False)

    End Sub
    ''' <summary>
    ''' Aims the active camera at the element's bounding box from one of six directions chosen by
    ''' m_iCameraDirection, then advances that counter so the next call looks from the next
    ''' direction. The camera sits on the line from the box centre along ICvVector1, five box
    ''' diagonals away. It keeps its field of view and takes ICvVector2 as its up vector.
    ''' </summary>
    Private Sub ZoomOnElement(ByVal cIZElement As IZElement)
        Try
            Dim cIPROElementBoundingBox As New IPROElementBoundingBox(cIZElement)

            If cIPROElementBoundingBox.CalculateBoundingBox(True) Then

                Dim cOldCameraPosition As Object
                Dim cOldCenterOfInterest As Object
                Dim dOldFieldOfView As Double
                Dim cOldUpVector As Object

                Dim cIZSceneDoc As IZSceneDoc = m_cIZBaseApp.ActiveDoc

                ' The arrays read here are reused to hold the new values and are written back to
                ' the camera at the end.
                cOldCameraPosition = cIZSceneDoc.CameraMgr.ActiveCamera.Position()
                cOldCenterOfInterest = cIZSceneDoc.CameraMgr.ActiveCamera.CenterOfInterest()
                dOldFieldOfView = cIZSceneDoc.CameraMgr.ActiveCamera.FieldOfView()
                cOldUpVector = cIZSceneDoc.CameraMgr.ActiveCamera.Up()

                Dim ICvBoxCenter As New ICAOCommon.ICVector4d
                ' The box centre is the midpoint of the two corners; corners (0,0,0) and (2,3,6)
                ' give (1,1.5,3).
                ICvBoxCenter.SetPosition((cIPROElementBoundingBox.BoundPoint1.X + cIPROElementBoundingBox.BoundPoint2.X) / 2, (cIPROElementBoundingBox.BoundPoint1.Y + cIPROElementBoundingBox.BoundPoint2.Y) / 2, (cIPROElementBoundingBox.BoundPoint1.Z + cIPROElementBoundingBox.BoundPoint2.Z) / 2)

                ' This is the length of the box diagonal; for those corners it is 7, so the camera
                ' ends up 35 units from the centre.
                Dim dDistance As Double = Utils.GetPointDistance(cIPROElementBoundingBox.BoundPoint1, cIPROElementBoundingBox.BoundPoint2)

                Dim iCntFaces As Integer = 0

                '5 - we want to move away from the face
                Dim ICvVector1 As New ICAOCommon.ICVector4d
                Dim ICvVector2 As New ICAOCommon.ICVector4d

                ' Each case builds the view vector from two points that differ on one axis only.
                ' Cases 0 and 3 use Z with the corners swapped, 1 and 4 use X, and 2 and 5 use Y.
                ' The up vector runs along Z in every case except 0 and 3, where it runs along X
                ' so it is not parallel to the view.
                Select Case m_iCameraDirection
                    Case 0
                        ICvVector1.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint2.Z)
                        ICvVector1.Normalize()

                        ICvVector2.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint2.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint1.Z)
                        ICvVector2.Normalize()

                    Case 1
                        ICvVector1.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint2.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint1.Z)
                        ICvVector1.Normalize()

                        ICvVector2.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint2.Z)
                        ICvVector2.Normalize()

                    Case 2
                        ICvVector1.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint2.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint1.Z)
                        ICvVector1.Normalize()

                        ICvVector2.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint2.Z)
                        ICvVector2.Normalize()

                    Case 3
                        ICvVector1.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint2.Z, cIPROElementBoundingBox.BoundPoint1.Z)
                        ICvVector1.Normalize()

                        ICvVector2.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint2.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint1.Z)
                        ICvVector2.Normalize()

                    Case 4
                        ICvVector1.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint2.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint1.Z)
                        ICvVector1.Normalize()

                        ICvVector2.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint2.Z)
                        ICvVector2.Normalize()

                    Case 5
                        ICvVector1.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint2.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint1.Z)
                        ICvVector1.Normalize()

                        ICvVector2.SetPositionFromPoints(cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.X, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Y, cIPROElementBoundingBox.BoundPoint1.Z, cIPROElementBoundingBox.BoundPoint2.Z)
                        ICvVector2.Normalize()

                End Select


                Dim vVector3 As New ICAOCommon.ICVector4d
                vVector3.SetPositionFromPoints(cOldCenterOfInterest(0), cOldCameraPosition(0), cOldCenterOfInterest(1), cOldCameraPosition(1), cOldCenterOfInterest(2), cOldCameraPosition(2))
                Dim vVector4 As New ICAOCommon.ICVector4d
                vVector4.SetPosition(ICvBoxCenter.X, ICvBoxCenter.Y, ICvBoxCenter.Z)
                ' MoveAlongVector shifts a copy of the centre by five diagonals along the
                ' normalized view vector, which gives the new camera position.
                vVector4.MoveAlongVector(ICvVector1, dDistance * 5) 'Move camera along

                Dim cUnit As New IPROUnits(cIZElement)

                ' Box values are treated as page units and converted to system length units before
                ' they reach the camera; the up vector is a direction and is copied without
                ' conversion.
                cOldCameraPosition(0) = cUnit.ConvertUnits(Nothing, _
                                                           vVector4.X, _
                                                           IPROUnits.ICUnit.UNIT_PAGEUNITS, _
                                                           IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)

                cOldCameraPosition(1) = cUnit.ConvertUnits(Nothing, _
                                                           vVector4.Y, _
                                                           IPROUnits.ICUnit.UNIT_PAGEUNITS, _
                                                           IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cOldCameraPosition(2) = cUnit.ConvertUnits(Nothing, _
                                                           vVector4.Z, _
                                                           IPROUnits.ICUnit.UNIT_PAGEUNITS, _
                                                           IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)


                '==========================================================================================================================
                cOldCenterOfInterest(0) = cUnit.ConvertUnits(Nothing, _
                                                           ICvBoxCenter.X, _
                                                           IPROUnits.ICUnit.UNIT_PAGEUNITS, _
                                                           IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cOldCenterOfInterest(1) = cUnit.ConvertUnits(Nothing, _
                                                           ICvBoxCenter.Y, _
                                                           IPROUnits.ICUnit.UNIT_PAGEUNITS, _
                                                           IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cOldCenterOfInterest(2) = cUnit.ConvertUnits(Nothing, _
                                                           ICvBoxCenter.Z, _
                                                           IPROUnits.ICUnit.UNIT_PAGEUNITS, _
                                                           IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)


                ' The previous up vector is kept when ICvVector2 has no length, as happens when
                ' the box has no extent along that axis, for example equal Z corners in cases 1,
                ' 2, 4 and 5.
                If ICvVector2.Length > 0 Then
                    cOldUpVector(0) = ICvVector2.X
                    cOldUpVector(1) = ICvVector2.Y
                    cOldUpVector(2) = ICvVector2.Z
                End If

                cIZSceneDoc.CameraMgr.ActiveCamera.Position = cOldCameraPosition
                cIZSceneDoc.CameraMgr.ActiveCamera.CenterOfInterest = cOldCenterOfInterest
                cIZSceneDoc.CameraMgr.ActiveCamera.FieldOfView = dOldFieldOfView
                cIZSceneDoc.CameraMgr.ActiveCamera.Up = cOldUpVector
                cIZSceneDoc.Redraw()

                ' The counter cycles from 0 to 5 and only advances after a successful bounding box
                ' and camera update; an exception leaves it unchanged.
                m_iCameraDirection += 1
                If m_iCameraDirection > 5 Then
                    m_iCameraDirection = 0
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim iplic As New IPROMain.IPROLic(m_cIZBaseApp)
        iplic.showInformations(Utils.GetAppFolder() & "\IronPROXT.lic", My.Application.Info.Title, My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
        iplic = Nothing
    End Sub

#Region "Tree transparency"
    ''' <summary>
    ''' When the toggle is checked, activates m_cSetTransparency, adds the elements of the nodes
    ''' picked in the current tree to its ElementToDisplay list and calls Update; when unchecked,
    ''' deactivates it.
    ''' </summary>
    Private Sub tsToggleTransparency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsToggleTransparency.Click
        If tsToggleTransparency.Checked = True Then
            m_cSetTransparency.Activate()

            Dim cNodes As Infragistics.Win.UltraWinTree.SelectedNodesCollection = Nothing
            If TabTree.SelectedTab.Index = 0 Then
                cNodes = TreeScene.SelectedNodes
            ElseIf TabTree.SelectedTab.Index = 1 Then
                cNodes = TreeByType.SelectedNodes
            ElseIf TabTree.SelectedTab.Index = 2 Then
                cNodes = TreeBOM.SelectedNodes
                If TreeNotInBOM.Focused = True Then
                    cNodes = TreeNotInBOM.SelectedNodes
                End If
            ElseIf TabTree.SelectedTab.Index = 3 Then
                cNodes = TreeSearch.SelectedNodes
            End If

            If cNodes.Count > 0 Then
                If tsToggleTransparency.Checked = True Then
                    Dim cSceneDoc As IZSceneDoc = m_cIZBaseApp.ActiveDoc
                    Dim cSceneDocUtility As IZSceneDocUtility = CType(cSceneDoc, IZSceneDocUtility)

                    For Each uNode As UltraTreeNode In cNodes
                        ' Unlike the category handler, keys are not passed through Math.Abs, so a
                        ' node key such as "-42" is skipped here; elements that cannot be found or
                        ' added are skipped as well.
                        Dim lKey As Long = Val(uNode.Key)
                        If lKey > 0 Then
                            Try
                                Dim cIZelement As IZElement
                                cIZelement = cSceneDocUtility.GetElementById(lKey)
                                If cIZelement Is Nothing = False Then
                                    m_cSetTransparency.ElementToDisplay.Add(cIZelement)
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    Next

                    m_cSetTransparency.Update()
                End If

            End If

        Else
            m_cSetTransparency.DeActivate()
        End If
    End Sub
#End Region

#Region "PopulateSceneTreeView"
    Private Sub TSMenuItemSortAscending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMenuItemSortAscending.Click
        TreeScene.Override.Sort = SortType.Ascending
    End Sub

    Private Sub TSMenuItemSortDescending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMenuItemSortDescending.Click
        TreeScene.Override.Sort = SortType.Descending
    End Sub

    ''' <summary>
    ''' Only the None choice rebuilds the scene tree, so nodes appear again in the order
    ''' PopulateSceneTreeView adds them rather than the last sorted order.
    ''' </summary>
    Private Sub TSMenuItemSortNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMenuItemSortNone.Click
        TreeScene.Override.Sort = SortType.None
        PopulateSceneTreeView()
    End Sub
#End Region

#Region "Revision Management methods"

    ''' <summary>
    ''' Rebuilds TabRevision from the revisions held by m_cIPRORevision; the control stays hidden
    ''' when the list is empty or GetRevisions returns Nothing.
    ''' </summary>
    Private Sub PopulateRevisionData()
        Try
            TabRevision.Visible = False

            ' Errors while clearing the old tabs are ignored, so the rebuild still goes ahead.
            TabRevision.SelectedTab = Nothing
            TabRevision.Tabs.Clear()
        Catch ex As Exception

        End Try

        Dim lstRevisions As List(Of IPRORevisionMgr.IPRORevisionMgr.Revision) = m_cIPRORevision.GetRevisions()
        If Not lstRevisions Is Nothing Then
            If lstRevisions.Count > 0 Then

                ' With GetTabOrder True the tabs are added from the last revision to the first;
                ' otherwise they follow list order.
                If m_cIPRORevision.GetTabOrder = True Then
                    For i As Integer = lstRevisions.Count - 1 To 0 Step -1
                        Dim newRevision As IPRORevisionMgr.IPRORevisionMgr.Revision = lstRevisions.Item(i)
                        ' Each tab key is the revision's KeyIndex, which
                        ' TabRevision_SelectedTabChanged uses to look the revision up. The caption
                        ' is the Name in count-index mode 0; otherwise it is the number after
                        ' "Revision_", so key "Revision_12" shows 12.
                        If m_cIPRORevision.GetCountIndexMode = 0 Then
                            TabRevision.Tabs.Add(newRevision.KeyIndex, newRevision.Name)
                        Else
                            Dim iTmp As Integer = Val(newRevision.KeyIndex.Replace("Revision_", ""))
                            TabRevision.Tabs.Add(newRevision.KeyIndex, iTmp)
                        End If
                    Next
                Else
                    For i As Integer = 0 To lstRevisions.Count - 1
                        Dim newRevision As IPRORevisionMgr.IPRORevisionMgr.Revision = lstRevisions.Item(i)
                        If m_cIPRORevision.GetCountIndexMode = 0 Then
                            TabRevision.Tabs.Add(newRevision.KeyIndex, newRevision.Name)
                        Else
                            Dim iTmp As Integer = Val(newRevision.KeyIndex.Replace("Revision_", ""))
                            TabRevision.Tabs.Add(newRevision.KeyIndex, iTmp)
                        End If
                    Next


                End If

                TabRevision.Visible = True
                TabRevision.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the revision detail fields and the preview picture from the revision whose KeyIndex
    ''' matches the selected tab's key; a blank key, an unknown key or any exception leaves the
    ''' fields as they were.
    ''' </summary>
    Private Sub TabRevision_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabRevision.SelectedTabChanged
        Try
            Dim sKey As String = e.Tab.Key

            If Not sKey = "" Then

                Dim cRevision As IPRORevisionMgr.IPRORevisionMgr.Revision = m_cIPRORevision.GetRevision(sKey)

                If Not cRevision Is Nothing Then

                    If m_cIPRORevision.GetCountIndexMode = 0 Then
                        txtRevision.Text = cRevision.Name
                    Else
                        ' Outside count-index mode 0, the number is shown in the same form as the
                        ' tab caption.
                        txtRevision.Text = Val(cRevision.KeyIndex.Replace("Revision_", ""))
                    End If

                    ' The stored validity time is converted to local time, and only its date part
                    ' is shown.
                    txtDate.Text = cRevision.Validity.ToLocalTime.ToShortDateString
                    txtUser.Text = cRevision.User
                    txtRevDescr.Text = cRevision.ShortDescr
                    txtNote.Text = cRevision.LongDescr

                    PicPreview.Image = Utils.ConvertByteArrayToImage(cRevision.ByteImage)
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Holding Shift while double-clicking the revision toolbar reveals the edit and
    ''' remove-revision commands; this handler never hides them again.
    ''' </summary>
    Private Sub ToolStripRevision_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripRevision.DoubleClick
        If My.Computer.Keyboard.ShiftKeyDown Then
            tsEditRevision.Visible = True
            tsRemoveAllRevisions.Visible = True
            tsRemoveRevision.Visible = True
        End If
    End Sub
#End Region

End Class
