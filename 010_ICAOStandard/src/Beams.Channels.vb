Imports ICAOStandard
Namespace Global.ICAOStandard
Partial Module Beams

    ''' <summary>
    ''' Rebuilds dblDimensionsTable and tBeamDesignationArray for one channel series chosen by
    ''' intShapeType: 1 fills 29 sizes and 2 fills 35. Any other value matches no Case, so both
    ''' tables keep what they held before. intShapeType is only read here and never assigned, so
    ''' ByRef has no effect on the caller.
    ''' </summary>
    Public Sub SetChannelDimensions(ByRef intShapeType As Short)

        ' Each Case runs in the same order: resize both tables, fill the designations, write rows
        ' 2 to 6, then write row 1. Row 1 makes one call to LargestChannelFlangeHeight per index,
        ' 29 calls in Case 1 and 35 in Case 2. intShapeType is a Short compared only against the
        ' literals 1 and 2. A value such as 0, 3 or -1 therefore runs no statement and raises
        ' nothing here, and nothing returned by this method tells the caller whether the tables
        ' were rebuilt.
        Select Case intShapeType
            '   Metric american standard channels
            Case 1
                ' ReDim without Preserve discards the previous table, so sizes from the two series
                ' can never be mixed. Rows 1 to 6 hold the six dimensions and columns 1 to 29 the
                ' sizes. Row 0 and column 0 are allocated but never filled, so they keep their
                ' default of 0.
                ReDim dblDimensionsTable(6, 29)

                ' Declared inside the Case, which is its own scope, so Case 2 can declare the same
                ' name again.
                Dim struDesignationBlock As tBeamDesignation
                ' The upper bound must equal the second bound of dblDimensionsTable. Entry j names
                ' the size whose dimensions are in column j, so adding or moving a size means
                ' changing all seven lists and both bounds. Index 0 is left at its default.
                ReDim tBeamDesignationArray(29)

                '   15 " series
                struDesignationBlock.First = 15
                ' First is set once per group and carries over to the following entries, which
                ' only change Second_Renamed. A new group must set First before its first entry,
                ' or it inherits the previous depth. Groups here have 3, 3, 4, 3, 3, 3, 3, 2, 2
                ' and 3 sizes, 29 in all, and within each group Second_Renamed falls from the
                ' first entry to the last.
                struDesignationBlock.Second_Renamed = 50
                ' struDesignationBlock has its fields set without New, so tBeamDesignation is a
                ' structure and this assignment stores a copy. That copy is what lets one block be
                ' reused for every entry: changing Second_Renamed on the next line leaves entry 1
                ' as it was stored.
                tBeamDesignationArray(1) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 40
                tBeamDesignationArray(2) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 33.9
                tBeamDesignationArray(3) = struDesignationBlock

                '   12" series
                struDesignationBlock.First = 12
                ' Each group restarts Second_Renamed at its own largest value. The list as a whole
                ' is therefore ordered by First, falling 15, 12, 10, 9, 8, 7, 6, 5, 4, 3, and not
                ' by Second_Renamed.
                struDesignationBlock.Second_Renamed = 30
                tBeamDesignationArray(4) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 25
                tBeamDesignationArray(5) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 20.7
                tBeamDesignationArray(6) = struDesignationBlock

                '   10" series
                struDesignationBlock.First = 10
                ' Second_Renamed alone does not identify a size. 30 and 25 appear here at indices
                ' 7 and 8 and also in the 12 inch group at indices 4 and 5, and 20 appears at
                ' index 9 and again at index 11. Only the pair of First and Second_Renamed is
                ' distinct across all 29 entries.
                struDesignationBlock.Second_Renamed = 30
                tBeamDesignationArray(7) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 25
                tBeamDesignationArray(8) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 20
                tBeamDesignationArray(9) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 15.3
                tBeamDesignationArray(10) = struDesignationBlock

                '   9" series
                struDesignationBlock.First = 9
                struDesignationBlock.Second_Renamed = 20
                tBeamDesignationArray(11) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 15
                tBeamDesignationArray(12) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 13.4
                tBeamDesignationArray(13) = struDesignationBlock

                '   8" series
                struDesignationBlock.First = 8
                struDesignationBlock.Second_Renamed = 18.75
                tBeamDesignationArray(14) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 13.75
                tBeamDesignationArray(15) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 11.5
                tBeamDesignationArray(16) = struDesignationBlock

                '   7" series
                struDesignationBlock.First = 7
                struDesignationBlock.Second_Renamed = 14.75
                tBeamDesignationArray(17) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 12.25
                tBeamDesignationArray(18) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 9.8
                tBeamDesignationArray(19) = struDesignationBlock

                '   6" series
                struDesignationBlock.First = 6
                struDesignationBlock.Second_Renamed = 13
                tBeamDesignationArray(20) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 10.5
                tBeamDesignationArray(21) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 8.2
                tBeamDesignationArray(22) = struDesignationBlock

                '   5" series
                struDesignationBlock.First = 5
                struDesignationBlock.Second_Renamed = 9
                tBeamDesignationArray(23) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 6.7
                tBeamDesignationArray(24) = struDesignationBlock

                '   4" series
                struDesignationBlock.First = 4
                struDesignationBlock.Second_Renamed = 7.25
                tBeamDesignationArray(25) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 5.4
                tBeamDesignationArray(26) = struDesignationBlock

                '   3" series
                struDesignationBlock.First = 3
                struDesignationBlock.Second_Renamed = 6
                tBeamDesignationArray(27) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 5
                tBeamDesignationArray(28) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 4.1
                tBeamDesignationArray(29) = struDesignationBlock

                '   Section height
                dblDimensionsTable(2, 1) = 15
                ' Each height equals the First set for the same index above. For example, indices
                ' 1 to 3 are 15 and indices 27 to 29 are 3, so any edit to a designation's depth
                ' has to be repeated here.
                dblDimensionsTable(2, 2) = 15
                dblDimensionsTable(2, 3) = 15
                dblDimensionsTable(2, 4) = 12
                dblDimensionsTable(2, 5) = 12
                dblDimensionsTable(2, 6) = 12
                dblDimensionsTable(2, 7) = 10
                dblDimensionsTable(2, 8) = 10
                dblDimensionsTable(2, 9) = 10
                dblDimensionsTable(2, 10) = 10
                dblDimensionsTable(2, 11) = 9
                dblDimensionsTable(2, 12) = 9
                dblDimensionsTable(2, 13) = 9
                dblDimensionsTable(2, 14) = 8
                dblDimensionsTable(2, 15) = 8
                dblDimensionsTable(2, 16) = 8
                dblDimensionsTable(2, 17) = 7
                dblDimensionsTable(2, 18) = 7
                dblDimensionsTable(2, 19) = 7
                dblDimensionsTable(2, 20) = 6
                dblDimensionsTable(2, 21) = 6
                dblDimensionsTable(2, 22) = 6
                dblDimensionsTable(2, 23) = 5
                dblDimensionsTable(2, 24) = 5
                dblDimensionsTable(2, 25) = 4
                dblDimensionsTable(2, 26) = 4
                dblDimensionsTable(2, 27) = 3
                dblDimensionsTable(2, 28) = 3
                dblDimensionsTable(2, 29) = 3


                '   Web thickness
                dblDimensionsTable(3, 1) = 0.716
                ' Within every depth group of this series, flange width minus web thickness is the
                ' same. For the 15 inch sizes, 3.716 - 0.716 = 3.52 - 0.52 = 3.4 - 0.4 = 3.0, and
                ' for the 3 inch sizes, 1.596 - 0.356 = 1.41 - 0.17 = 1.24. A change to one of
                ' these two rows needs the same change in the other to keep that.
                dblDimensionsTable(3, 2) = 0.52
                dblDimensionsTable(3, 3) = 0.4
                ' From 3 to 10 inches, the fixed difference between flange width and web thickness
                ' rises by 0.16 per inch of depth: 1.24, 1.40, 1.56, 1.72, 1.88, 2.04, 2.20 and
                ' 2.36. The 12 inch sizes break that step, giving 3.17 - 0.51 = 2.66.
                dblDimensionsTable(3, 4) = 0.51
                dblDimensionsTable(3, 5) = 0.387
                dblDimensionsTable(3, 6) = 0.282
                ' Web thickness falls within each group in the same order as Second_Renamed, for
                ' example 0.673, 0.526, 0.379 and 0.24 against 30, 25, 20 and 15.3. If entries are
                ' reordered, this row and the designation list have to move together.
                dblDimensionsTable(3, 7) = 0.673
                dblDimensionsTable(3, 8) = 0.526
                dblDimensionsTable(3, 9) = 0.379
                dblDimensionsTable(3, 10) = 0.24
                dblDimensionsTable(3, 11) = 0.448
                dblDimensionsTable(3, 12) = 0.285
                dblDimensionsTable(3, 13) = 0.233
                dblDimensionsTable(3, 14) = 0.487
                dblDimensionsTable(3, 15) = 0.303
                dblDimensionsTable(3, 16) = 0.22
                dblDimensionsTable(3, 17) = 0.419
                dblDimensionsTable(3, 18) = 0.314
                dblDimensionsTable(3, 19) = 0.21
                dblDimensionsTable(3, 20) = 0.437
                dblDimensionsTable(3, 21) = 0.314
                dblDimensionsTable(3, 22) = 0.2
                dblDimensionsTable(3, 23) = 0.325
                dblDimensionsTable(3, 24) = 0.19
                dblDimensionsTable(3, 25) = 0.321
                dblDimensionsTable(3, 26) = 0.184
                dblDimensionsTable(3, 27) = 0.356
                dblDimensionsTable(3, 28) = 0.258
                dblDimensionsTable(3, 29) = 0.17

                '   Flange width
                dblDimensionsTable(4, 1) = 3.716
                dblDimensionsTable(4, 2) = 3.52
                dblDimensionsTable(4, 3) = 3.4
                dblDimensionsTable(4, 4) = 3.17
                dblDimensionsTable(4, 5) = 3.047
                dblDimensionsTable(4, 6) = 2.942
                ' A table ordered by index is not ordered by width. Index 7 at 3.033 is wider than
                ' index 6 at 2.942, and index 11 at 2.648 is wider than index 10 at 2.6, because
                ' each group starts again from its own widest size.
                dblDimensionsTable(4, 7) = 3.033
                ' With width minus web fixed inside a group, both rows drop by the same amount
                ' from one size to the next. For the 10 inch sizes, going from index 7 to index 8,
                ' width goes from 3.033 to 2.886 and web from 0.673 to 0.526, both down 0.147.
                dblDimensionsTable(4, 8) = 2.886
                dblDimensionsTable(4, 9) = 2.739
                dblDimensionsTable(4, 10) = 2.6
                dblDimensionsTable(4, 11) = 2.648
                dblDimensionsTable(4, 12) = 2.485
                dblDimensionsTable(4, 13) = 2.433
                dblDimensionsTable(4, 14) = 2.527
                dblDimensionsTable(4, 15) = 2.343
                dblDimensionsTable(4, 16) = 2.26
                dblDimensionsTable(4, 17) = 2.299
                dblDimensionsTable(4, 18) = 2.194
                dblDimensionsTable(4, 19) = 2.09
                dblDimensionsTable(4, 20) = 2.157
                dblDimensionsTable(4, 21) = 2.034
                dblDimensionsTable(4, 22) = 1.92
                dblDimensionsTable(4, 23) = 1.885
                dblDimensionsTable(4, 24) = 1.75
                dblDimensionsTable(4, 25) = 1.721
                dblDimensionsTable(4, 26) = 1.584
                dblDimensionsTable(4, 27) = 1.596
                dblDimensionsTable(4, 28) = 1.498
                dblDimensionsTable(4, 29) = 1.41

                '   Flange thickness
                dblDimensionsTable(5, 1) = 0.65
                ' This series uses one flange thickness per depth group, for example 0.65 for
                ' indices 1 to 3 and 0.273 for indices 27 to 29.
                dblDimensionsTable(5, 2) = 0.65
                dblDimensionsTable(5, 3) = 0.65
                dblDimensionsTable(5, 4) = 0.501
                dblDimensionsTable(5, 5) = 0.501
                dblDimensionsTable(5, 6) = 0.501
                ' From 10 inches down, the per-group thickness drops by 0.023 or 0.024 per inch of
                ' depth: 0.436, 0.413, 0.39, 0.366, 0.343, 0.32, 0.296 and 0.273. The step from 12
                ' to 10 inches is larger, 0.501 - 0.436 = 0.065, so thickness falls with depth
                ' throughout this series.
                dblDimensionsTable(5, 7) = 0.436
                dblDimensionsTable(5, 8) = 0.436
                dblDimensionsTable(5, 9) = 0.436
                dblDimensionsTable(5, 10) = 0.436
                dblDimensionsTable(5, 11) = 0.413
                dblDimensionsTable(5, 12) = 0.413
                dblDimensionsTable(5, 13) = 0.413
                dblDimensionsTable(5, 14) = 0.39
                dblDimensionsTable(5, 15) = 0.39
                dblDimensionsTable(5, 16) = 0.39
                dblDimensionsTable(5, 17) = 0.366
                dblDimensionsTable(5, 18) = 0.366
                dblDimensionsTable(5, 19) = 0.366
                dblDimensionsTable(5, 20) = 0.343
                dblDimensionsTable(5, 21) = 0.343
                dblDimensionsTable(5, 22) = 0.343
                dblDimensionsTable(5, 23) = 0.32
                dblDimensionsTable(5, 24) = 0.32
                dblDimensionsTable(5, 25) = 0.296
                dblDimensionsTable(5, 26) = 0.296
                dblDimensionsTable(5, 27) = 0.273
                dblDimensionsTable(5, 28) = 0.273
                dblDimensionsTable(5, 29) = 0.273

                '   Corner radius
                dblDimensionsTable(6, 1) = 0.625
                ' Every nonzero radius in this row is a multiple of 1/16: 0.625 = 10/16, 0.5 =
                ' 8/16, 0.4375 = 7/16, 0.375 = 6/16 and 0.3125 = 5/16.
                dblDimensionsTable(6, 2) = 0.625
                dblDimensionsTable(6, 3) = 0.625
                dblDimensionsTable(6, 4) = 0.5
                dblDimensionsTable(6, 5) = 0.5
                dblDimensionsTable(6, 6) = 0.5
                ' Unlike flange thickness, one radius can span two depth groups. 7/16 covers the
                ' 10 and 9 inch sizes at indices 7 to 13, and 6/16 covers the 8 and 7 inch sizes
                ' at indices 14 to 19.
                dblDimensionsTable(6, 7) = 0.4375
                dblDimensionsTable(6, 8) = 0.4375
                dblDimensionsTable(6, 9) = 0.4375
                dblDimensionsTable(6, 10) = 0.4375
                dblDimensionsTable(6, 11) = 0.4375
                dblDimensionsTable(6, 12) = 0.4375
                dblDimensionsTable(6, 13) = 0.4375
                dblDimensionsTable(6, 14) = 0.375
                dblDimensionsTable(6, 15) = 0.375
                dblDimensionsTable(6, 16) = 0.375
                dblDimensionsTable(6, 17) = 0.375
                dblDimensionsTable(6, 18) = 0.375
                dblDimensionsTable(6, 19) = 0.375
                dblDimensionsTable(6, 20) = 0.3125
                dblDimensionsTable(6, 21) = 0.3125
                dblDimensionsTable(6, 22) = 0.3125
                dblDimensionsTable(6, 23) = 0.3125
                ' Zero is stored for several of the smaller sizes, so code reading this row can
                ' get 0 rather than a positive radius.
                dblDimensionsTable(6, 24) = 0
                ' Index 25 is the only 4 inch size with a nonzero radius, so a zero here does not
                ' mark a whole depth group. The 5 inch pair is 0.3125 then 0, the 4 inch pair is
                ' 0.3125 then 0, and all three 3 inch sizes are 0.
                dblDimensionsTable(6, 25) = 0.3125
                dblDimensionsTable(6, 26) = 0
                dblDimensionsTable(6, 27) = 0
                dblDimensionsTable(6, 28) = 0
                dblDimensionsTable(6, 29) = 0


                'Workpoint height
                dblDimensionsTable(1, 1) = 1.4375 - LargestChannelFlangeHeight(1)
                ' Row 1 is written last, after rows 2 to 6 of this series are in place. Each entry
                ' is a constant for its depth group minus LargestChannelFlangeHeight of the same
                ' index, so index 1 is 1.4375 - LargestChannelFlangeHeight(1). The constants are
                ' in sixteenths: 1.4375 = 23/16 and 0.6875 = 11/16. Groups may share a constant:
                ' the 9 and 8 inch sizes, indices 11 to 16, all use 0.9375.
                dblDimensionsTable(1, 2) = 1.4375 - LargestChannelFlangeHeight(2)
                dblDimensionsTable(1, 3) = 1.4375 - LargestChannelFlangeHeight(3)
                ' The per-group constants fall in sixteenths as depth falls: 18/16 for 12 inches,
                ' 16/16 for 10, 15/16 for 9 and 8, 14/16 for 7, 13/16 for 6, 12/16 for 5, and
                ' 11/16 for 4 and 3.
                dblDimensionsTable(1, 4) = 1.125 - LargestChannelFlangeHeight(4)
                dblDimensionsTable(1, 5) = 1.125 - LargestChannelFlangeHeight(5)
                dblDimensionsTable(1, 6) = 1.125 - LargestChannelFlangeHeight(6)
                ' Worked case for index 7: a return of 0.25 from LargestChannelFlangeHeight(7)
                ' stores 1 - 0.25 = 0.75. A return above 1 would store a negative value, since
                ' nothing here limits the difference.
                dblDimensionsTable(1, 7) = 1 - LargestChannelFlangeHeight(7)
                dblDimensionsTable(1, 8) = 1 - LargestChannelFlangeHeight(8)
                dblDimensionsTable(1, 9) = 1 - LargestChannelFlangeHeight(9)
                dblDimensionsTable(1, 10) = 1 - LargestChannelFlangeHeight(10)
                dblDimensionsTable(1, 11) = 0.9375 - LargestChannelFlangeHeight(11)
                dblDimensionsTable(1, 12) = 0.9375 - LargestChannelFlangeHeight(12)
                dblDimensionsTable(1, 13) = 0.9375 - LargestChannelFlangeHeight(13)
                dblDimensionsTable(1, 14) = 0.9375 - LargestChannelFlangeHeight(14)
                dblDimensionsTable(1, 15) = 0.9375 - LargestChannelFlangeHeight(15)
                dblDimensionsTable(1, 16) = 0.9375 - LargestChannelFlangeHeight(16)
                dblDimensionsTable(1, 17) = 0.875 - LargestChannelFlangeHeight(17)
                dblDimensionsTable(1, 18) = 0.875 - LargestChannelFlangeHeight(18)
                dblDimensionsTable(1, 19) = 0.875 - LargestChannelFlangeHeight(19)
                dblDimensionsTable(1, 20) = 0.8125 - LargestChannelFlangeHeight(20)
                dblDimensionsTable(1, 21) = 0.8125 - LargestChannelFlangeHeight(21)
                dblDimensionsTable(1, 22) = 0.8125 - LargestChannelFlangeHeight(22)
                dblDimensionsTable(1, 23) = 0.75 - LargestChannelFlangeHeight(23)
                dblDimensionsTable(1, 24) = 0.75 - LargestChannelFlangeHeight(24)
                dblDimensionsTable(1, 25) = 0.6875 - LargestChannelFlangeHeight(25)
                dblDimensionsTable(1, 26) = 0.6875 - LargestChannelFlangeHeight(26)
                dblDimensionsTable(1, 27) = 0.6875 - LargestChannelFlangeHeight(27)
                dblDimensionsTable(1, 28) = 0.6875 - LargestChannelFlangeHeight(28)
                ' Column 29 is the last one written. After this line every column from 1 to 29 in
                ' rows 1 to 6 holds a value set by this Case, and the only literal zeros stored
                ' are in row 6.
                dblDimensionsTable(1, 29) = 0.6875 - LargestChannelFlangeHeight(29)


                '   Imperial american standard channels

            Case 2
                ' This Case uses the same layout as Case 1 with 35 sizes. This ReDim again
                ' discards whatever Case 1 or an earlier call left behind.
                ReDim dblDimensionsTable(6, 35)

                ' The upper bound 35 must match the 35 columns of dblDimensionsTable and the last
                ' index assigned below.
                ReDim tBeamDesignationArray(35)

                ' This is a fresh local, so no field value carries over from Case 1. Both First
                ' and Second_Renamed are set before the first store at index 1.
                Dim struDesignationBlock As tBeamDesignation

                '   18" series
                struDesignationBlock.First = 18
                ' The groups run 18, 13, 12, 10, 9, 8, 7 and 6 inches with 4, 4, 6, 7, 2, 5, 2 and
                ' 5 sizes, which adds up to 35. As in Case 1, only Second_Renamed changes within a
                ' group.
                struDesignationBlock.Second_Renamed = 58
                ' Depths 18 and 13 exist only in this series, and depths 5, 4 and 3 only in Case
                ' 1. The same index therefore names a different size depending on which Case last
                ' ran: index 1 is 15 and 50 after Case 1 but 18 and 58 after this one.
                tBeamDesignationArray(1) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 51.9
                tBeamDesignationArray(2) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 45.8
                tBeamDesignationArray(3) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 42.7
                tBeamDesignationArray(4) = struDesignationBlock

                '   13" series
                struDesignationBlock.First = 13
                struDesignationBlock.Second_Renamed = 50
                tBeamDesignationArray(5) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 40
                tBeamDesignationArray(6) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 35
                tBeamDesignationArray(7) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 31.8
                tBeamDesignationArray(8) = struDesignationBlock

                '   12" series
                struDesignationBlock.First = 12
                ' Second_Renamed values 50, 40 and 35 repeat from the 13 inch group at indices 5
                ' to 7, so in this series too only First together with Second_Renamed tells
                ' entries apart.
                struDesignationBlock.Second_Renamed = 50
                tBeamDesignationArray(9) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 45
                tBeamDesignationArray(10) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 40
                tBeamDesignationArray(11) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 35
                tBeamDesignationArray(12) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 31
                tBeamDesignationArray(13) = struDesignationBlock

                ' The entries at indices 14, 20, 21 and 28 carry the lowest Second_Renamed of
                ' their groups, 10.6, 8.4, 6.5 and 8.5. They are the same indices whose rows below
                ' leave their group's pattern.
                struDesignationBlock.Second_Renamed = 10.6
                tBeamDesignationArray(14) = struDesignationBlock

                '   10" series
                struDesignationBlock.First = 10
                struDesignationBlock.Second_Renamed = 41.1
                tBeamDesignationArray(15) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 33.6
                tBeamDesignationArray(16) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 28.5
                tBeamDesignationArray(17) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 25
                tBeamDesignationArray(18) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 22
                tBeamDesignationArray(19) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 8.4
                tBeamDesignationArray(20) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 6.5
                tBeamDesignationArray(21) = struDesignationBlock

                '   9" series
                struDesignationBlock.First = 9
                struDesignationBlock.Second_Renamed = 25.4
                tBeamDesignationArray(22) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 23.9
                tBeamDesignationArray(23) = struDesignationBlock

                '   8" series
                struDesignationBlock.First = 8
                struDesignationBlock.Second_Renamed = 22.8
                tBeamDesignationArray(24) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 21.4
                tBeamDesignationArray(25) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 20
                tBeamDesignationArray(26) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 18.7
                tBeamDesignationArray(27) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 8.5
                tBeamDesignationArray(28) = struDesignationBlock

                '   7" series
                struDesignationBlock.First = 7
                struDesignationBlock.Second_Renamed = 22.7
                tBeamDesignationArray(29) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 19.1
                tBeamDesignationArray(30) = struDesignationBlock

                '   6" series
                struDesignationBlock.First = 6
                struDesignationBlock.Second_Renamed = 18
                tBeamDesignationArray(31) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 15.3
                tBeamDesignationArray(32) = struDesignationBlock

                ' Unlike Case 1, Second_Renamed does not fall steadily through every group here:
                ' index 33 at 16.3 follows index 32 at 15.3. Code that walks this list must not
                ' rely on it being sorted within a depth.
                struDesignationBlock.Second_Renamed = 16.3
                tBeamDesignationArray(33) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 15.1
                tBeamDesignationArray(34) = struDesignationBlock

                struDesignationBlock.Second_Renamed = 12
                ' Index 35 has flange thickness 0.375 and workpoint constant 0.8125, values no
                ' other 6 inch entry shares. Its radius of 0.375 matches only index 32.
                tBeamDesignationArray(35) = struDesignationBlock

                '   Section height
                dblDimensionsTable(2, 1) = 18
                ' As in Case 1, each height equals the First of the same index, from 18 for
                ' indices 1 to 4 down to 6 for indices 31 to 35.
                dblDimensionsTable(2, 2) = 18
                dblDimensionsTable(2, 3) = 18
                dblDimensionsTable(2, 4) = 18
                dblDimensionsTable(2, 5) = 13
                dblDimensionsTable(2, 6) = 13
                dblDimensionsTable(2, 7) = 13
                dblDimensionsTable(2, 8) = 13
                dblDimensionsTable(2, 9) = 12
                dblDimensionsTable(2, 10) = 12
                dblDimensionsTable(2, 11) = 12
                dblDimensionsTable(2, 12) = 12
                dblDimensionsTable(2, 13) = 12
                dblDimensionsTable(2, 14) = 12
                ' The 10 inch run is the longest in this series, seven columns from 15 to 21,
                ' matching the seven designations with First = 10.
                dblDimensionsTable(2, 15) = 10
                dblDimensionsTable(2, 16) = 10
                dblDimensionsTable(2, 17) = 10
                dblDimensionsTable(2, 18) = 10
                dblDimensionsTable(2, 19) = 10
                dblDimensionsTable(2, 20) = 10
                dblDimensionsTable(2, 21) = 10
                dblDimensionsTable(2, 22) = 9
                dblDimensionsTable(2, 23) = 9
                dblDimensionsTable(2, 24) = 8
                dblDimensionsTable(2, 25) = 8
                dblDimensionsTable(2, 26) = 8
                dblDimensionsTable(2, 27) = 8
                dblDimensionsTable(2, 28) = 8
                dblDimensionsTable(2, 29) = 7
                dblDimensionsTable(2, 30) = 7
                dblDimensionsTable(2, 31) = 6
                dblDimensionsTable(2, 32) = 6
                dblDimensionsTable(2, 33) = 6
                dblDimensionsTable(2, 34) = 6
                dblDimensionsTable(2, 35) = 6

                '   Web thickness
                dblDimensionsTable(3, 1) = 0.7
                ' Flange width minus web thickness stays the same across sizes that differ only in
                ' these two rows. For indices 1 to 4, 4.2 - 0.7 = 3.95 - 0.45 = 3.5, and for
                ' indices 9 to 13, 4.135 - 0.835 = 3.67 - 0.37 = 3.3. Not every member of a depth
                ' group follows its neighbours: index 14 gives 1.5 - 0.19 = 1.31, and indices 15
                ' to 17 give 3.525 while 18 and 19 give 3.025.
                dblDimensionsTable(3, 2) = 0.6
                dblDimensionsTable(3, 3) = 0.5
                dblDimensionsTable(3, 4) = 0.45
                ' For the 13 inch sizes, indices 5 to 8, the difference is 4.412 - 0.787 = 4 -
                ' 0.375 = 3.625. For the 7 inch pair, indices 29 and 30, it is 3.603 - 0.503 =
                ' 3.452 - 0.352 = 3.1.
                dblDimensionsTable(3, 5) = 0.787
                dblDimensionsTable(3, 6) = 0.56
                dblDimensionsTable(3, 7) = 0.447
                dblDimensionsTable(3, 8) = 0.375
                dblDimensionsTable(3, 9) = 0.835
                dblDimensionsTable(3, 10) = 0.712
                dblDimensionsTable(3, 11) = 0.59
                dblDimensionsTable(3, 12) = 0.467
                dblDimensionsTable(3, 13) = 0.37
                dblDimensionsTable(3, 14) = 0.19
                dblDimensionsTable(3, 15) = 0.796
                dblDimensionsTable(3, 16) = 0.575
                dblDimensionsTable(3, 17) = 0.425
                dblDimensionsTable(3, 18) = 0.38
                dblDimensionsTable(3, 19) = 0.29
                dblDimensionsTable(3, 20) = 0.17
                dblDimensionsTable(3, 21) = 0.152
                dblDimensionsTable(3, 22) = 0.45
                dblDimensionsTable(3, 23) = 0.4
                dblDimensionsTable(3, 24) = 0.427
                dblDimensionsTable(3, 25) = 0.375
                dblDimensionsTable(3, 26) = 0.4
                dblDimensionsTable(3, 27) = 0.353
                dblDimensionsTable(3, 28) = 0.179
                dblDimensionsTable(3, 29) = 0.503
                dblDimensionsTable(3, 30) = 0.352
                dblDimensionsTable(3, 31) = 0.379
                dblDimensionsTable(3, 32) = 0.34
                dblDimensionsTable(3, 33) = 0.375
                dblDimensionsTable(3, 34) = 0.316
                dblDimensionsTable(3, 35) = 0.31

                '   Flange width
                dblDimensionsTable(4, 1) = 4.2
                dblDimensionsTable(4, 2) = 4.1
                dblDimensionsTable(4, 3) = 4
                dblDimensionsTable(4, 4) = 3.95
                dblDimensionsTable(4, 5) = 4.412
                dblDimensionsTable(4, 6) = 4.185
                dblDimensionsTable(4, 7) = 4.072
                dblDimensionsTable(4, 8) = 4
                dblDimensionsTable(4, 9) = 4.135
                dblDimensionsTable(4, 10) = 4.012
                dblDimensionsTable(4, 11) = 3.89
                dblDimensionsTable(4, 12) = 3.767
                dblDimensionsTable(4, 13) = 3.67
                dblDimensionsTable(4, 14) = 1.5
                dblDimensionsTable(4, 15) = 4.321
                dblDimensionsTable(4, 16) = 4.1
                dblDimensionsTable(4, 17) = 3.95
                dblDimensionsTable(4, 18) = 3.405
                dblDimensionsTable(4, 19) = 3.315
                ' Indices 14 and 20 store the same flange width, 1.5, but differ in web, 0.19
                ' against 0.17, and in flange thickness, 0.309 against 0.28.
                dblDimensionsTable(4, 20) = 1.5
                dblDimensionsTable(4, 21) = 1.127
                dblDimensionsTable(4, 22) = 3.5
                dblDimensionsTable(4, 23) = 3.45
                ' The 8 inch group splits into pairs. Indices 24 and 25 give 3.502 - 0.427 = 3.45
                ' - 0.375 = 3.075, and indices 26 and 27 give 3.025 - 0.4 = 2.978 - 0.353 = 2.625.
                ' Index 28 gives 1.874 - 0.179 = 1.695.
                dblDimensionsTable(4, 24) = 3.502
                dblDimensionsTable(4, 25) = 3.45
                dblDimensionsTable(4, 26) = 3.025
                dblDimensionsTable(4, 27) = 2.978
                dblDimensionsTable(4, 28) = 1.874
                dblDimensionsTable(4, 29) = 3.603
                dblDimensionsTable(4, 30) = 3.452
                ' In the 6 inch group only indices 33 and 34 share a difference, 2.625. Index 31
                ' gives 3.504 - 0.379 = 3.125, index 32 gives 3.5 - 0.34 = 3.16, and index 35
                ' gives 2.497 - 0.31 = 2.187.
                dblDimensionsTable(4, 31) = 3.504
                dblDimensionsTable(4, 32) = 3.5
                dblDimensionsTable(4, 33) = 3
                dblDimensionsTable(4, 34) = 2.941
                dblDimensionsTable(4, 35) = 2.497

                '   Flange thickness
                dblDimensionsTable(5, 1) = 0.625
                ' Flange thickness is not fixed per depth group in this series. Indices 14, 20, 21
                ' and 28 are thinner than the rest of their group, for example 0.309 against 0.7
                ' for the other 12 inch sizes.
                dblDimensionsTable(5, 2) = 0.625
                dblDimensionsTable(5, 3) = 0.625
                dblDimensionsTable(5, 4) = 0.625
                dblDimensionsTable(5, 5) = 0.61
                dblDimensionsTable(5, 6) = 0.61
                dblDimensionsTable(5, 7) = 0.61
                dblDimensionsTable(5, 8) = 0.61
                ' The 12 inch sizes at 0.7 are thicker than both the 13 inch sizes at 0.61 and the
                ' 18 inch sizes at 0.625. Flange thickness therefore does not fall with depth in
                ' this series as it does in Case 1.
                dblDimensionsTable(5, 9) = 0.7
                dblDimensionsTable(5, 10) = 0.7
                dblDimensionsTable(5, 11) = 0.7
                dblDimensionsTable(5, 12) = 0.7
                dblDimensionsTable(5, 13) = 0.7
                dblDimensionsTable(5, 14) = 0.309
                dblDimensionsTable(5, 15) = 0.575
                dblDimensionsTable(5, 16) = 0.575
                dblDimensionsTable(5, 17) = 0.575
                dblDimensionsTable(5, 18) = 0.575
                dblDimensionsTable(5, 19) = 0.575
                dblDimensionsTable(5, 20) = 0.28
                dblDimensionsTable(5, 21) = 0.202
                dblDimensionsTable(5, 22) = 0.55
                dblDimensionsTable(5, 23) = 0.55
                dblDimensionsTable(5, 24) = 0.525
                dblDimensionsTable(5, 25) = 0.525
                dblDimensionsTable(5, 26) = 0.5
                dblDimensionsTable(5, 27) = 0.5
                dblDimensionsTable(5, 28) = 0.311
                dblDimensionsTable(5, 29) = 0.5
                dblDimensionsTable(5, 30) = 0.5
                dblDimensionsTable(5, 31) = 0.475
                ' Index 32 at 0.385 and index 35 at 0.375 also stand apart from the 0.475 shared
                ' by indices 31, 33 and 34.
                dblDimensionsTable(5, 32) = 0.385
                dblDimensionsTable(5, 33) = 0.475
                dblDimensionsTable(5, 34) = 0.475
                dblDimensionsTable(5, 35) = 0.375

                '   Corner radius
                dblDimensionsTable(6, 1) = 0.625
                dblDimensionsTable(6, 2) = 0.625
                dblDimensionsTable(6, 3) = 0.625
                dblDimensionsTable(6, 4) = 0.625
                dblDimensionsTable(6, 5) = 0.625
                ' Index 5 keeps the 0.625 of the 18 inch sizes while the other 13 inch sizes use
                ' 0.5625. This row does not follow the depth groups either.
                dblDimensionsTable(6, 6) = 0.5625
                dblDimensionsTable(6, 7) = 0.5625
                dblDimensionsTable(6, 8) = 0.5625
                ' The 12 inch sizes take 0.6875 = 11/16, the largest radius stored in either
                ' series, above the 10/16 of the 18 inch sizes.
                dblDimensionsTable(6, 9) = 0.6875
                dblDimensionsTable(6, 10) = 0.6875
                dblDimensionsTable(6, 11) = 0.6875
                dblDimensionsTable(6, 12) = 0.6875
                dblDimensionsTable(6, 13) = 0.6875
                ' Indices 14, 20 and 21 store 0 here, the same sizes that have the narrowest
                ' flanges above.
                dblDimensionsTable(6, 14) = 0
                dblDimensionsTable(6, 15) = 0.5625
                dblDimensionsTable(6, 16) = 0.5625
                dblDimensionsTable(6, 17) = 0.5625
                dblDimensionsTable(6, 18) = 0.5625
                dblDimensionsTable(6, 19) = 0.5625
                dblDimensionsTable(6, 20) = 0
                dblDimensionsTable(6, 21) = 0
                dblDimensionsTable(6, 22) = 0.5625
                dblDimensionsTable(6, 23) = 0.5625
                dblDimensionsTable(6, 24) = 0.5
                dblDimensionsTable(6, 25) = 0.5
                dblDimensionsTable(6, 26) = 0.5
                dblDimensionsTable(6, 27) = 0.5
                ' Index 28 is the only 8 inch size below 0.5, at 0.3125, and index 32 is the only
                ' one of indices 31 to 34 below 0.5, at 0.375.
                dblDimensionsTable(6, 28) = 0.3125
                dblDimensionsTable(6, 29) = 0.5
                dblDimensionsTable(6, 30) = 0.5
                dblDimensionsTable(6, 31) = 0.5
                dblDimensionsTable(6, 32) = 0.375
                dblDimensionsTable(6, 33) = 0.5
                dblDimensionsTable(6, 34) = 0.5
                dblDimensionsTable(6, 35) = 0.375

                'Workpoint height

                dblDimensionsTable(1, 1) = 1.375 - LargestChannelFlangeHeight(1)
                ' The rule is the same as in Case 1, with this series' constants: 1.375 for
                ' indices 1 to 8 and 1.3125 for indices 9 to 13. The constant is not fixed per
                ' depth group here. Index 14 uses 0.6875 beside 1.3125, indices 20 and 21 use
                ' 0.6875 and 0.4375 beside 1.25, and index 32 uses 0.875 beside 1.0625, so each
                ' index has to be checked on its own when editing.
                dblDimensionsTable(1, 2) = 1.375 - LargestChannelFlangeHeight(2)
                dblDimensionsTable(1, 3) = 1.375 - LargestChannelFlangeHeight(3)
                dblDimensionsTable(1, 4) = 1.375 - LargestChannelFlangeHeight(4)
                dblDimensionsTable(1, 5) = 1.375 - LargestChannelFlangeHeight(5)
                dblDimensionsTable(1, 6) = 1.375 - LargestChannelFlangeHeight(6)
                dblDimensionsTable(1, 7) = 1.375 - LargestChannelFlangeHeight(7)
                dblDimensionsTable(1, 8) = 1.375 - LargestChannelFlangeHeight(8)
                ' The main constants fall by 1/16 from one run to the next: 22/16 for indices 1 to
                ' 8, 21/16, 20/16, 19/16, 18/16 and 17/16 for the 6 inch sizes.
                dblDimensionsTable(1, 9) = 1.3125 - LargestChannelFlangeHeight(9)
                dblDimensionsTable(1, 10) = 1.3125 - LargestChannelFlangeHeight(10)
                dblDimensionsTable(1, 11) = 1.3125 - LargestChannelFlangeHeight(11)
                dblDimensionsTable(1, 12) = 1.3125 - LargestChannelFlangeHeight(12)
                dblDimensionsTable(1, 13) = 1.3125 - LargestChannelFlangeHeight(13)
                dblDimensionsTable(1, 14) = 0.6875 - LargestChannelFlangeHeight(14)
                dblDimensionsTable(1, 15) = 1.25 - LargestChannelFlangeHeight(15)
                dblDimensionsTable(1, 16) = 1.25 - LargestChannelFlangeHeight(16)
                dblDimensionsTable(1, 17) = 1.25 - LargestChannelFlangeHeight(17)
                dblDimensionsTable(1, 18) = 1.25 - LargestChannelFlangeHeight(18)
                dblDimensionsTable(1, 19) = 1.25 - LargestChannelFlangeHeight(19)
                dblDimensionsTable(1, 20) = 0.6875 - LargestChannelFlangeHeight(20)
                dblDimensionsTable(1, 21) = 0.4375 - LargestChannelFlangeHeight(21)
                dblDimensionsTable(1, 22) = 1.1875 - LargestChannelFlangeHeight(22)
                dblDimensionsTable(1, 23) = 1.1875 - LargestChannelFlangeHeight(23)
                ' Constants cross depth-group boundaries. 1.1875 covers the two 9 inch sizes and
                ' also indices 24 and 25 of the 8 inch group, while indices 26 and 27 use 1.125
                ' like the 7 inch sizes at 29 and 30. A change to one group's constant may need
                ' checking against its neighbours.
                dblDimensionsTable(1, 24) = 1.1875 - LargestChannelFlangeHeight(24)
                dblDimensionsTable(1, 25) = 1.1875 - LargestChannelFlangeHeight(25)
                dblDimensionsTable(1, 26) = 1.125 - LargestChannelFlangeHeight(26)
                dblDimensionsTable(1, 27) = 1.125 - LargestChannelFlangeHeight(27)
                ' Index 28 uses 0.75 = 12/16, lower than the 1.125 used on both sides of it at
                ' indices 27 and 29.
                dblDimensionsTable(1, 28) = 0.75 - LargestChannelFlangeHeight(28)
                dblDimensionsTable(1, 29) = 1.125 - LargestChannelFlangeHeight(29)
                dblDimensionsTable(1, 30) = 1.125 - LargestChannelFlangeHeight(30)
                dblDimensionsTable(1, 31) = 1.0625 - LargestChannelFlangeHeight(31)
                dblDimensionsTable(1, 32) = 0.875 - LargestChannelFlangeHeight(32)
                dblDimensionsTable(1, 33) = 1.0625 - LargestChannelFlangeHeight(33)
                dblDimensionsTable(1, 34) = 1.0625 - LargestChannelFlangeHeight(34)
                ' Column 35 is the last call to LargestChannelFlangeHeight, with 0.8125 = 13/16,
                ' which is used by no other index in this series. After this line every column
                ' from 1 to 35 in rows 1 to 6 has been written, with literal zeros stored only in
                ' row 6.
                dblDimensionsTable(1, 35) = 0.8125 - LargestChannelFlangeHeight(35)

        End Select

    End Sub
End Module
End Namespace
