Option Explicit On

Partial Module Beams
#Region "Public Sub/Functions Section"
	''' <summary>
	''' This subroutine sets up all required dimensions of W-shapes in a dimension array in
	''' order to use it for comboboxes.
	''' </summary>
	''' <param name="intShapeType">All beam types can be defined using this parameter.</param>
	''' <remarks>All dimensions are in inches.</remarks>
	Public Sub SetComboWShapesDimensions(ByRef intShapeType As Short)
		' Every call rebuilds both shared tables from scratch, because ReDim without Preserve
		' discards whatever the previous call left in them. Column n of dblDimensionsTable (1 to
		' 41) describes the same W-shape as tBeamDesignationArray(n). Adding, removing or
		' reordering a size therefore means editing every row and both designation ranges at the
		' same index.
		Dim tBeamDesignationTemp As tBeamDesignation

		'Table size for parameter name definitions
		ReDim dblDimensionsTable(12, 41)
		' Index 0 of this array is never assigned, and neither are row 0, column 0 and row 6 of
		' dblDimensionsTable, so they keep the zero or default value that ReDim gives them.
		' Entries 1 to 41 hold the W-shape designations. Entries 42 to 82 hold a second
		' designation, and the one at index 41 + n goes with W-shape column n, so both halves must
		' stay 41 entries long.
		ReDim tBeamDesignationArray(0 To 82)

		'DIMENSIONS FOR W-SHAPES (AMERICAN WIDE FLANGE)
		tBeamDesignationTemp.First = 12.0#
		' First is the nominal depth and Second_Renamed the weight, so this entry is the 12 x 26
		' size.
		tBeamDesignationTemp.Second_Renamed = 26.0#
		' Entries 1 to 41 run in ascending nominal depth. Depth 12 is at entry 1, 14 at 2 to 4, 16
		' at 5 to 7, 18 at 8 to 11, 21 at 12 to 16, 24 at 17 to 23, 27 at 24 to 26, 30 at 27 to
		' 32, 33 at 33 to 37 and 36 at 38 to 41, which adds up to the 41 columns of
		' dblDimensionsTable. Within each depth Second_Renamed never drops, so the list is sorted
		' by depth and then weight. Two neighbours are equal only where two columns share a
		' designation.
		tBeamDesignationArray(1) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 14.0#
		tBeamDesignationTemp.Second_Renamed = 30.0#
		tBeamDesignationArray(2) = tBeamDesignationTemp
		' The temporary keeps its fields between entries. Where only Second_Renamed is set, the
		' entry reuses the last First, so entries 3 and 4 keep 14. A block moved to a new position
		' must set First again at its start.
		tBeamDesignationTemp.Second_Renamed = 43.0#
		tBeamDesignationArray(3) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 61.0#
		tBeamDesignationArray(4) = tBeamDesignationTemp
		' The 16 block starts here with a new First, and entries 6 and 7 then share both fields.
		' The only things that tell columns 6 and 7 apart are row 8, which holds 15 for column 6
		' and 18 for column 7, the rows keyed by it, and the matching entries 47 and 48 with
		' Second_Renamed 33.9 and 42.7.
		tBeamDesignationTemp.First = 16.0#
		tBeamDesignationTemp.Second_Renamed = 36.0#
		tBeamDesignationArray(5) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 67.0#
		tBeamDesignationArray(6) = tBeamDesignationTemp
		' This repeat is not redundant. Columns 6 and 7 hold identical values in rows 2 to 5 but
		' differ in rows 8 to 12 (15 against 18 in row 8). The same holds for the other repeated
		' pairs. Removing an apparent duplicate shifts every later column and its paired entry at
		' 41 + n.
		tBeamDesignationTemp.Second_Renamed = 67.0#
		tBeamDesignationArray(7) = tBeamDesignationTemp
		' In the 18 block both weights occur twice, which gives the pairs at columns 8 and 9 and
		' at columns 10 and 11. In every duplicated pair of the first half, the first column of
		' the pair carries the smaller row 8 value: 12 then 15 for columns 8 and 9, and 15 then 18
		' for columns 10 and 11. Entries 49 to 52 follow the same order, so swapping a pair means
		' swapping it in all rows and in both halves.
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 50.0#
		tBeamDesignationArray(8) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 50.0#
		tBeamDesignationArray(9) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 76.0#
		tBeamDesignationArray(10) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 76.0#
		tBeamDesignationArray(11) = tBeamDesignationTemp
		' The 21 block runs to entry 16 with five sizes: two pairs (62 and 68) and a single 101.
		' Both of its pairs split as 12 then 15 in row 8. Column 16 is the only column of this
		' block whose row 8 holds 18.
		tBeamDesignationTemp.First = 21.0#
		tBeamDesignationTemp.Second_Renamed = 62.0#
		tBeamDesignationArray(12) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 62.0#
		tBeamDesignationArray(13) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 68.0#
		tBeamDesignationArray(14) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 68.0#
		tBeamDesignationArray(15) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 101.0#
		tBeamDesignationArray(16) = tBeamDesignationTemp
		' The 24 block is the longest, with seven entries from 17 to 23, three pairs and the
		' single 104 at entry 23. As in the 21 block, its pairs split as 12 then 15 in row 8, and
		' the single heaviest size alone gets 18.
		tBeamDesignationTemp.First = 24.0#
		tBeamDesignationTemp.Second_Renamed = 62.0#
		tBeamDesignationArray(17) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 62.0#
		tBeamDesignationArray(18) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 68.0#
		tBeamDesignationArray(19) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 68.0#
		tBeamDesignationArray(20) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 84.0#
		tBeamDesignationArray(21) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 84.0#
		tBeamDesignationArray(22) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 104.0#
		tBeamDesignationArray(23) = tBeamDesignationTemp
		' The 27 block has three distinct weights and no pair, in columns 24, 25 and 26 with row 8
		' values 15, 15 and 18. From column 24 to the end, no column holds 12 or 10 in row 8.
		tBeamDesignationTemp.First = 27.0#
		tBeamDesignationTemp.Second_Renamed = 84.0#
		tBeamDesignationArray(24) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 114.0#
		tBeamDesignationArray(25) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 146.0#
		tBeamDesignationArray(26) = tBeamDesignationTemp
		' The 30 block holds six entries, 27 to 32, with pairs at 99 and 116 and then single sizes
		' at 132 and 173. Unlike the pairs of the 18, 21 and 24 blocks, these pairs split as 15
		' then 18 in row 8. So do the later pairs in the 33 and 36 blocks.
		tBeamDesignationTemp.First = 30.0#
		tBeamDesignationTemp.Second_Renamed = 99.0#
		tBeamDesignationArray(27) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 99.0#
		tBeamDesignationArray(28) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 116.0#
		tBeamDesignationArray(29) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 116.0#
		tBeamDesignationArray(30) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 132.0#
		tBeamDesignationArray(31) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 173.0#
		tBeamDesignationArray(32) = tBeamDesignationTemp
		' The 33 block covers entries 33 to 37: pairs at 118 and 141 and the single 152 at entry
		' 37, which takes 18 in row 8.
		tBeamDesignationTemp.First = 33.0#
		tBeamDesignationTemp.Second_Renamed = 118.0#
		tBeamDesignationArray(33) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 118.0#
		tBeamDesignationArray(34) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 141.0#
		tBeamDesignationArray(35) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 141.0#
		tBeamDesignationArray(36) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 152.0#
		tBeamDesignationArray(37) = tBeamDesignationTemp
		' Column 41 is the upper bound of the second dimension of dblDimensionsTable, and entry 42
		' starts the second half. A size added after the 194 entry would therefore need both ReDim
		' statements enlarged, and the second half would have to start later than 42.
		tBeamDesignationTemp.First = 36.0#
		tBeamDesignationTemp.Second_Renamed = 150.0#
		tBeamDesignationArray(38) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 150.0#
		tBeamDesignationArray(39) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 170.0#
		tBeamDesignationArray(40) = tBeamDesignationTemp
		tBeamDesignationTemp.Second_Renamed = 194.0#
		tBeamDesignationArray(41) = tBeamDesignationTemp
		' From here First is set on every entry, because consecutive entries no longer share a
		' depth. Entry 41 + n must carry the same First as dblDimensionsTable(8, n): entry 42
		' matches column 1 with 10, and entry 48 matches column 7 with 18. Second_Renamed is fixed
		' by First throughout this range: 10 gives 15.3, 12 gives 20.7, 15 gives 33.9 and 18 gives
		' 42.7.
		tBeamDesignationTemp.First = 10.0#
		tBeamDesignationTemp.Second_Renamed = 15.3
		tBeamDesignationArray(42) = tBeamDesignationTemp
		' Entries 42 and 43 are the only ones in this half with First 10, and they match columns 1
		' and 2. Every other entry here has 12, 15 or 18.
		tBeamDesignationTemp.First = 10.0#
		tBeamDesignationTemp.Second_Renamed = 15.3
		tBeamDesignationArray(43) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 12.0#
		tBeamDesignationTemp.Second_Renamed = 20.7
		tBeamDesignationArray(44) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(45) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 12.0#
		tBeamDesignationTemp.Second_Renamed = 20.7
		tBeamDesignationArray(46) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(47) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(48) = tBeamDesignationTemp
		' Entries 46 to 48 pair with the 16 block (columns 5 to 7: 12, 15, 18). Entries 49 to 52
		' pair with the 18 block (columns 8 to 11: 12, 15, 15, 18). Each run repeats, entry for
		' entry, the row 8 values of the columns it belongs to.
		tBeamDesignationTemp.First = 12.0#
		tBeamDesignationTemp.Second_Renamed = 20.7
		tBeamDesignationArray(49) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(50) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(51) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(52) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 12.0#
		tBeamDesignationTemp.Second_Renamed = 20.7
		tBeamDesignationArray(53) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(54) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 12.0#
		tBeamDesignationTemp.Second_Renamed = 20.7
		tBeamDesignationArray(55) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(56) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(57) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 12.0#
		tBeamDesignationTemp.Second_Renamed = 20.7
		tBeamDesignationArray(58) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(59) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 12.0#
		tBeamDesignationTemp.Second_Renamed = 20.7
		tBeamDesignationArray(60) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(61) = tBeamDesignationTemp
		' Entries 58 to 64 mirror the 24 block, columns 17 to 23, as 12, 15, 12, 15, 12, 15 and
		' then 18 for its single heaviest size. The values alternate exactly as that block's
		' designation pairs do.
		tBeamDesignationTemp.First = 12.0#
		tBeamDesignationTemp.Second_Renamed = 20.7
		tBeamDesignationArray(62) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(63) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(64) = tBeamDesignationTemp
		' Entries 65 to 82 pair with columns 24 to 41, where row 8 holds only 15 and 18. This
		' stretch therefore carries only 33.9 and 42.7 in Second_Renamed.
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(65) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(66) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(67) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(68) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(69) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(70) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(71) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(72) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(73) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(74) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(75) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(76) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(77) = tBeamDesignationTemp
		' Entries 78, 81 and 82 belong to the single sizes at columns 37, 40 and 41, and all three
		' take 18. Entries 79 and 80 are the 36 block's pair at columns 38 and 39, split as 15
		' then 18.
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(78) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 15.0#
		tBeamDesignationTemp.Second_Renamed = 33.9
		tBeamDesignationArray(79) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(80) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(81) = tBeamDesignationTemp
		tBeamDesignationTemp.First = 18.0#
		tBeamDesignationTemp.Second_Renamed = 42.7
		tBeamDesignationArray(82) = tBeamDesignationTemp

		'DIMENSION VALUES FOR W-SHAPES (AMERICAN WIDE FLANGE)
		'Total depth
		dblDimensionsTable(2, 1) = 12.22
		' This row is the actual depth, which differs from the nominal First of the matching
		' entry. Column 1 is 12.22 for the nominal 12, and column 41 is 36.49 for the nominal 36.
		dblDimensionsTable(2, 2) = 13.84
		' This row is not sorted even within a depth. Column 3 (13.66) is below column 2 (13.84)
		' though both are nominal 14, and columns 19 and 20 (23.73) are below columns 17 and 18
		' (23.74). A search by value over this row cannot rely on order.
		dblDimensionsTable(2, 3) = 13.66
		dblDimensionsTable(2, 4) = 13.89
		dblDimensionsTable(2, 5) = 15.86
		dblDimensionsTable(2, 6) = 16.33
		dblDimensionsTable(2, 7) = 16.33
		dblDimensionsTable(2, 8) = 17.99
		dblDimensionsTable(2, 9) = 17.99
		dblDimensionsTable(2, 10) = 18.21
		dblDimensionsTable(2, 11) = 18.21
		dblDimensionsTable(2, 12) = 20.99
		dblDimensionsTable(2, 13) = 20.99
		dblDimensionsTable(2, 14) = 21.13
		dblDimensionsTable(2, 15) = 21.13
		dblDimensionsTable(2, 16) = 21.36
		dblDimensionsTable(2, 17) = 23.74
		dblDimensionsTable(2, 18) = 23.74
		dblDimensionsTable(2, 19) = 23.73
		dblDimensionsTable(2, 20) = 23.73
		dblDimensionsTable(2, 21) = 24.1
		dblDimensionsTable(2, 22) = 24.1
		dblDimensionsTable(2, 23) = 24.06
		dblDimensionsTable(2, 24) = 26.71
		dblDimensionsTable(2, 25) = 27.29
		dblDimensionsTable(2, 26) = 27.38
		dblDimensionsTable(2, 27) = 29.65
		dblDimensionsTable(2, 28) = 29.65
		dblDimensionsTable(2, 29) = 30.01
		dblDimensionsTable(2, 30) = 30.01
		dblDimensionsTable(2, 31) = 30.31
		dblDimensionsTable(2, 32) = 30.44
		dblDimensionsTable(2, 33) = 32.86
		dblDimensionsTable(2, 34) = 32.86
		dblDimensionsTable(2, 35) = 33.3
		dblDimensionsTable(2, 36) = 33.3
		dblDimensionsTable(2, 37) = 33.49
		dblDimensionsTable(2, 38) = 35.85
		dblDimensionsTable(2, 39) = 35.85
		dblDimensionsTable(2, 40) = 36.17
		dblDimensionsTable(2, 41) = 36.49

		'Web thickness
		dblDimensionsTable(3, 1) = 0.23
		' Values range from 0.23 in column 1 to 0.765 in column 41, but not steadily. In the 24
		' block, columns 19 and 20 hold 0.415, below the 0.43 of columns 17 and 18.
		dblDimensionsTable(3, 2) = 0.27
		dblDimensionsTable(3, 3) = 0.305
		dblDimensionsTable(3, 4) = 0.375
		dblDimensionsTable(3, 5) = 0.295
		dblDimensionsTable(3, 6) = 0.395
		dblDimensionsTable(3, 7) = 0.395
		dblDimensionsTable(3, 8) = 0.355
		dblDimensionsTable(3, 9) = 0.355
		dblDimensionsTable(3, 10) = 0.425
		dblDimensionsTable(3, 11) = 0.425
		dblDimensionsTable(3, 12) = 0.4
		dblDimensionsTable(3, 13) = 0.4
		dblDimensionsTable(3, 14) = 0.43
		dblDimensionsTable(3, 15) = 0.43
		dblDimensionsTable(3, 16) = 0.5
		dblDimensionsTable(3, 17) = 0.43
		dblDimensionsTable(3, 18) = 0.43
		dblDimensionsTable(3, 19) = 0.415
		dblDimensionsTable(3, 20) = 0.415
		dblDimensionsTable(3, 21) = 0.47
		dblDimensionsTable(3, 22) = 0.47
		dblDimensionsTable(3, 23) = 0.5
		dblDimensionsTable(3, 24) = 0.46
		dblDimensionsTable(3, 25) = 0.57
		dblDimensionsTable(3, 26) = 0.605
		dblDimensionsTable(3, 27) = 0.52
		dblDimensionsTable(3, 28) = 0.52
		dblDimensionsTable(3, 29) = 0.565
		dblDimensionsTable(3, 30) = 0.565
		dblDimensionsTable(3, 31) = 0.615
		dblDimensionsTable(3, 32) = 0.655
		dblDimensionsTable(3, 33) = 0.55
		dblDimensionsTable(3, 34) = 0.55
		dblDimensionsTable(3, 35) = 0.605
		dblDimensionsTable(3, 36) = 0.605
		dblDimensionsTable(3, 37) = 0.635
		dblDimensionsTable(3, 38) = 0.625
		dblDimensionsTable(3, 39) = 0.625
		dblDimensionsTable(3, 40) = 0.68
		dblDimensionsTable(3, 41) = 0.765

		'Flange width
		dblDimensionsTable(4, 1) = 6.49
		' Flange width jumps inside a depth block. In the 24 block it goes 7.04, 8.965, 9.02 and
		' then 12.75 at column 23. The widest column of each block is not always its last, so this
		' row cannot be derived from the designation order.
		dblDimensionsTable(4, 2) = 6.73
		dblDimensionsTable(4, 3) = 7.995
		dblDimensionsTable(4, 4) = 9.995
		dblDimensionsTable(4, 5) = 6.985
		dblDimensionsTable(4, 6) = 10.235
		dblDimensionsTable(4, 7) = 10.235
		dblDimensionsTable(4, 8) = 7.495
		dblDimensionsTable(4, 9) = 7.495
		dblDimensionsTable(4, 10) = 11.035
		dblDimensionsTable(4, 11) = 11.035
		dblDimensionsTable(4, 12) = 8.24
		dblDimensionsTable(4, 13) = 8.24
		dblDimensionsTable(4, 14) = 8.27
		dblDimensionsTable(4, 15) = 8.27
		dblDimensionsTable(4, 16) = 12.29
		dblDimensionsTable(4, 17) = 7.04
		dblDimensionsTable(4, 18) = 7.04
		dblDimensionsTable(4, 19) = 8.965
		dblDimensionsTable(4, 20) = 8.965
		dblDimensionsTable(4, 21) = 9.02
		dblDimensionsTable(4, 22) = 9.02
		dblDimensionsTable(4, 23) = 12.75
		dblDimensionsTable(4, 24) = 9.96
		dblDimensionsTable(4, 25) = 10.07
		dblDimensionsTable(4, 26) = 13.965
		dblDimensionsTable(4, 27) = 10.45
		dblDimensionsTable(4, 28) = 10.45
		dblDimensionsTable(4, 29) = 10.495
		dblDimensionsTable(4, 30) = 10.495
		dblDimensionsTable(4, 31) = 10.545
		dblDimensionsTable(4, 32) = 14.985
		dblDimensionsTable(4, 33) = 11.48
		dblDimensionsTable(4, 34) = 11.48
		dblDimensionsTable(4, 35) = 11.535
		dblDimensionsTable(4, 36) = 11.535
		dblDimensionsTable(4, 37) = 11.565
		dblDimensionsTable(4, 38) = 11.975
		dblDimensionsTable(4, 39) = 11.975
		dblDimensionsTable(4, 40) = 12.03
		dblDimensionsTable(4, 41) = 12.115

		'Flange thickness
		dblDimensionsTable(5, 1) = 0.38
		' The web location row below subtracts these values, so this block must stay ahead of it.
		dblDimensionsTable(5, 2) = 0.385
		' Each column's value here is used twice in this method: as stored, and inside row 1.
		' Column 24, for example, holds 0.64, which row 1 turns into 1.375 - 0.64 = 0.735.
		dblDimensionsTable(5, 3) = 0.53
		dblDimensionsTable(5, 4) = 0.645
		dblDimensionsTable(5, 5) = 0.43
		dblDimensionsTable(5, 6) = 0.665
		dblDimensionsTable(5, 7) = 0.665
		dblDimensionsTable(5, 8) = 0.57
		dblDimensionsTable(5, 9) = 0.57
		dblDimensionsTable(5, 10) = 0.68
		dblDimensionsTable(5, 11) = 0.68
		dblDimensionsTable(5, 12) = 0.615
		dblDimensionsTable(5, 13) = 0.615
		dblDimensionsTable(5, 14) = 0.685
		dblDimensionsTable(5, 15) = 0.685
		dblDimensionsTable(5, 16) = 0.8
		dblDimensionsTable(5, 17) = 0.59
		dblDimensionsTable(5, 18) = 0.59
		dblDimensionsTable(5, 19) = 0.585
		dblDimensionsTable(5, 20) = 0.585
		dblDimensionsTable(5, 21) = 0.77
		dblDimensionsTable(5, 22) = 0.77
		dblDimensionsTable(5, 23) = 0.75
		dblDimensionsTable(5, 24) = 0.64
		dblDimensionsTable(5, 25) = 0.93
		dblDimensionsTable(5, 26) = 0.975
		dblDimensionsTable(5, 27) = 0.67
		dblDimensionsTable(5, 28) = 0.67
		dblDimensionsTable(5, 29) = 0.85
		dblDimensionsTable(5, 30) = 0.85
		dblDimensionsTable(5, 31) = 1.0#
		dblDimensionsTable(5, 32) = 1.065
		dblDimensionsTable(5, 33) = 0.74
		dblDimensionsTable(5, 34) = 0.74
		dblDimensionsTable(5, 35) = 0.96
		dblDimensionsTable(5, 36) = 0.96
		dblDimensionsTable(5, 37) = 1.055
		dblDimensionsTable(5, 38) = 0.94
		dblDimensionsTable(5, 39) = 0.94
		dblDimensionsTable(5, 40) = 1.1
		dblDimensionsTable(5, 41) = 1.26

		'Web location
		dblDimensionsTable(1, 1) = 0.875 - dblDimensionsTable(5, 1)
		' Each web location subtracts the flange thickness in row 5 from a per-size constant. Row
		' 5 must be filled before this block runs; otherwise the zero from ReDim would be
		' subtracted and the row would hold only the bare constants. Column 1 is 0.875 - 0.38 =
		' 0.495, column 2 is 0.9375 - 0.385 = 0.5525, and column 41 is 2.1875 - 1.26 = 0.9275.
		dblDimensionsTable(1, 2) = 0.9375 - dblDimensionsTable(5, 2)
		' Duplicate pairs share both the constant and the row 5 value, so row 1 is equal within
		' each pair. Columns 6 and 7 both give 1.375 - 0.665 = 0.71. Every result is positive,
		' from 0.495 at column 1 up to 0.935 at columns 38 and 39.
		dblDimensionsTable(1, 3) = 1.3125 - dblDimensionsTable(5, 3)
		dblDimensionsTable(1, 4) = 1.4375 - dblDimensionsTable(5, 4)
		dblDimensionsTable(1, 5) = 1.125 - dblDimensionsTable(5, 5)
		dblDimensionsTable(1, 6) = 1.375 - dblDimensionsTable(5, 6)
		dblDimensionsTable(1, 7) = 1.375 - dblDimensionsTable(5, 7)
		dblDimensionsTable(1, 8) = 1.25 - dblDimensionsTable(5, 8)
		dblDimensionsTable(1, 9) = 1.25 - dblDimensionsTable(5, 9)
		dblDimensionsTable(1, 10) = 1.375 - dblDimensionsTable(5, 10)
		dblDimensionsTable(1, 11) = 1.375 - dblDimensionsTable(5, 11)
		dblDimensionsTable(1, 12) = 1.375 - dblDimensionsTable(5, 12)
		dblDimensionsTable(1, 13) = 1.375 - dblDimensionsTable(5, 13)
		dblDimensionsTable(1, 14) = 1.4375 - dblDimensionsTable(5, 14)
		dblDimensionsTable(1, 15) = 1.4375 - dblDimensionsTable(5, 15)
		dblDimensionsTable(1, 16) = 1.5625 - dblDimensionsTable(5, 16)
		dblDimensionsTable(1, 17) = 1.375 - dblDimensionsTable(5, 17)
		dblDimensionsTable(1, 18) = 1.375 - dblDimensionsTable(5, 18)
		dblDimensionsTable(1, 19) = 1.375 - dblDimensionsTable(5, 19)
		dblDimensionsTable(1, 20) = 1.375 - dblDimensionsTable(5, 20)
		dblDimensionsTable(1, 21) = 1.5625 - dblDimensionsTable(5, 21)
		dblDimensionsTable(1, 22) = 1.5625 - dblDimensionsTable(5, 22)
		dblDimensionsTable(1, 23) = 1.5 - dblDimensionsTable(5, 23)
		dblDimensionsTable(1, 24) = 1.375 - dblDimensionsTable(5, 24)
		dblDimensionsTable(1, 25) = 1.625 - dblDimensionsTable(5, 25)
		dblDimensionsTable(1, 26) = 1.6875 - dblDimensionsTable(5, 26)
		dblDimensionsTable(1, 27) = 1.4375 - dblDimensionsTable(5, 27)
		dblDimensionsTable(1, 28) = 1.4375 - dblDimensionsTable(5, 28)
		dblDimensionsTable(1, 29) = 1.625 - dblDimensionsTable(5, 29)
		dblDimensionsTable(1, 30) = 1.625 - dblDimensionsTable(5, 30)
		dblDimensionsTable(1, 31) = 1.75 - dblDimensionsTable(5, 31)
		dblDimensionsTable(1, 32) = 1.875 - dblDimensionsTable(5, 32)
		dblDimensionsTable(1, 33) = 1.5625 - dblDimensionsTable(5, 33)
		dblDimensionsTable(1, 34) = 1.5625 - dblDimensionsTable(5, 34)
		dblDimensionsTable(1, 35) = 1.75 - dblDimensionsTable(5, 35)
		dblDimensionsTable(1, 36) = 1.75 - dblDimensionsTable(5, 36)
		dblDimensionsTable(1, 37) = 1.875 - dblDimensionsTable(5, 37)
		dblDimensionsTable(1, 38) = 1.875 - dblDimensionsTable(5, 38)
		dblDimensionsTable(1, 39) = 1.875 - dblDimensionsTable(5, 39)
		' Column 40 gives 2.0# - 1.1 = 0.9, which is below the 0.935 of columns 38 and 39. Like
		' the other rows, this row does not rise steadily with the column index.
		dblDimensionsTable(1, 40) = 2.0# - dblDimensionsTable(5, 40)
		dblDimensionsTable(1, 41) = 2.1875 - dblDimensionsTable(5, 41)

		' Rows 8 to 12 are set as a group keyed by the value in this row. Every column with 10
		' here has 0.24, 2.6, 0.436 and 0.4375 in rows 9 to 12. A 12 goes with 0.282, 2.942, 0.501
		' and 0.5. A 15 goes with 0.4, 3.4, 0.65 and 0.625. An 18 goes with 0.45, 3.95, 0.625 and
		' 0.625. Changing one of these rows for a column without the others, or without the entry
		' at 41 + n, breaks that pairing.
		dblDimensionsTable(8, 1) = 10.0#
		dblDimensionsTable(8, 2) = 10.0#
		dblDimensionsTable(8, 3) = 12.0#
		' Only four values ever occur in this row, and 10 appears only in columns 1 and 2. An
		' added column must use one of 10, 12, 15 or 18 to get a consistent set in rows 7 and 9 to
		' 12.
		dblDimensionsTable(8, 4) = 15.0#
		dblDimensionsTable(8, 5) = 12.0#
		dblDimensionsTable(8, 6) = 15.0#
		dblDimensionsTable(8, 7) = 18.0#
		dblDimensionsTable(8, 8) = 12.0#
		dblDimensionsTable(8, 9) = 15.0#
		dblDimensionsTable(8, 10) = 15.0#
		dblDimensionsTable(8, 11) = 18.0#
		dblDimensionsTable(8, 12) = 12.0#
		dblDimensionsTable(8, 13) = 15.0#
		dblDimensionsTable(8, 14) = 12.0#
		dblDimensionsTable(8, 15) = 15.0#
		dblDimensionsTable(8, 16) = 18.0#
		dblDimensionsTable(8, 17) = 12.0#
		dblDimensionsTable(8, 18) = 15.0#
		dblDimensionsTable(8, 19) = 12.0#
		dblDimensionsTable(8, 20) = 15.0#
		dblDimensionsTable(8, 21) = 12.0#
		dblDimensionsTable(8, 22) = 15.0#
		dblDimensionsTable(8, 23) = 18.0#
		dblDimensionsTable(8, 24) = 15.0#
		dblDimensionsTable(8, 25) = 15.0#
		dblDimensionsTable(8, 26) = 18.0#
		dblDimensionsTable(8, 27) = 15.0#
		dblDimensionsTable(8, 28) = 18.0#
		dblDimensionsTable(8, 29) = 15.0#
		dblDimensionsTable(8, 30) = 18.0#
		dblDimensionsTable(8, 31) = 15.0#
		dblDimensionsTable(8, 32) = 18.0#
		dblDimensionsTable(8, 33) = 15.0#
		dblDimensionsTable(8, 34) = 18.0#
		dblDimensionsTable(8, 35) = 15.0#
		dblDimensionsTable(8, 36) = 18.0#
		dblDimensionsTable(8, 37) = 18.0#
		dblDimensionsTable(8, 38) = 15.0#
		dblDimensionsTable(8, 39) = 18.0#
		dblDimensionsTable(8, 40) = 18.0#
		dblDimensionsTable(8, 41) = 18.0#

		' Each value follows the row 8 key of its own column. For example, column 1 (10) gets
		' 0.24, column 3 (12) gets 0.282, column 4 (15) gets 0.4 and column 7 (18) gets 0.45, so
		' this row rises with the key.
		dblDimensionsTable(9, 1) = 0.24
		dblDimensionsTable(9, 2) = 0.24
		dblDimensionsTable(9, 3) = 0.282
		dblDimensionsTable(9, 4) = 0.4
		dblDimensionsTable(9, 5) = 0.282
		dblDimensionsTable(9, 6) = 0.4
		dblDimensionsTable(9, 7) = 0.45
		dblDimensionsTable(9, 8) = 0.282
		dblDimensionsTable(9, 9) = 0.4
		dblDimensionsTable(9, 10) = 0.4
		dblDimensionsTable(9, 11) = 0.45
		dblDimensionsTable(9, 12) = 0.282
		dblDimensionsTable(9, 13) = 0.4
		dblDimensionsTable(9, 14) = 0.282
		dblDimensionsTable(9, 15) = 0.4
		dblDimensionsTable(9, 16) = 0.45
		dblDimensionsTable(9, 17) = 0.282
		dblDimensionsTable(9, 18) = 0.4
		dblDimensionsTable(9, 19) = 0.282
		dblDimensionsTable(9, 20) = 0.4
		dblDimensionsTable(9, 21) = 0.282
		dblDimensionsTable(9, 22) = 0.4
		dblDimensionsTable(9, 23) = 0.45
		dblDimensionsTable(9, 24) = 0.4
		dblDimensionsTable(9, 25) = 0.4
		dblDimensionsTable(9, 26) = 0.45
		dblDimensionsTable(9, 27) = 0.4
		dblDimensionsTable(9, 28) = 0.45
		dblDimensionsTable(9, 29) = 0.4
		dblDimensionsTable(9, 30) = 0.45
		dblDimensionsTable(9, 31) = 0.4
		dblDimensionsTable(9, 32) = 0.45
		dblDimensionsTable(9, 33) = 0.4
		dblDimensionsTable(9, 34) = 0.45
		dblDimensionsTable(9, 35) = 0.4
		dblDimensionsTable(9, 36) = 0.45
		dblDimensionsTable(9, 37) = 0.45
		dblDimensionsTable(9, 38) = 0.4
		dblDimensionsTable(9, 39) = 0.45
		dblDimensionsTable(9, 40) = 0.45
		dblDimensionsTable(9, 41) = 0.45

		' The keyed values are 2.6, 2.942, 3.4 and 3.95 for 10, 12, 15 and 18, again rising with
		' the key. Columns 25 and 26, consecutive sizes of depth 27, read 3.4 and 3.95 only
		' because row 8 gives them 15 and 18.
		dblDimensionsTable(10, 1) = 2.6
		dblDimensionsTable(10, 2) = 2.6
		dblDimensionsTable(10, 3) = 2.942
		dblDimensionsTable(10, 4) = 3.4
		dblDimensionsTable(10, 5) = 2.942
		dblDimensionsTable(10, 6) = 3.4
		dblDimensionsTable(10, 7) = 3.95
		dblDimensionsTable(10, 8) = 2.942
		dblDimensionsTable(10, 9) = 3.4
		dblDimensionsTable(10, 10) = 3.4
		dblDimensionsTable(10, 11) = 3.95
		dblDimensionsTable(10, 12) = 2.942
		dblDimensionsTable(10, 13) = 3.4
		dblDimensionsTable(10, 14) = 2.942
		dblDimensionsTable(10, 15) = 3.4
		dblDimensionsTable(10, 16) = 3.95
		dblDimensionsTable(10, 17) = 2.942
		dblDimensionsTable(10, 18) = 3.4
		dblDimensionsTable(10, 19) = 2.942
		dblDimensionsTable(10, 20) = 3.4
		dblDimensionsTable(10, 21) = 2.942
		dblDimensionsTable(10, 22) = 3.4
		dblDimensionsTable(10, 23) = 3.95
		dblDimensionsTable(10, 24) = 3.4
		dblDimensionsTable(10, 25) = 3.4
		dblDimensionsTable(10, 26) = 3.95
		dblDimensionsTable(10, 27) = 3.4
		dblDimensionsTable(10, 28) = 3.95
		dblDimensionsTable(10, 29) = 3.4
		dblDimensionsTable(10, 30) = 3.95
		dblDimensionsTable(10, 31) = 3.4
		dblDimensionsTable(10, 32) = 3.95
		dblDimensionsTable(10, 33) = 3.4
		dblDimensionsTable(10, 34) = 3.95
		dblDimensionsTable(10, 35) = 3.4
		dblDimensionsTable(10, 36) = 3.95
		dblDimensionsTable(10, 37) = 3.95
		dblDimensionsTable(10, 38) = 3.4
		dblDimensionsTable(10, 39) = 3.95
		dblDimensionsTable(10, 40) = 3.95
		dblDimensionsTable(10, 41) = 3.95

		' Unlike rows 9 and 10, this row does not rise with the key: 15 gives 0.65 but 18 gives
		' 0.625. Column 7 therefore holds less here than column 6, although its row 8 value is
		' larger. The largest value in this row, 0.65, belongs to the 15 columns.
		dblDimensionsTable(11, 1) = 0.436
		dblDimensionsTable(11, 2) = 0.436
		dblDimensionsTable(11, 3) = 0.501
		dblDimensionsTable(11, 4) = 0.65
		dblDimensionsTable(11, 5) = 0.501
		dblDimensionsTable(11, 6) = 0.65
		dblDimensionsTable(11, 7) = 0.625
		dblDimensionsTable(11, 8) = 0.501
		dblDimensionsTable(11, 9) = 0.65
		dblDimensionsTable(11, 10) = 0.65
		dblDimensionsTable(11, 11) = 0.625
		dblDimensionsTable(11, 12) = 0.501
		dblDimensionsTable(11, 13) = 0.65
		dblDimensionsTable(11, 14) = 0.501
		dblDimensionsTable(11, 15) = 0.65
		dblDimensionsTable(11, 16) = 0.625
		dblDimensionsTable(11, 17) = 0.501
		dblDimensionsTable(11, 18) = 0.65
		dblDimensionsTable(11, 19) = 0.501
		dblDimensionsTable(11, 20) = 0.65
		dblDimensionsTable(11, 21) = 0.501
		dblDimensionsTable(11, 22) = 0.65
		dblDimensionsTable(11, 23) = 0.625
		dblDimensionsTable(11, 24) = 0.65
		dblDimensionsTable(11, 25) = 0.65
		dblDimensionsTable(11, 26) = 0.625
		dblDimensionsTable(11, 27) = 0.65
		dblDimensionsTable(11, 28) = 0.625
		dblDimensionsTable(11, 29) = 0.65
		dblDimensionsTable(11, 30) = 0.625
		dblDimensionsTable(11, 31) = 0.65
		dblDimensionsTable(11, 32) = 0.625
		dblDimensionsTable(11, 33) = 0.65
		dblDimensionsTable(11, 34) = 0.625
		dblDimensionsTable(11, 35) = 0.65
		dblDimensionsTable(11, 36) = 0.625
		dblDimensionsTable(11, 37) = 0.625
		dblDimensionsTable(11, 38) = 0.65
		dblDimensionsTable(11, 39) = 0.625
		dblDimensionsTable(11, 40) = 0.625
		dblDimensionsTable(11, 41) = 0.625

		' Both 15 and 18 map to 0.625 here, so this row alone cannot tell them apart. From column
		' 22 onward row 8 holds only 15 or 18, and every value in this row from there on is 0.625.
		dblDimensionsTable(12, 1) = 0.4375
		dblDimensionsTable(12, 2) = 0.4375
		dblDimensionsTable(12, 3) = 0.5
		dblDimensionsTable(12, 4) = 0.625
		dblDimensionsTable(12, 5) = 0.5
		dblDimensionsTable(12, 6) = 0.625
		dblDimensionsTable(12, 7) = 0.625
		dblDimensionsTable(12, 8) = 0.5
		dblDimensionsTable(12, 9) = 0.625
		dblDimensionsTable(12, 10) = 0.625
		dblDimensionsTable(12, 11) = 0.625
		dblDimensionsTable(12, 12) = 0.5
		dblDimensionsTable(12, 13) = 0.625
		dblDimensionsTable(12, 14) = 0.5
		dblDimensionsTable(12, 15) = 0.625
		dblDimensionsTable(12, 16) = 0.625
		dblDimensionsTable(12, 17) = 0.5
		dblDimensionsTable(12, 18) = 0.625
		dblDimensionsTable(12, 19) = 0.5
		dblDimensionsTable(12, 20) = 0.625
		dblDimensionsTable(12, 21) = 0.5
		dblDimensionsTable(12, 22) = 0.625
		dblDimensionsTable(12, 23) = 0.625
		dblDimensionsTable(12, 24) = 0.625
		dblDimensionsTable(12, 25) = 0.625
		dblDimensionsTable(12, 26) = 0.625
		dblDimensionsTable(12, 27) = 0.625
		dblDimensionsTable(12, 28) = 0.625
		dblDimensionsTable(12, 29) = 0.625
		dblDimensionsTable(12, 30) = 0.625
		dblDimensionsTable(12, 31) = 0.625
		dblDimensionsTable(12, 32) = 0.625
		dblDimensionsTable(12, 33) = 0.625
		dblDimensionsTable(12, 34) = 0.625
		dblDimensionsTable(12, 35) = 0.625
		dblDimensionsTable(12, 36) = 0.625
		dblDimensionsTable(12, 37) = 0.625
		dblDimensionsTable(12, 38) = 0.625
		dblDimensionsTable(12, 39) = 0.625
		dblDimensionsTable(12, 40) = 0.625
		dblDimensionsTable(12, 41) = 0.625

		' Row 7 is filled last, after every other row holds its final value, and
		' LargestComboFlangeHeight is called once per column with that column's index. Moving this
		' block earlier is only safe if that function does not read the rows set above.
		dblDimensionsTable(7, 1) = 1.0# - LargestComboFlangeHeight(1)
		' The constant subtracted from in row 7 is also keyed by the column's row 8 value. 10
		' gives 1.0, 12 gives 1.125, 15 gives 1.4375 and 18 gives 1.375. Column 3 (12) thus stores
		' 1.125 minus LargestComboFlangeHeight(3), and column 7 (18) stores 1.375 minus
		' LargestComboFlangeHeight(7).
		dblDimensionsTable(7, 2) = 1.0# - LargestComboFlangeHeight(2)
		dblDimensionsTable(7, 3) = 1.125 - LargestComboFlangeHeight(3)
		dblDimensionsTable(7, 4) = 1.4375 - LargestComboFlangeHeight(4)
		dblDimensionsTable(7, 5) = 1.125 - LargestComboFlangeHeight(5)
		dblDimensionsTable(7, 6) = 1.4375 - LargestComboFlangeHeight(6)
		dblDimensionsTable(7, 7) = 1.375 - LargestComboFlangeHeight(7)
		dblDimensionsTable(7, 8) = 1.125 - LargestComboFlangeHeight(8)
		dblDimensionsTable(7, 9) = 1.4375 - LargestComboFlangeHeight(9)
		dblDimensionsTable(7, 10) = 1.4375 - LargestComboFlangeHeight(10)
		dblDimensionsTable(7, 11) = 1.375 - LargestComboFlangeHeight(11)
		dblDimensionsTable(7, 12) = 1.125 - LargestComboFlangeHeight(12)
		dblDimensionsTable(7, 13) = 1.4375 - LargestComboFlangeHeight(13)
		dblDimensionsTable(7, 14) = 1.125 - LargestComboFlangeHeight(14)
		dblDimensionsTable(7, 15) = 1.4375 - LargestComboFlangeHeight(15)
		dblDimensionsTable(7, 16) = 1.375 - LargestComboFlangeHeight(16)
		dblDimensionsTable(7, 17) = 1.125 - LargestComboFlangeHeight(17)
		dblDimensionsTable(7, 18) = 1.4375 - LargestComboFlangeHeight(18)
		dblDimensionsTable(7, 19) = 1.125 - LargestComboFlangeHeight(19)
		dblDimensionsTable(7, 20) = 1.4375 - LargestComboFlangeHeight(20)
		dblDimensionsTable(7, 21) = 1.125 - LargestComboFlangeHeight(21)
		dblDimensionsTable(7, 22) = 1.4375 - LargestComboFlangeHeight(22)
		dblDimensionsTable(7, 23) = 1.375 - LargestComboFlangeHeight(23)
		dblDimensionsTable(7, 24) = 1.4375 - LargestComboFlangeHeight(24)
		dblDimensionsTable(7, 25) = 1.4375 - LargestComboFlangeHeight(25)
		dblDimensionsTable(7, 26) = 1.375 - LargestComboFlangeHeight(26)
		dblDimensionsTable(7, 27) = 1.4375 - LargestComboFlangeHeight(27)
		dblDimensionsTable(7, 28) = 1.375 - LargestComboFlangeHeight(28)
		dblDimensionsTable(7, 29) = 1.4375 - LargestComboFlangeHeight(29)
		dblDimensionsTable(7, 30) = 1.375 - LargestComboFlangeHeight(30)
		dblDimensionsTable(7, 31) = 1.4375 - LargestComboFlangeHeight(31)
		dblDimensionsTable(7, 32) = 1.375 - LargestComboFlangeHeight(32)
		dblDimensionsTable(7, 33) = 1.4375 - LargestComboFlangeHeight(33)
		dblDimensionsTable(7, 34) = 1.375 - LargestComboFlangeHeight(34)
		dblDimensionsTable(7, 35) = 1.4375 - LargestComboFlangeHeight(35)
		dblDimensionsTable(7, 36) = 1.375 - LargestComboFlangeHeight(36)
		dblDimensionsTable(7, 37) = 1.375 - LargestComboFlangeHeight(37)
		dblDimensionsTable(7, 38) = 1.4375 - LargestComboFlangeHeight(38)
		dblDimensionsTable(7, 39) = 1.375 - LargestComboFlangeHeight(39)
		dblDimensionsTable(7, 40) = 1.375 - LargestComboFlangeHeight(40)
		' Column 41's constant, 1.375, is the 18 value, which matches its row 8. Row 7 is the only
		' row whose final numbers depend on a call, so they cannot be read off this method alone.
		' The difference is stored as computed, with no bound applied.
		dblDimensionsTable(7, 41) = 1.375 - LargestComboFlangeHeight(41)

	End Sub

#End Region

End Module
