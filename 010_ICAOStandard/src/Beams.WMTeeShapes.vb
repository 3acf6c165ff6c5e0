Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports IRO.ICADENG

Partial Module Beams
    ''' <summary>
    ''' Fills the shared tables tBeamDesignationArray and dblDimensionsTable with the tee series
    ''' chosen by intShapeType. A value of 1 gives 206 entries and a value of 2 gives 6. Entry i of
    ''' tBeamDesignationArray and column i of dblDimensionsTable describe the same section, so the
    ''' two must always be edited together. intShapeType is passed ByRef but is only read here.
    ''' </summary>
    Public Sub SetWMTeeShapeDimensions(ByRef intShapeType As Short)

        ' Reused for every entry. First is set once at each group header and carries over to every
        ' following entry until the next header. Only Second_Renamed changes per entry, so an
        ' entry moved to another group needs First set again before it.
        Dim tDesignation As tBeamDesignation

        ' Any value other than 1 or 2 matches no Case. Both tables are then left exactly as a
        ' previous call set them, old bounds included, and no error is raised.
        Select Case intShapeType
            ' Entries 1 to 206 are grouped by First, falling from 18 to 2. Within a group,
            ' Second_Renamed is not sorted, so lookups must go by index or by both fields, never
            ' by position in a sorted order.
            Case 1

                ' ReDim without Preserve allocates a new zero-filled array, so nothing from an
                ' earlier call survives. The bounds are 0 to 5 and 0 to 206. Row 0 and column 0
                ' are never written and read as 0. A reference to the old array taken before this
                ' call keeps the old data. The second bound must equal the last index used below,
                ' so adding an entry means raising both ReDim bounds and shifting every later
                ' index in all six blocks.
                ReDim dblDimensionsTable(5, 206)
                ' Index 0 is left at its default, so entries run 1 to 206 to match the columns of
                ' dblDimensionsTable.
                ReDim tBeamDesignationArray(206)

                'WT 18
                tDesignation.First = 18
                ' WT 18 group, indices 1 to 16. Row 4 drops in a step at index 8.
                tDesignation.Second_Renamed = 179.5
                ' Entry 1 and column 1 of rows 1 to 5 form one record: 18.7, 1.12, 16.73 and 2.01
                ' in rows 2 to 5, and row 1 is derived from the 2.01. Moving this store to another
                ' index without moving all five columns would pair the designation with another
                ' entry's numbers.
                tBeamDesignationArray(1) = tDesignation
                ' First still holds 18 from the group header, so entry 2 differs from entry 1 only
                ' in Second_Renamed. Each store in a group depends on the header above it having
                ' run first.
                tDesignation.Second_Renamed = 164
                tBeamDesignationArray(2) = tDesignation
                tDesignation.Second_Renamed = 150
                tBeamDesignationArray(3) = tDesignation
                ' Entries 1 to 7 fall from 179.5 to 115 while row 4 stays between 16.47 and 16.73.
                ' Together they form one run, which ends at the restart at index 8.
                tDesignation.Second_Renamed = 140
                tBeamDesignationArray(4) = tDesignation
                tDesignation.Second_Renamed = 130
                tBeamDesignationArray(5) = tDesignation
                tDesignation.Second_Renamed = 122.5
                tBeamDesignationArray(6) = tDesignation
                tDesignation.Second_Renamed = 115
                tBeamDesignationArray(7) = tDesignation
                ' Second_Renamed restarts higher here, going from 115 at index 7 to 128 at index
                ' 8. This is the same index where row 4 falls from 16.47 to 12.215, so the order
                ' follows those steps, not weight. Sorting this group by Second_Renamed would pair
                ' designations with the wrong columns.
                tDesignation.Second_Renamed = 128
                tBeamDesignationArray(8) = tDesignation
                ' From index 9 the list falls again, from 116 to 67.5 at index 16, while row 4
                ' stays near 12 (12.215 down to 11.95). A new entry for this run goes between
                ' indices 8 and 16, and every later index in all six blocks then moves up by one.
                tDesignation.Second_Renamed = 116
                tBeamDesignationArray(9) = tDesignation
                tDesignation.Second_Renamed = 105
                tBeamDesignationArray(10) = tDesignation
                tDesignation.Second_Renamed = 97
                tBeamDesignationArray(11) = tDesignation
                tDesignation.Second_Renamed = 91
                tBeamDesignationArray(12) = tDesignation
                tDesignation.Second_Renamed = 85
                tBeamDesignationArray(13) = tDesignation
                tDesignation.Second_Renamed = 80
                tBeamDesignationArray(14) = tDesignation
                tDesignation.Second_Renamed = 75
                tBeamDesignationArray(15) = tDesignation
                tDesignation.Second_Renamed = 67.5
                ' Index 16 is the last WT 18 entry. Its row 2 value, 17.775, equals index 17, the
                ' first WT 16.5 entry, so row 2 alone cannot tell the two groups apart at this
                ' boundary.
                tBeamDesignationArray(16) = tDesignation

                'WT 16.5
                tDesignation.First = 16.5
                ' WT 16.5 group, indices 17 to 28. Row 4 steps down at index 24 (15.745 to 11.5)
                ' even though Second_Renamed keeps descending there, so a step is not always
                ' visible in this list.
                tDesignation.Second_Renamed = 177
                ' This is the first store after First changed to 16.5. If the header were placed
                ' below this line, entry 17 would keep First 18 from the group above, and no error
                ' would be raised.
                tBeamDesignationArray(17) = tDesignation
                tDesignation.Second_Renamed = 159
                tBeamDesignationArray(18) = tDesignation
                tDesignation.Second_Renamed = 145.5
                tBeamDesignationArray(19) = tDesignation
                tDesignation.Second_Renamed = 131.5
                tBeamDesignationArray(20) = tDesignation
                tDesignation.Second_Renamed = 120.5
                tBeamDesignationArray(21) = tDesignation
                tDesignation.Second_Renamed = 110.5
                tBeamDesignationArray(22) = tDesignation
                tDesignation.Second_Renamed = 100.5
                tBeamDesignationArray(23) = tDesignation
                ' At index 24 Second_Renamed keeps falling, from 100.5 to 84.5, but rows 2 and 5
                ' rise, from 16.84 to 16.91 and from 1.15 to 1.22. Row 3 goes on falling, from
                ' 0.715 to 0.67. The rows do not all change direction at a step.
                tDesignation.Second_Renamed = 84.5
                tBeamDesignationArray(24) = tDesignation
                tDesignation.Second_Renamed = 76
                tBeamDesignationArray(25) = tDesignation
                tDesignation.Second_Renamed = 70.5
                tBeamDesignationArray(26) = tDesignation
                tDesignation.Second_Renamed = 65
                tBeamDesignationArray(27) = tDesignation
                tDesignation.Second_Renamed = 59
                tBeamDesignationArray(28) = tDesignation

                'WT 15
                tDesignation.First = 15
                ' WT 15 group, indices 29 to 38. Row 4 steps down at index 33.
                tDesignation.Second_Renamed = 117.5
                ' WT 15 starts with row 4 at 15.055. Index 30 then rises to 15.105, so row 4 is
                ' not strictly decreasing within a run.
                tBeamDesignationArray(29) = tDesignation
                tDesignation.Second_Renamed = 105.5
                tBeamDesignationArray(30) = tDesignation
                tDesignation.Second_Renamed = 95.5
                tBeamDesignationArray(31) = tDesignation
                tDesignation.Second_Renamed = 86.5
                tBeamDesignationArray(32) = tDesignation
                ' Index 33, with Second_Renamed 74, is the first entry after the row 4 drop from
                ' 14.985 to 10.48. At the same index rows 2 and 5 rise, from 15.22 to 15.335 and
                ' from 1.065 to 1.18.
                tDesignation.Second_Renamed = 74
                tBeamDesignationArray(33) = tDesignation
                tDesignation.Second_Renamed = 66
                tBeamDesignationArray(34) = tDesignation
                tDesignation.Second_Renamed = 62
                tBeamDesignationArray(35) = tDesignation
                tDesignation.Second_Renamed = 58
                tBeamDesignationArray(36) = tDesignation
                tDesignation.Second_Renamed = 54
                tBeamDesignationArray(37) = tDesignation
                tDesignation.Second_Renamed = 49.5
                tBeamDesignationArray(38) = tDesignation

                'WT 13.5
                tDesignation.First = 13.5
                ' WT 13.5 group, indices 39 to 48. Row 4 steps down at index 44.
                tDesignation.Second_Renamed = 108.5
                ' Entries 39 to 43 fall from 108.5 to 73 with row 4 near 14. Entries 44 to 48 fall
                ' from 64.5 to 42 with row 4 near 10, so Second_Renamed does not restart at this
                ' group's step.
                tBeamDesignationArray(39) = tDesignation
                tDesignation.Second_Renamed = 97
                tBeamDesignationArray(40) = tDesignation
                tDesignation.Second_Renamed = 89
                tBeamDesignationArray(41) = tDesignation
                tDesignation.Second_Renamed = 80.5
                tBeamDesignationArray(42) = tDesignation
                tDesignation.Second_Renamed = 73
                tBeamDesignationArray(43) = tDesignation
                ' At index 44 rows 2, 3 and 5 all rise (13.69 to 13.815, 0.605 to 0.61, 0.975 to
                ' 1.1) while row 4 falls from 13.965 to 10.01.
                tDesignation.Second_Renamed = 64.5
                tBeamDesignationArray(44) = tDesignation
                tDesignation.Second_Renamed = 57
                tBeamDesignationArray(45) = tDesignation
                tDesignation.Second_Renamed = 51
                tBeamDesignationArray(46) = tDesignation
                tDesignation.Second_Renamed = 47
                tBeamDesignationArray(47) = tDesignation
                tDesignation.Second_Renamed = 42
                tBeamDesignationArray(48) = tDesignation

                'WT 12
                tDesignation.First = 12
                ' WT 12 group, indices 49 to 61. Row 4 steps down at indices 55 and 60.
                tDesignation.Second_Renamed = 88
                ' WT 12 holds three row 4 runs: indices 49 to 54 near 12.8, 55 to 59 near 9, and
                ' 60 to 61 near 7. Second_Renamed falls through all 13 entries, from 88 to 27.5,
                ' so the runs show only in the other rows.
                tBeamDesignationArray(49) = tDesignation
                tDesignation.Second_Renamed = 81
                tBeamDesignationArray(50) = tDesignation
                tDesignation.Second_Renamed = 73
                tBeamDesignationArray(51) = tDesignation
                tDesignation.Second_Renamed = 65.5
                tBeamDesignationArray(52) = tDesignation
                tDesignation.Second_Renamed = 58.5
                tBeamDesignationArray(53) = tDesignation
                tDesignation.Second_Renamed = 52
                tBeamDesignationArray(54) = tDesignation
                ' 51.5 at index 55 is just below 52 at index 54, yet the two sit in different row
                ' 4 runs, at 12.75 and 9.0. Entries that are close in Second_Renamed are not close
                ' in the other rows.
                tDesignation.Second_Renamed = 51.5
                tBeamDesignationArray(55) = tDesignation
                tDesignation.Second_Renamed = 47
                tBeamDesignationArray(56) = tDesignation
                tDesignation.Second_Renamed = 42
                tBeamDesignationArray(57) = tDesignation
                tDesignation.Second_Renamed = 38
                tBeamDesignationArray(58) = tDesignation
                tDesignation.Second_Renamed = 34
                tBeamDesignationArray(59) = tDesignation
                ' Index 60 (31) opens the third WT 12 run, with row 4 at 7.04. Row 2 rises here by
                ' only 0.005, from 11.865 to 11.87, so a step can be almost invisible in that row.
                tDesignation.Second_Renamed = 31
                tBeamDesignationArray(60) = tDesignation
                tDesignation.Second_Renamed = 27.5
                tBeamDesignationArray(61) = tDesignation

                'WT 10.5
                tDesignation.First = 10.5
                ' WT 10.5 group, indices 62 to 75. Row 4 steps down at indices 68 and 73.
                tDesignation.Second_Renamed = 83
                ' WT 10.5 splits into three row 4 runs like WT 12: indices 62 to 67 near 12.4, 68
                ' to 72 near 8.3, and 73 to 75 near 6.5. Second_Renamed falls from 83 to 22 over
                ' all 14 entries.
                tBeamDesignationArray(62) = tDesignation
                tDesignation.Second_Renamed = 73.5
                tBeamDesignationArray(63) = tDesignation
                tDesignation.Second_Renamed = 66
                tBeamDesignationArray(64) = tDesignation
                tDesignation.Second_Renamed = 61
                tBeamDesignationArray(65) = tDesignation
                tDesignation.Second_Renamed = 55.5
                tBeamDesignationArray(66) = tDesignation
                tDesignation.Second_Renamed = 50.5
                tBeamDesignationArray(67) = tDesignation
                ' Index 68 (46.5) starts the middle run. Its row 3 value, 0.58, is higher than 0.5
                ' at index 67, so row 3 is not sorted across runs either.
                tDesignation.Second_Renamed = 46.5
                tBeamDesignationArray(68) = tDesignation
                tDesignation.Second_Renamed = 41.5
                tBeamDesignationArray(69) = tDesignation
                tDesignation.Second_Renamed = 36.5
                tBeamDesignationArray(70) = tDesignation
                tDesignation.Second_Renamed = 34
                tBeamDesignationArray(71) = tDesignation
                tDesignation.Second_Renamed = 31
                tBeamDesignationArray(72) = tDesignation
                tDesignation.Second_Renamed = 28.5
                tBeamDesignationArray(73) = tDesignation
                tDesignation.Second_Renamed = 25
                tBeamDesignationArray(74) = tDesignation
                tDesignation.Second_Renamed = 22
                tBeamDesignationArray(75) = tDesignation

                'WT 9
                tDesignation.First = 9
                ' WT 9 group, indices 76 to 90. Row 4 steps down at indices 83 and 88.
                tDesignation.Second_Renamed = 71.5
                ' WT 9 has three runs as well: indices 76 to 82, 83 to 87, and 88 to 90.
                ' Second_Renamed keeps falling across both boundaries, from 38 to 35.5 and from 25
                ' to 23.
                tBeamDesignationArray(76) = tDesignation
                tDesignation.Second_Renamed = 65
                tBeamDesignationArray(77) = tDesignation
                tDesignation.Second_Renamed = 59.5
                tBeamDesignationArray(78) = tDesignation
                tDesignation.Second_Renamed = 53
                tBeamDesignationArray(79) = tDesignation
                tDesignation.Second_Renamed = 48.5
                tBeamDesignationArray(80) = tDesignation
                tDesignation.Second_Renamed = 43
                tBeamDesignationArray(81) = tDesignation
                tDesignation.Second_Renamed = 38
                tBeamDesignationArray(82) = tDesignation
                tDesignation.Second_Renamed = 35.5
                tBeamDesignationArray(83) = tDesignation
                tDesignation.Second_Renamed = 32.5
                tBeamDesignationArray(84) = tDesignation
                tDesignation.Second_Renamed = 30
                tBeamDesignationArray(85) = tDesignation
                tDesignation.Second_Renamed = 27.5
                tBeamDesignationArray(86) = tDesignation
                tDesignation.Second_Renamed = 25
                tBeamDesignationArray(87) = tDesignation
                tDesignation.Second_Renamed = 23
                tBeamDesignationArray(88) = tDesignation
                tDesignation.Second_Renamed = 20
                tBeamDesignationArray(89) = tDesignation
                tDesignation.Second_Renamed = 17.5
                tBeamDesignationArray(90) = tDesignation

                'WT 8
                tDesignation.First = 8
                ' WT 8 group, indices 91 to 101. Row 4 steps down at indices 95 and 100.
                tDesignation.Second_Renamed = 50
                ' WT 8 has runs at indices 91 to 94, 95 to 99 and 100 to 101, with row 4 near
                ' 10.3, 7.0 and 5.5. Its first value, 50, is below several WT 9 values, so a
                ' designation has to be matched on First and Second_Renamed together.
                tBeamDesignationArray(91) = tDesignation
                tDesignation.Second_Renamed = 44.5
                tBeamDesignationArray(92) = tDesignation
                tDesignation.Second_Renamed = 38.5
                tBeamDesignationArray(93) = tDesignation
                tDesignation.Second_Renamed = 33.5
                tBeamDesignationArray(94) = tDesignation
                tDesignation.Second_Renamed = 28.5
                tBeamDesignationArray(95) = tDesignation
                tDesignation.Second_Renamed = 25
                tBeamDesignationArray(96) = tDesignation
                tDesignation.Second_Renamed = 22.5
                tBeamDesignationArray(97) = tDesignation
                tDesignation.Second_Renamed = 20
                tBeamDesignationArray(98) = tDesignation
                tDesignation.Second_Renamed = 18
                tBeamDesignationArray(99) = tDesignation
                tDesignation.Second_Renamed = 15.5
                tBeamDesignationArray(100) = tDesignation
                tDesignation.Second_Renamed = 13
                tBeamDesignationArray(101) = tDesignation

                'WT 7
                tDesignation.First = 7
                ' WT 7 group, indices 102 to 137, the largest group with 36 entries. It starts at
                ' 365, the highest Second_Renamed in the table, so a smaller First does not mean
                ' smaller Second_Renamed values. Row 4 steps down at indices 121, 126, 130, 133
                ' and 136.
                tDesignation.Second_Renamed = 365
                ' Indices 102 to 120 are the longest single run in the table. Row 4 falls from
                ' 17.89 to 15.5 and Second_Renamed from 365 to 72.5. Rows 3 and 5 hold their
                ' largest values here: 3.07 and 4.91 at index 102.
                tBeamDesignationArray(102) = tDesignation
                tDesignation.Second_Renamed = 332.5
                tBeamDesignationArray(103) = tDesignation
                tDesignation.Second_Renamed = 302.5
                tBeamDesignationArray(104) = tDesignation
                tDesignation.Second_Renamed = 275
                tBeamDesignationArray(105) = tDesignation
                tDesignation.Second_Renamed = 250
                tBeamDesignationArray(106) = tDesignation
                tDesignation.Second_Renamed = 227.5
                tBeamDesignationArray(107) = tDesignation
                tDesignation.Second_Renamed = 213
                tBeamDesignationArray(108) = tDesignation
                tDesignation.Second_Renamed = 199
                tBeamDesignationArray(109) = tDesignation
                tDesignation.Second_Renamed = 185
                tBeamDesignationArray(110) = tDesignation
                tDesignation.Second_Renamed = 171
                tBeamDesignationArray(111) = tDesignation
                tDesignation.Second_Renamed = 155.5
                tBeamDesignationArray(112) = tDesignation
                tDesignation.Second_Renamed = 141.5
                tBeamDesignationArray(113) = tDesignation
                tDesignation.Second_Renamed = 128.5
                tBeamDesignationArray(114) = tDesignation
                tDesignation.Second_Renamed = 116.5
                tBeamDesignationArray(115) = tDesignation
                tDesignation.Second_Renamed = 105.5
                tBeamDesignationArray(116) = tDesignation
                tDesignation.Second_Renamed = 96.5
                tBeamDesignationArray(117) = tDesignation
                tDesignation.Second_Renamed = 88
                tBeamDesignationArray(118) = tDesignation
                tDesignation.Second_Renamed = 79.5
                tBeamDesignationArray(119) = tDesignation
                tDesignation.Second_Renamed = 72.5
                tBeamDesignationArray(120) = tDesignation
                ' Index 121 (66) opens the short run 121 to 125, with row 4 near 14.6. The drop
                ' from 15.5 to 14.725 is under 1, against about 4.4 at index 126, so the steps in
                ' row 4 differ widely in size.
                tDesignation.Second_Renamed = 66
                tBeamDesignationArray(121) = tDesignation
                tDesignation.Second_Renamed = 60
                tBeamDesignationArray(122) = tDesignation
                tDesignation.Second_Renamed = 54.5
                tBeamDesignationArray(123) = tDesignation
                tDesignation.Second_Renamed = 49.5
                tBeamDesignationArray(124) = tDesignation
                tDesignation.Second_Renamed = 45
                tBeamDesignationArray(125) = tDesignation
                ' Index 126 (41) opens the run 126 to 129, with row 4 near 10. Rows 2, 3 and 5 all
                ' rise here: 7.01 to 7.155, 0.44 to 0.51, and 0.71 to 0.855.
                tDesignation.Second_Renamed = 41
                tBeamDesignationArray(126) = tDesignation
                tDesignation.Second_Renamed = 37
                tBeamDesignationArray(127) = tDesignation
                tDesignation.Second_Renamed = 34
                tBeamDesignationArray(128) = tDesignation
                tDesignation.Second_Renamed = 30.5
                tBeamDesignationArray(129) = tDesignation
                tDesignation.Second_Renamed = 26.5
                ' Indices 130 to 132 form a run with row 4 near 8. After them come 133 to 135,
                ' near 6.75, and 136 to 137, near 5.0. At the start of each of these three runs,
                ' row 2 rises slightly from the entry before it.
                tBeamDesignationArray(130) = tDesignation
                tDesignation.Second_Renamed = 24
                tBeamDesignationArray(131) = tDesignation
                tDesignation.Second_Renamed = 21.5
                tBeamDesignationArray(132) = tDesignation
                tDesignation.Second_Renamed = 19
                tBeamDesignationArray(133) = tDesignation
                tDesignation.Second_Renamed = 17
                tBeamDesignationArray(134) = tDesignation
                tDesignation.Second_Renamed = 15
                tBeamDesignationArray(135) = tDesignation
                tDesignation.Second_Renamed = 13
                tBeamDesignationArray(136) = tDesignation
                tDesignation.Second_Renamed = 11
                tBeamDesignationArray(137) = tDesignation

                'WT 6
                tDesignation.First = 6
                ' WT 6 group, indices 138 to 166. Row 4 steps down at indices 155, 157, 160 and
                ' 163.
                tDesignation.Second_Renamed = 168
                ' WT 6 opens at 168. Its row 3 value, 1.775, and row 5 value, 2.955, are larger
                ' than any value in those rows outside the WT 7 group. Its first run is long, from
                ' index 138 to 154, with row 4 falling from 13.385 to 12.
                tBeamDesignationArray(138) = tDesignation
                tDesignation.Second_Renamed = 152.5
                tBeamDesignationArray(139) = tDesignation
                tDesignation.Second_Renamed = 139.5
                tBeamDesignationArray(140) = tDesignation
                tDesignation.Second_Renamed = 126
                tBeamDesignationArray(141) = tDesignation
                tDesignation.Second_Renamed = 115
                tBeamDesignationArray(142) = tDesignation
                tDesignation.Second_Renamed = 105
                tBeamDesignationArray(143) = tDesignation
                tDesignation.Second_Renamed = 95
                tBeamDesignationArray(144) = tDesignation
                tDesignation.Second_Renamed = 85
                tBeamDesignationArray(145) = tDesignation
                tDesignation.Second_Renamed = 76
                tBeamDesignationArray(146) = tDesignation
                tDesignation.Second_Renamed = 68
                tBeamDesignationArray(147) = tDesignation
                tDesignation.Second_Renamed = 60
                tBeamDesignationArray(148) = tDesignation
                tDesignation.Second_Renamed = 53
                tBeamDesignationArray(149) = tDesignation
                tDesignation.Second_Renamed = 48
                tBeamDesignationArray(150) = tDesignation
                tDesignation.Second_Renamed = 43.5
                tBeamDesignationArray(151) = tDesignation
                tDesignation.Second_Renamed = 39.5
                tBeamDesignationArray(152) = tDesignation
                tDesignation.Second_Renamed = 36
                tBeamDesignationArray(153) = tDesignation
                tDesignation.Second_Renamed = 32.5
                tBeamDesignationArray(154) = tDesignation
                ' Indices 155 and 157 have the same row 2 and row 5 values (6.095 and 0.64), and
                ' indices 156 and 158 share 6.03 and 0.575. Each pair also uses the same row 1
                ' constant, but rows 3 and 4 differ, so only the index tells the pair apart.
                tDesignation.Second_Renamed = 29
                tBeamDesignationArray(155) = tDesignation
                tDesignation.Second_Renamed = 26.5
                tBeamDesignationArray(156) = tDesignation
                tDesignation.Second_Renamed = 25
                tBeamDesignationArray(157) = tDesignation
                tDesignation.Second_Renamed = 22.5
                tBeamDesignationArray(158) = tDesignation
                tDesignation.Second_Renamed = 20
                tBeamDesignationArray(159) = tDesignation
                tDesignation.Second_Renamed = 17.5
                ' Index 160 (17.5) starts the run 160 to 162, with row 4 near 6.5. Row 2 rises
                ' here from 5.97 to 6.25, the largest rise inside the WT 6 group.
                tBeamDesignationArray(160) = tDesignation
                tDesignation.Second_Renamed = 15
                tBeamDesignationArray(161) = tDesignation
                tDesignation.Second_Renamed = 13
                tBeamDesignationArray(162) = tDesignation
                tDesignation.Second_Renamed = 11
                ' Index 163 (11) begins the last WT 6 run, 163 to 166. In this run row 4 falls
                ' from 4.03 to 3.97, and row 2 holds 5.995 at both 165 and 166.
                tBeamDesignationArray(163) = tDesignation
                tDesignation.Second_Renamed = 9.5
                tBeamDesignationArray(164) = tDesignation
                tDesignation.Second_Renamed = 8
                tBeamDesignationArray(165) = tDesignation
                tDesignation.Second_Renamed = 7
                tBeamDesignationArray(166) = tDesignation
                'WT 5
                tDesignation.First = 5
                ' WT 5 group, indices 167 to 184. Row 4 steps down at indices 175, 178 and 181.
                tDesignation.Second_Renamed = 56
                ' WT 5 opens with the run 167 to 174, where row 4 falls from 10.415 to 10 and
                ' Second_Renamed falls from 56 to 24.5.
                tBeamDesignationArray(167) = tDesignation
                tDesignation.Second_Renamed = 50
                tBeamDesignationArray(168) = tDesignation
                tDesignation.Second_Renamed = 44
                tBeamDesignationArray(169) = tDesignation
                tDesignation.Second_Renamed = 38.5
                tBeamDesignationArray(170) = tDesignation
                tDesignation.Second_Renamed = 34
                tBeamDesignationArray(171) = tDesignation
                tDesignation.Second_Renamed = 30
                tBeamDesignationArray(172) = tDesignation
                tDesignation.Second_Renamed = 27
                tBeamDesignationArray(173) = tDesignation
                tDesignation.Second_Renamed = 24.5
                tBeamDesignationArray(174) = tDesignation
                tDesignation.Second_Renamed = 22.5
                ' Index 175 (22.5) starts the run with row 4 near 8. Row 5 rises here from 0.56 to
                ' 0.62, and row 3 rises from 0.34 to 0.35.
                tBeamDesignationArray(175) = tDesignation
                tDesignation.Second_Renamed = 19.5
                tBeamDesignationArray(176) = tDesignation
                tDesignation.Second_Renamed = 16.5
                tBeamDesignationArray(177) = tDesignation
                ' Index 178 (15) starts the run with row 4 near 5.8. Row 2 rises from 4.865 to
                ' 5.235, the largest jump in row 2 inside WT 5.
                tDesignation.Second_Renamed = 15
                tBeamDesignationArray(178) = tDesignation
                tDesignation.Second_Renamed = 13
                tBeamDesignationArray(179) = tDesignation
                tDesignation.Second_Renamed = 11
                tBeamDesignationArray(180) = tDesignation
                ' Index 181 (9.5) starts the last WT 5 run, 181 to 184, where row 4 falls from
                ' 4.02 to 3.96. The group ends at index 184 with row 3 at 0.19, its lowest value
                ' in WT 5.
                tDesignation.Second_Renamed = 9.5
                tBeamDesignationArray(181) = tDesignation
                tDesignation.Second_Renamed = 8.5
                tBeamDesignationArray(182) = tDesignation
                tDesignation.Second_Renamed = 7.5
                tBeamDesignationArray(183) = tDesignation
                tDesignation.Second_Renamed = 6
                tBeamDesignationArray(184) = tDesignation

                'WT 4
                tDesignation.First = 4
                ' WT 4 group, indices 185 to 197. Row 4 steps down at indices 191, 193 and 195.
                tDesignation.Second_Renamed = 33.5
                ' WT 4 opens with six entries, 185 to 190, where row 4 falls only from 8.28 to
                ' 7.995. Row 3 falls faster over the same entries, from 0.57 to 0.285.
                tBeamDesignationArray(185) = tDesignation
                tDesignation.Second_Renamed = 29
                tBeamDesignationArray(186) = tDesignation
                tDesignation.Second_Renamed = 24
                tBeamDesignationArray(187) = tDesignation
                tDesignation.Second_Renamed = 20
                tBeamDesignationArray(188) = tDesignation
                tDesignation.Second_Renamed = 17.5
                tBeamDesignationArray(189) = tDesignation
                tDesignation.Second_Renamed = 15.5
                tBeamDesignationArray(190) = tDesignation
                tDesignation.Second_Renamed = 14
                ' Index 191 (14) has the same row 3 value, 0.285, as index 190, although row 4
                ' steps from 7.995 to 6.535. A step does not have to show in every row.
                tBeamDesignationArray(191) = tDesignation
                tDesignation.Second_Renamed = 12
                tBeamDesignationArray(192) = tDesignation
                ' Index 193 (10.5) starts a two-entry run with row 4 near 5.26. Index 195 (7.5)
                ' starts a three-entry run that ends the group, with row 4 from 4.015 down to
                ' 3.94.
                tDesignation.Second_Renamed = 10.5
                tBeamDesignationArray(193) = tDesignation
                tDesignation.Second_Renamed = 9
                tBeamDesignationArray(194) = tDesignation
                tDesignation.Second_Renamed = 7.5
                tBeamDesignationArray(195) = tDesignation
                tDesignation.Second_Renamed = 6.5
                tBeamDesignationArray(196) = tDesignation
                tDesignation.Second_Renamed = 5
                tBeamDesignationArray(197) = tDesignation
                'WT 3
                tDesignation.First = 3
                ' WT 3 group, indices 198 to 203.
                tDesignation.Second_Renamed = 12.5
                ' WT 3 opens with indices 198 to 200, where row 4 stays between 6.08 and 5.99.
                tBeamDesignationArray(198) = tDesignation
                tDesignation.Second_Renamed = 10
                tBeamDesignationArray(199) = tDesignation
                tDesignation.Second_Renamed = 7.5
                tBeamDesignationArray(200) = tDesignation
                ' Second_Renamed restarts higher, going from 7.5 at index 200 to 8 at index 201.
                ' Row 4 falls from 5.99 to 4.03 at the same index, as in the WT 18 group.
                tDesignation.Second_Renamed = 8
                tBeamDesignationArray(201) = tDesignation
                tDesignation.Second_Renamed = 6
                tBeamDesignationArray(202) = tDesignation
                ' Index 203 (4.5) closes WT 3 with row 4 at 3.94 and row 3 at 0.17. These are the
                ' same values as index 197, the last WT 4 entry.
                tDesignation.Second_Renamed = 4.5
                tBeamDesignationArray(203) = tDesignation
                'WT 2.5
                tDesignation.First = 2.5
                ' WT 2.5 group, indices 204 and 205.
                tDesignation.Second_Renamed = 9.5
                ' The WT 2.5 header above sets First before this store. Index 205 then changes
                ' only Second_Renamed, to 8, and row 4 for the pair is 5.03 and 5.0.
                tBeamDesignationArray(204) = tDesignation
                tDesignation.Second_Renamed = 8
                tBeamDesignationArray(205) = tDesignation
                'WT2
                tDesignation.First = 2
                ' WT 2 has a single entry at index 206.
                tDesignation.Second_Renamed = 6.5
                ' This is the last index, and it must equal the upper bound given to both ReDim
                ' calls above.
                tBeamDesignationArray(206) = tDesignation

                'AF=2
                dblDimensionsTable(2, 1) = 18.7
                ' Row 2 (AF), indices 1 to 206, in the same order as the designations. Each group
                ' here must hold exactly as many values as its designation group, or every later
                ' column shifts onto the wrong designation. A skipped assignment stays 0 from the
                ' ReDim and raises no error.
                dblDimensionsTable(2, 2) = 18.54
                ' Row 2 falls from 18.7 to 17.95 over indices 1 to 7, in step with Second_Renamed
                ' falling from 179.5 to 115.
                dblDimensionsTable(2, 3) = 18.37
                dblDimensionsTable(2, 4) = 18.26
                dblDimensionsTable(2, 5) = 18.13
                dblDimensionsTable(2, 6) = 18.04
                dblDimensionsTable(2, 7) = 17.95

                ' Index 8. The blank lines in these blocks split WT 18 at index 8 but not WT 16.5
                ' at index 24, so they do not reliably mark groups; go by the index.
                dblDimensionsTable(2, 8) = 18.71
                ' Indices 8 to 16 fall again, from 18.71 to 17.775. The falling stretches of row 2
                ' line up with the row 4 runs.
                dblDimensionsTable(2, 9) = 18.56
                dblDimensionsTable(2, 10) = 18.345
                dblDimensionsTable(2, 11) = 18.245
                dblDimensionsTable(2, 12) = 18.165
                dblDimensionsTable(2, 13) = 18.085
                dblDimensionsTable(2, 14) = 18.005
                dblDimensionsTable(2, 15) = 17.925
                dblDimensionsTable(2, 16) = 17.775

                ' Index 17 starts the WT 16.5 group.
                dblDimensionsTable(2, 17) = 17.775
                ' In WT 16.5, row 2 falls from 17.775 to 16.84 over indices 17 to 23, rises to
                ' 16.91 at index 24 where row 4 steps, then falls to 16.43.
                dblDimensionsTable(2, 18) = 17.58
                dblDimensionsTable(2, 19) = 17.42
                dblDimensionsTable(2, 20) = 17.265
                dblDimensionsTable(2, 21) = 17.09
                dblDimensionsTable(2, 22) = 16.965
                dblDimensionsTable(2, 23) = 16.84
                ' Index 24 is the only rise in row 2 inside WT 16.5, which makes it the one
                ' visible marker of the step in this block.
                dblDimensionsTable(2, 24) = 16.91
                dblDimensionsTable(2, 25) = 16.745
                dblDimensionsTable(2, 26) = 16.65
                dblDimensionsTable(2, 27) = 16.545
                dblDimensionsTable(2, 28) = 16.43

                ' Index 29 starts the WT 15 group.
                dblDimensionsTable(2, 29) = 15.65
                dblDimensionsTable(2, 30) = 15.47
                dblDimensionsTable(2, 31) = 15.34
                dblDimensionsTable(2, 32) = 15.22
                ' Index 33 rises from 15.22 to 15.335, matching the row 4 step inside WT 15.
                ' Before it, the group's first value, 15.65, is about 0.78 below the 16.43 that
                ' ends WT 16.5.
                dblDimensionsTable(2, 33) = 15.335
                dblDimensionsTable(2, 34) = 15.155
                dblDimensionsTable(2, 35) = 15.085
                dblDimensionsTable(2, 36) = 15.005
                dblDimensionsTable(2, 37) = 14.915
                dblDimensionsTable(2, 38) = 14.825

                ' Index 39 starts the WT 13.5 group.
                dblDimensionsTable(2, 39) = 14.215
                dblDimensionsTable(2, 40) = 14.005
                dblDimensionsTable(2, 41) = 13.905
                dblDimensionsTable(2, 42) = 13.795
                dblDimensionsTable(2, 43) = 13.69
                ' Index 44 rises from 13.69 to 13.815, the same index as the row 4 step in WT
                ' 13.5.
                dblDimensionsTable(2, 44) = 13.815
                dblDimensionsTable(2, 45) = 13.645
                dblDimensionsTable(2, 46) = 13.545
                dblDimensionsTable(2, 47) = 13.46
                dblDimensionsTable(2, 48) = 13.355

                ' Index 49 starts the WT 12 group.
                dblDimensionsTable(2, 49) = 12.625
                dblDimensionsTable(2, 50) = 12.5
                dblDimensionsTable(2, 51) = 12.37
                dblDimensionsTable(2, 52) = 12.24
                dblDimensionsTable(2, 53) = 12.13
                dblDimensionsTable(2, 54) = 12.03
                ' Index 55 rises from 12.03 to 12.26 at the first WT 12 step. The second step, at
                ' index 60, shows only a 0.005 rise.
                dblDimensionsTable(2, 55) = 12.26
                dblDimensionsTable(2, 56) = 12.155
                dblDimensionsTable(2, 57) = 12.05
                dblDimensionsTable(2, 58) = 11.96
                dblDimensionsTable(2, 59) = 11.865
                ' Index 60 is 11.87 against 11.865 at index 59. A rounding change to either value
                ' could hide this boundary in row 2.
                dblDimensionsTable(2, 60) = 11.87
                dblDimensionsTable(2, 61) = 11.785

                ' Index 62 starts the WT 10.5 group.
                dblDimensionsTable(2, 62) = 11.24
                dblDimensionsTable(2, 63) = 11.03
                dblDimensionsTable(2, 64) = 10.915
                dblDimensionsTable(2, 65) = 10.84
                dblDimensionsTable(2, 66) = 10.755
                dblDimensionsTable(2, 67) = 10.68
                ' Index 68 rises from 10.68 to 10.81. The second WT 10.5 step, at index 73, rises
                ' from 10.495 to 10.53.
                dblDimensionsTable(2, 68) = 10.81
                dblDimensionsTable(2, 69) = 10.715
                dblDimensionsTable(2, 70) = 10.62
                dblDimensionsTable(2, 71) = 10.565
                dblDimensionsTable(2, 72) = 10.495
                dblDimensionsTable(2, 73) = 10.53
                dblDimensionsTable(2, 74) = 10.415
                dblDimensionsTable(2, 75) = 10.33

                ' Index 76 starts the WT 9 group.
                dblDimensionsTable(2, 76) = 9.745
                dblDimensionsTable(2, 77) = 9.625
                dblDimensionsTable(2, 78) = 9.485
                dblDimensionsTable(2, 79) = 9.365
                dblDimensionsTable(2, 80) = 9.295
                dblDimensionsTable(2, 81) = 9.195
                dblDimensionsTable(2, 82) = 9.105
                ' Index 83 rises from 9.105 to 9.235. The second WT 9 step, at index 88, rises
                ' from 8.995 to 9.03.
                dblDimensionsTable(2, 83) = 9.235
                dblDimensionsTable(2, 84) = 9.175
                dblDimensionsTable(2, 85) = 9.12
                dblDimensionsTable(2, 86) = 9.055
                dblDimensionsTable(2, 87) = 8.995
                dblDimensionsTable(2, 88) = 9.03
                dblDimensionsTable(2, 89) = 8.95
                dblDimensionsTable(2, 90) = 8.85

                ' Index 91 starts the WT 8 group.
                dblDimensionsTable(2, 91) = 8.485
                dblDimensionsTable(2, 92) = 8.375
                dblDimensionsTable(2, 93) = 8.26
                dblDimensionsTable(2, 94) = 8.165
                ' Index 95 rises from 8.165 to 8.215. The second WT 8 step, at index 100, rises
                ' from 7.93 to 7.94.
                dblDimensionsTable(2, 95) = 8.215
                dblDimensionsTable(2, 96) = 8.13
                dblDimensionsTable(2, 97) = 8.065
                dblDimensionsTable(2, 98) = 8.005
                dblDimensionsTable(2, 99) = 7.93
                dblDimensionsTable(2, 100) = 7.94
                dblDimensionsTable(2, 101) = 7.845

                ' Index 102 starts the WT 7 group, which runs to index 137 without a blank line.
                dblDimensionsTable(2, 102) = 11.21
                ' WT 7 row 2 starts at 11.21, more than 3 above 7.845 at index 101, and falls
                ' steadily to 7.01 at index 125.
                dblDimensionsTable(2, 103) = 10.82
                dblDimensionsTable(2, 104) = 10.46
                dblDimensionsTable(2, 105) = 10.12
                dblDimensionsTable(2, 106) = 9.8
                dblDimensionsTable(2, 107) = 9.51
                dblDimensionsTable(2, 108) = 9.335
                dblDimensionsTable(2, 109) = 9.145
                dblDimensionsTable(2, 110) = 8.96
                dblDimensionsTable(2, 111) = 8.77
                dblDimensionsTable(2, 112) = 8.56
                dblDimensionsTable(2, 113) = 8.37
                dblDimensionsTable(2, 114) = 8.19
                dblDimensionsTable(2, 115) = 8.02
                dblDimensionsTable(2, 116) = 7.86
                dblDimensionsTable(2, 117) = 7.74
                dblDimensionsTable(2, 118) = 7.61
                dblDimensionsTable(2, 119) = 7.49
                dblDimensionsTable(2, 120) = 7.39
                ' Row 2 falls from 7.39 to 7.33 at index 121 even though row 4 steps there. Rows 3
                ' and 5 also fall at this index, so only row 4 marks this boundary.
                dblDimensionsTable(2, 121) = 7.33
                dblDimensionsTable(2, 122) = 7.24
                dblDimensionsTable(2, 123) = 7.16
                dblDimensionsTable(2, 124) = 7.08
                dblDimensionsTable(2, 125) = 7.01
                dblDimensionsTable(2, 126) = 7.155
                dblDimensionsTable(2, 127) = 7.085
                dblDimensionsTable(2, 128) = 7.02
                dblDimensionsTable(2, 129) = 6.945
                dblDimensionsTable(2, 130) = 6.96
                dblDimensionsTable(2, 131) = 6.895
                dblDimensionsTable(2, 132) = 6.83
                ' Index 133 rises from 6.83 to 7.05, the largest rise in row 2 inside WT 7 after
                ' the group's first run.
                dblDimensionsTable(2, 133) = 7.05
                dblDimensionsTable(2, 134) = 6.99
                dblDimensionsTable(2, 135) = 6.92
                dblDimensionsTable(2, 136) = 6.995
                dblDimensionsTable(2, 137) = 6.87

                ' Index 138 starts the WT 6 group, which runs to index 166.
                dblDimensionsTable(2, 138) = 8.41
                dblDimensionsTable(2, 139) = 8.16
                dblDimensionsTable(2, 140) = 7.925
                dblDimensionsTable(2, 141) = 7.705
                dblDimensionsTable(2, 142) = 7.525
                dblDimensionsTable(2, 143) = 7.355
                dblDimensionsTable(2, 144) = 7.19
                dblDimensionsTable(2, 145) = 7.015
                dblDimensionsTable(2, 146) = 6.855
                dblDimensionsTable(2, 147) = 6.705
                dblDimensionsTable(2, 148) = 6.56
                dblDimensionsTable(2, 149) = 6.445
                dblDimensionsTable(2, 150) = 6.355
                dblDimensionsTable(2, 151) = 6.265
                dblDimensionsTable(2, 152) = 6.19
                dblDimensionsTable(2, 153) = 6.125
                dblDimensionsTable(2, 154) = 6.06
                dblDimensionsTable(2, 155) = 6.095
                dblDimensionsTable(2, 156) = 6.03
                dblDimensionsTable(2, 157) = 6.095
                dblDimensionsTable(2, 158) = 6.03
                dblDimensionsTable(2, 159) = 5.97
                ' Index 160 rises from 5.97 to 6.25. The values around it, 6.095 and 6.03 at 155
                ' to 158, repeat in pairs.
                dblDimensionsTable(2, 160) = 6.25
                dblDimensionsTable(2, 161) = 6.17
                dblDimensionsTable(2, 162) = 6.11
                dblDimensionsTable(2, 163) = 6.155
                dblDimensionsTable(2, 164) = 6.08
                dblDimensionsTable(2, 165) = 5.995
                ' Indices 165 and 166 both hold 5.995, so neighbouring columns can carry the same
                ' value in this row.
                dblDimensionsTable(2, 166) = 5.995

                ' Index 167 starts the WT 5 group.
                dblDimensionsTable(2, 167) = 5.68
                dblDimensionsTable(2, 168) = 5.55
                dblDimensionsTable(2, 169) = 5.42
                dblDimensionsTable(2, 170) = 5.3
                dblDimensionsTable(2, 171) = 5.2
                dblDimensionsTable(2, 172) = 5.11
                dblDimensionsTable(2, 173) = 5.045
                dblDimensionsTable(2, 174) = 4.99
                dblDimensionsTable(2, 175) = 5.05
                dblDimensionsTable(2, 176) = 4.96
                dblDimensionsTable(2, 177) = 4.865
                ' Index 178 rises from 4.865 to 5.235 at the WT 5 step. The group then falls to
                ' 4.935 at index 184, apart from a small rise at 181.
                dblDimensionsTable(2, 178) = 5.235
                dblDimensionsTable(2, 179) = 5.165
                dblDimensionsTable(2, 180) = 5.085
                dblDimensionsTable(2, 181) = 5.12
                dblDimensionsTable(2, 182) = 5.055
                dblDimensionsTable(2, 183) = 4.995
                dblDimensionsTable(2, 184) = 4.935

                ' Index 185 starts the WT 4 group.
                dblDimensionsTable(2, 185) = 4.5
                dblDimensionsTable(2, 186) = 4.375
                dblDimensionsTable(2, 187) = 4.25
                dblDimensionsTable(2, 188) = 4.125
                dblDimensionsTable(2, 189) = 4.06
                dblDimensionsTable(2, 190) = 4.0
                ' Index 191 rises from 4.0 to 4.03. The next WT 4 step, at 193, rises from 3.965
                ' to 4.14.
                dblDimensionsTable(2, 191) = 4.03
                dblDimensionsTable(2, 192) = 3.965
                dblDimensionsTable(2, 193) = 4.14
                dblDimensionsTable(2, 194) = 4.07
                dblDimensionsTable(2, 195) = 4.055
                dblDimensionsTable(2, 196) = 3.995
                dblDimensionsTable(2, 197) = 3.945

                ' Index 198 starts the WT 3 group.
                dblDimensionsTable(2, 198) = 3.19
                dblDimensionsTable(2, 199) = 3.1
                dblDimensionsTable(2, 200) = 2.995
                ' Index 201 rises from 2.995 to 3.14, at the same index where row 4 falls from
                ' 5.99 to 4.03.
                dblDimensionsTable(2, 201) = 3.14
                dblDimensionsTable(2, 202) = 3.015
                dblDimensionsTable(2, 203) = 2.95

                ' Index 204 starts the WT 2.5 group.
                dblDimensionsTable(2, 204) = 2.575
                ' WT 2.5 falls from 2.575 to 2.505, and the single WT 2 entry after it is 2.08.
                dblDimensionsTable(2, 205) = 2.505

                ' Index 206 is the single WT 2 entry.
                dblDimensionsTable(2, 206) = 2.08

                'AW=3
                dblDimensionsTable(3, 1) = 1.12
                ' Row 3 (AW) uses the same 1 to 206 order and the same group boundaries as row 2.
                dblDimensionsTable(3, 2) = 1.02
                ' Row 3 falls from 1.12 to 0.76 over indices 1 to 7, then jumps to 0.96 at index
                ' 8. Rows 2, 4 and 5 also change direction at that index.
                dblDimensionsTable(3, 3) = 0.945
                dblDimensionsTable(3, 4) = 0.885
                dblDimensionsTable(3, 5) = 0.84
                dblDimensionsTable(3, 6) = 0.8
                dblDimensionsTable(3, 7) = 0.76

                dblDimensionsTable(3, 8) = 0.96
                dblDimensionsTable(3, 9) = 0.87
                dblDimensionsTable(3, 10) = 0.83
                dblDimensionsTable(3, 11) = 0.765
                dblDimensionsTable(3, 12) = 0.725
                dblDimensionsTable(3, 13) = 0.68
                dblDimensionsTable(3, 14) = 0.65
                dblDimensionsTable(3, 15) = 0.625
                dblDimensionsTable(3, 16) = 0.6

                ' Index 17 starts WT 16.5 at 1.16. This is higher than any row 3 value in WT 18
                ' and higher than any value outside the WT 7 and WT 6 groups.
                dblDimensionsTable(3, 17) = 1.16
                dblDimensionsTable(3, 18) = 1.04
                dblDimensionsTable(3, 19) = 0.96
                dblDimensionsTable(3, 20) = 0.87
                dblDimensionsTable(3, 21) = 0.83
                dblDimensionsTable(3, 22) = 0.775
                dblDimensionsTable(3, 23) = 0.715
                ' At index 24 row 3 keeps falling, from 0.715 to 0.67, even though rows 2 and 5
                ' rise there.
                dblDimensionsTable(3, 24) = 0.67
                dblDimensionsTable(3, 25) = 0.635
                dblDimensionsTable(3, 26) = 0.605
                dblDimensionsTable(3, 27) = 0.58
                dblDimensionsTable(3, 28) = 0.55

                dblDimensionsTable(3, 29) = 0.83
                dblDimensionsTable(3, 30) = 0.775
                dblDimensionsTable(3, 31) = 0.71
                dblDimensionsTable(3, 32) = 0.655
                ' At index 33 row 3 dips from 0.655 to 0.65, while rows 2 and 5 rise at the same
                ' index.
                dblDimensionsTable(3, 33) = 0.65
                dblDimensionsTable(3, 34) = 0.615
                dblDimensionsTable(3, 35) = 0.585
                dblDimensionsTable(3, 36) = 0.565
                dblDimensionsTable(3, 37) = 0.545
                dblDimensionsTable(3, 38) = 0.52

                dblDimensionsTable(3, 39) = 0.83
                dblDimensionsTable(3, 40) = 0.75
                dblDimensionsTable(3, 41) = 0.725
                dblDimensionsTable(3, 42) = 0.66
                dblDimensionsTable(3, 43) = 0.605
                ' At index 44 row 3 rises slightly, from 0.605 to 0.61, together with rows 2 and
                ' 5.
                dblDimensionsTable(3, 44) = 0.61
                dblDimensionsTable(3, 45) = 0.57
                dblDimensionsTable(3, 46) = 0.515
                dblDimensionsTable(3, 47) = 0.49
                dblDimensionsTable(3, 48) = 0.46

                dblDimensionsTable(3, 49) = 0.75
                dblDimensionsTable(3, 50) = 0.705
                dblDimensionsTable(3, 51) = 0.65
                dblDimensionsTable(3, 52) = 0.605
                dblDimensionsTable(3, 53) = 0.55
                dblDimensionsTable(3, 54) = 0.5
                ' Index 55 rises from 0.5 to 0.55, and index 60 later rises from 0.415 to 0.43.
                ' Both are WT 12 step indices.
                dblDimensionsTable(3, 55) = 0.55
                dblDimensionsTable(3, 56) = 0.515
                dblDimensionsTable(3, 57) = 0.47
                dblDimensionsTable(3, 58) = 0.44
                dblDimensionsTable(3, 59) = 0.415
                dblDimensionsTable(3, 60) = 0.43
                dblDimensionsTable(3, 61) = 0.395

                dblDimensionsTable(3, 62) = 0.75
                dblDimensionsTable(3, 63) = 0.72
                dblDimensionsTable(3, 64) = 0.65
                dblDimensionsTable(3, 65) = 0.6
                dblDimensionsTable(3, 66) = 0.55
                dblDimensionsTable(3, 67) = 0.5
                dblDimensionsTable(3, 68) = 0.58
                dblDimensionsTable(3, 69) = 0.515
                dblDimensionsTable(3, 70) = 0.455
                dblDimensionsTable(3, 71) = 0.43
                dblDimensionsTable(3, 72) = 0.4
                ' Index 73 rises from 0.4 to 0.405, a change small enough that this step is hard
                ' to see in row 3.
                dblDimensionsTable(3, 73) = 0.405
                dblDimensionsTable(3, 74) = 0.38
                dblDimensionsTable(3, 75) = 0.35

                dblDimensionsTable(3, 76) = 0.73
                dblDimensionsTable(3, 77) = 0.67
                dblDimensionsTable(3, 78) = 0.655
                dblDimensionsTable(3, 79) = 0.59
                dblDimensionsTable(3, 80) = 0.535
                dblDimensionsTable(3, 81) = 0.48
                dblDimensionsTable(3, 82) = 0.425
                ' Index 83 rises from 0.425 to 0.495. The second WT 9 step, at 88, rises only from
                ' 0.355 to 0.36.
                dblDimensionsTable(3, 83) = 0.495
                dblDimensionsTable(3, 84) = 0.45
                dblDimensionsTable(3, 85) = 0.415
                dblDimensionsTable(3, 86) = 0.39
                dblDimensionsTable(3, 87) = 0.355
                dblDimensionsTable(3, 88) = 0.36
                dblDimensionsTable(3, 89) = 0.315
                dblDimensionsTable(3, 90) = 0.3

                dblDimensionsTable(3, 91) = 0.585
                dblDimensionsTable(3, 92) = 0.525
                dblDimensionsTable(3, 93) = 0.455
                dblDimensionsTable(3, 94) = 0.395
                ' Index 95 rises from 0.395 to 0.43 at the first WT 8 step.
                dblDimensionsTable(3, 95) = 0.43
                dblDimensionsTable(3, 96) = 0.38
                dblDimensionsTable(3, 97) = 0.345
                dblDimensionsTable(3, 98) = 0.305
                dblDimensionsTable(3, 99) = 0.295
                dblDimensionsTable(3, 100) = 0.275
                dblDimensionsTable(3, 101) = 0.25

                ' Index 102 is 3.07, the largest value in row 3. Over the first WT 7 run it falls
                ' to 0.68 at index 120.
                dblDimensionsTable(3, 102) = 3.07
                dblDimensionsTable(3, 103) = 2.83
                dblDimensionsTable(3, 104) = 2.595
                dblDimensionsTable(3, 105) = 2.38
                dblDimensionsTable(3, 106) = 2.19
                dblDimensionsTable(3, 107) = 2.015
                dblDimensionsTable(3, 108) = 1.875
                dblDimensionsTable(3, 109) = 1.77
                dblDimensionsTable(3, 110) = 1.655
                dblDimensionsTable(3, 111) = 1.54
                dblDimensionsTable(3, 112) = 1.41
                dblDimensionsTable(3, 113) = 1.29
                dblDimensionsTable(3, 114) = 1.175
                dblDimensionsTable(3, 115) = 1.07
                dblDimensionsTable(3, 116) = 0.98
                dblDimensionsTable(3, 117) = 0.89
                dblDimensionsTable(3, 118) = 0.83
                dblDimensionsTable(3, 119) = 0.745
                dblDimensionsTable(3, 120) = 0.68
                dblDimensionsTable(3, 121) = 0.645
                dblDimensionsTable(3, 122) = 0.59
                dblDimensionsTable(3, 123) = 0.525
                dblDimensionsTable(3, 124) = 0.485
                dblDimensionsTable(3, 125) = 0.44
                ' Index 126 rises from 0.44 to 0.51 at the largest row 4 step inside WT 7.
                dblDimensionsTable(3, 126) = 0.51
                dblDimensionsTable(3, 127) = 0.45
                dblDimensionsTable(3, 128) = 0.415
                dblDimensionsTable(3, 129) = 0.375
                ' Index 130 falls from 0.375 to 0.37 although row 4 steps there. Index 133 then
                ' rises from 0.305 to 0.31.
                dblDimensionsTable(3, 130) = 0.37
                dblDimensionsTable(3, 131) = 0.34
                dblDimensionsTable(3, 132) = 0.305
                dblDimensionsTable(3, 133) = 0.31
                dblDimensionsTable(3, 134) = 0.285
                dblDimensionsTable(3, 135) = 0.27
                dblDimensionsTable(3, 136) = 0.255
                dblDimensionsTable(3, 137) = 0.23

                dblDimensionsTable(3, 138) = 1.775
                dblDimensionsTable(3, 139) = 1.625
                dblDimensionsTable(3, 140) = 1.53
                dblDimensionsTable(3, 141) = 1.395
                dblDimensionsTable(3, 142) = 1.285
                dblDimensionsTable(3, 143) = 1.18
                dblDimensionsTable(3, 144) = 1.06
                dblDimensionsTable(3, 145) = 0.96
                dblDimensionsTable(3, 146) = 0.87
                dblDimensionsTable(3, 147) = 0.79
                dblDimensionsTable(3, 148) = 0.71
                dblDimensionsTable(3, 149) = 0.61
                dblDimensionsTable(3, 150) = 0.55
                dblDimensionsTable(3, 151) = 0.515
                dblDimensionsTable(3, 152) = 0.47
                dblDimensionsTable(3, 153) = 0.43
                dblDimensionsTable(3, 154) = 0.39
                dblDimensionsTable(3, 155) = 0.36
                dblDimensionsTable(3, 156) = 0.345
                ' Index 157 rises from 0.345 to 0.37. This is what separates it from index 155
                ' (0.36), which has the same row 2 and row 5 values.
                dblDimensionsTable(3, 157) = 0.37
                dblDimensionsTable(3, 158) = 0.335
                dblDimensionsTable(3, 159) = 0.295
                dblDimensionsTable(3, 160) = 0.3
                dblDimensionsTable(3, 161) = 0.26
                dblDimensionsTable(3, 162) = 0.23
                dblDimensionsTable(3, 163) = 0.26
                dblDimensionsTable(3, 164) = 0.235
                dblDimensionsTable(3, 165) = 0.22
                dblDimensionsTable(3, 166) = 0.2

                dblDimensionsTable(3, 167) = 0.755
                dblDimensionsTable(3, 168) = 0.68
                dblDimensionsTable(3, 169) = 0.605
                dblDimensionsTable(3, 170) = 0.53
                dblDimensionsTable(3, 171) = 0.47
                dblDimensionsTable(3, 172) = 0.42
                dblDimensionsTable(3, 173) = 0.37
                dblDimensionsTable(3, 174) = 0.34
                dblDimensionsTable(3, 175) = 0.35
                dblDimensionsTable(3, 176) = 0.315
                dblDimensionsTable(3, 177) = 0.29
                dblDimensionsTable(3, 178) = 0.3
                dblDimensionsTable(3, 179) = 0.26
                dblDimensionsTable(3, 180) = 0.24
                ' Index 181 rises from 0.24 to 0.25 at the last WT 5 step.
                dblDimensionsTable(3, 181) = 0.25
                dblDimensionsTable(3, 182) = 0.24
                dblDimensionsTable(3, 183) = 0.23
                dblDimensionsTable(3, 184) = 0.19

                dblDimensionsTable(3, 185) = 0.57
                dblDimensionsTable(3, 186) = 0.51
                dblDimensionsTable(3, 187) = 0.4
                dblDimensionsTable(3, 188) = 0.36
                dblDimensionsTable(3, 189) = 0.31
                dblDimensionsTable(3, 190) = 0.285
                dblDimensionsTable(3, 191) = 0.285
                dblDimensionsTable(3, 192) = 0.245
                ' Index 193 rises from 0.245 to 0.25. At index 195 row 3 rises again, from 0.23 to
                ' 0.245.
                dblDimensionsTable(3, 193) = 0.25
                dblDimensionsTable(3, 194) = 0.23
                dblDimensionsTable(3, 195) = 0.245
                dblDimensionsTable(3, 196) = 0.23
                dblDimensionsTable(3, 197) = 0.17

                dblDimensionsTable(3, 198) = 0.32
                dblDimensionsTable(3, 199) = 0.26
                dblDimensionsTable(3, 200) = 0.23
                ' Indices 201 and 202 repeat the values of 199 and 200 (0.26 and 0.23), so a run
                ' of equal values can occur on both sides of a step.
                dblDimensionsTable(3, 201) = 0.26
                dblDimensionsTable(3, 202) = 0.23
                dblDimensionsTable(3, 203) = 0.17

                dblDimensionsTable(3, 204) = 0.27
                dblDimensionsTable(3, 205) = 0.24

                ' The single WT 2 entry is 0.28, above both WT 2.5 values, 0.27 and 0.24.
                dblDimensionsTable(3, 206) = 0.28

                'D=4
                dblDimensionsTable(4, 1) = 16.73
                ' Row 4 (D) uses the same order. Within a group its values fall in steps, such as
                ' 16.47 at index 7 to 12.215 at index 8. Those steps are where the designation
                ' list restarts or changes sub-series, so entries must not be moved across a step.
                dblDimensionsTable(4, 2) = 16.63
                ' Index 3 holds 16.655, above 16.63 at index 2, so row 4 is not strictly
                ' decreasing even within one run.
                dblDimensionsTable(4, 3) = 16.655
                dblDimensionsTable(4, 4) = 16.595
                dblDimensionsTable(4, 5) = 16.55
                dblDimensionsTable(4, 6) = 16.51
                dblDimensionsTable(4, 7) = 16.47

                ' Index 8 is the first entry after the step in the WT 18 group.
                dblDimensionsTable(4, 8) = 12.215
                dblDimensionsTable(4, 9) = 12.12
                ' Index 10 holds 12.18, above 12.12 at index 9. Small rises like this occur inside
                ' runs, apart from the large drops at steps.
                dblDimensionsTable(4, 10) = 12.18
                dblDimensionsTable(4, 11) = 12.115
                dblDimensionsTable(4, 12) = 12.075
                dblDimensionsTable(4, 13) = 12.03
                dblDimensionsTable(4, 14) = 12
                dblDimensionsTable(4, 15) = 11.975
                dblDimensionsTable(4, 16) = 11.95

                dblDimensionsTable(4, 17) = 16.1
                dblDimensionsTable(4, 18) = 15.985
                dblDimensionsTable(4, 19) = 15.905
                dblDimensionsTable(4, 20) = 15.805
                ' Index 21 holds 15.86, above 15.805 at index 20, within the first WT 16.5 run.
                dblDimensionsTable(4, 21) = 15.86
                dblDimensionsTable(4, 22) = 15.805
                dblDimensionsTable(4, 23) = 15.745
                ' Index 24 is a step in the WT 16.5 group, from 15.745 at index 23.
                dblDimensionsTable(4, 24) = 11.5
                ' Index 25 holds 11.565, above 11.5 at index 24, right after the step.
                dblDimensionsTable(4, 25) = 11.565
                dblDimensionsTable(4, 26) = 11.535
                dblDimensionsTable(4, 27) = 11.51
                dblDimensionsTable(4, 28) = 11.48

                dblDimensionsTable(4, 29) = 15.055
                dblDimensionsTable(4, 30) = 15.105
                dblDimensionsTable(4, 31) = 15.04
                dblDimensionsTable(4, 32) = 14.985
                ' Index 33 drops by about 4.5 from index 32. Indices 34 to 38 then stay between
                ' 10.545 and 10.45.
                dblDimensionsTable(4, 33) = 10.48
                dblDimensionsTable(4, 34) = 10.545
                dblDimensionsTable(4, 35) = 10.515
                dblDimensionsTable(4, 36) = 10.495
                dblDimensionsTable(4, 37) = 10.475
                dblDimensionsTable(4, 38) = 10.45

                dblDimensionsTable(4, 39) = 14.115
                dblDimensionsTable(4, 40) = 14.035
                dblDimensionsTable(4, 41) = 14.085
                dblDimensionsTable(4, 42) = 14.02
                dblDimensionsTable(4, 43) = 13.965
                dblDimensionsTable(4, 44) = 10.01
                dblDimensionsTable(4, 45) = 10.07
                dblDimensionsTable(4, 46) = 10.015
                dblDimensionsTable(4, 47) = 9.99
                dblDimensionsTable(4, 48) = 9.96

                dblDimensionsTable(4, 49) = 12.89
                ' Index 50 holds 12.955, above 12.89 at index 49. Index 56 likewise rises to 9.065
                ' just after the step to 9.0.
                dblDimensionsTable(4, 50) = 12.955
                dblDimensionsTable(4, 51) = 12.9
                dblDimensionsTable(4, 52) = 12.855
                dblDimensionsTable(4, 53) = 12.8
                dblDimensionsTable(4, 54) = 12.75
                dblDimensionsTable(4, 55) = 9.0
                ' Index 56 is above index 55. Starting a run with a slightly lower value than the
                ' next entry is a common pattern in this row.
                dblDimensionsTable(4, 56) = 9.065
                dblDimensionsTable(4, 57) = 9.02
                dblDimensionsTable(4, 58) = 8.99
                dblDimensionsTable(4, 59) = 8.965
                dblDimensionsTable(4, 60) = 7.04
                dblDimensionsTable(4, 61) = 7.005

                dblDimensionsTable(4, 62) = 12.42
                dblDimensionsTable(4, 63) = 12.51
                dblDimensionsTable(4, 64) = 12.44
                dblDimensionsTable(4, 65) = 12.39
                dblDimensionsTable(4, 66) = 12.34
                dblDimensionsTable(4, 67) = 12.29
                dblDimensionsTable(4, 68) = 8.42
                dblDimensionsTable(4, 69) = 8.355
                dblDimensionsTable(4, 70) = 8.295
                dblDimensionsTable(4, 71) = 8.27
                dblDimensionsTable(4, 72) = 8.24
                dblDimensionsTable(4, 73) = 6.555
                dblDimensionsTable(4, 74) = 6.53
                dblDimensionsTable(4, 75) = 6.5

                dblDimensionsTable(4, 76) = 11.22
                dblDimensionsTable(4, 77) = 11.16
                dblDimensionsTable(4, 78) = 11.265
                dblDimensionsTable(4, 79) = 11.2
                dblDimensionsTable(4, 80) = 11.145
                dblDimensionsTable(4, 81) = 11.09
                dblDimensionsTable(4, 82) = 11.035
                dblDimensionsTable(4, 83) = 7.635
                dblDimensionsTable(4, 84) = 7.59
                dblDimensionsTable(4, 85) = 7.555
                dblDimensionsTable(4, 86) = 7.53
                dblDimensionsTable(4, 87) = 7.495
                dblDimensionsTable(4, 88) = 6.06
                dblDimensionsTable(4, 89) = 6.015
                dblDimensionsTable(4, 90) = 6.0

                dblDimensionsTable(4, 91) = 10.425
                dblDimensionsTable(4, 92) = 10.365
                dblDimensionsTable(4, 93) = 10.295
                dblDimensionsTable(4, 94) = 10.235
                dblDimensionsTable(4, 95) = 7.12
                dblDimensionsTable(4, 96) = 7.07
                dblDimensionsTable(4, 97) = 7.035
                dblDimensionsTable(4, 98) = 6.995
                dblDimensionsTable(4, 99) = 6.985
                dblDimensionsTable(4, 100) = 5.525
                dblDimensionsTable(4, 101) = 5.5

                ' Index 102 holds 17.89, the largest value in row 4, although WT 7 is one of the
                ' smaller First values.
                dblDimensionsTable(4, 102) = 17.89
                dblDimensionsTable(4, 103) = 17.65
                dblDimensionsTable(4, 104) = 17.415
                dblDimensionsTable(4, 105) = 17.2
                dblDimensionsTable(4, 106) = 17.01
                dblDimensionsTable(4, 107) = 16.835
                dblDimensionsTable(4, 108) = 16.695
                dblDimensionsTable(4, 109) = 16.59
                dblDimensionsTable(4, 110) = 16.475
                dblDimensionsTable(4, 111) = 16.36
                dblDimensionsTable(4, 112) = 16.23
                dblDimensionsTable(4, 113) = 16.11
                dblDimensionsTable(4, 114) = 15.995
                dblDimensionsTable(4, 115) = 15.89
                dblDimensionsTable(4, 116) = 15.8
                dblDimensionsTable(4, 117) = 15.71
                dblDimensionsTable(4, 118) = 15.65
                dblDimensionsTable(4, 119) = 15.565
                dblDimensionsTable(4, 120) = 15.5
                ' Index 121 holds 14.725 after 15.5 at index 120. This is the smallest step in row
                ' 4 in the WT 7 group.
                dblDimensionsTable(4, 121) = 14.725
                dblDimensionsTable(4, 122) = 14.67
                dblDimensionsTable(4, 123) = 14.605
                dblDimensionsTable(4, 124) = 14.565
                dblDimensionsTable(4, 125) = 14.52
                dblDimensionsTable(4, 126) = 10.13
                dblDimensionsTable(4, 127) = 10.07
                dblDimensionsTable(4, 128) = 10.035
                dblDimensionsTable(4, 129) = 9.995
                dblDimensionsTable(4, 130) = 8.06
                dblDimensionsTable(4, 131) = 8.03
                dblDimensionsTable(4, 132) = 7.995
                dblDimensionsTable(4, 133) = 6.77
                dblDimensionsTable(4, 134) = 6.745
                dblDimensionsTable(4, 135) = 6.73
                dblDimensionsTable(4, 136) = 5.025
                dblDimensionsTable(4, 137) = 5.0

                dblDimensionsTable(4, 138) = 13.385
                dblDimensionsTable(4, 139) = 13.235
                dblDimensionsTable(4, 140) = 13.14
                dblDimensionsTable(4, 141) = 13.005
                dblDimensionsTable(4, 142) = 12.895
                dblDimensionsTable(4, 143) = 12.79
                dblDimensionsTable(4, 144) = 12.67
                dblDimensionsTable(4, 145) = 12.57
                dblDimensionsTable(4, 146) = 12.48
                dblDimensionsTable(4, 147) = 12.4
                dblDimensionsTable(4, 148) = 12.32
                dblDimensionsTable(4, 149) = 12.22
                dblDimensionsTable(4, 150) = 12.16
                dblDimensionsTable(4, 151) = 12.125
                dblDimensionsTable(4, 152) = 12.08
                dblDimensionsTable(4, 153) = 12.04
                dblDimensionsTable(4, 154) = 12
                ' Index 155 drops from 12 to 10.01. Index 157 then drops again, to 8.08, after
                ' only two entries.
                dblDimensionsTable(4, 155) = 10.01
                dblDimensionsTable(4, 156) = 9.995
                ' The values at indices 155 to 159 (10.01, 9.995, 8.08, 8.045, 8.005) are what
                ' separate pairs that are equal in rows 2 and 5.
                dblDimensionsTable(4, 157) = 8.08
                dblDimensionsTable(4, 158) = 8.045
                dblDimensionsTable(4, 159) = 8.005
                dblDimensionsTable(4, 160) = 6.56
                dblDimensionsTable(4, 161) = 6.52
                dblDimensionsTable(4, 162) = 6.49
                ' Index 163 holds 4.03, the same value as index 201 in WT 3.
                dblDimensionsTable(4, 163) = 4.03
                dblDimensionsTable(4, 164) = 4.005
                dblDimensionsTable(4, 165) = 3.99
                dblDimensionsTable(4, 166) = 3.97

                dblDimensionsTable(4, 167) = 10.415
                dblDimensionsTable(4, 168) = 10.34
                dblDimensionsTable(4, 169) = 10.265
                dblDimensionsTable(4, 170) = 10.19
                dblDimensionsTable(4, 171) = 10.13
                dblDimensionsTable(4, 172) = 10.08
                dblDimensionsTable(4, 173) = 10.03
                dblDimensionsTable(4, 174) = 10
                dblDimensionsTable(4, 175) = 8.02
                dblDimensionsTable(4, 176) = 7.985
                dblDimensionsTable(4, 177) = 7.96
                ' Index 178 drops from 7.96 to 5.81, at the same index where row 2 jumps to 5.235.
                dblDimensionsTable(4, 178) = 5.81
                dblDimensionsTable(4, 179) = 5.77
                dblDimensionsTable(4, 180) = 5.75
                dblDimensionsTable(4, 181) = 4.02
                dblDimensionsTable(4, 182) = 4.01
                dblDimensionsTable(4, 183) = 4.0
                dblDimensionsTable(4, 184) = 3.96

                dblDimensionsTable(4, 185) = 8.28
                dblDimensionsTable(4, 186) = 8.22
                dblDimensionsTable(4, 187) = 8.11
                dblDimensionsTable(4, 188) = 8.07
                dblDimensionsTable(4, 189) = 8.02
                dblDimensionsTable(4, 190) = 7.995
                ' Index 191 drops from 7.995 to 6.535. Row 3 stays at 0.285 at this index.
                dblDimensionsTable(4, 191) = 6.535
                dblDimensionsTable(4, 192) = 6.495
                dblDimensionsTable(4, 193) = 5.27
                dblDimensionsTable(4, 194) = 5.25
                dblDimensionsTable(4, 195) = 4.015
                dblDimensionsTable(4, 196) = 4.0
                dblDimensionsTable(4, 197) = 3.94

                dblDimensionsTable(4, 198) = 6.08
                dblDimensionsTable(4, 199) = 6.02
                dblDimensionsTable(4, 200) = 5.99
                ' Index 201 holds 4.03, after 5.99 at index 200.
                dblDimensionsTable(4, 201) = 4.03
                dblDimensionsTable(4, 202) = 4.0
                dblDimensionsTable(4, 203) = 3.94

                dblDimensionsTable(4, 204) = 5.03
                dblDimensionsTable(4, 205) = 5.0

                ' The single WT 2 entry holds 4.06, below both WT 2.5 values, 5.03 and 5.0.
                dblDimensionsTable(4, 206) = 4.06

                'G=5
                dblDimensionsTable(5, 1) = 2.01
                ' Row 5 (G) must be fully written before the row 1 block, because every row 1
                ' value subtracts the row 5 value at the same index.
                dblDimensionsTable(5, 2) = 1.85
                ' Row 5 falls from 2.01 to 1.26 over indices 1 to 7, then rises to 1.73 at index
                ' 8. Row 1 follows these values through its subtraction.
                dblDimensionsTable(5, 3) = 1.68
                dblDimensionsTable(5, 4) = 1.57
                dblDimensionsTable(5, 5) = 1.44
                dblDimensionsTable(5, 6) = 1.35
                dblDimensionsTable(5, 7) = 1.26

                dblDimensionsTable(5, 8) = 1.73
                dblDimensionsTable(5, 9) = 1.57
                dblDimensionsTable(5, 10) = 1.36
                dblDimensionsTable(5, 11) = 1.26
                dblDimensionsTable(5, 12) = 1.18
                dblDimensionsTable(5, 13) = 1.1
                dblDimensionsTable(5, 14) = 1.02
                dblDimensionsTable(5, 15) = 0.94
                dblDimensionsTable(5, 16) = 0.79

                ' Index 17 holds 2.09. This is higher than any other row 5 value outside the WT 7
                ' and WT 6 groups.
                dblDimensionsTable(5, 17) = 2.09
                dblDimensionsTable(5, 18) = 1.89
                dblDimensionsTable(5, 19) = 1.73
                dblDimensionsTable(5, 20) = 1.57
                dblDimensionsTable(5, 21) = 1.4
                dblDimensionsTable(5, 22) = 1.275
                dblDimensionsTable(5, 23) = 1.15
                ' Index 24 rises from 1.15 to 1.22, and the row 1 constant rises with it, from
                ' 1.9375 to 2.0625.
                dblDimensionsTable(5, 24) = 1.22
                dblDimensionsTable(5, 25) = 1.055
                dblDimensionsTable(5, 26) = 0.96
                dblDimensionsTable(5, 27) = 0.855
                dblDimensionsTable(5, 28) = 0.74

                dblDimensionsTable(5, 29) = 1.5
                dblDimensionsTable(5, 30) = 1.315
                dblDimensionsTable(5, 31) = 1.185
                dblDimensionsTable(5, 32) = 1.065
                dblDimensionsTable(5, 33) = 1.18
                dblDimensionsTable(5, 34) = 1.0
                dblDimensionsTable(5, 35) = 0.93
                dblDimensionsTable(5, 36) = 0.85
                dblDimensionsTable(5, 37) = 0.76
                dblDimensionsTable(5, 38) = 0.67

                dblDimensionsTable(5, 39) = 1.5
                dblDimensionsTable(5, 40) = 1.34
                dblDimensionsTable(5, 41) = 1.19
                dblDimensionsTable(5, 42) = 1.08
                dblDimensionsTable(5, 43) = 0.975
                ' Index 44 rises from 0.975 to 1.1 at the WT 13.5 step.
                dblDimensionsTable(5, 44) = 1.1
                dblDimensionsTable(5, 45) = 0.93
                dblDimensionsTable(5, 46) = 0.83
                dblDimensionsTable(5, 47) = 0.745
                dblDimensionsTable(5, 48) = 0.64

                dblDimensionsTable(5, 49) = 1.34
                dblDimensionsTable(5, 50) = 1.22
                dblDimensionsTable(5, 51) = 1.09
                dblDimensionsTable(5, 52) = 0.96
                dblDimensionsTable(5, 53) = 0.85
                dblDimensionsTable(5, 54) = 0.75
                dblDimensionsTable(5, 55) = 0.98
                dblDimensionsTable(5, 56) = 0.875
                dblDimensionsTable(5, 57) = 0.77
                dblDimensionsTable(5, 58) = 0.68
                dblDimensionsTable(5, 59) = 0.585
                ' Index 60 rises from 0.585 to 0.59. Row 1 uses the same constant at 59 and 60, so
                ' this 0.005 rise is the whole difference between their row 1 values.
                dblDimensionsTable(5, 60) = 0.59
                dblDimensionsTable(5, 61) = 0.505

                dblDimensionsTable(5, 62) = 1.36
                dblDimensionsTable(5, 63) = 1.15
                dblDimensionsTable(5, 64) = 1.035
                dblDimensionsTable(5, 65) = 0.96
                dblDimensionsTable(5, 66) = 0.875
                dblDimensionsTable(5, 67) = 0.8
                dblDimensionsTable(5, 68) = 0.93
                dblDimensionsTable(5, 69) = 0.835
                dblDimensionsTable(5, 70) = 0.74
                dblDimensionsTable(5, 71) = 0.685
                dblDimensionsTable(5, 72) = 0.615
                ' Index 73 rises from 0.615 to 0.65, again under a row 1 constant shared with the
                ' index before it.
                dblDimensionsTable(5, 73) = 0.65
                dblDimensionsTable(5, 74) = 0.535
                dblDimensionsTable(5, 75) = 0.45

                dblDimensionsTable(5, 76) = 1.32
                dblDimensionsTable(5, 77) = 1.2
                dblDimensionsTable(5, 78) = 1.06
                dblDimensionsTable(5, 79) = 0.94
                dblDimensionsTable(5, 80) = 0.87
                dblDimensionsTable(5, 81) = 0.77
                dblDimensionsTable(5, 82) = 0.68
                dblDimensionsTable(5, 83) = 0.81
                dblDimensionsTable(5, 84) = 0.75
                dblDimensionsTable(5, 85) = 0.695
                dblDimensionsTable(5, 86) = 0.63
                dblDimensionsTable(5, 87) = 0.57
                ' Index 88 rises from 0.57 to 0.605, and index 87 and 88 share the row 1 constant
                ' 1.25.
                dblDimensionsTable(5, 88) = 0.605
                dblDimensionsTable(5, 89) = 0.525
                dblDimensionsTable(5, 90) = 0.425

                dblDimensionsTable(5, 91) = 0.985
                dblDimensionsTable(5, 92) = 0.875
                dblDimensionsTable(5, 93) = 0.76
                dblDimensionsTable(5, 94) = 0.665
                dblDimensionsTable(5, 95) = 0.715
                dblDimensionsTable(5, 96) = 0.63
                dblDimensionsTable(5, 97) = 0.565
                dblDimensionsTable(5, 98) = 0.505
                dblDimensionsTable(5, 99) = 0.43
                ' Index 100 rises from 0.43 to 0.44, and index 99 and 100 share the row 1 constant
                ' 1.125.
                dblDimensionsTable(5, 100) = 0.44
                dblDimensionsTable(5, 101) = 0.345

                ' Index 102 holds 4.91, the largest value in row 5. The row 1 constants in WT 7
                ' are the largest in the table to match.
                dblDimensionsTable(5, 102) = 4.91
                dblDimensionsTable(5, 103) = 4.52
                dblDimensionsTable(5, 104) = 4.16
                dblDimensionsTable(5, 105) = 3.82
                dblDimensionsTable(5, 106) = 3.5
                dblDimensionsTable(5, 107) = 3.21
                dblDimensionsTable(5, 108) = 3.035
                dblDimensionsTable(5, 109) = 2.845
                dblDimensionsTable(5, 110) = 2.66
                dblDimensionsTable(5, 111) = 2.47
                dblDimensionsTable(5, 112) = 2.26
                dblDimensionsTable(5, 113) = 2.07
                dblDimensionsTable(5, 114) = 1.89
                dblDimensionsTable(5, 115) = 1.72
                dblDimensionsTable(5, 116) = 1.56
                dblDimensionsTable(5, 117) = 1.44
                dblDimensionsTable(5, 118) = 1.31
                dblDimensionsTable(5, 119) = 1.19
                dblDimensionsTable(5, 120) = 1.09
                ' Index 121 falls from 1.09 to 1.03 although row 4 steps here. Rows 2 and 3 also
                ' fall at this index.
                dblDimensionsTable(5, 121) = 1.03
                dblDimensionsTable(5, 122) = 0.94
                dblDimensionsTable(5, 123) = 0.86
                dblDimensionsTable(5, 124) = 0.78
                dblDimensionsTable(5, 125) = 0.71
                dblDimensionsTable(5, 126) = 0.855
                dblDimensionsTable(5, 127) = 0.785
                dblDimensionsTable(5, 128) = 0.72
                dblDimensionsTable(5, 129) = 0.645
                dblDimensionsTable(5, 130) = 0.66
                dblDimensionsTable(5, 131) = 0.595
                dblDimensionsTable(5, 132) = 0.53
                ' Index 133 falls from 0.53 to 0.515 at a row 4 step. The row 1 constant drops by
                ' 0.25 at the same index.
                dblDimensionsTable(5, 133) = 0.515
                dblDimensionsTable(5, 134) = 0.455
                dblDimensionsTable(5, 135) = 0.385
                dblDimensionsTable(5, 136) = 0.42
                dblDimensionsTable(5, 137) = 0.335

                dblDimensionsTable(5, 138) = 2.955
                dblDimensionsTable(5, 139) = 2.705
                dblDimensionsTable(5, 140) = 2.47
                dblDimensionsTable(5, 141) = 2.25
                dblDimensionsTable(5, 142) = 2.07
                dblDimensionsTable(5, 143) = 1.9
                dblDimensionsTable(5, 144) = 1.735
                dblDimensionsTable(5, 145) = 1.56
                dblDimensionsTable(5, 146) = 1.4
                dblDimensionsTable(5, 147) = 1.25
                dblDimensionsTable(5, 148) = 1.105
                dblDimensionsTable(5, 149) = 0.99
                dblDimensionsTable(5, 150) = 0.9
                dblDimensionsTable(5, 151) = 0.81
                dblDimensionsTable(5, 152) = 0.735
                dblDimensionsTable(5, 153) = 0.67
                dblDimensionsTable(5, 154) = 0.605
                ' Index 155 holds 0.64, the same value as index 157. Index 156 and index 158 both
                ' hold 0.575.
                dblDimensionsTable(5, 155) = 0.64
                dblDimensionsTable(5, 156) = 0.575
                dblDimensionsTable(5, 157) = 0.64
                dblDimensionsTable(5, 158) = 0.575
                dblDimensionsTable(5, 159) = 0.515
                dblDimensionsTable(5, 160) = 0.52
                dblDimensionsTable(5, 161) = 0.44
                dblDimensionsTable(5, 162) = 0.38
                dblDimensionsTable(5, 163) = 0.425
                dblDimensionsTable(5, 164) = 0.35
                ' Indices 165 and 166 (0.265 and 0.225) end WT 6 with its smallest row 5 values.
                dblDimensionsTable(5, 165) = 0.265
                dblDimensionsTable(5, 166) = 0.225

                dblDimensionsTable(5, 167) = 1.25
                dblDimensionsTable(5, 168) = 1.12
                dblDimensionsTable(5, 169) = 0.99
                dblDimensionsTable(5, 170) = 0.87
                dblDimensionsTable(5, 171) = 0.77
                dblDimensionsTable(5, 172) = 0.68
                dblDimensionsTable(5, 173) = 0.615
                dblDimensionsTable(5, 174) = 0.56
                dblDimensionsTable(5, 175) = 0.62
                dblDimensionsTable(5, 176) = 0.53
                dblDimensionsTable(5, 177) = 0.435
                ' Index 178 rises from 0.435 to 0.51 at the WT 5 step. Index 181 later rises from
                ' 0.36 to 0.395.
                dblDimensionsTable(5, 178) = 0.51
                dblDimensionsTable(5, 179) = 0.44
                dblDimensionsTable(5, 180) = 0.36
                dblDimensionsTable(5, 181) = 0.395
                dblDimensionsTable(5, 182) = 0.33
                dblDimensionsTable(5, 183) = 0.27
                dblDimensionsTable(5, 184) = 0.21

                dblDimensionsTable(5, 185) = 0.935
                dblDimensionsTable(5, 186) = 0.81
                dblDimensionsTable(5, 187) = 0.685
                dblDimensionsTable(5, 188) = 0.56
                dblDimensionsTable(5, 189) = 0.495
                dblDimensionsTable(5, 190) = 0.435
                dblDimensionsTable(5, 191) = 0.465
                dblDimensionsTable(5, 192) = 0.4
                ' Index 193 holds 0.4, the same value as index 192, so row 5 does not rise at this
                ' step. At index 195 it falls, from 0.33 to 0.315.
                dblDimensionsTable(5, 193) = 0.4
                dblDimensionsTable(5, 194) = 0.33
                dblDimensionsTable(5, 195) = 0.315
                dblDimensionsTable(5, 196) = 0.255
                dblDimensionsTable(5, 197) = 0.205

                dblDimensionsTable(5, 198) = 0.455
                dblDimensionsTable(5, 199) = 0.365
                dblDimensionsTable(5, 200) = 0.26
                ' Index 201 rises from 0.26 to 0.405, the largest rise in row 5 inside WT 3.
                dblDimensionsTable(5, 201) = 0.405
                dblDimensionsTable(5, 202) = 0.28
                dblDimensionsTable(5, 203) = 0.215

                dblDimensionsTable(5, 204) = 0.43
                dblDimensionsTable(5, 205) = 0.36

                ' The single WT 2 entry holds 0.345, below the WT 2.5 value 0.36 at index 205.
                dblDimensionsTable(5, 206) = 0.345

                'T=1
                dblDimensionsTable(1, 1) = (3.125 - dblDimensionsTable(5, 1))
                ' Row 1 (T) is derived as a constant minus row 5 at the same index. For example,
                ' index 1 gives 3.125 - 2.01 = 1.115. The constants are all multiples of 1/16
                ' (3.125 = 50/16). This block must stay after row 5: run earlier, it would
                ' subtract the zeros left by ReDim and store the bare constant (3.125 here). 2.01
                ' has no exact binary form, so the stored result can differ from 1.115 in the last
                ' bits, and comparisons need a tolerance.
                dblDimensionsTable(1, 2) = (3.0 - dblDimensionsTable(5, 2))
                ' Index 3 gives 2.8125 - 1.68 = 1.1325. Within a run the constant falls as row 5
                ' falls, so the results stay close together.
                dblDimensionsTable(1, 3) = (2.8125 - dblDimensionsTable(5, 3))
                dblDimensionsTable(1, 4) = (2.6875 - dblDimensionsTable(5, 4))
                dblDimensionsTable(1, 5) = (2.5625 - dblDimensionsTable(5, 5))
                dblDimensionsTable(1, 6) = (2.5 - dblDimensionsTable(5, 6))
                dblDimensionsTable(1, 7) = (2.375 - dblDimensionsTable(5, 7))

                ' At the index 8 step the constant rises from 2.375 to 2.625, giving 2.625 - 1.73
                ' = 0.895, while index 7 gives 2.375 - 1.26 = 1.115.
                dblDimensionsTable(1, 8) = (2.625 - dblDimensionsTable(5, 8))
                dblDimensionsTable(1, 9) = (2.5 - dblDimensionsTable(5, 9))
                dblDimensionsTable(1, 10) = (2.3125 - dblDimensionsTable(5, 10))
                dblDimensionsTable(1, 11) = (2.1875 - dblDimensionsTable(5, 11))
                dblDimensionsTable(1, 12) = (2.125 - dblDimensionsTable(5, 12))
                dblDimensionsTable(1, 13) = (2.0 - dblDimensionsTable(5, 13))
                dblDimensionsTable(1, 14) = (1.9375 - dblDimensionsTable(5, 14))
                dblDimensionsTable(1, 15) = (1.875 - dblDimensionsTable(5, 15))
                ' Index 16 gives 1.6875 - 0.79 = 0.8975, close to 0.895 at index 8, the start of
                ' the same run.
                dblDimensionsTable(1, 16) = (1.6875 - dblDimensionsTable(5, 16))

                dblDimensionsTable(1, 17) = (2.875 - dblDimensionsTable(5, 17))
                dblDimensionsTable(1, 18) = (2.6875 - dblDimensionsTable(5, 18))
                dblDimensionsTable(1, 19) = (2.5625 - dblDimensionsTable(5, 19))
                dblDimensionsTable(1, 20) = (2.375 - dblDimensionsTable(5, 20))
                dblDimensionsTable(1, 21) = (2.1875 - dblDimensionsTable(5, 21))
                dblDimensionsTable(1, 22) = (2.0625 - dblDimensionsTable(5, 22))
                dblDimensionsTable(1, 23) = (1.9375 - dblDimensionsTable(5, 23))
                ' Index 24 gives 2.0625 - 1.22 = 0.8425. Index 23 gives 1.9375 - 1.15 = 0.7875.
                dblDimensionsTable(1, 24) = (2.0625 - dblDimensionsTable(5, 24))
                dblDimensionsTable(1, 25) = (1.875 - dblDimensionsTable(5, 25))
                dblDimensionsTable(1, 26) = (1.75 - dblDimensionsTable(5, 26))
                dblDimensionsTable(1, 27) = (1.6875 - dblDimensionsTable(5, 27))
                dblDimensionsTable(1, 28) = (1.5625 - dblDimensionsTable(5, 28))

                ' Index 29 gives 2.25 - 1.5 = 0.75. Index 33 later gives 2.0 - 1.18 = 0.82.
                dblDimensionsTable(1, 29) = (2.25 - dblDimensionsTable(5, 29))
                dblDimensionsTable(1, 30) = (2.125 - dblDimensionsTable(5, 30))
                dblDimensionsTable(1, 31) = (1.9375 - dblDimensionsTable(5, 31))
                dblDimensionsTable(1, 32) = (1.875 - dblDimensionsTable(5, 32))
                dblDimensionsTable(1, 33) = (2.0 - dblDimensionsTable(5, 33))
                dblDimensionsTable(1, 34) = (1.75 - dblDimensionsTable(5, 34))
                dblDimensionsTable(1, 35) = (1.6875 - dblDimensionsTable(5, 35))
                dblDimensionsTable(1, 36) = (1.625 - dblDimensionsTable(5, 36))
                dblDimensionsTable(1, 37) = (1.5625 - dblDimensionsTable(5, 37))
                dblDimensionsTable(1, 38) = (1.4375 - dblDimensionsTable(5, 38))

                ' Index 39 gives 2.1875 - 1.5 = 0.6875. Index 29 has the same row 5 value, 1.5,
                ' but a different constant, so the two row 1 results differ.
                dblDimensionsTable(1, 39) = (2.1875 - dblDimensionsTable(5, 39))
                dblDimensionsTable(1, 40) = (2.0625 - dblDimensionsTable(5, 40))
                dblDimensionsTable(1, 41) = (1.875 - dblDimensionsTable(5, 41))
                dblDimensionsTable(1, 42) = (1.8125 - dblDimensionsTable(5, 42))
                dblDimensionsTable(1, 43) = (1.6875 - dblDimensionsTable(5, 43))
                dblDimensionsTable(1, 44) = (1.8125 - dblDimensionsTable(5, 44))
                dblDimensionsTable(1, 45) = (1.625 - dblDimensionsTable(5, 45))
                dblDimensionsTable(1, 46) = (1.5625 - dblDimensionsTable(5, 46))
                dblDimensionsTable(1, 47) = (1.4375 - dblDimensionsTable(5, 47))
                dblDimensionsTable(1, 48) = (1.375 - dblDimensionsTable(5, 48))

                dblDimensionsTable(1, 49) = (2.125 - dblDimensionsTable(5, 49))
                dblDimensionsTable(1, 50) = (2.0 - dblDimensionsTable(5, 50))
                dblDimensionsTable(1, 51) = (1.875 - dblDimensionsTable(5, 51))
                dblDimensionsTable(1, 52) = (1.75 - dblDimensionsTable(5, 52))
                dblDimensionsTable(1, 53) = (1.625 - dblDimensionsTable(5, 53))
                dblDimensionsTable(1, 54) = (1.5 - dblDimensionsTable(5, 54))
                dblDimensionsTable(1, 55) = (1.75 - dblDimensionsTable(5, 55))
                dblDimensionsTable(1, 56) = (1.625 - dblDimensionsTable(5, 56))
                dblDimensionsTable(1, 57) = (1.5625 - dblDimensionsTable(5, 57))
                dblDimensionsTable(1, 58) = (1.4375 - dblDimensionsTable(5, 58))
                dblDimensionsTable(1, 59) = (1.375 - dblDimensionsTable(5, 59))
                ' Indices 59 and 60 share the constant 1.375. They give 1.375 - 0.585 = 0.79 and
                ' 1.375 - 0.59 = 0.785.
                dblDimensionsTable(1, 60) = (1.375 - dblDimensionsTable(5, 60))
                dblDimensionsTable(1, 61) = (1.3125 - dblDimensionsTable(5, 61))

                dblDimensionsTable(1, 62) = (2.125 - dblDimensionsTable(5, 62))
                dblDimensionsTable(1, 63) = (1.875 - dblDimensionsTable(5, 63))
                dblDimensionsTable(1, 64) = (1.8125 - dblDimensionsTable(5, 64))
                dblDimensionsTable(1, 65) = (1.6875 - dblDimensionsTable(5, 65))
                dblDimensionsTable(1, 66) = (1.625 - dblDimensionsTable(5, 66))
                dblDimensionsTable(1, 67) = (1.5625 - dblDimensionsTable(5, 67))
                dblDimensionsTable(1, 68) = (1.6875 - dblDimensionsTable(5, 68))
                dblDimensionsTable(1, 69) = (1.5625 - dblDimensionsTable(5, 69))
                dblDimensionsTable(1, 70) = (1.5 - dblDimensionsTable(5, 70))
                dblDimensionsTable(1, 71) = (1.4375 - dblDimensionsTable(5, 71))
                dblDimensionsTable(1, 72) = (1.375 - dblDimensionsTable(5, 72))
                ' Indices 72 and 73 share the constant 1.375. They give 1.375 - 0.615 = 0.76 and
                ' 1.375 - 0.65 = 0.725.
                dblDimensionsTable(1, 73) = (1.375 - dblDimensionsTable(5, 73))
                dblDimensionsTable(1, 74) = (1.3125 - dblDimensionsTable(5, 74))
                dblDimensionsTable(1, 75) = (1.1875 - dblDimensionsTable(5, 75))

                dblDimensionsTable(1, 76) = (2.0 - dblDimensionsTable(5, 76))
                dblDimensionsTable(1, 77) = (1.875 - dblDimensionsTable(5, 77))
                dblDimensionsTable(1, 78) = (1.75 - dblDimensionsTable(5, 78))
                dblDimensionsTable(1, 79) = (1.625 - dblDimensionsTable(5, 79))
                dblDimensionsTable(1, 80) = (1.5625 - dblDimensionsTable(5, 80))
                dblDimensionsTable(1, 81) = (1.4375 - dblDimensionsTable(5, 81))
                dblDimensionsTable(1, 82) = (1.375 - dblDimensionsTable(5, 82))
                dblDimensionsTable(1, 83) = (1.5 - dblDimensionsTable(5, 83))
                dblDimensionsTable(1, 84) = (1.4375 - dblDimensionsTable(5, 84))
                dblDimensionsTable(1, 85) = (1.375 - dblDimensionsTable(5, 85))
                dblDimensionsTable(1, 86) = (1.3125 - dblDimensionsTable(5, 86))
                dblDimensionsTable(1, 87) = (1.25 - dblDimensionsTable(5, 87))
                ' Indices 87 and 88 share the constant 1.25. They give 1.25 - 0.57 = 0.68 and 1.25
                ' - 0.605 = 0.645.
                dblDimensionsTable(1, 88) = (1.25 - dblDimensionsTable(5, 88))
                dblDimensionsTable(1, 89) = (1.1875 - dblDimensionsTable(5, 89))
                dblDimensionsTable(1, 90) = (1.125 - dblDimensionsTable(5, 90))

                dblDimensionsTable(1, 91) = (1.6875 - dblDimensionsTable(5, 91))
                dblDimensionsTable(1, 92) = (1.5625 - dblDimensionsTable(5, 92))
                dblDimensionsTable(1, 93) = (1.4375 - dblDimensionsTable(5, 93))
                dblDimensionsTable(1, 94) = (1.375 - dblDimensionsTable(5, 94))
                ' Indices 94 and 95 share the constant 1.375. They give 1.375 - 0.665 = 0.71 and
                ' 1.375 - 0.715 = 0.66.
                dblDimensionsTable(1, 95) = (1.375 - dblDimensionsTable(5, 95))
                dblDimensionsTable(1, 96) = (1.3125 - dblDimensionsTable(5, 96))
                dblDimensionsTable(1, 97) = (1.25 - dblDimensionsTable(5, 97))
                dblDimensionsTable(1, 98) = (1.1875 - dblDimensionsTable(5, 98))
                dblDimensionsTable(1, 99) = (1.125 - dblDimensionsTable(5, 99))
                ' Indices 99 and 100 share the constant 1.125. They give 1.125 - 0.43 = 0.695 and
                ' 1.125 - 0.44 = 0.685. Index 101 gives 1.0625 - 0.345 = 0.7175.
                dblDimensionsTable(1, 100) = (1.125 - dblDimensionsTable(5, 100))
                dblDimensionsTable(1, 101) = (1.0625 - dblDimensionsTable(5, 101))

                ' Index 102 is the start of WT 7: 5.5625 - 4.91 = 0.6525.
                dblDimensionsTable(1, 102) = (5.5625 - dblDimensionsTable(5, 102))
                ' Index 103 gives 5.1875 - 4.52 = 0.6675. The large WT 7 constants and the large
                ' row 5 values cancel to results near those of other groups.
                dblDimensionsTable(1, 103) = (5.1875 - dblDimensionsTable(5, 103))
                dblDimensionsTable(1, 104) = (4.8125 - dblDimensionsTable(5, 104))
                dblDimensionsTable(1, 105) = (4.5 - dblDimensionsTable(5, 105))
                dblDimensionsTable(1, 106) = (4.1875 - dblDimensionsTable(5, 106))
                dblDimensionsTable(1, 107) = (3.875 - dblDimensionsTable(5, 107))
                dblDimensionsTable(1, 108) = (3.6875 - dblDimensionsTable(5, 108))
                dblDimensionsTable(1, 109) = (3.5 - dblDimensionsTable(5, 109))
                dblDimensionsTable(1, 110) = (3.3125 - dblDimensionsTable(5, 110))
                dblDimensionsTable(1, 111) = (3.125 - dblDimensionsTable(5, 111))
                dblDimensionsTable(1, 112) = (2.9375 - dblDimensionsTable(5, 112))
                dblDimensionsTable(1, 113) = (2.75 - dblDimensionsTable(5, 113))
                dblDimensionsTable(1, 114) = (2.5625 - dblDimensionsTable(5, 114))
                dblDimensionsTable(1, 115) = (2.375 - dblDimensionsTable(5, 115))
                dblDimensionsTable(1, 116) = (2.25 - dblDimensionsTable(5, 116))
                dblDimensionsTable(1, 117) = (2.125 - dblDimensionsTable(5, 117))
                dblDimensionsTable(1, 118) = (2.0 - dblDimensionsTable(5, 118))
                dblDimensionsTable(1, 119) = (1.875 - dblDimensionsTable(5, 119))
                dblDimensionsTable(1, 120) = (1.75 - dblDimensionsTable(5, 120))
                ' Index 121 gives 1.6875 - 1.03 = 0.6575. Index 120 gives 1.75 - 1.09 = 0.66, so
                ' the row 4 step barely shows here.
                dblDimensionsTable(1, 121) = (1.6875 - dblDimensionsTable(5, 121))
                dblDimensionsTable(1, 122) = (1.625 - dblDimensionsTable(5, 122))
                dblDimensionsTable(1, 123) = (1.5625 - dblDimensionsTable(5, 123))
                dblDimensionsTable(1, 124) = (1.4375 - dblDimensionsTable(5, 124))
                dblDimensionsTable(1, 125) = (1.375 - dblDimensionsTable(5, 125))

                ' This blank line, at index 126, falls inside the WT 7 group (102 to 137) and is
                ' not a group boundary.
                dblDimensionsTable(1, 126) = (1.625 - dblDimensionsTable(5, 126))
                dblDimensionsTable(1, 127) = (1.5625 - dblDimensionsTable(5, 127))
                dblDimensionsTable(1, 128) = (1.5 - dblDimensionsTable(5, 128))
                dblDimensionsTable(1, 129) = (1.4375 - dblDimensionsTable(5, 129))
                ' Indices 129 and 130 share the constant 1.4375. They give 1.4375 - 0.645 = 0.7925
                ' and 1.4375 - 0.66 = 0.7775.
                dblDimensionsTable(1, 130) = (1.4375 - dblDimensionsTable(5, 130))
                dblDimensionsTable(1, 131) = (1.375 - dblDimensionsTable(5, 131))
                dblDimensionsTable(1, 132) = (1.3125 - dblDimensionsTable(5, 132))
                ' Index 133 gives 1.0625 - 0.515 = 0.5475, against 1.3125 - 0.53 = 0.7825 at index
                ' 132. This is the largest drop in row 1 inside WT 7.
                dblDimensionsTable(1, 133) = (1.0625 - dblDimensionsTable(5, 133))
                dblDimensionsTable(1, 134) = (1.0 - dblDimensionsTable(5, 134))
                dblDimensionsTable(1, 135) = (0.9375 - dblDimensionsTable(5, 135))
                dblDimensionsTable(1, 136) = (0.9375 - dblDimensionsTable(5, 136))
                dblDimensionsTable(1, 137) = (0.875 - dblDimensionsTable(5, 137))

                ' Index 138 gives 3.6875 - 2.955 = 0.7325.
                dblDimensionsTable(1, 138) = (3.6875 - dblDimensionsTable(5, 138))
                dblDimensionsTable(1, 139) = (3.4375 - dblDimensionsTable(5, 139))
                dblDimensionsTable(1, 140) = (3.1875 - dblDimensionsTable(5, 140))
                dblDimensionsTable(1, 141) = (2.9375 - dblDimensionsTable(5, 141))
                dblDimensionsTable(1, 142) = (2.75 - dblDimensionsTable(5, 142))
                dblDimensionsTable(1, 143) = (2.625 - dblDimensionsTable(5, 143))
                dblDimensionsTable(1, 144) = (2.4375 - dblDimensionsTable(5, 144))
                dblDimensionsTable(1, 145) = (2.25 - dblDimensionsTable(5, 145))
                dblDimensionsTable(1, 146) = (2.125 - dblDimensionsTable(5, 146))
                dblDimensionsTable(1, 147) = (1.9375 - dblDimensionsTable(5, 147))
                dblDimensionsTable(1, 148) = (1.8125 - dblDimensionsTable(5, 148))
                dblDimensionsTable(1, 149) = (1.6875 - dblDimensionsTable(5, 149))
                dblDimensionsTable(1, 150) = (1.625 - dblDimensionsTable(5, 150))
                dblDimensionsTable(1, 151) = (1.5 - dblDimensionsTable(5, 151))
                dblDimensionsTable(1, 152) = (1.4375 - dblDimensionsTable(5, 152))
                dblDimensionsTable(1, 153) = (1.375 - dblDimensionsTable(5, 153))
                dblDimensionsTable(1, 154) = (1.3125 - dblDimensionsTable(5, 154))
                dblDimensionsTable(1, 155) = (1.375 - dblDimensionsTable(5, 155))

                ' This blank line, at index 156, falls inside the WT 6 group (138 to 166) and is
                ' not a group boundary.
                dblDimensionsTable(1, 156) = (1.25 - dblDimensionsTable(5, 156))
                ' Index 157 gives 1.375 - 0.64 = 0.735, the same result as index 155, because both
                ' the constant and the row 5 value match.
                dblDimensionsTable(1, 157) = (1.375 - dblDimensionsTable(5, 157))
                dblDimensionsTable(1, 158) = (1.25 - dblDimensionsTable(5, 158))
                dblDimensionsTable(1, 159) = (1.25 - dblDimensionsTable(5, 159))
                ' Index 160 gives 1.0 - 0.52 = 0.48. Index 159 gives 1.25 - 0.515 = 0.735.
                dblDimensionsTable(1, 160) = (1.0 - dblDimensionsTable(5, 160))
                dblDimensionsTable(1, 161) = (0.9375 - dblDimensionsTable(5, 161))
                dblDimensionsTable(1, 162) = (0.875 - dblDimensionsTable(5, 162))
                ' Indices 162 and 163 share the constant 0.875. They give 0.875 - 0.38 = 0.495 and
                ' 0.875 - 0.425 = 0.45.
                dblDimensionsTable(1, 163) = (0.875 - dblDimensionsTable(5, 163))
                dblDimensionsTable(1, 164) = (0.8125 - dblDimensionsTable(5, 164))
                dblDimensionsTable(1, 165) = (0.75 - dblDimensionsTable(5, 165))
                dblDimensionsTable(1, 166) = (0.6875 - dblDimensionsTable(5, 166))

                ' Index 167 gives 1.875 - 1.25 = 0.625.
                dblDimensionsTable(1, 167) = (1.875 - dblDimensionsTable(5, 167))
                dblDimensionsTable(1, 168) = (1.75 - dblDimensionsTable(5, 168))
                dblDimensionsTable(1, 169) = (1.625 - dblDimensionsTable(5, 169))
                dblDimensionsTable(1, 170) = (1.5 - dblDimensionsTable(5, 170))
                dblDimensionsTable(1, 171) = (1.375 - dblDimensionsTable(5, 171))
                dblDimensionsTable(1, 172) = (1.3125 - dblDimensionsTable(5, 172))
                dblDimensionsTable(1, 173) = (1.25 - dblDimensionsTable(5, 173))
                dblDimensionsTable(1, 174) = (1.1875 - dblDimensionsTable(5, 174))
                dblDimensionsTable(1, 175) = (1.25 - dblDimensionsTable(5, 175))
                dblDimensionsTable(1, 176) = (1.125 - dblDimensionsTable(5, 176))
                dblDimensionsTable(1, 177) = (1.0625 - dblDimensionsTable(5, 177))
                dblDimensionsTable(1, 178) = (0.9375 - dblDimensionsTable(5, 178))
                dblDimensionsTable(1, 179) = (0.875 - dblDimensionsTable(5, 179))
                dblDimensionsTable(1, 180) = (0.75 - dblDimensionsTable(5, 180))
                ' At index 181 the constant rises from 0.75 to 0.8125. This gives 0.8125 - 0.395 =
                ' 0.4175, against 0.75 - 0.36 = 0.39 at index 180.
                dblDimensionsTable(1, 181) = (0.8125 - dblDimensionsTable(5, 181))
                dblDimensionsTable(1, 182) = (0.75 - dblDimensionsTable(5, 182))
                dblDimensionsTable(1, 183) = (0.6875 - dblDimensionsTable(5, 183))
                dblDimensionsTable(1, 184) = (0.625 - dblDimensionsTable(5, 184))

                dblDimensionsTable(1, 185) = (1.4375 - dblDimensionsTable(5, 185))
                dblDimensionsTable(1, 186) = (1.3125 - dblDimensionsTable(5, 186))
                dblDimensionsTable(1, 187) = (1.1875 - dblDimensionsTable(5, 187))
                dblDimensionsTable(1, 188) = (1.0625 - dblDimensionsTable(5, 188))
                dblDimensionsTable(1, 189) = (1.0 - dblDimensionsTable(5, 189))
                dblDimensionsTable(1, 190) = (0.9375 - dblDimensionsTable(5, 190))
                ' Index 191 gives 0.9375 - 0.465 = 0.4725. Index 190 gives 0.9375 - 0.435 =
                ' 0.5025, the same result as index 185 (1.4375 - 0.935).
                dblDimensionsTable(1, 191) = (0.9375 - dblDimensionsTable(5, 191))
                dblDimensionsTable(1, 192) = (0.875 - dblDimensionsTable(5, 192))
                dblDimensionsTable(1, 193) = (0.8125 - dblDimensionsTable(5, 193))
                dblDimensionsTable(1, 194) = (0.75 - dblDimensionsTable(5, 194))
                ' Indices 194 and 195 share the constant 0.75. They give 0.42 and 0.435: row 1
                ' rises here because row 5 falls from 0.33 to 0.315.
                dblDimensionsTable(1, 195) = (0.75 - dblDimensionsTable(5, 195))
                dblDimensionsTable(1, 196) = (0.6875 - dblDimensionsTable(5, 196))
                dblDimensionsTable(1, 197) = (0.625 - dblDimensionsTable(5, 197))

                dblDimensionsTable(1, 198) = (0.8125 - dblDimensionsTable(5, 198))
                dblDimensionsTable(1, 199) = (0.75 - dblDimensionsTable(5, 199))
                dblDimensionsTable(1, 200) = (0.625 - dblDimensionsTable(5, 200))
                ' Index 201 gives 0.75 - 0.405 = 0.345. Index 200 gives 0.625 - 0.26 = 0.365.
                dblDimensionsTable(1, 201) = (0.75 - dblDimensionsTable(5, 201))
                dblDimensionsTable(1, 202) = (0.625 - dblDimensionsTable(5, 202))
                dblDimensionsTable(1, 203) = (0.5625 - dblDimensionsTable(5, 203))

                dblDimensionsTable(1, 204) = (0.8125 - dblDimensionsTable(5, 204))
                ' Index 205 gives 0.75 - 0.36 = 0.39, the same pair of numbers and result as index
                ' 180. Index 204 gives 0.8125 - 0.43 = 0.3825.
                dblDimensionsTable(1, 205) = (0.75 - dblDimensionsTable(5, 205))

                ' Index 206 is the last entry: 0.6875 - 0.345 = 0.3425.
                dblDimensionsTable(1, 206) = (0.6875 - dblDimensionsTable(5, 206))
            ' The lighter series has 6 entries, one per First value, from 7 down to 2.5. The row
            ' meanings are the same as in Case 1, and row 5 must again be set before row 1.
            Case 2

                ' This discards any 206-entry tables from Case 1 and leaves bounds of 6. Code that
                ' reads these tables must use the current upper bound rather than assume 206.
                ReDim dblDimensionsTable(5, 6)
                ' Index 0 stays unused here as well, so entries run 1 to 6.
                ReDim tBeamDesignationArray(6)

                'WT 7
                tDesignation.First = 7
                ' Here First changes for every entry, so each group holds one designation.
                tDesignation.Second_Renamed = 9
                ' Entry 1 pairs with column 1 of rows 1 to 5 in this case: 0.355 in row 1
                ' (derived), then 7, 0.215, 4 and 0.27 in rows 2 to 5.
                tBeamDesignationArray(1) = tDesignation
                'WT 6
                tDesignation.First = 6
                ' Both First and Second_Renamed are written before each store in this case, so no
                ' entry depends on the one above it.
                tDesignation.Second_Renamed = 5.9
                tBeamDesignationArray(2) = tDesignation
                'WT 5
                tDesignation.First = 5
                tDesignation.Second_Renamed = 4.5
                tBeamDesignationArray(3) = tDesignation
                'WT 4
                tDesignation.First = 4
                tDesignation.Second_Renamed = 3.25
                tBeamDesignationArray(4) = tDesignation
                'WT 3
                tDesignation.First = 3
                tDesignation.Second_Renamed = 2.2
                tBeamDesignationArray(5) = tDesignation
                'WT 2.5
                tDesignation.First = 2.5
                ' 9.45 at index 6 is larger than every earlier Second_Renamed in this case, so
                ' this list is not sorted by that field.
                tDesignation.Second_Renamed = 9.45
                ' Index 6 matches the upper bound of both ReDim calls in this Case.
                tBeamDesignationArray(6) = tDesignation

                'AF
                dblDimensionsTable(2, 1) = 7
                ' In this series, row 2 equals First at each index: 7, 6, 5, 4, 3 and 2.5.
                dblDimensionsTable(2, 2) = 6
                ' Row 2 is written separately from First. Changing a First value above leaves this
                ' row unchanged.
                dblDimensionsTable(2, 3) = 5
                dblDimensionsTable(2, 4) = 4
                dblDimensionsTable(2, 5) = 3
                dblDimensionsTable(2, 6) = 2.5
                'AW
                dblDimensionsTable(3, 1) = 0.215
                ' Row 3, indices 1 to 6, in the same order as the designations.
                dblDimensionsTable(3, 2) = 0.177
                ' Row 3 falls from 0.215 to 0.114 over indices 1 to 5, and index 6 holds 0.316.
                dblDimensionsTable(3, 3) = 0.157
                dblDimensionsTable(3, 4) = 0.135
                dblDimensionsTable(3, 5) = 0.114
                dblDimensionsTable(3, 6) = 0.316
                'D
                dblDimensionsTable(4, 1) = 4
                ' Row 4, indices 1 to 6, in the same order as the designations.
                dblDimensionsTable(4, 2) = 3.065
                ' Row 4 falls from 4 to 1.844 over indices 1 to 5, and index 6 holds 5.003.
                dblDimensionsTable(4, 3) = 2.69
                dblDimensionsTable(4, 4) = 2.281
                dblDimensionsTable(4, 5) = 1.844
                dblDimensionsTable(4, 6) = 5.003
                'G
                dblDimensionsTable(5, 1) = 0.27
                ' Row 5 must be complete before the row 1 block below reads it.
                dblDimensionsTable(5, 2) = 0.225
                ' Row 5 falls from 0.27 to 0.171 over indices 1 to 5, and index 6 holds 0.416,
                ' which row 1 subtracts below.
                dblDimensionsTable(5, 3) = 0.206
                dblDimensionsTable(5, 4) = 0.189
                dblDimensionsTable(5, 5) = 0.171
                dblDimensionsTable(5, 6) = 0.416
                'T
                dblDimensionsTable(1, 1) = (0.625 - dblDimensionsTable(5, 1))
                ' Same derivation as in Case 1. Index 1 gives 0.625 - 0.27 = 0.355, and index 2
                ' gives 0.5625 - 0.225 = 0.3375.
                dblDimensionsTable(1, 2) = (0.5625 - dblDimensionsTable(5, 2))
                ' Index 3 shares the constant 0.5625 with index 2 and gives 0.5625 - 0.206 =
                ' 0.3565.
                dblDimensionsTable(1, 3) = (0.5625 - dblDimensionsTable(5, 3))
                ' Index 4 gives 0.5 - 0.189 = 0.311.
                dblDimensionsTable(1, 4) = (0.5 - dblDimensionsTable(5, 4))
                ' Index 5 gives 0.4375 - 0.171 = 0.2665, the smallest row 1 value in this case.
                dblDimensionsTable(1, 5) = (0.4375 - dblDimensionsTable(5, 5))
                ' Index 6: 0.875 - 0.416 = 0.459.
                dblDimensionsTable(1, 6) = (0.875 - dblDimensionsTable(5, 6))
        End Select
    End Sub


End Module
