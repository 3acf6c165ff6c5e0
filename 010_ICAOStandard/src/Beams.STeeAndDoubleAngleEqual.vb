' Loads hard-coded catalogue tables for two shape families into the module's shared arrays
' tBeamDesignationArray and dblDimensionsTable. Each Set sub resizes both arrays with ReDim, which
' discards what an earlier call left, then writes entries from index 1 so that designation n and
' column n of the dimensions table describe the same shape; index 0 is never written. The tee
' routine fills six dimension rows and derives row 1 from LargestFlangeHeight. The double-angle
' routine fills one row derived from each entry's own Third value. Whichever sub ran last
' determines which family the arrays hold.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module Beams
	
	''' <summary>
	''' Builds 31 tee entries: a two-part designation per entry plus dimension rows 1 to 6 in the
	''' matching column, with rows 2 to 6 written as literals and row 1 computed last.
	''' </summary>
	Public Sub SetSTeeShapeDimensions(ByRef intShapeType As Short)
		' ReDim without Preserve resets both arrays, giving rows 0 to 6 and columns 0 to 31, of
		' which only rows 1 to 6 and columns 1 to 31 are written; adding an entry means raising
		' both upper bounds together and filling every row for the new column.
		ReDim dblDimensionsTable(6,31)
		ReDim tBeamDesignationArray(31)
		
		' BM serves as a template: First is set once per group and only Second_Renamed changes
		' between stores, so entries 1 to 5 are all stored with First 12; Third is never assigned
		' in this routine.
		Dim BM As tBeamDesignation
		BM.First = 12
		BM.Second_Renamed = 60.5
		tBeamDesignationArray(1) = BM
		BM.Second_Renamed = 53
		tBeamDesignationArray(2) = BM
		BM.Second_Renamed = 50
		tBeamDesignationArray(3) = BM
		BM.Second_Renamed = 45
		tBeamDesignationArray(4) = BM
		BM.Second_Renamed = 40
		tBeamDesignationArray(5) = BM
		
		' Groups run by falling First (12, 10, 9, 7.5, 6, 5, 4, 3.5, 3, 2.5, 2, 1.5), and inside
		' each group Second_Renamed falls, e.g. 48, 43, 37.5, 33 for First 10.
		BM.First = 10
		BM.Second_Renamed = 48
		tBeamDesignationArray(6) = BM
		BM.Second_Renamed = 43
		tBeamDesignationArray(7) = BM
		BM.Second_Renamed = 37.5
		tBeamDesignationArray(8) = BM
		BM.Second_Renamed = 33
		tBeamDesignationArray(9) = BM
		
		BM.First = 9
		BM.Second_Renamed = 35
		tBeamDesignationArray(10) = BM
		BM.Second_Renamed = 27.35
		tBeamDesignationArray(11) = BM
		
		BM.First = 7.5
		BM.Second_Renamed = 25
		tBeamDesignationArray(12) = BM
		BM.Second_Renamed = 21.45
		tBeamDesignationArray(13) = BM
		
		BM.First = 6
		BM.Second_Renamed = 25
		tBeamDesignationArray(14) = BM
		BM.Second_Renamed = 20.4
		tBeamDesignationArray(15) = BM
		BM.Second_Renamed = 17.5
		tBeamDesignationArray(16) = BM
		BM.Second_Renamed = 15.9
		tBeamDesignationArray(17) = BM
		
		BM.First = 5
		BM.Second_Renamed = 17.5
		tBeamDesignationArray(18) = BM
		BM.Second_Renamed = 12.7
		tBeamDesignationArray(19) = BM
		
		BM.First = 4
		BM.Second_Renamed = 11.5
		tBeamDesignationArray(20) = BM
		BM.Second_Renamed = 9.2
		tBeamDesignationArray(21) = BM
		
		BM.First = 3.5
		BM.Second_Renamed = 10
		tBeamDesignationArray(22) = BM
		BM.Second_Renamed = 7.65
		tBeamDesignationArray(23) = BM
		
		BM.First = 3
		BM.Second_Renamed = 8.625
		tBeamDesignationArray(24) = BM
		BM.Second_Renamed = 6.25
		tBeamDesignationArray(25) = BM
		
		BM.First = 2.5
		BM.Second_Renamed = 7.375
		tBeamDesignationArray(26) = BM
		BM.Second_Renamed = 5
		tBeamDesignationArray(27) = BM
		
		BM.First = 2
		BM.Second_Renamed = 4.75
		tBeamDesignationArray(28) = BM
		BM.Second_Renamed = 3.85
		tBeamDesignationArray(29) = BM
		
		BM.First = 1.5
		BM.Second_Renamed = 3.75
		tBeamDesignationArray(30) = BM
		BM.Second_Renamed = 2.85
		tBeamDesignationArray(31) = BM
		
		' Row 2 follows the groups but does not always equal First: entries 1 and 2 hold 12.25
		' against First 12, and entries 6 and 7 hold 10.15 against First 10, so this row cannot be
		' rebuilt from the designations.
		dblDimensionsTable(2,1) = 12.25
		dblDimensionsTable(2,2) = 12.25
		dblDimensionsTable(2,3) = 12
		dblDimensionsTable(2,4) = 12
		dblDimensionsTable(2,5) = 12
		dblDimensionsTable(2,6) = 10.15
		dblDimensionsTable(2,7) = 10.15
		dblDimensionsTable(2,8) = 10
		dblDimensionsTable(2,9) = 10
		dblDimensionsTable(2,10) = 9
		dblDimensionsTable(2,11) = 9
		dblDimensionsTable(2,12) = 7.5
		dblDimensionsTable(2,13) = 7.5
		dblDimensionsTable(2,14) = 6
		dblDimensionsTable(2,15) = 6
		dblDimensionsTable(2,16) = 6
		dblDimensionsTable(2,17) = 6
		dblDimensionsTable(2,18) = 5
		dblDimensionsTable(2,19) = 5
		dblDimensionsTable(2,20) = 4
		dblDimensionsTable(2,21) = 4
		dblDimensionsTable(2,22) = 3.5
		dblDimensionsTable(2,23) = 3.5
		dblDimensionsTable(2,24) = 3
		dblDimensionsTable(2,25) = 3
		dblDimensionsTable(2,26) = 2.5
		dblDimensionsTable(2,27) = 2.5
		dblDimensionsTable(2,28) = 2
		dblDimensionsTable(2,29) = 2
		dblDimensionsTable(2,30) = 1.5
		dblDimensionsTable(2,31) = 1.5
		
		' Row 3 changes with every entry and need not fall steadily inside a group: entries 1 to 5
		' hold 0.8, 0.62, 0.745, 0.625, 0.5.
		dblDimensionsTable(3,1) = 0.8
		dblDimensionsTable(3,2) = 0.62
		dblDimensionsTable(3,3) = 0.745
		dblDimensionsTable(3,4) = 0.625
		dblDimensionsTable(3,5) = 0.5
		dblDimensionsTable(3,6) = 0.8
		dblDimensionsTable(3,7) = 0.66
		dblDimensionsTable(3,8) = 0.635
		dblDimensionsTable(3,9) = 0.505
		dblDimensionsTable(3,10) = 0.711
		dblDimensionsTable(3,11) = 0.461
		dblDimensionsTable(3,12) = 0.55
		dblDimensionsTable(3,13) = 0.411
		dblDimensionsTable(3,14) = 0.687
		dblDimensionsTable(3,15) = 0.462
		dblDimensionsTable(3,16) = 0.428
		dblDimensionsTable(3,17) = 0.35
		dblDimensionsTable(3,18) = 0.594
		dblDimensionsTable(3,19) = 0.311
		dblDimensionsTable(3,20) = 0.441
		dblDimensionsTable(3,21) = 0.271
		dblDimensionsTable(3,22) = 0.45
		dblDimensionsTable(3,23) = 0.252
		dblDimensionsTable(3,24) = 0.465
		dblDimensionsTable(3,25) = 0.232
		dblDimensionsTable(3,26) = 0.494
		dblDimensionsTable(3,27) = 0.214
		dblDimensionsTable(3,28) = 0.326
		dblDimensionsTable(3,29) = 0.193
		dblDimensionsTable(3,30) = 0.349
		dblDimensionsTable(3,31) = 0.17
		
		' Row 4 does fall steadily inside each group, e.g. 8.05, 7.87, 7.245, 7.125, 7 for entries
		' 1 to 5.
		dblDimensionsTable(4,1) = 8.05
		dblDimensionsTable(4,2) = 7.87
		dblDimensionsTable(4,3) = 7.245
		dblDimensionsTable(4,4) = 7.125
		dblDimensionsTable(4,5) = 7
		dblDimensionsTable(4,6) = 7.2
		dblDimensionsTable(4,7) = 7.06
		dblDimensionsTable(4,8) = 6.385
		dblDimensionsTable(4,9) = 6.255
		dblDimensionsTable(4,10) = 6.251
		dblDimensionsTable(4,11) = 6.001
		dblDimensionsTable(4,12) = 5.64
		dblDimensionsTable(4,13) = 5.501
		dblDimensionsTable(4,14) = 5.477
		dblDimensionsTable(4,15) = 5.252
		dblDimensionsTable(4,16) = 5.078
		dblDimensionsTable(4,17) = 5
		dblDimensionsTable(4,18) = 4.944
		dblDimensionsTable(4,19) = 4.661
		dblDimensionsTable(4,20) = 4.171
		dblDimensionsTable(4,21) = 4.001
		dblDimensionsTable(4,22) = 3.86
		dblDimensionsTable(4,23) = 3.662
		dblDimensionsTable(4,24) = 3.565
		dblDimensionsTable(4,25) = 3.332
		dblDimensionsTable(4,26) = 3.284
		dblDimensionsTable(4,27) = 3.004
		dblDimensionsTable(4,28) = 2.796
		dblDimensionsTable(4,29) = 2.663
		dblDimensionsTable(4,30) = 2.509
		dblDimensionsTable(4,31) = 2.33
		
		' Row 5 mostly gives runs of entries one shared value, but its runs do not always match
		' row 2: entries 14 to 17 all hold 6 in row 2, yet here they hold 0.659, 0.659, 0.545,
		' 0.544.
		dblDimensionsTable(5,1) = 1.09
		dblDimensionsTable(5,2) = 1.09
		dblDimensionsTable(5,3) = 0.87
		dblDimensionsTable(5,4) = 0.87
		dblDimensionsTable(5,5) = 0.87
		dblDimensionsTable(5,6) = 0.92
		dblDimensionsTable(5,7) = 0.92
		dblDimensionsTable(5,8) = 0.795
		dblDimensionsTable(5,9) = 0.795
		dblDimensionsTable(5,10) = 0.691
		dblDimensionsTable(5,11) = 0.691
		dblDimensionsTable(5,12) = 0.622
		dblDimensionsTable(5,13) = 0.622
		dblDimensionsTable(5,14) = 0.659
		dblDimensionsTable(5,15) = 0.659
		dblDimensionsTable(5,16) = 0.545
		dblDimensionsTable(5,17) = 0.544
		dblDimensionsTable(5,18) = 0.491
		dblDimensionsTable(5,19) = 0.491
		dblDimensionsTable(5,20) = 0.425
		dblDimensionsTable(5,21) = 0.425
		dblDimensionsTable(5,22) = 0.392
		dblDimensionsTable(5,23) = 0.392
		dblDimensionsTable(5,24) = 0.359
		dblDimensionsTable(5,25) = 0.359
		dblDimensionsTable(5,26) = 0.326
		dblDimensionsTable(5,27) = 0.326
		dblDimensionsTable(5,28) = 0.293
		dblDimensionsTable(5,29) = 0.293
		dblDimensionsTable(5,30) = 0.26
		dblDimensionsTable(5,31) = 0.26
		
		' Row 6 values are all multiples of 1/16 (0.9375 is 15/16), and one value can span First
		' groups: entries 16 to 19 all hold 0.5 though they cover First 6 and First 5.
		dblDimensionsTable(6,1) = 1.125
		dblDimensionsTable(6,2) = 1.125
		dblDimensionsTable(6,3) = 0.875
		dblDimensionsTable(6,4) = 0.875
		dblDimensionsTable(6,5) = 0.875
		dblDimensionsTable(6,6) = 0.9375
		dblDimensionsTable(6,7) = 0.9375
		dblDimensionsTable(6,8) = 0.8125
		dblDimensionsTable(6,9) = 0.8125
		dblDimensionsTable(6,10) = 0.6875
		dblDimensionsTable(6,11) = 0.6875
		dblDimensionsTable(6,12) = 0.5625
		dblDimensionsTable(6,13) = 0.5625
		dblDimensionsTable(6,14) = 0.6875
		dblDimensionsTable(6,15) = 0.6875
		dblDimensionsTable(6,16) = 0.5
		dblDimensionsTable(6,17) = 0.5
		dblDimensionsTable(6,18) = 0.5
		dblDimensionsTable(6,19) = 0.5
		dblDimensionsTable(6,20) = 0.4375
		dblDimensionsTable(6,21) = 0.4375
		dblDimensionsTable(6,22) = 0.375
		dblDimensionsTable(6,23) = 0.375
		dblDimensionsTable(6,24) = 0.375
		dblDimensionsTable(6,25) = 0.375
		dblDimensionsTable(6,26) = 0.3125
		dblDimensionsTable(6,27) = 0.3125
		dblDimensionsTable(6,28) = 0.3125
		dblDimensionsTable(6,29) = 0.3125
		dblDimensionsTable(6,30) = 0.25
		dblDimensionsTable(6,31) = 0.25
		
		' Row 1 for entry n is a constant minus LargestFlangeHeight(n), using the same index n as
		' the column. The constants are sixteenths shared by runs of entries: 2 for entries 1 and
		' 2, 1.75 for entries 3 to 7 across First 12 and 10, then 1.625 for entries 8 and 9. This
		' block comes after every other row and every designation is stored, so moving it earlier
		' changes what the shared arrays hold when LargestFlangeHeight(n) is called.
		dblDimensionsTable(1,1) = 2 - LargestFlangeHeight(1)
		dblDimensionsTable(1,2) = 2 - LargestFlangeHeight(2)
		dblDimensionsTable(1,3) = 1.75 - LargestFlangeHeight(3)
		dblDimensionsTable(1,4) = 1.75 - LargestFlangeHeight(4)
		dblDimensionsTable(1,5) = 1.75 - LargestFlangeHeight(5)
		dblDimensionsTable(1,6) = 1.75 - LargestFlangeHeight(6)
		dblDimensionsTable(1,7) = 1.75 - LargestFlangeHeight(7)
		dblDimensionsTable(1,8) = 1.625 - LargestFlangeHeight(8)
		dblDimensionsTable(1,9) = 1.625 - LargestFlangeHeight(9)
		dblDimensionsTable(1,10) = 1.5 - LargestFlangeHeight(10)
		dblDimensionsTable(1,11) = 1.5 - LargestFlangeHeight(11)
		dblDimensionsTable(1,12) = 1.375 - LargestFlangeHeight(12)
		dblDimensionsTable(1,13) = 1.375 - LargestFlangeHeight(13)
		dblDimensionsTable(1,14) = 1.4375 - LargestFlangeHeight(14)
		dblDimensionsTable(1,15) = 1.4375 - LargestFlangeHeight(15)
		dblDimensionsTable(1,16) = 1.1875 - LargestFlangeHeight(16)
		dblDimensionsTable(1,17) = 1.1875 - LargestFlangeHeight(17)
		dblDimensionsTable(1,18) = 1.125 - LargestFlangeHeight(18)
		dblDimensionsTable(1,19) = 1.125 - LargestFlangeHeight(19)
		dblDimensionsTable(1,20) = 1 - LargestFlangeHeight(20)
		dblDimensionsTable(1,21) = 1 - LargestFlangeHeight(21)
		dblDimensionsTable(1,22) = 0.9375 - LargestFlangeHeight(22)
		dblDimensionsTable(1,23) = 0.9375 - LargestFlangeHeight(23)
		dblDimensionsTable(1,24) = 0.875 - LargestFlangeHeight(24)
		dblDimensionsTable(1,25) = 0.875 - LargestFlangeHeight(25)
		dblDimensionsTable(1,26) = 0.8125 - LargestFlangeHeight(26)
		dblDimensionsTable(1,27) = 0.8125 - LargestFlangeHeight(27)
		dblDimensionsTable(1,28) = 0.75 - LargestFlangeHeight(28)
		dblDimensionsTable(1,29) = 0.75 - LargestFlangeHeight(29)
		dblDimensionsTable(1,30) = 0.6875 - LargestFlangeHeight(30)
		dblDimensionsTable(1,31) = 0.6875 - LargestFlangeHeight(31)
	End Sub
	
	''' <summary>
	''' Builds 40 equal-leg double-angle entries, where First and Second_Renamed are equal within
	''' each group and Third steps down. Only dimension row 1 is filled, and it is computed from
	''' Third.
	''' </summary>
	Public Sub SetDoubleAngleEqualDimensions(ByRef intShapeType As Short)
		' An upper bound of 1 gives rows 0 and 1 only, so after this call any code reading rows 2
		' to 6 of dblDimensionsTable raises an index-out-of-range error instead of getting tee
		' data.
		ReDim dblDimensionsTable(1,40)
		ReDim tBeamDesignationArray(40)
		
		' Each group here sets First, Second_Renamed and Third together. Each store takes the
		' latest value of every field, so the groups hold 6, 6, 5, 6, 3, 5, 4 and 5 entries (40 in
		' total) for First 8, 6, 5, 4, 3.5, 3, 2.5 and 2.
		Dim BM As tBeamDesignation
		BM.First = 8
		BM.Second_Renamed = 8
		BM.Third = 1.125
		tBeamDesignationArray(1) = BM
		BM.Third = 1
		tBeamDesignationArray(2) = BM
		BM.Third = 0.875
		tBeamDesignationArray(3) = BM
		BM.Third = 0.75
		tBeamDesignationArray(4) = BM
		BM.Third = 0.625
		tBeamDesignationArray(5) = BM
		BM.Third = 0.5
		tBeamDesignationArray(6) = BM
		
		BM.First = 6
		BM.Second_Renamed = 6
		BM.Third = 1
		tBeamDesignationArray(7) = BM
		BM.Third = 0.875
		tBeamDesignationArray(8) = BM
		BM.Third = 0.75
		tBeamDesignationArray(9) = BM
		BM.Third = 0.625
		tBeamDesignationArray(10) = BM
		BM.Third = 0.5
		tBeamDesignationArray(11) = BM
		BM.Third = 0.375
		tBeamDesignationArray(12) = BM
		
		' Group 5 steps Third from 0.75 straight to 0.5, so the Third values do not fall by a
		' fixed step from one index to the next.
		BM.First = 5
		BM.Second_Renamed = 5
		BM.Third = 0.875
		tBeamDesignationArray(13) = BM
		BM.Third = 0.75
		tBeamDesignationArray(14) = BM
		BM.Third = 0.5
		tBeamDesignationArray(15) = BM
		BM.Third = 0.375
		tBeamDesignationArray(16) = BM
		BM.Third = 0.3125
		tBeamDesignationArray(17) = BM
		
		BM.First = 4
		BM.Second_Renamed = 4
		BM.Third = 0.75
		tBeamDesignationArray(18) = BM
		BM.Third = 0.625
		tBeamDesignationArray(19) = BM
		BM.Third = 0.5
		tBeamDesignationArray(20) = BM
		BM.Third = 0.375
		tBeamDesignationArray(21) = BM
		BM.Third = 0.3125
		tBeamDesignationArray(22) = BM
		BM.Third = 0.25
		tBeamDesignationArray(23) = BM

		BM.First = 3.5
		BM.Second_Renamed = 3.5
		BM.Third = 0.375
		tBeamDesignationArray(24) = BM
		BM.Third = 0.3125
		tBeamDesignationArray(25) = BM
		BM.Third = 0.25
		tBeamDesignationArray(26) = BM
		
		BM.First = 3
		BM.Second_Renamed = 3
		BM.Third = 0.5
		tBeamDesignationArray(27) = BM
		BM.Third = 0.375
		tBeamDesignationArray(28) = BM
		BM.Third = 0.3125
		tBeamDesignationArray(29) = BM
		BM.Third = 0.25
		tBeamDesignationArray(30) = BM
		BM.Third = 0.1875
		tBeamDesignationArray(31) = BM
		
		BM.First = 2.5
		BM.Second_Renamed = 2.5
		BM.Third = 0.375
		tBeamDesignationArray(32) = BM
		BM.Third = 0.3125
		tBeamDesignationArray(33) = BM
		BM.Third = 0.25
		tBeamDesignationArray(34) = BM
		BM.Third = 0.1875
		tBeamDesignationArray(35) = BM
		
		BM.First = 2
		BM.Second_Renamed = 2
		BM.Third = 0.375
		tBeamDesignationArray(36) = BM
		BM.Third = 0.3125
		tBeamDesignationArray(37) = BM
		BM.Third = 0.25
		tBeamDesignationArray(38) = BM
		BM.Third = 0.1875
		tBeamDesignationArray(39) = BM
		BM.Third = 0.125
		tBeamDesignationArray(40) = BM
		
		' Row 1 for entry n is a sixteenths constant minus that entry's own Third, read back from
		' tBeamDesignationArray. The designations must therefore be stored before this block, or
		' Third would still hold its reset value. Inside a group, the constant falls by the same
		' amount as Third, so every entry in the group gets the same result: for First 8, 1.75 -
		' 1.125 and 1.125 - 0.5 both give 0.625.
		dblDimensionsTable(1,1) = 1.75 - tBeamDesignationArray(1).Third
		dblDimensionsTable(1,2) = 1.625 - tBeamDesignationArray(2).Third
		dblDimensionsTable(1,3) = 1.5 - tBeamDesignationArray(3).Third
		dblDimensionsTable(1,4) = 1.375 - tBeamDesignationArray(4).Third
		dblDimensionsTable(1,5) = 1.25 - tBeamDesignationArray(5).Third
		dblDimensionsTable(1,6) = 1.125 - tBeamDesignationArray(6).Third
		' For First 6 every entry yields 0.5, e.g. 1.5 - 1 and 0.875 - 0.375.
		dblDimensionsTable(1,7) = 1.5 - tBeamDesignationArray(7).Third
		dblDimensionsTable(1,8) = 1.375 - tBeamDesignationArray(8).Third
		dblDimensionsTable(1,9) = 1.25 - tBeamDesignationArray(9).Third
		dblDimensionsTable(1,10) = 1.125 - tBeamDesignationArray(10).Third
		dblDimensionsTable(1,11) = 1 - tBeamDesignationArray(11).Third
		dblDimensionsTable(1,12) = 0.875 - tBeamDesignationArray(12).Third
		' For First 5 every entry also yields 0.5. Here the constant drops from 1.25 to 1 across
		' the skipped Third, so 1 - 0.5 still gives 0.5.
		dblDimensionsTable(1,13) = 1.375 - tBeamDesignationArray(13).Third
		dblDimensionsTable(1,14) = 1.25 - tBeamDesignationArray(14).Third
		dblDimensionsTable(1,15) = 1 - tBeamDesignationArray(15).Third
		dblDimensionsTable(1,16) = 0.875 - tBeamDesignationArray(16).Third
		dblDimensionsTable(1,17) = 0.8125 - tBeamDesignationArray(17).Third
		' For First 4 and for First 3.5 each entry yields 0.375, e.g. 1.125 - 0.75 and 0.625 -
		' 0.25.
		dblDimensionsTable(1,18) = 1.125 - tBeamDesignationArray(18).Third
		dblDimensionsTable(1,19) = 1 - tBeamDesignationArray(19).Third
		dblDimensionsTable(1,20) = 0.875 - tBeamDesignationArray(20).Third
		dblDimensionsTable(1,21) = 0.75 - tBeamDesignationArray(21).Third
		dblDimensionsTable(1,22) = 0.6875 - tBeamDesignationArray(22).Third
		dblDimensionsTable(1,23) = 0.625 - tBeamDesignationArray(23).Third
		dblDimensionsTable(1,24) = 0.75 - tBeamDesignationArray(24).Third
		dblDimensionsTable(1,25) = 0.6875 - tBeamDesignationArray(25).Third
		dblDimensionsTable(1,26) = 0.625 - tBeamDesignationArray(26).Third
		' For First 3 and for First 2.5 each entry yields 0.3125, e.g. 0.8125 - 0.5 and 0.5 -
		' 0.1875.
		dblDimensionsTable(1,27) = 0.8125 - tBeamDesignationArray(27).Third
		dblDimensionsTable(1,28) = 0.6875 - tBeamDesignationArray(28).Third
		dblDimensionsTable(1,29) = 0.625 - tBeamDesignationArray(29).Third
		dblDimensionsTable(1,30) = 0.5625 - tBeamDesignationArray(30).Third
		dblDimensionsTable(1,31) = 0.5 - tBeamDesignationArray(31).Third
		dblDimensionsTable(1,32) = 0.6875 - tBeamDesignationArray(32).Third
		dblDimensionsTable(1,33) = 0.625 - tBeamDesignationArray(33).Third
		dblDimensionsTable(1,34) = 0.5625 - tBeamDesignationArray(34).Third
		dblDimensionsTable(1,35) = 0.5 - tBeamDesignationArray(35).Third
		' For First 2 each entry yields 0.25, down to entry 40, where 0.375 - 0.125 = 0.25.
		' Changing a Third above without changing its constant here breaks this per-group result.
		dblDimensionsTable(1,36) = 0.625 - tBeamDesignationArray(36).Third
		dblDimensionsTable(1,37) = 0.5625 - tBeamDesignationArray(37).Third
		dblDimensionsTable(1,38) = 0.5 - tBeamDesignationArray(38).Third
		dblDimensionsTable(1,39) = 0.4375 - tBeamDesignationArray(39).Third
		dblDimensionsTable(1,40) = 0.375 - tBeamDesignationArray(40).Third
	End Sub
End Module
