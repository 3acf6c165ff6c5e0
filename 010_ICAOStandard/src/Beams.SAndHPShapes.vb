' Fills the module's shared lookup tables for two families of beam shapes, one sub per family.
' Each sub resizes tBeamDesignationArray and dblDimensionsTable, stores one designation pair
' (First, Second_Renamed) per shape, and writes one column of numbers per shape, so column j of
' the table belongs to element j of the designation array. ReDim without Preserve discards earlier
' contents, so after either sub runs the tables hold only the family it loaded. Both subs work
' from index 1, and index 0 in either dimension stays at zero. Row 1 is derived from other values
' and is written after them.
Option Explicit On
Partial Module Beams
    ''' <summary>
    ''' Loads 31 shapes into table rows 1 to 6 and columns 1 to 31. Rows 2 to 6 are literal values.
    ''' Row 1 is computed last as a per-group constant minus LargestFlangeHeight for the same column
    ''' index.
    ''' </summary>
    Public Sub SetSShapeDimensions(ByRef intShapeType As Short)

        ' A ReDim of (6, 31) gives indices 0 to 6 and 0 to 31 with every element reset to zero, so
        ' values from an earlier load are gone after this line. Reading any row above 6 or column
        ' above 31 raises IndexOutOfRangeException.
        ReDim dblDimensionsTable(6, 31)
        ' Elements 0 to 31 are created, but element 0 is never assigned here, so code that walks
        ' the designations should start at 1 to stay aligned with the table columns.
        ReDim tBeamDesignationArray(31)
        ' One working record is reused for every element: First changes only when a new group
        ' starts, so each element stored between two First assignments shares that value, while
        ' Second_Renamed is set before each store.
        Dim typBeamDesignationData As tBeamDesignation
        ' The First = 24 group fills elements 1 to 5. Groups run in descending First, and within a
        ' group Second_Renamed descends (121, 106, 100, 90, 80). That order fixes which column
        ' every table row below uses for each shape.
        typBeamDesignationData.First = 24
        typBeamDesignationData.Second_Renamed = 121
        tBeamDesignationArray(1) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 106
        tBeamDesignationArray(2) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 100
        tBeamDesignationArray(3) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 90
        tBeamDesignationArray(4) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 80
        tBeamDesignationArray(5) = typBeamDesignationData

        typBeamDesignationData.First = 20
        typBeamDesignationData.Second_Renamed = 96
        tBeamDesignationArray(6) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 86
        tBeamDesignationArray(7) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 75
        tBeamDesignationArray(8) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 66
        tBeamDesignationArray(9) = typBeamDesignationData

        typBeamDesignationData.First = 18
        typBeamDesignationData.Second_Renamed = 70
        tBeamDesignationArray(10) = typBeamDesignationData
        ' Element 11 is the second member of the First = 18 group, pairing 18 with 54.7.
        typBeamDesignationData.Second_Renamed = 54.7
        tBeamDesignationArray(11) = typBeamDesignationData

        typBeamDesignationData.First = 15
        typBeamDesignationData.Second_Renamed = 50
        tBeamDesignationArray(12) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 42.9
        tBeamDesignationArray(13) = typBeamDesignationData

        typBeamDesignationData.First = 12
        typBeamDesignationData.Second_Renamed = 50
        tBeamDesignationArray(14) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 40.8
        tBeamDesignationArray(15) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 35
        tBeamDesignationArray(16) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 31.8
        tBeamDesignationArray(17) = typBeamDesignationData

        typBeamDesignationData.First = 10
        typBeamDesignationData.Second_Renamed = 35
        tBeamDesignationArray(18) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 25.4
        tBeamDesignationArray(19) = typBeamDesignationData

        typBeamDesignationData.First = 8
        typBeamDesignationData.Second_Renamed = 23
        tBeamDesignationArray(20) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 18.4
        tBeamDesignationArray(21) = typBeamDesignationData

        typBeamDesignationData.First = 7
        typBeamDesignationData.Second_Renamed = 20
        tBeamDesignationArray(22) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 15.3
        tBeamDesignationArray(23) = typBeamDesignationData

        typBeamDesignationData.First = 6
        typBeamDesignationData.Second_Renamed = 17.25
        tBeamDesignationArray(24) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 12.5
        tBeamDesignationArray(25) = typBeamDesignationData

        typBeamDesignationData.First = 5
        typBeamDesignationData.Second_Renamed = 14.75
        tBeamDesignationArray(26) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 10
        tBeamDesignationArray(27) = typBeamDesignationData

        typBeamDesignationData.First = 4
        typBeamDesignationData.Second_Renamed = 9.5
        tBeamDesignationArray(28) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 7.7
        tBeamDesignationArray(29) = typBeamDesignationData

        ' The last group, First = 3, fills elements 30 and 31, which is the upper bound both
        ' ReDims set. Adding a shape requires raising both bounds together and shifting every
        ' later column in every row.
        typBeamDesignationData.First = 3
        typBeamDesignationData.Second_Renamed = 7.5
        tBeamDesignationArray(30) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 5.7
        tBeamDesignationArray(31) = typBeamDesignationData

        ' Row 2 tracks the group's First value. It equals First for most columns and sits just
        ' above it only for the first two columns of the 24 and 20 groups (24.5 and 20.3).
        dblDimensionsTable(2, 1) = 24.5
        dblDimensionsTable(2, 2) = 24.5
        dblDimensionsTable(2, 3) = 24
        dblDimensionsTable(2, 4) = 24
        dblDimensionsTable(2, 5) = 24

        dblDimensionsTable(2, 6) = 20.3
        dblDimensionsTable(2, 7) = 20.3
        dblDimensionsTable(2, 8) = 20
        dblDimensionsTable(2, 9) = 20

        dblDimensionsTable(2, 10) = 18
        dblDimensionsTable(2, 11) = 18

        dblDimensionsTable(2, 12) = 15
        dblDimensionsTable(2, 13) = 15

        dblDimensionsTable(2, 14) = 12
        dblDimensionsTable(2, 15) = 12
        dblDimensionsTable(2, 16) = 12
        dblDimensionsTable(2, 17) = 12

        dblDimensionsTable(2, 18) = 10
        dblDimensionsTable(2, 19) = 10

        dblDimensionsTable(2, 20) = 8
        dblDimensionsTable(2, 21) = 8

        dblDimensionsTable(2, 22) = 7
        dblDimensionsTable(2, 23) = 7

        dblDimensionsTable(2, 24) = 6
        dblDimensionsTable(2, 25) = 6

        dblDimensionsTable(2, 26) = 5
        dblDimensionsTable(2, 27) = 5

        dblDimensionsTable(2, 28) = 4
        dblDimensionsTable(2, 29) = 4

        dblDimensionsTable(2, 30) = 3
        dblDimensionsTable(2, 31) = 3

        ' Row 3 takes a distinct value in most columns, even inside a group. By contrast, rows 2,
        ' 5 and 6 usually repeat across the columns of a group.
        dblDimensionsTable(3, 1) = 0.8
        dblDimensionsTable(3, 2) = 0.62
        dblDimensionsTable(3, 3) = 0.745
        dblDimensionsTable(3, 4) = 0.625
        dblDimensionsTable(3, 5) = 0.5

        dblDimensionsTable(3, 6) = 0.8
        dblDimensionsTable(3, 7) = 0.66
        dblDimensionsTable(3, 8) = 0.635
        dblDimensionsTable(3, 9) = 0.505

        dblDimensionsTable(3, 10) = 0.711
        dblDimensionsTable(3, 11) = 0.461

        dblDimensionsTable(3, 12) = 0.55
        dblDimensionsTable(3, 13) = 0.411

        dblDimensionsTable(3, 14) = 0.687
        dblDimensionsTable(3, 15) = 0.462
        dblDimensionsTable(3, 16) = 0.428
        dblDimensionsTable(3, 17) = 0.35

        dblDimensionsTable(3, 18) = 0.594
        dblDimensionsTable(3, 19) = 0.311

        dblDimensionsTable(3, 20) = 0.441
        dblDimensionsTable(3, 21) = 0.271

        dblDimensionsTable(3, 22) = 0.45
        dblDimensionsTable(3, 23) = 0.252

        dblDimensionsTable(3, 24) = 0.465
        dblDimensionsTable(3, 25) = 0.232

        dblDimensionsTable(3, 26) = 0.494
        dblDimensionsTable(3, 27) = 0.214

        dblDimensionsTable(3, 28) = 0.326
        dblDimensionsTable(3, 29) = 0.193

        dblDimensionsTable(3, 30) = 0.349
        dblDimensionsTable(3, 31) = 0.17

        ' Within each group, row 4 falls as Second_Renamed falls. For columns that share a row 5
        ' value, row 4 minus row 3 is constant; for example, 8.05 - 0.8 and 7.87 - 0.62 both give
        ' 7.25, and 7.245 - 0.745, 7.125 - 0.625 and 7 - 0.5 all give 6.5. Editing only one of
        ' these two rows breaks that pattern.
        dblDimensionsTable(4, 1) = 8.05
        dblDimensionsTable(4, 2) = 7.87
        dblDimensionsTable(4, 3) = 7.245
        dblDimensionsTable(4, 4) = 7.125
        dblDimensionsTable(4, 5) = 7

        dblDimensionsTable(4, 6) = 7.2
        dblDimensionsTable(4, 7) = 7.06
        dblDimensionsTable(4, 8) = 6.385
        dblDimensionsTable(4, 9) = 6.255

        dblDimensionsTable(4, 10) = 6.251
        dblDimensionsTable(4, 11) = 6.001

        dblDimensionsTable(4, 12) = 5.64
        dblDimensionsTable(4, 13) = 5.501

        dblDimensionsTable(4, 14) = 5.477
        dblDimensionsTable(4, 15) = 5.252
        dblDimensionsTable(4, 16) = 5.078
        dblDimensionsTable(4, 17) = 5

        dblDimensionsTable(4, 18) = 4.944
        dblDimensionsTable(4, 19) = 4.661

        dblDimensionsTable(4, 20) = 4.171
        dblDimensionsTable(4, 21) = 4.001

        dblDimensionsTable(4, 22) = 3.86
        dblDimensionsTable(4, 23) = 3.662

        dblDimensionsTable(4, 24) = 3.565
        dblDimensionsTable(4, 25) = 3.332

        dblDimensionsTable(4, 26) = 3.284
        dblDimensionsTable(4, 27) = 3.004

        dblDimensionsTable(4, 28) = 2.796
        dblDimensionsTable(4, 29) = 2.663

        dblDimensionsTable(4, 30) = 2.509
        dblDimensionsTable(4, 31) = 2.33

        ' Row 5 repeats across columns in runs. In the 12 group it changes mid-group, from 0.659
        ' for columns 14 and 15 to 0.544 for columns 16 and 17.
        dblDimensionsTable(5, 1) = 1.09
        dblDimensionsTable(5, 2) = 1.09
        dblDimensionsTable(5, 3) = 0.87
        dblDimensionsTable(5, 4) = 0.87
        dblDimensionsTable(5, 5) = 0.87

        dblDimensionsTable(5, 6) = 0.92
        dblDimensionsTable(5, 7) = 0.92
        dblDimensionsTable(5, 8) = 0.795
        dblDimensionsTable(5, 9) = 0.795

        dblDimensionsTable(5, 10) = 0.691
        dblDimensionsTable(5, 11) = 0.691

        dblDimensionsTable(5, 12) = 0.622
        dblDimensionsTable(5, 13) = 0.622

        dblDimensionsTable(5, 14) = 0.659
        dblDimensionsTable(5, 15) = 0.659
        dblDimensionsTable(5, 16) = 0.544
        dblDimensionsTable(5, 17) = 0.544

        dblDimensionsTable(5, 18) = 0.491
        dblDimensionsTable(5, 19) = 0.491

        dblDimensionsTable(5, 20) = 0.426
        dblDimensionsTable(5, 21) = 0.426

        dblDimensionsTable(5, 22) = 0.392
        dblDimensionsTable(5, 23) = 0.392

        dblDimensionsTable(5, 24) = 0.359
        dblDimensionsTable(5, 25) = 0.359

        dblDimensionsTable(5, 26) = 0.326
        dblDimensionsTable(5, 27) = 0.326

        dblDimensionsTable(5, 28) = 0.293
        dblDimensionsTable(5, 29) = 0.293

        dblDimensionsTable(5, 30) = 0.26
        dblDimensionsTable(5, 31) = 0.26

        ' Row 6 values are exact sixteenths (0.9375 = 15/16, 0.5625 = 9/16, 0.3125 = 5/16), so
        ' they are stored without rounding in a Double.
        dblDimensionsTable(6, 1) = 1.125
        dblDimensionsTable(6, 2) = 1.125
        dblDimensionsTable(6, 3) = 0.875
        dblDimensionsTable(6, 4) = 0.875
        dblDimensionsTable(6, 5) = 0.875

        dblDimensionsTable(6, 6) = 0.9375
        dblDimensionsTable(6, 7) = 0.9375
        dblDimensionsTable(6, 8) = 0.8125
        dblDimensionsTable(6, 9) = 0.8125

        dblDimensionsTable(6, 10) = 0.6875
        dblDimensionsTable(6, 11) = 0.6875

        dblDimensionsTable(6, 12) = 0.5625
        dblDimensionsTable(6, 13) = 0.5625

        dblDimensionsTable(6, 14) = 0.6875
        dblDimensionsTable(6, 15) = 0.625
        dblDimensionsTable(6, 16) = 0.5
        dblDimensionsTable(6, 17) = 0.5

        dblDimensionsTable(6, 18) = 0.5
        dblDimensionsTable(6, 19) = 0.5

        dblDimensionsTable(6, 20) = 0.4375
        dblDimensionsTable(6, 21) = 0.4375

        dblDimensionsTable(6, 22) = 0.375
        dblDimensionsTable(6, 23) = 0.375

        dblDimensionsTable(6, 24) = 0.375
        dblDimensionsTable(6, 25) = 0.375

        dblDimensionsTable(6, 26) = 0.3125
        dblDimensionsTable(6, 27) = 0.3125

        dblDimensionsTable(6, 28) = 0.3125
        dblDimensionsTable(6, 29) = 0.3125

        dblDimensionsTable(6, 30) = 0.25
        dblDimensionsTable(6, 31) = 0.25

        ' Row 1 is filled last, after rows 2 to 6. Each entry subtracts LargestFlangeHeight,
        ' called with the same column index, from a constant in sixteenths shared by the columns
        ' of a run. The result depends entirely on what that function returns for the index.
        dblDimensionsTable(1, 1) = 2 - LargestFlangeHeight(1)
        dblDimensionsTable(1, 2) = 2 - LargestFlangeHeight(2)
        dblDimensionsTable(1, 3) = 1.75 - LargestFlangeHeight(3)
        dblDimensionsTable(1, 4) = 1.75 - LargestFlangeHeight(4)
        dblDimensionsTable(1, 5) = 1.75 - LargestFlangeHeight(5)

        dblDimensionsTable(1, 6) = 1.75 - LargestFlangeHeight(6)
        dblDimensionsTable(1, 7) = 1.75 - LargestFlangeHeight(7)
        dblDimensionsTable(1, 8) = 1.625 - LargestFlangeHeight(8)
        dblDimensionsTable(1, 9) = 1.625 - LargestFlangeHeight(9)

        dblDimensionsTable(1, 10) = 1.5 - LargestFlangeHeight(10)
        dblDimensionsTable(1, 11) = 1.5 - LargestFlangeHeight(11)

        dblDimensionsTable(1, 12) = 1.375 - LargestFlangeHeight(12)
        dblDimensionsTable(1, 13) = 1.375 - LargestFlangeHeight(13)

        ' The 12 group splits its constant: columns 14 and 15 use 1.4375, and columns 16 and 17
        ' use 1.1875, at the same place where row 5 drops from 0.659 to 0.544.
        dblDimensionsTable(1, 14) = 1.4375 - LargestFlangeHeight(14)
        dblDimensionsTable(1, 15) = 1.4375 - LargestFlangeHeight(15)

        dblDimensionsTable(1, 16) = 1.1875 - LargestFlangeHeight(16)
        dblDimensionsTable(1, 17) = 1.1875 - LargestFlangeHeight(17)

        dblDimensionsTable(1, 18) = 1.125 - LargestFlangeHeight(18)
        dblDimensionsTable(1, 19) = 1.125 - LargestFlangeHeight(19)

        dblDimensionsTable(1, 20) = 1 - LargestFlangeHeight(20)
        dblDimensionsTable(1, 21) = 1 - LargestFlangeHeight(21)

        dblDimensionsTable(1, 22) = 0.9375 - LargestFlangeHeight(22)
        dblDimensionsTable(1, 23) = 0.9375 - LargestFlangeHeight(23)

        dblDimensionsTable(1, 24) = 0.875 - LargestFlangeHeight(24)
        dblDimensionsTable(1, 25) = 0.875 - LargestFlangeHeight(25)

        dblDimensionsTable(1, 26) = 0.8125 - LargestFlangeHeight(26)
        dblDimensionsTable(1, 27) = 0.8125 - LargestFlangeHeight(27)

        dblDimensionsTable(1, 28) = 0.75 - LargestFlangeHeight(28)
        dblDimensionsTable(1, 29) = 0.75 - LargestFlangeHeight(29)

        dblDimensionsTable(1, 30) = 0.6875 - LargestFlangeHeight(30)
        ' Column 31 is the last one written. The sub leaves the shared arrays populated for
        ' callers and returns nothing itself.
        dblDimensionsTable(1, 31) = 0.6875 - LargestFlangeHeight(31)

    End Sub

    ''' <summary>
    ''' Loads 15 shapes into a 5-row table. Unlike the other loader there is no row 6, and row 1 is
    ''' derived directly from row 5 of the same column instead of from LargestFlangeHeight.
    ''' </summary>
    Public Sub SetHPShapeDimensions(ByRef intShapeType As Short)

        ' A ReDim to (5, 15) leaves no row 6, so any read of row 6 after this call raises
        ' IndexOutOfRangeException. Columns 16 to 31 from an earlier load are also discarded.
        ReDim dblDimensionsTable(5, 15)
        ReDim tBeamDesignationArray(15)
        Dim typBeamDesignationData As tBeamDesignation

        ' The groups are First = 14, 13 and 12 with four elements each, 10 with two, and 8 with
        ' one, and Second_Renamed descends inside each group. The same reuse of the working record
        ' applies here.
        typBeamDesignationData.First = 14
        typBeamDesignationData.Second_Renamed = 117
        tBeamDesignationArray(1) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 102
        tBeamDesignationArray(2) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 89
        tBeamDesignationArray(3) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 73
        tBeamDesignationArray(4) = typBeamDesignationData

        typBeamDesignationData.First = 13
        typBeamDesignationData.Second_Renamed = 100
        tBeamDesignationArray(5) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 87
        tBeamDesignationArray(6) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 73
        tBeamDesignationArray(7) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 60
        tBeamDesignationArray(8) = typBeamDesignationData

        typBeamDesignationData.First = 12
        typBeamDesignationData.Second_Renamed = 84
        tBeamDesignationArray(9) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 74
        tBeamDesignationArray(10) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 63
        tBeamDesignationArray(11) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 53
        tBeamDesignationArray(12) = typBeamDesignationData

        typBeamDesignationData.First = 10
        typBeamDesignationData.Second_Renamed = 57
        tBeamDesignationArray(13) = typBeamDesignationData
        typBeamDesignationData.Second_Renamed = 42
        tBeamDesignationArray(14) = typBeamDesignationData

        ' Element 15 is the only member of the First = 8 group and is also the upper bound set by
        ' the ReDim above.
        typBeamDesignationData.First = 8
        typBeamDesignationData.Second_Renamed = 36
        tBeamDesignationArray(15) = typBeamDesignationData

        ' Row 2 decreases steadily across all 15 columns, from 14.21 down to 8.02, so column order
        ' alone sorts the shapes by this value.
        dblDimensionsTable(2, 1) = 14.21
        dblDimensionsTable(2, 2) = 14.01
        dblDimensionsTable(2, 3) = 13.83
        dblDimensionsTable(2, 4) = 13.61
        dblDimensionsTable(2, 5) = 13.15
        dblDimensionsTable(2, 6) = 12.95
        dblDimensionsTable(2, 7) = 12.75
        dblDimensionsTable(2, 8) = 12.54
        dblDimensionsTable(2, 9) = 12.28
        dblDimensionsTable(2, 10) = 12.13
        dblDimensionsTable(2, 11) = 11.94
        dblDimensionsTable(2, 12) = 11.78
        dblDimensionsTable(2, 13) = 9.99
        dblDimensionsTable(2, 14) = 9.7
        dblDimensionsTable(2, 15) = 8.02


        ' Row 3 matches row 5 in every column except 10 (0.605 against 0.61) and 14 (0.415 against
        ' 0.42). Changing one of these rows does not update the other.
        dblDimensionsTable(3, 1) = 0.805
        dblDimensionsTable(3, 2) = 0.705
        dblDimensionsTable(3, 3) = 0.615
        dblDimensionsTable(3, 4) = 0.505
        dblDimensionsTable(3, 5) = 0.765
        dblDimensionsTable(3, 6) = 0.665
        dblDimensionsTable(3, 7) = 0.565
        dblDimensionsTable(3, 8) = 0.46
        dblDimensionsTable(3, 9) = 0.685
        dblDimensionsTable(3, 10) = 0.605
        dblDimensionsTable(3, 11) = 0.515
        dblDimensionsTable(3, 12) = 0.435
        dblDimensionsTable(3, 13) = 0.565
        dblDimensionsTable(3, 14) = 0.415
        dblDimensionsTable(3, 15) = 0.445


        ' Row 4 also decreases across all 15 columns, from 14.885 to 8.155, following the same
        ' column order as the designation array.
        dblDimensionsTable(4, 1) = 14.885
        dblDimensionsTable(4, 2) = 14.785
        dblDimensionsTable(4, 3) = 14.695
        dblDimensionsTable(4, 4) = 14.585
        dblDimensionsTable(4, 5) = 13.205
        dblDimensionsTable(4, 6) = 13.105
        dblDimensionsTable(4, 7) = 13.005
        dblDimensionsTable(4, 8) = 12.9
        dblDimensionsTable(4, 9) = 12.295
        dblDimensionsTable(4, 10) = 12.215
        dblDimensionsTable(4, 11) = 12.125
        dblDimensionsTable(4, 12) = 12.045
        dblDimensionsTable(4, 13) = 10.225
        dblDimensionsTable(4, 14) = 10.075
        dblDimensionsTable(4, 15) = 8.155

        dblDimensionsTable(5, 1) = 0.805
        dblDimensionsTable(5, 2) = 0.705
        dblDimensionsTable(5, 3) = 0.615
        dblDimensionsTable(5, 4) = 0.505
        dblDimensionsTable(5, 5) = 0.765
        dblDimensionsTable(5, 6) = 0.665
        dblDimensionsTable(5, 7) = 0.565
        dblDimensionsTable(5, 8) = 0.46
        dblDimensionsTable(5, 9) = 0.685
        dblDimensionsTable(5, 10) = 0.61
        dblDimensionsTable(5, 11) = 0.515
        dblDimensionsTable(5, 12) = 0.435
        dblDimensionsTable(5, 13) = 0.565
        dblDimensionsTable(5, 14) = 0.42
        dblDimensionsTable(5, 15) = 0.445

        ' Row 1 reads row 5, so it must run after row 5 is filled; earlier, row 5 would still hold
        ' the zeros left by ReDim, and row 1 would equal the bare constant. Column 1 gives 1.5 -
        ' 0.805 = 0.695, column 14 gives 1.0625 - 0.42 = 0.6425, and column 15 gives 0.9375 -
        ' 0.445 = 0.4925.
        dblDimensionsTable(1, 1) = 1.5 - dblDimensionsTable(5, 1)
        dblDimensionsTable(1, 2) = 1.375 - dblDimensionsTable(5, 2)
        dblDimensionsTable(1, 3) = 1.3125 - dblDimensionsTable(5, 3)
        dblDimensionsTable(1, 4) = 1.1875 - dblDimensionsTable(5, 4)
        dblDimensionsTable(1, 5) = 1.4375 - dblDimensionsTable(5, 5)
        dblDimensionsTable(1, 6) = 1.375 - dblDimensionsTable(5, 6)
        dblDimensionsTable(1, 7) = 1.25 - dblDimensionsTable(5, 7)
        dblDimensionsTable(1, 8) = 1.125 - dblDimensionsTable(5, 8)
        dblDimensionsTable(1, 9) = 1.375 - dblDimensionsTable(5, 9)
        dblDimensionsTable(1, 10) = 1.3125 - dblDimensionsTable(5, 10)
        dblDimensionsTable(1, 11) = 1.25 - dblDimensionsTable(5, 11)
        dblDimensionsTable(1, 12) = 1.125 - dblDimensionsTable(5, 12)
        dblDimensionsTable(1, 13) = 1.1875 - dblDimensionsTable(5, 13)
        dblDimensionsTable(1, 14) = 1.0625 - dblDimensionsTable(5, 14)
        dblDimensionsTable(1, 15) = 0.9375 - dblDimensionsTable(5, 15)

    End Sub

End Module
