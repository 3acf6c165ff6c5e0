Option Strict Off
Option Explicit On
Partial Module ThrustBearings
	''' <summary>
	''' Fills dblDimensionsTable with one column per bearing size and one row per dimension. Rows 1
	''' to 7 hold, in this order, the bore, outside diameter, height, the two washer diameters, the
	''' further washer dimension and the chamfer. Row 0 is never written here. The first column
	''' reads bore 15, diameter 28, height 9, washers 28 and 16, then 2.75 and chamfer 0.3. Callers
	''' read a size by using the same column in every row.
	''' </summary>
	Public Sub SetTPDimensions()
		' One counter supplies the column position for every assignment below. Its index is set
		' back to 0 before each row, so the n-th value in each row falls in the same column as the
		' n-th value in the other rows.
		Dim Increment As New ICIncrement
		' The Index is set here, before the ReDim, even though no element is written until the
		' reset just above row 1. That later reset assigns the same value, so the column where the
		' bores begin is fixed there and not by this line.
		Increment.Index = 0
        ' ReDim without Preserve allocates a new zeroed array, so any table loaded before this
        ' call is lost. The upper bounds 7 and 89 give rows 0 to 7 and columns 0 to 89. That is 90
        ' columns, while each row below writes 89 values, so one column is left at zero. Which
        ' column stays empty depends on whether Increment.Increment returns the index before or
        ' after it steps.
        ReDim dblDimensionsTable(7, 89)
        ' This reset has to come before the first value of row 1 so the bore row starts in the
        ' same column as the later rows.
        Increment.Index = 0
        ' Bores in mm, rising through the whole row. 15, 17, 20 and 25 appear once, 630 once at
        ' the end, and every bore from 30 to 600 appears twice. That gives 4 + 42 × 2 + 1 = 89
        ' values.
        dblDimensionsTable(1, Increment.Increment) = 15 : dblDimensionsTable(1, Increment.Increment) = 17
        ' Values 3 and 4 are bores 20 and 25, still one size per bore. The four smallest bores
        ' take one column each, so the pairs begin at the fifth value. Counting from one, the
        ' first column of each equal-bore pair therefore falls on an odd position, from the 5th
        ' value up to the 87th.
        dblDimensionsTable(1, Increment.Increment) = 20 : dblDimensionsTable(1, Increment.Increment) = 25
        ' A repeated bore marks two sizes on the same bore. For bore 30 the first column has
        ' diameter 47 and height 11, and the second has diameter 52 and height 16. The bore alone
        ' therefore does not pick a column, and a lookup needs the diameter or height as well.
        dblDimensionsTable(1, Increment.Increment) = 30 : dblDimensionsTable(1, Increment.Increment) = 30
        ' Bore 35 fills values 7 and 8. Its first diameter, 52, is also the second diameter of
        ' bore 30 in value 6. A diameter alone therefore does not name a column either: bore 30
        ' with 52 gives value 6, and bore 35 with 52 gives value 7.
        dblDimensionsTable(1, Increment.Increment) = 35 : dblDimensionsTable(1, Increment.Increment) = 35
        dblDimensionsTable(1, Increment.Increment) = 40 : dblDimensionsTable(1, Increment.Increment) = 40
        dblDimensionsTable(1, Increment.Increment) = 45 : dblDimensionsTable(1, Increment.Increment) = 45
        dblDimensionsTable(1, Increment.Increment) = 50 : dblDimensionsTable(1, Increment.Increment) = 50
        dblDimensionsTable(1, Increment.Increment) = 55 : dblDimensionsTable(1, Increment.Increment) = 55
        ' Bore 60 takes values 17 and 18, with diameters 85 and 95, heights 17 and 26, and chamfer
        ' 1 in both. Row 6 is not in rising order across columns. Its first bore-60 value is 4.75,
        ' after 5 for the first bore-55 column.
        dblDimensionsTable(1, Increment.Increment) = 60 : dblDimensionsTable(1, Increment.Increment) = 60
        dblDimensionsTable(1, Increment.Increment) = 65 : dblDimensionsTable(1, Increment.Increment) = 65
        dblDimensionsTable(1, Increment.Increment) = 70 : dblDimensionsTable(1, Increment.Increment) = 70
        dblDimensionsTable(1, Increment.Increment) = 75 : dblDimensionsTable(1, Increment.Increment) = 75
        dblDimensionsTable(1, Increment.Increment) = 80 : dblDimensionsTable(1, Increment.Increment) = 80
        dblDimensionsTable(1, Increment.Increment) = 85 : dblDimensionsTable(1, Increment.Increment) = 85
        dblDimensionsTable(1, Increment.Increment) = 90 : dblDimensionsTable(1, Increment.Increment) = 90
        ' The bore step widens here from 5 to 10 mm, with 90 in values 29 and 30 and 100 in 31 and
        ' 32. Tracing value 31 down the rows gives diameter 135, height 25, washer diameters 135
        ' and 102, further dimension 7 and chamfer 1.
        dblDimensionsTable(1, Increment.Increment) = 100 : dblDimensionsTable(1, Increment.Increment) = 100
        dblDimensionsTable(1, Increment.Increment) = 110 : dblDimensionsTable(1, Increment.Increment) = 110
        dblDimensionsTable(1, Increment.Increment) = 120 : dblDimensionsTable(1, Increment.Increment) = 120
        dblDimensionsTable(1, Increment.Increment) = 130 : dblDimensionsTable(1, Increment.Increment) = 130
        dblDimensionsTable(1, Increment.Increment) = 140 : dblDimensionsTable(1, Increment.Increment) = 140
        ' Bore 150 fills values 41 and 42, with diameters 190 and 215 and heights 31 and 50.
        ' Diameter 190 is also the second diameter of bore 130 in value 38, so the bore has to be
        ' given together with the diameter to find one column.
        dblDimensionsTable(1, Increment.Increment) = 150 : dblDimensionsTable(1, Increment.Increment) = 150
        dblDimensionsTable(1, Increment.Increment) = 160 : dblDimensionsTable(1, Increment.Increment) = 160
        dblDimensionsTable(1, Increment.Increment) = 170 : dblDimensionsTable(1, Increment.Increment) = 170
        dblDimensionsTable(1, Increment.Increment) = 180 : dblDimensionsTable(1, Increment.Increment) = 180
        dblDimensionsTable(1, Increment.Increment) = 190 : dblDimensionsTable(1, Increment.Increment) = 190
        dblDimensionsTable(1, Increment.Increment) = 200 : dblDimensionsTable(1, Increment.Increment) = 200
        ' Bore 220 fills values 53 and 54 and begins the 20 mm steps that continue up to 500. Bore
        ' 200 sits just before it, in values 51 and 52.
        dblDimensionsTable(1, Increment.Increment) = 220 : dblDimensionsTable(1, Increment.Increment) = 220
        dblDimensionsTable(1, Increment.Increment) = 240 : dblDimensionsTable(1, Increment.Increment) = 240
        dblDimensionsTable(1, Increment.Increment) = 260 : dblDimensionsTable(1, Increment.Increment) = 260
        dblDimensionsTable(1, Increment.Increment) = 280 : dblDimensionsTable(1, Increment.Increment) = 280
        dblDimensionsTable(1, Increment.Increment) = 300 : dblDimensionsTable(1, Increment.Increment) = 300
        ' Bore 320 fills values 63 and 64, with diameters 400 and 440 and heights 63 and 95. The
        ' height 95 is shared with the second column of bore 300, in value 62.
        dblDimensionsTable(1, Increment.Increment) = 320 : dblDimensionsTable(1, Increment.Increment) = 320
        dblDimensionsTable(1, Increment.Increment) = 340 : dblDimensionsTable(1, Increment.Increment) = 340
        dblDimensionsTable(1, Increment.Increment) = 360 : dblDimensionsTable(1, Increment.Increment) = 360
        dblDimensionsTable(1, Increment.Increment) = 380 : dblDimensionsTable(1, Increment.Increment) = 380
        dblDimensionsTable(1, Increment.Increment) = 400 : dblDimensionsTable(1, Increment.Increment) = 400
        dblDimensionsTable(1, Increment.Increment) = 420 : dblDimensionsTable(1, Increment.Increment) = 420
        dblDimensionsTable(1, Increment.Increment) = 440 : dblDimensionsTable(1, Increment.Increment) = 440
        dblDimensionsTable(1, Increment.Increment) = 460 : dblDimensionsTable(1, Increment.Increment) = 460
        dblDimensionsTable(1, Increment.Increment) = 480 : dblDimensionsTable(1, Increment.Increment) = 480
        dblDimensionsTable(1, Increment.Increment) = 500 : dblDimensionsTable(1, Increment.Increment) = 500
        ' After 500 in values 81 and 82, the step changes again: 30 mm for 530 and 560, then 40 mm
        ' for 600. No single step carries a bore to its column across the whole row, so a column
        ' number cannot be worked out from the bore by arithmetic.
        dblDimensionsTable(1, Increment.Increment) = 530 : dblDimensionsTable(1, Increment.Increment) = 530
        dblDimensionsTable(1, Increment.Increment) = 560 : dblDimensionsTable(1, Increment.Increment) = 560
        ' Bore 600 is the last pair, in values 87 and 88. To add a size, add one value at the same
        ' position in every row from 1 to 7. Adding it to only some rows shifts every later column
        ' in those rows by one, and the ReDim bound above must also leave room for it.
        dblDimensionsTable(1, Increment.Increment) = 600 : dblDimensionsTable(1, Increment.Increment) = 600
        ' This is the 89th and last bore. Every other row must also end on its 89th value, or all
        ' later columns in that row would pair with the wrong bore.
        dblDimensionsTable(1, Increment.Increment) = 630
        ' Without this reset the diameters would continue after the last bore's column instead of
        ' starting beside the first bore.
        Increment.Index = 0
        ' Outside diameters in mm, in the same column order as the bores, from 28 for bore 15 up
        ' to 750 for bore 630.
        dblDimensionsTable(2, Increment.Increment) = 28 : dblDimensionsTable(2, Increment.Increment) = 30
        ' Diameters 35 and 42 belong to bores 20 and 25. Across the four single-size columns the
        ' diameter grows by 2, 5 and then 7 mm, starting from 28 for bore 15.
        dblDimensionsTable(2, Increment.Increment) = 35 : dblDimensionsTable(2, Increment.Increment) = 42
        ' From here each line holds the two diameters of one bore, smaller first. This holds on
        ' every line down to 710 and 800 for bore 600, and it matches the rule that the second
        ' column of a pair is the larger size.
        dblDimensionsTable(2, Increment.Increment) = 47 : dblDimensionsTable(2, Increment.Increment) = 52
        dblDimensionsTable(2, Increment.Increment) = 52 : dblDimensionsTable(2, Increment.Increment) = 62
        dblDimensionsTable(2, Increment.Increment) = 60 : dblDimensionsTable(2, Increment.Increment) = 68
        dblDimensionsTable(2, Increment.Increment) = 65 : dblDimensionsTable(2, Increment.Increment) = 73
        ' Bore 50 gets 70 and 78, and the next line gives bore 55 the diameters 78 and 90.
        ' Diameter 78 therefore appears in values 14 and 15, which belong to different bores.
        dblDimensionsTable(2, Increment.Increment) = 70 : dblDimensionsTable(2, Increment.Increment) = 78
        dblDimensionsTable(2, Increment.Increment) = 78 : dblDimensionsTable(2, Increment.Increment) = 90
        dblDimensionsTable(2, Increment.Increment) = 85 : dblDimensionsTable(2, Increment.Increment) = 95
        dblDimensionsTable(2, Increment.Increment) = 90 : dblDimensionsTable(2, Increment.Increment) = 100
        ' Bore 70 gets 95 and 105. Diameter 95 also appears as the second diameter of bore 60, so
        ' the same value shows up in values 18 and 21.
        dblDimensionsTable(2, Increment.Increment) = 95 : dblDimensionsTable(2, Increment.Increment) = 105
        dblDimensionsTable(2, Increment.Increment) = 100 : dblDimensionsTable(2, Increment.Increment) = 110
        dblDimensionsTable(2, Increment.Increment) = 105 : dblDimensionsTable(2, Increment.Increment) = 115
        dblDimensionsTable(2, Increment.Increment) = 110 : dblDimensionsTable(2, Increment.Increment) = 125
        dblDimensionsTable(2, Increment.Increment) = 120 : dblDimensionsTable(2, Increment.Increment) = 135
        ' Bore 100 gets 135 and 150, and 135 is also the second diameter of bore 90. Most
        ' neighbouring bores share one diameter value like this: the smaller diameter of one bore
        ' equals the larger diameter of a nearby bore.
        dblDimensionsTable(2, Increment.Increment) = 135 : dblDimensionsTable(2, Increment.Increment) = 150
        dblDimensionsTable(2, Increment.Increment) = 145 : dblDimensionsTable(2, Increment.Increment) = 160
        dblDimensionsTable(2, Increment.Increment) = 155 : dblDimensionsTable(2, Increment.Increment) = 170
        dblDimensionsTable(2, Increment.Increment) = 170 : dblDimensionsTable(2, Increment.Increment) = 190
        dblDimensionsTable(2, Increment.Increment) = 180 : dblDimensionsTable(2, Increment.Increment) = 200
        dblDimensionsTable(2, Increment.Increment) = 190 : dblDimensionsTable(2, Increment.Increment) = 215
        dblDimensionsTable(2, Increment.Increment) = 200 : dblDimensionsTable(2, Increment.Increment) = 225
        dblDimensionsTable(2, Increment.Increment) = 215 : dblDimensionsTable(2, Increment.Increment) = 240
        dblDimensionsTable(2, Increment.Increment) = 225 : dblDimensionsTable(2, Increment.Increment) = 250
        dblDimensionsTable(2, Increment.Increment) = 240 : dblDimensionsTable(2, Increment.Increment) = 270
        ' Bore 200 gets 250 and 280, in values 51 and 52. Bore 180 two lines above also has 250,
        ' as its second diameter.
        dblDimensionsTable(2, Increment.Increment) = 250 : dblDimensionsTable(2, Increment.Increment) = 280
        dblDimensionsTable(2, Increment.Increment) = 270 : dblDimensionsTable(2, Increment.Increment) = 300
        dblDimensionsTable(2, Increment.Increment) = 300 : dblDimensionsTable(2, Increment.Increment) = 340
        dblDimensionsTable(2, Increment.Increment) = 320 : dblDimensionsTable(2, Increment.Increment) = 360
        dblDimensionsTable(2, Increment.Increment) = 350 : dblDimensionsTable(2, Increment.Increment) = 380
        ' Bore 300 gets 380 and 420. The 380 repeats the second diameter of bore 280 on the line
        ' above.
        dblDimensionsTable(2, Increment.Increment) = 380 : dblDimensionsTable(2, Increment.Increment) = 420
        dblDimensionsTable(2, Increment.Increment) = 400 : dblDimensionsTable(2, Increment.Increment) = 440
        dblDimensionsTable(2, Increment.Increment) = 420 : dblDimensionsTable(2, Increment.Increment) = 460
        dblDimensionsTable(2, Increment.Increment) = 440 : dblDimensionsTable(2, Increment.Increment) = 500
        dblDimensionsTable(2, Increment.Increment) = 460 : dblDimensionsTable(2, Increment.Increment) = 520
        dblDimensionsTable(2, Increment.Increment) = 480 : dblDimensionsTable(2, Increment.Increment) = 540
        ' Bore 420 gets 500 and 580, an 80 mm gap between its two sizes. That is wider than the
        ' gap for bore 400 above (480 and 540) and for bore 440 below (540 and 600).
        dblDimensionsTable(2, Increment.Increment) = 500 : dblDimensionsTable(2, Increment.Increment) = 580
        dblDimensionsTable(2, Increment.Increment) = 540 : dblDimensionsTable(2, Increment.Increment) = 600
        dblDimensionsTable(2, Increment.Increment) = 560 : dblDimensionsTable(2, Increment.Increment) = 620
        dblDimensionsTable(2, Increment.Increment) = 580 : dblDimensionsTable(2, Increment.Increment) = 650
        dblDimensionsTable(2, Increment.Increment) = 600 : dblDimensionsTable(2, Increment.Increment) = 670
        dblDimensionsTable(2, Increment.Increment) = 640 : dblDimensionsTable(2, Increment.Increment) = 710
        ' Bore 560 gets 670 and 750. The 750 is the same diameter that the single bore-630 column
        ' receives at the end of this row.
        dblDimensionsTable(2, Increment.Increment) = 670 : dblDimensionsTable(2, Increment.Increment) = 750
        ' Bore 600 gets 710 and 800. The 800 is the largest value in the row and is larger than
        ' the 750 that follows for bore 630, so row 2 is not sorted at its end.
        dblDimensionsTable(2, Increment.Increment) = 710 : dblDimensionsTable(2, Increment.Increment) = 800
        ' Last diameter, in the same column as bore 630.
        dblDimensionsTable(2, Increment.Increment) = 750
        ' Reset so the heights line up with the first bore again.
        Increment.Index = 0
        ' Heights in mm, from 9 up to 160. Within each repeated bore the second column is the
        ' taller one, for example 11 and 16 for bore 30.
        dblDimensionsTable(3, Increment.Increment) = 9 : dblDimensionsTable(3, Increment.Increment) = 9
        ' Bores 20 and 25 get heights 10 and 11, after 9 for both bore 15 and bore 17. A height
        ' therefore does not single out a column among the smallest sizes.
        dblDimensionsTable(3, Increment.Increment) = 10 : dblDimensionsTable(3, Increment.Increment) = 11
        dblDimensionsTable(3, Increment.Increment) = 11 : dblDimensionsTable(3, Increment.Increment) = 16
        dblDimensionsTable(3, Increment.Increment) = 12 : dblDimensionsTable(3, Increment.Increment) = 18
        dblDimensionsTable(3, Increment.Increment) = 13 : dblDimensionsTable(3, Increment.Increment) = 19
        dblDimensionsTable(3, Increment.Increment) = 14 : dblDimensionsTable(3, Increment.Increment) = 20
        dblDimensionsTable(3, Increment.Increment) = 14 : dblDimensionsTable(3, Increment.Increment) = 22
        ' Bore 55 gets heights 16 and 25, in values 15 and 16. The gap between the two heights
        ' grows with the bore, from 5 for bore 30 to 9 here.
        dblDimensionsTable(3, Increment.Increment) = 16 : dblDimensionsTable(3, Increment.Increment) = 25
        dblDimensionsTable(3, Increment.Increment) = 17 : dblDimensionsTable(3, Increment.Increment) = 26
        dblDimensionsTable(3, Increment.Increment) = 18 : dblDimensionsTable(3, Increment.Increment) = 27
        ' Bore 70 repeats the heights of bore 65 on the line above, 18 and 27. Those two bores
        ' differ only by bore and diameter: 90 and 100 against 95 and 105.
        dblDimensionsTable(3, Increment.Increment) = 18 : dblDimensionsTable(3, Increment.Increment) = 27
        dblDimensionsTable(3, Increment.Increment) = 19 : dblDimensionsTable(3, Increment.Increment) = 27
        dblDimensionsTable(3, Increment.Increment) = 19 : dblDimensionsTable(3, Increment.Increment) = 28
        dblDimensionsTable(3, Increment.Increment) = 19 : dblDimensionsTable(3, Increment.Increment) = 31
        dblDimensionsTable(3, Increment.Increment) = 22 : dblDimensionsTable(3, Increment.Increment) = 35
        ' Bore 100 gets heights 25 and 38, and bore 110 on the next line has the same pair.
        ' Matching on height alone would again be ambiguous.
        dblDimensionsTable(3, Increment.Increment) = 25 : dblDimensionsTable(3, Increment.Increment) = 38
        dblDimensionsTable(3, Increment.Increment) = 25 : dblDimensionsTable(3, Increment.Increment) = 38
        dblDimensionsTable(3, Increment.Increment) = 25 : dblDimensionsTable(3, Increment.Increment) = 39
        dblDimensionsTable(3, Increment.Increment) = 30 : dblDimensionsTable(3, Increment.Increment) = 45
        dblDimensionsTable(3, Increment.Increment) = 31 : dblDimensionsTable(3, Increment.Increment) = 46
        dblDimensionsTable(3, Increment.Increment) = 31 : dblDimensionsTable(3, Increment.Increment) = 50
        dblDimensionsTable(3, Increment.Increment) = 31 : dblDimensionsTable(3, Increment.Increment) = 51
        dblDimensionsTable(3, Increment.Increment) = 34 : dblDimensionsTable(3, Increment.Increment) = 55
        dblDimensionsTable(3, Increment.Increment) = 34 : dblDimensionsTable(3, Increment.Increment) = 56
        dblDimensionsTable(3, Increment.Increment) = 37 : dblDimensionsTable(3, Increment.Increment) = 62
        dblDimensionsTable(3, Increment.Increment) = 37 : dblDimensionsTable(3, Increment.Increment) = 62
        dblDimensionsTable(3, Increment.Increment) = 37 : dblDimensionsTable(3, Increment.Increment) = 63
        ' Bore 240 gets heights 45 and 78, in values 55 and 56. The second height here is 45 mm
        ' taller than the first.
        dblDimensionsTable(3, Increment.Increment) = 45 : dblDimensionsTable(3, Increment.Increment) = 78
        dblDimensionsTable(3, Increment.Increment) = 45 : dblDimensionsTable(3, Increment.Increment) = 79
        dblDimensionsTable(3, Increment.Increment) = 53 : dblDimensionsTable(3, Increment.Increment) = 80
        ' Bore 300 gets heights 62 and 95. The next line gives bore 320 the heights 63 and 95.
        dblDimensionsTable(3, Increment.Increment) = 62 : dblDimensionsTable(3, Increment.Increment) = 95
        dblDimensionsTable(3, Increment.Increment) = 63 : dblDimensionsTable(3, Increment.Increment) = 95
        dblDimensionsTable(3, Increment.Increment) = 64 : dblDimensionsTable(3, Increment.Increment) = 96
        dblDimensionsTable(3, Increment.Increment) = 65 : dblDimensionsTable(3, Increment.Increment) = 110
        dblDimensionsTable(3, Increment.Increment) = 65 : dblDimensionsTable(3, Increment.Increment) = 112
        ' Bore 400 gets heights 65 and 112, the same as bore 380 on the line above.
        dblDimensionsTable(3, Increment.Increment) = 65 : dblDimensionsTable(3, Increment.Increment) = 112
        dblDimensionsTable(3, Increment.Increment) = 65 : dblDimensionsTable(3, Increment.Increment) = 130
        dblDimensionsTable(3, Increment.Increment) = 80 : dblDimensionsTable(3, Increment.Increment) = 130
        dblDimensionsTable(3, Increment.Increment) = 80 : dblDimensionsTable(3, Increment.Increment) = 130
        dblDimensionsTable(3, Increment.Increment) = 80 : dblDimensionsTable(3, Increment.Increment) = 135
        dblDimensionsTable(3, Increment.Increment) = 80 : dblDimensionsTable(3, Increment.Increment) = 135
        dblDimensionsTable(3, Increment.Increment) = 85 : dblDimensionsTable(3, Increment.Increment) = 140
        dblDimensionsTable(3, Increment.Increment) = 85 : dblDimensionsTable(3, Increment.Increment) = 150
        ' Bore 600 gets heights 85 and 160. The height 95 that follows for bore 630 is lower than
        ' 160, so this row also does not end on its largest value.
        dblDimensionsTable(3, Increment.Increment) = 85 : dblDimensionsTable(3, Increment.Increment) = 160
        ' Height of the last column, bore 630 with diameter 750.
        dblDimensionsTable(3, Increment.Increment) = 95
        ' Reset before the first washer diameter row.
        Increment.Index = 0
        ' Washer diameter in mm that stays at or below the outside diameter of the same column. Up
        ' to diameter 170 it equals row 2. From diameter 190 on it is 3 to 10 mm smaller: bore 130
        ' with diameter 190 gives 187, and the last column gives 746 against 750.
        dblDimensionsTable(4, Increment.Increment) = 28 : dblDimensionsTable(4, Increment.Increment) = 30
        ' For bores 20 and 25 the values 35 and 42 equal their outside diameters in row 2. Row 4
        ' matches row 2 column by column down to the first column of bore 130, at 170.
        dblDimensionsTable(4, Increment.Increment) = 35 : dblDimensionsTable(4, Increment.Increment) = 42
        dblDimensionsTable(4, Increment.Increment) = 47 : dblDimensionsTable(4, Increment.Increment) = 52
        dblDimensionsTable(4, Increment.Increment) = 52 : dblDimensionsTable(4, Increment.Increment) = 62
        dblDimensionsTable(4, Increment.Increment) = 60 : dblDimensionsTable(4, Increment.Increment) = 68
        dblDimensionsTable(4, Increment.Increment) = 65 : dblDimensionsTable(4, Increment.Increment) = 73
        dblDimensionsTable(4, Increment.Increment) = 70 : dblDimensionsTable(4, Increment.Increment) = 78
        ' Bore 55 gets 78 and 90 here, the same as in row 2.
        dblDimensionsTable(4, Increment.Increment) = 78 : dblDimensionsTable(4, Increment.Increment) = 90
        dblDimensionsTable(4, Increment.Increment) = 85 : dblDimensionsTable(4, Increment.Increment) = 95
        dblDimensionsTable(4, Increment.Increment) = 90 : dblDimensionsTable(4, Increment.Increment) = 100
        dblDimensionsTable(4, Increment.Increment) = 95 : dblDimensionsTable(4, Increment.Increment) = 105
        dblDimensionsTable(4, Increment.Increment) = 100 : dblDimensionsTable(4, Increment.Increment) = 110
        dblDimensionsTable(4, Increment.Increment) = 105 : dblDimensionsTable(4, Increment.Increment) = 115
        dblDimensionsTable(4, Increment.Increment) = 110 : dblDimensionsTable(4, Increment.Increment) = 125
        dblDimensionsTable(4, Increment.Increment) = 120 : dblDimensionsTable(4, Increment.Increment) = 135
        dblDimensionsTable(4, Increment.Increment) = 135 : dblDimensionsTable(4, Increment.Increment) = 150
        dblDimensionsTable(4, Increment.Increment) = 145 : dblDimensionsTable(4, Increment.Increment) = 160
        dblDimensionsTable(4, Increment.Increment) = 155 : dblDimensionsTable(4, Increment.Increment) = 170
        dblDimensionsTable(4, Increment.Increment) = 170 : dblDimensionsTable(4, Increment.Increment) = 187
        ' Bore 140 shows how much smaller row 4 is than row 2 once it departs from it. Its
        ' diameters are 180 and 200 and its values here are 178 and 197, gaps of 2 and 3 mm. Bore
        ' 150 on the next line gives 188 against 190.
        dblDimensionsTable(4, Increment.Increment) = 178 : dblDimensionsTable(4, Increment.Increment) = 197
        dblDimensionsTable(4, Increment.Increment) = 188 : dblDimensionsTable(4, Increment.Increment) = 212
        dblDimensionsTable(4, Increment.Increment) = 198 : dblDimensionsTable(4, Increment.Increment) = 222
        dblDimensionsTable(4, Increment.Increment) = 213 : dblDimensionsTable(4, Increment.Increment) = 237
        dblDimensionsTable(4, Increment.Increment) = 222 : dblDimensionsTable(4, Increment.Increment) = 247
        dblDimensionsTable(4, Increment.Increment) = 237 : dblDimensionsTable(4, Increment.Increment) = 267
        dblDimensionsTable(4, Increment.Increment) = 247 : dblDimensionsTable(4, Increment.Increment) = 277
        dblDimensionsTable(4, Increment.Increment) = 267 : dblDimensionsTable(4, Increment.Increment) = 297
        ' Bore 240 gets 297 and 335 against diameters 300 and 340, gaps of 3 and 5 mm.
        dblDimensionsTable(4, Increment.Increment) = 297 : dblDimensionsTable(4, Increment.Increment) = 335
        dblDimensionsTable(4, Increment.Increment) = 317 : dblDimensionsTable(4, Increment.Increment) = 355
        dblDimensionsTable(4, Increment.Increment) = 347 : dblDimensionsTable(4, Increment.Increment) = 375
        dblDimensionsTable(4, Increment.Increment) = 376 : dblDimensionsTable(4, Increment.Increment) = 415
        dblDimensionsTable(4, Increment.Increment) = 396 : dblDimensionsTable(4, Increment.Increment) = 435
        dblDimensionsTable(4, Increment.Increment) = 416 : dblDimensionsTable(4, Increment.Increment) = 455
        dblDimensionsTable(4, Increment.Increment) = 436 : dblDimensionsTable(4, Increment.Increment) = 495
        dblDimensionsTable(4, Increment.Increment) = 456 : dblDimensionsTable(4, Increment.Increment) = 515
        ' Bore 400 gets 476 and 535 against diameters 480 and 540, gaps of 4 and 5 mm.
        dblDimensionsTable(4, Increment.Increment) = 476 : dblDimensionsTable(4, Increment.Increment) = 535
        dblDimensionsTable(4, Increment.Increment) = 495 : dblDimensionsTable(4, Increment.Increment) = 575
        dblDimensionsTable(4, Increment.Increment) = 535 : dblDimensionsTable(4, Increment.Increment) = 595
        dblDimensionsTable(4, Increment.Increment) = 555 : dblDimensionsTable(4, Increment.Increment) = 615
        dblDimensionsTable(4, Increment.Increment) = 575 : dblDimensionsTable(4, Increment.Increment) = 645
        dblDimensionsTable(4, Increment.Increment) = 595 : dblDimensionsTable(4, Increment.Increment) = 665
        dblDimensionsTable(4, Increment.Increment) = 635 : dblDimensionsTable(4, Increment.Increment) = 705
        dblDimensionsTable(4, Increment.Increment) = 665 : dblDimensionsTable(4, Increment.Increment) = 745
        ' Bore 600 gets 705 and 795 against diameters 710 and 800, a gap of 5 mm in both columns.
        dblDimensionsTable(4, Increment.Increment) = 705 : dblDimensionsTable(4, Increment.Increment) = 795
        ' Value for bore 630, 4 mm under its diameter of 750.
        dblDimensionsTable(4, Increment.Increment) = 746
        ' Reset before the second washer diameter row.
        Increment.Index = 0
        ' Washer diameter in mm that stays at or above the bore of the same column. For bore 15 it
        ' is 16, for bore 30 it is 32 in both columns, and for bore 130 it is 132 and 133, so the
        ' two columns of a repeated bore can differ by 1.
        dblDimensionsTable(5, Increment.Increment) = 16 : dblDimensionsTable(5, Increment.Increment) = 18
        ' Bores 20 and 25 get 21 and 26, 1 mm above the bore. Bores 15 and 17 before them are also
        ' 1 mm above.
        dblDimensionsTable(5, Increment.Increment) = 21 : dblDimensionsTable(5, Increment.Increment) = 26
        ' Bore 30 gets 32 in both columns, 2 mm above the bore. Both columns of a bore keep the
        ' same value down to bore 80.
        dblDimensionsTable(5, Increment.Increment) = 32 : dblDimensionsTable(5, Increment.Increment) = 32
        dblDimensionsTable(5, Increment.Increment) = 37 : dblDimensionsTable(5, Increment.Increment) = 37
        dblDimensionsTable(5, Increment.Increment) = 42 : dblDimensionsTable(5, Increment.Increment) = 42
        dblDimensionsTable(5, Increment.Increment) = 47 : dblDimensionsTable(5, Increment.Increment) = 47
        dblDimensionsTable(5, Increment.Increment) = 52 : dblDimensionsTable(5, Increment.Increment) = 52
        dblDimensionsTable(5, Increment.Increment) = 57 : dblDimensionsTable(5, Increment.Increment) = 57
        dblDimensionsTable(5, Increment.Increment) = 62 : dblDimensionsTable(5, Increment.Increment) = 62
        dblDimensionsTable(5, Increment.Increment) = 67 : dblDimensionsTable(5, Increment.Increment) = 67
        dblDimensionsTable(5, Increment.Increment) = 72 : dblDimensionsTable(5, Increment.Increment) = 72
        dblDimensionsTable(5, Increment.Increment) = 77 : dblDimensionsTable(5, Increment.Increment) = 77
        dblDimensionsTable(5, Increment.Increment) = 82 : dblDimensionsTable(5, Increment.Increment) = 82
        ' Bore 85 gets 87 and 88. This is the first bore whose two columns differ here, and the 1
        ' mm difference continues on most lines after it.
        dblDimensionsTable(5, Increment.Increment) = 87 : dblDimensionsTable(5, Increment.Increment) = 88
        dblDimensionsTable(5, Increment.Increment) = 92 : dblDimensionsTable(5, Increment.Increment) = 93
        dblDimensionsTable(5, Increment.Increment) = 102 : dblDimensionsTable(5, Increment.Increment) = 103
        dblDimensionsTable(5, Increment.Increment) = 112 : dblDimensionsTable(5, Increment.Increment) = 113
        dblDimensionsTable(5, Increment.Increment) = 122 : dblDimensionsTable(5, Increment.Increment) = 123
        dblDimensionsTable(5, Increment.Increment) = 132 : dblDimensionsTable(5, Increment.Increment) = 133
        dblDimensionsTable(5, Increment.Increment) = 142 : dblDimensionsTable(5, Increment.Increment) = 143
        dblDimensionsTable(5, Increment.Increment) = 152 : dblDimensionsTable(5, Increment.Increment) = 153
        dblDimensionsTable(5, Increment.Increment) = 162 : dblDimensionsTable(5, Increment.Increment) = 163
        dblDimensionsTable(5, Increment.Increment) = 172 : dblDimensionsTable(5, Increment.Increment) = 173
        ' Bore 180 gets 183 in both columns, a single value 3 mm above the bore, while its
        ' neighbours 170 and 190 have two values each.
        dblDimensionsTable(5, Increment.Increment) = 183 : dblDimensionsTable(5, Increment.Increment) = 183
        dblDimensionsTable(5, Increment.Increment) = 193 : dblDimensionsTable(5, Increment.Increment) = 194
        dblDimensionsTable(5, Increment.Increment) = 203 : dblDimensionsTable(5, Increment.Increment) = 204
        dblDimensionsTable(5, Increment.Increment) = 223 : dblDimensionsTable(5, Increment.Increment) = 224
        dblDimensionsTable(5, Increment.Increment) = 243 : dblDimensionsTable(5, Increment.Increment) = 244
        dblDimensionsTable(5, Increment.Increment) = 263 : dblDimensionsTable(5, Increment.Increment) = 264
        dblDimensionsTable(5, Increment.Increment) = 283 : dblDimensionsTable(5, Increment.Increment) = 284
        ' Bore 300 gets 304 in both columns. Bore 320 on the next line returns to two values, 324
        ' and 325.
        dblDimensionsTable(5, Increment.Increment) = 304 : dblDimensionsTable(5, Increment.Increment) = 304
        dblDimensionsTable(5, Increment.Increment) = 324 : dblDimensionsTable(5, Increment.Increment) = 325
        dblDimensionsTable(5, Increment.Increment) = 344 : dblDimensionsTable(5, Increment.Increment) = 345
        dblDimensionsTable(5, Increment.Increment) = 364 : dblDimensionsTable(5, Increment.Increment) = 365
        dblDimensionsTable(5, Increment.Increment) = 384 : dblDimensionsTable(5, Increment.Increment) = 385
        dblDimensionsTable(5, Increment.Increment) = 404 : dblDimensionsTable(5, Increment.Increment) = 405
        dblDimensionsTable(5, Increment.Increment) = 424 : dblDimensionsTable(5, Increment.Increment) = 425
        dblDimensionsTable(5, Increment.Increment) = 444 : dblDimensionsTable(5, Increment.Increment) = 445
        dblDimensionsTable(5, Increment.Increment) = 464 : dblDimensionsTable(5, Increment.Increment) = 465
        dblDimensionsTable(5, Increment.Increment) = 484 : dblDimensionsTable(5, Increment.Increment) = 485
        ' Bore 500 gets 505 in both columns. The lines for bores 530, 560 and 600 also use one
        ' value for both columns, each 5 mm above the bore.
        dblDimensionsTable(5, Increment.Increment) = 505 : dblDimensionsTable(5, Increment.Increment) = 505
        dblDimensionsTable(5, Increment.Increment) = 535 : dblDimensionsTable(5, Increment.Increment) = 535
        dblDimensionsTable(5, Increment.Increment) = 565 : dblDimensionsTable(5, Increment.Increment) = 565
        ' Bore 600 gets 605 in both columns, the last pair before the single bore-630 value.
        dblDimensionsTable(5, Increment.Increment) = 605 : dblDimensionsTable(5, Increment.Increment) = 605
        ' Value for bore 630, 4 mm over the bore.
        dblDimensionsTable(5, Increment.Increment) = 634
        ' Reset before the further washer dimension row.
        Increment.Index = 0
        ' Further washer dimension in mm, from 2.75 to 48. Quarter values such as 2.75, 4.25 and
        ' 5.25 occur, which is why the table holds doubles. For bore 130 with diameter 190 the
        ' value is 13.
        dblDimensionsTable(6, Increment.Increment) = 2.75 : dblDimensionsTable(6, Increment.Increment) = 2.75
        ' Bores 20 and 25 get 2.75 and 3. The value 2.75 also appears for bores 15 and 17, so the
        ' first three columns share it.
        dblDimensionsTable(6, Increment.Increment) = 2.75 : dblDimensionsTable(6, Increment.Increment) = 3
        ' Bore 30 gets 3 and 4.25, in values 5 and 6. This is the first quarter value that falls
        ' in a second column.
        dblDimensionsTable(6, Increment.Increment) = 3 : dblDimensionsTable(6, Increment.Increment) = 4.25
        dblDimensionsTable(6, Increment.Increment) = 3.5 : dblDimensionsTable(6, Increment.Increment) = 5.25
        dblDimensionsTable(6, Increment.Increment) = 3.5 : dblDimensionsTable(6, Increment.Increment) = 5
        dblDimensionsTable(6, Increment.Increment) = 4 : dblDimensionsTable(6, Increment.Increment) = 5.5
        dblDimensionsTable(6, Increment.Increment) = 4 : dblDimensionsTable(6, Increment.Increment) = 6.5
        dblDimensionsTable(6, Increment.Increment) = 5 : dblDimensionsTable(6, Increment.Increment) = 7
        ' Bore 60 gets 4.75 and 7.5. The 4.75 is lower than the 5 of the first bore-55 column on
        ' the line above, which is where this row stops rising.
        dblDimensionsTable(6, Increment.Increment) = 4.75 : dblDimensionsTable(6, Increment.Increment) = 7.5
        dblDimensionsTable(6, Increment.Increment) = 5.25 : dblDimensionsTable(6, Increment.Increment) = 8
        dblDimensionsTable(6, Increment.Increment) = 5.25 : dblDimensionsTable(6, Increment.Increment) = 8
        dblDimensionsTable(6, Increment.Increment) = 5.75 : dblDimensionsTable(6, Increment.Increment) = 8
        dblDimensionsTable(6, Increment.Increment) = 5.75 : dblDimensionsTable(6, Increment.Increment) = 8.5
        dblDimensionsTable(6, Increment.Increment) = 5.75 : dblDimensionsTable(6, Increment.Increment) = 9.5
        dblDimensionsTable(6, Increment.Increment) = 6.5 : dblDimensionsTable(6, Increment.Increment) = 10.5
        dblDimensionsTable(6, Increment.Increment) = 7 : dblDimensionsTable(6, Increment.Increment) = 11.5
        dblDimensionsTable(6, Increment.Increment) = 7 : dblDimensionsTable(6, Increment.Increment) = 11.5
        dblDimensionsTable(6, Increment.Increment) = 7 : dblDimensionsTable(6, Increment.Increment) = 12
        dblDimensionsTable(6, Increment.Increment) = 9 : dblDimensionsTable(6, Increment.Increment) = 13
        dblDimensionsTable(6, Increment.Increment) = 9.5 : dblDimensionsTable(6, Increment.Increment) = 13.5
        dblDimensionsTable(6, Increment.Increment) = 9.5 : dblDimensionsTable(6, Increment.Increment) = 14.5
        dblDimensionsTable(6, Increment.Increment) = 9.5 : dblDimensionsTable(6, Increment.Increment) = 15
        dblDimensionsTable(6, Increment.Increment) = 10 : dblDimensionsTable(6, Increment.Increment) = 16.5
        dblDimensionsTable(6, Increment.Increment) = 10 : dblDimensionsTable(6, Increment.Increment) = 17
        dblDimensionsTable(6, Increment.Increment) = 11 : dblDimensionsTable(6, Increment.Increment) = 18
        dblDimensionsTable(6, Increment.Increment) = 11 : dblDimensionsTable(6, Increment.Increment) = 18
        dblDimensionsTable(6, Increment.Increment) = 11 : dblDimensionsTable(6, Increment.Increment) = 18.5
        dblDimensionsTable(6, Increment.Increment) = 13.5 : dblDimensionsTable(6, Increment.Increment) = 23
        dblDimensionsTable(6, Increment.Increment) = 13.5 : dblDimensionsTable(6, Increment.Increment) = 23.5
        dblDimensionsTable(6, Increment.Increment) = 15.5 : dblDimensionsTable(6, Increment.Increment) = 24
        ' Bore 300 gets 18.5 and 28.5. Bore 320 on the next line keeps 28.5 in its second column
        ' and has 19 in its first.
        dblDimensionsTable(6, Increment.Increment) = 18.5 : dblDimensionsTable(6, Increment.Increment) = 28.5
        dblDimensionsTable(6, Increment.Increment) = 19 : dblDimensionsTable(6, Increment.Increment) = 28.5
        dblDimensionsTable(6, Increment.Increment) = 19.5 : dblDimensionsTable(6, Increment.Increment) = 29
        dblDimensionsTable(6, Increment.Increment) = 20 : dblDimensionsTable(6, Increment.Increment) = 32.5
        dblDimensionsTable(6, Increment.Increment) = 20 : dblDimensionsTable(6, Increment.Increment) = 33.5
        dblDimensionsTable(6, Increment.Increment) = 20 : dblDimensionsTable(6, Increment.Increment) = 33.5
        ' Bore 420 gets 20 and 39, and bore 440 on the next line gets 24 and 39. The 39 repeats
        ' across three bores in a row.
        dblDimensionsTable(6, Increment.Increment) = 20 : dblDimensionsTable(6, Increment.Increment) = 39
        dblDimensionsTable(6, Increment.Increment) = 24 : dblDimensionsTable(6, Increment.Increment) = 39
        dblDimensionsTable(6, Increment.Increment) = 24 : dblDimensionsTable(6, Increment.Increment) = 39
        dblDimensionsTable(6, Increment.Increment) = 24 : dblDimensionsTable(6, Increment.Increment) = 39.5
        dblDimensionsTable(6, Increment.Increment) = 24 : dblDimensionsTable(6, Increment.Increment) = 39.5
        dblDimensionsTable(6, Increment.Increment) = 25.5 : dblDimensionsTable(6, Increment.Increment) = 40
        dblDimensionsTable(6, Increment.Increment) = 25.5 : dblDimensionsTable(6, Increment.Increment) = 45
        ' Bore 600 gets 25.5 and 48. The 48 is the largest value in the row, and the bore-630
        ' value after it, 28.5, is much lower.
        dblDimensionsTable(6, Increment.Increment) = 25.5 : dblDimensionsTable(6, Increment.Increment) = 48
        ' Value for the last column, bore 630.
        dblDimensionsTable(6, Increment.Increment) = 28.5
        ' Reset before the chamfer row.
        Increment.Index = 0
        ' Chamfer in mm, from 0.3 to 5. The second column of a repeated bore never has a smaller
        ' chamfer than the first. For bore 30 both are 0.6, and for bore 130 they are 1 and 1.5.
        dblDimensionsTable(7, Increment.Increment) = 0.3 : dblDimensionsTable(7, Increment.Increment) = 0.3
        ' Bores 20 and 25 get 0.3 and 0.6. The first three columns share 0.3, and bore 25 is the
        ' first single size with the larger chamfer.
        dblDimensionsTable(7, Increment.Increment) = 0.3 : dblDimensionsTable(7, Increment.Increment) = 0.6
        ' Bore 30 gets 0.6 in both columns. The first column of every pair stays at 0.6 through
        ' bore 55, in values 5 to 15.
        dblDimensionsTable(7, Increment.Increment) = 0.6 : dblDimensionsTable(7, Increment.Increment) = 0.6
        dblDimensionsTable(7, Increment.Increment) = 0.6 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 0.6 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 0.6 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 0.6 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 0.6 : dblDimensionsTable(7, Increment.Increment) = 1
        ' Bore 60 gets 1 in both columns. From here the first column of each pair holds 1 up to
        ' bore 160.
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1
        ' Bore 90 gets 1 and 1.1, in values 29 and 30. This is the first pair where the second
        ' chamfer is larger than 1.
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1.1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1.1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1.1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1.1
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1.5
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1.5
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1.5
        dblDimensionsTable(7, Increment.Increment) = 1 : dblDimensionsTable(7, Increment.Increment) = 1.5
        ' Bore 170 gets 1.1 and 1.5. The first column holds 1.1 from bore 170 to bore 220.
        dblDimensionsTable(7, Increment.Increment) = 1.1 : dblDimensionsTable(7, Increment.Increment) = 1.5
        dblDimensionsTable(7, Increment.Increment) = 1.1 : dblDimensionsTable(7, Increment.Increment) = 1.5
        dblDimensionsTable(7, Increment.Increment) = 1.1 : dblDimensionsTable(7, Increment.Increment) = 2
        dblDimensionsTable(7, Increment.Increment) = 1.1 : dblDimensionsTable(7, Increment.Increment) = 2
        dblDimensionsTable(7, Increment.Increment) = 1.1 : dblDimensionsTable(7, Increment.Increment) = 2
        ' Bore 240 gets 1.5 and 2.1. The 2.1 is kept for the second column of bores 240, 260 and
        ' 280.
        dblDimensionsTable(7, Increment.Increment) = 1.5 : dblDimensionsTable(7, Increment.Increment) = 2.1
        dblDimensionsTable(7, Increment.Increment) = 1.5 : dblDimensionsTable(7, Increment.Increment) = 2.1
        dblDimensionsTable(7, Increment.Increment) = 1.5 : dblDimensionsTable(7, Increment.Increment) = 2.1
        ' Bore 300 gets 2 and 3, the first pair whose two chamfers differ by a whole millimetre.
        dblDimensionsTable(7, Increment.Increment) = 2 : dblDimensionsTable(7, Increment.Increment) = 3
        dblDimensionsTable(7, Increment.Increment) = 2 : dblDimensionsTable(7, Increment.Increment) = 3
        dblDimensionsTable(7, Increment.Increment) = 2 : dblDimensionsTable(7, Increment.Increment) = 3
        dblDimensionsTable(7, Increment.Increment) = 2 : dblDimensionsTable(7, Increment.Increment) = 4
        dblDimensionsTable(7, Increment.Increment) = 2 : dblDimensionsTable(7, Increment.Increment) = 4
        dblDimensionsTable(7, Increment.Increment) = 2 : dblDimensionsTable(7, Increment.Increment) = 4
        ' Bore 420 gets 2 and 5. The second column keeps 5 for every bore from 420 to 600.
        dblDimensionsTable(7, Increment.Increment) = 2 : dblDimensionsTable(7, Increment.Increment) = 5
        dblDimensionsTable(7, Increment.Increment) = 2.1 : dblDimensionsTable(7, Increment.Increment) = 5
        dblDimensionsTable(7, Increment.Increment) = 2.1 : dblDimensionsTable(7, Increment.Increment) = 5
        dblDimensionsTable(7, Increment.Increment) = 2.1 : dblDimensionsTable(7, Increment.Increment) = 5
        dblDimensionsTable(7, Increment.Increment) = 2.1 : dblDimensionsTable(7, Increment.Increment) = 5
        dblDimensionsTable(7, Increment.Increment) = 3 : dblDimensionsTable(7, Increment.Increment) = 5
        dblDimensionsTable(7, Increment.Increment) = 3 : dblDimensionsTable(7, Increment.Increment) = 5
        ' Bore 600 gets 3 and 5. Its first column shares the chamfer 3 with the single bore-630
        ' value that follows.
        dblDimensionsTable(7, Increment.Increment) = 3 : dblDimensionsTable(7, Increment.Increment) = 5
        ' Chamfer of bore 630. This is the 89th value, which matches the count of every other row.
        dblDimensionsTable(7, Increment.Increment) = 3
        ' Drops the counter. The table stays in dblDimensionsTable for other code to read.
        Increment = Nothing
    End Sub
End Module
