' Keeps a shared two-dimensional table of part dimensions, indexed as (column, row) with data from
' index 1, and looks values up in it for several part families. The per-part functions turn a part
' code and a dimension code into a column number and pass it to one of three lookups.
' GetTableValue keys on column 1 and either interpolates linearly or scales through the origin.
' GetTableValueFromPath narrows through several sorted key columns, then interpolates on the first
' key that has no exact match. GetBeamTableValue and GetCFSTableValue parse numbers out of a
' designation string and find the row whose keys equal them. Callers must fill dblDimensionsTable,
' and for beams tBeamDesignationArray, before any lookup; the table can also be trimmed by row and
' converted between millimeters and inches in place.
Option Explicit On

Module Dimensions

    ''' <summary>
    ''' The first index selects the column and the second the row, and the loops here start at index
    ''' 1 in both. Rows sit in the last dimension so that RemoveRow can shrink them with ReDim
    ''' Preserve, which can only resize the last dimension of an array.
    ''' </summary>
    Public dblDimensionsTable(,) As Double
    ''' <summary>
    ''' Entry i holds the numbers parsed from a beam designation for table row i. GetBeamTableValue
    ''' searches it from index 1, and for its parse types 3 and 4 it pairs entry i with the entry
    ''' half the upper bound further on.
    ''' </summary>
    Public tBeamDesignationArray() As tBeamDesignation

    ''' <summary>
    ''' Holds up to three numeric parts of one designation; which fields are filled depends on the
    ''' parse type that later reads them.
    ''' </summary>
    Public Structure tBeamDesignation
        Dim First As Double
        Dim Second_Renamed As Double
        Dim Third As Double
    End Structure

    ''' <summary>
    ''' Deletes every row whose value in intColumn equals dblValue, shrinking the table by one row
    ''' per hit through RemoveRow. Equality is a plain Double comparison, so a value that differs in
    ''' its last bits, for example after a unit conversion, is not removed.
    ''' </summary>
    Public Sub RemoveRowsThatContainValueInColumn(ByRef intColumn As Short, ByRef dblValue As Double)

        ' Sub: RemoveRowsThatContainValueInColumn
        '
        ' Purpose:  Removes all rows from the dimension table
        '           that have the column intColumn with
        '           a value of dblValue.
        '
        ' ByVal intColumn As Integer
        ' ByVal dblValue As Double

        Dim intRow As Integer

        ' Walking from the last row down means each removal only shifts rows that were already
        ' checked; going forward, the row that slides into intRow would be skipped. For rows 1 to
        ' 4 holding 5, 5, 7, 5 and value 5, rows 4, 2 and 1 are removed in that order and only the
        ' 7 remains.
        For intRow = UBound(dblDimensionsTable, 2) To 1 Step -1
            ' We need to go backwards through the rows so that
            ' we don't muck anything up when removing rows!
            If dblDimensionsTable(intColumn, intRow) = dblValue Then
                ' The extra parentheses turn the argument into an expression, so the ByRef
                ' parameter receives a temporary and cannot alter the loop counter.
                RemoveRow((intRow))
            End If
        Next


    End Sub

    ''' <summary>
    ''' Closes the gap by copying each later row one position up, then drops the duplicated last
    ''' row. Row is expected to lie between 1 and the row upper bound; for the last row nothing is
    ''' copied and only the resize happens.
    ''' </summary>
    Public Sub RemoveRow(ByRef Row As Integer)

        ' Sub: RemoveRow
        '
        ' Purpose:  Removes a row from the dimension table and
        '           moves the following rows up.
        '
        ' ByVal Row As Integer

        Dim intRow As Integer
        Dim intColumn As Integer

        Dim intColCount As Integer
        Dim intRowCount As Integer
        ' Both bounds are read before the shift, because the resize below computes the new row
        ' bound from the old one.
        intColCount = UBound(dblDimensionsTable, 1)
        intRowCount = UBound(dblDimensionsTable, 2)

        ' Copies run top-down, so each row is read before it is overwritten; removing row 2 of 4
        ' copies row 3 into 2, then row 4 into 3. Only indices from 1 are copied, so column 0
        ' keeps its values at their positions.
        For intRow = Row To intRowCount - 1
            For intColumn = 1 To intColCount
                dblDimensionsTable(intColumn, intRow) = dblDimensionsTable(intColumn, intRow + 1)
            Next
        Next

        ' Preserve keeps the existing values while the row dimension loses its last index; this
        ' works only because rows are the last dimension of the array.
        ReDim Preserve dblDimensionsTable(intColCount, intRowCount - 1)

    End Sub
    ''' <summary>
    ''' Looks up result column intColumn in a table whose key columns 1, 2, 3 and so on are sorted
    ''' in that order, where dblPaths(k-1) is the wanted key for column k. Each exact key match
    ''' shrinks the searched block to the run of rows sharing that key. At the first key without a
    ''' match, it interpolates or extrapolates on that column alone and sets bInterpolated to True.
    ''' With no path values it returns 0 and leaves bInterpolated unchanged.
    ''' </summary>
    Public Function GetTableValueFromPath(ByRef intColumn As Short,
                                          ByRef bInterpolated As Boolean,
                                          ParamArray dblPaths() As Object) As Double

        ' Function: GetTableValueFromPath
        '
        ' Purpose:  Given more than one value as a path, this function
        '           extracts a value from a 3 dimensional data table.
        '
        '           Note: The data table must be sorted according to the
        '           values in the path.
        '
        ' Returns:  The matching or interpolated value.
        '
        ' ByVal intColumn As Integer
        ' ByRef bInterpolated As Boolean
        ' ParamArray dblPaths() As Object


        Dim intNumberOfColumns As Integer
        Dim intNumberOfPaths As Integer
        Dim intRow As Integer
        ' Holds the lower neighbour row found when interpolating inside the block.
        Dim lngExactMatch As Integer

        ' Receives the row upper bound from the second dimension, so the first block below spans
        ' every row of the table.
        intNumberOfColumns = UBound(dblDimensionsTable, 2)
        ' An empty ParamArray has an upper bound of -1, which gives a count of 0 and sends control
        ' to the branch that returns 0.
        intNumberOfPaths = UBound(dblPaths) - LBound(dblPaths) + 1

        If intNumberOfPaths > 0 Then

            ' This function will check the values in the table. Each
            ' path should contain a value. The data table is checked
            ' from the first value to the last. If the path value matches
            ' a table value exactly, that exact match is used to make
            ' the next selection. (For example, if you provided table
            ' values for a given bore and an exact outside diameter match,
            ' the thickness would be the next table value we looked at.)
            '
            ' If there are no more values, we exit and return that value.
            '
            ' If the path goes to the desired path value and an exact
            ' match is not found, we do not step back. We grab this
            ' value and interpolate off the next value. We then exit.

            Dim intSortValues(0 To intNumberOfPaths) As Integer
            ' lngStartingRow and lngNumberOfRows describe the current block of candidate rows;
            ' they start as the whole table and shrink after every exact match.
            Dim lngStartingRow As Integer
            Dim lngNumberOfRows As Integer

            lngStartingRow = 1
            ' The first block runs from row 1 through the last row.
            lngNumberOfRows = intNumberOfColumns


            ' Path k is always tested against table column k, so the order of dblPaths must follow
            ' the key columns. intSortValues(k) records the matched row, and slot 0 is left at 0.
            For intRow = 1 To intNumberOfPaths


                ' This is an exact search only. A result of 0 means column k has no row equal to
                ' the path value inside the current block, either because a larger value came
                ' first or because every value was smaller.
                intSortValues(intRow) = GetRowFromColumnValue((CShort(intRow)),
                                                             CDbl(dblPaths(intRow - 1)),
                                                             lngStartingRow,
                                                             lngNumberOfRows)

                If intSortValues(intRow) = 0 Then
                    ' No exact match.
                    Exit For

                Else
                    ' Rows of the current block that remain from the matched row onward.
                    lngNumberOfRows = lngStartingRow + lngNumberOfRows - intSortValues(intRow)
                    ' Example: a block of rows 1 to 5 with column 1 values 10, 10, 10, 20, 20 and
                    ' path value 10 matches row 1. The remaining count is 1 + 5 - 1 = 5, the block
                    ' starts at row 1, and the Min with the run of three identical 10s leaves rows
                    ' 1 to 3 for the next key column.
                    lngStartingRow = intSortValues(intRow)
                    ' Limiting the block to the run of identical values keeps the next column's
                    ' search from crossing into rows that belong to a different key; the Min also
                    ' keeps the block inside the old one.
                    lngNumberOfRows = Math.Min(lngNumberOfRows, GetNumberOfIdenticalValues((CShort(intRow)),
                                                                lngStartingRow,
                                                                False))
                End If

            Next intRow

            ' After a full pass the For counter is one past the last path. A counter still within
            ' range therefore means the loop left early at the path with no exact match, and
            ' intRow names that key column.
            If intRow <= intNumberOfPaths Then
                ' There is not an exact match. We have to interpolate.
                bInterpolated = True

                Dim dblInterpolatedValue As Double
                Dim lngStartIndex As Integer
                Dim lngEndIndex As Integer
                ' Index 1 describes the run of rows at or below x and index 2 the run above it;
                ' index 0 is not used.
                Dim lngValueCount(0 To 2) As Integer
                Dim dblAverageValue(0 To 2) As Double
                ' dblMValue and dblAxPlusB are the slope and intercept of the final line y = M*x +
                ' B.
                Dim dblMValue As Double
                Dim dblNValue As Double
                Dim dblAx As Double
                Dim dblAxPlusB As Double

                ' Only the failing path value matters from here on. Later path values are ignored,
                ' and earlier ones have already fixed the block from lngStartIndex to lngEndIndex.
                dblInterpolatedValue = CDbl(dblPaths(intRow - 1))
                lngStartIndex = lngStartingRow
                ' lngEndIndex is the last row of the current block: start plus count minus one.
                lngEndIndex = lngStartingRow + (lngNumberOfRows - 1)

                ' Below the block's first key, the result is scaled through the origin: the
                ' average result over the first key's run, times x, divided by that key. For
                ' example, a first key of 10 with results 4 and 6 averages to 5, so x = 8 returns
                ' 5 * 8 / 10 = 4.
                If dblInterpolatedValue < dblDimensionsTable(intRow, lngStartIndex) Then

                    ' Interpolated value occurs before any table value.
                    ' Extrapolate using the first table value.
                    ' Y = AX

                    lngValueCount(1) = Math.Min(GetNumberOfIdenticalValues((CShort(intRow)),
                                                                 lngStartIndex, False), lngNumberOfRows)
                    ' Averaging over rows that share one key collapses entries that differ only in
                    ' later, unmatched key columns into a single point.
                    dblAverageValue(1) = CDbl(GetColumnAverage(intColumn,
                                                              lngStartIndex,
                                                              lngValueCount(1)))

                    dblAx = dblAverageValue(1)
                    ' dblNValue is the block's first key, the x of the point the line passes
                    ' through.
                    dblNValue = dblDimensionsTable(intRow, lngStartIndex)

                    ' This is Y = AX with A being the average over the first key divided by that
                    ' key, so the intercept is 0.
                    dblMValue = dblAx / dblNValue
                    dblAxPlusB = 0

                Else

                    ' Inside the block, the two keys around x are used: the run ending just below
                    ' x and the run starting just above it.
                    If dblInterpolatedValue >= dblDimensionsTable(intRow, lngStartIndex) And
                                                 dblInterpolatedValue <= dblDimensionsTable(intRow, lngEndIndex) Then
                        ' With bExactMatch False, the search returns the row before the first key
                        ' larger than x, which is the last row of the lower run.
                        lngExactMatch = GetRowFromColumnValue((CShort(intRow)), CDbl(dblPaths(intRow - 1)), lngStartIndex, lngEndIndex, False)

                        ' Counting backwards from the lower row finds how many rows share its key,
                        ' capped so the run does not reach above the block start.
                        lngValueCount(1) = Math.Min(GetNumberOfIdenticalValues((CShort(intRow)), lngExactMatch, True), lngExactMatch - lngStartIndex + 1)

                        ' Counting forward from the next row does the same for the upper key,
                        ' capped at the rows left before the block end.
                        lngValueCount(2) = Math.Min(GetNumberOfIdenticalValues((CShort(intRow)), lngExactMatch + 1, False), lngEndIndex - lngExactMatch)

                        ' The lower run starts at lngExactMatch minus its length plus one, so both
                        ' averages cover whole runs.
                        dblAverageValue(1) = CDbl(GetColumnAverage(intColumn, lngExactMatch - (lngValueCount(1) - 1), lngValueCount(1)))
                        dblAverageValue(2) = CDbl(GetColumnAverage(intColumn, lngExactMatch + 1, lngValueCount(2)))

                        ' Worked example: keys 10, 10, 20 with results 4, 6, 10 and x = 15 give
                        ' lower row 2 and runs of 2 and 1. The averages are 5 and 10, the slope is
                        ' (10 - 5) / (20 - 10) = 0.5, the intercept is 5 - 0.5 * 10 = 0, and the
                        ' result is 7.5.
                        dblAx = dblAverageValue(2) - dblAverageValue(1)
                        dblNValue = dblDimensionsTable(intRow, lngExactMatch + 1) - dblDimensionsTable(intRow, lngExactMatch)

                        dblMValue = dblAx / dblNValue
                        ' The intercept places the line through the lower point, so M*x + B passes
                        ' through both run averages.
                        dblAxPlusB = dblAverageValue(1) - dblMValue * dblDimensionsTable(intRow, lngExactMatch)

                    ElseIf dblInterpolatedValue > dblDimensionsTable(intRow, lngEndIndex) Then
                        ' We can extrapolate using the last table value.
                        ' Y = AX
                        lngValueCount(1) = Math.Min(GetNumberOfIdenticalValues((CShort(intRow)), lngEndIndex, True), lngNumberOfRows)
                        ' Above the block, the last key's run is counted backwards from the block
                        ' end, capped at the block size, averaged, and scaled through the origin
                        ' like the low case.
                        dblAverageValue(1) = CDbl(GetColumnAverage(intColumn, lngEndIndex - (lngValueCount(1) - 1), lngValueCount(1)))
                        dblAx = dblAverageValue(1)
                        dblNValue = dblDimensionsTable(intRow, lngEndIndex)

                        ' For example, a last key of 20 with an average result of 10 gives a slope
                        ' of 0.5, so x = 30 returns 15.
                        dblMValue = dblAx / dblNValue
                        dblAxPlusB = 0

                    End If
                End If

                ' The slope and intercept from the case that applied are evaluated at the failing
                ' path value. The multiplication works on the boxed path value, and CDbl brings
                ' the result back to Double.
                GetTableValueFromPath = CDbl(dblMValue * dblPaths(intRow - 1) + dblAxPlusB)

            Else
                ' This value exists in the table. We need to grab it.
                bInterpolated = False
                ' Every path matched and the counter is n + 1, so intSortValues(n) supplies the
                ' row. That row is the first of the final run, so when several rows share all the
                ' given keys, the earliest one wins.
                GetTableValueFromPath = dblDimensionsTable(intColumn, intSortValues(intRow - 1))
            End If


        Else
            ' No path values were given, so there is nothing to look up.
            GetTableValueFromPath = 0
        End If

    End Function

    ''' <summary>
    ''' Returns the arithmetic mean of intColumn over lngNumberOfRows consecutive rows starting at
    ''' lngStartingRow. With no As clause the result is an Object, which is why callers convert it
    ''' with CDbl.
    ''' </summary>
    Private Function GetColumnAverage(ByRef intColumn As Short,
                                      ByRef lngStartingRow As Integer,
                                      ByRef lngNumberOfRows As Integer)

        ' Function: GetColumnAverage
        '
        ' Returns:  Average value in column from row to row.
        '
        ' ByVal intColumn As Integer
        ' ByVal lngStartingRow As Integer
        ' ByVal lngNumberOfRows As Integer

        Dim dblSum As Double
        Dim lngIndex As Integer

        dblSum = 0

        ' The last row read is start + count - 1; for example, start 4 and count 3 cover rows 4, 5
        ' and 6.
        For lngIndex = lngStartingRow To lngStartingRow + (lngNumberOfRows - 1)
            dblSum = dblSum + dblDimensionsTable(intColumn, lngIndex)
        Next

        ' The division uses the requested row count, so the caller must keep the whole range
        ' inside the table.
        GetColumnAverage = dblSum / lngNumberOfRows

    End Function

    ''' <summary>
    ''' Counts the run of consecutive rows, including the starting one, whose value in intColumn
    ''' equals the starting row's value. It walks up when bBackwards is True and down otherwise. For
    ''' column values 5, 5, 5, 7 it returns 3 from row 1 going forward and 3 from row 3 going
    ''' backward; a start past the last row gives 0.
    ''' </summary>
    Private Function GetNumberOfIdenticalValues(ByRef intColumn As Short,
                                                ByRef lngStartingRow As Integer,
                                                Optional ByRef bBackwards As Boolean = False) As Integer

        ' Function: GetNumberOfIdenticalValues
        '
        ' Purpose:  Starting with lngStartingRow, this function
        '           determines how many rows in column intColumn
        '           have the same value.
        '
        ' Returns:  The number of like rows.
        '
        ' ByVal intColumn As Integer
        ' ByVal lngStartingRow As Integer
        ' ByVal bBackwards As Boolean

        Dim dblValue As Double
        Dim lngNumberOfMatches As Integer
        Dim lngIndex As Integer
        Dim bContinue As Boolean
        Dim intMaxRows As Integer

        intMaxRows = UBound(dblDimensionsTable, 2)

        ' A start beyond the last row returns 0 without reading the table.
        If lngStartingRow <= intMaxRows Then

            ' The reference value comes from the start row, so the start row itself counts as the
            ' first match on the first pass.
            dblValue = dblDimensionsTable(intColumn, lngStartingRow)
            bContinue = True
            lngNumberOfMatches = 0

            lngIndex = lngStartingRow
            Do While bContinue

                ' The row bounds end the walk at row 1 going backward or at the last row going
                ' forward, so a run touching either edge stops there.
                If lngIndex <= intMaxRows And lngIndex >= 1 Then

                    ' The run ends at the first differing value, and equal values further on are
                    ' not counted. This relies on the table being sorted, so that equal keys are
                    ' adjacent.
                    If dblValue = dblDimensionsTable(intColumn, lngIndex) Then

                        'match
                        lngNumberOfMatches = lngNumberOfMatches + 1

                        ' The direction only changes the step; the equality test is the same
                        ' either way.
                        If bBackwards Then
                            lngIndex = lngIndex - 1
                        Else
                            lngIndex = lngIndex + 1
                        End If

                    Else

                        'done
                        bContinue = False

                    End If

                Else

                    'done
                    bContinue = False

                End If

            Loop

        Else

            lngNumberOfMatches = 0

        End If

        GetNumberOfIdenticalValues = lngNumberOfMatches

    End Function

    ''' <summary>
    ''' Scans intColumn over a window of rows for dblValue and assumes ascending order. The first
    ''' equal row is returned. When a larger value is reached first, the result is 0 for an exact
    ''' search or the row just before it otherwise. A window whose values are all smaller returns 0
    ''' in both modes.
    ''' </summary>
    Private Function GetRowFromColumnValue(ByRef intColumn As Short,
                                           ByRef dblValue As Double,
                                           Optional ByRef lngStartingRow As Integer = 0,
                                           Optional ByRef lngNumberOfRows As Integer = 0,
                                           Optional ByRef bExactMatch As Boolean = True) As Integer

        ' Function: GetRowFromColumnValue
        '
        ' Purpose:  Given a value, this function attempts to find
        '           the row in which that value appears in the table.
        '           If the value appears in the table, then a match
        '           is found. If the value isn't in the table, this
        '           function finds the closest matching row in the table.
        '           It returns the closest matching row or the number of
        '           the matching row based on the settings for bExactMatch.
        '
        ' Returns:  The row number or 0 if bExactMatch = True and there
        '           is no exact matching row in the table.
        '
        ' ByVal intColumn As Integer
        ' ByVal dblValue As Double
        ' ByVal lngStartingRow As Integer
        ' ByVal lngNumberOfRows As Integer
        ' ByVal bExactMatch As Boolean

        Dim intMaxRows As Integer
        Dim lngStartIndex As Integer
        Dim lngLastIndex As Integer
        Dim bContinue As Boolean
        Dim lngExactRow As Integer

        intMaxRows = UBound(dblDimensionsTable, 2)

        ' A start of 0, which is the default, or a start past the table falls back to row 1.
        If lngStartingRow = 0 Then
            lngStartIndex = 1
        ElseIf lngStartingRow <= intMaxRows Then
            lngStartIndex = lngStartingRow
        Else
            lngStartIndex = 1
        End If

        ' A count of 0 means scan to the end of the table, and larger counts are cut at the last
        ' row. For example, start 3 and count 4 scan rows 3 to 6.
        If lngNumberOfRows = 0 Then
            lngLastIndex = intMaxRows
        ElseIf lngStartIndex + (lngNumberOfRows - 1) <= intMaxRows Then
            lngLastIndex = lngStartIndex + (lngNumberOfRows - 1)
        Else
            lngLastIndex = intMaxRows
        End If

        ' Starting at 0 gives the no-match result when neither test fires.
        lngExactRow = 0

        bContinue = True
        ' The loop runs to the end, but once bContinue is False the remaining rows are skipped, so
        ' the first hit decides the result.
        For lngIndex As Integer = lngStartIndex To lngLastIndex

            If bContinue Then
                ' This is an exact Double comparison, so keys must be supplied in the same units
                ' and precision as the table.
                If dblValue = dblDimensionsTable(intColumn, lngIndex) Then

                    ' Found it, return the index.
                    lngExactRow = lngIndex
                    bContinue = False

                ElseIf dblDimensionsTable(intColumn, lngIndex) > dblValue Then
                    ' Example: column values 2, 4, 6 and value 5 reach the 6 at row 3, giving row
                    ' 2 for a non-exact search and 0 for an exact one. If the very first scanned
                    ' row is already larger, the non-exact result is the row just before the
                    ' window.
                    If Not bExactMatch Then

                        ' Exact match not returns. Return the
                        ' index of the closest match.
                        lngExactRow = lngIndex - 1

                    Else

                        ' Exact match requested. Return no match.
                        lngExactRow = 0

                    End If

                    bContinue = False

                End If
            End If

        Next

        GetRowFromColumnValue = lngExactRow

    End Function

    ''' <summary>
    ''' Returns column intTable at the row whose column 1 key equals dblNominalSize, assuming column
    ''' 1 ascends. Without an exact key, it fits a line between the two rows around the size. When
    ''' the size lies outside the keys, it scales the first or last row's value through the origin
    ''' instead.
    ''' </summary>
    Public Function GetTableValue(ByRef intTable As Short, ByRef dblNominalSize As Double) As Double

        ' Function: GetTableValue
        '
        ' Purpose:  Given a nominal size, this function extracts
        '           the correct length value from a specific (0,x) table.
        '
        ' Returns:  The value against the provided table.
        '
        ' ByVal intTable As Integer
        ' ByVal dblNominalSize As Double

        Dim intRow As Integer
        Dim blnSearch As Boolean
        Dim intNumRows As Integer
        Dim intAddRow As Integer
        ' dblM and dblB form y = dblM * size + dblB for the case with no exact key.
        Dim dblM As Double
        Dim dblB As Double

        ' Search through the selected table for nominal size.
        intNumRows = UBound(dblDimensionsTable, 2)

        '****************************************************************
        '
        ' The first part of the routine attempts to find the exact
        ' sizing match. Assuming the sizing is incorrect, the second part
        ' of the function extracts an interpolated value.
        '

        blnSearch = True
        ' The first pass stops at the first key that is equal, keeping that row, or larger,
        ' meaning no exact row. If every key is smaller, intAddRow keeps its initial 0 and the
        ' extrapolation path runs.
        For intRow = 1 To intNumRows
            If blnSearch Then
                ' The key is always column 1; intTable only chooses the result column.
                If dblNominalSize = dblDimensionsTable(1, intRow) Then
                    ' Same size.
                    intAddRow = intRow
                    blnSearch = False
                ElseIf dblNominalSize < dblDimensionsTable(1, intRow) Then
                    ' Table is sorted in ascending order. We've
                    ' reached a value that is larger than the sought value.
                    intAddRow = 0
                    blnSearch = False
                End If
            Else
                ' Leaves the loop as soon as the search has ended, instead of scanning the
                ' remaining rows.
                Exit For
            End If
        Next

        '****************************************************************
        '
        ' If we exit the previous "for" statement, intAddRow will equal zero,
        ' meaning the exact size is not in the table.
        '
        If intAddRow <> 0 Then
            ' An exact key returns the stored value with no arithmetic.
            GetTableValue = dblDimensionsTable(intTable, intAddRow)
        Else

            ' No exact match! We'll have to interpolate
            ' between two values.

            ' We could put this into its own function, but it's not needed anywhere else.
            blnSearch = True
            ' The second pass restarts at row 1 and ends once one of the three cases below has set
            ' the slope.
            intRow = 1
            Do While blnSearch

                ' This is only checked on the first row. A size below the first key gives y =
                ' (value / key) * size; for example, key 2 with value 1.0 and size 1 returns 0.5.
                If intRow = 1 And dblNominalSize < dblDimensionsTable(1, 1) Then

                    ' We are extrapolating beyond the first value
                    ' in the table. Just grab slope, don't interpolate!

                    dblM = dblDimensionsTable(intTable, 1) / dblDimensionsTable(1, 1)
                    dblB = 0
                    blnSearch = False
                End If

                ' The guard keeps intRow + 1 inside the table.
                If intRow < intNumRows Then
                    ' Example: keys 2 and 4 with values 1.0 and 1.6 and size 3 give a slope of 0.6
                    ' / 2 = 0.3 and an intercept of 1.0 - 0.3 * 2 = 0.4, so the result is 1.3.
                    If dblNominalSize >= dblDimensionsTable(1, intRow) And dblNominalSize <= dblDimensionsTable(1, intRow + 1) Then
                        ' Desired value lies between this row and the next.
                        dblM = (dblDimensionsTable(intTable, intRow + 1) - dblDimensionsTable(intTable, intRow)) / (dblDimensionsTable(1, intRow + 1) - dblDimensionsTable(1, intRow))
                        dblB = dblDimensionsTable(intTable, intRow) - dblM * dblDimensionsTable(1, intRow)
                        blnSearch = False

                    End If
                End If

                ' Reaching the last row means the size is above every key, because an in-range
                ' size stops the loop earlier. The last value is scaled by the size over the last
                ' key, so key 4 with value 1.6 and size 5 gives 2.0, not the last value itself.
                If intRow = intNumRows Then
                    ' We are looking for something bigger than anything in the
                    ' table. Just return the largest value. Don't interpolate.

                    dblM = dblDimensionsTable(intTable, intNumRows) / dblDimensionsTable(1, intNumRows)
                    dblB = 0
                    blnSearch = False
                End If

                intRow = intRow + 1
            Loop

            ' All three cases end in this one line; the two extrapolating cases set dblB to 0.
            GetTableValue = dblM * dblNominalSize + dblB

        End If

    End Function

    ''' <summary>
    ''' Chooses the table column from the fastener type and dimension letter, then reads it by
    ''' thread size through GetTableValue. Combinations not listed, including S and M for the
    ''' dog-point stud, leave intTable at 0 and return 0.
    ''' </summary>
    Public Function GetSheetMetalFastenerDimension(ByRef eFastenerType As CSMFastenerStandards.ESheetMetalFastenerTypes,
                                                   ByRef eDimension As CSMFastenerStandards.ESheetMetalFastenerDimensions,
                                                   ByRef dThreadSize As Double) As Double

        ' Function: GetSheetMetalFastenerDimension
        '
        ' Purpose:  Extracts the desired dimension for a given sheet
        '           metal fastener type.
        '
        ' Returns:  The dimension value for the provided
        '           sheet metal fastener type.
        '
        ' ByVal eFastenerType As ESheetMetalFastenerTypes
        ' ByVal eDimension As ESheetMetalFastenerDimensions
        ' ByVal dThreadSize As Double

        Dim dblDimension As Double
        Dim intTable As Short

        ' 0 is the result whenever no column is chosen.
        dblDimension = 0

        Select Case eFastenerType

            ' Standoff letters read columns 2 to 7 in the order A, B, S, M, H, D.
            Case CSMFastenerStandards.ESheetMetalFastenerTypes.SelfClinchingStandoff
                Select Case eDimension
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.A
                        intTable = 2
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.B
                        intTable = 3
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.D
                        intTable = 7
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.H
                        intTable = 6
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.M
                        intTable = 5
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.S
                        intTable = 4
                End Select

                ' The guard avoids calling GetTableValue with column 0.
                If intTable <> 0 Then
                    dblDimension = GetTableValue(intTable,
                                                 dThreadSize)
                End If

            ' Flush-head studs use S in column 2 and H in column 3, the same layout as the
            ' low-displacement stud below.
            Case CSMFastenerStandards.ESheetMetalFastenerTypes.SelfClinchingFlushHeadStud
                Select Case eDimension
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.S
                        intTable = 2
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.H
                        intTable = 3
                End Select

                If intTable <> 0 Then
                    dblDimension = GetTableValue(intTable,
                                                 dThreadSize)
                End If

            ' Thin-sheet studs and high-strength studs share a layout: T in column 2, S in column
            ' 3 and H in column 4.
            Case CSMFastenerStandards.ESheetMetalFastenerTypes.SelfClinchingThinSheetStud
                Select Case eDimension
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.S
                        intTable = 3
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.T
                        intTable = 2
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.H
                        intTable = 4
                End Select

                If intTable <> 0 Then
                    dblDimension = GetTableValue(intTable,
                                                 dThreadSize)
                End If

            Case CSMFastenerStandards.ESheetMetalFastenerTypes.SelfClinchingHighStrengthStud
                Select Case eDimension
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.H
                        intTable = 4
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.S
                        intTable = 3
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.T
                        intTable = 2
                End Select

                If intTable <> 0 Then
                    dblDimension = GetTableValue(intTable,
                                                 dThreadSize)
                End If

            ' Dog-point studs read B, E, C and H from columns 2, 3, 4 and 5.
            Case CSMFastenerStandards.ESheetMetalFastenerTypes.SelfClinchingDogPointStud
                Select Case eDimension
                    ' S and M are accepted here with no column, so they return 0 like any unlisted
                    ' letter.
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.S, CSMFastenerStandards.ESheetMetalFastenerDimensions.M
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.C
                        intTable = 4
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.B
                        intTable = 2
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.H
                        intTable = 5
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.E
                        intTable = 3
                End Select

                If intTable <> 0 Then
                    dblDimension = GetTableValue(intTable,
                                                 dThreadSize)
                End If

            Case CSMFastenerStandards.ESheetMetalFastenerTypes.SelfClinchingLowDisplacementStud
                Select Case eDimension
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.S
                        intTable = 2
                    Case CSMFastenerStandards.ESheetMetalFastenerDimensions.H
                        intTable = 3
                End Select

                If intTable <> 0 Then
                    dblDimension = GetTableValue(intTable,
                                                 dThreadSize)
                End If

        End Select

        GetSheetMetalFastenerDimension = dblDimension

    End Function

    ''' <summary>
    ''' Maps a numeric head code and dimension code to a column, then reads it by nominal size
    ''' through GetTableValue. The same dimension code can point to different columns for different
    ''' heads; for example, dimension 2 is column 3 for most heads but column 4 for head 10. An
    ''' unmapped pair leaves the function's default return of 0.
    ''' </summary>
    Public Function GetScrewHeadDimension(ByRef intHead As Short, ByRef intDimension As Short,
                                          ByRef dblNominalSize As Double) As Double

        ' Function: GetScrewHeadDimension
        '
        ' Returns:  Dimension value for the provided
        '           screw head type and specific dimension.
        '
        ' ByVal intHead As Integer
        ' ByVal intDimension As Integer
        ' ByVal dblNominalSize As Double

        Dim intTable As Short

        ' For heads 1 to 10, codes 24 and 23 always take the two highest columns listed for that
        ' head, so their column numbers depend on the head.
        Select Case intHead

            Case 1
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 24
                        intTable = 4
                    Case 23
                        intTable = 5
                End Select

            Case 2 ' Flat Fillister, Round Fillister
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 3
                        intTable = 4
                    Case 4
                        intTable = 5
                    Case 24
                        intTable = 6
                    Case 23
                        intTable = 7
                End Select

            Case 3 ' Flat Countersunk
                Select Case intDimension
                    ' Dimensions 3 and 4 are listed for this head with no column, so they return
                    ' 0.
                    Case 3, 4
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 5
                        intTable = 4
                    Case 6
                        ' Dimension 6 reads column 6 and dimension 7 reads column 5, so the column
                        ' order does not follow the code order.
                        intTable = 6
                    Case 7
                        intTable = 5
                    Case 24
                        intTable = 7
                    Case 23
                        intTable = 8
                End Select

            Case 4
                Select Case intDimension
                    Case 8
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 24
                        intTable = 4
                    Case 23
                        intTable = 5
                End Select

            Case 5
                Select Case intDimension
                    Case 8
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 9
                        intTable = 4
                    Case 24
                        intTable = 5
                    Case 23
                        intTable = 6
                End Select

            Case 6
                Select Case intDimension
                    Case 8
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 10
                        intTable = 4
                    Case 24
                        intTable = 5
                    Case 23
                        intTable = 6
                End Select

            Case 7
                Select Case intDimension
                    Case 8
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 24
                        intTable = 4
                    Case 23
                        intTable = 5
                End Select

            Case 8
                Select Case intDimension
                    Case 8
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 11
                        intTable = 4
                    Case 24
                        intTable = 5
                    Case 23
                        intTable = 6
                End Select

            Case 9
                Select Case intDimension
                    Case 8
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 24
                        intTable = 4
                    Case 23
                        intTable = 5
                End Select

            Case 10 ' Stud, Type A
                Select Case intDimension
                    Case 8
                        intTable = 2
                    Case 2
                        intTable = 4
                    Case 9 ' Across Points
                        intTable = 3
                    Case 24
                        intTable = 5
                    Case 23
                        intTable = 6
                End Select

            Case 11 ' Stud, Type B
                Select Case intDimension
                    Case 12 ' Diameter
                        intTable = 2
                    Case 13 ' Mic Size
                        intTable = 3
                    Case 14 ' Thread/Inch
                        intTable = 4
                    Case 15 ' Number of Threads
                        intTable = 5
                    Case 16 ' Chamfer
                        intTable = 6
                    Case 17 ' Length
                        intTable = 7
                End Select

            Case 12 ' Stud, Type B, End
                Select Case intDimension
                    Case 18 ' Diameter
                        intTable = 2
                    Case 19 ' Mic Size
                        intTable = 3
                    Case 20 ' Thread/Inch
                        intTable = 4
                    Case 21 ' Number of Threads
                        intTable = 5
                    Case 22 ' Chamfer
                        intTable = 6
                End Select

        End Select

        ' GetScrewHeadDimension keeps its default of 0 when no column was chosen.
        If intTable <> 0 Then
            GetScrewHeadDimension = GetTableValue(intTable, dblNominalSize)
        End If

    End Function

    ''' <summary>
    ''' Rings 1 to 4 map dimension 1 to column 2 and dimension 2 to column 3, and ring 4 adds
    ''' dimension 3 in column 4. Rings 6 and 7 map other codes. The shaft diameter is the key passed
    ''' to GetTableValue, and ring 5 or any unlisted code returns 0.
    ''' </summary>
    Public Function GetRingDimension(ByRef intRing As Short, ByRef intDimension As Short,
                                     ByRef dblShaftDiameter As Double) As Double

        ' Function: GetRingDimension
        '
        ' Returns:  Dimension value for the provided snap ring design
        '           and dimension.
        '
        ' ByVal intRing As Integer
        ' ByVal intDimension As Integer
        ' ByVal dblShaftDiameter As Double

        Dim intTable As Short

        Select Case intRing

            Case 1
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                End Select

            Case 2
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                End Select

            Case 3
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                End Select

            Case 4
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                    Case 3
                        intTable = 4
                End Select

            Case 7
                Select Case intDimension
                    Case 2
                        intTable = 2
                    Case 3
                        intTable = 3
                End Select

            Case 6
                Select Case intDimension
                    Case 2
                        intTable = 2
                    Case 4
                        intTable = 3
                End Select

        End Select

        ' The lookup is skipped for an unmapped pair, which returns 0.
        If intTable <> 0 Then
            GetRingDimension = GetTableValue(intTable, dblShaftDiameter)
        End If

    End Function

    ''' <summary>
    ''' Follows the same column-mapping pattern, keyed on nominal size. Pin 5 reads dimension 6 from
    ''' column 4 while pin 4 reads it from column 2, so a column number only has meaning together
    ''' with the pin code and the table that is loaded.
    ''' </summary>
    Public Function GetPinDimension(ByRef intPin As Short, ByRef intDimension As Short,
                                    ByRef dblNominalSize As Double) As Double

        ' Function: GetPinDimension
        '
        ' Purpose:  Dimension value for the provided pin design and pin dimension.
        '
        ' Returns:  The dimension.
        '
        ' ByVal intPin As Integer
        ' ByVal intDimension As Integer
        ' ByVal dblNominalSize As Double

        Dim intTable As Short

        Select Case intPin

            Case 1
                Select Case intDimension
                    Case 1
                        intTable = 2
                End Select

            Case 3
                Select Case intDimension
                    Case 2
                        intTable = 2
                    Case 3
                        intTable = 3
                End Select

            Case 2
                Select Case intDimension
                    Case 4
                        intTable = 2
                    Case 5
                        intTable = 3
                End Select

            Case 4
                Select Case intDimension
                    Case 6
                        intTable = 2
                    Case 7
                        intTable = 3
                    Case 1
                        intTable = 4
                    Case 8
                        intTable = 5
                End Select

            Case 5
                Select Case intDimension
                    Case 6
                        intTable = 4
                    Case 1
                        intTable = 2
                    Case 9
                        intTable = 3
                End Select


        End Select

        If intTable <> 0 Then
            GetPinDimension = GetTableValue(intTable, dblNominalSize)
        End If

    End Function

    ''' <summary>
    ''' Washers 1 to 3 and 5 to 9 share one mapping for dimensions 1 to 3, and washer 4 adds
    ''' dimension 4 in column 5. In both groups, dimension 2 reads column 2 and dimension 1 reads
    ''' column 3.
    ''' </summary>
    Public Function GetWasherDimension(ByRef intWasher As Short, ByRef intDimension As Short,
                                       ByRef dblNominalSize As Double) As Double

        ' Function: GetWasherDimension
        '
        ' Purpose:  Dimension value for the provided washer design and washer dimension.
        '
        ' Returns:  The dimension.
        '
        ' ByVal intWasher As Integer
        ' ByVal intDimension As Integer
        ' ByVal dblNominalSize As Double

        Dim intTable As Short

        Select Case intWasher

            Case 1, 2, 3, 5, 6, 7, 8, 9
                Select Case intDimension
                    Case 2
                        intTable = 2
                    Case 1
                        intTable = 3
                    Case 3
                        intTable = 4
                End Select

            Case 4
                Select Case intDimension
                    Case 2
                        intTable = 2
                    Case 1
                        intTable = 3
                    Case 3
                        intTable = 4
                    Case 4
                        intTable = 5
                End Select

        End Select

        If intTable <> 0 Then
            GetWasherDimension = GetTableValue(intTable, dblNominalSize)
        End If

    End Function

    ''' <summary>
    ''' Nuts 1 to 5 share a two-column mapping, and nut 6 adds dimensions 3 and 4. Nut 7 maps
    ''' dimensions 5 to 8 to columns 3 to 6, and nut 8 uses codes 9 to 14 for columns 2 to 7. Every
    ''' pair reads by nominal size, and unmapped pairs return 0.
    ''' </summary>
    Public Function GetNutDimension(ByRef intNut As Short, ByRef intDimension As Short,
                                    ByRef dblNominalSize As Double) As Double

        ' Function: GetNutDimension
        '
        ' Purpose:  Dimension value for the provided nut design and nut dimension.
        '
        ' Returns:  The dimension.
        '
        ' ByVal intNut As Integer
        ' ByVal intDimension As Integer
        ' ByVal dblNominalSize As Double

        Dim intTable As Short

        Select Case intNut

            ' Nuts 1 to 5 only provide dimensions 1 and 2.
            Case 1, 2, 3, 4, 5
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                End Select

            Case 6
                Select Case intDimension
                    Case 2
                        intTable = 3
                    Case 1
                        intTable = 2
                    Case 3
                        intTable = 4
                    Case 4
                        intTable = 5
                End Select

            Case 7
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 5
                        intTable = 3
                    Case 6
                        intTable = 4
                    Case 7
                        intTable = 5
                    Case 8
                        intTable = 6
                End Select

            Case 8
                Select Case intDimension
                    Case 9
                        intTable = 2
                    Case 10
                        intTable = 3
                    Case 11
                        intTable = 4
                    Case 12
                        intTable = 5
                    Case 13
                        intTable = 6
                    Case 14
                        intTable = 7
                End Select

        End Select

        If intTable <> 0 Then
            GetNutDimension = GetTableValue(intTable, dblNominalSize)
        End If

    End Function

    ''' <summary>
    ''' Heads 5, 6 and 8 map both dimension 1 and dimension 7 to column 2, so the two codes give the
    ''' same value. Head 4 has no mapping for dimensions 1 and 2, and unmapped pairs return 0.
    ''' </summary>
    Public Function GetBoltHeadDimension(ByRef intHead As Short, ByRef intDimension As Short,
                                         ByRef dblNominalSize As Double) As Double

        ' Function: GetBoltHeadDimension
        '
        ' Purpose:  Dimension value for the provided bolt head design and bolt head dimension.
        '
        ' Returns:  The dimension.
        '
        ' ByVal intHead As Integer
        ' ByVal intDimension As Integer
        ' ByVal dblNominalSize As Double

        Dim intTable As Short

        Select Case intHead

            ' Heads 1 and 2 here and head 3 below use the same mapping for dimensions 1 and 2,
            ' written as two branches.
            Case 1, 2
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                End Select

            Case 3
                Select Case intDimension
                    Case 1
                        intTable = 2
                    Case 2
                        intTable = 3
                End Select

            ' Head 4 starts at dimension 3: dimensions 3, 4, 5 and 6 read columns 2, 3, 4 and 5.
            Case 4
                Select Case intDimension
                    Case 5
                        intTable = 4
                    Case 3
                        intTable = 2
                    Case 4
                        intTable = 3
                    Case 6
                        intTable = 5
                End Select

            Case 5, 6
                Select Case intDimension
                    Case 1, 7
                        intTable = 2
                    Case 8
                        intTable = 3
                    Case 11
                        intTable = 4
                    Case 10
                        intTable = 6
                    Case 9
                        intTable = 5
                End Select

            ' Head 7 only provides dimension 2, in column 2.
            Case 7
                Select Case intDimension
                    Case 2
                        intTable = 2
                End Select

            Case 8
                Select Case intDimension
                    Case 2
                        intTable = 3
                    Case 1, 7
                        intTable = 2
                    Case 12
                        intTable = 4
                    Case 13
                        intTable = 5
                    Case 14
                        intTable = 6
                End Select

        End Select

        If intTable <> 0 Then
            GetBoltHeadDimension = GetTableValue(intTable, dblNominalSize)
        End If

    End Function

    ''' <summary>
    ''' Picks the designation parse type from the beam type and, except for type 16, uses the
    ''' dimension code itself as the column. Types 1 to 4, 10 and 11 parse as type 1; 12 to 15 as
    ''' type 2; 5 to 7 as type 3; 8 and 9 as type 4; 17 and 18 as type 5; and 16 as type 6, with
    ''' dimensions 8, 9 and 10 moved to columns 1, 2 and 3. Unlisted beam types or dimensions return
    ''' 0.
    ''' </summary>
    Public Function GetBeamDimension(ByRef intBeamType As Short, ByRef intDimension As Short,
                                     ByRef strDesignation As String) As Double

        ' Function: GetBeamDimension
        '
        ' Purpose:  Dimension value for the provided beam design and beam dimension.
        '
        ' Returns:  The dimension.
        '
        ' ByVal intBeamType As Integer
        ' ByVal intDimension As Integer
        ' ByVal strDesignation As String

        Dim intTable As Short

        Select Case intBeamType
            Case 1, 3, 10
                Select Case intDimension
                    Case 2
                        intTable = 2
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 3
                        intTable = 3
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 4
                        intTable = 4
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 5
                        intTable = 5
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 1
                        intTable = 1
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                End Select

            ' Uses the same parse as the group above, with column 6 also available.
            Case 2, 4, 11
                Select Case intDimension
                    Case 2
                        intTable = 2
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 3
                        intTable = 3
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 4
                        intTable = 4
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 5
                        intTable = 5
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 6
                        intTable = 6
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                    Case 1
                        intTable = 1
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 1)
                End Select

            ' Codes 7 to 12 read table columns 7 to 12 directly, since parse type 3 has no special
            ' handling for columns 8 to 10.
            Case 5
                Select Case intDimension
                    Case 2
                        intTable = 2
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 3
                        intTable = 3
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 4
                        intTable = 4
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 5
                        intTable = 5
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 1
                        intTable = 1
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 8
                        intTable = 8
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 9
                        intTable = 9
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 10
                        intTable = 10
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 11
                        intTable = 11
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 12
                        intTable = 12
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 7
                        intTable = 7
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                End Select

            Case 6, 7
                Select Case intDimension
                    Case 2
                        intTable = 2
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 3
                        intTable = 3
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 4
                        intTable = 4
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 5
                        intTable = 5
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 6
                        intTable = 6
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 1
                        intTable = 1
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 8
                        intTable = 8
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 9
                        intTable = 9
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 10
                        intTable = 10
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 11
                        intTable = 11
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 12
                        intTable = 12
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                    Case 7
                        intTable = 7
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 3)
                End Select

            ' Parse type 4 answers codes 8 to 10 from the paired designation entry rather than
            ' from table columns.
            Case 8, 9
                Select Case intDimension
                    Case 2
                        intTable = 2
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 3
                        intTable = 3
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 4
                        intTable = 4
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 5
                        intTable = 5
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 6
                        intTable = 6
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 1
                        intTable = 1
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 8
                        intTable = 8
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 9
                        intTable = 9
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 10
                        intTable = 10
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                    Case 7
                        intTable = 7
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 4)
                End Select

            ' Parse type 2 returns codes 8, 9 and 10 from the matched designation entry, and code
            ' 1 from table column 1.
            Case 12, 13, 14, 15
                Select Case intDimension
                    Case 8
                        intTable = 8
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 2)
                    Case 9
                        intTable = 9
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 2)
                    Case 10
                        intTable = 10
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 2)
                    Case 1
                        intTable = 1
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 2)
                End Select

            ' Parse type 5 only answers codes 8 to 10, which is why no other dimension is mapped
            ' here.
            Case 17, 18
                Select Case intDimension
                    Case 8
                        intTable = 8
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 5)
                    Case 9
                        intTable = 9
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 5)
                    Case 10
                        intTable = 10
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 5)
                End Select

            ' Type 16 renumbers the codes to columns 1 to 3 and parses the designation as a single
            ' leading number.
            Case 16
                Select Case intDimension
                    Case 8
                        intTable = 1
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 6)
                    Case 9
                        intTable = 2
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 6)
                    Case 10
                        intTable = 3
                        GetBeamDimension = GetBeamTableValue(intTable, strDesignation, 6)
                End Select

        End Select

    End Function

    ''' <summary>
    ''' Passes the dimension code unchanged as the column for GetCFSTableValue, but only for the
    ''' codes allowed for the section group. Those are 1 to 5 for types 1, 5, 7 and 8; 1 to 4 for
    ''' types 2, 4 and 6; and 1 to 6 for type 3. Anything else returns 0.
    ''' </summary>
    Public Function GetCFSDimension(ByRef intBeamType As Short, ByRef intDimension As Short,
                                    ByRef strDesignation As String) As Double

        ' Function: GetCFSDimension
        '
        ' Returns:  Dimension value for the provided channel section.
        '
        ' ByVal intBeamType As Integer
        ' ByVal intDimension As Integer
        ' ByVal strDesignation As String

        Dim intTable As Short

        Select Case intBeamType

            Case 1, 5, 7, 8
                Select Case intDimension
                    Case 1
                        intTable = 1
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 2
                        intTable = 2
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 3
                        intTable = 3
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 4
                        intTable = 4
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 5
                        intTable = 5
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                End Select

            Case 2, 4, 6
                Select Case intDimension
                    Case 1
                        intTable = 1
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 2
                        intTable = 2
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 3
                        intTable = 3
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 4
                        intTable = 4
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                End Select

            Case 3
                Select Case intDimension
                    Case 1
                        intTable = 1
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 2
                        intTable = 2
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 3
                        intTable = 3
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 4
                        intTable = 4
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 5
                        intTable = 5
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                    Case 6
                        intTable = 6
                        GetCFSDimension = GetCFSTableValue(intTable, strDesignation)
                End Select

        End Select

    End Function

    ''' <summary>
    ''' Reads three numbers from fixed character positions of the designation. It returns column
    ''' intTable of the first row whose columns 1, 2 and 3 equal those numbers.
    ''' </summary>
    Public Function GetCFSTableValue(ByRef intTable As Short, ByRef strDesignation As String) As Double

        ' Function: GetCFSTableValue
        '
        ' Purpose:  Given a string containing the channel section designation,
        '           this function returns the value for the provided channel section.
        '
        ' Returns:  The value.
        '
        ' ByVal intTable As Integer
        ' ByVal strDesignation As String

        Dim dblOneDimension As Double
        Dim dblAnotherDimension As Double
        Dim dblMyOtherDimension As Double
        Dim intRow As Short

        ' Val reads the number at the start of its argument, so the first number comes from the
        ' beginning of the string, and the other two are read from characters 8 and 15 onward.
        dblOneDimension = Val(strDesignation)
        dblAnotherDimension = Val(Mid(strDesignation, 8))
        ' The third number is divided by 1000 before it is compared with column 3; for example, 54
        ' read from character 15 is matched as 0.054.
        dblMyOtherDimension = Val(Mid(strDesignation, 15)) / 1000

        ' The search uses exact equality across all three columns, and the first matching row
        ' wins.
        For intRow = 1 To UBound(dblDimensionsTable, 2)
            If dblOneDimension = dblDimensionsTable(1, intRow) And
               dblAnotherDimension = dblDimensionsTable(2, intRow) And
               dblMyOtherDimension = dblDimensionsTable(3, intRow) Then Exit For
        Next

        ' If no row matched, the loop leaves intRow one past the last row and this index raises an
        ' IndexOutOfRangeException, so the designation must exist in the loaded table.
        Return dblDimensionsTable(intTable, intRow)

    End Function

    ''' <summary>
    ''' Parses between one and five numbers out of a beam designation according to intParseType and
    ''' finds the tBeamDesignationArray entry holding them. It returns the value at that entry's
    ''' index from dblDimensionsTable or, for some parse types and columns 8 to 10, a field of the
    ''' entry itself. Matching uses exact equality and the first match wins; an unknown parse type
    ''' returns 0.
    ''' </summary>
    Public Function GetBeamTableValue(ByRef intTable As Short, ByRef strDesignation As String, ByRef intParseType As Short) As Double

        ' Function: GetBeamTableValue
        '
        ' Purpose:  Given a string containing the beam and a specific
        '           part of that beam, this function returns the value
        '           for the provided beam design and specific part of the beam.
        '
        ' Returns:  The value.
        '
        ' ByVal intTable As Integer
        ' ByVal strDesignation As String
        ' ByVal intParseType As Integer

        Dim dblOneDimension As Double
        Dim dblAnotherDimension As Double
        Dim dblMyOtherDimension As Double
        Dim dblMyLastDimension As Double
        Dim dblMyNextLastDimension As Double
        Dim intRow As Short
        Dim intNextHit As Short
        Dim intExShape As Short
        Dim intExSizeWno As Short
        Dim intEnd1 As Short
        Dim intEnd2 As Short
        Dim intEnd3 As Short
        Dim intEnd4 As Short
        Dim intEnd5 As Short
        Dim intEnd6 As Short

        Select Case intParseType

            Case 1
                ' The first number starts two characters after the first space, skipping the space
                ' and one more character; a first space at position 3 puts the start at 5. The
                ' number ends at the next space.
                intEnd1 = CShort(InStr(1, strDesignation, " ") + 2)
                intEnd2 = CShort(InStr(intEnd1, strDesignation, " "))
                ' The second number starts three characters after that space, skipping the space
                ' and two characters, and runs to the end of the string.
                intEnd3 = CShort(intEnd2 + 3)

                dblOneDimension = Val(Mid(strDesignation, intEnd1, intEnd2 - intEnd1))
                dblAnotherDimension = Val(Mid(strDesignation, intEnd3))

                '********************************
                ' Search the table to find the record of interest.
                '
                For intRow = 1 To UBound(tBeamDesignationArray)
                    ' Entry i of tBeamDesignationArray stands for row i of the table, so the loop
                    ' index is used directly as the table row.
                    If ((dblOneDimension = tBeamDesignationArray(intRow).First) And
                    (dblAnotherDimension = tBeamDesignationArray(intRow).Second_Renamed)) Then
                        Exit For
                    End If
                Next intRow


                ' A designation with no matching entry leaves intRow one past the array bound,
                ' which is also past the table's rows.
                GetBeamTableValue = dblDimensionsTable(intTable, intRow)

            Case 2
                ' Uses the same skips as type 1, plus a third number that starts three characters
                ' after the space that ends the second.
                intEnd1 = CShort(InStr(1, strDesignation, " ") + 2)
                intEnd2 = CShort(InStr(intEnd1, strDesignation, " "))
                intEnd3 = CShort(intEnd2 + 3)
                intEnd4 = CShort(InStr(intEnd3, strDesignation, " "))
                intEnd5 = CShort(intEnd4 + 3)

                dblOneDimension = Val(Mid(strDesignation, intEnd1, intEnd2 - intEnd1))
                dblAnotherDimension = Val(Mid(strDesignation, intEnd3, intEnd4 - intEnd3))
                dblMyOtherDimension = Val(Mid(strDesignation, intEnd5))

                '********************************
                ' Search the table to find the record of interest.

                For intRow = 1 To UBound(tBeamDesignationArray)
                    If ((dblOneDimension = tBeamDesignationArray(intRow).First) And
                    (dblAnotherDimension = tBeamDesignationArray(intRow).Second_Renamed) And
                    (dblMyOtherDimension = tBeamDesignationArray(intRow).Third)) Then
                        Exit For
                    End If
                Next intRow

                ' Columns 8, 9 and 10 are answered from the matched entry's three fields, which
                ' hold the parsed numbers themselves; any other column comes from the table row.
                Select Case intTable
                    Case 8
                        GetBeamTableValue = tBeamDesignationArray(intRow).First
                    Case 9
                        GetBeamTableValue = tBeamDesignationArray(intRow).Second_Renamed
                    Case 10
                        GetBeamTableValue = tBeamDesignationArray(intRow).Third
                    Case Else
                        GetBeamTableValue = dblDimensionsTable(intTable, intRow)
                End Select

            Case 3
                intEnd1 = CShort(InStr(1, strDesignation, " ") + 2)
                intEnd2 = CShort(InStr(intEnd1, strDesignation, " "))
                intEnd3 = CShort(intEnd2 + 3)
                intEnd4 = CShort(InStr(intEnd3, strDesignation, " "))
                ' The third number always starts at character 19, whatever the length of the first
                ' two, and ends at the next space. The fourth number begins three characters past
                ' that space.
                intExSizeWno = 19
                intExShape = CShort(InStr(intExSizeWno, strDesignation, " "))
                intEnd5 = CShort(intExShape + 3)

                dblOneDimension = Val(Mid(strDesignation, intEnd1, intEnd2 - intEnd1))
                dblAnotherDimension = Val(Mid(strDesignation, intEnd3, intEnd4 - intEnd3))
                dblMyOtherDimension = Val(Mid(strDesignation, intExSizeWno, intExShape - intExSizeWno))
                dblMyLastDimension = Val(Mid(strDesignation, intEnd5))


                '********************************
                ' Search the table to find the record of interest.

                For intRow = 1 To CShort(UBound(tBeamDesignationArray) / 2)
                    ' The array holds two halves: entry i carries the first two numbers, and the
                    ' entry half the upper bound further on carries the other two. With an upper
                    ' bound of 40, entries 1 to 20 pair with entries 21 to 40. Only the first half
                    ' is scanned, and its index selects the table row.
                    If ((dblOneDimension = tBeamDesignationArray(intRow).First) And
                    (dblAnotherDimension = tBeamDesignationArray(intRow).Second_Renamed) And
                    (dblMyOtherDimension = tBeamDesignationArray(intRow + (UBound(tBeamDesignationArray) / 2)).First) And
                    (dblMyLastDimension = tBeamDesignationArray(intRow + (UBound(tBeamDesignationArray) / 2)).Second_Renamed)) Then
                        Exit For
                    End If
                Next intRow

                ' The table row is the first-half index, not the index of the paired entry.
                GetBeamTableValue = dblDimensionsTable(intTable, intRow)

            Case 4 'Plate, Angle Type Beam
                intEnd1 = CShort(InStr(1, strDesignation, " ") + 2)
                intEnd2 = CShort(InStr(intEnd1, strDesignation, " "))
                intEnd3 = CShort(intEnd2 + 3)
                intEnd4 = CShort(InStr(intEnd3, strDesignation, " "))
                intExSizeWno = 19
                intExShape = CShort(InStr(intExSizeWno, strDesignation, " "))
                intEnd5 = CShort(intExShape + 3)
                ' A fifth number follows, starting three characters past the space that ends the
                ' fourth.
                intNextHit = CShort(InStr(intEnd5, strDesignation, " "))
                intEnd6 = CShort(intNextHit + 3)

                dblOneDimension = Val(Mid(strDesignation, intEnd1, intEnd2 - intEnd1))
                dblAnotherDimension = Val(Mid(strDesignation, intEnd3, intEnd4 - intEnd3))
                dblMyOtherDimension = Val(Mid(strDesignation, intExSizeWno, intExShape - intExSizeWno))
                dblMyLastDimension = Val(Mid(strDesignation, intEnd5, intNextHit - intEnd5))
                dblMyNextLastDimension = Val(Mid(strDesignation, intEnd6))

                '********************************
                ' Search the table to find the record of interest.
                '

                For intRow = 1 To CShort(UBound(tBeamDesignationArray) / 2)
                    ' Uses the same two-half layout as type 3, with the fifth number matched
                    ' against the paired entry's Third field.
                    If ((dblOneDimension = tBeamDesignationArray(intRow).First) And
                        (dblAnotherDimension = tBeamDesignationArray(intRow).Second_Renamed) And
                        (dblMyOtherDimension = tBeamDesignationArray(CShort(intRow + (UBound(tBeamDesignationArray) / 2))).First) And
                        (dblMyLastDimension = tBeamDesignationArray(CShort(intRow + (UBound(tBeamDesignationArray) / 2))).Second_Renamed) And
                        (dblMyNextLastDimension = tBeamDesignationArray(CShort(intRow + (UBound(tBeamDesignationArray) / 2))).Third)) Then
                        Exit For
                    End If
                Next intRow

                ' Here columns 8 to 10 come from the paired second-half entry, the numbers parsed
                ' from character 19 onward. Other columns use the first-half index as the table
                ' row.
                Select Case intTable
                    Case 8
                        GetBeamTableValue = tBeamDesignationArray(CShort(intRow + (UBound(tBeamDesignationArray) / 2))).First
                    Case 9
                        GetBeamTableValue = tBeamDesignationArray(CShort(intRow + (UBound(tBeamDesignationArray) / 2))).Second_Renamed
                    Case 10
                        GetBeamTableValue = tBeamDesignationArray(CShort(intRow + (UBound(tBeamDesignationArray) / 2))).Third
                    Case Else
                        GetBeamTableValue = dblDimensionsTable(intTable, intRow)
                End Select


            Case 5
                ' Type 5 has no prefix: the first number begins at character 1 and ends at the
                ' first space.
                intEnd1 = 1
                intEnd2 = CShort(InStr(intEnd1, strDesignation, " "))
                intEnd3 = CShort(intEnd2 + 3)
                intEnd4 = CShort(InStr(intEnd3, strDesignation, " "))
                intEnd5 = CShort(intEnd4 + 3)

                dblOneDimension = Val(Mid(strDesignation, intEnd1, intEnd2 - intEnd1))
                dblAnotherDimension = Val(Mid(strDesignation, intEnd3, intEnd4 - intEnd3))
                dblMyOtherDimension = Val(Mid(strDesignation, intEnd5))

                '********************************
                ' Search the table to find the record of interest.
                '
                For intRow = 1 To UBound(tBeamDesignationArray)
                    If ((dblOneDimension = tBeamDesignationArray(intRow).First) And
                    (dblAnotherDimension = tBeamDesignationArray(intRow).Second_Renamed) And
                    (dblMyOtherDimension = tBeamDesignationArray(intRow).Third)) Then
                        Exit For
                    End If
                Next intRow

                ' Only columns 8, 9 and 10 are answered; any other column leaves the result at 0.
                Select Case intTable
                    Case 8
                        GetBeamTableValue = tBeamDesignationArray(intRow).First
                    Case 9
                        GetBeamTableValue = tBeamDesignationArray(intRow).Second_Renamed
                    Case 10
                        GetBeamTableValue = tBeamDesignationArray(intRow).Third
                End Select

            Case 6

                ' The whole designation is read as one leading number and matched against the
                ' First field alone.
                dblOneDimension = Val(strDesignation)

                '********************************
                ' Search the table to find the record of interest.
                For intRow = 1 To UBound(tBeamDesignationArray)
                    If (dblOneDimension = tBeamDesignationArray(intRow).First) Then
                        Exit For
                    End If
                Next intRow

                GetBeamTableValue = dblDimensionsTable(intTable, intRow)

        End Select

    End Function

    ''' <summary>
    ''' Maps the bearing type and dimension code to a result column, then hands the sizes to
    ''' GetBearingDimensionHelper, which decides how many key columns to use. bInterpolated is
    ''' passed through to report whether the value was interpolated. Unlisted codes, and codes
    ''' listed with an empty branch, leave lngColumn at 0.
    ''' </summary>
    Public Function GetThrustBearingDimension(ByRef intBearing As Short,
                                              ByRef intDimension As Short,
                                              ByRef dblBoreDiameter As Double,
                                              ByRef dblOuterDiameter As Double,
                                              ByRef dblThickness As Double,
                                              ByRef bInterpolated As Boolean) As Double

        ' Function: GetThrustBearingDimension
        '
        ' Purpose:  Given a bearing type and the desired size, this
        '           function returns the value for the desired dimension.
        '
        ' Returns:  The dimension.
        '
        ' ByVal intBearing As Integer
        ' ByVal intDimension As Integer
        ' ByVal dblBoreDiameter As Double
        ' ByVal dblOuterDiameter As Double
        ' ByVal dblThickness As Double
        ' ByRef bInterpolated As Boolean

        Dim lngColumn As Integer

        Select Case intBearing

            Case 1

                Select Case intDimension

                    ' Codes 3, 4, 7 and 8 are accepted for this bearing but get no column, while
                    ' codes 5 and 6 share column 6.
                    Case 3, 4, 7, 8

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 18
                        lngColumn = 4
                    Case 19
                        lngColumn = 5
                    Case 5, 6
                        lngColumn = 6
                    Case 9
                        lngColumn = 7

                End Select

            ' Type 2 gives codes 7 and 8 their own column, 7, and moves code 9 to column 8.
            Case 2

                Select Case intDimension

                    Case 3, 4

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 19
                        lngColumn = 4
                    Case 20
                        lngColumn = 5
                    Case 5, 6
                        lngColumn = 6
                    Case 7, 8
                        lngColumn = 7
                    Case 9
                        lngColumn = 8

                End Select

            Case 3

                Select Case intDimension

                    Case 3, 4
                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 20
                        lngColumn = 4
                    Case 21
                        lngColumn = 5
                    Case 22
                        lngColumn = 6
                    Case 5, 6
                        lngColumn = 7

                End Select

            ' Type 4 has the widest layout, reaching column 10 for code 11.
            Case 4

                Select Case intDimension

                    Case 3, 4, 20, 21, 22
                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 18
                        lngColumn = 4
                    Case 19
                        lngColumn = 5
                    Case 23
                        lngColumn = 6
                    Case 24
                        lngColumn = 7
                    Case 25
                        lngColumn = 8
                    Case 5, 6
                        lngColumn = 9
                    Case 11
                        lngColumn = 10

                End Select

        End Select

        ' The helper is called even when lngColumn is 0; in that case the lookup reads column 0.
        GetThrustBearingDimension = GetBearingDimensionHelper(lngColumn,
                                                              dblBoreDiameter,
                                                              dblOuterDiameter,
                                                              dblThickness,
                                                              bInterpolated)

    End Function

    ''' <summary>
    ''' Follows the same pattern as the thrust bearing lookup: types 1 to 4 share one column layout,
    ''' and types 5 to 7 each have their own. For types 1 to 5, dimension 3 is column 5 and
    ''' dimension 4 is column 4.
    ''' </summary>
    Public Function GetRollerBearingDimension(ByRef intBearing As Short,
                                              ByRef intDimension As Short,
                                               ByRef dblBoreDiameter As Double,
                                               ByRef dblOuterDiameter As Double,
                                               ByRef dblThickness As Double,
                                               ByRef bInterpolated As Boolean) As Double

        Dim lngColumn As Integer

        Select Case intBearing

            ' For these four types, codes 5 and 6 share column 7 and codes 7 and 8 share column 8.
            Case 1, 2, 3, 4

                Select Case intDimension

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 4
                        lngColumn = 4
                    Case 3
                        lngColumn = 5
                    Case 12
                        lngColumn = 6
                    Case 5, 6
                        lngColumn = 7
                    Case 7, 8
                        lngColumn = 8
                    Case 13
                        lngColumn = 9

                End Select

            Case 5

                Select Case intDimension

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 3
                        lngColumn = 5
                    Case 4
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 6
                    Case 14
                        lngColumn = 7
                    Case 15
                        lngColumn = 8

                End Select

            ' Type 6 maps codes 28 and 27 to columns 8 and 9.
            Case 6

                Select Case intDimension

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 5, 6
                        lngColumn = 4
                    Case 16
                        lngColumn = 5
                    Case 7, 8
                        lngColumn = 6
                    Case 17
                        lngColumn = 7
                    Case 28
                        lngColumn = 8
                    Case 27
                        lngColumn = 9

                End Select

            Case 7

                Select Case intDimension

                    ' Codes 3 and 4 have no column for type 7.
                    Case 3, 4
                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 26
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 5
                    Case 27
                        lngColumn = 6

                End Select

        End Select

        GetRollerBearingDimension = GetBearingDimensionHelper(lngColumn,
                                                              dblBoreDiameter,
                                                              dblOuterDiameter,
                                                              dblThickness,
                                                              bInterpolated)

    End Function

    ''' <summary>
    ''' Follows the same pattern for ball bearing types 1 to 3 and 5 to 8. In each listed type,
    ''' dimensions 1 to 4 read columns 2, 3, 5 and 4, and codes 5 and 6 share column 6. Type 4 is
    ''' not listed, so it reaches the helper with column 0.
    ''' </summary>
    Public Function GetBallBearingDimension(ByRef intBearing As Short,
                                            ByRef intDimension As Short,
                                            ByRef dblBoreDiameter As Double,
                                            ByRef dblOuterDiameter As Double,
                                            ByRef dblThickness As Double,
                                            ByRef bInterpolated As Boolean) As Double

        Dim lngColumn As Integer

        Select Case intBearing

            Case 1

                Select Case intDimension
                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 3
                        lngColumn = 5
                    Case 4
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 6
                    Case 9
                        lngColumn = 7
                End Select


            Case 2

                Select Case intDimension

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 3
                        lngColumn = 5
                    Case 4
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 6
                    Case 10
                        lngColumn = 7
                    Case 9
                        lngColumn = 8

                End Select


            Case 5

                Select Case intDimension

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 3
                        lngColumn = 5
                    Case 4
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 6
                    Case 11
                        lngColumn = 7
                    Case 9
                        lngColumn = 8

                End Select

            Case 6

                Select Case intDimension

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 3
                        lngColumn = 5
                    Case 4
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 6
                    Case 9
                        lngColumn = 7

                End Select

            Case 7

                Select Case intDimension

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 3
                        lngColumn = 5
                    Case 4
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 6
                    Case 11
                        lngColumn = 7
                    Case 9
                        lngColumn = 8

                End Select

            Case 8

                Select Case intDimension

                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 3
                        lngColumn = 5
                    Case 4
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 6
                    Case 9
                        lngColumn = 7

                End Select

            ' Type 3 adds codes 7 and 8 in column 7 and moves codes 11 and 9 to columns 8 and 9.
            Case 3

                Select Case intDimension
                    Case 1
                        lngColumn = 2
                    Case 2
                        lngColumn = 3
                    Case 3
                        lngColumn = 5
                    Case 4
                        lngColumn = 4
                    Case 5, 6
                        lngColumn = 6
                    Case 7, 8
                        lngColumn = 7
                    Case 11
                        lngColumn = 8
                    Case 9
                        lngColumn = 9
                End Select

        End Select

        GetBallBearingDimension = GetBearingDimensionHelper(lngColumn,
                                                            dblBoreDiameter,
                                                            dblOuterDiameter,
                                                            dblThickness,
                                                            bInterpolated)

    End Function

    ''' <summary>
    ''' Builds the key path from the sizes that are positive. Bore, outer diameter and thickness
    ''' become the keys for columns 1, 2 and 3 when both the outer diameter and thickness are above
    ''' 0. Bore and outer diameter are used when only the outer diameter is positive, and bore alone
    ''' otherwise. A thickness without an outer diameter is ignored.
    ''' </summary>
    Public Function GetBearingDimensionHelper(ByRef lngColumn As Integer,
                                              ByRef dblBoreDiameter As Double,
                                              ByRef dblOuterDiameter As Double,
                                              ByRef dblThickness As Double,
                                              ByRef bInterpolated As Boolean) As Double

        ' Function: GetBearingDimensionHelper
        '
        ' Purpose:  This function is a helper method for all other
        '           bearing functions.
        '
        ' Purpose:  Constructs the path based on the size provided
        '           and extracts the requested dimension from the table.
        '
        ' Returns:  The requested dimension.
        '
        ' ByVal lngColumn As Integer
        ' ByVal dblBoreDiameter As Double
        ' ByVal dblOuterDiameter As Double
        ' ByVal dblThickness As Double
        ' ByRef bInterpolated As Boolean

        Dim intTable As Short

        If dblOuterDiameter > 0 Then

            If dblThickness > 0 Then

                ' Each size is boxed into the ParamArray, and its position in the path fixes which
                ' column it is compared with.
                GetBearingDimensionHelper = GetTableValueFromPath((CShort(lngColumn)), bInterpolated, dblBoreDiameter, dblOuterDiameter, dblThickness)

            Else

                ' With two keys, a full match returns the first row of the matching run, whatever
                ' its thickness.
                GetBearingDimensionHelper = GetTableValueFromPath((CShort(lngColumn)), bInterpolated, dblBoreDiameter, dblOuterDiameter)

            End If

        Else
            intTable = CShort(lngColumn)
            ' With the bore alone, interpolation on column 1 averages all rows that share a bore
            ' value.
            GetBearingDimensionHelper = GetTableValueFromPath(intTable, bInterpolated, dblBoreDiameter)

        End If

    End Function

    ''' <summary>
    ''' Divides every cell from index 1 in both dimensions by 25.4, the number of millimeters in an
    ''' inch, in place. Key columns are converted along with the results, so sizes passed to the
    ''' lookups afterwards must be in inches. tBeamDesignationArray is not touched, and calling this
    ''' twice divides twice.
    ''' </summary>
    Public Sub ConvertMillimetersToInches()

        ' Sub:      ConvertMillimetersToInches
        '
        ' Purpose:  Converts the dimension table from millimeters
        '           to inches.
        '

        Dim lngMaxRows As Integer
        Dim lngMaxColumns As Integer
        Dim lngRow As Integer
        Dim lngColumn As Integer
        Dim dblValue As Double

        ' The first dimension is the column index, so lngMaxRows bounds the columns and
        ' lngMaxColumns the rows. Because the loops visit every pair, the result is the same.
        lngMaxRows = UBound(dblDimensionsTable, 1)
        lngMaxColumns = UBound(dblDimensionsTable, 2)

        For lngRow = 1 To lngMaxRows

            For lngColumn = 1 To lngMaxColumns

                dblValue = dblDimensionsTable(lngRow, lngColumn)
                ' For example, 12.7 becomes 0.5. Later exact-equality key searches compare against
                ' these divided values, so inputs must be converted the same way to match.
                dblValue = dblValue / 25.4
                dblDimensionsTable(lngRow, lngColumn) = dblValue

            Next lngColumn

        Next lngRow

    End Sub

    ''' <summary>
    ''' Multiplies each cell from index 1 by 25.4 in place, the inverse of the millimeter
    ''' conversion. A round trip through both conversions can leave values that differ in their last
    ''' bits from the originals, which matters to the exact-equality key searches.
    ''' </summary>
    Public Sub ConvertInchesToMillimeters()

        ' Sub:      ConvertInchesToMillimeters
        '
        ' Purpose:  Converts the dimension table from inches
        '           to millimeters.
        '

        Dim lngMaxRows As Integer
        Dim lngMaxColumns As Integer
        Dim lngRow As Integer
        Dim lngColumn As Integer
        Dim dblValue As Double

        ' As in the other conversion, the first dimension holds the columns despite the variable
        ' names.
        lngMaxRows = UBound(dblDimensionsTable, 1)
        lngMaxColumns = UBound(dblDimensionsTable, 2)

        For lngRow = 1 To lngMaxRows

            For lngColumn = 1 To lngMaxColumns

                dblValue = dblDimensionsTable(lngRow, lngColumn)
                ' For example, 0.5 becomes 12.7.
                dblValue = dblValue * 25.4
                dblDimensionsTable(lngRow, lngColumn) = dblValue

            Next lngColumn

        Next lngRow

    End Sub
End Module
