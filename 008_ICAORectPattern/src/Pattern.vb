' Global variables and procedures for the Pattern object.
' All patterns operate at the component level, and not at the shape level.
Imports DordaTra
Imports ICAOCommon
Imports ICAORectPattern.GlobalUtils
Imports ICAORectPattern.Units
''' <summary>
''' Keeps a rectangular grid of child shapes under a parent shape in line with row and column
''' counts, row and column spacing and a stagger offset. SetPositions reads the children from the
''' parent's history, sorts them by Y and then by X, and records them in lngSortedIDs and
''' objSortedShapes, indexed by column and row. The other routines look shapes up through these
''' arrays. DispatchOperations compares the requested settings in CurrentPattern with the applied
''' ones in OldPattern. It then applies spacing, deleted rows and columns, and added rows and
''' columns in that order, and each step updates OldPattern and rebuilds the grid. PositionShape
''' holds the placement formula, and the remaining routines set up the sizebox, detach linked child
''' variables and store or load the settings in the pattern's variables.
''' </summary>
Module Pattern
    Public Const PI = 3.14159265358979
    ''' <summary>
    ''' Holds the shapes and flags shared by every routine here through the single module instance
    ''' objPattern.
    ''' </summary>
    Public Structure typPattern
        ' Variable which tracks if child shape is Intellishape
        Dim blnChildIsIntellishape As Boolean

        Dim blnChildIsHole As Boolean ' Variable which tracks if child shape is a hole
        Dim blnChildBelongsInAssembly As Boolean

        Dim objChild As Object ' Each pattern object is comprised of an ICADShape.
        Dim objDoubleClickShape As Object ' Shape which was double clicked.
        Dim objDropShape As Object 'The shape the pattern will be dropped on
        Dim objExistingShape As Object  ' The shape that indicates an existing insertion.
        Dim objParent As Object ' Parent shape
        ''' <summary>
        ''' Its Shapes collection is the set of children that SetPositions counts and sorts and that
        ''' the delete routines remove from.
        ''' </summary>
        Dim objParentHistory As Object  ' Parent's history used for shape creation
        Dim objParentVariables As Object    ' The parent shape's variables
    End Structure
    Public objPattern As typPattern
    ''' <summary>
    ''' Grid settings: row and column counts, spacing, stagger offset, which row parity is
    ''' staggered, and the direction flags that DispatchOperations tests against 1.
    ''' </summary>
    Public Structure typPatternVariables
        Dim intRowNum As Short
        Dim intColNum As Short
        Dim dblRowSpc As Double
        Dim dblColSpc As Double
        Dim dblStagger As Double
        Dim intStaggerRow As Short
        Dim intRowDirection As Short
        Dim intColDirection As Short
        ''' <summary>
        ''' Copies all eight fields. After a failed SetPositions this makes CurrentPattern equal
        ''' OldPattern, so the count comparisons in DispatchOperations find nothing more to do.
        ''' </summary>
        Public Sub ClonePattern(ByVal fromPattern As typPatternVariables)
            Me.intColNum = fromPattern.intColNum
            Me.intRowNum = fromPattern.intRowNum
            Me.dblColSpc = fromPattern.dblColSpc
            Me.dblRowSpc = fromPattern.dblRowSpc
            Me.dblStagger = fromPattern.dblStagger
            Me.intStaggerRow = fromPattern.intStaggerRow
            Me.intRowDirection = fromPattern.intRowDirection
            Me.intColDirection = fromPattern.intColDirection
        End Sub
    End Structure
    ''' <summary>
    ''' Requested settings. DispatchOperations compares them with OldPattern to decide which changes
    ''' to apply.
    ''' </summary>
    Public CurrentPattern As typPatternVariables
    ''' <summary>
    ''' Applied settings. SetSpacing and each delete or create routine update this as they finish
    ''' their step, so the next comparison in DispatchOperations sees the work already done.
    ''' </summary>
    Public OldPattern As typPatternVariables
    Public SavedPattern As typPatternVariables  ' Used for the Pattern Variables form
    Public TempPattern As typPatternVariables   ' Used for the Pattern Variables form

    ' Auto arrow modifications for the Pattern object
    Public bAllowArrowDraw As Boolean
    ''' <summary>
    ''' DeleteDirectionArrows removes obj2DArrow only while this is True.
    ''' </summary>
    Public bArrowCreated As Boolean
    Public obj2DArrow As Object

    ' Constants used for each pattern component's Variable index
    Public Const PV_ROWNUM As Short = 0
    Public Const PV_COLNUM As Short = 1

    ''' <summary>
    ''' Index values passed to SetVariable and GetVariable. SaveVariables and SetOldPattern use the
    ''' same indices, so what one writes the other reads back.
    ''' </summary>
    Public Const PV_ROWSPC As Short = 2
    Public Const PV_COLSPC As Short = 3
    Public Const PV_STAGGER As Short = 4
    Public Const PV_STAGGER_ROW As Short = 5

    Public Const PV_BEHAVIOR As Short = 6

    Public Const PV_SB_LENGTH As Short = 7
    Public Const PV_SB_WIDTH As Short = 8

    Public Const PV_ANCHOR_LENGTH As Short = 9
    Public Const PV_ANCHOR_WIDTH As Short = 10

    Public Const PV_DIALOG As Short = 11
    Public Const PV_VARIABLE As Short = 12

    Public Const PV_COL_DIR As Short = 13
    Public Const PV_ROW_DIR As Short = 14

    Public Const SB_AUTOFILL As Short = 0
    Public Const SB_AUTOSPACE As Short = 1

    Public Const POS_LENGTH As Short = 1
    Public Const POS_WIDTH As Short = 2

    ''' <summary>
    ''' In PositionShape, odd rows are never offset. With STAGGER_FIRST_ROW even rows move by minus
    ''' the stagger, and with STAGGER_SECOND_ROW they move by plus the stagger.
    ''' </summary>
    Public Const STAGGER_FIRST_ROW As Short = 1
    Public Const STAGGER_SECOND_ROW As Short = 2

    ''' <summary>
    ''' In the resize routines, H_INSIDE adds or removes at the column 1 or row 1 end of the grid,
    ''' and H_OUTSIDE does so after the last column or row.
    ''' </summary>
    Public Const H_INSIDE As Short = 1
    Public Const H_OUTSIDE As Short = 2

    Public Const DLG_VISIBLE As Short = 1
    Public Const DLG_NOT_VISIBLE As Short = 2

    ''' <summary>
    ''' Indexed (column, row) from 1. Index 0 is never filled. SetPositions rebuilds this array with
    ''' fresh bounds each time the grid changes.
    ''' </summary>
    Public lngSortedIDs(,) As Integer
    ''' <summary>
    ''' Runs parallel to lngSortedIDs, holding the shape object for the same column and row.
    ''' </summary>
    Public objSortedShapes(,) As Object

    ''' <summary>
    ''' Rebuilds the sorted grid from the parent history using the counts in typOldPattern. It
    ''' returns False and removes the add-on component when the history does not hold exactly
    ''' columns times rows shapes.
    ''' </summary>
    Public Function SetPositions(ByRef typOldPattern As typPatternVariables) As Boolean
        Dim i, j As Short
        Dim varHistory As Object
        Dim sngDistance(), sngRowPos(), lngSystemID() As Double
        Dim objOldSortedShapes() As Object
        Dim varShape As Object
        Dim varPosition As Object
        Dim varTemp As Object
        Dim sngTemp As Double
        Dim lngTemp As Integer
        Dim intNumShapes As Short

        Dim intKeep1, intKeep2 As Short

        SetDisplayText(My.Resources.IDS_SB_CALCULATING_POSITIONS, 1)

        ' Redimension the arrays to the correct size
        ReDim lngSortedIDs(typOldPattern.intColNum, typOldPattern.intRowNum)
        ' ReDim without Preserve clears both arrays, so any lookup made before the refill below
        ' finds nothing.
        ReDim objSortedShapes(typOldPattern.intColNum, typOldPattern.intRowNum)

        varHistory = objPattern.objParentHistory

        ' Expected child count. For example, 3 columns and 2 rows means the history must hold
        ' exactly 6 shapes.
        intNumShapes = typOldPattern.intColNum * typOldPattern.intRowNum
        ' Actual number of children in the parent history, compared below with the expected count.
        Dim shapeCount As Short = CShort(objPattern.objParentHistory.Shapes.Count)
        ReDim sngDistance(intNumShapes)
        ReDim sngRowPos(intNumShapes)
        ReDim lngSystemID(intNumShapes)
        ReDim objOldSortedShapes(intNumShapes)

        ' About half the time the pattern fails to find all of the child shapes.
        If intNumShapes = shapeCount Then
            ' The return value is set before any sorting, so callers get True once the counts
            ' match.
            SetPositions = True
            For i = 1 To intNumShapes
                varShape = varHistory.Shapes.Item(i)

                ' Get the position of the shape.
                varPosition = varShape.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
                ' X and Y are converted from page units to centimetres before sorting. Only their
                ' order is used.
                sngDistance(i) = Convert_PageToCm(varPosition.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_X).Value)
                sngRowPos(i) = Convert_PageToCm(varPosition.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Y).Value)
                lngSystemID(i) = varShape.SystemID
                objOldSortedShapes(i) = varShape
            Next
            ' Sort the shapes by row position.
            For i = 1 To intNumShapes - 1
                ' Bubble sort on Y over all shapes. The X, ID and shape arrays are swapped in the
                ' same step, so entry i stays one shape across all four arrays.
                For j = 1 To intNumShapes - 1
                    If sngRowPos(j + 1) < sngRowPos(j) Then
                        sngTemp = sngRowPos(j)
                        sngRowPos(j) = sngRowPos(j + 1)
                        sngRowPos(j + 1) = sngTemp

                        sngTemp = sngDistance(j)
                        sngDistance(j) = sngDistance(j + 1)
                        sngDistance(j + 1) = sngTemp

                        lngTemp = lngSystemID(j)
                        lngSystemID(j) = lngSystemID(j + 1)
                        lngSystemID(j + 1) = lngTemp

                        varTemp = objOldSortedShapes(j)
                        objOldSortedShapes(j) = objOldSortedShapes(j + 1)
                        objOldSortedShapes(j + 1) = varTemp
                    End If
                Next j
            Next i
            ' Sort the shapes of each row by distance.
            For j = 1 To typOldPattern.intRowNum
                ' This assumes each row holds exactly intColNum shapes whose Y values sort ahead
                ' of the next row's. Each block of intColNum consecutive entries is then
                ' bubble-sorted on X only within that block.
                For i = 1 To typOldPattern.intColNum - 1
                    For intKeep1 = 1 To typOldPattern.intColNum - 1
                        ' Flat index of the pair being compared. For example, row 2 with 3 columns
                        ' and intKeep1 = 2 gives 5, which is compared with 6.
                        intKeep2 = (j - 1) * typOldPattern.intColNum + intKeep1
                        If sngDistance(intKeep2 + 1) < sngDistance(intKeep2) Then
                            sngTemp = sngRowPos(intKeep2)
                            sngRowPos(intKeep2) = sngRowPos(intKeep2 + 1)
                            sngRowPos(intKeep2 + 1) = sngTemp

                            sngTemp = sngDistance(intKeep2)
                            sngDistance(intKeep2) = sngDistance(intKeep2 + 1)
                            sngDistance(intKeep2 + 1) = sngTemp

                            lngTemp = lngSystemID(intKeep2)
                            lngSystemID(intKeep2) = lngSystemID(intKeep2 + 1)
                            lngSystemID(intKeep2 + 1) = lngTemp

                            varTemp = objOldSortedShapes(intKeep2)
                            objOldSortedShapes(intKeep2) = objOldSortedShapes(intKeep2 + 1)
                            objOldSortedShapes(intKeep2 + 1) = varTemp
                        End If
                    Next intKeep1
                Next i
            Next j
            For i = 1 To intNumShapes
                ' Converts the flat index back into the grid. For example, i = 7 with 3 columns
                ' gives row Int(6 / 3) + 1 = 3, and the next line gives column 7 - 6 = 1.
                intKeep2 = CShort((Int((i - 1) / typOldPattern.intColNum) + 1))      ' Row number (integer).
                intKeep1 = i - ((intKeep2 - 1) * typOldPattern.intColNum)   ' Column number.
                lngSortedIDs(intKeep1, intKeep2) = CInt(lngSystemID(i))
                objSortedShapes(intKeep1, intKeep2) = objOldSortedShapes(i)
            Next i
        Else
            ' The message is built from seven resource lines joined with new lines.
            System.Windows.Forms.MessageBox.Show(My.Resources.IDS_MB_ERROR_NUMBER_SHAPES_1 & _
            System.Environment.NewLine & My.Resources.IDS_MB_ERROR_NUMBER_SHAPES_2 & _
            System.Environment.NewLine & My.Resources.IDS_MB_ERROR_NUMBER_SHAPES_3 & _
            System.Environment.NewLine & My.Resources.IDS_MB_ERROR_NUMBER_SHAPES_4 & _
            System.Environment.NewLine & My.Resources.IDS_MB_ERROR_NUMBER_SHAPES_5 & _
            System.Environment.NewLine & My.Resources.IDS_MB_ERROR_NUMBER_SHAPES_6 & _
            System.Environment.NewLine & My.Resources.IDS_MB_ERROR_NUMBER_SHAPES_7, _
            My.Resources.IDS_MB_ERROR_NUMBER_SHAPES_TITLE, System.Windows.Forms.MessageBoxButtons.OK, _
            System.Windows.Forms.MessageBoxIcon.Information)
            SetPositions = False
            ' On a count mismatch the add-on component is removed from the parent, and the sorted
            ' arrays are left freshly dimensioned but unfilled.
            RemoveAddonComponent(objPattern.objParent)
        End If
    End Function

    ''' <summary>
    ''' Applies the differences between CurrentPattern and OldPattern. The size behaviours choose
    ''' H_INSIDE or H_OUTSIDE: the width behaviour for rows and the length behaviour for columns.
    ''' lngSortedIDs must already hold the current grid, because SetSpacing and the delete routines
    ''' look shapes up in it.
    ''' </summary>
    Public Sub DispatchOperations(ByRef intLengthSizingBehavior As Short, _
                                  ByRef intWidthSizingBehavior As Short, _
                                  Optional ByRef bForceColumnShift As Boolean = False, _
                                  Optional ByRef bForceRowShift As Boolean = False, _
                                  Optional ByRef bExcludeNewSizeFromShift As Boolean = False)

        ' bForceColumnShift and bForceRowShift are true if for example making a row pattern
        ' with a column pattern where we are only adding rows.  If we still want to recenter
        ' the pattern use these.

        ' bExcludeNewSizeFromShift is used when we are rotating the pattern.  When using this variable
        ' the dimension compensate action is not executed because we don't want it to happen

        Dim sngDistance As Double
        Dim typHandles As typPatternResizing

        ' Are there any spacing changes (to rows, columns or stagger?)
        If Not (CurrentPattern.dblColSpc = OldPattern.dblColSpc) Or _
           Not (CurrentPattern.dblRowSpc = OldPattern.dblRowSpc) Or _
           Not (CurrentPattern.dblStagger = OldPattern.dblStagger) Then
            Dim sngPrevColSpc, sngPrevRowSpc As Double

            ' Saved first because SetSpacing overwrites the spacing in OldPattern.
            sngPrevColSpc = OldPattern.dblColSpc
            sngPrevRowSpc = OldPattern.dblRowSpc
            SetSpacing(CurrentPattern, objPattern.objParentHistory)

            ' Do we need to shift the pattern back together?
            If (CurrentPattern.intColDirection = 1) And (OldPattern.intColNum > 1) Or _
                bForceColumnShift Then

                ' Reached when columns grow with direction 1 from at least two columns, or when
                ' forced. VB evaluates the And before the Or. Excluding the new size measures both
                ' terms over the old column count.
                If bExcludeNewSizeFromShift Then
                    sngDistance = (OldPattern.intColNum - 1) * sngPrevColSpc - _
                            (OldPattern.intColNum - 1) * CurrentPattern.dblColSpc
                Else
                    ' Example: 4 old columns at spacing 2 and 5 columns at spacing 3 give 3 * 2 -
                    ' 4 * 3 = -6. The parent is shifted by that amount along X.
                    sngDistance = (OldPattern.intColNum - 1) * sngPrevColSpc - _
                            (CurrentPattern.intColNum - 1) * CurrentPattern.dblColSpc
                End If
                ' Moves the whole parent along X so that the far end of the grid stays where it
                ' was.
                objPattern.objParent.Shift(sngDistance, 0, 0)
            End If
            ' Same as the column case, but along Y using row counts and row spacing.
            If (CurrentPattern.intRowDirection = 1) And (OldPattern.intRowNum > 1) Or _
                bForceRowShift Then

                If bExcludeNewSizeFromShift Then
                    sngDistance = (OldPattern.intRowNum - 1) * sngPrevRowSpc - _
                            (OldPattern.intRowNum - 1) * CurrentPattern.dblRowSpc
                Else
                    sngDistance = (OldPattern.intRowNum - 1) * sngPrevRowSpc - _
                            (CurrentPattern.intRowNum - 1) * CurrentPattern.dblRowSpc
                End If
                objPattern.objParent.Shift(0, sngDistance, 0)
            End If
        End If

        ' Did the row number change?
        If CurrentPattern.intRowNum < OldPattern.intRowNum Then
            ' Deletions run before creations, and rows before columns. Each step calls
            ' SetPositions, so the next step sees the renumbered grid.
            typHandles.intHandle = intWidthSizingBehavior
            typHandles.intChange = OldPattern.intRowNum - CurrentPattern.intRowNum
            DeleteRows(typHandles)
        End If

        ' Did the column number change?
        If CurrentPattern.intColNum < OldPattern.intColNum Then
            typHandles.intHandle = intLengthSizingBehavior
            typHandles.intChange = OldPattern.intColNum - CurrentPattern.intColNum
            DeleteColumns(typHandles)
        End If

        ' Rows are created only after both deletion steps, so copying works from the already
        ' reduced grid.
        If CurrentPattern.intRowNum > OldPattern.intRowNum Then
            typHandles.intHandle = intWidthSizingBehavior
            typHandles.intChange = CurrentPattern.intRowNum - OldPattern.intRowNum
            CreateRows(typHandles)
        End If

        ' Did the column number change?
        If CurrentPattern.intColNum > OldPattern.intColNum Then
            typHandles.intHandle = intLengthSizingBehavior
            typHandles.intChange = CurrentPattern.intColNum - OldPattern.intColNum
            CreateColumns(typHandles)
        End If

    End Sub

    ''' <summary>
    ''' Removes typHandles.intChange rows from the end chosen by intHandle, lowers
    ''' OldPattern.intRowNum and re-sorts the remaining shapes.
    ''' </summary>
    Public Sub DeleteRows(ByRef typHandles As typPatternResizing)
        Dim intNumCols, intNumRows, intCurRow, i, j As Short
        Dim varShape As Object

        ' Set the display text
        SetDisplayText(My.Resources.IDS_SB_DELETING_ROWS, 1)

        intNumCols = OldPattern.intColNum
        intNumRows = OldPattern.intRowNum

        ' Any intHandle other than H_INSIDE or H_OUTSIDE removes nothing, yet the row count below
        ' is still reduced.
        Select Case typHandles.intHandle
            Case H_INSIDE
                ' H_INSIDE removes rows 1 up to intChange, every column in each.
                For j = 1 To typHandles.intChange
                    For i = 1 To intNumCols
                        varShape = GetShapeFromSystemID(lngSortedIDs(i, j))
                        objPattern.objParentHistory.Shapes.Remove(varShape)
                    Next i
                Next j

                ' If the number of rows removed is odd, then the stagger row needs to be changed.
                If typHandles.intChange Mod 2 Then
                    ' the number of rows removed was odd
                    Select Case OldPattern.intStaggerRow
                        Case STAGGER_FIRST_ROW
                            ' Removing an odd number of leading rows changes the parity of every
                            ' remaining row. Flipping the stagger setting keeps the offset on the
                            ' same physical rows.
                            OldPattern.intStaggerRow = STAGGER_SECOND_ROW
                            CurrentPattern.intStaggerRow = STAGGER_SECOND_ROW
                        Case STAGGER_SECOND_ROW
                            OldPattern.intStaggerRow = STAGGER_FIRST_ROW
                            CurrentPattern.intStaggerRow = STAGGER_FIRST_ROW
                    End Select
                End If

            Case H_OUTSIDE
                For j = 1 To typHandles.intChange
                    For i = 1 To intNumCols
                        ' Counts back from the last row. For example, 5 rows with 2 removed
                        ' deletes row 5, then row 4.
                        intCurRow = intNumRows + 1 - j
                        varShape = GetShapeFromSystemID(lngSortedIDs(i, intCurRow))
                        objPattern.objParentHistory.Shapes.Remove(varShape)
                    Next i
                Next j

        End Select

        ' The reduced count must be set before SetPositions, which expects exactly columns times
        ' rows shapes.
        OldPattern.intRowNum = OldPattern.intRowNum - typHandles.intChange
        ' Rebuilds the grid from the shapes that remain. If that fails the grid is empty, so the
        ' requested settings are matched to the applied ones and the later steps do not run.
        If Not SetPositions(OldPattern) Then
            CurrentPattern.ClonePattern(OldPattern)
        End If

    End Sub

    ''' <summary>
    ''' Column counterpart of DeleteRows. Removing columns leaves row parity unchanged, so the
    ''' stagger setting is not touched.
    ''' </summary>
    Public Sub DeleteColumns(ByRef typHandles As typPatternResizing)
        Dim intNumCols, intNumRows, intCurCol, i, j As Short
        Dim varShape As Object

        ' Set the display text
        SetDisplayText(My.Resources.IDS_SB_DELETING_COLUMNS, 1)

        intNumCols = OldPattern.intColNum
        intNumRows = OldPattern.intRowNum

        Select Case typHandles.intHandle
            Case H_INSIDE
                ' H_INSIDE removes columns 1 up to intChange, every row in each.
                For i = 1 To typHandles.intChange
                    For j = 1 To intNumRows
                        varShape = GetShapeFromSystemID(lngSortedIDs(i, j))
                        objPattern.objParentHistory.Shapes.Remove(varShape)
                    Next j
                Next i

            Case H_OUTSIDE
                For i = 1 To typHandles.intChange
                    For j = 1 To intNumRows
                        ' For example, 6 columns with 2 removed deletes column 6, then column 5.
                        intCurCol = intNumCols + 1 - i
                        varShape = GetShapeFromSystemID(lngSortedIDs(intCurCol, j))
                        objPattern.objParentHistory.Shapes.Remove(varShape)
                    Next j
                Next i

        End Select

        ' The reduced column count must be set before SetPositions validates and re-sorts.
        OldPattern.intColNum = OldPattern.intColNum - typHandles.intChange
        If Not SetPositions(OldPattern) Then
            CurrentPattern.ClonePattern(OldPattern)
        End If

    End Sub

    ''' <summary>
    ''' Adds typHandles.intChange rows by copying the shape at column 1, row 1 and placing each copy
    ''' with PositionShape. It then raises OldPattern.intRowNum and re-sorts.
    ''' </summary>
    Public Sub CreateRows(ByRef typHandles As typPatternResizing)
        Dim varShapeBase, varShapeCopy As Object
        Dim i, j As Short  ' Iterators
        Dim intNumCols, intOldNumRows, intCurRow As Short
        Dim intStaggerRow As Short
        Dim sngCS, sngRS, sngSG As Double

        ' Set the display text
        SetDisplayText(My.Resources.IDS_SB_CREATING_ROWS, 1)

        intNumCols = OldPattern.intColNum
        intOldNumRows = OldPattern.intRowNum
        intStaggerRow = OldPattern.intStaggerRow
        ' Spacing comes from CurrentPattern. DispatchOperations has already applied any spacing
        ' change, so it matches the grid at this point.
        sngCS = CurrentPattern.dblColSpc
        sngRS = CurrentPattern.dblRowSpc
        sngSG = CurrentPattern.dblStagger

        ' Get the first shape in the pattern
        varShapeBase = GetShapeFromSystemID(lngSortedIDs(1, 1))

        Select Case typHandles.intHandle
            Case H_INSIDE
                ' intChange tells us how many new rows to copy to create.
                For j = 1 To typHandles.intChange
                    ' Now copy all of the shapes intNumCols time
                    For i = 1 To intNumCols
                        ' Every new shape is a copy of the same base shape from column 1, row 1.
                        varShapeCopy = varShapeBase.Copy(False)
                        ' Each copy gets an anchor behaviour that stays fixed.
                        UnlinkAnchor(varShapeCopy)
                        ' Position the shape within the pattern (using the old pattern variables).
                        intCurRow = -(j - 1)
                        ' Rows are numbered 0, -1, -2 and so on, so PositionShape places them
                        ' before row 1. For example, j = 2 gives row -1, and Y = -2 times the row
                        ' spacing.
                        PositionShape(varShapeCopy, i, intCurRow, sngCS, sngRS, sngSG, intStaggerRow)
                    Next i
                Next j

                ' If the number of rows being created is odd, then the
                ' stagger row needs to be changed.
                If typHandles.intChange Mod 2 Then ' the number of rows being created is odd
                    ' Adding an odd number of leading rows changes the parity of the old rows, so
                    ' the stagger setting is flipped, as in DeleteRows.
                    Select Case OldPattern.intStaggerRow
                        Case STAGGER_FIRST_ROW
                            OldPattern.intStaggerRow = STAGGER_SECOND_ROW
                            CurrentPattern.intStaggerRow = STAGGER_SECOND_ROW
                        Case STAGGER_SECOND_ROW
                            OldPattern.intStaggerRow = STAGGER_FIRST_ROW
                            CurrentPattern.intStaggerRow = STAGGER_FIRST_ROW
                    End Select
                End If

            Case H_OUTSIDE
                For j = 1 To typHandles.intChange
                    For i = 1 To intNumCols
                        varShapeCopy = varShapeBase.Copy(False)
                        UnlinkAnchor(varShapeCopy)
                        ' New rows follow the last one. For example, 4 rows plus 2 gives rows 5
                        ' and 6.
                        intCurRow = OldPattern.intRowNum + j
                        PositionShape(varShapeCopy, i, intCurRow, sngCS, sngRS, sngSG, intStaggerRow)
                    Next i
                Next j
        End Select

        ' The count is raised before SetPositions so that the check against the history's shape
        ' count matches.
        OldPattern.intRowNum = OldPattern.intRowNum + typHandles.intChange
        If Not SetPositions(OldPattern) Then
            CurrentPattern.ClonePattern(OldPattern)
        End If

    End Sub

    ''' <summary>
    ''' Adds typHandles.intChange columns by copying the column 1, row 1 shape, then raises
    ''' OldPattern.intColNum and re-sorts. Column changes leave the stagger setting as it is.
    ''' </summary>
    Public Sub CreateColumns(ByRef typHandles As typPatternResizing)
        Dim varShapeBase, varShapeCopy As Object
        Dim i, j As Short
        Dim intOldColNum, intCurCol, intNumRows, intStaggerRow As Short
        Dim sngCS, sngRS, sngSG As Double

        ' Set the display text
        SetDisplayText(My.Resources.IDS_SB_CREATING_COLUMNS, 1)

        intOldColNum = OldPattern.intColNum
        intNumRows = OldPattern.intRowNum
        intStaggerRow = OldPattern.intStaggerRow
        sngCS = CurrentPattern.dblColSpc
        sngRS = CurrentPattern.dblRowSpc
        sngSG = CurrentPattern.dblStagger

        '   Get first shape in the pattern.
        varShapeBase = GetShapeFromSystemID(lngSortedIDs(1, 1))

        Select Case typHandles.intHandle
            Case H_INSIDE
                ' intChange tells us how many new columns to copy to create.
                For i = 1 To typHandles.intChange
                    '   Now copy the shape intNumRows times
                    For j = 1 To intNumRows
                        varShapeCopy = varShapeBase.Copy(False)
                        UnlinkAnchor(varShapeCopy)
                        ' Columns are numbered 0, -1 and so on, so they are placed before column
                        ' 1. For example, i = 1 gives X = -1 times the column spacing, adjusted
                        ' for stagger.
                        intCurCol = -(i - 1)
                        ' Position the shape within the pattern (using the old pattern variables).
                        PositionShape(varShapeCopy, intCurCol, j, sngCS, sngRS, sngSG, intStaggerRow)
                    Next j
                Next i

            Case H_OUTSIDE
                For i = 1 To typHandles.intChange
                    For j = 1 To intNumRows
                        varShapeCopy = varShapeBase.Copy(False)
                        UnlinkAnchor(varShapeCopy)
                        ' New columns follow the last one. For example, 3 columns plus 1 gives
                        ' column 4.
                        intCurCol = OldPattern.intColNum + i
                        PositionShape(varShapeCopy, intCurCol, j, sngCS, sngRS, sngSG, intStaggerRow)
                    Next j
                Next i
        End Select

        ' resort them
        OldPattern.intColNum = OldPattern.intColNum + typHandles.intChange
        ' The Boolean result is not used here. A count mismatch still shows the message and
        ' removes the add-on component inside SetPositions.
        SetPositions(OldPattern)

    End Sub

    ''' <summary>
    ''' Re-places every child at the new spacing while keeping its column and row in the grid. It
    ''' then records the new spacing and stagger row in OldPattern.
    ''' </summary>
    Public Sub SetSpacing(ByRef typNewPattern As typPatternVariables, ByRef objHistory As Object)
        ' Doesn't change order of objects.
        ' PositionShape must have shape values with 0 offset.
        Dim i As Short
        Dim sngNS, sngES, sngSG As Double
        Dim intRowPos, intColPos As Short
        Dim sngRowOrig, sngColOrig As Double
        Dim varFirstPosition, varShape As Object
        Dim lngShapePtr As Integer
        Dim varOldPosition As Object

        SetDisplayText(My.Resources.IDS_SB_UPDATING_SPACING, 1)

        sngNS = typNewPattern.dblColSpc
        sngES = typNewPattern.dblRowSpc
        sngSG = typNewPattern.dblStagger

        ' The column 1, row 1 shape gives the origin every other shape is measured from. Its raw X
        ' and Y are read once, before any shape moves.
        varFirstPosition = GetShapeFromSystemID(lngSortedIDs(1, 1)).Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
        sngColOrig = varFirstPosition.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_X).Value
        sngRowOrig = varFirstPosition.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Y).Value

        ' Goes through the history in its own order. Grid positions come from lngSortedIDs, not
        ' from this loop's index.
        For i = 1 To objHistory.Shapes.Count
            varShape = objHistory.Shapes.Item(i)
            varOldPosition = varShape.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
            lngShapePtr = varShape.SystemID
            ' Each shape is first put back on the origin so that PositionShape can apply its
            ' offset from there. The origin shape itself gets an offset of 0.
            varOldPosition.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_X).Value = sngColOrig
            varOldPosition.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Y).Value = sngRowOrig
            intRowPos = GetPositionFromSystemID(lngShapePtr).intRowPos
            intColPos = GetPositionFromSystemID(lngShapePtr).intColPos
            ' Looks up the shape's column and row. An ID missing from the grid yields 0 for both.
            PositionShape(varShape, intColPos, intRowPos, sngNS, sngES, sngSG, typNewPattern.intStaggerRow)
        Next i

        ' Only spacing, stagger and stagger row are stored here. The counts in OldPattern are
        ' changed by the resize routines.
        OldPattern.dblColSpc = typNewPattern.dblColSpc
        OldPattern.dblRowSpc = typNewPattern.dblRowSpc
        OldPattern.dblStagger = typNewPattern.dblStagger
        OldPattern.intStaggerRow = typNewPattern.intStaggerRow
    End Sub


    ''' <summary>
    ''' Moves a shape by its offset from column 1, row 1 of the grid. Column and row may be 0 or
    ''' negative for cells before the first one.
    ''' </summary>
    Public Sub PositionShape(ByRef objShape As Object, ByRef intColPos As Short, _
        ByRef intRowPos As Short, ByRef dblColSpc As Double, _
        ByRef dblRowSpc As Double, ByRef dblStagger As Double, ByRef intStaggerRow As Short)
        ' This subroutine shifts the child shapes.
        Dim sngNewX, sngNewY As Double

        ' For example, row 3 at spacing 2 gives Y = 4, and row 0 gives Y = -2.
        sngNewY = (intRowPos - 1) * dblRowSpc

        ' Determine the X position based upon the stagger row setting.
        Select Case intStaggerRow
            Case STAGGER_FIRST_ROW
                ' Example: column 3, row 2, column spacing 2 and stagger 0.5 give X = 3.5 here, or
                ' 4.5 with STAGGER_SECOND_ROW. VB's Mod keeps the sign, so row -1 counts as odd.
                If intRowPos Mod 2 = 0 Then
                    sngNewX = (intColPos - 1) * dblColSpc - dblStagger
                Else
                    sngNewX = (intColPos - 1) * dblColSpc
                End If
            Case STAGGER_SECOND_ROW
                If intRowPos Mod 2 = 0 Then
                    sngNewX = (intColPos - 1) * dblColSpc + dblStagger
                Else
                    sngNewX = (intColPos - 1) * dblColSpc
                End If
        End Select

        ' A stagger row value matching neither case leaves X at 0. Shapes that
        ' DoesChildShapeGetUpdated accepts are updated after the shift.
        objShape.Shift(sngNewX, sngNewY, 0, True)
        If DoesChildShapeGetUpdated(objShape) Then objShape.Update()

    End Sub

    ''' <summary>
    ''' Column and row of a shape in lngSortedIDs, as returned by GetPositionFromSystemID.
    ''' </summary>
    Public Structure typPatternPosition
        Dim intRowPos As Short
        Dim intColPos As Short
    End Structure

    ''' <summary>
    ''' intHandle holds H_INSIDE or H_OUTSIDE, and intChange holds how many rows or columns to add
    ''' or remove.
    ''' </summary>
    Public Structure typPatternResizing
        Dim intHandle As Short
        Dim intChange As Short
    End Structure

    ''' <summary>
    ''' Linear search of lngSortedIDs for the ID. If none matches, the default structure with column
    ''' 0 and row 0 is returned.
    ''' </summary>
    Public Function GetPositionFromSystemID(ByRef lngSystemID As Integer) As typPatternPosition
        Dim i, j, intNumCols, intNumRows As Short
        ' The upper bounds equal the column and row counts that SetPositions used when it
        ' dimensioned the array.
        intNumCols = UBound(lngSortedIDs, 1)
        intNumRows = UBound(lngSortedIDs, 2)

        For i = 1 To intNumCols
            For j = 1 To intNumRows
                If lngSortedIDs(i, j) = lngSystemID Then
                    GetPositionFromSystemID.intColPos = i
                    GetPositionFromSystemID.intRowPos = j
                    Exit Function
                End If
            Next j
        Next i
    End Function

    ''' <summary>
    ''' Finds the shape at the ID's grid cell. An unknown ID maps to cell (0,0), which SetPositions
    ''' never fills, so Nothing is returned.
    ''' </summary>
    Public Function GetShapeFromSystemID(ByRef lngSystemID As Integer) As Object
        Dim intColPos, intRowPos As Short
        intColPos = GetPositionFromSystemID(lngSystemID).intColPos
        intRowPos = GetPositionFromSystemID(lngSystemID).intRowPos
        GetShapeFromSystemID = objSortedShapes(intColPos, intRowPos)
    End Function

    ''' <summary>
    ''' Resets and configures the shape's sizebox, moves the attachment point to the sizebox centre,
    ''' and shifts the shape by the same amount. It then unlinks the children and stores the sizebox
    ''' extents and the anchor position in the pattern variables.
    ''' </summary>
    Public Sub UpdateSizebox(ByRef objShape As Object)
        ' Set information popup
        Dim varSB As Object
        Dim sngExtentX, sngExtentY As Double
        Dim sngJunk1, sngJunk2, sngJunk3 As Double

        ' Reset sizebox
        SetDisplayText(My.Resources.IDS_SB_UPDATING_SIZEBOX_RESETTING, 1)
        ' Make sure that one sizebox doesn't affect another
        objShape.ResetSizeBox()
        ' Read after the reset, so the settings below apply to the fresh sizebox.
        varSB = objShape.Components(EyeShapeComponentTypes.eyeSizeBox).Item(1)

        SetDisplayText(My.Resources.IDS_SB_UPDATING_SIZEBOX_POSITIONING, 1)
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxPositionX).Value = 0
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxPositionY).Value = 0
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxConstrainProportions).Value = 1
        ' All three drag points are given the bottom-left fixed point.
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxDragBottomLeftPoint).Value = EyeSizeboxFixedPoints.eyeSizeboxFixedPointBottomLeft
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxDragTopLeftPoint).Value = EyeSizeboxFixedPoints.eyeSizeboxFixedPointBottomLeft
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxDragTopRightPoint).Value = EyeSizeboxFixedPoints.eyeSizeboxFixedPointBottomLeft
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxDisplayCondition).Value = EyeSizeboxDisplayTypes.eyeSizeBoxDisplayWhenHighlighted
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxBehavior).Value = EyeSizeboxLinkHandles.eyeSizeboxNoLink
        varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxMinDragSize).Value = 1

        ' get some variables
        Dim varShapeAnchor As Object
        varShapeAnchor = objShape.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)

        Dim varParentPos As Object
        varParentPos = objShape.Components(EyeShapeComponentTypes.eyeAttachments).Item(1)
        ' The previous attachment coordinates are kept so that the shift below can be the
        ' difference between the new and old values.
        sngJunk1 = varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_X).Value
        sngJunk2 = varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Y).Value
        sngJunk3 = varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Z).Value

        ' Sets the attachment point to half the sizebox extents. For example, extents 10 by 6 give
        ' 5 and 3.
        varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_X).Value = varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxExtentX).Value / 2
        varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Y).Value = varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxExtentY).Value / 2
        varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Z).Value = 0
        ' The page-unit differences are converted to centimetres before Shift. For example, an X
        ' that moves from 2 to 5 shifts by the centimetre value of 3.
        objShape.Shift(Convert_PageToCm(varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_X).Value - sngJunk1), Convert_PageToCm(varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Y).Value - sngJunk2), Convert_PageToCm(varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Z).Value - sngJunk3))

        ' Now, we need to disconnect all our members.
        UnlinkMembers(objShape)

        ' Convert to cm and set values
        sngExtentX = Convert_PageToCm(varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxExtentX).Value)
        ' Extents are converted to centimetres before they are stored through SetVariable.
        sngExtentY = Convert_PageToCm(varSB.Variable(EyeSizeboxComponentVariables.eyeSizeboxExtentY).Value)
        ' These functions take care of checking the variables.
        SetVariable(PV_SB_LENGTH, sngExtentX)
        SetVariable(PV_SB_WIDTH, sngExtentY)

        ' Move the anchor to the new place.
        sngExtentX = Convert_PageToCm(varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_X).Value)
        sngExtentY = Convert_PageToCm(varParentPos.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchor_Y).Value)
        ' The anchor values are the attachment coordinates written above, converted to
        ' centimetres.
        SetVariable(PV_ANCHOR_LENGTH, sngExtentX)
        SetVariable(PV_ANCHOR_WIDTH, sngExtentY)
    End Sub

    ''' <summary>
    ''' For each child in the parent's history, replaces the expressions on the first three position
    ''' and attachment variables, and on the first two sizebox variables, while keeping their
    ''' current values.
    ''' </summary>
    Public Sub UnlinkMembers(ByRef objParent As Object)
        Dim i As Short
        Dim intChildVariables As Short
        Dim sngChildVariable As Double
        Dim varShape, varParentVars, varChildSizeboxPosVars, varChildSizeboxVars As Object
        Dim varFirstChildSizeboxVars As Object = Nothing
        Dim blnModSB As Boolean
        ' Set information popup
        SetDisplayText(My.Resources.IDS_SB_UPDATING_SIZEBOX_UNLINKING, 1)

        ' The children come from the parent's shape history, not from the sorted grid arrays.
        varParentVars = GetShapeHistory(objParent).objHistory
        For i = 1 To varParentVars.Shapes.Count
            varShape = varParentVars.Shapes.Item(i)
            varChildSizeboxPosVars = varShape.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
            varChildSizeboxVars = varShape.Components(EyeShapeComponentTypes.eyeAttachments).Item(1)

            ' Only children that have a sizebox get the sizebox step below.
            If varShape.Components(EyeShapeComponentTypes.eyeSizeBox).Count = 0 Then
                blnModSB = False
            ElseIf varShape.Components(EyeShapeComponentTypes.eyeSizeBox).Count > 0 Then
                blnModSB = True
                varFirstChildSizeboxVars = varShape.Components(EyeShapeComponentTypes.eyeSizeBox).Item(1)
            End If

            For intChildVariables = 1 To 3  ' Position Shape
                ' The value is read before the expression is replaced and written back afterwards,
                ' so the child keeps its current number.
                sngChildVariable = varChildSizeboxPosVars.Variable(intChildVariables).Value
                varChildSizeboxPosVars.Variable(intChildVariables).Expression = "1"
                varChildSizeboxPosVars.Variable(intChildVariables).Value = sngChildVariable
            Next
            For intChildVariables = 1 To 3
                sngChildVariable = varChildSizeboxVars.Variable(intChildVariables).Value
                varChildSizeboxVars.Variable(intChildVariables).Expression = "1"
                varChildSizeboxVars.Variable(intChildVariables).Value = sngChildVariable
            Next

            If blnModSB = True Then ' If the shape has a sizebox
                ' Only the first two sizebox variables are handled.
                For intChildVariables = 1 To 2  ' Size of Sizebox
                    sngChildVariable = varFirstChildSizeboxVars.Variable(intChildVariables).Value
                    varFirstChildSizeboxVars.Variable(intChildVariables).Expression = "1"
                    varFirstChildSizeboxVars.Variable(intChildVariables).Value = sngChildVariable
                Next
            End If

            ' Each child is updated only when the pattern's child is marked as an Intellishape.
            If objPattern.blnChildIsIntellishape Then
                varShape.Update()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives the shape an anchor behaviour that stays fixed, adding the component when the shape
    ''' has none. Otherwise it reuses the first existing one.
    ''' </summary>
    Public Sub UnlinkAnchor(ByRef objShape As Object)
        Dim varShapeAnchor As Object
        If objShape.Components(EyeShapeComponentTypes.eyeAnchorBehavior).Count = 0 Then
            varShapeAnchor = objShape.Components(EyeShapeComponentTypes.eyeAnchorBehavior).Add
        Else
            varShapeAnchor = objShape.Components(EyeShapeComponentTypes.eyeAnchorBehavior).Item(1)
        End If
        varShapeAnchor.Variable(EyeBehaviorComponentVariables.eyeBehaviourVariable).Value = EyeMoveBehaviorTypes.eyeSizeBoxAnchorStayFixed
    End Sub

    ''' <summary>
    ''' Writes all eight settings to the pattern variables, using the same indices that
    ''' SetOldPattern reads.
    ''' </summary>
    Public Sub SaveVariables(ByRef Variables As typPatternVariables)
        SetVariable(PV_COLNUM, Variables.intColNum)
        SetVariable(PV_ROWNUM, Variables.intRowNum)
        SetVariable(PV_COLSPC, Variables.dblColSpc)
        SetVariable(PV_ROWSPC, Variables.dblRowSpc)
        SetVariable(PV_STAGGER, Variables.dblStagger)
        SetVariable(PV_STAGGER_ROW, Variables.intStaggerRow)
        SetVariable(PV_COL_DIR, Variables.intColDirection)
        SetVariable(PV_ROW_DIR, Variables.intRowDirection)
    End Sub

    ''' <summary>
    ''' Loads OldPattern from the stored pattern variables. Spacing and stagger are loaded here as
    ''' well as the counts.
    ''' </summary>
    Public Sub SetOldPattern()
        OldPattern.intColNum = GetVariable(PV_COLNUM)
        OldPattern.intRowNum = GetVariable(PV_ROWNUM)
        OldPattern.dblColSpc = GetVariable(PV_COLSPC)
        OldPattern.dblRowSpc = GetVariable(PV_ROWSPC)
        OldPattern.dblStagger = GetVariable(PV_STAGGER)
        OldPattern.intStaggerRow = GetVariable(PV_STAGGER_ROW)
        OldPattern.intColDirection = GetVariable(PV_COL_DIR)
        OldPattern.intRowDirection = GetVariable(PV_ROW_DIR)
    End Sub

    '******NOTE This code is used for 2D shaps only!*****
    Public Sub DeleteDirectionArrows()
        ' Delete arrow
        Dim varArrowParent As Object
        Dim objShapeUtils As New ICAOCommon.SceneUtils
        ' Removes the arrow from its parent's history only when bArrowCreated is True.
        If bArrowCreated = True Then
            varArrowParent = objShapeUtils.GetShapeParent(obj2DArrow)
            objShapeUtils.GetShapeHistory(varArrowParent).Shapes.Remove(obj2DArrow)
        End If
    End Sub

End Module
