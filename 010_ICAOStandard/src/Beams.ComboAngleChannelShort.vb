' Builds the lookup data for a combined shape made of two parts: a list of 68 designations and a
' table of dimensions with 7 rows and 34 columns. Both are held in arrays declared outside this
' method and are replaced wholesale on each call. Entries 1 to 34 of the list hold two-value
' designations in seven size groups. Entries 35 to 68 hold three-value designations, so column k
' of the table pairs designation k with designation k + 34. Rows 2 to 6 are constants per size
' group, while rows 1 and 7 are derived by subtraction, row 7 reading back values already stored
' in the list, so the fills must run in the order written.
Partial Module Beams

    ''' <summary>
    ''' Fills dblDimensionsTable and tBeamDesignationArray and returns nothing; callers read the
    ''' results from those arrays afterwards. Index 0 of the list and row 0 and column 0 of the
    ''' table are never written here, so all lookups into this data are 1-based.
    ''' </summary>
    Public Sub SetComboAngleChannelShortDimensions(ByRef intShapeType As Short)
        ' ReDim without Preserve discards whatever table an earlier call built and allocates
        ' bounds 0..7 by 0..34, exactly enough for rows 1 to 7 and columns 1 to 34; every element
        ' reads as zero until written below.
        ReDim dblDimensionsTable(7, 34)
        ' Bound 68 is two runs of 34 entries that line up with the 34 table columns, so column k
        ' uses entries k and k + 34.
        ReDim tBeamDesignationArray(68)
        ' One local record is reused for every entry. Its fields are set with no New, so
        ' tBeamDesignation is a value type and each store into the array takes a snapshot of the
        ' current fields; any field not set again carries over from the previous entry.
        Dim tDesignation As tBeamDesignation
        ' First size group, entries 1 to 5, First 6 and Second_Renamed 8.2. Third is not assigned
        ' anywhere in entries 1 to 34, so those entries keep the default Third of the freshly
        ' declared local, which is zero.
        tDesignation.First = 6
        tDesignation.Second_Renamed = 8.2
        tBeamDesignationArray(1) = tDesignation
        ' First is not reassigned here, so it stays 6 from above and entries 2 to 5 come out
        ' identical to entry 1; each later group repeats this five-in-a-row pattern.
        tDesignation.Second_Renamed = 8.2
        tBeamDesignationArray(2) = tDesignation
        tDesignation.Second_Renamed = 8.2
        tBeamDesignationArray(3) = tDesignation
        tDesignation.Second_Renamed = 8.2
        tBeamDesignationArray(4) = tDesignation
        tDesignation.Second_Renamed = 8.2
        tBeamDesignationArray(5) = tDesignation
        ' A group switch sets First and Second_Renamed together; entries 6 to 10 become 7 and 9.8.
        tDesignation.First = 7
        tDesignation.Second_Renamed = 9.8
        tBeamDesignationArray(6) = tDesignation
        tDesignation.Second_Renamed = 9.8
        tBeamDesignationArray(7) = tDesignation
        tDesignation.Second_Renamed = 9.8
        tBeamDesignationArray(8) = tDesignation
        tDesignation.Second_Renamed = 9.8
        tBeamDesignationArray(9) = tDesignation
        tDesignation.Second_Renamed = 9.8
        tBeamDesignationArray(10) = tDesignation
        tDesignation.First = 8
        tDesignation.Second_Renamed = 11.5
        tBeamDesignationArray(11) = tDesignation
        tDesignation.Second_Renamed = 11.5
        tBeamDesignationArray(12) = tDesignation
        tDesignation.Second_Renamed = 11.5
        tBeamDesignationArray(13) = tDesignation
        tDesignation.Second_Renamed = 11.5
        tBeamDesignationArray(14) = tDesignation
        tDesignation.Second_Renamed = 11.5
        tBeamDesignationArray(15) = tDesignation
        ' Entries 16 to 20 use 9 and 13.4, then entries 21 to 25 use 10 and 15.3.
        tDesignation.First = 9
        tDesignation.Second_Renamed = 13.4
        tBeamDesignationArray(16) = tDesignation
        tDesignation.Second_Renamed = 13.4
        tBeamDesignationArray(17) = tDesignation
        tDesignation.Second_Renamed = 13.4
        tBeamDesignationArray(18) = tDesignation
        tDesignation.Second_Renamed = 13.4
        tBeamDesignationArray(19) = tDesignation
        tDesignation.Second_Renamed = 13.4
        tBeamDesignationArray(20) = tDesignation
        tDesignation.First = 10
        tDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(21) = tDesignation
        tDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(22) = tDesignation
        tDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(23) = tDesignation
        tDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(24) = tDesignation
        tDesignation.Second_Renamed = 15.3
        tBeamDesignationArray(25) = tDesignation
        ' First steps 6, 7, 8, 9, 10, then 12 and 15, so it is not a running count; entries 26 to
        ' 30 use 12 and 20.7.
        tDesignation.First = 12
        tDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(26) = tDesignation
        tDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(27) = tDesignation
        tDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(28) = tDesignation
        tDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(29) = tDesignation
        tDesignation.Second_Renamed = 20.7
        tBeamDesignationArray(30) = tDesignation
        ' The last group has only four entries, 31 to 34, which brings the first run to 6 × 5 + 4
        ' = 34 entries, matching the table's 34 columns.
        tDesignation.First = 15
        tDesignation.Second_Renamed = 33.9
        tBeamDesignationArray(31) = tDesignation
        tDesignation.Second_Renamed = 33.9
        tBeamDesignationArray(32) = tDesignation
        tDesignation.Second_Renamed = 33.9
        tBeamDesignationArray(33) = tDesignation
        tDesignation.Second_Renamed = 33.9
        tBeamDesignationArray(34) = tDesignation
        ' The second run starts at entry 35 and is the first place Third is set. It cycles through
        ' five cases, (3, 2.5, 0.25), (3, 3, 0.25), (4, 3, 0.25), (5, 3, 0.3125) and (6, 3.5,
        ' 0.3125), once per size group, so entry 35 + 5n lines up with entry 1 + 5n in the first
        ' run.
        tDesignation.First = 3
        tDesignation.Second_Renamed = 2.5
        tDesignation.Third = 0.25
        tBeamDesignationArray(35) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(36) = tDesignation
        tDesignation.First = 4
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(37) = tDesignation
        tDesignation.First = 5
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.3125
        tBeamDesignationArray(38) = tDesignation
        tDesignation.First = 6
        tDesignation.Second_Renamed = 3.5
        tDesignation.Third = 0.3125
        tBeamDesignationArray(39) = tDesignation
        ' The second cycle, entries 40 to 44, pairs with the group starting at entry 6. All three
        ' fields are set for every entry here, so nothing carries over between them.
        tDesignation.First = 3
        tDesignation.Second_Renamed = 2.5
        tDesignation.Third = 0.25
        tBeamDesignationArray(40) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(41) = tDesignation
        tDesignation.First = 4
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(42) = tDesignation
        tDesignation.First = 5
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.3125
        tBeamDesignationArray(43) = tDesignation
        tDesignation.First = 6
        tDesignation.Second_Renamed = 3.5
        tDesignation.Third = 0.3125
        tBeamDesignationArray(44) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 2.5
        tDesignation.Third = 0.25
        tBeamDesignationArray(45) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(46) = tDesignation
        tDesignation.First = 4
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(47) = tDesignation
        tDesignation.First = 5
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.3125
        tBeamDesignationArray(48) = tDesignation
        tDesignation.First = 6
        tDesignation.Second_Renamed = 3.5
        tDesignation.Third = 0.3125
        tBeamDesignationArray(49) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 2.5
        tDesignation.Third = 0.25
        tBeamDesignationArray(50) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(51) = tDesignation
        tDesignation.First = 4
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(52) = tDesignation
        tDesignation.First = 5
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.3125
        tBeamDesignationArray(53) = tDesignation
        tDesignation.First = 6
        tDesignation.Second_Renamed = 3.5
        tDesignation.Third = 0.3125
        tBeamDesignationArray(54) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 2.5
        tDesignation.Third = 0.25
        tBeamDesignationArray(55) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(56) = tDesignation
        tDesignation.First = 4
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(57) = tDesignation
        tDesignation.First = 5
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.3125
        tBeamDesignationArray(58) = tDesignation
        tDesignation.First = 6
        tDesignation.Second_Renamed = 3.5
        tDesignation.Third = 0.3125
        tBeamDesignationArray(59) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 2.5
        tDesignation.Third = 0.25
        tBeamDesignationArray(60) = tDesignation
        tDesignation.First = 3
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(61) = tDesignation
        tDesignation.First = 4
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(62) = tDesignation
        tDesignation.First = 5
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.3125
        tBeamDesignationArray(63) = tDesignation
        tDesignation.First = 6
        tDesignation.Second_Renamed = 3.5
        tDesignation.Third = 0.3125
        tBeamDesignationArray(64) = tDesignation
        ' Entries 65 to 68 form a shortened cycle that starts at (3, 3, 0.25) and drops the (3,
        ' 2.5, 0.25) case, because the last first-run group has only four entries; entry 65
        ' therefore pairs with entry 31.
        tDesignation.First = 3
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(65) = tDesignation
        tDesignation.First = 4
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.25
        tBeamDesignationArray(66) = tDesignation
        tDesignation.First = 5
        tDesignation.Second_Renamed = 3
        tDesignation.Third = 0.3125
        tBeamDesignationArray(67) = tDesignation
        tDesignation.First = 6
        tDesignation.Second_Renamed = 3.5
        tDesignation.Third = 0.3125
        tBeamDesignationArray(68) = tDesignation

        ' Row 2 repeats First of entries 1 to 34 column by column; for example, column 12 holds 8,
        ' the same as entry 12's First.
        dblDimensionsTable(2, 1) = 6
        dblDimensionsTable(2, 2) = 6
        dblDimensionsTable(2, 3) = 6
        dblDimensionsTable(2, 4) = 6
        dblDimensionsTable(2, 5) = 6
        dblDimensionsTable(2, 6) = 7
        dblDimensionsTable(2, 7) = 7
        dblDimensionsTable(2, 8) = 7
        dblDimensionsTable(2, 9) = 7
        dblDimensionsTable(2, 10) = 7
        dblDimensionsTable(2, 11) = 8
        dblDimensionsTable(2, 12) = 8
        dblDimensionsTable(2, 13) = 8
        dblDimensionsTable(2, 14) = 8
        dblDimensionsTable(2, 15) = 8
        dblDimensionsTable(2, 16) = 9
        dblDimensionsTable(2, 17) = 9
        dblDimensionsTable(2, 18) = 9
        dblDimensionsTable(2, 19) = 9
        dblDimensionsTable(2, 20) = 9
        dblDimensionsTable(2, 21) = 10
        dblDimensionsTable(2, 22) = 10
        dblDimensionsTable(2, 23) = 10
        dblDimensionsTable(2, 24) = 10
        dblDimensionsTable(2, 25) = 10
        dblDimensionsTable(2, 26) = 12
        dblDimensionsTable(2, 27) = 12
        dblDimensionsTable(2, 28) = 12
        dblDimensionsTable(2, 29) = 12
        dblDimensionsTable(2, 30) = 12
        dblDimensionsTable(2, 31) = 15
        dblDimensionsTable(2, 32) = 15
        dblDimensionsTable(2, 33) = 15
        dblDimensionsTable(2, 34) = 15

        ' Rows 3, 4 and 5 hold one constant per size group, unchanged across the group's columns;
        ' for columns 16 to 20 they are 0.233, 2.433 and 0.413.
        dblDimensionsTable(3, 1) = 0.2
        dblDimensionsTable(3, 2) = 0.2
        dblDimensionsTable(3, 3) = 0.2
        dblDimensionsTable(3, 4) = 0.2
        dblDimensionsTable(3, 5) = 0.2
        dblDimensionsTable(3, 6) = 0.21
        dblDimensionsTable(3, 7) = 0.21
        dblDimensionsTable(3, 8) = 0.21
        dblDimensionsTable(3, 9) = 0.21
        dblDimensionsTable(3, 10) = 0.21
        dblDimensionsTable(3, 11) = 0.22
        dblDimensionsTable(3, 12) = 0.22
        dblDimensionsTable(3, 13) = 0.22
        dblDimensionsTable(3, 14) = 0.22
        dblDimensionsTable(3, 15) = 0.22
        dblDimensionsTable(3, 16) = 0.233
        dblDimensionsTable(3, 17) = 0.233
        dblDimensionsTable(3, 18) = 0.233
        dblDimensionsTable(3, 19) = 0.233
        dblDimensionsTable(3, 20) = 0.233
        dblDimensionsTable(3, 21) = 0.24
        dblDimensionsTable(3, 22) = 0.24
        dblDimensionsTable(3, 23) = 0.24
        dblDimensionsTable(3, 24) = 0.24
        dblDimensionsTable(3, 25) = 0.24
        dblDimensionsTable(3, 26) = 0.282
        dblDimensionsTable(3, 27) = 0.282
        dblDimensionsTable(3, 28) = 0.282
        dblDimensionsTable(3, 29) = 0.282
        dblDimensionsTable(3, 30) = 0.282
        dblDimensionsTable(3, 31) = 0.4
        dblDimensionsTable(3, 32) = 0.4
        dblDimensionsTable(3, 33) = 0.4
        dblDimensionsTable(3, 34) = 0.4

        ' Row 4 rises with each group, from 1.92 at columns 1 to 5 to 3.4 at columns 31 to 34.
        dblDimensionsTable(4, 1) = 1.92
        dblDimensionsTable(4, 2) = 1.92
        dblDimensionsTable(4, 3) = 1.92
        dblDimensionsTable(4, 4) = 1.92
        dblDimensionsTable(4, 5) = 1.92
        dblDimensionsTable(4, 6) = 2.09
        dblDimensionsTable(4, 7) = 2.09
        dblDimensionsTable(4, 8) = 2.09
        dblDimensionsTable(4, 9) = 2.09
        dblDimensionsTable(4, 10) = 2.09
        dblDimensionsTable(4, 11) = 2.26
        dblDimensionsTable(4, 12) = 2.26
        dblDimensionsTable(4, 13) = 2.26
        dblDimensionsTable(4, 14) = 2.26
        dblDimensionsTable(4, 15) = 2.26
        dblDimensionsTable(4, 16) = 2.433
        dblDimensionsTable(4, 17) = 2.433
        dblDimensionsTable(4, 18) = 2.433
        dblDimensionsTable(4, 19) = 2.433
        dblDimensionsTable(4, 20) = 2.433
        dblDimensionsTable(4, 21) = 2.6
        dblDimensionsTable(4, 22) = 2.6
        dblDimensionsTable(4, 23) = 2.6
        dblDimensionsTable(4, 24) = 2.6
        dblDimensionsTable(4, 25) = 2.6
        dblDimensionsTable(4, 26) = 2.942
        dblDimensionsTable(4, 27) = 2.942
        dblDimensionsTable(4, 28) = 2.942
        dblDimensionsTable(4, 29) = 2.942
        dblDimensionsTable(4, 30) = 2.942
        dblDimensionsTable(4, 31) = 3.4
        dblDimensionsTable(4, 32) = 3.4
        dblDimensionsTable(4, 33) = 3.4
        dblDimensionsTable(4, 34) = 3.4

        ' Row 5 rises the same way, from 0.343 for the first group to 0.65 for the last.
        dblDimensionsTable(5, 1) = 0.343
        dblDimensionsTable(5, 2) = 0.343
        dblDimensionsTable(5, 3) = 0.343
        dblDimensionsTable(5, 4) = 0.343
        dblDimensionsTable(5, 5) = 0.343
        dblDimensionsTable(5, 6) = 0.366
        dblDimensionsTable(5, 7) = 0.366
        dblDimensionsTable(5, 8) = 0.366
        dblDimensionsTable(5, 9) = 0.366
        dblDimensionsTable(5, 10) = 0.366
        dblDimensionsTable(5, 11) = 0.39
        dblDimensionsTable(5, 12) = 0.39
        dblDimensionsTable(5, 13) = 0.39
        dblDimensionsTable(5, 14) = 0.39
        dblDimensionsTable(5, 15) = 0.39
        dblDimensionsTable(5, 16) = 0.413
        dblDimensionsTable(5, 17) = 0.413
        dblDimensionsTable(5, 18) = 0.413
        dblDimensionsTable(5, 19) = 0.413
        dblDimensionsTable(5, 20) = 0.413
        dblDimensionsTable(5, 21) = 0.436
        dblDimensionsTable(5, 22) = 0.436
        dblDimensionsTable(5, 23) = 0.436
        dblDimensionsTable(5, 24) = 0.436
        dblDimensionsTable(5, 25) = 0.436
        dblDimensionsTable(5, 26) = 0.501
        dblDimensionsTable(5, 27) = 0.501
        dblDimensionsTable(5, 28) = 0.501
        dblDimensionsTable(5, 29) = 0.501
        dblDimensionsTable(5, 30) = 0.501
        dblDimensionsTable(5, 31) = 0.65
        dblDimensionsTable(5, 32) = 0.65
        dblDimensionsTable(5, 33) = 0.65
        dblDimensionsTable(5, 34) = 0.65

        ' Row 6 does not change at every group boundary. Columns 6 to 15 share 0.375 and columns
        ' 16 to 25 share 0.4375, so two size groups can hold the same value in this row.
        dblDimensionsTable(6, 1) = 0.3125
        dblDimensionsTable(6, 2) = 0.3125
        dblDimensionsTable(6, 3) = 0.3125
        dblDimensionsTable(6, 4) = 0.3125
        dblDimensionsTable(6, 5) = 0.3125
        dblDimensionsTable(6, 6) = 0.375
        dblDimensionsTable(6, 7) = 0.375
        dblDimensionsTable(6, 8) = 0.375
        dblDimensionsTable(6, 9) = 0.375
        dblDimensionsTable(6, 10) = 0.375
        dblDimensionsTable(6, 11) = 0.375
        dblDimensionsTable(6, 12) = 0.375
        dblDimensionsTable(6, 13) = 0.375
        dblDimensionsTable(6, 14) = 0.375
        dblDimensionsTable(6, 15) = 0.375
        dblDimensionsTable(6, 16) = 0.4375
        dblDimensionsTable(6, 17) = 0.4375
        dblDimensionsTable(6, 18) = 0.4375
        dblDimensionsTable(6, 19) = 0.4375
        dblDimensionsTable(6, 20) = 0.4375
        dblDimensionsTable(6, 21) = 0.4375
        dblDimensionsTable(6, 22) = 0.4375
        dblDimensionsTable(6, 23) = 0.4375
        dblDimensionsTable(6, 24) = 0.4375
        dblDimensionsTable(6, 25) = 0.4375
        dblDimensionsTable(6, 26) = 0.5
        dblDimensionsTable(6, 27) = 0.5
        dblDimensionsTable(6, 28) = 0.5
        dblDimensionsTable(6, 29) = 0.5
        dblDimensionsTable(6, 30) = 0.5
        dblDimensionsTable(6, 31) = 0.625
        dblDimensionsTable(6, 32) = 0.625
        dblDimensionsTable(6, 33) = 0.625
        dblDimensionsTable(6, 34) = 0.625

        ' Row 1 subtracts LargestChannelFlangeHeight, called with the column number, from a
        ' per-group constant: 0.8125 for columns 1 to 5, 0.875 for 6 to 10, 0.9375 for 11 to 20, 1
        ' for 21 to 25, 1.125 for 26 to 30 and 1.4375 for 31 to 34. The result goes negative
        ' whenever the returned height exceeds the constant. These lines run after rows 2 to 6 and
        ' the whole list are filled, so if that function reads either array, it sees finished
        ' data.
        dblDimensionsTable(1, 1) = 0.8125 - LargestChannelFlangeHeight(1)
        dblDimensionsTable(1, 2) = 0.8125 - LargestChannelFlangeHeight(2)
        dblDimensionsTable(1, 3) = 0.8125 - LargestChannelFlangeHeight(3)
        dblDimensionsTable(1, 4) = 0.8125 - LargestChannelFlangeHeight(4)
        dblDimensionsTable(1, 5) = 0.8125 - LargestChannelFlangeHeight(5)
        dblDimensionsTable(1, 6) = 0.875 - LargestChannelFlangeHeight(6)
        dblDimensionsTable(1, 7) = 0.875 - LargestChannelFlangeHeight(7)
        dblDimensionsTable(1, 8) = 0.875 - LargestChannelFlangeHeight(8)
        dblDimensionsTable(1, 9) = 0.875 - LargestChannelFlangeHeight(9)
        dblDimensionsTable(1, 10) = 0.875 - LargestChannelFlangeHeight(10)
        dblDimensionsTable(1, 11) = 0.9375 - LargestChannelFlangeHeight(11)
        dblDimensionsTable(1, 12) = 0.9375 - LargestChannelFlangeHeight(12)
        dblDimensionsTable(1, 13) = 0.9375 - LargestChannelFlangeHeight(13)
        dblDimensionsTable(1, 14) = 0.9375 - LargestChannelFlangeHeight(14)
        dblDimensionsTable(1, 15) = 0.9375 - LargestChannelFlangeHeight(15)
        dblDimensionsTable(1, 16) = 0.9375 - LargestChannelFlangeHeight(16)
        dblDimensionsTable(1, 17) = 0.9375 - LargestChannelFlangeHeight(17)
        dblDimensionsTable(1, 18) = 0.9375 - LargestChannelFlangeHeight(18)
        dblDimensionsTable(1, 19) = 0.9375 - LargestChannelFlangeHeight(19)
        dblDimensionsTable(1, 20) = 0.9375 - LargestChannelFlangeHeight(20)
        dblDimensionsTable(1, 21) = 1 - LargestChannelFlangeHeight(21)
        dblDimensionsTable(1, 22) = 1 - LargestChannelFlangeHeight(22)
        dblDimensionsTable(1, 23) = 1 - LargestChannelFlangeHeight(23)
        dblDimensionsTable(1, 24) = 1 - LargestChannelFlangeHeight(24)
        dblDimensionsTable(1, 25) = 1 - LargestChannelFlangeHeight(25)
        dblDimensionsTable(1, 26) = 1.125 - LargestChannelFlangeHeight(26)
        dblDimensionsTable(1, 27) = 1.125 - LargestChannelFlangeHeight(27)
        dblDimensionsTable(1, 28) = 1.125 - LargestChannelFlangeHeight(28)
        dblDimensionsTable(1, 29) = 1.125 - LargestChannelFlangeHeight(29)
        dblDimensionsTable(1, 30) = 1.125 - LargestChannelFlangeHeight(30)
        dblDimensionsTable(1, 31) = 1.4375 - LargestChannelFlangeHeight(31)
        dblDimensionsTable(1, 32) = 1.4375 - LargestChannelFlangeHeight(32)
        dblDimensionsTable(1, 33) = 1.4375 - LargestChannelFlangeHeight(33)
        dblDimensionsTable(1, 34) = 1.4375 - LargestChannelFlangeHeight(34)

        ' Row 7 subtracts Third of the paired second-run entry, column k reading entry k + 34,
        ' from a constant that cycles 0.625, 0.5625, 0.6875, 0.8125, 0.8125 within each group.
        ' Column 1 gives 0.625 − 0.25 = 0.375 and column 4 gives 0.8125 − 0.3125 = 0.5. Because
        ' Third is read back from tBeamDesignationArray, this row must stay after entries 35 to 68
        ' are stored. If it ran earlier, it would subtract the zero left by ReDim.
        dblDimensionsTable(7, 1) = 0.625 - tBeamDesignationArray(35).Third
        ' Column 2 gives 0.5625 − 0.25 = 0.3125, column 3 gives 0.6875 − 0.25 = 0.4375 and column
        ' 5 gives 0.8125 − 0.3125 = 0.5. Each full five-column group therefore reads 0.375,
        ' 0.3125, 0.4375, 0.5, 0.5 in this row.
        dblDimensionsTable(7, 2) = 0.5625 - tBeamDesignationArray(36).Third
        dblDimensionsTable(7, 3) = 0.6875 - tBeamDesignationArray(37).Third
        dblDimensionsTable(7, 4) = 0.8125 - tBeamDesignationArray(38).Third
        dblDimensionsTable(7, 5) = 0.8125 - tBeamDesignationArray(39).Third
        dblDimensionsTable(7, 6) = 0.625 - tBeamDesignationArray(40).Third
        dblDimensionsTable(7, 7) = 0.5625 - tBeamDesignationArray(41).Third
        dblDimensionsTable(7, 8) = 0.6875 - tBeamDesignationArray(42).Third
        dblDimensionsTable(7, 9) = 0.8125 - tBeamDesignationArray(43).Third
        dblDimensionsTable(7, 10) = 0.8125 - tBeamDesignationArray(44).Third
        dblDimensionsTable(7, 11) = 0.625 - tBeamDesignationArray(45).Third
        dblDimensionsTable(7, 12) = 0.5625 - tBeamDesignationArray(46).Third
        dblDimensionsTable(7, 13) = 0.6875 - tBeamDesignationArray(47).Third
        dblDimensionsTable(7, 14) = 0.8125 - tBeamDesignationArray(48).Third
        dblDimensionsTable(7, 15) = 0.8125 - tBeamDesignationArray(49).Third
        dblDimensionsTable(7, 16) = 0.625 - tBeamDesignationArray(50).Third
        dblDimensionsTable(7, 17) = 0.5625 - tBeamDesignationArray(51).Third
        dblDimensionsTable(7, 18) = 0.6875 - tBeamDesignationArray(52).Third
        dblDimensionsTable(7, 19) = 0.8125 - tBeamDesignationArray(53).Third
        dblDimensionsTable(7, 20) = 0.8125 - tBeamDesignationArray(54).Third
        dblDimensionsTable(7, 21) = 0.625 - tBeamDesignationArray(55).Third
        dblDimensionsTable(7, 22) = 0.5625 - tBeamDesignationArray(56).Third
        dblDimensionsTable(7, 23) = 0.6875 - tBeamDesignationArray(57).Third
        dblDimensionsTable(7, 24) = 0.8125 - tBeamDesignationArray(58).Third
        dblDimensionsTable(7, 25) = 0.8125 - tBeamDesignationArray(59).Third
        dblDimensionsTable(7, 26) = 0.625 - tBeamDesignationArray(60).Third
        dblDimensionsTable(7, 27) = 0.5625 - tBeamDesignationArray(61).Third
        dblDimensionsTable(7, 28) = 0.6875 - tBeamDesignationArray(62).Third
        dblDimensionsTable(7, 29) = 0.8125 - tBeamDesignationArray(63).Third
        dblDimensionsTable(7, 30) = 0.8125 - tBeamDesignationArray(64).Third
        ' The last four columns start the constant cycle at 0.5625 rather than 0.625, in step with
        ' the shortened entries 65 to 68, so columns 31 to 34 come out 0.3125, 0.4375, 0.5 and
        ' 0.5.
        dblDimensionsTable(7, 31) = 0.5625 - tBeamDesignationArray(65).Third
        dblDimensionsTable(7, 32) = 0.6875 - tBeamDesignationArray(66).Third
        dblDimensionsTable(7, 33) = 0.8125 - tBeamDesignationArray(67).Third
        dblDimensionsTable(7, 34) = 0.8125 - tBeamDesignationArray(68).Third

    End Sub

End Module
