' Fills two arrays declared outside this method with fixed tables for one family of shapes: a
' 30-entry designation list and a 12-row by 15-column table of dimensions. Each column k of the
' table pairs with two designation entries. Entry k carries the row 2 number, and entry 15+k
' carries the row 8 number. Rows 1 and 7 are filled last, as a fixed base minus the value returned
' by LargestFlangeHeight or LargestComboFlangeHeight for that column's index. Editing one column
' therefore means keeping its rows, its two designation entries and its base constants in step.
Option Explicit On


Partial Module Beams

    ''' <summary>
    ''' Nothing is returned; callers see the result only through dblDimensionsTable and
    ''' tBeamDesignationArray after the call.
    ''' </summary>
    Public Sub SetComboSShapesDimensions(ByRef intShapeType As Short)


        ' ReDim without Preserve throws away any earlier contents, so each call rebuilds the table
        ' from nothing. The bounds run 0 to 12 and 0 to 15, and row 0 and column 0 are never set,
        ' so they stay at zero; real data lives in rows 1 to 12 and columns 1 to 15.
        ReDim dblDimensionsTable(12, 15)
        ' Indices run 0 to 30, and entries 1 to 30 are filled below, leaving index 0 at its
        ' default.
        ReDim tBeamDesignationArray(30)
        ' The same variable is reused for every entry and only the fields that change are
        ' reassigned, so an entry whose First is not set again keeps the previous one. For
        ' example, entries 2, 4 and 5 keep First 10, 12 and 12.
        Dim tempDesignation As tBeamDesignation
        ' The First values of entries 1 to 15 match row 2 of the table column by column, except
        ' column 12, where row 2 is 20.3 and entry 12 has 20, and column 15, where row 2 is 24.5
        ' and entry 15 has 24.
        tempDesignation.First = 10
        tempDesignation.Second_Renamed = 25.4
        tBeamDesignationArray(1) = tempDesignation
        ' Setting Second_Renamed to the value it already holds leaves entry 2 with the same pair
        ' as entry 1. Entries 4, 7, 9, 11 and 14 likewise copy the entry before them.
        tempDesignation.Second_Renamed = 25.4
        tBeamDesignationArray(2) = tempDesignation
        tempDesignation.First = 12
        tempDesignation.Second_Renamed = 31.8
        tBeamDesignationArray(3) = tempDesignation
        tempDesignation.Second_Renamed = 31.8
        tBeamDesignationArray(4) = tempDesignation
        tempDesignation.Second_Renamed = 40.8
        tBeamDesignationArray(5) = tempDesignation
        tempDesignation.First = 15
        tempDesignation.Second_Renamed = 42.9
        tBeamDesignationArray(6) = tempDesignation
        tempDesignation.Second_Renamed = 42.9
        tBeamDesignationArray(7) = tempDesignation
        tempDesignation.First = 18
        tempDesignation.Second_Renamed = 54.7
        tBeamDesignationArray(8) = tempDesignation
        tempDesignation.Second_Renamed = 54.7
        tBeamDesignationArray(9) = tempDesignation
        tempDesignation.First = 20
        tempDesignation.Second_Renamed = 66
        tBeamDesignationArray(10) = tempDesignation
        tempDesignation.Second_Renamed = 66
        tBeamDesignationArray(11) = tempDesignation
        tempDesignation.Second_Renamed = 86
        tBeamDesignationArray(12) = tempDesignation
        tempDesignation.First = 24
        tempDesignation.Second_Renamed = 80
        tBeamDesignationArray(13) = tempDesignation
        tempDesignation.Second_Renamed = 80
        tBeamDesignationArray(14) = tempDesignation
        tempDesignation.Second_Renamed = 106
        tBeamDesignationArray(15) = tempDesignation
        ' The First values of entries 16 to 30 equal row 8 of the table, with entry 15+k matching
        ' column k. For example, entry 24 has 12, like row 8 column 9. The pairs are fixed
        ' throughout: 8 always goes with 11.5, 10 with 15.3 and 12 with 20.7.
        tempDesignation.First = 8
        tempDesignation.Second_Renamed = 11.5
        tBeamDesignationArray(16) = tempDesignation
        tempDesignation.First = 10
        tempDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(17) = tempDesignation
        tempDesignation.First = 8
        tempDesignation.Second_Renamed = 11.5
        tBeamDesignationArray(18) = tempDesignation
        tempDesignation.First = 10
        tempDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(19) = tempDesignation
        tempDesignation.First = 10
        tempDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(20) = tempDesignation
        tempDesignation.First = 8
        tempDesignation.Second_Renamed = 11.5
        tBeamDesignationArray(21) = tempDesignation
        tempDesignation.First = 10
        tempDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(22) = tempDesignation
        tempDesignation.First = 10
        tempDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(23) = tempDesignation
        tempDesignation.First = 12
        tempDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(24) = tempDesignation
        tempDesignation.First = 10
        tempDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(25) = tempDesignation
        tempDesignation.First = 12
        tempDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(26) = tempDesignation
        tempDesignation.First = 12
        tempDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(27) = tempDesignation
        tempDesignation.First = 10
        tempDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(28) = tempDesignation
        tempDesignation.First = 12
        tempDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(29) = tempDesignation
        tempDesignation.First = 12
        tempDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(30) = tempDesignation
        ' Rows 2 to 6 come in matching column pairs (1 and 2, 3 and 4, 6 and 7, 8 and 9, 10 and
        ' 11, 13 and 14) whose values are identical here. So the columns of a pair differ only in
        ' rows 7 to 12 and in the index passed for row 1.
        dblDimensionsTable(2, 1) = 10
        dblDimensionsTable(2, 2) = 10
        dblDimensionsTable(2, 3) = 12
        dblDimensionsTable(2, 4) = 12
        dblDimensionsTable(2, 5) = 12
        dblDimensionsTable(2, 6) = 15
        dblDimensionsTable(2, 7) = 15
        dblDimensionsTable(2, 8) = 18
        dblDimensionsTable(2, 9) = 18
        dblDimensionsTable(2, 10) = 20
        dblDimensionsTable(2, 11) = 20
        dblDimensionsTable(2, 12) = 20.3
        dblDimensionsTable(2, 13) = 24
        dblDimensionsTable(2, 14) = 24
        dblDimensionsTable(2, 15) = 24.5
        dblDimensionsTable(3, 1) = 0.311
        dblDimensionsTable(3, 2) = 0.311
        dblDimensionsTable(3, 3) = 0.35
        dblDimensionsTable(3, 4) = 0.35
        dblDimensionsTable(3, 5) = 0.462
        dblDimensionsTable(3, 6) = 0.411
        dblDimensionsTable(3, 7) = 0.411
        dblDimensionsTable(3, 8) = 0.461
        dblDimensionsTable(3, 9) = 0.461
        dblDimensionsTable(3, 10) = 0.505
        dblDimensionsTable(3, 11) = 0.505
        dblDimensionsTable(3, 12) = 0.66
        dblDimensionsTable(3, 13) = 0.5
        dblDimensionsTable(3, 14) = 0.5
        dblDimensionsTable(3, 15) = 0.62
        dblDimensionsTable(4, 1) = 4.661
        dblDimensionsTable(4, 2) = 4.661
        dblDimensionsTable(4, 3) = 5
        dblDimensionsTable(4, 4) = 5
        dblDimensionsTable(4, 5) = 5.252
        dblDimensionsTable(4, 6) = 5.501
        dblDimensionsTable(4, 7) = 5.501
        dblDimensionsTable(4, 8) = 6.001
        dblDimensionsTable(4, 9) = 6.001
        dblDimensionsTable(4, 10) = 6.255
        dblDimensionsTable(4, 11) = 6.255
        dblDimensionsTable(4, 12) = 7.06
        dblDimensionsTable(4, 13) = 7
        dblDimensionsTable(4, 14) = 7
        dblDimensionsTable(4, 15) = 7.87
        dblDimensionsTable(5, 1) = 0.491
        dblDimensionsTable(5, 2) = 0.491
        dblDimensionsTable(5, 3) = 0.544
        dblDimensionsTable(5, 4) = 0.544
        dblDimensionsTable(5, 5) = 0.659
        dblDimensionsTable(5, 6) = 0.622
        dblDimensionsTable(5, 7) = 0.622
        dblDimensionsTable(5, 8) = 0.691
        dblDimensionsTable(5, 9) = 0.691
        dblDimensionsTable(5, 10) = 0.795
        dblDimensionsTable(5, 11) = 0.795
        dblDimensionsTable(5, 12) = 0.92
        dblDimensionsTable(5, 13) = 0.87
        dblDimensionsTable(5, 14) = 0.87
        dblDimensionsTable(5, 15) = 1.09
        dblDimensionsTable(6, 1) = 0.5
        dblDimensionsTable(6, 2) = 0.5
        dblDimensionsTable(6, 3) = 0.5
        dblDimensionsTable(6, 4) = 0.5
        dblDimensionsTable(6, 5) = 0.625
        dblDimensionsTable(6, 6) = 0.5625
        dblDimensionsTable(6, 7) = 0.5625
        dblDimensionsTable(6, 8) = 0.6875
        dblDimensionsTable(6, 9) = 0.6875
        dblDimensionsTable(6, 10) = 0.8125
        dblDimensionsTable(6, 11) = 0.8125
        dblDimensionsTable(6, 12) = 0.9375
        dblDimensionsTable(6, 13) = 0.875
        dblDimensionsTable(6, 14) = 0.875
        dblDimensionsTable(6, 15) = 1.125
        ' Row 1 is a fixed base minus LargestFlangeHeight of the column index, so only the
        ' constant before the minus sign is data here. The extra parentheses make each argument an
        ' expression, so a ByRef parameter would get a copy of the literal rather than a variable.
        ' Rows 2 to 6 are already set when these calls run.
        dblDimensionsTable(1, 1) = 1.125 - LargestFlangeHeight((1))
        dblDimensionsTable(1, 2) = 1.125 - LargestFlangeHeight((2))
        dblDimensionsTable(1, 3) = 1.1875 - LargestFlangeHeight((3))
        dblDimensionsTable(1, 4) = 1.1875 - LargestFlangeHeight((4))
        dblDimensionsTable(1, 5) = 1.4375 - LargestFlangeHeight((5))
        dblDimensionsTable(1, 6) = 1.375 - LargestFlangeHeight((6))
        dblDimensionsTable(1, 7) = 1.375 - LargestFlangeHeight((7))
        dblDimensionsTable(1, 8) = 1.5 - LargestFlangeHeight((8))
        dblDimensionsTable(1, 9) = 1.5 - LargestFlangeHeight((9))
        dblDimensionsTable(1, 10) = 1.625 - LargestFlangeHeight((10))
        dblDimensionsTable(1, 11) = 1.625 - LargestFlangeHeight((11))
        dblDimensionsTable(1, 12) = 1.75 - LargestFlangeHeight((12))
        dblDimensionsTable(1, 13) = 1.75 - LargestFlangeHeight((13))
        dblDimensionsTable(1, 14) = 1.75 - LargestFlangeHeight((14))
        dblDimensionsTable(1, 15) = 2 - LargestFlangeHeight((15))
        ' Rows 8 to 12 take one of three value sets chosen by the row 8 number. With 8 they are
        ' 0.22, 2.26, 0.39 and 0.375. With 10 they are 0.24, 2.6, 0.436 and 0.4375. With 12 they
        ' are 0.282, 2.942, 0.501 and 0.5. Changing row 8 for a column means updating rows 9 to
        ' 12, the row 7 base and designation entry 15+k to match.
        dblDimensionsTable(8, 1) = 8
        dblDimensionsTable(8, 2) = 10
        dblDimensionsTable(8, 3) = 8
        dblDimensionsTable(8, 4) = 10
        dblDimensionsTable(8, 5) = 10
        dblDimensionsTable(8, 6) = 8
        dblDimensionsTable(8, 7) = 10
        dblDimensionsTable(8, 8) = 10
        dblDimensionsTable(8, 9) = 12
        dblDimensionsTable(8, 10) = 10
        dblDimensionsTable(8, 11) = 12
        dblDimensionsTable(8, 12) = 12
        dblDimensionsTable(8, 13) = 10
        dblDimensionsTable(8, 14) = 12
        dblDimensionsTable(8, 15) = 12
        dblDimensionsTable(9, 1) = 0.22
        dblDimensionsTable(9, 2) = 0.24
        dblDimensionsTable(9, 3) = 0.22
        dblDimensionsTable(9, 4) = 0.24
        dblDimensionsTable(9, 5) = 0.24
        dblDimensionsTable(9, 6) = 0.22
        dblDimensionsTable(9, 7) = 0.24
        dblDimensionsTable(9, 8) = 0.24
        dblDimensionsTable(9, 9) = 0.282
        dblDimensionsTable(9, 10) = 0.24
        dblDimensionsTable(9, 11) = 0.282
        dblDimensionsTable(9, 12) = 0.282
        dblDimensionsTable(9, 13) = 0.24
        dblDimensionsTable(9, 14) = 0.282
        dblDimensionsTable(9, 15) = 0.282
        dblDimensionsTable(10, 1) = 2.26
        dblDimensionsTable(10, 2) = 2.6
        dblDimensionsTable(10, 3) = 2.26
        dblDimensionsTable(10, 4) = 2.6
        dblDimensionsTable(10, 5) = 2.6
        dblDimensionsTable(10, 6) = 2.26
        dblDimensionsTable(10, 7) = 2.6
        dblDimensionsTable(10, 8) = 2.6
        dblDimensionsTable(10, 9) = 2.942
        dblDimensionsTable(10, 10) = 2.6
        dblDimensionsTable(10, 11) = 2.942
        dblDimensionsTable(10, 12) = 2.942
        dblDimensionsTable(10, 13) = 2.6
        dblDimensionsTable(10, 14) = 2.942
        dblDimensionsTable(10, 15) = 2.942
        dblDimensionsTable(11, 1) = 0.39
        dblDimensionsTable(11, 2) = 0.436
        dblDimensionsTable(11, 3) = 0.39
        dblDimensionsTable(11, 4) = 0.436
        dblDimensionsTable(11, 5) = 0.436
        dblDimensionsTable(11, 6) = 0.39
        dblDimensionsTable(11, 7) = 0.436
        dblDimensionsTable(11, 8) = 0.436
        dblDimensionsTable(11, 9) = 0.501
        dblDimensionsTable(11, 10) = 0.436
        dblDimensionsTable(11, 11) = 0.501
        dblDimensionsTable(11, 12) = 0.501
        dblDimensionsTable(11, 13) = 0.436
        dblDimensionsTable(11, 14) = 0.501
        dblDimensionsTable(11, 15) = 0.501
        dblDimensionsTable(12, 1) = 0.375
        dblDimensionsTable(12, 2) = 0.4375
        dblDimensionsTable(12, 3) = 0.375
        dblDimensionsTable(12, 4) = 0.4375
        dblDimensionsTable(12, 5) = 0.4375
        dblDimensionsTable(12, 6) = 0.375
        dblDimensionsTable(12, 7) = 0.4375
        dblDimensionsTable(12, 8) = 0.4375
        dblDimensionsTable(12, 9) = 0.5
        dblDimensionsTable(12, 10) = 0.4375
        dblDimensionsTable(12, 11) = 0.5
        dblDimensionsTable(12, 12) = 0.5
        dblDimensionsTable(12, 13) = 0.4375
        dblDimensionsTable(12, 14) = 0.5
        dblDimensionsTable(12, 15) = 0.5
        ' Row 7 mirrors row 1 for the second half of each column. Its base also follows row 8:
        ' 0.9375 for 8, 1 for 10 and 1.125 for 12, minus LargestComboFlangeHeight of the column
        ' index. For example, column 9 has row 8 equal to 12, so it gets 1.125 minus
        ' LargestComboFlangeHeight(9). These run last, after rows 8 to 12 are set.
        dblDimensionsTable(7, 1) = 0.9375 - LargestComboFlangeHeight((1))
        dblDimensionsTable(7, 2) = 1 - LargestComboFlangeHeight((2))
        dblDimensionsTable(7, 3) = 0.9375 - LargestComboFlangeHeight((3))
        dblDimensionsTable(7, 4) = 1 - LargestComboFlangeHeight((4))
        dblDimensionsTable(7, 5) = 1 - LargestComboFlangeHeight((5))
        dblDimensionsTable(7, 6) = 0.9375 - LargestComboFlangeHeight((6))
        dblDimensionsTable(7, 7) = 1 - LargestComboFlangeHeight((7))
        dblDimensionsTable(7, 8) = 1 - LargestComboFlangeHeight((8))
        dblDimensionsTable(7, 9) = 1.125 - LargestComboFlangeHeight((9))
        dblDimensionsTable(7, 10) = 1 - LargestComboFlangeHeight((10))
        dblDimensionsTable(7, 11) = 1.125 - LargestComboFlangeHeight((11))
        dblDimensionsTable(7, 12) = 1.125 - LargestComboFlangeHeight((12))
        dblDimensionsTable(7, 13) = 1 - LargestComboFlangeHeight((13))
        dblDimensionsTable(7, 14) = 1.125 - LargestComboFlangeHeight((14))
        dblDimensionsTable(7, 15) = 1.125 - LargestComboFlangeHeight((15))
    End Sub
End Module
