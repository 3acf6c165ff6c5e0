Imports CX_ICAOCommon.Geometry

Partial Module Beams

#Region "SetComboAngleChannelLongDimensions - Set the Dimensions for Combo Angle-Channel Long Legs."
    ''' <summary>
    ''' Fills both lookup tables for the combined angle-and-channel long leg shapes. There are 51
    ''' columns, each one channel combined with one angle, and the seven rows of a column hold that
    ''' combination's dimensions.
    ''' </summary>
    Public Sub SetComboAngleChannelLongDimensions(ByRef intShapeType As Short)

        'UPGRADE_WARNING: Lower bound of array dblDimensionsTable was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BDB-3D16-40B3-9BAE-D51226538ADE"'
        ReDim dblDimensionsTable(7, 51)
        'UPGRADE_WARNING: Lower bound of array tBeamDesignationArray was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BDB-3D16-40B3-9BAE-D51226538ADE"'
        ReDim tBeamDesignationArray(102)
        ' ReDim without Preserve drops whatever an earlier call left in both arrays, so every slot
        ' read later has to be set again in this method. Entries 1 to 51 name the channel of each
        ' column and entries 52 to 102 the angle, so entry k and entry k + 51 describe column k of
        ' dblDimensionsTable. Index 0 of the designation array, and row 0 and column 0 of the
        ' table, are never written here.
        With tBeamDesignationArray(1)
            ' Each channel entry is repeated once per angle it is paired with. There are 5 entries
            ' of depth 6, 6 each of depths 7 to 10, 8 of depth 12 with 20.7, 8 of depth 12 with
            ' 25, and 6 of depth 15. These counts must match the angle groups below, which start
            ' at entries 52, 57, 63, 69, 75, 81, 89 and 97.
            .First = 6
            ' The trailing # makes 8.2 a Double literal. The channel Second_Renamed values rise
            ' with First across the groups as 8.2, 9.8, 11.5, 13.4, 15.3, 20.7, 25 and 33.9. No
            ' row of dblDimensionsTable holds them, so this field is the only place they are kept.
            .Second_Renamed = 8.2#
        End With
        ' Entries 1 to 5 are identical, so the channel fields alone cannot tell columns 1 to 5
        ' apart. Rows 2 to 6 of the table are also the same for these five columns, so what
        ' separates them is the paired angle entry k + 51.
        With tBeamDesignationArray(2)
            .First = 6
            .Second_Renamed = 8.2#
        End With
        With tBeamDesignationArray(3)
            .First = 6
            .Second_Renamed = 8.2#
        End With
        With tBeamDesignationArray(4)
            .First = 6
            .Second_Renamed = 8.2#
        End With
        With tBeamDesignationArray(5)
            .First = 6
            .Second_Renamed = 8.2#
        End With
        ' First entry of the depth 7 group. Column 6 is where rows 2 to 6 first change, to 7,
        ' 0.21, 2.09, 0.366 and 0.375, and where the row 1 constant moves from 0.8125 to 0.875.
        With tBeamDesignationArray(6)
            .First = 7
            .Second_Renamed = 9.8#
        End With
        With tBeamDesignationArray(7)
            .First = 7
            .Second_Renamed = 9.8#
        End With
        With tBeamDesignationArray(8)
            .First = 7
            .Second_Renamed = 9.8#
        End With
        With tBeamDesignationArray(9)
            .First = 7
            .Second_Renamed = 9.8#
        End With
        With tBeamDesignationArray(10)
            .First = 7
            .Second_Renamed = 9.8#
        End With
        With tBeamDesignationArray(11)
            .First = 7
            .Second_Renamed = 9.8#
        End With
        ' Depth 8 group. Its row 6 value of 0.375 matches the depth 7 group, so row 6 alone does
        ' not place a column in one of these two groups. Rows 2 to 5 do, with 8, 0.22, 2.26 and
        ' 0.39.
        With tBeamDesignationArray(12)
            .First = 8
            .Second_Renamed = 11.5#
        End With
        With tBeamDesignationArray(13)
            .First = 8
            .Second_Renamed = 11.5#
        End With
        With tBeamDesignationArray(14)
            .First = 8
            .Second_Renamed = 11.5#
        End With
        With tBeamDesignationArray(15)
            .First = 8
            .Second_Renamed = 11.5#
        End With
        With tBeamDesignationArray(16)
            .First = 8
            .Second_Renamed = 11.5#
        End With
        With tBeamDesignationArray(17)
            .First = 8
            .Second_Renamed = 11.5#
        End With
        ' Depth 9 group. Row 6 rises here to 0.4375, yet the row 1 constant stays at 0.9375 as for
        ' depth 8, so those two rows do not step together at this boundary.
        With tBeamDesignationArray(18)
            .First = 9
            .Second_Renamed = 13.4#
        End With
        With tBeamDesignationArray(19)
            .First = 9
            .Second_Renamed = 13.4#
        End With
        With tBeamDesignationArray(20)
            .First = 9
            .Second_Renamed = 13.4#
        End With
        With tBeamDesignationArray(21)
            .First = 9
            .Second_Renamed = 13.4#
        End With
        With tBeamDesignationArray(22)
            .First = 9
            .Second_Renamed = 13.4#
        End With
        With tBeamDesignationArray(23)
            .First = 9
            .Second_Renamed = 13.4#
        End With
        ' Depth 10 group, filling columns 24 to 29 with 10, 0.24, 2.6, 0.436 and 0.4375 in rows 2
        ' to 6, and with the row 1 constant 1.
        With tBeamDesignationArray(24)
            .First = 10
            .Second_Renamed = 15.3#
        End With
        With tBeamDesignationArray(25)
            .First = 10
            .Second_Renamed = 15.3#
        End With
        With tBeamDesignationArray(26)
            .First = 10
            .Second_Renamed = 15.3#
        End With
        With tBeamDesignationArray(27)
            .First = 10
            .Second_Renamed = 15.3#
        End With
        With tBeamDesignationArray(28)
            .First = 10
            .Second_Renamed = 15.3#
        End With
        With tBeamDesignationArray(29)
            .First = 10
            .Second_Renamed = 15.3#
        End With
        ' First of eight depth 12 entries carrying 20.7. This group and the one after it are the
        ' only channel groups paired with eight angles, which is why each spans eight columns
        ' where the others span five or six.
        With tBeamDesignationArray(30)
            .First = 12
            .Second_Renamed = 20.7#
        End With
        With tBeamDesignationArray(31)
            .First = 12
            .Second_Renamed = 20.7#
        End With
        With tBeamDesignationArray(32)
            .First = 12
            .Second_Renamed = 20.7#
        End With
        With tBeamDesignationArray(33)
            .First = 12
            .Second_Renamed = 20.7#
        End With
        With tBeamDesignationArray(34)
            .First = 12
            .Second_Renamed = 20.7#
        End With
        With tBeamDesignationArray(35)
            .First = 12
            .Second_Renamed = 20.7#
        End With
        With tBeamDesignationArray(36)
            .First = 12
            .Second_Renamed = 20.7#
        End With
        With tBeamDesignationArray(37)
            .First = 12
            .Second_Renamed = 20.7#
        End With
        With tBeamDesignationArray(38)
            .First = 12
            ' The two depth 12 groups are told apart here only by Second_Renamed. In the table
            ' they differ only in rows 3 and 4 (0.282 and 2.942 against 0.387 and 3.047). Rows 2,
            ' 5 and 6 and the row 1 constant are the same for both.
            .Second_Renamed = 25
        End With
        ' Second depth 12 group. Its row 3 and row 4 values each sit exactly 0.105 above those of
        ' the 20.7 group, 0.282 to 0.387 and 2.942 to 3.047.
        With tBeamDesignationArray(39)
            .First = 12
            ' 25 is written without the # suffix. As an Integer literal it is converted when
            ' assigned to the field, and the value stored is the same as for 25#.
            .Second_Renamed = 25
        End With
        With tBeamDesignationArray(40)
            .First = 12
            .Second_Renamed = 25
        End With
        With tBeamDesignationArray(41)
            .First = 12
            .Second_Renamed = 25
        End With
        With tBeamDesignationArray(42)
            .First = 12
            .Second_Renamed = 25
        End With
        With tBeamDesignationArray(43)
            .First = 12
            .Second_Renamed = 25
        End With
        With tBeamDesignationArray(44)
            .First = 12
            .Second_Renamed = 25
        End With
        With tBeamDesignationArray(45)
            .First = 12
            .Second_Renamed = 25
        End With
        ' Depth 15 group, the last six columns, with 15, 0.4, 3.4, 0.65 and 0.625 in rows 2 to 6.
        ' Its Second_Renamed of 33.9 is the largest of the channel values.
        With tBeamDesignationArray(46)
            .First = 15
            .Second_Renamed = 33.9#
        End With
        With tBeamDesignationArray(47)
            .First = 15
            .Second_Renamed = 33.9#
        End With
        With tBeamDesignationArray(48)
            .First = 15
            .Second_Renamed = 33.9#
        End With
        With tBeamDesignationArray(49)
            .First = 15
            .Second_Renamed = 33.9#
        End With
        With tBeamDesignationArray(50)
            .First = 15
            .Second_Renamed = 33.9#
        End With
        With tBeamDesignationArray(51)
            .First = 15
            ' Entry 51 closes the channel half. The number 51 is therefore both the column count
            ' and the offset from a channel entry to its angle entry, and the two stay equal only
            ' while both halves have the same length.
            .Second_Renamed = 33.9#
        End With

        'Short Hybrid Angles ...
        With tBeamDesignationArray(52)
            ' Third is set only on entries 52 to 102. The channel entries 1 to 51 keep whatever
            ' ReDim gave them, and row 7 reads Third only from the angle entries. This group feeds
            ' columns 1 to 5, the depth 6 channels.
            .First = 2.5
            ' Every angle entry has First at least as large as Second_Renamed, so the longer leg
            ' comes first. The 2.5 x 2.5 size occurs only at entries 52 and 57, so only the depth
            ' 6 and 7 channels are paired with an equal-leg angle.
            .Second_Renamed = 2.5
            ' Across entries 52 to 102, Third takes only the values 0.25, 0.3125, 0.375 and 0.5,
            ' that is 4, 5, 6 and 8 sixteenths. Every row 7 constant is also a whole number of
            ' sixteenths, so every row 7 result is one too.
            .Third = 0.25
        End With
        ' The 3 x 2.5 size appears at entries 53, 58, 63 and 69, so it is offered only with the
        ' depth 6 to 9 channels. From depth 10 on, the smallest angle is 3.5 x 3.
        With tBeamDesignationArray(53)
            .First = 3
            .Second_Renamed = 2.5
            .Third = 0.25
        End With
        With tBeamDesignationArray(54)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.25
        End With
        ' Within one leg size the thinner angle comes first, 0.25 before 0.3125 here. The same
        ' order holds for every repeated size in every group.
        With tBeamDesignationArray(55)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        ' The depth 6 group ends on the 4 x 3 x 0.25 angle, with no 0.3125 version of it. That is
        ' why this group has five entries while the depth 7 group, which adds that version at
        ' entry 62, has six.
        With tBeamDesignationArray(56)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.25
        End With

        ' These are the angles for columns 6 to 11, the depth 7 channels. Sizes run upward in the
        ' same order in every group, and a size that recurs always takes the same row 7 constant.
        With tBeamDesignationArray(57)
            .First = 2.5
            .Second_Renamed = 2.5
            .Third = 0.25
        End With
        With tBeamDesignationArray(58)
            .First = 3
            .Second_Renamed = 2.5
            .Third = 0.25
        End With
        With tBeamDesignationArray(59)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(60)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(61)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.25
        End With
        ' With this entry the depth 7 list becomes the depth 6 list plus 4 x 3 x 0.3125, which
        ' gives column 11 its row 7 value of 0.75 - 0.3125 = 0.4375.
        With tBeamDesignationArray(62)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.3125
        End With

        ' These are the angles for columns 12 to 17, the depth 8 channels.
        With tBeamDesignationArray(63)
            ' The depth 8 list drops the 2.5 x 2.5 angle and gains 5 x 3.5 x 0.3125 at entry 68,
            ' so the group keeps six entries while its range moves one size up.
            .First = 3
            .Second_Renamed = 2.5
            .Third = 0.25
        End With
        With tBeamDesignationArray(64)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(65)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(66)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(67)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(68)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.3125
        End With

        ' These are the angles for columns 18 to 23, the depth 9 channels.
        With tBeamDesignationArray(69)
            ' Entries 69 to 74 repeat entries 63 to 68 exactly. The depth 8 and depth 9 channels
            ' are therefore paired with the same six angles, and their row 7 values match column
            ' for column, 12 with 18 through 17 with 23.
            .First = 3
            .Second_Renamed = 2.5
            .Third = 0.25
        End With
        With tBeamDesignationArray(70)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(71)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(72)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(73)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(74)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.3125
        End With

        ' These are the angles for columns 24 to 29, the depth 10 channels.
        With tBeamDesignationArray(75)
            ' The depth 10 list drops 3 x 2.5 and gains 5 x 3.5 x 0.375 at entry 80, again moving
            ' the range up one step with the count held at six.
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(76)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(77)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(78)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(79)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.3125
        End With
        With tBeamDesignationArray(80)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.375
        End With

        ' These are the angles for columns 30 to 37, the depth 12 channels with 20.7.
        With tBeamDesignationArray(81)
            ' Entries 81 to 86 repeat entries 75 to 80, and entries 87 and 88 add the 6 x 4 angle
            ' in two thicknesses. This is why the depth 12 groups need eight columns each.
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(82)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(83)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(84)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(85)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.3125
        End With
        With tBeamDesignationArray(86)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.375
        End With
        With tBeamDesignationArray(87)
            ' The 6 x 4 size appears only at entries 87, 88, 95, 96, 101 and 102, so only the
            ' depth 12 and depth 15 channels are combined with it.
            .First = 6
            .Second_Renamed = 4
            .Third = 0.375
        End With
        With tBeamDesignationArray(88)
            .First = 6
            .Second_Renamed = 4
            .Third = 0.5
        End With

        ' These are the angles for columns 38 to 45, the depth 12 channels with 25. The list
        ' matches the one for columns 30 to 37 entry for entry.
        With tBeamDesignationArray(89)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(90)
            .First = 3.5
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(91)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(92)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(93)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.3125
        End With
        With tBeamDesignationArray(94)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.375
        End With
        With tBeamDesignationArray(95)
            .First = 6
            .Second_Renamed = 4
            .Third = 0.375
        End With
        With tBeamDesignationArray(96)
            .First = 6
            .Second_Renamed = 4
            .Third = 0.5
        End With

        ' These are the angles for columns 46 to 51, the depth 15 channels. The smallest here is 4
        ' x 3, so no 3.5 x 3 angle is combined with this channel.
        With tBeamDesignationArray(97)
            ' Entries 97 to 102 repeat entries 83 to 88 entry for entry, which are the last six
            ' angles of the first depth 12 list.
            .First = 4
            .Second_Renamed = 3
            .Third = 0.25
        End With
        With tBeamDesignationArray(98)
            .First = 4
            .Second_Renamed = 3
            .Third = 0.3125
        End With
        With tBeamDesignationArray(99)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.3125
        End With
        With tBeamDesignationArray(100)
            .First = 5
            .Second_Renamed = 3.5
            .Third = 0.375
        End With
        With tBeamDesignationArray(101)
            .First = 6
            .Second_Renamed = 4
            .Third = 0.375
        End With
        With tBeamDesignationArray(102)
            ' Entry 102 is the upper bound set by the ReDim at the top. An assignment to entry 103
            ' would raise IndexOutOfRangeException, so another angle needs that bound raised as
            ' well.
            .First = 6
            .Second_Renamed = 4
            .Third = 0.5
        End With

        'Depth ...
        dblDimensionsTable(2, 1) = 6
        ' Column k repeats the First of designation entry k, so a changed channel depth has to be
        ' changed in both places.
        dblDimensionsTable(2, 2) = 6
        ' Row 2 takes seven distinct values, 6, 7, 8, 9, 10, 12 and 15. Moving from column 1 to
        ' column 51 they only rise or stay level, never fall.
        dblDimensionsTable(2, 3) = 6
        dblDimensionsTable(2, 4) = 6
        dblDimensionsTable(2, 5) = 6
        dblDimensionsTable(2, 6) = 7
        dblDimensionsTable(2, 7) = 7
        dblDimensionsTable(2, 8) = 7
        dblDimensionsTable(2, 9) = 7
        dblDimensionsTable(2, 10) = 7
        dblDimensionsTable(2, 11) = 7
        dblDimensionsTable(2, 12) = 8
        dblDimensionsTable(2, 13) = 8
        dblDimensionsTable(2, 14) = 8
        dblDimensionsTable(2, 15) = 8
        dblDimensionsTable(2, 16) = 8
        dblDimensionsTable(2, 17) = 8
        dblDimensionsTable(2, 18) = 9
        dblDimensionsTable(2, 19) = 9
        dblDimensionsTable(2, 20) = 9
        dblDimensionsTable(2, 21) = 9
        dblDimensionsTable(2, 22) = 9
        dblDimensionsTable(2, 23) = 9
        dblDimensionsTable(2, 24) = 10
        dblDimensionsTable(2, 25) = 10
        dblDimensionsTable(2, 26) = 10
        dblDimensionsTable(2, 27) = 10
        dblDimensionsTable(2, 28) = 10
        dblDimensionsTable(2, 29) = 10
        ' Column 30 is where row 2 jumps by 2, from 10 to 12, since no depth 11 group lies between
        ' them.
        dblDimensionsTable(2, 30) = 12
        dblDimensionsTable(2, 31) = 12
        dblDimensionsTable(2, 32) = 12
        dblDimensionsTable(2, 33) = 12
        dblDimensionsTable(2, 34) = 12
        dblDimensionsTable(2, 35) = 12
        dblDimensionsTable(2, 36) = 12
        dblDimensionsTable(2, 37) = 12
        dblDimensionsTable(2, 38) = 12
        dblDimensionsTable(2, 39) = 12
        dblDimensionsTable(2, 40) = 12
        dblDimensionsTable(2, 41) = 12
        dblDimensionsTable(2, 42) = 12
        dblDimensionsTable(2, 43) = 12
        dblDimensionsTable(2, 44) = 12
        dblDimensionsTable(2, 45) = 12
        ' The depth 15 columns sit 3 above the depth 12 columns, the largest step in this row.
        dblDimensionsTable(2, 46) = 15
        dblDimensionsTable(2, 47) = 15
        dblDimensionsTable(2, 48) = 15
        dblDimensionsTable(2, 49) = 15
        dblDimensionsTable(2, 50) = 15
        ' Column 51 is the column bound the ReDim set. A column 52 would raise
        ' IndexOutOfRangeException here and in every other row.
        dblDimensionsTable(2, 51) = 15

        'Web Thickness ...
        dblDimensionsTable(3, 1) = 0.2
        ' Rows 3 to 6 are constant within each channel group. They change only at group boundaries
        ' (columns 6, 12, 18, 24, 30, 38 and 46), never inside a group.
        dblDimensionsTable(3, 2) = 0.2
        ' By group, row 3 reads 0.2, 0.21, 0.22, 0.233, 0.24, 0.282, 0.387 and 0.4, rising at
        ' every boundary. Its largest step, 0.105, lies between the two depth 12 groups rather
        ' than between two depths.
        dblDimensionsTable(3, 3) = 0.2
        dblDimensionsTable(3, 4) = 0.2
        dblDimensionsTable(3, 5) = 0.2
        dblDimensionsTable(3, 6) = 0.21
        dblDimensionsTable(3, 7) = 0.21
        dblDimensionsTable(3, 8) = 0.21
        dblDimensionsTable(3, 9) = 0.21
        dblDimensionsTable(3, 10) = 0.21
        dblDimensionsTable(3, 11) = 0.21
        dblDimensionsTable(3, 12) = 0.22
        dblDimensionsTable(3, 13) = 0.22
        dblDimensionsTable(3, 14) = 0.22
        dblDimensionsTable(3, 15) = 0.22
        dblDimensionsTable(3, 16) = 0.22
        dblDimensionsTable(3, 17) = 0.22
        ' Column 18 starts the depth 9 value 0.233, the only value in this row with three decimal
        ' places among depths 6 to 10.
        dblDimensionsTable(3, 18) = 0.233
        dblDimensionsTable(3, 19) = 0.233
        dblDimensionsTable(3, 20) = 0.233
        dblDimensionsTable(3, 21) = 0.233
        dblDimensionsTable(3, 22) = 0.233
        dblDimensionsTable(3, 23) = 0.233
        dblDimensionsTable(3, 24) = 0.24
        dblDimensionsTable(3, 25) = 0.24
        dblDimensionsTable(3, 26) = 0.24
        dblDimensionsTable(3, 27) = 0.24
        dblDimensionsTable(3, 28) = 0.24
        dblDimensionsTable(3, 29) = 0.24
        dblDimensionsTable(3, 30) = 0.282
        dblDimensionsTable(3, 31) = 0.282
        dblDimensionsTable(3, 32) = 0.282
        dblDimensionsTable(3, 33) = 0.282
        dblDimensionsTable(3, 34) = 0.282
        dblDimensionsTable(3, 35) = 0.282
        dblDimensionsTable(3, 36) = 0.282
        dblDimensionsTable(3, 37) = 0.282
        dblDimensionsTable(3, 38) = 0.387
        dblDimensionsTable(3, 39) = 0.387
        dblDimensionsTable(3, 40) = 0.387
        dblDimensionsTable(3, 41) = 0.387
        dblDimensionsTable(3, 42) = 0.387
        dblDimensionsTable(3, 43) = 0.387
        dblDimensionsTable(3, 44) = 0.387
        dblDimensionsTable(3, 45) = 0.387
        ' The depth 15 value 0.4 is only 0.013 above the second depth 12 group's 0.387, a smaller
        ' step than the one between the two depth 12 groups.
        dblDimensionsTable(3, 46) = 0.4
        dblDimensionsTable(3, 47) = 0.4
        dblDimensionsTable(3, 48) = 0.4
        dblDimensionsTable(3, 49) = 0.4
        dblDimensionsTable(3, 50) = 0.4
        dblDimensionsTable(3, 51) = 0.4

        'Flange Width (Second Dimension in designation) ...
        dblDimensionsTable(4, 1) = 1.92
        ' Row 4 minus row 3 gives 1.72, 1.88, 2.04, 2.2 and 2.36 for depths 6 to 10, a steady rise
        ' of 0.16 per group. It gives 2.66 for both depth 12 groups and 3.0 for depth 15, so
        ' changing a row 3 value without row 4 breaks this pattern.
        dblDimensionsTable(4, 2) = 1.92
        dblDimensionsTable(4, 3) = 1.92
        dblDimensionsTable(4, 4) = 1.92
        dblDimensionsTable(4, 5) = 1.92
        dblDimensionsTable(4, 6) = 2.09
        dblDimensionsTable(4, 7) = 2.09
        dblDimensionsTable(4, 8) = 2.09
        dblDimensionsTable(4, 9) = 2.09
        dblDimensionsTable(4, 10) = 2.09
        dblDimensionsTable(4, 11) = 2.09
        dblDimensionsTable(4, 12) = 2.26
        dblDimensionsTable(4, 13) = 2.26
        dblDimensionsTable(4, 14) = 2.26
        dblDimensionsTable(4, 15) = 2.26
        dblDimensionsTable(4, 16) = 2.26
        dblDimensionsTable(4, 17) = 2.26
        dblDimensionsTable(4, 18) = 2.433
        dblDimensionsTable(4, 19) = 2.433
        dblDimensionsTable(4, 20) = 2.433
        dblDimensionsTable(4, 21) = 2.433
        dblDimensionsTable(4, 22) = 2.433
        dblDimensionsTable(4, 23) = 2.433
        dblDimensionsTable(4, 24) = 2.6
        dblDimensionsTable(4, 25) = 2.6
        dblDimensionsTable(4, 26) = 2.6
        dblDimensionsTable(4, 27) = 2.6
        dblDimensionsTable(4, 28) = 2.6
        dblDimensionsTable(4, 29) = 2.6
        ' Column 30 starts the first depth 12 value, 0.342 above the depth 10 value of 2.6.
        dblDimensionsTable(4, 30) = 2.942
        dblDimensionsTable(4, 31) = 2.942
        dblDimensionsTable(4, 32) = 2.942
        dblDimensionsTable(4, 33) = 2.942
        dblDimensionsTable(4, 34) = 2.942
        dblDimensionsTable(4, 35) = 2.942
        dblDimensionsTable(4, 36) = 2.942
        dblDimensionsTable(4, 37) = 2.942
        dblDimensionsTable(4, 38) = 3.047
        dblDimensionsTable(4, 39) = 3.047
        dblDimensionsTable(4, 40) = 3.047
        dblDimensionsTable(4, 41) = 3.047
        dblDimensionsTable(4, 42) = 3.047
        dblDimensionsTable(4, 43) = 3.047
        dblDimensionsTable(4, 44) = 3.047
        dblDimensionsTable(4, 45) = 3.047
        ' The depth 15 value of 3.4 is 0.353 above the second depth 12 group's 3.047.
        dblDimensionsTable(4, 46) = 3.4
        dblDimensionsTable(4, 47) = 3.4
        dblDimensionsTable(4, 48) = 3.4
        dblDimensionsTable(4, 49) = 3.4
        dblDimensionsTable(4, 50) = 3.4
        dblDimensionsTable(4, 51) = 3.4

        'Flange Thickness ...
        dblDimensionsTable(5, 1) = 0.343
        ' Row 5 rises by 0.023 or 0.024 per group from depth 6 to 10 (0.343, 0.366, 0.39, 0.413,
        ' 0.436). It then steps 0.065 to 0.501 for depth 12 and 0.149 to 0.65 for depth 15.
        dblDimensionsTable(5, 2) = 0.343
        dblDimensionsTable(5, 3) = 0.343
        dblDimensionsTable(5, 4) = 0.343
        dblDimensionsTable(5, 5) = 0.343
        dblDimensionsTable(5, 6) = 0.366
        dblDimensionsTable(5, 7) = 0.366
        dblDimensionsTable(5, 8) = 0.366
        dblDimensionsTable(5, 9) = 0.366
        dblDimensionsTable(5, 10) = 0.366
        dblDimensionsTable(5, 11) = 0.366
        dblDimensionsTable(5, 12) = 0.39
        dblDimensionsTable(5, 13) = 0.39
        dblDimensionsTable(5, 14) = 0.39
        dblDimensionsTable(5, 15) = 0.39
        dblDimensionsTable(5, 16) = 0.39
        dblDimensionsTable(5, 17) = 0.39
        dblDimensionsTable(5, 18) = 0.413
        dblDimensionsTable(5, 19) = 0.413
        dblDimensionsTable(5, 20) = 0.413
        dblDimensionsTable(5, 21) = 0.413
        dblDimensionsTable(5, 22) = 0.413
        dblDimensionsTable(5, 23) = 0.413
        dblDimensionsTable(5, 24) = 0.436
        dblDimensionsTable(5, 25) = 0.436
        dblDimensionsTable(5, 26) = 0.436
        dblDimensionsTable(5, 27) = 0.436
        dblDimensionsTable(5, 28) = 0.436
        dblDimensionsTable(5, 29) = 0.436
        ' Columns 30 to 45 all carry 0.501, a run of sixteen columns and the longest run of one
        ' value in this row.
        dblDimensionsTable(5, 30) = 0.501
        dblDimensionsTable(5, 31) = 0.501
        dblDimensionsTable(5, 32) = 0.501
        dblDimensionsTable(5, 33) = 0.501
        dblDimensionsTable(5, 34) = 0.501
        dblDimensionsTable(5, 35) = 0.501
        dblDimensionsTable(5, 36) = 0.501
        dblDimensionsTable(5, 37) = 0.501
        dblDimensionsTable(5, 38) = 0.501
        dblDimensionsTable(5, 39) = 0.501
        dblDimensionsTable(5, 40) = 0.501
        dblDimensionsTable(5, 41) = 0.501
        dblDimensionsTable(5, 42) = 0.501
        dblDimensionsTable(5, 43) = 0.501
        dblDimensionsTable(5, 44) = 0.501
        dblDimensionsTable(5, 45) = 0.501
        ' The depth 15 value of 0.65 is the largest in row 5.
        dblDimensionsTable(5, 46) = 0.65
        dblDimensionsTable(5, 47) = 0.65
        dblDimensionsTable(5, 48) = 0.65
        dblDimensionsTable(5, 49) = 0.65
        dblDimensionsTable(5, 50) = 0.65
        dblDimensionsTable(5, 51) = 0.65

        'Web Clearance ...
        dblDimensionsTable(6, 1) = 0.3125
        ' Row 6 steps in sixteenths, from 5/16 up to 10/16, and neighbouring groups share values.
        ' Depths 7 and 8 use 0.375, depths 9 and 10 use 0.4375, and both depth 12 groups use 0.5.
        dblDimensionsTable(6, 2) = 0.3125
        ' Counted in sixteenths, the groups read 5, 6, 6, 7, 7, 8, 8 and 10. The step into depth
        ' 15 is the only one of two sixteenths, so 0.5625 never occurs in this row.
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
        dblDimensionsTable(6, 16) = 0.375
        dblDimensionsTable(6, 17) = 0.375
        ' Column 18 is the first to carry 0.4375, and the depth 10 columns keep it through column
        ' 29.
        dblDimensionsTable(6, 18) = 0.4375
        dblDimensionsTable(6, 19) = 0.4375
        dblDimensionsTable(6, 20) = 0.4375
        dblDimensionsTable(6, 21) = 0.4375
        dblDimensionsTable(6, 22) = 0.4375
        dblDimensionsTable(6, 23) = 0.4375
        dblDimensionsTable(6, 24) = 0.4375
        dblDimensionsTable(6, 25) = 0.4375
        dblDimensionsTable(6, 26) = 0.4375
        dblDimensionsTable(6, 27) = 0.4375
        dblDimensionsTable(6, 28) = 0.4375
        dblDimensionsTable(6, 29) = 0.4375
        dblDimensionsTable(6, 30) = 0.5
        dblDimensionsTable(6, 31) = 0.5
        dblDimensionsTable(6, 32) = 0.5
        dblDimensionsTable(6, 33) = 0.5
        dblDimensionsTable(6, 34) = 0.5
        dblDimensionsTable(6, 35) = 0.5
        dblDimensionsTable(6, 36) = 0.5
        dblDimensionsTable(6, 37) = 0.5
        dblDimensionsTable(6, 38) = 0.5
        dblDimensionsTable(6, 39) = 0.5
        dblDimensionsTable(6, 40) = 0.5
        dblDimensionsTable(6, 41) = 0.5
        dblDimensionsTable(6, 42) = 0.5
        dblDimensionsTable(6, 43) = 0.5
        dblDimensionsTable(6, 44) = 0.5
        dblDimensionsTable(6, 45) = 0.5
        ' Column 46 starts the depth 15 value 0.625, the largest in row 6.
        dblDimensionsTable(6, 46) = 0.625
        dblDimensionsTable(6, 47) = 0.625
        dblDimensionsTable(6, 48) = 0.625
        dblDimensionsTable(6, 49) = 0.625
        dblDimensionsTable(6, 50) = 0.625
        dblDimensionsTable(6, 51) = 0.625

        'Shear Center ...
        dblDimensionsTable(1, 1) = 0.8125 - LargestChannelFlangeHeight(1)
        ' Row 1 subtracts LargestChannelFlangeHeight at the same column index from a constant that
        ' is fixed per channel group. The constant is 0.8125 for columns 1 to 5, 0.875 for 6 to
        ' 11, 0.9375 for 12 to 23, 1 for 24 to 29, 1.125 for 30 to 45 and 1.4375 for 46 to 51. The
        ' depth 8 and 9 groups share one constant, and so do both depth 12 groups.
        dblDimensionsTable(1, 2) = 0.8125 - LargestChannelFlangeHeight(2)
        ' LargestChannelFlangeHeight is given the column number itself, 1 to 51, so it has to
        ' follow the same column numbering as this table. The result turns negative whenever
        ' LargestChannelFlangeHeight(k) is larger than the constant. A return of 0.3125 for column
        ' 2, for example, would leave 0.8125 - 0.3125 = 0.5.
        dblDimensionsTable(1, 3) = 0.8125 - LargestChannelFlangeHeight(3)
        dblDimensionsTable(1, 4) = 0.8125 - LargestChannelFlangeHeight(4)
        dblDimensionsTable(1, 5) = 0.8125 - LargestChannelFlangeHeight(5)
        ' In sixteenths the six constants are 13, 14, 15, 16, 18 and 23. Here, at column 6, the
        ' step is one sixteenth.
        dblDimensionsTable(1, 6) = 0.875 - LargestChannelFlangeHeight(6)
        dblDimensionsTable(1, 7) = 0.875 - LargestChannelFlangeHeight(7)
        dblDimensionsTable(1, 8) = 0.875 - LargestChannelFlangeHeight(8)
        dblDimensionsTable(1, 9) = 0.875 - LargestChannelFlangeHeight(9)
        dblDimensionsTable(1, 10) = 0.875 - LargestChannelFlangeHeight(10)
        dblDimensionsTable(1, 11) = 0.875 - LargestChannelFlangeHeight(11)
        ' Depth 8 takes 15 sixteenths and keeps it through column 23, so columns 12 to 23 differ
        ' in row 1 only through LargestChannelFlangeHeight.
        dblDimensionsTable(1, 12) = 0.9375 - LargestChannelFlangeHeight(12)
        dblDimensionsTable(1, 13) = 0.9375 - LargestChannelFlangeHeight(13)
        dblDimensionsTable(1, 14) = 0.9375 - LargestChannelFlangeHeight(14)
        dblDimensionsTable(1, 15) = 0.9375 - LargestChannelFlangeHeight(15)
        dblDimensionsTable(1, 16) = 0.9375 - LargestChannelFlangeHeight(16)
        dblDimensionsTable(1, 17) = 0.9375 - LargestChannelFlangeHeight(17)
        dblDimensionsTable(1, 18) = 0.9375 - LargestChannelFlangeHeight(18)
        dblDimensionsTable(1, 19) = 0.9375 - LargestChannelFlangeHeight(19)
        dblDimensionsTable(1, 20) = 0.9375 - LargestChannelFlangeHeight(20)
        dblDimensionsTable(1, 21) = 0.9375 - LargestChannelFlangeHeight(21)
        dblDimensionsTable(1, 22) = 0.9375 - LargestChannelFlangeHeight(22)
        dblDimensionsTable(1, 23) = 0.9375 - LargestChannelFlangeHeight(23)
        ' Depth 10 takes 16 sixteenths, written as the whole number 1.
        dblDimensionsTable(1, 24) = 1 - LargestChannelFlangeHeight(24)
        dblDimensionsTable(1, 25) = 1 - LargestChannelFlangeHeight(25)
        dblDimensionsTable(1, 26) = 1 - LargestChannelFlangeHeight(26)
        dblDimensionsTable(1, 27) = 1 - LargestChannelFlangeHeight(27)
        dblDimensionsTable(1, 28) = 1 - LargestChannelFlangeHeight(28)
        dblDimensionsTable(1, 29) = 1 - LargestChannelFlangeHeight(29)
        ' The depth 12 constant steps two sixteenths above depth 10 and serves all sixteen columns
        ' 30 to 45, although rows 3 and 4 differ between the two groups.
        dblDimensionsTable(1, 30) = 1.125 - LargestChannelFlangeHeight(30)
        dblDimensionsTable(1, 31) = 1.125 - LargestChannelFlangeHeight(31)
        dblDimensionsTable(1, 32) = 1.125 - LargestChannelFlangeHeight(32)
        dblDimensionsTable(1, 33) = 1.125 - LargestChannelFlangeHeight(33)
        dblDimensionsTable(1, 34) = 1.125 - LargestChannelFlangeHeight(34)
        dblDimensionsTable(1, 35) = 1.125 - LargestChannelFlangeHeight(35)
        dblDimensionsTable(1, 36) = 1.125 - LargestChannelFlangeHeight(36)
        dblDimensionsTable(1, 37) = 1.125 - LargestChannelFlangeHeight(37)
        dblDimensionsTable(1, 38) = 1.125 - LargestChannelFlangeHeight(38)
        dblDimensionsTable(1, 39) = 1.125 - LargestChannelFlangeHeight(39)
        dblDimensionsTable(1, 40) = 1.125 - LargestChannelFlangeHeight(40)
        dblDimensionsTable(1, 41) = 1.125 - LargestChannelFlangeHeight(41)
        dblDimensionsTable(1, 42) = 1.125 - LargestChannelFlangeHeight(42)
        dblDimensionsTable(1, 43) = 1.125 - LargestChannelFlangeHeight(43)
        dblDimensionsTable(1, 44) = 1.125 - LargestChannelFlangeHeight(44)
        dblDimensionsTable(1, 45) = 1.125 - LargestChannelFlangeHeight(45)
        ' Depth 15 takes 23 sixteenths, a jump of five sixteenths and the largest step among the
        ' row 1 constants.
        dblDimensionsTable(1, 46) = 1.4375 - LargestChannelFlangeHeight(46)
        dblDimensionsTable(1, 47) = 1.4375 - LargestChannelFlangeHeight(47)
        dblDimensionsTable(1, 48) = 1.4375 - LargestChannelFlangeHeight(48)
        dblDimensionsTable(1, 49) = 1.4375 - LargestChannelFlangeHeight(49)
        dblDimensionsTable(1, 50) = 1.4375 - LargestChannelFlangeHeight(50)
        dblDimensionsTable(1, 51) = 1.4375 - LargestChannelFlangeHeight(51)

        'Flange Height (Fillet Distance from end of web to top/bottom of flange) ...
        dblDimensionsTable(7, 1) = 0.5625 - tBeamDesignationArray(52).Third
        ' Column k takes the Third of designation entry k + 51. Column 1 reads entry 52 and column
        ' 51 reads entry 102. Inserting or removing an entry on either side shifts every later
        ' pairing, and this row must stay after the assignments it reads. For example, 0.5625 -
        ' 0.25 = 0.3125.
        dblDimensionsTable(7, 2) = 0.625 - tBeamDesignationArray(53).Third
        ' The constant before the minus sign depends on the angle size of the paired entry, not on
        ' the channel. 2.5 x 2.5 uses 0.5625 and 3 x 2.5 uses 0.625. 3.5 x 3 and 4 x 3 use 0.6875
        ' at 0.25 and 0.75 at 0.3125. 5 x 3.5 uses 0.8125 at 0.3125 and 0.875 at 0.375. 6 x 4 uses
        ' 0.875 at 0.375 and 1 at 0.5. Changing an angle entry means changing its constant here
        ' too.
        dblDimensionsTable(7, 3) = 0.6875 - tBeamDesignationArray(54).Third
        ' Within any one leg size the constant rises by exactly as much as Third, so the result
        ' depends on the size alone. 2.5 x 2.5 gives 0.3125, 3 x 2.5 gives 0.375, 3.5 x 3 and 4 x
        ' 3 give 0.4375, and 5 x 3.5 and 6 x 4 give 0.5. Here 0.75 - 0.3125 = 0.4375, the same as
        ' column 3.
        dblDimensionsTable(7, 4) = 0.75 - tBeamDesignationArray(55).Third
        ' Column 5 reads entry 56, the 4 x 3 x 0.25 angle, so 0.6875 - 0.25 = 0.4375.
        dblDimensionsTable(7, 5) = 0.6875 - tBeamDesignationArray(56).Third
        ' Column 6 drops back to 0.5625 because entry 57 is again the 2.5 x 2.5 angle, giving
        ' 0.3125 as in column 1.
        dblDimensionsTable(7, 6) = 0.5625 - tBeamDesignationArray(57).Third
        dblDimensionsTable(7, 7) = 0.625 - tBeamDesignationArray(58).Third
        dblDimensionsTable(7, 8) = 0.6875 - tBeamDesignationArray(59).Third
        dblDimensionsTable(7, 9) = 0.75 - tBeamDesignationArray(60).Third
        dblDimensionsTable(7, 10) = 0.6875 - tBeamDesignationArray(61).Third
        dblDimensionsTable(7, 11) = 0.75 - tBeamDesignationArray(62).Third
        ' Column 12 reads entry 63, the 3 x 2.5 x 0.25 angle, so 0.625 - 0.25 = 0.375.
        dblDimensionsTable(7, 12) = 0.625 - tBeamDesignationArray(63).Third
        dblDimensionsTable(7, 13) = 0.6875 - tBeamDesignationArray(64).Third
        dblDimensionsTable(7, 14) = 0.75 - tBeamDesignationArray(65).Third
        dblDimensionsTable(7, 15) = 0.6875 - tBeamDesignationArray(66).Third
        dblDimensionsTable(7, 16) = 0.75 - tBeamDesignationArray(67).Third
        ' Column 17 reads entry 68, 5 x 3.5 x 0.3125, so 0.8125 - 0.3125 = 0.5, the first 0.5 in
        ' this row.
        dblDimensionsTable(7, 17) = 0.8125 - tBeamDesignationArray(68).Third
        dblDimensionsTable(7, 18) = 0.625 - tBeamDesignationArray(69).Third
        dblDimensionsTable(7, 19) = 0.6875 - tBeamDesignationArray(70).Third
        dblDimensionsTable(7, 20) = 0.75 - tBeamDesignationArray(71).Third
        dblDimensionsTable(7, 21) = 0.6875 - tBeamDesignationArray(72).Third
        dblDimensionsTable(7, 22) = 0.75 - tBeamDesignationArray(73).Third
        dblDimensionsTable(7, 23) = 0.8125 - tBeamDesignationArray(74).Third
        dblDimensionsTable(7, 24) = 0.6875 - tBeamDesignationArray(75).Third
        dblDimensionsTable(7, 25) = 0.75 - tBeamDesignationArray(76).Third
        dblDimensionsTable(7, 26) = 0.6875 - tBeamDesignationArray(77).Third
        dblDimensionsTable(7, 27) = 0.75 - tBeamDesignationArray(78).Third
        dblDimensionsTable(7, 28) = 0.8125 - tBeamDesignationArray(79).Third
        ' Column 29 reads entry 80, 5 x 3.5 x 0.375, so 0.875 - 0.375 = 0.5.
        dblDimensionsTable(7, 29) = 0.875 - tBeamDesignationArray(80).Third
        dblDimensionsTable(7, 30) = 0.6875 - tBeamDesignationArray(81).Third
        dblDimensionsTable(7, 31) = 0.75 - tBeamDesignationArray(82).Third
        dblDimensionsTable(7, 32) = 0.6875 - tBeamDesignationArray(83).Third
        dblDimensionsTable(7, 33) = 0.75 - tBeamDesignationArray(84).Third
        dblDimensionsTable(7, 34) = 0.8125 - tBeamDesignationArray(85).Third
        dblDimensionsTable(7, 35) = 0.875 - tBeamDesignationArray(86).Third
        ' The constant 0.875 serves both 5 x 3.5 x 0.375 in column 35 and 6 x 4 x 0.375 here, so a
        ' constant alone does not identify an angle size. Here 0.875 - 0.375 = 0.5.
        dblDimensionsTable(7, 36) = 0.875 - tBeamDesignationArray(87).Third
        ' Column 37 reads entry 88, 6 x 4 x 0.5, so 1 - 0.5 = 0.5 ends the first depth 12 group.
        dblDimensionsTable(7, 37) = 1 - tBeamDesignationArray(88).Third
        dblDimensionsTable(7, 38) = 0.6875 - tBeamDesignationArray(89).Third
        dblDimensionsTable(7, 39) = 0.75 - tBeamDesignationArray(90).Third
        dblDimensionsTable(7, 40) = 0.6875 - tBeamDesignationArray(91).Third
        dblDimensionsTable(7, 41) = 0.75 - tBeamDesignationArray(92).Third
        dblDimensionsTable(7, 42) = 0.8125 - tBeamDesignationArray(93).Third
        dblDimensionsTable(7, 43) = 0.875 - tBeamDesignationArray(94).Third
        dblDimensionsTable(7, 44) = 0.875 - tBeamDesignationArray(95).Third
        dblDimensionsTable(7, 45) = 1 - tBeamDesignationArray(96).Third
        ' The depth 15 columns start at 0.6875 because column 46 reads entry 97, the 4 x 3 x 0.25
        ' angle, giving 0.4375.
        dblDimensionsTable(7, 46) = 0.6875 - tBeamDesignationArray(97).Third
        dblDimensionsTable(7, 47) = 0.75 - tBeamDesignationArray(98).Third
        dblDimensionsTable(7, 48) = 0.8125 - tBeamDesignationArray(99).Third
        dblDimensionsTable(7, 49) = 0.875 - tBeamDesignationArray(100).Third
        dblDimensionsTable(7, 50) = 0.875 - tBeamDesignationArray(101).Third
        ' For the 6 x 4 x 0.5 angle in the last column the result is 1 - 0.5 = 0.5. Results across
        ' this row run from 0.3125 to 0.5.
        dblDimensionsTable(7, 51) = 1 - tBeamDesignationArray(102).Third

    End Sub
#End Region

End Module
