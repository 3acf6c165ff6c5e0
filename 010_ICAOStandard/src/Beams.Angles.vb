' Builds a fixed catalogue of 137 angle sizes in two module-level arrays shared across the Beams
' partial module. tBeamDesignationArray receives three values per size: First, Second_Renamed and
' Third, which the inline comments label height, width and thickness. Row 1 of dblDimensionsTable
' receives one derived number per size. SetAngleDimensions re-creates both arrays and writes every
' designation before it computes any derived value, because each derived value reads the Third
' field stored at the same index. Index 0 of the designation array, and row 0 and column 0 of the
' table, are allocated but never written here, so they keep their default zeros.
Imports DordaTra
Imports CX_ICAOCommon.ExtensionMethods
Partial Module Beams

    ''' <summary>
    ''' Works in two passes over the same indices 1 to 137. The first pass stores the designations
    ''' sorted by First descending, then Second_Renamed descending, then Third descending. The
    ''' second pass computes one value per index from a constant minus that index's Third. A given
    ''' index means the same size in both arrays, so inserting or removing a size shifts every later
    ''' index in both passes.
    ''' </summary>
    Public Sub SetAngleDimensions(ByRef intShapeType As Short)

        ' ReDim without Preserve discards any earlier contents. VB upper bounds are inclusive, so
        ' this allocates rows 0 to 1 and columns 0 to 137, and only row 1 is filled below.
        ReDim dblDimensionsTable(1, 137)
        ' Gives 138 slots, numbered 0 to 137. Slot 0 is left as a default-valued structure, and
        ' slots 1 to 137 are each written exactly once.
        ReDim tBeamDesignationArray(137)
        ' Reused as a template for every entry. It is declared without New and its fields are set
        ' directly, so tBeamDesignation must be a value type. Each store into the array therefore
        ' copies the current fields, and later changes to Third leave earlier slots untouched.
        ' Fields that are not reassigned carry over from the previous entry, which is why each
        ' group sets First and Second_Renamed once and then changes only Third.
        Dim beamDesignation As tBeamDesignation

        ' Height = 9, Width = 4
        beamDesignation.First = 9
        ' Slots 1 to 3 share First 9 and Second_Renamed 4 and differ only in Third: 0.625, 0.5625
        ' and 0.5.
        beamDesignation.Second_Renamed = 4
        beamDesignation.Third = 0.625
        tBeamDesignationArray(1) = beamDesignation
        beamDesignation.Third = 0.5625
        tBeamDesignationArray(2) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(3) = beamDesignation

        'EQUAL          Height   Width         Thickness
        '               H        B            E
        '----------------------------------------------------------------

        ' Height = 8, Width = 8
        beamDesignation.First = 8
        ' Slots 4 to 10 hold seven thicknesses, from 1.125 down to 0.5. They fall in eighths down
        ' to 0.625, then in sixteenths.
        beamDesignation.Second_Renamed = 8
        beamDesignation.Third = 1.125
        tBeamDesignationArray(4) = beamDesignation
        beamDesignation.Third = 1
        tBeamDesignationArray(5) = beamDesignation
        beamDesignation.Third = 0.875
        tBeamDesignationArray(6) = beamDesignation
        beamDesignation.Third = 0.75
        tBeamDesignationArray(7) = beamDesignation
        beamDesignation.Third = 0.625
        tBeamDesignationArray(8) = beamDesignation
        beamDesignation.Third = 0.5625
        tBeamDesignationArray(9) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(10) = beamDesignation

        '                Height = 8, Width = 6
        beamDesignation.First = 8
        ' Slots 11 to 17. This group reaches 0.4375, one step thinner than the 8x8 group above.
        beamDesignation.Second_Renamed = 6
        beamDesignation.Third = 1
        tBeamDesignationArray(11) = beamDesignation
        beamDesignation.Third = 0.875
        tBeamDesignationArray(12) = beamDesignation
        beamDesignation.Third = 0.75
        tBeamDesignationArray(13) = beamDesignation
        beamDesignation.Third = 0.625
        tBeamDesignationArray(14) = beamDesignation
        beamDesignation.Third = 0.5625
        tBeamDesignationArray(15) = beamDesignation

        beamDesignation.Third = 0.5
        tBeamDesignationArray(16) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(17) = beamDesignation

        ' Height = 8, Width = 4

        beamDesignation.First = 8
        ' Slots 18 to 21 skip thicknesses: 1, 0.75, 0.5625, 0.5. No formula maps a thickness to
        ' its slot, so the position of a size comes only from the order of these stores.
        beamDesignation.Second_Renamed = 4
        beamDesignation.Third = 1
        tBeamDesignationArray(18) = beamDesignation
        beamDesignation.Third = 0.75
        tBeamDesignationArray(19) = beamDesignation
        beamDesignation.Third = 0.5625
        tBeamDesignationArray(20) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(21) = beamDesignation

        ' Height = 7, Width = 4
        beamDesignation.First = 7
        beamDesignation.Second_Renamed = 4
        ' Third is always set before the store that follows, so the blank line between them has no
        ' effect on slot 22.
        beamDesignation.Third = 0.75

        tBeamDesignationArray(22) = beamDesignation
        beamDesignation.Third = 0.625
        tBeamDesignationArray(23) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(24) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(25) = beamDesignation

        'EQUAL          Height   Width         Thickness
        '               H        B            E
        '----------------------------------------------------------------

        ' Height = 6, Width = 6
        beamDesignation.First = 6
        ' Slots 26 to 34 make the largest group, with nine thicknesses from 1 down to 0.3125.
        beamDesignation.Second_Renamed = 6
        beamDesignation.Third = 1
        tBeamDesignationArray(26) = beamDesignation
        beamDesignation.Third = 0.875
        tBeamDesignationArray(27) = beamDesignation
        beamDesignation.Third = 0.75
        tBeamDesignationArray(28) = beamDesignation
        beamDesignation.Third = 0.625
        tBeamDesignationArray(29) = beamDesignation
        beamDesignation.Third = 0.5625
        tBeamDesignationArray(30) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(31) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(32) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(33) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(34) = beamDesignation

        ' Height = 6, Width = 4
        beamDesignation.First = 6
        ' Slots 35 to 42 repeat the 6x6 thickness list, except that they start at 0.875 instead of
        ' 1.
        beamDesignation.Second_Renamed = 4
        beamDesignation.Third = 0.875
        tBeamDesignationArray(35) = beamDesignation
        beamDesignation.Third = 0.75
        tBeamDesignationArray(36) = beamDesignation
        beamDesignation.Third = 0.625
        tBeamDesignationArray(37) = beamDesignation
        beamDesignation.Third = 0.5625
        tBeamDesignationArray(38) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(39) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(40) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(41) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(42) = beamDesignation

        ' Height = 6, Width = 3.5
        beamDesignation.First = 6
        ' Slots 43 to 45 use a fractional Second_Renamed of 3.5, with three thicknesses: 0.5,
        ' 0.375 and 0.3125.
        beamDesignation.Second_Renamed = 3.5
        beamDesignation.Third = 0.5
        tBeamDesignationArray(43) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(44) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(45) = beamDesignation

        'EQUAL          Height   Width          Thickness
        '               H        B             E
        '-----------------------------------------------------------------

        ' Height = 5, Width = 5
        beamDesignation.First = 5
        ' Slots 46 to 52 go from 0.875 to 0.3125 and skip 0.5625, unlike the 6x6 list.
        beamDesignation.Second_Renamed = 5
        beamDesignation.Third = 0.875
        tBeamDesignationArray(46) = beamDesignation
        beamDesignation.Third = 0.75
        tBeamDesignationArray(47) = beamDesignation
        beamDesignation.Third = 0.625
        tBeamDesignationArray(48) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(49) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(50) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(51) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(52) = beamDesignation


        ' Height = 5, Width = 3.5
        beamDesignation.First = 5
        ' Slots 53 to 59. This is the first group in the order that reaches a thickness of 0.25.
        beamDesignation.Second_Renamed = 3.5
        beamDesignation.Third = 0.75
        tBeamDesignationArray(53) = beamDesignation
        beamDesignation.Third = 0.625
        tBeamDesignationArray(54) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(55) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(56) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(57) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(58) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(59) = beamDesignation

        ' Height = 5, Width = 3
        beamDesignation.First = 5
        ' Slots 60 to 65 run from 0.625 to 0.25, skipping 0.5625.
        beamDesignation.Second_Renamed = 3
        beamDesignation.Third = 0.625
        tBeamDesignationArray(60) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(61) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(62) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(63) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(64) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(65) = beamDesignation

        'EQUAL          Height   Width          Thickness
        '               H        B             E
        '-----------------------------------------------------------------

        ' Height = 4, Width = 4
        beamDesignation.First = 4
        ' Slots 66 to 72 run from 0.75 to 0.25.
        beamDesignation.Second_Renamed = 4
        beamDesignation.Third = 0.75
        tBeamDesignationArray(66) = beamDesignation
        beamDesignation.Third = 0.625
        tBeamDesignationArray(67) = beamDesignation
        beamDesignation.Third = 0.5
        tBeamDesignationArray(68) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(69) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(70) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(71) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(72) = beamDesignation

        ' Height = 4, Width = 3.5
        beamDesignation.First = 4
        ' Slots 73 to 77 hold the five thicknesses from 0.5 to 0.25. The same list is used for the
        ' next four groups, through slot 97.
        beamDesignation.Second_Renamed = 3.5
        beamDesignation.Third = 0.5
        tBeamDesignationArray(73) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(74) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(75) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(76) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(77) = beamDesignation

        ' Height = 4, Width = 3
        beamDesignation.First = 4
        ' Slots 78 to 82.
        beamDesignation.Second_Renamed = 3
        beamDesignation.Third = 0.5
        tBeamDesignationArray(78) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(79) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(80) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(81) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(82) = beamDesignation

        'EQUAL          Height   Width          Thickness
        '               H        B             E
        '-----------------------------------------------------------------

        ' Height = 3.5, Width = 3.5
        beamDesignation.First = 3.5
        ' Slots 83 to 87.
        beamDesignation.Second_Renamed = 3.5
        beamDesignation.Third = 0.5
        tBeamDesignationArray(83) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(84) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(85) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(86) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(87) = beamDesignation

        ' Height = 3.5, Width = 3
        beamDesignation.First = 3.5
        ' Slots 88 to 92.
        beamDesignation.Second_Renamed = 3
        beamDesignation.Third = 0.5
        tBeamDesignationArray(88) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(89) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(90) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(91) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(92) = beamDesignation

        ' Height = 3.5, Width = 2.5
        beamDesignation.First = 3.5
        ' Slots 93 to 97 end the run of groups that share the 0.5 to 0.25 list.
        beamDesignation.Second_Renamed = 2.5
        beamDesignation.Third = 0.5
        tBeamDesignationArray(93) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(94) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(95) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(96) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(97) = beamDesignation

        'EQUAL          Height   Width          Thickness
        '               H        B             E
        '-----------------------------------------------------------------

        'Height = 3, Width = 3
        beamDesignation.First = 3
        ' Slots 98 to 103. This is the first group that goes down to 0.1875.
        beamDesignation.Second_Renamed = 3
        beamDesignation.Third = 0.5
        tBeamDesignationArray(98) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(99) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(100) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(101) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(102) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(103) = beamDesignation

        ' Height = 3, Width = 2.5
        beamDesignation.First = 3
        ' Slots 104 to 109 use the same six thicknesses as the 3x3 group.
        beamDesignation.Second_Renamed = 2.5
        beamDesignation.Third = 0.5
        tBeamDesignationArray(104) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(105) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(106) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(107) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(108) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(109) = beamDesignation

        ' Height = 3, Width = 2
        beamDesignation.First = 3
        ' Slots 110 to 115, again with the six thicknesses from 0.5 to 0.1875.
        beamDesignation.Second_Renamed = 2
        beamDesignation.Third = 0.5
        tBeamDesignationArray(110) = beamDesignation
        beamDesignation.Third = 0.4375
        tBeamDesignationArray(111) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(112) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(113) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(114) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(115) = beamDesignation

        ' Height = 2.5, Width = 2.5
        beamDesignation.First = 2.5
        ' Slots 116 to 120 jump from 0.5 straight to 0.375, with no 0.4375 entry, and that gap is
        ' mirrored in the numerators of the second pass.
        beamDesignation.Second_Renamed = 2.5
        beamDesignation.Third = 0.5
        tBeamDesignationArray(116) = beamDesignation
        beamDesignation.Third = 0.375
        tBeamDesignationArray(117) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(118) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(119) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(120) = beamDesignation

        ' Height = 2.5, Width = 2
        beamDesignation.First = 2.5
        ' Slots 121 to 124 start at 0.375.
        beamDesignation.Second_Renamed = 2
        beamDesignation.Third = 0.375
        tBeamDesignationArray(121) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(122) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(123) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(124) = beamDesignation

        'EQUAL          Height   Width          Thickness
        '               H        B             E
        '-----------------------------------------------------------------

        'Height = 2, Width = 2
        beamDesignation.First = 2
        ' Slots 125 to 129. Slot 129, at 0.125, holds the thinnest value of Third in this group so
        ' far.
        beamDesignation.Second_Renamed = 2
        beamDesignation.Third = 0.375
        tBeamDesignationArray(125) = beamDesignation
        beamDesignation.Third = 0.3125
        tBeamDesignationArray(126) = beamDesignation
        beamDesignation.Third = 0.25
        tBeamDesignationArray(127) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(128) = beamDesignation
        beamDesignation.Third = 0.125
        tBeamDesignationArray(129) = beamDesignation

        ' Height = 1.75, Width = 1.75
        beamDesignation.First = 1.75
        ' Slots 130 to 131. From here on every group is a single equal size with at most two
        ' thicknesses.
        beamDesignation.Second_Renamed = 1.75
        beamDesignation.Third = 0.25
        tBeamDesignationArray(130) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(131) = beamDesignation

        'Height = 1.5, Width = 1.5
        beamDesignation.First = 1.5
        ' Slots 132 to 133.
        beamDesignation.Second_Renamed = 1.5
        beamDesignation.Third = 0.25
        tBeamDesignationArray(132) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(133) = beamDesignation

        ' Height = 1.25, Width = 1.25
        beamDesignation.First = 1.25
        ' Slots 134 to 135.
        beamDesignation.Second_Renamed = 1.25
        beamDesignation.Third = 0.25
        tBeamDesignationArray(134) = beamDesignation
        beamDesignation.Third = 0.1875
        tBeamDesignationArray(135) = beamDesignation

        ' Height = 1.125, Width = 1.125
        beamDesignation.First = 1.125
        ' Slot 136 is the only entry for this size.
        beamDesignation.Second_Renamed = 1.125
        beamDesignation.Third = 0.125
        tBeamDesignationArray(136) = beamDesignation

        ' Height = 1, Width = 1
        beamDesignation.First = 1
        ' Slot 137 is the last. It matches the upper bound of both ReDim calls, so a store at
        ' index 138 would throw IndexOutOfRangeException unless both bounds are raised.
        beamDesignation.Second_Renamed = 1
        beamDesignation.Third = 0.125
        tBeamDesignationArray(137) = beamDesignation

        ' This second pass must follow the first, because a slot not yet written would read Third
        ' as 0. The / operator in VB always divides in floating point, so 18 / 16 gives 1.125,
        ' whereas integer division with \ would give 1. Slot 1: 1.125 - 0.625 = 0.5.
        dblDimensionsTable(1, 1) = 18 / 16 - tBeamDesignationArray(1).Third
        dblDimensionsTable(1, 2) = 17 / 16 - tBeamDesignationArray(2).Third
        ' Written as 1.0 rather than 16/16, but the value is the same. Across slots 1 to 3 the
        ' numerator falls 18, 17, 16 sixteenths while Third falls by one sixteenth each time, so
        ' all three results are 0.5.
        dblDimensionsTable(1, 3) = 1.0 - tBeamDesignationArray(3).Third '1.0

        ' Slot 4: 28/16 - 1.125 = 1.75 - 1.125 = 0.625. The numerator drops by the same sixteenths
        ' as Third through slot 10, for example 18/16 - 0.5 = 0.625, so this group is the only one
        ' whose entries come out at 0.625.
        dblDimensionsTable(1, 4) = (28 / 16) - tBeamDesignationArray(4).Third
        dblDimensionsTable(1, 5) = (26 / 16) - tBeamDesignationArray(5).Third
        dblDimensionsTable(1, 6) = (24 / 16) - tBeamDesignationArray(6).Third
        dblDimensionsTable(1, 7) = (22 / 16) - tBeamDesignationArray(7).Third
        dblDimensionsTable(1, 8) = (20 / 16) - tBeamDesignationArray(8).Third '1.25
        dblDimensionsTable(1, 9) = (19 / 16) - tBeamDesignationArray(9).Third
        dblDimensionsTable(1, 10) = (18 / 16) - tBeamDesignationArray(10).Third

        ' Slot 11: 1.5 - 1 = 0.5. Slot 17: 15/16 - 7/16 = 0.5. Every entry in slots 11 to 17
        ' yields 0.5.
        dblDimensionsTable(1, 11) = 24 / 16 - tBeamDesignationArray(11).Third
        dblDimensionsTable(1, 12) = (22 / 16) - tBeamDesignationArray(12).Third
        dblDimensionsTable(1, 13) = 20 / 16 - tBeamDesignationArray(13).Third
        dblDimensionsTable(1, 14) = 18 / 16 - tBeamDesignationArray(14).Third '1.125
        dblDimensionsTable(1, 15) = 17 / 16 - tBeamDesignationArray(15).Third
        dblDimensionsTable(1, 16) = 16 / 16 - tBeamDesignationArray(16).Third '1.0
        dblDimensionsTable(1, 17) = 15 / 16 - tBeamDesignationArray(17).Third

        ' The numerators 24, 20, 17, 16 skip in step with the gaps in Third. For example, slot 19
        ' gives 1.25 - 0.75 = 0.5.
        dblDimensionsTable(1, 18) = 24 / 16 - tBeamDesignationArray(18).Third
        dblDimensionsTable(1, 19) = 20 / 16 - tBeamDesignationArray(19).Third
        dblDimensionsTable(1, 20) = 17 / 16 - tBeamDesignationArray(20).Third
        dblDimensionsTable(1, 21) = 16 / 16 - tBeamDesignationArray(21).Third  '1.0

        ' Slot 25: 14/16 - 0.375 = 0.875 - 0.375 = 0.5, the same value as every other entry in
        ' slots 22 to 25.
        dblDimensionsTable(1, 22) = 20 / 16 - tBeamDesignationArray(22).Third
        dblDimensionsTable(1, 23) = 18 / 16 - tBeamDesignationArray(23).Third
        dblDimensionsTable(1, 24) = 16 / 16 - tBeamDesignationArray(24).Third
        dblDimensionsTable(1, 25) = 14 / 16 - tBeamDesignationArray(25).Third '0.875

        '6x6
        dblDimensionsTable(1, 26) = 24 / 16 - tBeamDesignationArray(26).Third
        dblDimensionsTable(1, 27) = 22 / 16 - tBeamDesignationArray(27).Third
        dblDimensionsTable(1, 28) = 20 / 16 - tBeamDesignationArray(28).Third
        dblDimensionsTable(1, 29) = 18 / 16 - tBeamDesignationArray(29).Third
        dblDimensionsTable(1, 30) = 17 / 16 - tBeamDesignationArray(30).Third
        dblDimensionsTable(1, 31) = 16 / 16 - tBeamDesignationArray(31).Third
        dblDimensionsTable(1, 32) = 15 / 16 - tBeamDesignationArray(32).Third
        dblDimensionsTable(1, 33) = 14 / 16 - tBeamDesignationArray(33).Third
        dblDimensionsTable(1, 34) = 13 / 16 - tBeamDesignationArray(34).Third

        '6x4
        dblDimensionsTable(1, 35) = 22 / 16 - tBeamDesignationArray(35).Third
        dblDimensionsTable(1, 36) = 20 / 16 - tBeamDesignationArray(36).Third
        dblDimensionsTable(1, 37) = 18 / 16 - tBeamDesignationArray(37).Third
        dblDimensionsTable(1, 38) = 17 / 16 - tBeamDesignationArray(38).Third
        dblDimensionsTable(1, 39) = 16 / 16 - tBeamDesignationArray(39).Third
        dblDimensionsTable(1, 40) = 15 / 16 - tBeamDesignationArray(40).Third
        dblDimensionsTable(1, 41) = 14 / 16 - tBeamDesignationArray(41).Third
        dblDimensionsTable(1, 42) = 13 / 16 - tBeamDesignationArray(42).Third

        '6x 3.5
        dblDimensionsTable(1, 43) = 16 / 16 - tBeamDesignationArray(43).Third
        dblDimensionsTable(1, 44) = 14 / 16 - tBeamDesignationArray(44).Third
        dblDimensionsTable(1, 45) = 13 / 16 - tBeamDesignationArray(45).Third

        '5x5
        dblDimensionsTable(1, 46) = 22 / 16 - tBeamDesignationArray(46).Third
        dblDimensionsTable(1, 47) = 20 / 16 - tBeamDesignationArray(47).Third
        dblDimensionsTable(1, 48) = 18 / 16 - tBeamDesignationArray(48).Third
        dblDimensionsTable(1, 49) = 16 / 16 - tBeamDesignationArray(49).Third
        dblDimensionsTable(1, 50) = 15 / 16 - tBeamDesignationArray(50).Third
        dblDimensionsTable(1, 51) = 14 / 16 - tBeamDesignationArray(51).Third
        dblDimensionsTable(1, 52) = 13 / 16 - tBeamDesignationArray(52).Third

        '5x 3.5
        dblDimensionsTable(1, 53) = 20 / 16 - tBeamDesignationArray(53).Third
        dblDimensionsTable(1, 54) = 18 / 16 - tBeamDesignationArray(54).Third
        dblDimensionsTable(1, 55) = 16 / 16 - tBeamDesignationArray(55).Third
        dblDimensionsTable(1, 56) = 15 / 16 - tBeamDesignationArray(56).Third
        dblDimensionsTable(1, 57) = 14 / 16 - tBeamDesignationArray(57).Third
        dblDimensionsTable(1, 58) = 13 / 16 - tBeamDesignationArray(58).Third
        dblDimensionsTable(1, 59) = 12 / 16 - tBeamDesignationArray(59).Third

        '5x 3
        dblDimensionsTable(1, 60) = 18 / 16 - tBeamDesignationArray(60).Third

        dblDimensionsTable(1, 61) = 16 / 16 - tBeamDesignationArray(61).Third
        dblDimensionsTable(1, 62) = 15 / 16 - tBeamDesignationArray(62).Third
        dblDimensionsTable(1, 63) = 14 / 16 - tBeamDesignationArray(63).Third
        dblDimensionsTable(1, 64) = 13 / 16 - tBeamDesignationArray(64).Third
        dblDimensionsTable(1, 65) = 12 / 16 - tBeamDesignationArray(65).Third


        '4x4
        dblDimensionsTable(1, 66) = 18 / 16 - tBeamDesignationArray(66).Third
        dblDimensionsTable(1, 67) = 16 / 16 - tBeamDesignationArray(67).Third
        dblDimensionsTable(1, 68) = 14 / 16 - tBeamDesignationArray(68).Third
        dblDimensionsTable(1, 69) = 13 / 16 - tBeamDesignationArray(69).Third
        dblDimensionsTable(1, 70) = 12 / 16 - tBeamDesignationArray(70).Third '0.75
        dblDimensionsTable(1, 71) = 11 / 16 - tBeamDesignationArray(71).Third

        dblDimensionsTable(1, 72) = 10 / 16 - tBeamDesignationArray(72).Third

        '4x 3.5
        dblDimensionsTable(1, 73) = 15 / 16 - tBeamDesignationArray(73).Third
        dblDimensionsTable(1, 74) = 14 / 16 - tBeamDesignationArray(74).Third
        dblDimensionsTable(1, 75) = 13 / 16 - tBeamDesignationArray(75).Third
        dblDimensionsTable(1, 76) = 12 / 16 - tBeamDesignationArray(76).Third
        dblDimensionsTable(1, 77) = 11 / 16 - tBeamDesignationArray(77).Third

        '4x 3
        dblDimensionsTable(1, 78) = 15 / 16 - tBeamDesignationArray(78).Third
        dblDimensionsTable(1, 79) = 14 / 16 - tBeamDesignationArray(79).Third
        dblDimensionsTable(1, 80) = 13 / 16 - tBeamDesignationArray(80).Third
        dblDimensionsTable(1, 81) = 12 / 16 - tBeamDesignationArray(81).Third
        dblDimensionsTable(1, 82) = 11 / 16 - tBeamDesignationArray(82).Third

        '3 1/2x3 1/2
        dblDimensionsTable(1, 83) = 14 / 16 - tBeamDesignationArray(83).Third
        dblDimensionsTable(1, 84) = 13 / 16 - tBeamDesignationArray(84).Third
        dblDimensionsTable(1, 85) = 12 / 16 - tBeamDesignationArray(85).Third
        dblDimensionsTable(1, 86) = 11 / 16 - tBeamDesignationArray(86).Third
        dblDimensionsTable(1, 87) = 10 / 16 - tBeamDesignationArray(87).Third

        '3 1/2x3
        dblDimensionsTable(1, 88) = 15 / 16 - tBeamDesignationArray(88).Third
        dblDimensionsTable(1, 89) = 14 / 16 - tBeamDesignationArray(89).Third
        dblDimensionsTable(1, 90) = 13 / 16 - tBeamDesignationArray(90).Third
        dblDimensionsTable(1, 91) = 12 / 16 - tBeamDesignationArray(91).Third
        dblDimensionsTable(1, 92) = 11 / 16 - tBeamDesignationArray(92).Third

        '3 1/2x2.5
        dblDimensionsTable(1, 93) = 15 / 16 - tBeamDesignationArray(93).Third
        dblDimensionsTable(1, 94) = 14 / 16 - tBeamDesignationArray(94).Third
        dblDimensionsTable(1, 95) = 13 / 16 - tBeamDesignationArray(95).Third
        dblDimensionsTable(1, 96) = 12 / 16 - tBeamDesignationArray(96).Third
        dblDimensionsTable(1, 97) = 11 / 16 - tBeamDesignationArray(97).Third

        '3 x 3
        dblDimensionsTable(1, 98) = 13 / 16 - tBeamDesignationArray(98).Third
        dblDimensionsTable(1, 99) = 12 / 16 - tBeamDesignationArray(99).Third
        dblDimensionsTable(1, 100) = 11 / 16 - tBeamDesignationArray(100).Third
        dblDimensionsTable(1, 101) = 10 / 16 - tBeamDesignationArray(101).Third
        dblDimensionsTable(1, 102) = 9 / 16 - tBeamDesignationArray(102).Third
        dblDimensionsTable(1, 103) = 8 / 16 - tBeamDesignationArray(103).Third

        '3 x 2.5
        dblDimensionsTable(1, 104) = 14 / 16 - tBeamDesignationArray(104).Third
        dblDimensionsTable(1, 105) = 13 / 16 - tBeamDesignationArray(105).Third
        dblDimensionsTable(1, 106) = 12 / 16 - tBeamDesignationArray(106).Third
        dblDimensionsTable(1, 107) = 11 / 16 - tBeamDesignationArray(107).Third
        dblDimensionsTable(1, 108) = 10 / 16 - tBeamDesignationArray(108).Third
        dblDimensionsTable(1, 109) = 9 / 16 - tBeamDesignationArray(109).Third

        '3 x 2
        dblDimensionsTable(1, 110) = 13 / 16 - tBeamDesignationArray(110).Third
        dblDimensionsTable(1, 111) = 12 / 16 - tBeamDesignationArray(111).Third
        dblDimensionsTable(1, 112) = 11 / 16 - tBeamDesignationArray(112).Third
        dblDimensionsTable(1, 113) = 10 / 16 - tBeamDesignationArray(113).Third
        dblDimensionsTable(1, 114) = 9 / 16 - tBeamDesignationArray(114).Third
        dblDimensionsTable(1, 115) = 8 / 16 - tBeamDesignationArray(115).Third

        '2.5 x 2.5
        dblDimensionsTable(1, 116) = 13 / 16 - tBeamDesignationArray(116).Third
        dblDimensionsTable(1, 117) = 11 / 16 - tBeamDesignationArray(117).Third
        dblDimensionsTable(1, 118) = 10 / 16 - tBeamDesignationArray(118).Third
        dblDimensionsTable(1, 119) = 9 / 16 - tBeamDesignationArray(119).Third
        dblDimensionsTable(1, 120) = 8 / 16 - tBeamDesignationArray(120).Third

        '2.5 x 2
        dblDimensionsTable(1, 121) = 11 / 16 - tBeamDesignationArray(121).Third
        dblDimensionsTable(1, 122) = 10 / 16 - tBeamDesignationArray(122).Third
        dblDimensionsTable(1, 123) = 9 / 16 - tBeamDesignationArray(123).Third
        dblDimensionsTable(1, 124) = 8 / 16 - tBeamDesignationArray(124).Third

        '2 x 2
        dblDimensionsTable(1, 125) = 10 / 16 - tBeamDesignationArray(125).Third
        dblDimensionsTable(1, 126) = 9 / 16 - tBeamDesignationArray(126).Third
        dblDimensionsTable(1, 127) = 8 / 16 - tBeamDesignationArray(127).Third
        dblDimensionsTable(1, 128) = 7 / 16 - tBeamDesignationArray(128).Third
        dblDimensionsTable(1, 129) = 6 / 16 - tBeamDesignationArray(129).Third

        '1 3/4x1 3/4
        dblDimensionsTable(1, 130) = 8 / 16 - tBeamDesignationArray(130).Third
        dblDimensionsTable(1, 131) = 7 / 16 - tBeamDesignationArray(131).Third
        '1 1/2x1 1/2
        dblDimensionsTable(1, 132) = 7 / 16 - tBeamDesignationArray(132).Third
        dblDimensionsTable(1, 133) = 6 / 16 - tBeamDesignationArray(133).Third
        '1 1/4x1 1/4
        dblDimensionsTable(1, 134) = 7 / 16 - tBeamDesignationArray(134).Third
        dblDimensionsTable(1, 135) = 6 / 16 - tBeamDesignationArray(135).Third
        '1 1/8x1 1/8
        dblDimensionsTable(1, 136) = 7 / 32 - tBeamDesignationArray(136).Third
        '1 X 1
        dblDimensionsTable(1, 137) = 1 / 4 - tBeamDesignationArray(137).Third

    End Sub

End Module
