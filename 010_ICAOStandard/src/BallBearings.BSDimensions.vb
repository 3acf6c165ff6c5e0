Option Explicit On
Imports System.Math
Imports IC = DordaTra
Imports ICC = ICAOCommon
Partial Module BallBearings

	''' <summary>
	''' Builds the whole dimension table in one pass: six columns of fixed values, then a seventh
	''' derived from column 3. It takes no arguments and reads nothing but its own constants, so
	''' calling it again produces the same table.
	''' </summary>
	Public Sub SetBSDimensions()
		'***************************************************************************
		'Purpose:   Loads dimensions from BS dimension tables into an array
		'Inputs:    None
		'Outputs:   Array - dblDimensionsTable
		'Revisions: 06-02-01 IC14 Upgrade
		'***************************************************************************

		Dim p_clsIncrement As New ICIncrement

		' Each column block resets Index to 0 before its first value and then reads Increment once
		' per assignment. The nth value written in any block therefore lands in the same row as
		' the nth value of every other block. A line inserted or deleted in one block shifts every
		' later value of that column onto the wrong bearing, while the other columns stay put.
		p_clsIncrement.Index = 0

		' ReDim without Preserve throws away any earlier table and zero-fills the new one, so each
		' call rebuilds every value from scratch. The bounds are 0 to 7 and 0 to 102. The first
		' index picks the dimension column and the second the bearing row. The mean race width
		' loop below treats rows 1 to 102 as the bearing rows. Column 0 is never written and stays
		' 0, as does row 0 of column 7. Every column block below holds exactly 102 values. Adding
		' or removing a bearing means changing this bound, the 102 in that loop and every column
		' list together.
		ReDim dblDimensionsTable(7, 102)

		'The ball diameter
		dblDimensionsTable(1, p_clsIncrement.Increment) = 5
		' Row 2 differs from row 1 only in this column. Both rows read 19 in column 2, 6 in column
		' 3, 10.3 in column 4, 15.4 in column 5 and 0.3 in column 6. Rows 3 and 4 repeat this
		' pattern with 7 and 8 here, over 22, 7, 12.6, 17.6 and 0.3 in both rows. A search on
		' columns 2 to 6 alone finds two rows for each such pair, and only column 1 tells them
		' apart.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 6
		dblDimensionsTable(1, p_clsIncrement.Increment) = 7
		dblDimensionsTable(1, p_clsIncrement.Increment) = 8
		dblDimensionsTable(1, p_clsIncrement.Increment) = 9
		' Rows 6 and 7 both read 10 here, 30 in column 2 and 0.6 in column 6. Column 3 is 9 in row
		' 6 and 14 in row 7. The loop at the end therefore stores 9 * 0.55 = 4.95 and 14 * 0.55 =
		' 7.7 in column 7 for these two rows.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 10
		' Column 1 repeats values: 10 twice here, then 12 four times. Columns 3, 4 and 5 differ
		' across those repeats, so a column 1 value alone does not pick out one row. Column 1 only
		' stays level or rises from one row to the next.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 10
		' The four 12s fill rows 8 to 11. Their column 2 values come in pairs, 32, 32, 37, 37,
		' while column 3 reads 10, 14, 12, 17. Within each pair the second row has the larger
		' column 3 and so the larger column 7: 5.5 against 7.7, then 6.6 against 9.35. The 15s in
		' rows 12 to 15 repeat this layout with 35, 35, 42, 42 in column 2 and 11, 14, 12, 17 in
		' column 3.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 12
		dblDimensionsTable(1, p_clsIncrement.Increment) = 12
		dblDimensionsTable(1, p_clsIncrement.Increment) = 12
		dblDimensionsTable(1, p_clsIncrement.Increment) = 12
		dblDimensionsTable(1, p_clsIncrement.Increment) = 15
		dblDimensionsTable(1, p_clsIncrement.Increment) = 15
		dblDimensionsTable(1, p_clsIncrement.Increment) = 15
		dblDimensionsTable(1, p_clsIncrement.Increment) = 15
		' The four 17s fill rows 16 to 19, with 40, 40, 47, 47 in column 2 and 12, 16, 14, 19 in
		' column 3. Column 2 is not sorted across groups: row 15, the last of the 15s, reads 42,
		' and row 16, the first 17, falls back to 40.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 17
		dblDimensionsTable(1, p_clsIncrement.Increment) = 17
		dblDimensionsTable(1, p_clsIncrement.Increment) = 17
		dblDimensionsTable(1, p_clsIncrement.Increment) = 17
		' The four 20s fill rows 20 to 23. Rows 20 and 21 read 47 in column 2, the same as rows 18
		' and 19 under the 17s, so one column 2 value can belong to more than one column 1 value.
		' Their column 3 values, 14 and 18 here against 14 and 19 there, give 7.7 and 9.9 against
		' 7.7 and 10.45 in column 7.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 20
		dblDimensionsTable(1, p_clsIncrement.Increment) = 20
		dblDimensionsTable(1, p_clsIncrement.Increment) = 20
		dblDimensionsTable(1, p_clsIncrement.Increment) = 20
		dblDimensionsTable(1, p_clsIncrement.Increment) = 25
		dblDimensionsTable(1, p_clsIncrement.Increment) = 25
		dblDimensionsTable(1, p_clsIncrement.Increment) = 25
		dblDimensionsTable(1, p_clsIncrement.Increment) = 25
		' From 30 up to 60 each value fills five rows, rows 28 to 62, where 12 to 25 filled four.
		' For the 30s, rows 28 to 32, column 2 reads 62, 62, 72, 72, 90 and column 3 reads 16, 20,
		' 19, 27, 28. The fifth row of the group therefore has a column 2 value of its own instead
		' of sharing one in a pair.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 30
		dblDimensionsTable(1, p_clsIncrement.Increment) = 30
		dblDimensionsTable(1, p_clsIncrement.Increment) = 30
		dblDimensionsTable(1, p_clsIncrement.Increment) = 30
		' Row 32, the last 30, reads 30, 90, 28, 46.3, 75.8 and 1.5 across columns 1 to 6, and the
		' loop stores 28 * 0.55 = 15.4 in its column 7. In each of the seven five-row groups from
		' 30 to 60, the fifth row carries the largest column 2 value of its group: 90, 100, 110,
		' 120, 130, 140 and 150.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 30
		dblDimensionsTable(1, p_clsIncrement.Increment) = 35
		dblDimensionsTable(1, p_clsIncrement.Increment) = 35
		dblDimensionsTable(1, p_clsIncrement.Increment) = 35
		dblDimensionsTable(1, p_clsIncrement.Increment) = 35
		dblDimensionsTable(1, p_clsIncrement.Increment) = 35
		dblDimensionsTable(1, p_clsIncrement.Increment) = 40
		dblDimensionsTable(1, p_clsIncrement.Increment) = 40
		dblDimensionsTable(1, p_clsIncrement.Increment) = 40
		dblDimensionsTable(1, p_clsIncrement.Increment) = 40
		dblDimensionsTable(1, p_clsIncrement.Increment) = 40
		dblDimensionsTable(1, p_clsIncrement.Increment) = 45
		dblDimensionsTable(1, p_clsIncrement.Increment) = 45
		dblDimensionsTable(1, p_clsIncrement.Increment) = 45
		dblDimensionsTable(1, p_clsIncrement.Increment) = 45
		dblDimensionsTable(1, p_clsIncrement.Increment) = 45
		dblDimensionsTable(1, p_clsIncrement.Increment) = 50
		dblDimensionsTable(1, p_clsIncrement.Increment) = 50
		dblDimensionsTable(1, p_clsIncrement.Increment) = 50
		dblDimensionsTable(1, p_clsIncrement.Increment) = 50
		dblDimensionsTable(1, p_clsIncrement.Increment) = 50
		dblDimensionsTable(1, p_clsIncrement.Increment) = 55
		dblDimensionsTable(1, p_clsIncrement.Increment) = 55
		dblDimensionsTable(1, p_clsIncrement.Increment) = 55
		dblDimensionsTable(1, p_clsIncrement.Increment) = 55
		dblDimensionsTable(1, p_clsIncrement.Increment) = 55
		dblDimensionsTable(1, p_clsIncrement.Increment) = 60
		dblDimensionsTable(1, p_clsIncrement.Increment) = 60
		dblDimensionsTable(1, p_clsIncrement.Increment) = 60
		dblDimensionsTable(1, p_clsIncrement.Increment) = 60
		dblDimensionsTable(1, p_clsIncrement.Increment) = 60
		' From 65 up to 100 each value fills four rows again, rows 63 to 94. In these groups
		' column 2 comes as two pairs, for example 120, 120, 140, 140 under 65. Column 3 rises
		' through all four rows of each group, for example 23, 31, 33, 48 under 65 and 34, 46, 47,
		' 73 under 100.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 65
		dblDimensionsTable(1, p_clsIncrement.Increment) = 65
		dblDimensionsTable(1, p_clsIncrement.Increment) = 65
		dblDimensionsTable(1, p_clsIncrement.Increment) = 65
		dblDimensionsTable(1, p_clsIncrement.Increment) = 70
		dblDimensionsTable(1, p_clsIncrement.Increment) = 70
		dblDimensionsTable(1, p_clsIncrement.Increment) = 70
		dblDimensionsTable(1, p_clsIncrement.Increment) = 70
		dblDimensionsTable(1, p_clsIncrement.Increment) = 75
		dblDimensionsTable(1, p_clsIncrement.Increment) = 75
		dblDimensionsTable(1, p_clsIncrement.Increment) = 75
		dblDimensionsTable(1, p_clsIncrement.Increment) = 75
		dblDimensionsTable(1, p_clsIncrement.Increment) = 80
		dblDimensionsTable(1, p_clsIncrement.Increment) = 80
		dblDimensionsTable(1, p_clsIncrement.Increment) = 80
		dblDimensionsTable(1, p_clsIncrement.Increment) = 80
		dblDimensionsTable(1, p_clsIncrement.Increment) = 85
		dblDimensionsTable(1, p_clsIncrement.Increment) = 85
		dblDimensionsTable(1, p_clsIncrement.Increment) = 85
		dblDimensionsTable(1, p_clsIncrement.Increment) = 85
		dblDimensionsTable(1, p_clsIncrement.Increment) = 90
		dblDimensionsTable(1, p_clsIncrement.Increment) = 90
		dblDimensionsTable(1, p_clsIncrement.Increment) = 90
		dblDimensionsTable(1, p_clsIncrement.Increment) = 90
		dblDimensionsTable(1, p_clsIncrement.Increment) = 95
		dblDimensionsTable(1, p_clsIncrement.Increment) = 95
		dblDimensionsTable(1, p_clsIncrement.Increment) = 95
		dblDimensionsTable(1, p_clsIncrement.Increment) = 95
		dblDimensionsTable(1, p_clsIncrement.Increment) = 100
		dblDimensionsTable(1, p_clsIncrement.Increment) = 100
		dblDimensionsTable(1, p_clsIncrement.Increment) = 100
		dblDimensionsTable(1, p_clsIncrement.Increment) = 100
		' 105 fills only rows 95 and 96. Both rows read 190 in column 2, and they read 36 and 50
		' in column 3, which gives 19.8 and 27.5 in column 7. The run of four-row groups from 65
		' upward ends here, so row numbers after this pair cannot be worked out by counting four
		' per column 1 value.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 105
		dblDimensionsTable(1, p_clsIncrement.Increment) = 105
		' The four 110s fill rows 97 to 100 with 200, 200, 240, 240 in column 2. Rows 99 and 100
		' hold the largest column 2 value, 240, and row 100 also holds the largest column 3 value,
		' 80. Column 7 therefore peaks in row 100 at 80 * 0.55 = 44.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 110
		dblDimensionsTable(1, p_clsIncrement.Increment) = 110
		dblDimensionsTable(1, p_clsIncrement.Increment) = 110
		dblDimensionsTable(1, p_clsIncrement.Increment) = 110
		' 120 and 130 fill one row each, rows 101 and 102. Row 101 reads 215 in column 2, the same
		' value as rows 93 and 94 under 100. It reads 42 in column 3, so its column 7 value is 42
		' * 0.55 = 23.1.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 120
		' This is the 102nd value of column 1. Every column block must end on its 102nd value so
		' that it lines up with the other blocks and with the bound of the loop below.
		dblDimensionsTable(1, p_clsIncrement.Increment) = 130

		'OUTER RACE WALL THICKNESS
		p_clsIncrement.Index = 0
		' The reset just above restarts the row count, so this value belongs to the same bearing
		' as the first value of column 1. For example, the first row reads 5 in column 1, 19 in
		' column 2, 6 in column 3, 10.3 in column 4, 15.4 in column 5 and 0.3 in column 6. Check
		' values by reading a row across the blocks, not by reading down one block.
		dblDimensionsTable(2, p_clsIncrement.Increment) = 19
		' Row 2 repeats row 1 here with 19 and 19, in step with the repeat in columns 3 to 6 for
		' these two rows. Column 2 ranges from 19 in rows 1 and 2 up to 240 in rows 99 and 100. It
		' does not rise steadily and drops back at many group starts, for example from 37 in row
		' 11 to 35 in row 12.
		dblDimensionsTable(2, p_clsIncrement.Increment) = 19
		dblDimensionsTable(2, p_clsIncrement.Increment) = 22
		dblDimensionsTable(2, p_clsIncrement.Increment) = 22
		dblDimensionsTable(2, p_clsIncrement.Increment) = 26
		dblDimensionsTable(2, p_clsIncrement.Increment) = 30
		dblDimensionsTable(2, p_clsIncrement.Increment) = 30
		dblDimensionsTable(2, p_clsIncrement.Increment) = 32
		dblDimensionsTable(2, p_clsIncrement.Increment) = 32
		dblDimensionsTable(2, p_clsIncrement.Increment) = 37
		dblDimensionsTable(2, p_clsIncrement.Increment) = 37
		dblDimensionsTable(2, p_clsIncrement.Increment) = 35
		dblDimensionsTable(2, p_clsIncrement.Increment) = 35
		dblDimensionsTable(2, p_clsIncrement.Increment) = 42
		dblDimensionsTable(2, p_clsIncrement.Increment) = 42
		dblDimensionsTable(2, p_clsIncrement.Increment) = 40
		dblDimensionsTable(2, p_clsIncrement.Increment) = 40
		dblDimensionsTable(2, p_clsIncrement.Increment) = 47
		dblDimensionsTable(2, p_clsIncrement.Increment) = 47
		dblDimensionsTable(2, p_clsIncrement.Increment) = 47
		dblDimensionsTable(2, p_clsIncrement.Increment) = 47
		dblDimensionsTable(2, p_clsIncrement.Increment) = 52
		dblDimensionsTable(2, p_clsIncrement.Increment) = 52
		dblDimensionsTable(2, p_clsIncrement.Increment) = 52
		dblDimensionsTable(2, p_clsIncrement.Increment) = 52
		dblDimensionsTable(2, p_clsIncrement.Increment) = 62
		dblDimensionsTable(2, p_clsIncrement.Increment) = 62
		dblDimensionsTable(2, p_clsIncrement.Increment) = 62
		dblDimensionsTable(2, p_clsIncrement.Increment) = 62
		dblDimensionsTable(2, p_clsIncrement.Increment) = 72
		dblDimensionsTable(2, p_clsIncrement.Increment) = 72
		' This is row 32, the fifth 30, at 90. The next row, the first 35, falls back to 72. This
		' block follows the row order of column 1, not rising column 2 values, so it has to be
		' searched row by row and not by bisection.
		dblDimensionsTable(2, p_clsIncrement.Increment) = 90
		dblDimensionsTable(2, p_clsIncrement.Increment) = 72
		dblDimensionsTable(2, p_clsIncrement.Increment) = 72
		dblDimensionsTable(2, p_clsIncrement.Increment) = 80
		dblDimensionsTable(2, p_clsIncrement.Increment) = 80
		' Row 37, the fifth 35, reads 100, above the 80 in rows 35 and 36 and the 80 in row 38
		' that follows. The same drop from a fifth row to the first row of the next group recurs
		' through row 63: 110 to 85, 120 to 90, 130 to 100, 140 to 110 and 150 to 120.
		dblDimensionsTable(2, p_clsIncrement.Increment) = 100
		dblDimensionsTable(2, p_clsIncrement.Increment) = 80
		dblDimensionsTable(2, p_clsIncrement.Increment) = 80
		dblDimensionsTable(2, p_clsIncrement.Increment) = 90
		dblDimensionsTable(2, p_clsIncrement.Increment) = 90
		dblDimensionsTable(2, p_clsIncrement.Increment) = 110
		dblDimensionsTable(2, p_clsIncrement.Increment) = 85
		dblDimensionsTable(2, p_clsIncrement.Increment) = 85
		dblDimensionsTable(2, p_clsIncrement.Increment) = 100
		dblDimensionsTable(2, p_clsIncrement.Increment) = 100
		dblDimensionsTable(2, p_clsIncrement.Increment) = 120
		dblDimensionsTable(2, p_clsIncrement.Increment) = 90
		dblDimensionsTable(2, p_clsIncrement.Increment) = 90
		dblDimensionsTable(2, p_clsIncrement.Increment) = 110
		dblDimensionsTable(2, p_clsIncrement.Increment) = 110
		dblDimensionsTable(2, p_clsIncrement.Increment) = 130
		dblDimensionsTable(2, p_clsIncrement.Increment) = 100
		dblDimensionsTable(2, p_clsIncrement.Increment) = 100
		dblDimensionsTable(2, p_clsIncrement.Increment) = 120
		dblDimensionsTable(2, p_clsIncrement.Increment) = 120
		dblDimensionsTable(2, p_clsIncrement.Increment) = 140
		dblDimensionsTable(2, p_clsIncrement.Increment) = 110
		dblDimensionsTable(2, p_clsIncrement.Increment) = 110
		dblDimensionsTable(2, p_clsIncrement.Increment) = 130
		dblDimensionsTable(2, p_clsIncrement.Increment) = 130
		dblDimensionsTable(2, p_clsIncrement.Increment) = 150
		' Row 63 opens the 65s. From here to row 100, column 2 comes in equal pairs: 120, 120,
		' 140, 140 under 65, then 125, 125, 150, 150 under 70, and so on. Rows 95 and 96 are the
		' only group in this range that holds a single pair.
		dblDimensionsTable(2, p_clsIncrement.Increment) = 120
		dblDimensionsTable(2, p_clsIncrement.Increment) = 120
		dblDimensionsTable(2, p_clsIncrement.Increment) = 140
		dblDimensionsTable(2, p_clsIncrement.Increment) = 140
		dblDimensionsTable(2, p_clsIncrement.Increment) = 125
		dblDimensionsTable(2, p_clsIncrement.Increment) = 125
		dblDimensionsTable(2, p_clsIncrement.Increment) = 150
		dblDimensionsTable(2, p_clsIncrement.Increment) = 150
		dblDimensionsTable(2, p_clsIncrement.Increment) = 130
		dblDimensionsTable(2, p_clsIncrement.Increment) = 130
		dblDimensionsTable(2, p_clsIncrement.Increment) = 160
		dblDimensionsTable(2, p_clsIncrement.Increment) = 160
		dblDimensionsTable(2, p_clsIncrement.Increment) = 140
		dblDimensionsTable(2, p_clsIncrement.Increment) = 140
		dblDimensionsTable(2, p_clsIncrement.Increment) = 170
		dblDimensionsTable(2, p_clsIncrement.Increment) = 170
		dblDimensionsTable(2, p_clsIncrement.Increment) = 150
		dblDimensionsTable(2, p_clsIncrement.Increment) = 150
		dblDimensionsTable(2, p_clsIncrement.Increment) = 180
		dblDimensionsTable(2, p_clsIncrement.Increment) = 180
		dblDimensionsTable(2, p_clsIncrement.Increment) = 160
		dblDimensionsTable(2, p_clsIncrement.Increment) = 160
		dblDimensionsTable(2, p_clsIncrement.Increment) = 190
		dblDimensionsTable(2, p_clsIncrement.Increment) = 190
		dblDimensionsTable(2, p_clsIncrement.Increment) = 170
		dblDimensionsTable(2, p_clsIncrement.Increment) = 170
		dblDimensionsTable(2, p_clsIncrement.Increment) = 200
		dblDimensionsTable(2, p_clsIncrement.Increment) = 200
		dblDimensionsTable(2, p_clsIncrement.Increment) = 180
		dblDimensionsTable(2, p_clsIncrement.Increment) = 180
		' Rows 93 and 94, the last two 100s, read 215. Row 101, the single 120, also reads 215, so
		' the value 215 in column 2 maps to two different column 1 values, 100 and 120.
		dblDimensionsTable(2, p_clsIncrement.Increment) = 215
		dblDimensionsTable(2, p_clsIncrement.Increment) = 215
		dblDimensionsTable(2, p_clsIncrement.Increment) = 190
		dblDimensionsTable(2, p_clsIncrement.Increment) = 190
		dblDimensionsTable(2, p_clsIncrement.Increment) = 200
		dblDimensionsTable(2, p_clsIncrement.Increment) = 200
		' Rows 99 and 100 read 240, the largest value in column 2. They sit under 110 in column 1,
		' and row 101 under 120 drops to 215. The rows with the largest column 1 values therefore
		' do not hold the largest column 2 values.
		dblDimensionsTable(2, p_clsIncrement.Increment) = 240
		dblDimensionsTable(2, p_clsIncrement.Increment) = 240
		dblDimensionsTable(2, p_clsIncrement.Increment) = 215
		' This is the 102nd value of column 2. As in every block, the count here must match the
		' other columns, or the rows after a missing or extra line no longer describe the same
		' bearing.
		dblDimensionsTable(2, p_clsIncrement.Increment) = 230

		'RACING EDGE CHAMPFER
		p_clsIncrement.Index = 0
		' Column 3 starts at 6, its smallest value, and reaches its largest value of 80 at row
		' 100, so column 7, which is computed from it, spans 3.3 to 44. Column 7 is a fixed
		' multiple of column 3, so equal column 3 values give equal column 7 values: rows 1 and 2
		' both hold 6 here and both get 3.3.
		dblDimensionsTable(3, p_clsIncrement.Increment) = 6
		dblDimensionsTable(3, p_clsIncrement.Increment) = 6
		dblDimensionsTable(3, p_clsIncrement.Increment) = 7
		dblDimensionsTable(3, p_clsIncrement.Increment) = 7
		dblDimensionsTable(3, p_clsIncrement.Increment) = 8
		dblDimensionsTable(3, p_clsIncrement.Increment) = 9
		dblDimensionsTable(3, p_clsIncrement.Increment) = 14
		dblDimensionsTable(3, p_clsIncrement.Increment) = 10
		dblDimensionsTable(3, p_clsIncrement.Increment) = 14
		dblDimensionsTable(3, p_clsIncrement.Increment) = 12
		dblDimensionsTable(3, p_clsIncrement.Increment) = 17
		dblDimensionsTable(3, p_clsIncrement.Increment) = 11
		dblDimensionsTable(3, p_clsIncrement.Increment) = 14
		dblDimensionsTable(3, p_clsIncrement.Increment) = 12
		dblDimensionsTable(3, p_clsIncrement.Increment) = 17
		dblDimensionsTable(3, p_clsIncrement.Increment) = 12
		dblDimensionsTable(3, p_clsIncrement.Increment) = 16
		dblDimensionsTable(3, p_clsIncrement.Increment) = 14
		dblDimensionsTable(3, p_clsIncrement.Increment) = 19
		dblDimensionsTable(3, p_clsIncrement.Increment) = 14
		dblDimensionsTable(3, p_clsIncrement.Increment) = 18
		dblDimensionsTable(3, p_clsIncrement.Increment) = 15
		dblDimensionsTable(3, p_clsIncrement.Increment) = 21
		dblDimensionsTable(3, p_clsIncrement.Increment) = 15
		dblDimensionsTable(3, p_clsIncrement.Increment) = 18
		dblDimensionsTable(3, p_clsIncrement.Increment) = 17
		dblDimensionsTable(3, p_clsIncrement.Increment) = 24
		dblDimensionsTable(3, p_clsIncrement.Increment) = 16
		dblDimensionsTable(3, p_clsIncrement.Increment) = 20
		dblDimensionsTable(3, p_clsIncrement.Increment) = 19
		' Rows 28 to 32, the 30s, read 16, 20, 19, 27, 28 here. Row 30's 19 is below row 29's 20,
		' so column 3 does not rise inside every group. In each of the seven five-row groups from
		' 30 to 60, the two largest column 3 values sit in the group's last two rows.
		dblDimensionsTable(3, p_clsIncrement.Increment) = 27
		dblDimensionsTable(3, p_clsIncrement.Increment) = 28
		dblDimensionsTable(3, p_clsIncrement.Increment) = 17
		dblDimensionsTable(3, p_clsIncrement.Increment) = 23
		dblDimensionsTable(3, p_clsIncrement.Increment) = 21
		dblDimensionsTable(3, p_clsIncrement.Increment) = 31
		' Row 37 holds 30, one less than the 31 in row 36, so in the 35s the fifth row is not the
		' largest. The 45s, 50s, 55s and 60s follow the same pattern. The 40s have 33 in both of
		' their last rows, and the 30s have 28 above 27. Column 7 for row 37 is 30 * 0.55 = 16.5.
		dblDimensionsTable(3, p_clsIncrement.Increment) = 30
		dblDimensionsTable(3, p_clsIncrement.Increment) = 18
		dblDimensionsTable(3, p_clsIncrement.Increment) = 23
		dblDimensionsTable(3, p_clsIncrement.Increment) = 23
		dblDimensionsTable(3, p_clsIncrement.Increment) = 33
		dblDimensionsTable(3, p_clsIncrement.Increment) = 33
		dblDimensionsTable(3, p_clsIncrement.Increment) = 19
		dblDimensionsTable(3, p_clsIncrement.Increment) = 23
		dblDimensionsTable(3, p_clsIncrement.Increment) = 25
		dblDimensionsTable(3, p_clsIncrement.Increment) = 36
		dblDimensionsTable(3, p_clsIncrement.Increment) = 35
		dblDimensionsTable(3, p_clsIncrement.Increment) = 20
		dblDimensionsTable(3, p_clsIncrement.Increment) = 23
		dblDimensionsTable(3, p_clsIncrement.Increment) = 27
		dblDimensionsTable(3, p_clsIncrement.Increment) = 40
		dblDimensionsTable(3, p_clsIncrement.Increment) = 37
		dblDimensionsTable(3, p_clsIncrement.Increment) = 21
		dblDimensionsTable(3, p_clsIncrement.Increment) = 25
		dblDimensionsTable(3, p_clsIncrement.Increment) = 29
		dblDimensionsTable(3, p_clsIncrement.Increment) = 43
		dblDimensionsTable(3, p_clsIncrement.Increment) = 40
		dblDimensionsTable(3, p_clsIncrement.Increment) = 22
		dblDimensionsTable(3, p_clsIncrement.Increment) = 28
		dblDimensionsTable(3, p_clsIncrement.Increment) = 31
		dblDimensionsTable(3, p_clsIncrement.Increment) = 46
		dblDimensionsTable(3, p_clsIncrement.Increment) = 42
		' Rows 63 to 66, the 65s, read 23, 31, 33, 48. In each four-row group from 65 to 100,
		' column 3 rises through the group and the fourth row holds by far the largest value. Here
		' that value is 48, which gives 26.4 in column 7.
		dblDimensionsTable(3, p_clsIncrement.Increment) = 23
		dblDimensionsTable(3, p_clsIncrement.Increment) = 31
		dblDimensionsTable(3, p_clsIncrement.Increment) = 33
		dblDimensionsTable(3, p_clsIncrement.Increment) = 48
		dblDimensionsTable(3, p_clsIncrement.Increment) = 24
		dblDimensionsTable(3, p_clsIncrement.Increment) = 31
		dblDimensionsTable(3, p_clsIncrement.Increment) = 35
		dblDimensionsTable(3, p_clsIncrement.Increment) = 51
		dblDimensionsTable(3, p_clsIncrement.Increment) = 25
		dblDimensionsTable(3, p_clsIncrement.Increment) = 31
		dblDimensionsTable(3, p_clsIncrement.Increment) = 37
		dblDimensionsTable(3, p_clsIncrement.Increment) = 55
		dblDimensionsTable(3, p_clsIncrement.Increment) = 26
		dblDimensionsTable(3, p_clsIncrement.Increment) = 33
		dblDimensionsTable(3, p_clsIncrement.Increment) = 39
		dblDimensionsTable(3, p_clsIncrement.Increment) = 58
		dblDimensionsTable(3, p_clsIncrement.Increment) = 28
		dblDimensionsTable(3, p_clsIncrement.Increment) = 36
		dblDimensionsTable(3, p_clsIncrement.Increment) = 41
		dblDimensionsTable(3, p_clsIncrement.Increment) = 60
		dblDimensionsTable(3, p_clsIncrement.Increment) = 30
		dblDimensionsTable(3, p_clsIncrement.Increment) = 40
		dblDimensionsTable(3, p_clsIncrement.Increment) = 43
		dblDimensionsTable(3, p_clsIncrement.Increment) = 64
		dblDimensionsTable(3, p_clsIncrement.Increment) = 32
		dblDimensionsTable(3, p_clsIncrement.Increment) = 43
		dblDimensionsTable(3, p_clsIncrement.Increment) = 45
		dblDimensionsTable(3, p_clsIncrement.Increment) = 67
		dblDimensionsTable(3, p_clsIncrement.Increment) = 34
		dblDimensionsTable(3, p_clsIncrement.Increment) = 46
		dblDimensionsTable(3, p_clsIncrement.Increment) = 47
		dblDimensionsTable(3, p_clsIncrement.Increment) = 73
		dblDimensionsTable(3, p_clsIncrement.Increment) = 36
		dblDimensionsTable(3, p_clsIncrement.Increment) = 50
		' Rows 97 to 100, the 110s, read 38, 53, 50, 80. In the four-row groups from 65 to 100 the
		' values rise through the group, but here the third value is below the second. Column 3
		' therefore cannot be taken to rise within a group across the whole table.
		dblDimensionsTable(3, p_clsIncrement.Increment) = 38
		dblDimensionsTable(3, p_clsIncrement.Increment) = 53
		dblDimensionsTable(3, p_clsIncrement.Increment) = 50
		' Row 100 holds 80, the largest value in column 3, so 44 is the largest value the loop
		' writes to column 7. Row 101 falls back to 42.
		dblDimensionsTable(3, p_clsIncrement.Increment) = 80
		dblDimensionsTable(3, p_clsIncrement.Increment) = 42
		' This is the 102nd value of column 3. Column 7 is derived from this column row by row, so
		' a value changed here also changes the mean race width of that row.
		dblDimensionsTable(3, p_clsIncrement.Increment) = 46

		'BALL PLACEMENT DIAMETER IN ONE ROW OF BALLS
		p_clsIncrement.Index = 0
		' Row 1 reads 10.3, which lies between its column 1 value of 5 and its column 2 value of
		' 19. Row 32 likewise puts 46.3 between 30 and 90, and row 102 puts 161 between 130 and
		' 230. This routine checks no such ordering, so any value written here is stored exactly
		' as given.
		dblDimensionsTable(4, p_clsIncrement.Increment) = 10.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 10.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 12.6
		dblDimensionsTable(4, p_clsIncrement.Increment) = 12.6
		dblDimensionsTable(4, p_clsIncrement.Increment) = 14.8
		dblDimensionsTable(4, p_clsIncrement.Increment) = 16.7
		dblDimensionsTable(4, p_clsIncrement.Increment) = 15.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 18.2
		dblDimensionsTable(4, p_clsIncrement.Increment) = 17.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 20
		dblDimensionsTable(4, p_clsIncrement.Increment) = 16.6
		dblDimensionsTable(4, p_clsIncrement.Increment) = 21.2
		dblDimensionsTable(4, p_clsIncrement.Increment) = 20.9
		dblDimensionsTable(4, p_clsIncrement.Increment) = 23.9
		dblDimensionsTable(4, p_clsIncrement.Increment) = 23.2
		dblDimensionsTable(4, p_clsIncrement.Increment) = 24
		dblDimensionsTable(4, p_clsIncrement.Increment) = 23.8
		dblDimensionsTable(4, p_clsIncrement.Increment) = 28.9
		dblDimensionsTable(4, p_clsIncrement.Increment) = 25.8
		dblDimensionsTable(4, p_clsIncrement.Increment) = 28.9
		dblDimensionsTable(4, p_clsIncrement.Increment) = 27.4
		dblDimensionsTable(4, p_clsIncrement.Increment) = 33.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 28.8
		dblDimensionsTable(4, p_clsIncrement.Increment) = 33.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 32.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 37.8
		dblDimensionsTable(4, p_clsIncrement.Increment) = 35.2
		dblDimensionsTable(4, p_clsIncrement.Increment) = 40.1
		dblDimensionsTable(4, p_clsIncrement.Increment) = 38.8
		dblDimensionsTable(4, p_clsIncrement.Increment) = 44.9
		dblDimensionsTable(4, p_clsIncrement.Increment) = 41.7
		' Row 32 reads 46.3 here and 75.8 in column 5. Over rows 31 to 34 column 4 goes 41.7,
		' 46.3, 47, 45.3. Like column 2, this column is not sorted and has to be read by row
		' rather than searched by value.
		dblDimensionsTable(4, p_clsIncrement.Increment) = 46.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 47
		dblDimensionsTable(4, p_clsIncrement.Increment) = 45.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 51.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 46.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 53.2
		dblDimensionsTable(4, p_clsIncrement.Increment) = 53.6
		dblDimensionsTable(4, p_clsIncrement.Increment) = 52.4
		dblDimensionsTable(4, p_clsIncrement.Increment) = 61.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 53.7
		dblDimensionsTable(4, p_clsIncrement.Increment) = 60
		dblDimensionsTable(4, p_clsIncrement.Increment) = 57.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 55.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 67.7
		dblDimensionsTable(4, p_clsIncrement.Increment) = 60.1
		dblDimensionsTable(4, p_clsIncrement.Increment) = 66.4
		dblDimensionsTable(4, p_clsIncrement.Increment) = 62.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 61.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 70.1
		dblDimensionsTable(4, p_clsIncrement.Increment) = 65.8
		dblDimensionsTable(4, p_clsIncrement.Increment) = 71.2
		dblDimensionsTable(4, p_clsIncrement.Increment) = 70.1
		dblDimensionsTable(4, p_clsIncrement.Increment) = 67.7
		dblDimensionsTable(4, p_clsIncrement.Increment) = 77.7
		dblDimensionsTable(4, p_clsIncrement.Increment) = 72
		dblDimensionsTable(4, p_clsIncrement.Increment) = 79.4
		dblDimensionsTable(4, p_clsIncrement.Increment) = 78
		dblDimensionsTable(4, p_clsIncrement.Increment) = 74.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 87
		dblDimensionsTable(4, p_clsIncrement.Increment) = 76.9
		dblDimensionsTable(4, p_clsIncrement.Increment) = 85
		' Rows 63 to 66, the 65s, read 85.3, 80.7, 89, 85.5 here and 106, 107, 127, 122 in column
		' 5. Column 4 dips at the group's second and fourth rows, and column 5 dips at the fourth.
		dblDimensionsTable(4, p_clsIncrement.Increment) = 85.3
		dblDimensionsTable(4, p_clsIncrement.Increment) = 80.7
		dblDimensionsTable(4, p_clsIncrement.Increment) = 89
		dblDimensionsTable(4, p_clsIncrement.Increment) = 85.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 87.4
		dblDimensionsTable(4, p_clsIncrement.Increment) = 87.5
		dblDimensionsTable(4, p_clsIncrement.Increment) = 97.7
		dblDimensionsTable(4, p_clsIncrement.Increment) = 91.6
		dblDimensionsTable(4, p_clsIncrement.Increment) = 93
		dblDimensionsTable(4, p_clsIncrement.Increment) = 93.1
		dblDimensionsTable(4, p_clsIncrement.Increment) = 104
		dblDimensionsTable(4, p_clsIncrement.Increment) = 97.8
		dblDimensionsTable(4, p_clsIncrement.Increment) = 101
		dblDimensionsTable(4, p_clsIncrement.Increment) = 99
		dblDimensionsTable(4, p_clsIncrement.Increment) = 109
		dblDimensionsTable(4, p_clsIncrement.Increment) = 104
		dblDimensionsTable(4, p_clsIncrement.Increment) = 107
		dblDimensionsTable(4, p_clsIncrement.Increment) = 105
		dblDimensionsTable(4, p_clsIncrement.Increment) = 117
		dblDimensionsTable(4, p_clsIncrement.Increment) = 111
		dblDimensionsTable(4, p_clsIncrement.Increment) = 112
		dblDimensionsTable(4, p_clsIncrement.Increment) = 112
		dblDimensionsTable(4, p_clsIncrement.Increment) = 122
		dblDimensionsTable(4, p_clsIncrement.Increment) = 115
		dblDimensionsTable(4, p_clsIncrement.Increment) = 120
		dblDimensionsTable(4, p_clsIncrement.Increment) = 118
		dblDimensionsTable(4, p_clsIncrement.Increment) = 127
		dblDimensionsTable(4, p_clsIncrement.Increment) = 121
		dblDimensionsTable(4, p_clsIncrement.Increment) = 127
		dblDimensionsTable(4, p_clsIncrement.Increment) = 124
		dblDimensionsTable(4, p_clsIncrement.Increment) = 136
		dblDimensionsTable(4, p_clsIncrement.Increment) = 130
		dblDimensionsTable(4, p_clsIncrement.Increment) = 134
		dblDimensionsTable(4, p_clsIncrement.Increment) = 131
		dblDimensionsTable(4, p_clsIncrement.Increment) = 140
		dblDimensionsTable(4, p_clsIncrement.Increment) = 137
		' Row 99 holds 154, the largest column 4 value in rows 1 to 101. Only the last row, at
		' 161, is larger. Row 100 follows at 145 and row 101 at 150.
		dblDimensionsTable(4, p_clsIncrement.Increment) = 154
		dblDimensionsTable(4, p_clsIncrement.Increment) = 145
		dblDimensionsTable(4, p_clsIncrement.Increment) = 150
		' This is the 102nd value of column 4. Unlike columns 1 to 3, this column holds fractional
		' values such as 10.3 and 21.2, so whatever stores the table must keep fractions.
		dblDimensionsTable(4, p_clsIncrement.Increment) = 161

		'BALL PLACEMENT DIAMETER IN TWO ROWS OF BALLS
		p_clsIncrement.Index = 0
		' Row 1 reads 15.4 here against 10.3 in column 4, and row 2 repeats both values. In the
		' rows quoted in these comments, column 5 lies above column 4 of the same row, for example
		' 75.8 against 46.3 in row 32 and 204 against 161 in row 102.
		dblDimensionsTable(5, p_clsIncrement.Increment) = 15.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 15.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 17.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 17.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 21.1
		dblDimensionsTable(5, p_clsIncrement.Increment) = 24.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 24.3
		dblDimensionsTable(5, p_clsIncrement.Increment) = 26.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 26.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 30.8
		dblDimensionsTable(5, p_clsIncrement.Increment) = 30
		dblDimensionsTable(5, p_clsIncrement.Increment) = 29.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 30.2
		dblDimensionsTable(5, p_clsIncrement.Increment) = 35.3
		dblDimensionsTable(5, p_clsIncrement.Increment) = 35.2
		dblDimensionsTable(5, p_clsIncrement.Increment) = 33.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 34.1
		dblDimensionsTable(5, p_clsIncrement.Increment) = 41
		dblDimensionsTable(5, p_clsIncrement.Increment) = 39.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 41
		dblDimensionsTable(5, p_clsIncrement.Increment) = 41
		dblDimensionsTable(5, p_clsIncrement.Increment) = 45.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 43.7
		dblDimensionsTable(5, p_clsIncrement.Increment) = 45.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 46.1
		dblDimensionsTable(5, p_clsIncrement.Increment) = 52.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 52.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 53
		dblDimensionsTable(5, p_clsIncrement.Increment) = 55
		dblDimensionsTable(5, p_clsIncrement.Increment) = 60.9
		dblDimensionsTable(5, p_clsIncrement.Increment) = 60.9
		' Row 32 reads 75.8, well above the 60.9 in rows 30 and 31 and the 62.3 in row 33. Column
		' 2 shows a jump in the same row, 90 against 72 in the rows on either side.
		dblDimensionsTable(5, p_clsIncrement.Increment) = 75.8
		dblDimensionsTable(5, p_clsIncrement.Increment) = 62.3
		dblDimensionsTable(5, p_clsIncrement.Increment) = 64.2
		dblDimensionsTable(5, p_clsIncrement.Increment) = 69.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 68.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 83.8
		dblDimensionsTable(5, p_clsIncrement.Increment) = 68.8
		dblDimensionsTable(5, p_clsIncrement.Increment) = 71.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 81.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 79.2
		dblDimensionsTable(5, p_clsIncrement.Increment) = 93.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 73.7
		dblDimensionsTable(5, p_clsIncrement.Increment) = 74.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 89.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 87.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 103
		dblDimensionsTable(5, p_clsIncrement.Increment) = 79.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 81.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 95
		dblDimensionsTable(5, p_clsIncrement.Increment) = 94.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 111
		dblDimensionsTable(5, p_clsIncrement.Increment) = 88.4
		dblDimensionsTable(5, p_clsIncrement.Increment) = 89.5
		dblDimensionsTable(5, p_clsIncrement.Increment) = 104
		dblDimensionsTable(5, p_clsIncrement.Increment) = 103
		dblDimensionsTable(5, p_clsIncrement.Increment) = 120
		dblDimensionsTable(5, p_clsIncrement.Increment) = 97.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 98.6
		dblDimensionsTable(5, p_clsIncrement.Increment) = 115
		dblDimensionsTable(5, p_clsIncrement.Increment) = 112
		dblDimensionsTable(5, p_clsIncrement.Increment) = 128
		dblDimensionsTable(5, p_clsIncrement.Increment) = 106
		dblDimensionsTable(5, p_clsIncrement.Increment) = 107
		dblDimensionsTable(5, p_clsIncrement.Increment) = 127
		dblDimensionsTable(5, p_clsIncrement.Increment) = 122
		dblDimensionsTable(5, p_clsIncrement.Increment) = 109
		dblDimensionsTable(5, p_clsIncrement.Increment) = 111
		dblDimensionsTable(5, p_clsIncrement.Increment) = 129
		dblDimensionsTable(5, p_clsIncrement.Increment) = 130
		dblDimensionsTable(5, p_clsIncrement.Increment) = 116
		dblDimensionsTable(5, p_clsIncrement.Increment) = 117
		dblDimensionsTable(5, p_clsIncrement.Increment) = 138
		dblDimensionsTable(5, p_clsIncrement.Increment) = 139
		dblDimensionsTable(5, p_clsIncrement.Increment) = 125
		dblDimensionsTable(5, p_clsIncrement.Increment) = 127
		dblDimensionsTable(5, p_clsIncrement.Increment) = 147
		dblDimensionsTable(5, p_clsIncrement.Increment) = 148
		dblDimensionsTable(5, p_clsIncrement.Increment) = 134
		dblDimensionsTable(5, p_clsIncrement.Increment) = 133
		dblDimensionsTable(5, p_clsIncrement.Increment) = 158
		dblDimensionsTable(5, p_clsIncrement.Increment) = 157
		dblDimensionsTable(5, p_clsIncrement.Increment) = 142
		dblDimensionsTable(5, p_clsIncrement.Increment) = 142
		dblDimensionsTable(5, p_clsIncrement.Increment) = 165
		dblDimensionsTable(5, p_clsIncrement.Increment) = 164
		dblDimensionsTable(5, p_clsIncrement.Increment) = 151
		dblDimensionsTable(5, p_clsIncrement.Increment) = 151
		dblDimensionsTable(5, p_clsIncrement.Increment) = 174
		dblDimensionsTable(5, p_clsIncrement.Increment) = 172
		dblDimensionsTable(5, p_clsIncrement.Increment) = 159
		dblDimensionsTable(5, p_clsIncrement.Increment) = 160
		dblDimensionsTable(5, p_clsIncrement.Increment) = 185
		dblDimensionsTable(5, p_clsIncrement.Increment) = 186
		dblDimensionsTable(5, p_clsIncrement.Increment) = 167
		dblDimensionsTable(5, p_clsIncrement.Increment) = 168
		dblDimensionsTable(5, p_clsIncrement.Increment) = 176
		dblDimensionsTable(5, p_clsIncrement.Increment) = 177
		' Rows 99 and 100 read 206, the largest value in column 5, and the same two rows hold the
		' largest column 2 value, 240. Row 101 drops to 190, and row 102 rises again to 204.
		dblDimensionsTable(5, p_clsIncrement.Increment) = 206
		dblDimensionsTable(5, p_clsIncrement.Increment) = 206
		dblDimensionsTable(5, p_clsIncrement.Increment) = 190
		' This is the 102nd value of column 5, which also holds fractional values.
		dblDimensionsTable(5, p_clsIncrement.Increment) = 204

		'INNER RACE WALL THICKNESS
		p_clsIncrement.Index = 0
		' Every value in column 6 lies between 0.3 and 3. That is far below the other columns, so
		' a value pasted here from a neighbouring block would stand out.
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.3
		' Rows 1 to 4 all read 0.3, the smallest value in this column. Column 6 holds only eight
		' distinct values: 0.3, 0.6, 1, 1.1, 1.5, 2, 2.1 and 3.
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 0.6
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		' Rows 28 to 32, the 30s, read 1, 1, 1.1, 1.1, 1.5 here. Rows 33 and 34 return to 1.1, so
		' the fifth row of the group stands apart here just as it does in column 2.
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		' Rows 63 to 66 read 1.5, 1.5, 2.1, 2.1. From row 63 to row 100, rows that share a column
		' 2 value also share a column 6 value, so the column 2 pairs of these groups repeat here.
		' Rows 97 to 100, for example, read 200, 200, 240, 240 in column 2 and 2.1, 2.1, 3, 3
		' here.
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 1.5
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		' Row 81, the third 85, is the first row to reach 3, the largest value in this column.
		' Rows 79 and 80 above it read 2.
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3
		' Row 101 reads 2.1, while rows 93 and 94, which share its column 2 value of 215, read 3.
		' The link between column 2 and column 6 holds within rows 63 to 100, but it does not hold
		' across the whole table, so column 6 cannot be looked up from column 2 alone.
		dblDimensionsTable(6, p_clsIncrement.Increment) = 2.1
		' This is the 102nd value of column 6, the last fixed column. Column 7 is the only column
		' not listed by hand and is filled by the loop below.
		dblDimensionsTable(6, p_clsIncrement.Increment) = 3

		'MEAN RACE WIDTH
		For lngCount = 1 To 102
			' Column 7 is computed from column 3 of the same row, so this loop must stay after
			' column 3 is filled. Run any earlier, it would read the zeros left by ReDim and store
			' 0. Example: first row, 6 * 0.55 = 3.3; seventh row, 14 * 0.55 = 7.7; last row, 46 *
			' 0.55 = 25.3. 0.55 has no exact binary form, so a result can differ from the decimal
			' in the last bits (6 * 0.55 gives 3.3000000000000003). Compare these values with a
			' tolerance, not with =.
			dblDimensionsTable(7, lngCount) = dblDimensionsTable(3, lngCount) * 0.55
		Next lngCount

		' This only releases this routine's reference to the row counter. The table filled above
		' is unaffected.
		p_clsIncrement = Nothing

	End Sub
End Module
