' Builds a fixed catalogue of 191 designation triples (First, Second_Renamed, Third) into the
' shared tBeamDesignationArray and provides three helpers that derive a height from rows of the
' shared dblDimensionsTable. The setter also shrinks dblDimensionsTable to a single element, so
' the designation list and the dimension table are prepared separately. Any call to the height
' helpers must come after dblDimensionsTable has been filled again with enough rows and columns.
' Straight after the setter, every helper call indexes past the one-element table and throws
' IndexOutOfRangeException.
Option Strict Off
Option Explicit On

Imports CX_ICAOCommon

Partial Module Beams
    ''' <summary>
    ''' Overwrites both shared arrays, so anything read from them before this call is lost. Entries
    ''' go in groups that each share First and Second_Renamed. Groups run in descending First, then
    ''' descending Second_Renamed, and Third descends within each group. For example, 20/12 comes
    ''' before 20/8, and 0.5 comes before 0.375.
    ''' </summary>
    Public Sub SetRectangularTubingDimensions(ByRef intShapeType As Short)

        ' ReDim without Preserve discards the previous table and leaves a single element at (0,
        ' 0). Until other code repopulates it, only that one cell can be read, so the height
        ' functions below would fail.
        ReDim dblDimensionsTable(0, 0)

        'rectangularTubes
        ReDim tBeamDesignationArray(191)
        ' One working variable is reused for every entry. Each group sets First and Second_Renamed
        ' once, and those values carry over while only Third is changed before each store.
        Dim tBeam As tBeamDesignation

        ' Adding or removing an entry means shifting every later hard-coded index by hand and
        ' changing the ReDim bound to match. Otherwise the trailing slot stays unassigned or the
        ' last store goes out of range.
        tBeam.First = 20
        tBeam.Second_Renamed = 12
        tBeam.Third = 0.5
        ' Each store writes the current field values into the slot. The next line changes only
        ' Third for the following slot in the same group.
        tBeamDesignationArray(1) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(2) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(3) = tBeam

        tBeam.First = 20
        tBeam.Second_Renamed = 8
        tBeam.Third = 0.5
        tBeamDesignationArray(4) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(5) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(6) = tBeam

        tBeam.First = 20
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.5
        tBeamDesignationArray(7) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(8) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(9) = tBeam

        'Order weird for next section, as best we could from hard copy
        tBeam.First = 18
        ' 18/6 is the only group with First equal to 18. It still fits the descending sequence
        ' between the 20 groups and the 16 groups.
        tBeam.Second_Renamed = 6
        tBeam.Third = 0.5
        tBeamDesignationArray(10) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(11) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(12) = tBeam

        tBeam.First = 16
        tBeam.Second_Renamed = 12
        ' From here on some groups start at 0.625 and hold four or more entries, so group sizes
        ' vary. Groups range from two entries, as in 12/2, to seven entries, as in 12/8.
        tBeam.Third = 0.625
        tBeamDesignationArray(13) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(14) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(15) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(16) = tBeam

        tBeam.First = 16
        tBeam.Second_Renamed = 8
        tBeam.Third = 0.5
        tBeamDesignationArray(17) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(18) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(19) = tBeam

        tBeam.First = 16
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.5
        tBeamDesignationArray(20) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(21) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(22) = tBeam

        tBeam.First = 14
        tBeam.Second_Renamed = 10
        tBeam.Third = 0.625
        tBeamDesignationArray(23) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(24) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(25) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(26) = tBeam

        tBeam.First = 14
        tBeam.Second_Renamed = 6
        tBeam.Third = 0.5
        tBeamDesignationArray(27) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(28) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(29) = tBeam
        ' 14/6 and 14/4 are the first groups to reach 0.25 and therefore hold four entries rather
        ' than three.
        tBeam.Third = 0.25
        tBeamDesignationArray(30) = tBeam

        tBeam.First = 14
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.5
        tBeamDesignationArray(31) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(32) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(33) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(34) = tBeam

        tBeam.First = 12
        tBeam.Second_Renamed = 8
        tBeam.Third = 0.625
        tBeamDesignationArray(35) = tBeam
        ' 0.5625 sits between 0.625 and 0.5 to keep Third descending. Like 0.3125 and 0.1875, it
        ' is an exact binary fraction (9/16, 5/16, 3/16), so equality tests on these doubles are
        ' not disturbed by rounding.
        tBeam.Third = 0.5625
        tBeamDesignationArray(36) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(37) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(38) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(39) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(40) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(41) = tBeam

        tBeam.First = 12
        tBeam.Second_Renamed = 6
        tBeam.Third = 0.625
        tBeamDesignationArray(42) = tBeam
        tBeam.Third = 0.5625
        tBeamDesignationArray(43) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(44) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(45) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(46) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(47) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(48) = tBeam

        tBeam.First = 12
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.625
        tBeamDesignationArray(49) = tBeam
        tBeam.Third = 0.5625
        tBeamDesignationArray(50) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(51) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(52) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(53) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(54) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(55) = tBeam

        tBeam.First = 12
        tBeam.Second_Renamed = 2
        tBeam.Third = 0.25
        ' Shortest kind of group: only the two smallest Third values, 0.25 and 0.1875, exist for
        ' 12/2. The same pattern appears for 7/2 and the last two groups.
        tBeamDesignationArray(56) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(57) = tBeam

        tBeam.First = 10
        tBeam.Second_Renamed = 8
        tBeam.Third = 0.625
        tBeamDesignationArray(58) = tBeam
        tBeam.Third = 0.5625
        tBeamDesignationArray(59) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(60) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(61) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(62) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(63) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(64) = tBeam

        tBeam.First = 10
        tBeam.Second_Renamed = 6
        tBeam.Third = 0.625
        tBeamDesignationArray(65) = tBeam
        tBeam.Third = 0.5625
        tBeamDesignationArray(66) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(67) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(68) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(69) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(70) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(71) = tBeam

        tBeam.First = 10
        tBeam.Second_Renamed = 5
        tBeam.Third = 0.625
        tBeamDesignationArray(72) = tBeam
        tBeam.Third = 0.5625
        tBeamDesignationArray(73) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(74) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(75) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(76) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(77) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(78) = tBeam

        tBeam.First = 10
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.5625
        tBeamDesignationArray(79) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(80) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(81) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(82) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(83) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(84) = tBeam

        tBeam.First = 10
        tBeam.Second_Renamed = 2
        tBeam.Third = 0.375
        tBeamDesignationArray(85) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(86) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(87) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(88) = tBeam

        tBeam.First = 9
        tBeam.Second_Renamed = 7
        tBeam.Third = 0.625
        ' The First 9 groups show that Second_Renamed does not step evenly: 7, 6, 5, then 3, with
        ' no 4.
        tBeamDesignationArray(89) = tBeam
        tBeam.Third = 0.5625
        tBeamDesignationArray(90) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(91) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(92) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(93) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(94) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(95) = tBeam

        tBeam.First = 9
        tBeam.Second_Renamed = 6
        tBeam.Third = 0.625
        tBeamDesignationArray(96) = tBeam
        tBeam.Third = 0.5625
        tBeamDesignationArray(97) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(98) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(99) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(100) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(101) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(102) = tBeam

        tBeam.First = 9
        tBeam.Second_Renamed = 5
        tBeam.Third = 0.5625
        tBeamDesignationArray(103) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(104) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(105) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(106) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(107) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(108) = tBeam

        tBeam.First = 9
        tBeam.Second_Renamed = 3
        tBeam.Third = 0.5
        tBeamDesignationArray(109) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(110) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(111) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(112) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(113) = tBeam

        tBeam.First = 8
        tBeam.Second_Renamed = 6
        tBeam.Third = 0.5625
        tBeamDesignationArray(114) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(115) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(116) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(117) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(118) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(119) = tBeam

        tBeam.First = 8
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.5625
        tBeamDesignationArray(120) = tBeam
        tBeam.Third = 0.5
        tBeamDesignationArray(121) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(122) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(123) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(124) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(125) = tBeam

        tBeam.First = 8
        tBeam.Second_Renamed = 3
        tBeam.Third = 0.5
        tBeamDesignationArray(126) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(127) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(128) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(129) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(130) = tBeam

        tBeam.First = 8
        tBeam.Second_Renamed = 2
        tBeam.Third = 0.375
        tBeamDesignationArray(131) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(132) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(133) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(134) = tBeam

        tBeam.First = 7
        tBeam.Second_Renamed = 5
        tBeam.Third = 0.5
        tBeamDesignationArray(135) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(136) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(137) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(138) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(139) = tBeam

        tBeam.First = 7
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.5
        tBeamDesignationArray(140) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(141) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(142) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(143) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(144) = tBeam

        tBeam.First = 7
        tBeam.Second_Renamed = 3
        tBeam.Third = 0.5
        tBeamDesignationArray(145) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(146) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(147) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(148) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(149) = tBeam

        tBeam.First = 7
        tBeam.Second_Renamed = 2
        tBeam.Third = 0.25
        tBeamDesignationArray(150) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(151) = tBeam

        tBeam.First = 6
        tBeam.Second_Renamed = 5
        tBeam.Third = 0.5
        tBeamDesignationArray(152) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(153) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(154) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(155) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(156) = tBeam

        tBeam.First = 6
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.5
        tBeamDesignationArray(157) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(158) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(159) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(160) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(161) = tBeam

        tBeam.First = 6
        tBeam.Second_Renamed = 3
        tBeam.Third = 0.375
        tBeamDesignationArray(162) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(163) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(164) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(165) = tBeam

        tBeam.First = 6
        tBeam.Second_Renamed = 2
        tBeam.Third = 0.375
        tBeamDesignationArray(166) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(167) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(168) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(169) = tBeam

        tBeam.First = 5
        tBeam.Second_Renamed = 4
        tBeam.Third = 0.375
        tBeamDesignationArray(170) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(171) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(172) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(173) = tBeam

        tBeam.First = 5
        tBeam.Second_Renamed = 3
        tBeam.Third = 0.5
        tBeamDesignationArray(174) = tBeam
        tBeam.Third = 0.375
        tBeamDesignationArray(175) = tBeam
        tBeam.Third = 0.3125
        tBeamDesignationArray(176) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(177) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(178) = tBeam

        tBeam.First = 5
        tBeam.Second_Renamed = 2
        tBeam.Third = 0.3125
        tBeamDesignationArray(179) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(180) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(181) = tBeam

        tBeam.First = 4
        tBeam.Second_Renamed = 3
        tBeam.Third = 0.3125
        tBeamDesignationArray(182) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(183) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(184) = tBeam

        tBeam.First = 4
        tBeam.Second_Renamed = 2
        tBeam.Third = 0.3125
        tBeamDesignationArray(185) = tBeam
        tBeam.Third = 0.25
        tBeamDesignationArray(186) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(187) = tBeam

        tBeam.First = 3.5
        tBeam.Second_Renamed = 2.5
        tBeam.Third = 0.25
        ' First and Second_Renamed are not always whole numbers, so consumers must not round them
        ' to integers.
        tBeamDesignationArray(188) = tBeam
        tBeam.Third = 0.1875
        tBeamDesignationArray(189) = tBeam

        tBeam.First = 3
        tBeam.Second_Renamed = 2
        tBeam.Third = 0.25
        tBeamDesignationArray(190) = tBeam
        tBeam.Third = 0.1875
        ' Index 191 is the final slot allowed by the ReDim above, which brings the count to 191
        ' entries from index 1.
        tBeamDesignationArray(191) = tBeam

    End Sub

    ''' <summary>
    ''' Reads rows 3, 4 and 5 of the given column, so dblDimensionsTable needs at least six rows.
    ''' Because of the operator order, 1/6 times the halved difference is then halved again, which
    ''' works out to row5 + (row4 − row3) / 24. Example: row4 = 8, row3 = 0.5 gives (4 − 0.25) =
    ''' 3.75. Then 3.75 / 6 = 0.625, and 0.625 / 2 = 0.3125 is added to row5.
    ''' </summary>
    Private Function LargestFlangeHeight(ByRef index As Short) As Double
        LargestFlangeHeight = dblDimensionsTable(5, index) + (0.16666666666666666 * ((dblDimensionsTable(4, index) / 2) - (dblDimensionsTable(3, index) / 2)) / 2)
    End Function

    ''' <summary>
    ''' Same rows as LargestFlangeHeight, but the rows are not halved first, giving row5 + (row4 −
    ''' row3) / 12. For the same input the added amount is exactly twice as large. Example: row4 =
    ''' 8, row3 = 0.5 adds 7.5 / 12 = 0.625.
    ''' </summary>
    Private Function LargestChannelFlangeHeight(ByRef index As Short) As Double
        LargestChannelFlangeHeight = dblDimensionsTable(5, index) + (0.16666666666666666 * ((dblDimensionsTable(4, index)) - (dblDimensionsTable(3, index))) / 2)
    End Function

    ''' <summary>
    ''' Uses the same formula as LargestChannelFlangeHeight but on rows 9, 10 and 11, so the table
    ''' needs at least twelve rows. The result is row11 + (row10 − row9) / 12. Example: row10 = 6,
    ''' row9 = 0.5 adds 5.5 / 12 ≈ 0.4583 to row11.
    ''' </summary>
    Private Function LargestComboFlangeHeight(ByRef index As Short) As Double
        LargestComboFlangeHeight = dblDimensionsTable(11, index) + (0.16666666666666666 * ((dblDimensionsTable(10, index)) - (dblDimensionsTable(9, index))) / 2)
    End Function

End Module
