' Loads fixed size tables for round pipe and square tubing into the module-level arrays
' tBeamDesignationArray and dblDimensionsTable, which other code in the Beams module reads after
' one of these calls. SetPipeDimensions picks one of three pipe tables by intShapeType. For each
' size it stores a nominal value in the designation's First field and three numeric rows in
' dblDimensionsTable. SetSquareTubingDimensions keeps every tube size entirely in the designation
' records and shrinks dblDimensionsTable to one element. Both fill entries from index 1 up, and
' each call reallocates the arrays, so only the most recent call's data remains.
Option Strict Off
Option Explicit On
Partial Module Beams
	
	''' <summary>
	''' Fills the pipe tables so that column j of dblDimensionsTable describes the same size as
	''' tBeamDesignationArray(j). intShapeType is only read, never changed, despite being ByRef.
	''' </summary>
	Public Sub SetPipeDimensions(ByRef intShapeType As Short)
		Dim tDesignation As Dimensions.tBeamDesignation
		
		' A value other than 1, 2 or 3 matches no case, so both arrays keep whatever an earlier
		' call loaded.
		Select Case intShapeType
			
			'Pipe
			Case 1
				
				' ReDim without Preserve discards the previous contents. Bounds 0..3 by 0..15
				' leave row 0 and column 0 at zero, because filling starts at index 1.
				ReDim dblDimensionsTable(3, 15)
				ReDim tBeamDesignationArray(15)
				' First column represents the OD
				tDesignation.First = 0.5
				tBeamDesignationArray(1) = tDesignation
				tDesignation.First = 0.75
				tBeamDesignationArray(2) = tDesignation
				tDesignation.First = 1
				tBeamDesignationArray(3) = tDesignation
				tDesignation.First = 1.25
				tBeamDesignationArray(4) = tDesignation
				tDesignation.First = 1.5
				tBeamDesignationArray(5) = tDesignation
				tDesignation.First = 2
				tBeamDesignationArray(6) = tDesignation
				tDesignation.First = 2.5
				tBeamDesignationArray(7) = tDesignation
				tDesignation.First = 3
				tBeamDesignationArray(8) = tDesignation
				tDesignation.First = 3.5
				tBeamDesignationArray(9) = tDesignation
				tDesignation.First = 4
				tBeamDesignationArray(10) = tDesignation
				tDesignation.First = 5
				tBeamDesignationArray(11) = tDesignation
				tDesignation.First = 6
				tBeamDesignationArray(12) = tDesignation
				tDesignation.First = 8
				tBeamDesignationArray(13) = tDesignation
				tDesignation.First = 10
				tBeamDesignationArray(14) = tDesignation
				tDesignation.First = 12
				tBeamDesignationArray(15) = tDesignation
				
				' Row 1 pairs with the nominal value at the same column. For example, column 1
				' pairs nominal 0.5 with 0.84, and column 15 pairs nominal 12 with 12.75.
				dblDimensionsTable(1, 1) = 0.84
				dblDimensionsTable(1, 2) = 1.05
				dblDimensionsTable(1, 3) = 1.315
				dblDimensionsTable(1, 4) = 1.66
				dblDimensionsTable(1, 5) = 1.9
				dblDimensionsTable(1, 6) = 2.375
				dblDimensionsTable(1, 7) = 2.875
				dblDimensionsTable(1, 8) = 3.5
				dblDimensionsTable(1, 9) = 4
				dblDimensionsTable(1, 10) = 4.5
				dblDimensionsTable(1, 11) = 5.563
				dblDimensionsTable(1, 12) = 6.625
				dblDimensionsTable(1, 13) = 8.625
				dblDimensionsTable(1, 14) = 10.75
				dblDimensionsTable(1, 15) = 12.75
				
				' In every column, row 2 equals row 1 minus twice row 3, which is consistent with
				' an inner diameter. Column 1 gives 0.84 − 2 × 0.109 = 0.622, and column 15 gives
				' 12.75 − 2 × 0.375 = 12. Keep this relation if any of the three rows is edited.
				dblDimensionsTable(2, 1) = 0.622
				dblDimensionsTable(2, 2) = 0.824
				dblDimensionsTable(2, 3) = 1.049
				dblDimensionsTable(2, 4) = 1.38
				dblDimensionsTable(2, 5) = 1.61
				dblDimensionsTable(2, 6) = 2.067
				dblDimensionsTable(2, 7) = 2.469
				dblDimensionsTable(2, 8) = 3.068
				dblDimensionsTable(2, 9) = 3.548
				dblDimensionsTable(2, 10) = 4.026
				dblDimensionsTable(2, 11) = 5.047
				dblDimensionsTable(2, 12) = 6.065
				dblDimensionsTable(2, 13) = 7.981
				dblDimensionsTable(2, 14) = 10.02
				dblDimensionsTable(2, 15) = 12
				
				'Third column contains the WT
				dblDimensionsTable(3, 1) = 0.109
				dblDimensionsTable(3, 2) = 0.113
				dblDimensionsTable(3, 3) = 0.133
				dblDimensionsTable(3, 4) = 0.14
				dblDimensionsTable(3, 5) = 0.145
				dblDimensionsTable(3, 6) = 0.154
				dblDimensionsTable(3, 7) = 0.203
				dblDimensionsTable(3, 8) = 0.216
				dblDimensionsTable(3, 9) = 0.226
				dblDimensionsTable(3, 10) = 0.237
				dblDimensionsTable(3, 11) = 0.258
				dblDimensionsTable(3, 12) = 0.28
				dblDimensionsTable(3, 13) = 0.322
				dblDimensionsTable(3, 14) = 0.365
				' The largest size ends at column 15, which matches the ReDim upper bound above.
				' An extra size would need both ReDims raised.
				dblDimensionsTable(3, 15) = 0.375
				
			'Single extra strong pipe
			Case 2
				
				' Same 15 nominal sizes and the same row 1 values as case 1. Only rows 2 and 3
				' differ, so a column index means the same size in both cases.
				ReDim dblDimensionsTable(3, 15)
				ReDim tBeamDesignationArray(15)
				
				'First column represents the OD
				tDesignation.First = 0.5
				tBeamDesignationArray(1) = tDesignation
				tDesignation.First = 0.75
				tBeamDesignationArray(2) = tDesignation
				tDesignation.First = 1
				tBeamDesignationArray(3) = tDesignation
				tDesignation.First = 1.25
				tBeamDesignationArray(4) = tDesignation
				tDesignation.First = 1.5
				tBeamDesignationArray(5) = tDesignation
				tDesignation.First = 2
				tBeamDesignationArray(6) = tDesignation
				tDesignation.First = 2.5
				tBeamDesignationArray(7) = tDesignation
				tDesignation.First = 3
				tBeamDesignationArray(8) = tDesignation
				tDesignation.First = 3.5
				tBeamDesignationArray(9) = tDesignation
				tDesignation.First = 4
				tBeamDesignationArray(10) = tDesignation
				tDesignation.First = 5
				tBeamDesignationArray(11) = tDesignation
				tDesignation.First = 6
				tBeamDesignationArray(12) = tDesignation
				tDesignation.First = 8
				tBeamDesignationArray(13) = tDesignation
				tDesignation.First = 10
				tBeamDesignationArray(14) = tDesignation
				tDesignation.First = 12
				tBeamDesignationArray(15) = tDesignation
				
				dblDimensionsTable(1, 1) = 0.84
				dblDimensionsTable(1, 2) = 1.05
				dblDimensionsTable(1, 3) = 1.315
				dblDimensionsTable(1, 4) = 1.66
				dblDimensionsTable(1, 5) = 1.9
				dblDimensionsTable(1, 6) = 2.375
				dblDimensionsTable(1, 7) = 2.875
				dblDimensionsTable(1, 8) = 3.5
				dblDimensionsTable(1, 9) = 4
				dblDimensionsTable(1, 10) = 4.5
				dblDimensionsTable(1, 11) = 5.563
				dblDimensionsTable(1, 12) = 6.625
				dblDimensionsTable(1, 13) = 8.625
				dblDimensionsTable(1, 14) = 10.75
				dblDimensionsTable(1, 15) = 12.75
				
				' The same relation holds with the thicker walls: 0.84 − 2 × 0.147 = 0.546. From
				' column 13 on the wall is 0.5, so row 2 is simply row 1 minus 1, for example
				' 10.75 → 9.75.
				dblDimensionsTable(2, 1) = 0.546
				dblDimensionsTable(2, 2) = 0.742
				dblDimensionsTable(2, 3) = 0.957
				dblDimensionsTable(2, 4) = 1.278
				dblDimensionsTable(2, 5) = 1.5
				dblDimensionsTable(2, 6) = 1.939
				dblDimensionsTable(2, 7) = 2.323
				dblDimensionsTable(2, 8) = 2.9
				dblDimensionsTable(2, 9) = 3.364
				dblDimensionsTable(2, 10) = 3.826
				dblDimensionsTable(2, 11) = 4.813
				dblDimensionsTable(2, 12) = 5.761
				dblDimensionsTable(2, 13) = 7.625
				dblDimensionsTable(2, 14) = 9.75
				dblDimensionsTable(2, 15) = 11.75
				
				'Third column contains the WT
				dblDimensionsTable(3, 1) = 0.147
				dblDimensionsTable(3, 2) = 0.154
				dblDimensionsTable(3, 3) = 0.179
				dblDimensionsTable(3, 4) = 0.191
				dblDimensionsTable(3, 5) = 0.2
				dblDimensionsTable(3, 6) = 0.218
				dblDimensionsTable(3, 7) = 0.276
				dblDimensionsTable(3, 8) = 0.3
				dblDimensionsTable(3, 9) = 0.318
				dblDimensionsTable(3, 10) = 0.337
				dblDimensionsTable(3, 11) = 0.375
				dblDimensionsTable(3, 12) = 0.432
				dblDimensionsTable(3, 13) = 0.5
				' Columns 13 to 15 share the wall value 0.5, so row 3 does not increase strictly
				' across the whole table.
				dblDimensionsTable(3, 14) = 0.5
				dblDimensionsTable(3, 15) = 0.5
				
				'Double eXtra-strong pipe
			Case 3
				
				' Only 7 sizes, starting at nominal 2, so column numbers are not shared with cases
				' 1 and 2. Column 1 here is nominal 2, which is column 6 there. Row 4 is allocated
				' but not assigned in this case, so it reads as 0.
				ReDim dblDimensionsTable(4, 7)
				ReDim tBeamDesignationArray(7)
				
				'First column represents the OD
				tDesignation.First = 2
				tBeamDesignationArray(1) = tDesignation
				tDesignation.First = 2.5
				tBeamDesignationArray(2) = tDesignation
				tDesignation.First = 3
				tBeamDesignationArray(3) = tDesignation
				tDesignation.First = 4
				tBeamDesignationArray(4) = tDesignation
				tDesignation.First = 5
				tBeamDesignationArray(5) = tDesignation
				tDesignation.First = 6
				tBeamDesignationArray(6) = tDesignation
				tDesignation.First = 8
				tBeamDesignationArray(7) = tDesignation
				
				dblDimensionsTable(1, 1) = 2.375
				dblDimensionsTable(1, 2) = 2.875
				dblDimensionsTable(1, 3) = 3.5
				dblDimensionsTable(1, 4) = 4.5
				dblDimensionsTable(1, 5) = 5.563
				dblDimensionsTable(1, 6) = 6.625
				dblDimensionsTable(1, 7) = 8.625
				
				' Row 2 again equals row 1 minus twice row 3: 2.375 − 2 × 0.436 = 1.503, and 8.625
				' − 2 × 0.875 = 6.875.
				dblDimensionsTable(2, 1) = 1.503
				dblDimensionsTable(2, 2) = 1.771
				dblDimensionsTable(2, 3) = 2.3
				dblDimensionsTable(2, 4) = 3.152
				dblDimensionsTable(2, 5) = 4.063
				dblDimensionsTable(2, 6) = 4.897
				dblDimensionsTable(2, 7) = 6.875
				
				'Third column contains the WT
				dblDimensionsTable(3, 1) = 0.436
				dblDimensionsTable(3, 2) = 0.552
				dblDimensionsTable(3, 3) = 0.6
				dblDimensionsTable(3, 4) = 0.674
				dblDimensionsTable(3, 5) = 0.75
				dblDimensionsTable(3, 6) = 0.864
				' The last column written is 7, matching the bound in the ReDim of this case.
				dblDimensionsTable(3, 7) = 0.875
				
		End Select
		
	End Sub
	''' <summary>
	''' Builds the square tubing list as 71 designation records, each holding its full size, with no
	''' numeric table. intShapeType is not read here, so every call produces the same list.
	''' </summary>
	Public Sub SetSquareTubingDimensions(ByRef intShapeType As Short)
		
		' Shrinking to (0, 0) removes any pipe table loaded earlier. After this call only element
		' (0, 0) exists, and it holds 0.
		ReDim dblDimensionsTable(0, 0)
		' Indices 1..71 are filled. The counts per side length are 4, 4, 6, 7, 7, 7, 6, 6, 5, 2,
		' 5, 3, 3, 3 and 3, which sum to 71, for sides 16 down to 2.
		ReDim tBeamDesignationArray(71)
		Dim tDesignation As Dimensions.tBeamDesignation
		
		'The tube is defined by OD
		tDesignation.First = 16
		tDesignation.Second_Renamed = 16
		' Third holds the wall value, listed from thickest to thinnest inside each group. For
		' example, index 1 is side 16 with wall 0.625, and index 4 is side 16 with wall 0.3125.
		tDesignation.Third = 0.625
		tBeamDesignationArray(1) = tDesignation
		tDesignation.Third = 0.5
		tBeamDesignationArray(2) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(3) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(4) = tDesignation
		
		tDesignation.First = 14
		tDesignation.Second_Renamed = 14
		tDesignation.Third = 0.625
		tBeamDesignationArray(5) = tDesignation
		tDesignation.Third = 0.5
		tBeamDesignationArray(6) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(7) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(8) = tDesignation
		
		tDesignation.First = 12
		tDesignation.Second_Renamed = 12
		tDesignation.Third = 0.625
		tBeamDesignationArray(9) = tDesignation
		tDesignation.Third = 0.5
		tBeamDesignationArray(10) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(11) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(12) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(13) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(14) = tDesignation
		
		tDesignation.First = 10
		tDesignation.Second_Renamed = 10
		tDesignation.Third = 0.625
		tBeamDesignationArray(15) = tDesignation
		' The 10, 9 and 8 groups add 0.5625, which the larger sides lack. Groups have different
		' lengths, so the index of a given size cannot be computed from a fixed stride.
		tDesignation.Third = 0.5625
		tBeamDesignationArray(16) = tDesignation
		tDesignation.Third = 0.5
		tBeamDesignationArray(17) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(18) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(19) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(20) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(21) = tDesignation
		
		tDesignation.First = 9
		tDesignation.Second_Renamed = 9
		tDesignation.Third = 0.625
		tBeamDesignationArray(22) = tDesignation
		tDesignation.Third = 0.5625
		tBeamDesignationArray(23) = tDesignation
		tDesignation.Third = 0.5
		tBeamDesignationArray(24) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(25) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(26) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(27) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(28) = tDesignation
		
		tDesignation.First = 8
		tDesignation.Second_Renamed = 8
		tDesignation.Third = 0.625
		tBeamDesignationArray(29) = tDesignation
		tDesignation.Third = 0.5625
		tBeamDesignationArray(30) = tDesignation
		tDesignation.Third = 0.5
		tBeamDesignationArray(31) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(32) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(33) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(34) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(35) = tDesignation
		
		tDesignation.First = 7
		tDesignation.Second_Renamed = 7
		' From side 7 down to 6 the list starts at 0.5625 rather than 0.625. Each smaller group
		' then drops further thick walls.
		tDesignation.Third = 0.5625
		tBeamDesignationArray(36) = tDesignation
		tDesignation.Third = 0.5
		tBeamDesignationArray(37) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(38) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(39) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(40) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(41) = tDesignation
		
		tDesignation.First = 6
		tDesignation.Second_Renamed = 6
		tDesignation.Third = 0.5625
		tBeamDesignationArray(42) = tDesignation
		tDesignation.Third = 0.5
		tBeamDesignationArray(43) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(44) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(45) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(46) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(47) = tDesignation
		
		tDesignation.First = 5
		tDesignation.Second_Renamed = 5
		tDesignation.Third = 0.5
		tBeamDesignationArray(48) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(49) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(50) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(51) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(52) = tDesignation
		
		' The 4.5 group has only two entries, indices 53 and 54, with walls 0.25 and 0.1875.
		tDesignation.First = 4.5
		tDesignation.Second_Renamed = 4.5
		tDesignation.Third = 0.25
		tBeamDesignationArray(53) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(54) = tDesignation
		
		' Side 4 returns to five walls, from 0.5 to 0.1875. The side lengths therefore decrease
		' across groups, but group sizes do not.
		tDesignation.First = 4
		tDesignation.Second_Renamed = 4
		tDesignation.Third = 0.5
		tBeamDesignationArray(55) = tDesignation
		tDesignation.Third = 0.375
		tBeamDesignationArray(56) = tDesignation
		tDesignation.Third = 0.3125
		tBeamDesignationArray(57) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(58) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(59) = tDesignation
		
		tDesignation.First = 3.5
		tDesignation.Second_Renamed = 3.5
		tDesignation.Third = 0.3125
		tBeamDesignationArray(60) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(61) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(62) = tDesignation
		
		tDesignation.First = 3
		tDesignation.Second_Renamed = 3
		tDesignation.Third = 0.3125
		tBeamDesignationArray(63) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(64) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(65) = tDesignation
		
		tDesignation.First = 2.5
		tDesignation.Second_Renamed = 2.5
		tDesignation.Third = 0.3125
		tBeamDesignationArray(66) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(67) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(68) = tDesignation
		
		' The last group ends at index 71, the upper bound set by the ReDim at the start of the
		' method. Adding a size means raising that bound and shifting every later index.
		tDesignation.First = 2
		tDesignation.Second_Renamed = 2
		tDesignation.Third = 0.3125
		tBeamDesignationArray(69) = tDesignation
		tDesignation.Third = 0.25
		tBeamDesignationArray(70) = tDesignation
		tDesignation.Third = 0.1875
		tBeamDesignationArray(71) = tDesignation
		
	End Sub
End Module
