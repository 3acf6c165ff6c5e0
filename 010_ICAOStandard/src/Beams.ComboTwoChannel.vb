Partial Module Beams
#Region "Public Methods"
    ''' <summary>
    ''' Fills tBeamDesignationArray and dblDimensionsTable for the back-to-back two-channel
    ''' combinations. Each column 1 to 44 of the dimension table is one combination that pairs a
    ''' first channel with a second channel. Every call rebuilds both arrays from scratch.
    ''' </summary>
    Public Sub SetComboTwoChannelDimensions(ByRef intShapeType As Short)

        ' ReDim without Preserve discards the old table and zeroes every cell. The bounds are
        ' upper indices, so this gives rows 0 to 12 and columns 0 to 44. Row 0 and column 0 are
        ' never set below and stay zero, so lookups are 1-based. Rows 1 to 6 describe the first
        ' channel of each column. Rows 7 to 12 describe the second channel, keyed by the height
        ' stored in row 8.
        ReDim dblDimensionsTable(12, 44)

#Region "tBeamDesignation"
        ' This gives indices 0 to 88, and index 0 keeps its default. Entry n is the first channel
        ' of dimension column n, and entry 44 + n is the second channel of that column. For
        ' example, column 5 pairs entry 5 (5 in., 6.7 lb/ft) with entry 49 (6 in., 8.2 lb/ft),
        ' matching dblDimensionsTable(2, 5) = 5 and dblDimensionsTable(8, 5) = 6.
        ReDim tBeamDesignationArray(88)
        With tBeamDesignationArray(1)
            .First = 3 '   - the height of the section, in inches
            .Second_Renamed = 4.1 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(2)
            .First = 4 '   - the height of the section, in inches
            .Second_Renamed = 5.4 ' - the weight per foot, in pounds.
        End With
        ' Columns 2 and 3 both start with the 4-inch channel, so entry 3 takes entry 2's height
        ' and weight. Each later run of repeated entries works the same way, one entry per column
        ' of the group.
        tBeamDesignationArray(3) = tBeamDesignationArray(2)
        With tBeamDesignationArray(4)
            .First = 5 '   - the height of the section, in inches
            .Second_Renamed = 6.7 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(5) = tBeamDesignationArray(4)
        tBeamDesignationArray(6) = tBeamDesignationArray(4)
        With tBeamDesignationArray(7)
            .First = 6 '   - the height of the section, in inches
            .Second_Renamed = 8.2 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(8) = tBeamDesignationArray(7)
        tBeamDesignationArray(9) = tBeamDesignationArray(7)
        tBeamDesignationArray(10) = tBeamDesignationArray(7)
        tBeamDesignationArray(11) = tBeamDesignationArray(7)
        tBeamDesignationArray(12) = tBeamDesignationArray(7)
        With tBeamDesignationArray(13)
            .First = 7 '   - the height of the section, in inches
            .Second_Renamed = 9.8 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(14) = tBeamDesignationArray(13)
        tBeamDesignationArray(15) = tBeamDesignationArray(13)
        tBeamDesignationArray(16) = tBeamDesignationArray(13)
        tBeamDesignationArray(17) = tBeamDesignationArray(13)
        With tBeamDesignationArray(18)
            .First = 8 '   - the height of the section, in inches
            .Second_Renamed = 11.5 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(19) = tBeamDesignationArray(18)
        tBeamDesignationArray(20) = tBeamDesignationArray(18)
        tBeamDesignationArray(21) = tBeamDesignationArray(18)
        tBeamDesignationArray(22) = tBeamDesignationArray(18)
        tBeamDesignationArray(23) = tBeamDesignationArray(18)
        With tBeamDesignationArray(24)
            .First = 9 '   - the height of the section, in inches
            .Second_Renamed = 13.4 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(25) = tBeamDesignationArray(24)
        tBeamDesignationArray(26) = tBeamDesignationArray(24)
        tBeamDesignationArray(27) = tBeamDesignationArray(24)
        tBeamDesignationArray(28) = tBeamDesignationArray(24)
        With tBeamDesignationArray(29)
            .First = 10 '   - the height of the section, in inches
            .Second_Renamed = 15.3 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(30) = tBeamDesignationArray(29)
        tBeamDesignationArray(31) = tBeamDesignationArray(29)
        tBeamDesignationArray(32) = tBeamDesignationArray(29)
        tBeamDesignationArray(33) = tBeamDesignationArray(29)
        With tBeamDesignationArray(34)
            .First = 12 '   - the height of the section, in inches
            .Second_Renamed = 20.7 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(35) = tBeamDesignationArray(34)
        tBeamDesignationArray(36) = tBeamDesignationArray(34)
        tBeamDesignationArray(37) = tBeamDesignationArray(34)
        With tBeamDesignationArray(38)
            .First = 15 '   - the height of the section, in inches
            .Second_Renamed = 33.9 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(39) = tBeamDesignationArray(38)
        tBeamDesignationArray(40) = tBeamDesignationArray(38)
        tBeamDesignationArray(41) = tBeamDesignationArray(38)
        With tBeamDesignationArray(42)
            .First = 18 '   - the height of the section, in inches
            .Second_Renamed = 42.7 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(43) = tBeamDesignationArray(42)
        tBeamDesignationArray(44) = tBeamDesignationArray(42)
        ' From here to entry 88, each entry is the second channel of column n = index - 44. Its
        ' .First must equal dblDimensionsTable(8, n). For example, entry 45 is 4 in. because
        ' dblDimensionsTable(8, 1) = 4, and entry 88 is 18 in. because dblDimensionsTable(8, 44) =
        ' 18.
        With tBeamDesignationArray(45)
            .First = 4 '   - the height of the section, in inches
            .Second_Renamed = 5.4 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(46) = tBeamDesignationArray(45)
        With tBeamDesignationArray(47)
            .First = 5 '   - the height of the section, in inches
            .Second_Renamed = 6.7 ' - the weight per foot, in pounds.
        End With
        tBeamDesignationArray(48) = tBeamDesignationArray(47)
        With tBeamDesignationArray(49)
            .First = 6 '   - the height of the section, in inches
            .Second_Renamed = 8.2 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(50)
            .First = 7 '   - the height of the section, in inches
            .Second_Renamed = 9.8 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(51)
            .First = 5 '   - the height of the section, in inches
            .Second_Renamed = 6.7 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(52)
            .First = 6 '   - the height of the section, in inches
            .Second_Renamed = 8.2 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(53)
            .First = 7 '   - the height of the section, in inches
            .Second_Renamed = 9.8 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(54)
            .First = 8 '   - the height of the section, in inches
            .Second_Renamed = 11.5 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(55)
            .First = 9 '   - the height of the section, in inches
            .Second_Renamed = 13.4 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(56)
            .First = 10 '   - the height of the section, in inches
            .Second_Renamed = 15.3 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(57)
            .First = 6 '   - the height of the section, in inches
            .Second_Renamed = 8.2 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(58)
            .First = 7 '   - the height of the section, in inches
            .Second_Renamed = 9.8 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(59)
            .First = 8 '   - the height of the section, in inches
            .Second_Renamed = 11.5 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(60)
            .First = 9 '   - the height of the section, in inches
            .Second_Renamed = 13.4 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(61)
            .First = 10 '   - the height of the section, in inches
            .Second_Renamed = 15.3 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(62)
            .First = 6 '   - the height of the section, in inches
            .Second_Renamed = 8.2 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(63)
            .First = 7 '   - the height of the section, in inches
            .Second_Renamed = 9.8 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(64)
            .First = 8 '   - the height of the section, in inches
            .Second_Renamed = 11.5 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(65)
            .First = 9 '   - the height of the section, in inches
            .Second_Renamed = 13.4 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(66)
            .First = 10 '   - the height of the section, in inches
            .Second_Renamed = 15.3 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(67)
            .First = 12 '   - the height of the section, in inches
            .Second_Renamed = 20.7 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(68)
            .First = 7 '   - the height of the section, in inches
            .Second_Renamed = 9.8 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(69)
            .First = 8 '   - the height of the section, in inches
            .Second_Renamed = 11.5 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(70)
            .First = 9 '   - the height of the section, in inches
            .Second_Renamed = 13.4 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(71)
            .First = 10 '   - the height of the section, in inches
            .Second_Renamed = 15.3 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(72)
            .First = 12 '   - the height of the section, in inches
            .Second_Renamed = 20.7 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(73)
            .First = 8 '   - the height of the section, in inches
            .Second_Renamed = 11.5 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(74)
            .First = 9 '   - the height of the section, in inches
            .Second_Renamed = 13.4 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(75)
            .First = 10 '   - the height of the section, in inches
            .Second_Renamed = 15.3 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(76)
            .First = 12 '   - the height of the section, in inches
            .Second_Renamed = 20.7 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(77)
            .First = 15 '   - the height of the section, in inches
            .Second_Renamed = 33.9 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(78)
            .First = 9 '   - the height of the section, in inches
            .Second_Renamed = 13.4 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(79)
            .First = 10 '   - the height of the section, in inches
            .Second_Renamed = 15.3 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(80)
            .First = 12 '   - the height of the section, in inches
            .Second_Renamed = 20.7 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(81)
            .First = 15 '   - the height of the section, in inches
            .Second_Renamed = 33.9 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(82)
            .First = 10 '   - the height of the section, in inches
            .Second_Renamed = 15.3 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(83)
            .First = 12 '   - the height of the section, in inches
            .Second_Renamed = 20.7 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(84)
            .First = 15 '   - the height of the section, in inches
            .Second_Renamed = 33.9 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(85)
            .First = 18 '   - the height of the section, in inches
            .Second_Renamed = 42.7 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(86)
            .First = 12 '   - the height of the section, in inches
            .Second_Renamed = 20.7 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(87)
            .First = 15 '   - the height of the section, in inches
            .Second_Renamed = 33.9 ' - the weight per foot, in pounds.
        End With
        With tBeamDesignationArray(88)
            .First = 18 '   - the height of the section, in inches
            .Second_Renamed = 42.7 ' - the weight per foot, in pounds.
        End With

#End Region

#Region "Flange Width"
        ' Row 2 holds, column for column, the same height as .First of entries 1 to 44. Its runs
        ' of equal values mark the column groups: 1 for 3 in., 2-3 for 4, 4-6 for 5, 7-12 for 6,
        ' 13-17 for 7, 18-23 for 8, 24-28 for 9, 29-33 for 10, 34-37 for 12, 38-41 for 15 and
        ' 42-44 for 18. Adding or moving a combination means changing every row and both halves of
        ' the designation array at the same column.
        dblDimensionsTable(2, 1) = 3
        dblDimensionsTable(2, 2) = 4
        dblDimensionsTable(2, 3) = 4
        dblDimensionsTable(2, 4) = 5
        dblDimensionsTable(2, 5) = 5
        dblDimensionsTable(2, 6) = 5
        dblDimensionsTable(2, 7) = 6
        dblDimensionsTable(2, 8) = 6
        dblDimensionsTable(2, 9) = 6
        dblDimensionsTable(2, 10) = 6
        dblDimensionsTable(2, 11) = 6
        dblDimensionsTable(2, 12) = 6
        dblDimensionsTable(2, 13) = 7
        dblDimensionsTable(2, 14) = 7
        dblDimensionsTable(2, 15) = 7
        dblDimensionsTable(2, 16) = 7
        dblDimensionsTable(2, 17) = 7
        dblDimensionsTable(2, 18) = 8
        dblDimensionsTable(2, 19) = 8
        dblDimensionsTable(2, 20) = 8
        dblDimensionsTable(2, 21) = 8
        dblDimensionsTable(2, 22) = 8
        dblDimensionsTable(2, 23) = 8
        dblDimensionsTable(2, 24) = 9
        dblDimensionsTable(2, 25) = 9
        dblDimensionsTable(2, 26) = 9
        dblDimensionsTable(2, 27) = 9
        dblDimensionsTable(2, 28) = 9
        dblDimensionsTable(2, 29) = 10
        dblDimensionsTable(2, 30) = 10
        dblDimensionsTable(2, 31) = 10
        dblDimensionsTable(2, 32) = 10
        dblDimensionsTable(2, 33) = 10
        dblDimensionsTable(2, 34) = 12
        dblDimensionsTable(2, 35) = 12
        dblDimensionsTable(2, 36) = 12
        dblDimensionsTable(2, 37) = 12
        dblDimensionsTable(2, 38) = 15
        dblDimensionsTable(2, 39) = 15
        dblDimensionsTable(2, 40) = 15
        dblDimensionsTable(2, 41) = 15
        dblDimensionsTable(2, 42) = 18
        dblDimensionsTable(2, 43) = 18
        dblDimensionsTable(2, 44) = 18

#End Region

#Region "Thickness"
        ' Row 3 depends only on the first channel's height, so it is constant within each row-2
        ' group. Row 9 repeats the same height-to-value mapping for the second channel. For
        ' example, 6 in. gives 0.2 here in columns 7 to 12, and also in dblDimensionsTable(9, 8),
        ' where row 8 is 6.
        dblDimensionsTable(3, 1) = 0.17
        dblDimensionsTable(3, 2) = 0.184
        dblDimensionsTable(3, 3) = 0.184
        dblDimensionsTable(3, 4) = 0.19
        dblDimensionsTable(3, 5) = 0.19
        dblDimensionsTable(3, 6) = 0.19
        dblDimensionsTable(3, 7) = 0.2
        dblDimensionsTable(3, 8) = 0.2
        dblDimensionsTable(3, 9) = 0.2
        dblDimensionsTable(3, 10) = 0.2
        dblDimensionsTable(3, 11) = 0.2
        dblDimensionsTable(3, 12) = 0.2
        dblDimensionsTable(3, 13) = 0.21
        dblDimensionsTable(3, 14) = 0.21
        dblDimensionsTable(3, 15) = 0.21
        dblDimensionsTable(3, 16) = 0.21
        dblDimensionsTable(3, 17) = 0.21
        dblDimensionsTable(3, 18) = 0.22
        dblDimensionsTable(3, 19) = 0.22
        dblDimensionsTable(3, 20) = 0.22
        dblDimensionsTable(3, 21) = 0.22
        dblDimensionsTable(3, 22) = 0.22
        dblDimensionsTable(3, 23) = 0.22
        dblDimensionsTable(3, 24) = 0.233
        dblDimensionsTable(3, 25) = 0.233
        dblDimensionsTable(3, 26) = 0.233
        dblDimensionsTable(3, 27) = 0.233
        dblDimensionsTable(3, 28) = 0.233
        dblDimensionsTable(3, 29) = 0.24
        dblDimensionsTable(3, 30) = 0.24
        dblDimensionsTable(3, 31) = 0.24
        dblDimensionsTable(3, 32) = 0.24
        dblDimensionsTable(3, 33) = 0.24
        dblDimensionsTable(3, 34) = 0.282
        dblDimensionsTable(3, 35) = 0.282
        dblDimensionsTable(3, 36) = 0.282
        dblDimensionsTable(3, 37) = 0.282
        dblDimensionsTable(3, 38) = 0.4
        dblDimensionsTable(3, 39) = 0.4
        dblDimensionsTable(3, 40) = 0.4
        dblDimensionsTable(3, 41) = 0.4
        dblDimensionsTable(3, 42) = 0.45
        dblDimensionsTable(3, 43) = 0.45
        dblDimensionsTable(3, 44) = 0.45

#End Region

#Region "Outer Height"
        ' Row 4 is keyed by the first channel's height like row 3. Row 10 carries the same values
        ' for the second channel. For example, 1.584 for 4 in. appears both in
        ' dblDimensionsTable(4, 2) and in dblDimensionsTable(10, 1).
        dblDimensionsTable(4, 1) = 1.41
        dblDimensionsTable(4, 2) = 1.584
        dblDimensionsTable(4, 3) = 1.584
        dblDimensionsTable(4, 4) = 1.75
        dblDimensionsTable(4, 5) = 1.75
        dblDimensionsTable(4, 6) = 1.75
        dblDimensionsTable(4, 7) = 1.92
        dblDimensionsTable(4, 8) = 1.92
        dblDimensionsTable(4, 9) = 1.92
        dblDimensionsTable(4, 10) = 1.92
        dblDimensionsTable(4, 11) = 1.92
        dblDimensionsTable(4, 12) = 1.92
        dblDimensionsTable(4, 13) = 2.09
        dblDimensionsTable(4, 14) = 2.09
        dblDimensionsTable(4, 15) = 2.09
        dblDimensionsTable(4, 16) = 2.09
        dblDimensionsTable(4, 17) = 2.09
        dblDimensionsTable(4, 18) = 2.26
        dblDimensionsTable(4, 19) = 2.26
        dblDimensionsTable(4, 20) = 2.26
        dblDimensionsTable(4, 21) = 2.26
        dblDimensionsTable(4, 22) = 2.26
        dblDimensionsTable(4, 23) = 2.26
        dblDimensionsTable(4, 24) = 2.433
        dblDimensionsTable(4, 25) = 2.433
        dblDimensionsTable(4, 26) = 2.433
        dblDimensionsTable(4, 27) = 2.433
        dblDimensionsTable(4, 28) = 2.433
        dblDimensionsTable(4, 29) = 2.6
        dblDimensionsTable(4, 30) = 2.6
        dblDimensionsTable(4, 31) = 2.6
        dblDimensionsTable(4, 32) = 2.6
        dblDimensionsTable(4, 33) = 2.6
        dblDimensionsTable(4, 34) = 2.942
        dblDimensionsTable(4, 35) = 2.942
        dblDimensionsTable(4, 36) = 2.942
        dblDimensionsTable(4, 37) = 2.942
        dblDimensionsTable(4, 38) = 3.4
        dblDimensionsTable(4, 39) = 3.4
        dblDimensionsTable(4, 40) = 3.4
        dblDimensionsTable(4, 41) = 3.4
        dblDimensionsTable(4, 42) = 3.95
        dblDimensionsTable(4, 43) = 3.95
        dblDimensionsTable(4, 44) = 3.95

#End Region

#Region "Overall thickness"
        ' Row 5 follows the same per-height pattern, and row 11 repeats it for the second channel.
        ' For example, 0.501 for 12 in. appears in columns 34 to 37 here. It also appears in row
        ' 11 at columns 23, 28, 32, 36, 39 and 42, where row 8 is 12.
        dblDimensionsTable(5, 1) = 0.273
        dblDimensionsTable(5, 2) = 0.296
        dblDimensionsTable(5, 3) = 0.296
        dblDimensionsTable(5, 4) = 0.32
        dblDimensionsTable(5, 5) = 0.32
        dblDimensionsTable(5, 6) = 0.32
        dblDimensionsTable(5, 7) = 0.343
        dblDimensionsTable(5, 8) = 0.343
        dblDimensionsTable(5, 9) = 0.343
        dblDimensionsTable(5, 10) = 0.343
        dblDimensionsTable(5, 11) = 0.343
        dblDimensionsTable(5, 12) = 0.343
        dblDimensionsTable(5, 13) = 0.366
        dblDimensionsTable(5, 14) = 0.366
        dblDimensionsTable(5, 15) = 0.366
        dblDimensionsTable(5, 16) = 0.366
        dblDimensionsTable(5, 17) = 0.366
        dblDimensionsTable(5, 18) = 0.39
        dblDimensionsTable(5, 19) = 0.39
        dblDimensionsTable(5, 20) = 0.39
        dblDimensionsTable(5, 21) = 0.39
        dblDimensionsTable(5, 22) = 0.39
        dblDimensionsTable(5, 23) = 0.39
        dblDimensionsTable(5, 24) = 0.413
        dblDimensionsTable(5, 25) = 0.413
        dblDimensionsTable(5, 26) = 0.413
        dblDimensionsTable(5, 27) = 0.413
        dblDimensionsTable(5, 28) = 0.413
        dblDimensionsTable(5, 29) = 0.436
        dblDimensionsTable(5, 30) = 0.436
        dblDimensionsTable(5, 31) = 0.436
        dblDimensionsTable(5, 32) = 0.436
        dblDimensionsTable(5, 33) = 0.436
        dblDimensionsTable(5, 34) = 0.501
        dblDimensionsTable(5, 35) = 0.501
        dblDimensionsTable(5, 36) = 0.501
        dblDimensionsTable(5, 37) = 0.501
        dblDimensionsTable(5, 38) = 0.65
        dblDimensionsTable(5, 39) = 0.65
        dblDimensionsTable(5, 40) = 0.65
        dblDimensionsTable(5, 41) = 0.65
        dblDimensionsTable(5, 42) = 0.625
        dblDimensionsTable(5, 43) = 0.625
        dblDimensionsTable(5, 44) = 0.625

#End Region

#Region "Distance k"
        ' Row 6 is zero for the 3, 4 and 5 inch channels (columns 1 to 6), so any reader of this
        ' row must cope with zero. Row 12 repeats this mapping for the second channel.
        dblDimensionsTable(6, 1) = 0
        dblDimensionsTable(6, 2) = 0
        dblDimensionsTable(6, 3) = 0
        dblDimensionsTable(6, 4) = 0
        dblDimensionsTable(6, 5) = 0
        dblDimensionsTable(6, 6) = 0
        dblDimensionsTable(6, 7) = 0.3125
        dblDimensionsTable(6, 8) = 0.3125
        dblDimensionsTable(6, 9) = 0.3125
        dblDimensionsTable(6, 10) = 0.3125
        dblDimensionsTable(6, 11) = 0.3125
        dblDimensionsTable(6, 12) = 0.3125
        dblDimensionsTable(6, 13) = 0.375
        dblDimensionsTable(6, 14) = 0.375
        dblDimensionsTable(6, 15) = 0.375
        dblDimensionsTable(6, 16) = 0.375
        dblDimensionsTable(6, 17) = 0.375
        dblDimensionsTable(6, 18) = 0.375
        dblDimensionsTable(6, 19) = 0.375
        dblDimensionsTable(6, 20) = 0.375
        dblDimensionsTable(6, 21) = 0.375
        dblDimensionsTable(6, 22) = 0.375
        dblDimensionsTable(6, 23) = 0.375
        dblDimensionsTable(6, 24) = 0.4375
        dblDimensionsTable(6, 25) = 0.4375
        dblDimensionsTable(6, 26) = 0.4375
        dblDimensionsTable(6, 27) = 0.4375
        dblDimensionsTable(6, 28) = 0.4375
        dblDimensionsTable(6, 29) = 0.4375
        dblDimensionsTable(6, 30) = 0.4375
        dblDimensionsTable(6, 31) = 0.4375
        dblDimensionsTable(6, 32) = 0.4375
        dblDimensionsTable(6, 33) = 0.4375
        dblDimensionsTable(6, 34) = 0.5
        dblDimensionsTable(6, 35) = 0.5
        dblDimensionsTable(6, 36) = 0.5
        dblDimensionsTable(6, 37) = 0.5
        dblDimensionsTable(6, 38) = 0.625
        dblDimensionsTable(6, 39) = 0.625
        dblDimensionsTable(6, 40) = 0.625
        dblDimensionsTable(6, 41) = 0.625
        dblDimensionsTable(6, 42) = 0.625
        dblDimensionsTable(6, 43) = 0.625
        dblDimensionsTable(6, 44) = 0.625

#End Region

#Region "Web Height T"
        ' Row 1 is a per-height constant minus LargestChannelFlangeHeight for the same column. For
        ' example, the constant is 0.6875 for 3 and 4 in., 1 for 10 in. and 1.125 for 12 in. The
        ' subtraction runs once while this Sub executes, so the stored result does not follow
        ' later changes to what LargestChannelFlangeHeight gives. Rows 1 and 7 are set after the
        ' plain rows 2 to 6 and 8 to 12. Any read those lookups make of the plain rows therefore
        ' sees the filled values rather than the zeros left by ReDim.
        dblDimensionsTable(1, 1) = 0.6875 - LargestChannelFlangeHeight(1)
        dblDimensionsTable(1, 2) = 0.6875 - LargestChannelFlangeHeight(2)
        dblDimensionsTable(1, 3) = 0.6875 - LargestChannelFlangeHeight(3)
        dblDimensionsTable(1, 4) = 0.75 - LargestChannelFlangeHeight(4)
        dblDimensionsTable(1, 5) = 0.75 - LargestChannelFlangeHeight(5)
        dblDimensionsTable(1, 6) = 0.75 - LargestChannelFlangeHeight(6)
        dblDimensionsTable(1, 7) = 0.8125 - LargestChannelFlangeHeight(7)
        dblDimensionsTable(1, 8) = 0.8125 - LargestChannelFlangeHeight(8)
        dblDimensionsTable(1, 9) = 0.8125 - LargestChannelFlangeHeight(9)
        dblDimensionsTable(1, 10) = 0.8125 - LargestChannelFlangeHeight(10)
        dblDimensionsTable(1, 11) = 0.8125 - LargestChannelFlangeHeight(11)
        dblDimensionsTable(1, 12) = 0.8125 - LargestChannelFlangeHeight(12)
        dblDimensionsTable(1, 13) = 0.875 - LargestChannelFlangeHeight(13)
        dblDimensionsTable(1, 14) = 0.875 - LargestChannelFlangeHeight(14)
        dblDimensionsTable(1, 15) = 0.875 - LargestChannelFlangeHeight(15)
        dblDimensionsTable(1, 16) = 0.875 - LargestChannelFlangeHeight(16)
        dblDimensionsTable(1, 17) = 0.875 - LargestChannelFlangeHeight(17)
        dblDimensionsTable(1, 18) = 0.9375 - LargestChannelFlangeHeight(18)
        dblDimensionsTable(1, 19) = 0.9375 - LargestChannelFlangeHeight(19)
        dblDimensionsTable(1, 20) = 0.9375 - LargestChannelFlangeHeight(20)
        dblDimensionsTable(1, 21) = 0.9375 - LargestChannelFlangeHeight(21)
        dblDimensionsTable(1, 22) = 0.9375 - LargestChannelFlangeHeight(22)
        dblDimensionsTable(1, 23) = 0.9375 - LargestChannelFlangeHeight(23)
        dblDimensionsTable(1, 24) = 0.9375 - LargestChannelFlangeHeight(24)
        dblDimensionsTable(1, 25) = 0.9375 - LargestChannelFlangeHeight(25)
        dblDimensionsTable(1, 26) = 0.9375 - LargestChannelFlangeHeight(26)
        dblDimensionsTable(1, 27) = 0.9375 - LargestChannelFlangeHeight(27)
        dblDimensionsTable(1, 28) = 0.9375 - LargestChannelFlangeHeight(28)
        dblDimensionsTable(1, 29) = 1 - LargestChannelFlangeHeight(29)
        dblDimensionsTable(1, 30) = 1 - LargestChannelFlangeHeight(30)
        dblDimensionsTable(1, 31) = 1 - LargestChannelFlangeHeight(31)
        dblDimensionsTable(1, 32) = 1 - LargestChannelFlangeHeight(32)
        dblDimensionsTable(1, 33) = 1 - LargestChannelFlangeHeight(33)
        dblDimensionsTable(1, 34) = 1.125 - LargestChannelFlangeHeight(34)
        dblDimensionsTable(1, 35) = 1.125 - LargestChannelFlangeHeight(35)
        dblDimensionsTable(1, 36) = 1.125 - LargestChannelFlangeHeight(36)
        dblDimensionsTable(1, 37) = 1.125 - LargestChannelFlangeHeight(37)
        dblDimensionsTable(1, 38) = 1.4375 - LargestChannelFlangeHeight(38)
        dblDimensionsTable(1, 39) = 1.4375 - LargestChannelFlangeHeight(39)
        dblDimensionsTable(1, 40) = 1.4375 - LargestChannelFlangeHeight(40)
        dblDimensionsTable(1, 41) = 1.4375 - LargestChannelFlangeHeight(41)
        dblDimensionsTable(1, 42) = 1.375 - LargestChannelFlangeHeight(42)
        dblDimensionsTable(1, 43) = 1.375 - LargestChannelFlangeHeight(43)
        dblDimensionsTable(1, 44) = 1.375 - LargestChannelFlangeHeight(44)

#End Region

#Region "Distance xc"
        ' Row 8 is the second channel's height and the key for rows 7, 9, 10, 11 and 12. Within
        ' each row-2 group it steps through the listed heights. For example, columns 7 to 12 pair
        ' the 6-inch channel with 5, 6, 7, 8, 9 and 10 in. Each value must equal .First of
        ' designation entry 44 + n.
        dblDimensionsTable(8, 1) = 4
        dblDimensionsTable(8, 2) = 4
        dblDimensionsTable(8, 3) = 5
        dblDimensionsTable(8, 4) = 5
        dblDimensionsTable(8, 5) = 6
        dblDimensionsTable(8, 6) = 7
        dblDimensionsTable(8, 7) = 5
        dblDimensionsTable(8, 8) = 6
        dblDimensionsTable(8, 9) = 7
        dblDimensionsTable(8, 10) = 8
        dblDimensionsTable(8, 11) = 9
        dblDimensionsTable(8, 12) = 10
        dblDimensionsTable(8, 13) = 6
        dblDimensionsTable(8, 14) = 7
        dblDimensionsTable(8, 15) = 8
        dblDimensionsTable(8, 16) = 9
        dblDimensionsTable(8, 17) = 10
        dblDimensionsTable(8, 18) = 6
        dblDimensionsTable(8, 19) = 7
        dblDimensionsTable(8, 20) = 8
        dblDimensionsTable(8, 21) = 9
        dblDimensionsTable(8, 22) = 10
        dblDimensionsTable(8, 23) = 12
        dblDimensionsTable(8, 24) = 7
        dblDimensionsTable(8, 25) = 8
        dblDimensionsTable(8, 26) = 9
        dblDimensionsTable(8, 27) = 10
        dblDimensionsTable(8, 28) = 12
        dblDimensionsTable(8, 29) = 8
        dblDimensionsTable(8, 30) = 9
        dblDimensionsTable(8, 31) = 10
        dblDimensionsTable(8, 32) = 12
        dblDimensionsTable(8, 33) = 15
        dblDimensionsTable(8, 34) = 9
        dblDimensionsTable(8, 35) = 10
        dblDimensionsTable(8, 36) = 12
        dblDimensionsTable(8, 37) = 15
        dblDimensionsTable(8, 38) = 10
        dblDimensionsTable(8, 39) = 12
        dblDimensionsTable(8, 40) = 15
        dblDimensionsTable(8, 41) = 18
        dblDimensionsTable(8, 42) = 12
        dblDimensionsTable(8, 43) = 15
        dblDimensionsTable(8, 44) = 18
#End Region

#Region "Distance xo"
        ' Row 9 is the row-3 value for the height in row 8, not for row 2. For example, column 11
        ' has row 8 = 9, so it takes 0.233, the 9-inch value of row 3.
        dblDimensionsTable(9, 1) = 0.184
        dblDimensionsTable(9, 2) = 0.184
        dblDimensionsTable(9, 3) = 0.19
        dblDimensionsTable(9, 4) = 0.19
        dblDimensionsTable(9, 5) = 0.2
        dblDimensionsTable(9, 6) = 0.21
        dblDimensionsTable(9, 7) = 0.19
        dblDimensionsTable(9, 8) = 0.2
        dblDimensionsTable(9, 9) = 0.21
        dblDimensionsTable(9, 10) = 0.22
        dblDimensionsTable(9, 11) = 0.233
        dblDimensionsTable(9, 12) = 0.24
        dblDimensionsTable(9, 13) = 0.2
        dblDimensionsTable(9, 14) = 0.21
        dblDimensionsTable(9, 15) = 0.22
        dblDimensionsTable(9, 16) = 0.233
        dblDimensionsTable(9, 17) = 0.24
        dblDimensionsTable(9, 18) = 0.2
        dblDimensionsTable(9, 19) = 0.21
        dblDimensionsTable(9, 20) = 0.22
        dblDimensionsTable(9, 21) = 0.233
        dblDimensionsTable(9, 22) = 0.24
        dblDimensionsTable(9, 23) = 0.282
        dblDimensionsTable(9, 24) = 0.21
        dblDimensionsTable(9, 25) = 0.22
        dblDimensionsTable(9, 26) = 0.233
        dblDimensionsTable(9, 27) = 0.24
        dblDimensionsTable(9, 28) = 0.282
        dblDimensionsTable(9, 29) = 0.22
        dblDimensionsTable(9, 30) = 0.233
        dblDimensionsTable(9, 31) = 0.24
        dblDimensionsTable(9, 32) = 0.282
        dblDimensionsTable(9, 33) = 0.4
        dblDimensionsTable(9, 34) = 0.233
        dblDimensionsTable(9, 35) = 0.24
        dblDimensionsTable(9, 36) = 0.282
        dblDimensionsTable(9, 37) = 0.4
        dblDimensionsTable(9, 38) = 0.24
        dblDimensionsTable(9, 39) = 0.282
        dblDimensionsTable(9, 40) = 0.4
        dblDimensionsTable(9, 41) = 0.45
        dblDimensionsTable(9, 42) = 0.282
        dblDimensionsTable(9, 43) = 0.4
        dblDimensionsTable(9, 44) = 0.45
#End Region

#Region "Distance yo"
        ' Row 10 is the row-4 value for the height in row 8. For example, column 41 has row 8 =
        ' 18, so it takes 3.95, matching dblDimensionsTable(4, 42) for the 18-inch first channel.
        dblDimensionsTable(10, 1) = 1.584
        dblDimensionsTable(10, 2) = 1.584
        dblDimensionsTable(10, 3) = 1.75
        dblDimensionsTable(10, 4) = 1.75
        dblDimensionsTable(10, 5) = 1.92
        dblDimensionsTable(10, 6) = 2.09
        dblDimensionsTable(10, 7) = 1.75
        dblDimensionsTable(10, 8) = 1.92
        dblDimensionsTable(10, 9) = 2.09
        dblDimensionsTable(10, 10) = 2.26
        dblDimensionsTable(10, 11) = 2.433
        dblDimensionsTable(10, 12) = 2.6
        dblDimensionsTable(10, 13) = 1.92
        dblDimensionsTable(10, 14) = 2.09
        dblDimensionsTable(10, 15) = 2.26
        dblDimensionsTable(10, 16) = 2.433
        dblDimensionsTable(10, 17) = 2.6
        dblDimensionsTable(10, 18) = 1.92
        dblDimensionsTable(10, 19) = 2.09
        dblDimensionsTable(10, 20) = 2.26
        dblDimensionsTable(10, 21) = 2.433
        dblDimensionsTable(10, 22) = 2.6
        dblDimensionsTable(10, 23) = 2.942
        dblDimensionsTable(10, 24) = 2.09
        dblDimensionsTable(10, 25) = 2.26
        dblDimensionsTable(10, 26) = 2.433
        dblDimensionsTable(10, 27) = 2.6
        dblDimensionsTable(10, 28) = 2.942
        dblDimensionsTable(10, 29) = 2.26
        dblDimensionsTable(10, 30) = 2.433
        dblDimensionsTable(10, 31) = 2.6
        dblDimensionsTable(10, 32) = 2.942
        dblDimensionsTable(10, 33) = 3.4
        dblDimensionsTable(10, 34) = 2.433
        dblDimensionsTable(10, 35) = 2.6
        dblDimensionsTable(10, 36) = 2.942
        dblDimensionsTable(10, 37) = 3.4
        dblDimensionsTable(10, 38) = 2.6
        dblDimensionsTable(10, 39) = 2.942
        dblDimensionsTable(10, 40) = 3.4
        dblDimensionsTable(10, 41) = 3.95
        dblDimensionsTable(10, 42) = 2.942
        dblDimensionsTable(10, 43) = 3.4
        dblDimensionsTable(10, 44) = 3.95
#End Region

#Region "Outer thickness ro"
        ' Row 11 is the row-5 value for the height in row 8. For example, column 40 has row 8 = 15
        ' and gets 0.65, and column 41 has row 8 = 18 and gets 0.625, as in row 5 for those
        ' heights.
        dblDimensionsTable(11, 1) = 0.296
        dblDimensionsTable(11, 2) = 0.296
        dblDimensionsTable(11, 3) = 0.32
        dblDimensionsTable(11, 4) = 0.32
        dblDimensionsTable(11, 5) = 0.343
        dblDimensionsTable(11, 6) = 0.366
        dblDimensionsTable(11, 7) = 0.32
        dblDimensionsTable(11, 8) = 0.343
        dblDimensionsTable(11, 9) = 0.366
        dblDimensionsTable(11, 10) = 0.39
        dblDimensionsTable(11, 11) = 0.413
        dblDimensionsTable(11, 12) = 0.436
        dblDimensionsTable(11, 13) = 0.343
        dblDimensionsTable(11, 14) = 0.366
        dblDimensionsTable(11, 15) = 0.39
        dblDimensionsTable(11, 16) = 0.413
        dblDimensionsTable(11, 17) = 0.436
        dblDimensionsTable(11, 18) = 0.343
        dblDimensionsTable(11, 19) = 0.366
        dblDimensionsTable(11, 20) = 0.39
        dblDimensionsTable(11, 21) = 0.413
        dblDimensionsTable(11, 22) = 0.436
        dblDimensionsTable(11, 23) = 0.501
        dblDimensionsTable(11, 24) = 0.366
        dblDimensionsTable(11, 25) = 0.39
        dblDimensionsTable(11, 26) = 0.413
        dblDimensionsTable(11, 27) = 0.436
        dblDimensionsTable(11, 28) = 0.501
        dblDimensionsTable(11, 29) = 0.39
        dblDimensionsTable(11, 30) = 0.413
        dblDimensionsTable(11, 31) = 0.436
        dblDimensionsTable(11, 32) = 0.501
        dblDimensionsTable(11, 33) = 0.65
        dblDimensionsTable(11, 34) = 0.413
        dblDimensionsTable(11, 35) = 0.436
        dblDimensionsTable(11, 36) = 0.501
        dblDimensionsTable(11, 37) = 0.65
        dblDimensionsTable(11, 38) = 0.436
        dblDimensionsTable(11, 39) = 0.501
        dblDimensionsTable(11, 40) = 0.65
        dblDimensionsTable(11, 41) = 0.625
        dblDimensionsTable(11, 42) = 0.501
        dblDimensionsTable(11, 43) = 0.65
        dblDimensionsTable(11, 44) = 0.625
#End Region

#Region "Distance k1"
        ' Row 12 is the row-6 value for the height in row 8. It is therefore zero in columns 1 to
        ' 4 and 7, where row 8 is 4 or 5, and readers must cope with zero here as with row 6.
        dblDimensionsTable(12, 1) = 0
        dblDimensionsTable(12, 2) = 0
        dblDimensionsTable(12, 3) = 0
        dblDimensionsTable(12, 4) = 0
        dblDimensionsTable(12, 5) = 0.3125
        dblDimensionsTable(12, 6) = 0.375
        dblDimensionsTable(12, 7) = 0
        dblDimensionsTable(12, 8) = 0.3125
        dblDimensionsTable(12, 9) = 0.375
        dblDimensionsTable(12, 10) = 0.375
        dblDimensionsTable(12, 11) = 0.4375
        dblDimensionsTable(12, 12) = 0.4375
        dblDimensionsTable(12, 13) = 0.3125
        dblDimensionsTable(12, 14) = 0.375
        dblDimensionsTable(12, 15) = 0.375
        dblDimensionsTable(12, 16) = 0.4375
        dblDimensionsTable(12, 17) = 0.4375
        dblDimensionsTable(12, 18) = 0.3125
        dblDimensionsTable(12, 19) = 0.375
        dblDimensionsTable(12, 20) = 0.375
        dblDimensionsTable(12, 21) = 0.4375
        dblDimensionsTable(12, 22) = 0.4375
        dblDimensionsTable(12, 23) = 0.5
        dblDimensionsTable(12, 24) = 0.375
        dblDimensionsTable(12, 25) = 0.375
        dblDimensionsTable(12, 26) = 0.4375
        dblDimensionsTable(12, 27) = 0.4375
        dblDimensionsTable(12, 28) = 0.5
        dblDimensionsTable(12, 29) = 0.375
        dblDimensionsTable(12, 30) = 0.4375
        dblDimensionsTable(12, 31) = 0.4375
        dblDimensionsTable(12, 32) = 0.5
        dblDimensionsTable(12, 33) = 0.625
        dblDimensionsTable(12, 34) = 0.4375
        dblDimensionsTable(12, 35) = 0.4375
        dblDimensionsTable(12, 36) = 0.5
        dblDimensionsTable(12, 37) = 0.625
        dblDimensionsTable(12, 38) = 0.4375
        dblDimensionsTable(12, 39) = 0.5
        dblDimensionsTable(12, 40) = 0.625
        dblDimensionsTable(12, 41) = 0.625
        dblDimensionsTable(12, 42) = 0.5
        dblDimensionsTable(12, 43) = 0.625
        dblDimensionsTable(12, 44) = 0.625
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Web Height Only for beam part, not Channel
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        dblDimensionsTable(7, 1) = 0.6875 - LargestComboFlangeHeight(1)
        ' In row 7, the constant is the row-1 constant for the height in row 8, not row 2. The
        ' subtracted lookup is LargestComboFlangeHeight rather than LargestChannelFlangeHeight.
        ' For example, column 5 has row 8 = 6, so it starts from 0.8125, the 6-inch constant,
        ' where row 1 uses 0.75 for the 5-inch first channel. Like row 1, each value is fixed when
        ' this Sub runs.
        dblDimensionsTable(7, 2) = 0.6875 - LargestComboFlangeHeight(2)
        dblDimensionsTable(7, 3) = 0.75 - LargestComboFlangeHeight(3)
        dblDimensionsTable(7, 4) = 0.75 - LargestComboFlangeHeight(4)
        dblDimensionsTable(7, 5) = 0.8125 - LargestComboFlangeHeight(5)
        dblDimensionsTable(7, 6) = 0.875 - LargestComboFlangeHeight(6)
        dblDimensionsTable(7, 7) = 0.75 - LargestComboFlangeHeight(7)
        dblDimensionsTable(7, 8) = 0.8125 - LargestComboFlangeHeight(8)
        dblDimensionsTable(7, 9) = 0.875 - LargestComboFlangeHeight(9)
        dblDimensionsTable(7, 10) = 0.9375 - LargestComboFlangeHeight(10)
        dblDimensionsTable(7, 11) = 0.9375 - LargestComboFlangeHeight(11)
        dblDimensionsTable(7, 12) = 1 - LargestComboFlangeHeight(12)
        dblDimensionsTable(7, 13) = 0.8125 - LargestComboFlangeHeight(13)
        dblDimensionsTable(7, 14) = 0.875 - LargestComboFlangeHeight(14)
        dblDimensionsTable(7, 15) = 0.9375 - LargestComboFlangeHeight(15)
        dblDimensionsTable(7, 16) = 0.9375 - LargestComboFlangeHeight(16)
        dblDimensionsTable(7, 17) = 1 - LargestComboFlangeHeight(17)
        dblDimensionsTable(7, 18) = 0.8125 - LargestComboFlangeHeight(18)
        dblDimensionsTable(7, 19) = 0.875 - LargestComboFlangeHeight(19)
        dblDimensionsTable(7, 20) = 0.9375 - LargestComboFlangeHeight(20)
        dblDimensionsTable(7, 21) = 0.9375 - LargestComboFlangeHeight(21)
        dblDimensionsTable(7, 22) = 1 - LargestComboFlangeHeight(22)
        dblDimensionsTable(7, 23) = 1.125 - LargestComboFlangeHeight(23)
        dblDimensionsTable(7, 24) = 0.875 - LargestComboFlangeHeight(24)
        dblDimensionsTable(7, 25) = 0.9375 - LargestComboFlangeHeight(25)
        dblDimensionsTable(7, 26) = 0.9375 - LargestComboFlangeHeight(26)
        dblDimensionsTable(7, 27) = 1 - LargestComboFlangeHeight(27)
        dblDimensionsTable(7, 28) = 1.125 - LargestComboFlangeHeight(28)
        dblDimensionsTable(7, 29) = 0.9375 - LargestComboFlangeHeight(29)
        dblDimensionsTable(7, 30) = 0.9375 - LargestComboFlangeHeight(30)
        dblDimensionsTable(7, 31) = 1 - LargestComboFlangeHeight(31)
        dblDimensionsTable(7, 32) = 1.125 - LargestComboFlangeHeight(32)
        dblDimensionsTable(7, 33) = 1.4375 - LargestComboFlangeHeight(33)
        dblDimensionsTable(7, 34) = 0.9375 - LargestComboFlangeHeight(34)
        dblDimensionsTable(7, 35) = 1 - LargestComboFlangeHeight(35)
        dblDimensionsTable(7, 36) = 1.125 - LargestComboFlangeHeight(36)
        dblDimensionsTable(7, 37) = 1.4375 - LargestComboFlangeHeight(37)
        dblDimensionsTable(7, 38) = 1 - LargestComboFlangeHeight(38)
        dblDimensionsTable(7, 39) = 1.125 - LargestComboFlangeHeight(39)
        dblDimensionsTable(7, 40) = 1.4375 - LargestComboFlangeHeight(40)
        dblDimensionsTable(7, 41) = 1.375 - LargestComboFlangeHeight(41)
        dblDimensionsTable(7, 42) = 1.125 - LargestComboFlangeHeight(42)
        dblDimensionsTable(7, 43) = 1.4375 - LargestComboFlangeHeight(43)
        dblDimensionsTable(7, 44) = 1.375 - LargestComboFlangeHeight(44)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#End Region

    End Sub
#End Region
End Module
