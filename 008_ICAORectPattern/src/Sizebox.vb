Imports ICAOCommon
Imports DordaTra

''' <summary>
''' Keeps a rectangular pattern in step with its sizebox: a drag either refits the row and column
''' counts or restretches the spacing, and a new selection can take the pattern over.
''' </summary>
Module Sizebox

    '**********************************************************************************************************
    '*** Sizebox
    '*** Purpose: This module is used for updating sizebox
    '*** Designed: March 04
    '**********************************************************************************************************

    '----------------
    ' Type of handles
    '----------------
    Public Const HC_INSIDE As Short = 1
    ''' <summary>
    ''' HC_OUTSIDE means the size changed but the anchor position did not. HC_INSIDE means the
    ''' position changed too.
    ''' </summary>
    Public Const HC_OUTSIDE As Short = 2
    Public Const HC_NOCHANGE As Short = 3

    '--------------------------
    ' Resizing Sizebox Handles
    '--------------------------
    Public Structure typResizingHandles
        Public intWidthHandle As Short
        Public intLengthHandle As Short
        Public dblWidthChange As Double
        Public dblLengthChange As Double
    End Structure
    ''' <summary>
    ''' Filled fresh by ResizeSizebox on each resize and read by SizeboxAutoFill and
    ''' SizeboxAutoSpace.
    ''' </summary>
    Public SizeboxHandles As typResizingHandles

    '-------------------------------------------
    ' Dimensions of the shape of the i-th child
    '-------------------------------------------
    Public Structure typShapeDimensions
        Public dblShapeLength As Double
        Public dblShapeWidth As Double
    End Structure
    ''' <summary>
    ''' Size of one child shape in cm, worked out from the old box and grid rather than measured.
    ''' </summary>
    Public ChildShapeDimensions As typShapeDimensions

    '**********************************************************************************************************
    '*** DispatchSizebox
    '*** Purpose:  Dispatch sizebox
    '*** Input:    objParent
    '*** Designed: March 04
    '**********************************************************************************************************
    Sub DispatchSizebox(ByRef objParent As Object)

        Dim objSceneUtils As SceneUtils
        Dim objInputParent, objInputSelect As Object
        Dim blnIdentical As Boolean
        Dim intShapeIndex As Integer
        Dim objProxy, objChildShape As Object
        Dim blnPatternChange As Boolean

        objSceneUtils = New SceneUtils
        objChildShape = Nothing

        '---------------------
        ' Set internal data
        '---------------------
        Call SetVariables()

        objPattern.objParentVariables = objParent.Components(EyeShapeComponentTypes.eyeShapeStatisticsComponent).Item(1)
        '----------------------------------------------------------------------------
        ' If the pattern variables are changed set the pattern change flag to True
        '----------------------------------------------------------------------------

        blnPatternChange = CheckForPatternChange(objParent)

        '----------
        ' Set icon
        '----------
        If blnPatternChange = True Then
            ' A changed pattern drops the add-on component and skips all sizebox handling below.
            Call RemoveAddonComponent(objParent)
        End If

        If blnPatternChange = False Then

            ' Variable 11 records the last operation, and only case 2 (sizebox) is handled here.
            Select Case GetVariable(11) '---- check for last operation

                '-------------------------------------------------------------------------
                ' If the last operation was Sizebox AND a face or a shape is selected 
                ' THEN remove pattern from the shape that was the selected input for 
                ' pattern, if there is one, and transfer pattern to the selected shape 
                '-------------------------------------------------------------------------
                Case 2

                    If tIronCAD.objPage.SelectedItems(EyeSelectedItemsTypes.eyeSelectedShapes).Count = 1 And _
                        tIronCAD.objPage.SelectedItems(EyeSelectedItemsTypes.eyeSelectedFaces).Count = 0 Then
                        objInputSelect = tIronCAD.objSelectedItems.Item(1)

                        ' When the selected shape is the pattern itself, the sizebox was dragged,
                        ' so the grid is resized. Any other single selected shape takes over the
                        ' pattern through DispatchUpdateShape.
                        If Initialize.objSceneUtils.IdenticalShapes(objInputSelect, objParent) Then

                            ' If we change a d-shape 
                            Cursor.Current = Cursors.WaitCursor
                            ' Variable 11 is held at 1 while the resize runs, so a DispatchSizebox
                            ' call made in that time skips the Case 2 branch. It is set back to 2
                            ' afterwards so the next drag is handled again.
                            Call SetVariable(11, 1)
                            Call ResizeSizebox(objParent)
                            Call SetVariable(11, 2)
                            Cursor.Current = Cursors.Default
                        Else

                            Call DispatchUpdateShape(objParent, objInputSelect)

                        End If

                    ElseIf tIronCAD.objPage.SelectedItems(EyeSelectedItemsTypes.eyeSelectedFaces).Count > 0 Then
                        objInputParent = tIronCAD.objPage.SelectedItems(EyeSelectedItemsTypes.eyeSelectedFaces).Item(1)

                        ' Only a component shape has a proxy with children to search.
                        If objParent.Type = EyeShapeTypes.eyeShapeComponent Then '---- only an open shape can be cared

                            blnIdentical = False
                            objProxy = objParent.Components(EyeShapeComponentTypes.eyeShapeOltComponent).Item(1)

                            ' Finds the first child of the open shape that owns the selected face.
                            ' If the proxy has no shapes, or none owns the face, nothing is handed
                            ' over.
                            For intShapeIndex = 1 To objProxy.Shapes(EyeShapeTypes.eyeShapeTypeAny).Count

                                objChildShape = objProxy.Shapes(EyeShapeTypes.eyeShapeTypeAny).Item(intShapeIndex)
                                blnIdentical = objSceneUtils.ShapeOwnFace(objChildShape, objInputParent)

                                If blnIdentical = True Then Exit For
                            Next

                            If blnIdentical = True Then

                                Call DispatchUpdateShape(objParent, objChildShape)

                            End If
                        End If
                    End If
            End Select

        End If

    End Sub

    '**********************************************************************************************************
    '*** ResizeSizebox
    '*** Purpose:  Resize sizebox in given direction
    '*** Input:    objParent
    '*** Designed: March 04
    '*** Tested:   see SizeboxAutoSpace()
    '**********************************************************************************************************
    Sub ResizeSizebox(ByRef objParent As Object)

        ' SetOldPattern must run first, because SetShapeDimensions and both resize modes read
        ' OldPattern.
        Call SetOldPattern()

        '----------------------------------------------------------------------
        ' Locate the sizebox handle which is changed and set the Dimensions of 
        ' the shape of the first child
        '----------------------------------------------------------------------
        SizeboxHandles = SetSizeboxHandles(objParent)
        ' Uses the old box size, so it does not depend on the handles just located.
        ChildShapeDimensions = SetShapeDimensions(objParent)

        objPattern.objParentHistory = GetShapeHistory(objParent).objHistory

        ' Variable 6 picks the mode: 0 changes the row and column counts, 1 changes the spacing.
        ' Any other value shows an error and leaves the grid as it is.
        Select Case CShort(GetVariable(PV_BEHAVIOR))

            Case SB_AUTOFILL
                Call SizeboxAutoFill()

            Case SB_AUTOSPACE
                Call SizeboxAutoSpace()

            Case Else
                MessageBox.Show(My.Resources.IDS_MB_ERROR_UNEXPECTED_ERROR, My.Resources.IDS_MB_ERROR_UNEXPECTED_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

        End Select
        '-------------------------------------------------------------------------------------
        '*** Note: Auto Align is done through PropertyPositionAnchor for the child as the parent
        '*** Therefore, no need to do anything about Auto Align here
        '-------------------------------------------------------------------------------------

    End Sub

    '**********************************************************************************************************
    '*** SizeboxAutoFill
    '*** Purpose:  Resize sizebox in given direction
    '*** Input:    objParent
    '*** Designed: March 04
    '*** Tested:   see SizeboxAutoSpace()
    '**********************************************************************************************************
    Sub SizeboxAutoFill()

        Dim dblNewBoxLen, dblNewBoxWidth As Double
        Dim dblShapeLen, dblShapeWidth As Double
        Dim intNewRowNum, intNewColNum As Short
        Dim dblRowSpace, dblColSpace As Double
        Dim objSizeboxVariables As Object

        ' This is the sizebox after the drag, in page units, converted to cm below.
        objSizeboxVariables = objPattern.objParent.Components(EyeShapeComponentTypes.eyeShapeSizeboxComponent).Item(1)

        '-----------------------------------
        ' Getting the length and width of the box
        '-----------------------------------
        dblNewBoxLen = Convert_PageToCm(objSizeboxVariables.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentLenghtVar).Value)
        dblNewBoxWidth = Convert_PageToCm(objSizeboxVariables.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentWidthVar).Value)

        dblShapeLen = ChildShapeDimensions.dblShapeLength
        dblShapeWidth = ChildShapeDimensions.dblShapeWidth

        '-----------------------------------
        ' Setting row spacing and col spacing
        '-----------------------------------
        dblRowSpace = OldPattern.dblRowSpc
        dblColSpace = OldPattern.dblColSpc

        '-----------------------------------
        ' Setting new row spacing and col spacing
        '-----------------------------------
        intNewRowNum = Int((dblNewBoxWidth - dblShapeWidth) / dblRowSpace) + 1
        ' Counts come from how many spacings fit after the first shape, e.g. width 10, shape 2,
        ' spacing 3: Int(8 / 3) + 1 = 3 rows. Int rounds toward minus infinity, so a box smaller
        ' than one shape gives zero or less.
        intNewColNum = Int((dblNewBoxLen - dblShapeLen) / dblColSpace) + 1

        ' At least one row and one column is always kept, however small the box is dragged.
        If intNewRowNum <= 0 Then intNewRowNum = 1
        If intNewColNum <= 0 Then intNewColNum = 1

        '---------------------------------------------------------
        ' Setting rows, cols, position, radius, height, length
        ' filet radius if the pattern is 3D box or cylinder
        '---------------------------------------------------------
        CurrentPattern.intColNum = intNewColNum
        CurrentPattern.intRowNum = intNewRowNum

        ' Fill mode keeps spacing and stagger from the old pattern, and only the counts follow the
        ' box.
        CurrentPattern.dblColSpc = OldPattern.dblColSpc
        CurrentPattern.dblRowSpc = OldPattern.dblRowSpc
        CurrentPattern.dblStagger = OldPattern.dblStagger
        CurrentPattern.intStaggerRow = OldPattern.intStaggerRow

        Call SetPositions(OldPattern)

        '--------------------------------------------
        ' Do operations for the 2D cases or 3D cases
        '--------------------------------------------
        Call DispatchOperations(SizeboxHandles.intLengthHandle, SizeboxHandles.intWidthHandle, False, False, False)

        '---------------------- 
        ' Updating sizebox size
        '----------------------
        Call UpdateSizebox(objPattern.objParent)

        Call SaveVariables(CurrentPattern)

        objPattern.objParent.Update()
        Call SetAddonComponent(objPattern.objParent)

    End Sub

    '**********************************************************************************************************
    '*** SizeboxAutoSpace
    '*** Purpose:  Resize sizebox in given direction
    '*** Input:    objParent
    '*** Designed: March 04
    '**********************************************************************************************************
    Sub SizeboxAutoSpace()

        Dim dblNewRowSpace, dblNewColSpace As Double
        Dim dblNewBoxLen, dblNewBoxWidth As Double
        Dim dblShapeLen, dblShapeWidth As Double
        Dim intOldRowNum, intOldColNum As Short
        Dim objSizeboxVariables As Object

        objSizeboxVariables = objPattern.objParent.Components(EyeShapeComponentTypes.eyeShapeSizeboxComponent).Item(1)

        '----------------------------------
        ' Getting the length and width of the box
        '-----------------------------------
        dblNewBoxLen = Convert_PageToCm(objSizeboxVariables.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentLenghtVar).Value)
        dblNewBoxWidth = Convert_PageToCm(objSizeboxVariables.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentWidthVar).Value)

        dblShapeLen = ChildShapeDimensions.dblShapeLength
        dblShapeWidth = ChildShapeDimensions.dblShapeWidth

        '-----------------------------------
        ' Getting row spacing and col spacing
        '-----------------------------------
        intOldRowNum = OldPattern.intRowNum
        intOldColNum = OldPattern.intColNum

        '-------------------------------------
        ' Setting new row spacing and col spacing
        '-------------------------------------
        If intOldRowNum <> 1 Then
            ' Spacing is spread over the gaps between rows, e.g. width 10, shape 2, 5 rows: (10 -
            ' 2) / 4 = 2. A single row has no gap to divide, so it keeps the old spacing.
            dblNewRowSpace = (dblNewBoxWidth - dblShapeWidth) / (intOldRowNum - 1)
        Else
            dblNewRowSpace = OldPattern.dblRowSpc
        End If

        If intOldColNum <> 1 Then
            dblNewColSpace = (dblNewBoxLen - dblShapeLen) / (intOldColNum - 1)
        Else
            dblNewColSpace = OldPattern.dblColSpc
        End If

        '--------------------------------------------
        ' Setting rows, cols, position, radius, height, length
        ' filet radius if the pattern is 3D box or cylinder
        '--------------------------------------------
        CurrentPattern.intColNum = OldPattern.intColNum
        ' Space mode keeps the old counts and stagger, and only the spacing follows the box.
        CurrentPattern.intRowNum = OldPattern.intRowNum

        CurrentPattern.dblColSpc = dblNewColSpace
        CurrentPattern.dblRowSpc = dblNewRowSpace
        CurrentPattern.dblStagger = OldPattern.dblStagger
        CurrentPattern.intStaggerRow = OldPattern.intStaggerRow

        Call SetPositions(OldPattern)

        '-------------------------------------------
        ' Do operations for the 2D cases or 3D cases
        '-------------------------------------------
        Call DispatchOperations(SizeboxHandles.intLengthHandle, SizeboxHandles.intWidthHandle, False, False, False)

        ' Undoes the shift made in SetSizeboxHandles for a handle dragged on the anchor side.
        If SizeboxHandles.intLengthHandle = HC_INSIDE Then
            objPattern.objParent.Shift(-SizeboxHandles.dblLengthChange, 0, 0)
        End If

        If SizeboxHandles.intWidthHandle = HC_INSIDE Then
            objPattern.objParent.Shift(0, -SizeboxHandles.dblWidthChange, 0)
        End If

        '---------------------- 
        ' Updating sizebox size
        '----------------------
        Call UpdateSizebox(objPattern.objParent)

        Call SaveVariables(CurrentPattern)

        objPattern.objParent.Update()
        Call SetAddonComponent(objPattern.objParent)

    End Sub

    '**********************************************************************************************************
    '*** SetSizeboxHandles
    '*** Purpose:  Locate which of the sizebox handle is changed
    '*** Input:    objParent - a selected shape
    '*** Output:   typHandles
    '*** Designed: March 04
    '*** Tested:   see SizeboxAutoSpace()
    '**********************************************************************************************************
    Function SetSizeboxHandles(ByRef objParent As Object) As typResizingHandles

        Dim objSizeboxVariables, objOldPlacementVariables As Object
        Dim dblOldLen, dblOldWidth, dblOldPosX, dblOldPosY As Double
        Dim dblNewLen, dblNewWidth, dblNewPosX, dblNewPosY As Double

        objSizeboxVariables = objParent.Components(EyeShapeComponentTypes.eyeShapeSizeboxComponent).Item(1)
        objOldPlacementVariables = objParent.Components(EyeShapeComponentTypes.eyePositionAndAnchorComponent).Item(1)

        '-------------------------------
        ' Get dimensions of sizebox after the change
        '-------------------------------

        dblNewLen = Convert_PageToCm(objSizeboxVariables.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentLenghtVar).Value)
        dblNewWidth = Convert_PageToCm(objSizeboxVariables.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentWidthVar).Value)

        '---------------------------------
        ' Get dimensions of sizebox before the change
        '-------------------------------

        dblOldLen = GetVariable(PV_SB_LENGTH)
        dblOldWidth = GetVariable(PV_SB_WIDTH)

        dblNewPosX = Convert_PageToCm(objOldPlacementVariables.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentXVariable).Value)
        dblNewPosY = Convert_PageToCm(objOldPlacementVariables.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentYVariable).Value)

        dblOldPosX = GetVariable(PV_ANCHOR_LENGTH)
        dblOldPosY = GetVariable(PV_ANCHOR_WIDTH)

        '------------------------------------------------------------------------
        ' Calculating length change if there is a change in the boundaries of
        ' the best fit rectangule before and after, keep the size of the shapes
        '------------------------------------------------------------------------

        If CompareValues(dblNewLen, dblOldLen, 0.00001) = True Then
            SetSizeboxHandles.intLengthHandle = HC_NOCHANGE
            SetSizeboxHandles.intLengthHandle = 0
        Else
            '-----------------------------------------------------------
            ' Calculating length change if there is a change in length
            '-----------------------------------------------------------
            SetSizeboxHandles.dblLengthChange = dblNewLen - dblOldLen
            ' Positions within 0.00001 cm count as unchanged, which means only the far edge of the
            ' box was dragged.
            If CompareValues(dblNewPosX, dblOldPosX, 0.00001) = True Then
                SetSizeboxHandles.intLengthHandle = HC_OUTSIDE
            Else
                '-------------------------------------------------------------
                ' Calculating length change if there is a change in position 
                '-------------------------------------------------------------
                SetSizeboxHandles.intLengthHandle = HC_INSIDE
                ' The near edge was dragged, so the anchor moved. The parent is shifted by the
                ' size change here, and SizeboxAutoSpace shifts it back by the same amount once
                ' the children are rebuilt.
                objParent.Shift(SetSizeboxHandles.dblLengthChange, 0, 0)
            End If
        End If

        '-----------------------------------------------------------------------
        ' Calculating width change if there is a change in the boundaries of
        ' the best fit rectangule before and after, keep the size of the shapes
        '-----------------------------------------------------------------------

        If CompareValues(dblNewWidth, dblOldWidth, 0.00001) = True Then
            SetSizeboxHandles.intWidthHandle = HC_NOCHANGE
            SetSizeboxHandles.intWidthHandle = 0
        Else
            '-----------------------------------------------------------
            ' Calculating width change if there is a change in width
            '-----------------------------------------------------------
            SetSizeboxHandles.dblWidthChange = dblNewWidth - dblOldWidth

            If CompareValues(dblNewPosY, dblOldPosY, 0.00001) = True Then
                SetSizeboxHandles.intWidthHandle = HC_OUTSIDE
            Else
                '------------------------------------------------------------
                ' Calculating width change if there is a change in position 
                '------------------------------------------------------------
                SetSizeboxHandles.intWidthHandle = HC_INSIDE
                objParent.Shift(0, SetSizeboxHandles.dblWidthChange, 0)
            End If
        End If

    End Function

    '**********************************************************************************************************
    '*** SetShapeDimensions 
    '*** Purpose:  Get the dimentions of the DirectShape and set the distances dblDxFromPlace and dblDyFromPlace
    '*** Input:    objParent - a selected shape
    '*** Output:   typShapeDimensions
    '*** Designed: March 04
    '*** Tested:   see SizeboxAutoSpace()
    '**********************************************************************************************************
    Function SetShapeDimensions(ByRef objParent As Object) As typShapeDimensions

        Dim intRowNumber As Short
        Dim intColNumber As Short
        Dim dblRowOffset As Double
        Dim dblColOffset As Double

        Dim dblBoxHeight, dblBoxLen As Double

        '-------------------------------------------------------------------------
        '*** To get the dimensions of DirectShape instead of the sizebox
        '*** Sizebox might change and does not have the same dimensions as child
        '-------------------------------------------------------------------------
        intRowNumber = OldPattern.intRowNum
        intColNumber = OldPattern.intColNum

        dblRowOffset = OldPattern.dblRowSpc
        dblColOffset = OldPattern.dblColSpc

        ' Variables 7 and 8 hold the box size from before the drag. The current sizebox has
        ' already been resized, so it cannot give the child size.
        dblBoxLen = GetVariable(PV_SB_LENGTH)
        dblBoxHeight = GetVariable(PV_SB_WIDTH)

        ' The child size is recovered from the old box and the old grid, e.g. box length 10, 3
        ' columns at spacing 4 gives 10 - 2*4 = 2. The 0.00000001 taken off stops an unchanged box
        ' from rounding down to one column fewer in SizeboxAutoFill, because (10 - 2 + 0.00000001)
        ' / 4 stays just above 2.
        SetShapeDimensions.dblShapeLength = dblBoxLen - (intColNumber - 1) * dblColOffset - 0.00000001
        SetShapeDimensions.dblShapeWidth = dblBoxHeight - (intRowNumber - 1) * dblRowOffset - 0.00000001

    End Function

End Module
