Option Strict Off

Imports Microsoft.VisualBasic.ControlChars

Imports TORTADEX_Corp.MARTESWrapper
Imports TORTADEX_Corp.CADWrapper
Imports System.Math


Partial Module BallBearings

    ''' <summary>
    ''' Fills rows 1, 2 and 3 of dblDimensionsTable with bore, outside diameter and width, one
    ''' column per bearing and 310 columns in all. The table must already have room for row 3 and
    ''' for every column written here. The nth value written in each row must describe the same
    ''' bearing.
    ''' </summary>
    Private Sub SetBCDimensions1()
        ' A new counter is made on each call, and Index is set before each row. Calling this Sub
        ' again therefore rewrites the same 310 columns instead of writing past them.
        Dim icr As New ICIncrement
        ' The column is not written beside each value; it follows from icr.Increment in the order
        ' the lines appear. Each row resets Index to 0 before it starts, so all three rows begin
        ' at the same column. Inserting, deleting or moving a single line shifts every later
        ' column of that row against the other two.
        icr.Index = 0

        ''DDimensionsTable( Meaning of first Dimension,Which Bearing Number)
        dblDimensionsTable(1, icr.Increment) = 2.5
        ' Value 2 is bore 3. With row 2's 10 and row 3's 4, it forms the bearing 3 × 10 × 4.
        dblDimensionsTable(1, icr.Increment) = 3
        ' Repeated bores are separate bearings. The four entries for bore 4 pair with outside
        ' diameters 9, 12, 13 and 16 and widths 2.5, 4, 5 and 5.
        dblDimensionsTable(1, icr.Increment) = 4
        dblDimensionsTable(1, icr.Increment) = 4
        dblDimensionsTable(1, icr.Increment) = 4
        dblDimensionsTable(1, icr.Increment) = 4
        ' Bore 5 takes values 7 to 9. They later pair with outside diameters 11, 16 and 19 and
        ' widths 3, 5 and 6.
        dblDimensionsTable(1, icr.Increment) = 5
        dblDimensionsTable(1, icr.Increment) = 5
        dblDimensionsTable(1, icr.Increment) = 5
        ' Bore 6 takes values 10 and 11, giving 6 × 13 × 3.5 and 6 × 19 × 6.
        dblDimensionsTable(1, icr.Increment) = 6
        dblDimensionsTable(1, icr.Increment) = 6
        ' Bore 7 takes values 12 to 14, with outside diameters 14, 19 and 22 and widths 3.5, 6 and
        ' 7.
        dblDimensionsTable(1, icr.Increment) = 7
        dblDimensionsTable(1, icr.Increment) = 7
        dblDimensionsTable(1, icr.Increment) = 7
        ' Bore 8 takes values 15 and 16, giving 8 × 16 × 4 and 8 × 22 × 7.
        dblDimensionsTable(1, icr.Increment) = 8
        dblDimensionsTable(1, icr.Increment) = 8
        ' Bore 9 takes values 17 to 19: 9 × 17 × 4, 9 × 24 × 7 and 9 × 26 × 8. Its last value
        ' closes the unbroken run of 19 that rows 2 and 3 also write without blank lines.
        dblDimensionsTable(1, icr.Increment) = 9
        dblDimensionsTable(1, icr.Increment) = 9
        dblDimensionsTable(1, icr.Increment) = 9
        ' Bore 10 begins with the 20th value. Its six entries match the groups written at 358 and
        ' 726.
        dblDimensionsTable(1, icr.Increment) = 10
        dblDimensionsTable(1, icr.Increment) = 10
        dblDimensionsTable(1, icr.Increment) = 10
        dblDimensionsTable(1, icr.Increment) = 10
        dblDimensionsTable(1, icr.Increment) = 10
        dblDimensionsTable(1, icr.Increment) = 10
        ' Bore 12 takes values 26 to 31. Its first column is 12 × 21 × 5 and its last is 12 × 37 ×
        ' 12.
        dblDimensionsTable(1, icr.Increment) = 12
        dblDimensionsTable(1, icr.Increment) = 12
        dblDimensionsTable(1, icr.Increment) = 12
        dblDimensionsTable(1, icr.Increment) = 12
        dblDimensionsTable(1, icr.Increment) = 12
        dblDimensionsTable(1, icr.Increment) = 12
        ' Bore 15 takes values 32 to 37. Values 34 and 35 both have outside diameter 32, and only
        ' their widths, 8 and 9, tell them apart.
        dblDimensionsTable(1, icr.Increment) = 15
        dblDimensionsTable(1, icr.Increment) = 15
        dblDimensionsTable(1, icr.Increment) = 15
        dblDimensionsTable(1, icr.Increment) = 15
        dblDimensionsTable(1, icr.Increment) = 15
        dblDimensionsTable(1, icr.Increment) = 15
        ' Bores 17 through 90 have seven entries each. Their matching groups run from 379 to 499
        ' in row 2 and from 747 to 867 in row 3.
        dblDimensionsTable(1, icr.Increment) = 17
        dblDimensionsTable(1, icr.Increment) = 17
        dblDimensionsTable(1, icr.Increment) = 17
        dblDimensionsTable(1, icr.Increment) = 17
        dblDimensionsTable(1, icr.Increment) = 17
        dblDimensionsTable(1, icr.Increment) = 17
        dblDimensionsTable(1, icr.Increment) = 17
        ' Bore 20 takes values 45 to 51, after bore 17 at 38 to 44. Each later bore in the runs of
        ' seven starts seven values further on.
        dblDimensionsTable(1, icr.Increment) = 20
        dblDimensionsTable(1, icr.Increment) = 20
        dblDimensionsTable(1, icr.Increment) = 20
        dblDimensionsTable(1, icr.Increment) = 20
        dblDimensionsTable(1, icr.Increment) = 20
        dblDimensionsTable(1, icr.Increment) = 20
        dblDimensionsTable(1, icr.Increment) = 20
        ' Bore 25 takes values 52 to 58. Its last column is 25 × 80 × 21.
        dblDimensionsTable(1, icr.Increment) = 25
        dblDimensionsTable(1, icr.Increment) = 25
        dblDimensionsTable(1, icr.Increment) = 25
        dblDimensionsTable(1, icr.Increment) = 25
        dblDimensionsTable(1, icr.Increment) = 25
        dblDimensionsTable(1, icr.Increment) = 25
        dblDimensionsTable(1, icr.Increment) = 25
        ' Bore 30 takes values 59 to 65. Its two columns with outside diameter 55 have widths 9
        ' and 13.
        dblDimensionsTable(1, icr.Increment) = 30
        dblDimensionsTable(1, icr.Increment) = 30
        dblDimensionsTable(1, icr.Increment) = 30
        dblDimensionsTable(1, icr.Increment) = 30
        dblDimensionsTable(1, icr.Increment) = 30
        dblDimensionsTable(1, icr.Increment) = 30
        dblDimensionsTable(1, icr.Increment) = 30
        ' Bore 35 takes values 66 to 72, ending with 35 × 100 × 25.
        dblDimensionsTable(1, icr.Increment) = 35
        dblDimensionsTable(1, icr.Increment) = 35
        dblDimensionsTable(1, icr.Increment) = 35
        dblDimensionsTable(1, icr.Increment) = 35
        dblDimensionsTable(1, icr.Increment) = 35
        dblDimensionsTable(1, icr.Increment) = 35
        dblDimensionsTable(1, icr.Increment) = 35
        ' Bore 40 takes values 73 to 79, starting with 40 × 52 × 7. Its two columns with outside
        ' diameter 68 have widths 9 and 15.
        dblDimensionsTable(1, icr.Increment) = 40
        dblDimensionsTable(1, icr.Increment) = 40
        dblDimensionsTable(1, icr.Increment) = 40
        dblDimensionsTable(1, icr.Increment) = 40
        dblDimensionsTable(1, icr.Increment) = 40
        dblDimensionsTable(1, icr.Increment) = 40
        dblDimensionsTable(1, icr.Increment) = 40
        dblDimensionsTable(1, icr.Increment) = 45
        dblDimensionsTable(1, icr.Increment) = 45
        dblDimensionsTable(1, icr.Increment) = 45
        dblDimensionsTable(1, icr.Increment) = 45
        dblDimensionsTable(1, icr.Increment) = 45
        dblDimensionsTable(1, icr.Increment) = 45
        dblDimensionsTable(1, icr.Increment) = 45
        dblDimensionsTable(1, icr.Increment) = 50
        dblDimensionsTable(1, icr.Increment) = 50
        dblDimensionsTable(1, icr.Increment) = 50
        dblDimensionsTable(1, icr.Increment) = 50
        dblDimensionsTable(1, icr.Increment) = 50
        dblDimensionsTable(1, icr.Increment) = 50
        dblDimensionsTable(1, icr.Increment) = 50
        dblDimensionsTable(1, icr.Increment) = 55
        dblDimensionsTable(1, icr.Increment) = 55
        dblDimensionsTable(1, icr.Increment) = 55
        dblDimensionsTable(1, icr.Increment) = 55
        dblDimensionsTable(1, icr.Increment) = 55
        dblDimensionsTable(1, icr.Increment) = 55
        dblDimensionsTable(1, icr.Increment) = 55
        ' Bore 60 takes values 101 to 107, from 60 × 78 × 10 to 60 × 150 × 35.
        dblDimensionsTable(1, icr.Increment) = 60
        dblDimensionsTable(1, icr.Increment) = 60
        dblDimensionsTable(1, icr.Increment) = 60
        dblDimensionsTable(1, icr.Increment) = 60
        dblDimensionsTable(1, icr.Increment) = 60
        dblDimensionsTable(1, icr.Increment) = 60
        dblDimensionsTable(1, icr.Increment) = 60
        dblDimensionsTable(1, icr.Increment) = 65
        dblDimensionsTable(1, icr.Increment) = 65
        dblDimensionsTable(1, icr.Increment) = 65
        dblDimensionsTable(1, icr.Increment) = 65
        dblDimensionsTable(1, icr.Increment) = 65
        dblDimensionsTable(1, icr.Increment) = 65
        dblDimensionsTable(1, icr.Increment) = 65
        ' Bore 70 takes values 115 to 121, ending with 70 × 180 × 42.
        dblDimensionsTable(1, icr.Increment) = 70
        dblDimensionsTable(1, icr.Increment) = 70
        dblDimensionsTable(1, icr.Increment) = 70
        dblDimensionsTable(1, icr.Increment) = 70
        dblDimensionsTable(1, icr.Increment) = 70
        dblDimensionsTable(1, icr.Increment) = 70
        dblDimensionsTable(1, icr.Increment) = 70
        dblDimensionsTable(1, icr.Increment) = 75
        dblDimensionsTable(1, icr.Increment) = 75
        dblDimensionsTable(1, icr.Increment) = 75
        dblDimensionsTable(1, icr.Increment) = 75
        dblDimensionsTable(1, icr.Increment) = 75
        dblDimensionsTable(1, icr.Increment) = 75
        dblDimensionsTable(1, icr.Increment) = 75
        dblDimensionsTable(1, icr.Increment) = 80
        dblDimensionsTable(1, icr.Increment) = 80
        dblDimensionsTable(1, icr.Increment) = 80
        dblDimensionsTable(1, icr.Increment) = 80
        dblDimensionsTable(1, icr.Increment) = 80
        dblDimensionsTable(1, icr.Increment) = 80
        dblDimensionsTable(1, icr.Increment) = 80
        dblDimensionsTable(1, icr.Increment) = 85
        dblDimensionsTable(1, icr.Increment) = 85
        dblDimensionsTable(1, icr.Increment) = 85
        dblDimensionsTable(1, icr.Increment) = 85
        dblDimensionsTable(1, icr.Increment) = 85
        dblDimensionsTable(1, icr.Increment) = 85
        dblDimensionsTable(1, icr.Increment) = 85
        ' Bore 90 takes values 143 to 149, the last run of seven. Column 149 is 90 × 225 × 54.
        dblDimensionsTable(1, icr.Increment) = 90
        dblDimensionsTable(1, icr.Increment) = 90
        dblDimensionsTable(1, icr.Increment) = 90
        dblDimensionsTable(1, icr.Increment) = 90
        dblDimensionsTable(1, icr.Increment) = 90
        dblDimensionsTable(1, icr.Increment) = 90
        dblDimensionsTable(1, icr.Increment) = 90
        ' Bore 95 takes values 150 to 155, so it already has only six entries. The runs of seven
        ' end with bore 90, and the groups of six in rows 2 and 3 start at this bore.
        dblDimensionsTable(1, icr.Increment) = 95
        dblDimensionsTable(1, icr.Increment) = 95
        dblDimensionsTable(1, icr.Increment) = 95
        dblDimensionsTable(1, icr.Increment) = 95
        dblDimensionsTable(1, icr.Increment) = 95
        dblDimensionsTable(1, icr.Increment) = 95
        ' Bores 95 through 220 have six entries each, 14 groups in all in each of rows 2 and 3.
        dblDimensionsTable(1, icr.Increment) = 100
        dblDimensionsTable(1, icr.Increment) = 100
        dblDimensionsTable(1, icr.Increment) = 100
        dblDimensionsTable(1, icr.Increment) = 100
        dblDimensionsTable(1, icr.Increment) = 100
        dblDimensionsTable(1, icr.Increment) = 100
        ' Bore 105 takes values 162 to 167, after bore 100 at 156 to 161.
        dblDimensionsTable(1, icr.Increment) = 105
        dblDimensionsTable(1, icr.Increment) = 105
        dblDimensionsTable(1, icr.Increment) = 105
        dblDimensionsTable(1, icr.Increment) = 105
        dblDimensionsTable(1, icr.Increment) = 105
        dblDimensionsTable(1, icr.Increment) = 105
        ' Bore 110 takes values 168 to 173, from 110 × 140 × 16 to 110 × 240 × 50.
        dblDimensionsTable(1, icr.Increment) = 110
        dblDimensionsTable(1, icr.Increment) = 110
        dblDimensionsTable(1, icr.Increment) = 110
        dblDimensionsTable(1, icr.Increment) = 110
        dblDimensionsTable(1, icr.Increment) = 110
        dblDimensionsTable(1, icr.Increment) = 110
        dblDimensionsTable(1, icr.Increment) = 120
        dblDimensionsTable(1, icr.Increment) = 120
        dblDimensionsTable(1, icr.Increment) = 120
        dblDimensionsTable(1, icr.Increment) = 120
        dblDimensionsTable(1, icr.Increment) = 120
        dblDimensionsTable(1, icr.Increment) = 120
        ' Bore 130 takes values 180 to 185.
        dblDimensionsTable(1, icr.Increment) = 130
        dblDimensionsTable(1, icr.Increment) = 130
        dblDimensionsTable(1, icr.Increment) = 130
        dblDimensionsTable(1, icr.Increment) = 130
        dblDimensionsTable(1, icr.Increment) = 130
        dblDimensionsTable(1, icr.Increment) = 130
        dblDimensionsTable(1, icr.Increment) = 140
        dblDimensionsTable(1, icr.Increment) = 140
        dblDimensionsTable(1, icr.Increment) = 140
        dblDimensionsTable(1, icr.Increment) = 140
        dblDimensionsTable(1, icr.Increment) = 140
        dblDimensionsTable(1, icr.Increment) = 140
        ' Bore 150 takes values 192 to 197. Its two columns with outside diameter 225 have widths
        ' 24 and 35.
        dblDimensionsTable(1, icr.Increment) = 150
        dblDimensionsTable(1, icr.Increment) = 150
        dblDimensionsTable(1, icr.Increment) = 150
        dblDimensionsTable(1, icr.Increment) = 150
        dblDimensionsTable(1, icr.Increment) = 150
        dblDimensionsTable(1, icr.Increment) = 150
        dblDimensionsTable(1, icr.Increment) = 160
        dblDimensionsTable(1, icr.Increment) = 160
        dblDimensionsTable(1, icr.Increment) = 160
        dblDimensionsTable(1, icr.Increment) = 160
        dblDimensionsTable(1, icr.Increment) = 160
        dblDimensionsTable(1, icr.Increment) = 160
        ' Bore 170 takes values 204 to 209.
        dblDimensionsTable(1, icr.Increment) = 170
        dblDimensionsTable(1, icr.Increment) = 170
        dblDimensionsTable(1, icr.Increment) = 170
        dblDimensionsTable(1, icr.Increment) = 170
        dblDimensionsTable(1, icr.Increment) = 170
        dblDimensionsTable(1, icr.Increment) = 170
        dblDimensionsTable(1, icr.Increment) = 180
        dblDimensionsTable(1, icr.Increment) = 180
        dblDimensionsTable(1, icr.Increment) = 180
        dblDimensionsTable(1, icr.Increment) = 180
        dblDimensionsTable(1, icr.Increment) = 180
        dblDimensionsTable(1, icr.Increment) = 180
        ' Bore 190 takes values 216 to 221.
        dblDimensionsTable(1, icr.Increment) = 190
        dblDimensionsTable(1, icr.Increment) = 190
        dblDimensionsTable(1, icr.Increment) = 190
        dblDimensionsTable(1, icr.Increment) = 190
        dblDimensionsTable(1, icr.Increment) = 190
        dblDimensionsTable(1, icr.Increment) = 190
        dblDimensionsTable(1, icr.Increment) = 200
        dblDimensionsTable(1, icr.Increment) = 200
        dblDimensionsTable(1, icr.Increment) = 200
        dblDimensionsTable(1, icr.Increment) = 200
        dblDimensionsTable(1, icr.Increment) = 200
        dblDimensionsTable(1, icr.Increment) = 200
        ' Bore 220 takes values 228 to 233 and ends the groups of six: 149 + 14 × 6 = 233.
        dblDimensionsTable(1, icr.Increment) = 220
        dblDimensionsTable(1, icr.Increment) = 220
        dblDimensionsTable(1, icr.Increment) = 220
        dblDimensionsTable(1, icr.Increment) = 220
        dblDimensionsTable(1, icr.Increment) = 220
        dblDimensionsTable(1, icr.Increment) = 220
        ' Bores 240, 260 and 280 have five entries each, matching the groups of five at 605 to 621
        ' and 973 to 989.
        dblDimensionsTable(1, icr.Increment) = 240
        ' The bore 240 run began one line above and covers values 234 to 238. Bore 260 follows at
        ' 239 to 243 and bore 280 at 244 to 248.
        dblDimensionsTable(1, icr.Increment) = 240
        dblDimensionsTable(1, icr.Increment) = 240
        dblDimensionsTable(1, icr.Increment) = 240
        dblDimensionsTable(1, icr.Increment) = 240
        dblDimensionsTable(1, icr.Increment) = 260
        dblDimensionsTable(1, icr.Increment) = 260
        dblDimensionsTable(1, icr.Increment) = 260
        dblDimensionsTable(1, icr.Increment) = 260
        dblDimensionsTable(1, icr.Increment) = 260
        dblDimensionsTable(1, icr.Increment) = 280
        dblDimensionsTable(1, icr.Increment) = 280
        dblDimensionsTable(1, icr.Increment) = 280
        dblDimensionsTable(1, icr.Increment) = 280
        dblDimensionsTable(1, icr.Increment) = 280
        ' Bores 300 through 380 have four entries each, five groups in each of rows 2 and 3.
        dblDimensionsTable(1, icr.Increment) = 300
        ' The bore 300 run began one line above and covers values 249 to 252. Each bore of four
        ' moves the start on by four, so bore 380 ends at 268.
        dblDimensionsTable(1, icr.Increment) = 300
        dblDimensionsTable(1, icr.Increment) = 300
        dblDimensionsTable(1, icr.Increment) = 300
        dblDimensionsTable(1, icr.Increment) = 320
        dblDimensionsTable(1, icr.Increment) = 320
        dblDimensionsTable(1, icr.Increment) = 320
        dblDimensionsTable(1, icr.Increment) = 320
        dblDimensionsTable(1, icr.Increment) = 340
        dblDimensionsTable(1, icr.Increment) = 340
        dblDimensionsTable(1, icr.Increment) = 340
        dblDimensionsTable(1, icr.Increment) = 340
        dblDimensionsTable(1, icr.Increment) = 360
        dblDimensionsTable(1, icr.Increment) = 360
        dblDimensionsTable(1, icr.Increment) = 360
        dblDimensionsTable(1, icr.Increment) = 360
        dblDimensionsTable(1, icr.Increment) = 380
        dblDimensionsTable(1, icr.Increment) = 380
        dblDimensionsTable(1, icr.Increment) = 380
        dblDimensionsTable(1, icr.Increment) = 380
        ' Bores 400 through 560 have three entries each, eight groups in each of rows 2 and 3.
        dblDimensionsTable(1, icr.Increment) = 400
        ' The bore 400 run began one line above and covers values 269 to 271. The eight groups of
        ' three end with bore 560 at 292.
        dblDimensionsTable(1, icr.Increment) = 400
        dblDimensionsTable(1, icr.Increment) = 400
        dblDimensionsTable(1, icr.Increment) = 420
        dblDimensionsTable(1, icr.Increment) = 420
        dblDimensionsTable(1, icr.Increment) = 420
        dblDimensionsTable(1, icr.Increment) = 440
        dblDimensionsTable(1, icr.Increment) = 440
        dblDimensionsTable(1, icr.Increment) = 440
        dblDimensionsTable(1, icr.Increment) = 460
        dblDimensionsTable(1, icr.Increment) = 460
        dblDimensionsTable(1, icr.Increment) = 460
        dblDimensionsTable(1, icr.Increment) = 480
        dblDimensionsTable(1, icr.Increment) = 480
        dblDimensionsTable(1, icr.Increment) = 480
        dblDimensionsTable(1, icr.Increment) = 500
        dblDimensionsTable(1, icr.Increment) = 500
        dblDimensionsTable(1, icr.Increment) = 500
        dblDimensionsTable(1, icr.Increment) = 530
        dblDimensionsTable(1, icr.Increment) = 530
        dblDimensionsTable(1, icr.Increment) = 530
        ' Bore 560 takes values 290 to 292: 560 × 680 × 56, 560 × 750 × 85 and 560 × 820 × 112.
        dblDimensionsTable(1, icr.Increment) = 560
        dblDimensionsTable(1, icr.Increment) = 560
        dblDimensionsTable(1, icr.Increment) = 560
        ' Bore 600 has only two entries, matching the pairs at 680 and 1048. Miscounting this
        ' short run misaligns every larger bore.
        dblDimensionsTable(1, icr.Increment) = 600
        ' Bore 600 ends here at value 294, two values after bore 560 ended at 292.
        dblDimensionsTable(1, icr.Increment) = 600
        ' Bores 630, 670 and 710 return to three entries each.
        dblDimensionsTable(1, icr.Increment) = 630
        ' The bore 630 run covers values 295 to 297. Bore 670 follows at 298 to 300 and bore 710
        ' at 301 to 303.
        dblDimensionsTable(1, icr.Increment) = 630
        dblDimensionsTable(1, icr.Increment) = 630
        dblDimensionsTable(1, icr.Increment) = 670
        dblDimensionsTable(1, icr.Increment) = 670
        dblDimensionsTable(1, icr.Increment) = 670
        dblDimensionsTable(1, icr.Increment) = 710
        dblDimensionsTable(1, icr.Increment) = 710
        dblDimensionsTable(1, icr.Increment) = 710
        ' Bore 750 has two entries, matching the pairs at 695 and 1063.
        dblDimensionsTable(1, icr.Increment) = 750
        ' Bore 750 ends here at value 305, so the single bores fill values 306 to 310.
        dblDimensionsTable(1, icr.Increment) = 750
        ' From bore 800 upward each bore has a single column.
        dblDimensionsTable(1, icr.Increment) = 800
        ' Bore 850 is value 307, after bore 800 at 306. Bores 900 and 1000 follow at 308 and 309.
        dblDimensionsTable(1, icr.Increment) = 850
        dblDimensionsTable(1, icr.Increment) = 900
        dblDimensionsTable(1, icr.Increment) = 1000
        ' Row 1 ends here after 310 values. Rows 2 and 3 must hold exactly as many values in the
        ' same bore order. If they hold fewer, the last columns keep whatever they held before. If
        ' they hold more, values run past the last bore.
        dblDimensionsTable(1, icr.Increment) = 1060


        ''Dimensions Table (Meaning of second Dimension, Which Bearing Number)
        ''(Meaning of third Dimension, Which Bearing Number)
        icr.Index = 0

        ' In this row a blank line marks a change of bore. The first 19 values span bores 2.5
        ' through 9, since those bores have only one to four entries each. Worked example for the
        ' first column: bore 2.5, outside diameter 8, width 2.8.
        dblDimensionsTable(2, icr.Increment) = 8
        ' Value 2 belongs to bore 3.
        dblDimensionsTable(2, icr.Increment) = 10
        dblDimensionsTable(2, icr.Increment) = 9
        dblDimensionsTable(2, icr.Increment) = 12
        dblDimensionsTable(2, icr.Increment) = 13
        dblDimensionsTable(2, icr.Increment) = 16
        ' 11 begins bore 5. These 19 values have no blank lines, so the drop from 16 to 11 is the
        ' only sign that bore 4 has ended. Outside diameters rise only within one bore.
        dblDimensionsTable(2, icr.Increment) = 11
        dblDimensionsTable(2, icr.Increment) = 16
        dblDimensionsTable(2, icr.Increment) = 19
        ' 13 begins bore 6, values 10 and 11.
        dblDimensionsTable(2, icr.Increment) = 13
        dblDimensionsTable(2, icr.Increment) = 19
        ' 14 begins bore 7, values 12 to 14. The drop from 19 to 14 again marks the change of
        ' bore.
        dblDimensionsTable(2, icr.Increment) = 14
        dblDimensionsTable(2, icr.Increment) = 19
        dblDimensionsTable(2, icr.Increment) = 22
        dblDimensionsTable(2, icr.Increment) = 16
        dblDimensionsTable(2, icr.Increment) = 22
        ' 17 begins bore 9, values 17 to 19.
        dblDimensionsTable(2, icr.Increment) = 17
        dblDimensionsTable(2, icr.Increment) = 24
        ' 26 is value 19 and pairs with bore 9 and width 8.
        dblDimensionsTable(2, icr.Increment) = 26

        ' From here each blank-line group matches one run of equal bores in row 1, and its length
        ' must equal that run. This group of six belongs to bore 10, the 20th to 25th values of
        ' each row. Within a group the outside diameters never decrease.
        dblDimensionsTable(2, icr.Increment) = 19
        dblDimensionsTable(2, icr.Increment) = 22
        dblDimensionsTable(2, icr.Increment) = 26
        dblDimensionsTable(2, icr.Increment) = 28
        dblDimensionsTable(2, icr.Increment) = 30
        dblDimensionsTable(2, icr.Increment) = 35

        ' Bore 12, values 26 to 31. Here all six outside diameters differ, unlike bores 10 and 15,
        ' which have 28 and 32 twice.
        dblDimensionsTable(2, icr.Increment) = 21
        dblDimensionsTable(2, icr.Increment) = 24
        dblDimensionsTable(2, icr.Increment) = 28
        dblDimensionsTable(2, icr.Increment) = 30
        dblDimensionsTable(2, icr.Increment) = 32
        dblDimensionsTable(2, icr.Increment) = 37

        ' Bore 15, values 32 to 37. Outside diameter 32 appears as values 34 and 35.
        dblDimensionsTable(2, icr.Increment) = 24
        dblDimensionsTable(2, icr.Increment) = 28
        dblDimensionsTable(2, icr.Increment) = 32
        dblDimensionsTable(2, icr.Increment) = 32
        dblDimensionsTable(2, icr.Increment) = 35
        dblDimensionsTable(2, icr.Increment) = 42

        ' Bore 17 opens the groups of seven. Its third and fourth outside diameters are equal, as
        ' they are in most of the groups of six and seven that follow.
        dblDimensionsTable(2, icr.Increment) = 26
        dblDimensionsTable(2, icr.Increment) = 30
        ' Two columns share bore 17 and outside diameter 35. Only row 3 tells them apart, with
        ' widths 8 and 10, so a search on bore and outside diameter alone finds two matches. The
        ' same pairing recurs in most groups of six and seven below, for example bore 20 × 42 with
        ' widths 8 and 12.
        dblDimensionsTable(2, icr.Increment) = 35
        dblDimensionsTable(2, icr.Increment) = 35
        dblDimensionsTable(2, icr.Increment) = 40
        dblDimensionsTable(2, icr.Increment) = 47
        dblDimensionsTable(2, icr.Increment) = 62

        ' Bore 20, values 45 to 51. Column 45 is 20 × 32 × 7.
        dblDimensionsTable(2, icr.Increment) = 32
        dblDimensionsTable(2, icr.Increment) = 37
        dblDimensionsTable(2, icr.Increment) = 42
        dblDimensionsTable(2, icr.Increment) = 42
        dblDimensionsTable(2, icr.Increment) = 47
        dblDimensionsTable(2, icr.Increment) = 52
        dblDimensionsTable(2, icr.Increment) = 72

        dblDimensionsTable(2, icr.Increment) = 37
        dblDimensionsTable(2, icr.Increment) = 42
        dblDimensionsTable(2, icr.Increment) = 47
        dblDimensionsTable(2, icr.Increment) = 47
        dblDimensionsTable(2, icr.Increment) = 52
        dblDimensionsTable(2, icr.Increment) = 62
        ' 80 is value 58, giving 25 × 80 × 21 with row 3.
        dblDimensionsTable(2, icr.Increment) = 80

        dblDimensionsTable(2, icr.Increment) = 42
        dblDimensionsTable(2, icr.Increment) = 47
        dblDimensionsTable(2, icr.Increment) = 55
        dblDimensionsTable(2, icr.Increment) = 55
        dblDimensionsTable(2, icr.Increment) = 62
        dblDimensionsTable(2, icr.Increment) = 72
        ' 90 is value 65, giving 30 × 90 × 23.
        dblDimensionsTable(2, icr.Increment) = 90

        dblDimensionsTable(2, icr.Increment) = 47
        dblDimensionsTable(2, icr.Increment) = 55
        dblDimensionsTable(2, icr.Increment) = 62
        dblDimensionsTable(2, icr.Increment) = 62
        dblDimensionsTable(2, icr.Increment) = 72
        dblDimensionsTable(2, icr.Increment) = 80
        ' 100 is value 72, giving 35 × 100 × 25.
        dblDimensionsTable(2, icr.Increment) = 100

        dblDimensionsTable(2, icr.Increment) = 52
        dblDimensionsTable(2, icr.Increment) = 62
        dblDimensionsTable(2, icr.Increment) = 68
        dblDimensionsTable(2, icr.Increment) = 68
        dblDimensionsTable(2, icr.Increment) = 80
        dblDimensionsTable(2, icr.Increment) = 90
        dblDimensionsTable(2, icr.Increment) = 110

        dblDimensionsTable(2, icr.Increment) = 58
        dblDimensionsTable(2, icr.Increment) = 68
        dblDimensionsTable(2, icr.Increment) = 75
        dblDimensionsTable(2, icr.Increment) = 75
        dblDimensionsTable(2, icr.Increment) = 85
        dblDimensionsTable(2, icr.Increment) = 100
        dblDimensionsTable(2, icr.Increment) = 120

        dblDimensionsTable(2, icr.Increment) = 65
        dblDimensionsTable(2, icr.Increment) = 72
        dblDimensionsTable(2, icr.Increment) = 80
        dblDimensionsTable(2, icr.Increment) = 80
        dblDimensionsTable(2, icr.Increment) = 90
        dblDimensionsTable(2, icr.Increment) = 110
        dblDimensionsTable(2, icr.Increment) = 130

        dblDimensionsTable(2, icr.Increment) = 72
        dblDimensionsTable(2, icr.Increment) = 80
        dblDimensionsTable(2, icr.Increment) = 90
        dblDimensionsTable(2, icr.Increment) = 90
        dblDimensionsTable(2, icr.Increment) = 100
        dblDimensionsTable(2, icr.Increment) = 120
        dblDimensionsTable(2, icr.Increment) = 140

        dblDimensionsTable(2, icr.Increment) = 78
        dblDimensionsTable(2, icr.Increment) = 85
        dblDimensionsTable(2, icr.Increment) = 95
        dblDimensionsTable(2, icr.Increment) = 95
        dblDimensionsTable(2, icr.Increment) = 110
        dblDimensionsTable(2, icr.Increment) = 130
        dblDimensionsTable(2, icr.Increment) = 150

        dblDimensionsTable(2, icr.Increment) = 85
        dblDimensionsTable(2, icr.Increment) = 90
        dblDimensionsTable(2, icr.Increment) = 100
        dblDimensionsTable(2, icr.Increment) = 100
        dblDimensionsTable(2, icr.Increment) = 120
        dblDimensionsTable(2, icr.Increment) = 140
        dblDimensionsTable(2, icr.Increment) = 160

        dblDimensionsTable(2, icr.Increment) = 90
        dblDimensionsTable(2, icr.Increment) = 100
        dblDimensionsTable(2, icr.Increment) = 110
        dblDimensionsTable(2, icr.Increment) = 110
        dblDimensionsTable(2, icr.Increment) = 125
        dblDimensionsTable(2, icr.Increment) = 150
        ' 180 is value 121, giving 70 × 180 × 42.
        dblDimensionsTable(2, icr.Increment) = 180

        dblDimensionsTable(2, icr.Increment) = 95
        dblDimensionsTable(2, icr.Increment) = 105
        dblDimensionsTable(2, icr.Increment) = 115
        dblDimensionsTable(2, icr.Increment) = 115
        dblDimensionsTable(2, icr.Increment) = 130
        dblDimensionsTable(2, icr.Increment) = 160
        dblDimensionsTable(2, icr.Increment) = 190

        dblDimensionsTable(2, icr.Increment) = 100
        dblDimensionsTable(2, icr.Increment) = 110
        dblDimensionsTable(2, icr.Increment) = 125
        dblDimensionsTable(2, icr.Increment) = 125
        dblDimensionsTable(2, icr.Increment) = 140
        dblDimensionsTable(2, icr.Increment) = 170
        dblDimensionsTable(2, icr.Increment) = 200

        dblDimensionsTable(2, icr.Increment) = 110
        dblDimensionsTable(2, icr.Increment) = 120
        dblDimensionsTable(2, icr.Increment) = 130
        dblDimensionsTable(2, icr.Increment) = 130
        dblDimensionsTable(2, icr.Increment) = 150
        dblDimensionsTable(2, icr.Increment) = 180
        dblDimensionsTable(2, icr.Increment) = 210

        dblDimensionsTable(2, icr.Increment) = 115
        dblDimensionsTable(2, icr.Increment) = 125
        dblDimensionsTable(2, icr.Increment) = 140
        dblDimensionsTable(2, icr.Increment) = 140
        dblDimensionsTable(2, icr.Increment) = 160
        dblDimensionsTable(2, icr.Increment) = 190
        ' 225 is value 149 and closes the last group of seven: 90 × 225 × 54.
        dblDimensionsTable(2, icr.Increment) = 225

        ' Bore 95, values 150 to 155. The groups of six start here to match row 1.
        dblDimensionsTable(2, icr.Increment) = 120
        dblDimensionsTable(2, icr.Increment) = 130
        dblDimensionsTable(2, icr.Increment) = 145
        dblDimensionsTable(2, icr.Increment) = 145
        dblDimensionsTable(2, icr.Increment) = 170
        ' 200 closes bore 95 after six values. A seventh here would push every later column one
        ' bore too far.
        dblDimensionsTable(2, icr.Increment) = 200

        dblDimensionsTable(2, icr.Increment) = 125
        dblDimensionsTable(2, icr.Increment) = 140
        dblDimensionsTable(2, icr.Increment) = 150
        dblDimensionsTable(2, icr.Increment) = 150
        dblDimensionsTable(2, icr.Increment) = 180
        dblDimensionsTable(2, icr.Increment) = 215

        dblDimensionsTable(2, icr.Increment) = 130
        dblDimensionsTable(2, icr.Increment) = 145
        dblDimensionsTable(2, icr.Increment) = 160
        dblDimensionsTable(2, icr.Increment) = 160
        dblDimensionsTable(2, icr.Increment) = 190
        dblDimensionsTable(2, icr.Increment) = 225

        dblDimensionsTable(2, icr.Increment) = 140
        dblDimensionsTable(2, icr.Increment) = 150
        dblDimensionsTable(2, icr.Increment) = 170
        dblDimensionsTable(2, icr.Increment) = 170
        dblDimensionsTable(2, icr.Increment) = 200
        dblDimensionsTable(2, icr.Increment) = 240

        dblDimensionsTable(2, icr.Increment) = 150
        dblDimensionsTable(2, icr.Increment) = 165
        dblDimensionsTable(2, icr.Increment) = 180
        dblDimensionsTable(2, icr.Increment) = 180
        dblDimensionsTable(2, icr.Increment) = 215
        dblDimensionsTable(2, icr.Increment) = 260

        dblDimensionsTable(2, icr.Increment) = 165
        dblDimensionsTable(2, icr.Increment) = 180
        dblDimensionsTable(2, icr.Increment) = 200
        dblDimensionsTable(2, icr.Increment) = 200
        dblDimensionsTable(2, icr.Increment) = 230
        dblDimensionsTable(2, icr.Increment) = 280

        dblDimensionsTable(2, icr.Increment) = 175
        dblDimensionsTable(2, icr.Increment) = 190
        dblDimensionsTable(2, icr.Increment) = 210
        dblDimensionsTable(2, icr.Increment) = 210
        dblDimensionsTable(2, icr.Increment) = 250
        dblDimensionsTable(2, icr.Increment) = 300

        dblDimensionsTable(2, icr.Increment) = 190
        dblDimensionsTable(2, icr.Increment) = 210
        dblDimensionsTable(2, icr.Increment) = 225
        dblDimensionsTable(2, icr.Increment) = 225
        dblDimensionsTable(2, icr.Increment) = 270
        dblDimensionsTable(2, icr.Increment) = 320

        dblDimensionsTable(2, icr.Increment) = 200
        dblDimensionsTable(2, icr.Increment) = 220
        dblDimensionsTable(2, icr.Increment) = 240
        dblDimensionsTable(2, icr.Increment) = 240
        dblDimensionsTable(2, icr.Increment) = 290
        dblDimensionsTable(2, icr.Increment) = 340

        dblDimensionsTable(2, icr.Increment) = 215
        dblDimensionsTable(2, icr.Increment) = 230
        dblDimensionsTable(2, icr.Increment) = 260
        dblDimensionsTable(2, icr.Increment) = 260
        dblDimensionsTable(2, icr.Increment) = 310
        dblDimensionsTable(2, icr.Increment) = 360

        dblDimensionsTable(2, icr.Increment) = 225
        dblDimensionsTable(2, icr.Increment) = 250
        dblDimensionsTable(2, icr.Increment) = 280
        dblDimensionsTable(2, icr.Increment) = 280
        dblDimensionsTable(2, icr.Increment) = 320
        dblDimensionsTable(2, icr.Increment) = 380

        dblDimensionsTable(2, icr.Increment) = 240
        dblDimensionsTable(2, icr.Increment) = 260
        dblDimensionsTable(2, icr.Increment) = 290
        dblDimensionsTable(2, icr.Increment) = 290
        dblDimensionsTable(2, icr.Increment) = 340
        dblDimensionsTable(2, icr.Increment) = 400

        dblDimensionsTable(2, icr.Increment) = 250
        dblDimensionsTable(2, icr.Increment) = 280
        dblDimensionsTable(2, icr.Increment) = 310
        dblDimensionsTable(2, icr.Increment) = 310
        dblDimensionsTable(2, icr.Increment) = 360
        dblDimensionsTable(2, icr.Increment) = 420

        dblDimensionsTable(2, icr.Increment) = 270
        dblDimensionsTable(2, icr.Increment) = 300
        dblDimensionsTable(2, icr.Increment) = 340
        dblDimensionsTable(2, icr.Increment) = 340
        dblDimensionsTable(2, icr.Increment) = 400
        ' 460 is value 233, giving 220 × 460 × 88, the last column of the groups of six.
        dblDimensionsTable(2, icr.Increment) = 460

        ' Bore 240, values 234 to 238. The groups of five still repeat an outside diameter, here
        ' 360 with widths 37 and 56.
        dblDimensionsTable(2, icr.Increment) = 300
        dblDimensionsTable(2, icr.Increment) = 320
        dblDimensionsTable(2, icr.Increment) = 360
        dblDimensionsTable(2, icr.Increment) = 360
        dblDimensionsTable(2, icr.Increment) = 440

        dblDimensionsTable(2, icr.Increment) = 320
        dblDimensionsTable(2, icr.Increment) = 360
        dblDimensionsTable(2, icr.Increment) = 400
        dblDimensionsTable(2, icr.Increment) = 400
        dblDimensionsTable(2, icr.Increment) = 480

        dblDimensionsTable(2, icr.Increment) = 350
        dblDimensionsTable(2, icr.Increment) = 380
        dblDimensionsTable(2, icr.Increment) = 420
        dblDimensionsTable(2, icr.Increment) = 420
        dblDimensionsTable(2, icr.Increment) = 500

        ' Bore 300, values 249 to 252. Outside diameter 460 appears twice, with widths 50 and 74.
        ' Every group of four repeats its last outside diameter.
        dblDimensionsTable(2, icr.Increment) = 380
        dblDimensionsTable(2, icr.Increment) = 420
        dblDimensionsTable(2, icr.Increment) = 460
        dblDimensionsTable(2, icr.Increment) = 460

        dblDimensionsTable(2, icr.Increment) = 400
        dblDimensionsTable(2, icr.Increment) = 440
        dblDimensionsTable(2, icr.Increment) = 480
        dblDimensionsTable(2, icr.Increment) = 480

        dblDimensionsTable(2, icr.Increment) = 420
        dblDimensionsTable(2, icr.Increment) = 460
        dblDimensionsTable(2, icr.Increment) = 520
        dblDimensionsTable(2, icr.Increment) = 520

        dblDimensionsTable(2, icr.Increment) = 440
        dblDimensionsTable(2, icr.Increment) = 480
        dblDimensionsTable(2, icr.Increment) = 540
        dblDimensionsTable(2, icr.Increment) = 540

        dblDimensionsTable(2, icr.Increment) = 480
        dblDimensionsTable(2, icr.Increment) = 520
        dblDimensionsTable(2, icr.Increment) = 560
        dblDimensionsTable(2, icr.Increment) = 560

        ' Bore 400, values 269 to 271. From here each group of three or two has distinct outside
        ' diameters, so bore and outside diameter alone pick a single column.
        dblDimensionsTable(2, icr.Increment) = 500
        dblDimensionsTable(2, icr.Increment) = 540
        dblDimensionsTable(2, icr.Increment) = 600

        dblDimensionsTable(2, icr.Increment) = 520
        dblDimensionsTable(2, icr.Increment) = 560
        dblDimensionsTable(2, icr.Increment) = 620

        dblDimensionsTable(2, icr.Increment) = 540
        dblDimensionsTable(2, icr.Increment) = 600
        dblDimensionsTable(2, icr.Increment) = 650

        dblDimensionsTable(2, icr.Increment) = 580
        dblDimensionsTable(2, icr.Increment) = 620
        dblDimensionsTable(2, icr.Increment) = 680

        dblDimensionsTable(2, icr.Increment) = 600
        dblDimensionsTable(2, icr.Increment) = 650
        dblDimensionsTable(2, icr.Increment) = 700

        dblDimensionsTable(2, icr.Increment) = 620
        dblDimensionsTable(2, icr.Increment) = 670
        dblDimensionsTable(2, icr.Increment) = 720

        dblDimensionsTable(2, icr.Increment) = 650
        dblDimensionsTable(2, icr.Increment) = 710
        dblDimensionsTable(2, icr.Increment) = 780

        dblDimensionsTable(2, icr.Increment) = 680
        dblDimensionsTable(2, icr.Increment) = 750
        dblDimensionsTable(2, icr.Increment) = 820

        ' Bore 600, values 293 and 294: 600 × 730 × 60 and 600 × 800 × 90.
        dblDimensionsTable(2, icr.Increment) = 730
        dblDimensionsTable(2, icr.Increment) = 800

        ' Bore 630, values 295 to 297: 780, 850 and 920, with widths 69, 100 and 128.
        dblDimensionsTable(2, icr.Increment) = 780
        dblDimensionsTable(2, icr.Increment) = 850
        dblDimensionsTable(2, icr.Increment) = 920

        dblDimensionsTable(2, icr.Increment) = 820
        dblDimensionsTable(2, icr.Increment) = 900
        dblDimensionsTable(2, icr.Increment) = 980

        dblDimensionsTable(2, icr.Increment) = 870
        dblDimensionsTable(2, icr.Increment) = 950
        dblDimensionsTable(2, icr.Increment) = 1030

        ' Bore 750, values 304 and 305: 750 × 920 × 78 and 750 × 1000 × 112.
        dblDimensionsTable(2, icr.Increment) = 920
        dblDimensionsTable(2, icr.Increment) = 1000

        ' These five values have one column each and belong to bores 800, 850, 900, 1000 and 1060,
        ' in that order. Row 3 writes the same five widths as separate single lines.
        dblDimensionsTable(2, icr.Increment) = 980
        ' Value 307, giving 850 × 1030 × 82.
        dblDimensionsTable(2, icr.Increment) = 1030
        dblDimensionsTable(2, icr.Increment) = 1090
        dblDimensionsTable(2, icr.Increment) = 1220
        ' Value 310, the last in row 2, giving 1060 × 1280 × 100.
        dblDimensionsTable(2, icr.Increment) = 1280

        ' This reset lines the widths up with the first column again. Without it, row 3 would
        ' continue after the last column of row 2.
        icr.Index = 0

        ' The first width, 2.8, completes the column for bore 2.5 × 8.
        dblDimensionsTable(3, icr.Increment) = 2.8
        ' Value 2 completes 3 × 10 × 4.
        dblDimensionsTable(3, icr.Increment) = 4
        dblDimensionsTable(3, icr.Increment) = 2.5
        dblDimensionsTable(3, icr.Increment) = 4
        dblDimensionsTable(3, icr.Increment) = 5
        dblDimensionsTable(3, icr.Increment) = 5
        ' 3 begins bore 5 as 5 × 11 × 3. The width falls because the bore changed, just as row 2
        ' falls from 16 to 11.
        dblDimensionsTable(3, icr.Increment) = 3
        dblDimensionsTable(3, icr.Increment) = 5
        dblDimensionsTable(3, icr.Increment) = 6
        ' 3.5 is value 10, giving 6 × 13 × 3.5.
        dblDimensionsTable(3, icr.Increment) = 3.5
        dblDimensionsTable(3, icr.Increment) = 6
        ' 3.5 is value 12, giving 7 × 14 × 3.5.
        dblDimensionsTable(3, icr.Increment) = 3.5
        dblDimensionsTable(3, icr.Increment) = 6
        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 4
        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 4
        dblDimensionsTable(3, icr.Increment) = 7
        ' 8 is value 19 and closes the unbroken run: 9 × 26 × 8.
        dblDimensionsTable(3, icr.Increment) = 8

        ' Row 3 groups break at the same places as row 2. This group of six holds the widths for
        ' bore 10.
        dblDimensionsTable(3, icr.Increment) = 5
        dblDimensionsTable(3, icr.Increment) = 6
        ' The outside diameters 26 and 28 of bore 10 both take width 8. Equal widths don't mean a
        ' repeated bearing, since the columns differ in row 2.
        dblDimensionsTable(3, icr.Increment) = 8
        dblDimensionsTable(3, icr.Increment) = 8
        dblDimensionsTable(3, icr.Increment) = 9
        dblDimensionsTable(3, icr.Increment) = 11

        ' Bore 12 widths, values 26 to 31, from 5 to 12.
        dblDimensionsTable(3, icr.Increment) = 5
        dblDimensionsTable(3, icr.Increment) = 6
        dblDimensionsTable(3, icr.Increment) = 8
        dblDimensionsTable(3, icr.Increment) = 8
        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 12

        ' Bore 15 widths. The third and fourth, 8 and 9, are the two columns of 15 × 32.
        dblDimensionsTable(3, icr.Increment) = 5
        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 8
        dblDimensionsTable(3, icr.Increment) = 9
        dblDimensionsTable(3, icr.Increment) = 11
        dblDimensionsTable(3, icr.Increment) = 13

        ' Bore 17 widths. The third and fourth values, 8 and 10, are the two bearings of 17 × 35.
        dblDimensionsTable(3, icr.Increment) = 5
        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 8
        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 12
        dblDimensionsTable(3, icr.Increment) = 14
        dblDimensionsTable(3, icr.Increment) = 17

        ' Bore 20 widths start at value 45.
        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 9
        ' A smaller width after a larger one is expected here. Columns follow row 2's outside
        ' diameter order, not width order: bore 20 is 37 × 9, then 42 × 8.
        dblDimensionsTable(3, icr.Increment) = 8
        dblDimensionsTable(3, icr.Increment) = 12
        dblDimensionsTable(3, icr.Increment) = 14
        dblDimensionsTable(3, icr.Increment) = 15
        dblDimensionsTable(3, icr.Increment) = 19

        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 9
        dblDimensionsTable(3, icr.Increment) = 8
        dblDimensionsTable(3, icr.Increment) = 12
        dblDimensionsTable(3, icr.Increment) = 15
        dblDimensionsTable(3, icr.Increment) = 17
        dblDimensionsTable(3, icr.Increment) = 21

        ' Bore 30 widths. The third and fourth, 9 and 13, are the two columns of 30 × 55.
        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 9
        dblDimensionsTable(3, icr.Increment) = 9
        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 19
        dblDimensionsTable(3, icr.Increment) = 23

        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 9
        dblDimensionsTable(3, icr.Increment) = 14
        dblDimensionsTable(3, icr.Increment) = 17
        dblDimensionsTable(3, icr.Increment) = 21
        dblDimensionsTable(3, icr.Increment) = 25

        ' Bore 40 widths. The third and fourth, 9 and 15, are the two columns of 40 × 68.
        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 12
        dblDimensionsTable(3, icr.Increment) = 9
        dblDimensionsTable(3, icr.Increment) = 15
        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 23
        dblDimensionsTable(3, icr.Increment) = 27

        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 12
        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 19
        dblDimensionsTable(3, icr.Increment) = 25
        dblDimensionsTable(3, icr.Increment) = 29

        dblDimensionsTable(3, icr.Increment) = 7
        dblDimensionsTable(3, icr.Increment) = 12
        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 20
        dblDimensionsTable(3, icr.Increment) = 27
        dblDimensionsTable(3, icr.Increment) = 31

        ' Bore 55 starts with width 9. Bores 20 through 50 each start with 7.
        dblDimensionsTable(3, icr.Increment) = 9
        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 11
        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 21
        dblDimensionsTable(3, icr.Increment) = 29
        dblDimensionsTable(3, icr.Increment) = 33

        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 11
        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 22
        dblDimensionsTable(3, icr.Increment) = 31
        dblDimensionsTable(3, icr.Increment) = 35

        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 11
        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 23
        dblDimensionsTable(3, icr.Increment) = 33
        dblDimensionsTable(3, icr.Increment) = 37

        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 20
        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 35
        ' 42 is value 121, giving 70 × 180 × 42.
        dblDimensionsTable(3, icr.Increment) = 42

        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 20
        dblDimensionsTable(3, icr.Increment) = 25
        dblDimensionsTable(3, icr.Increment) = 37
        dblDimensionsTable(3, icr.Increment) = 45

        dblDimensionsTable(3, icr.Increment) = 10
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 14
        dblDimensionsTable(3, icr.Increment) = 22
        dblDimensionsTable(3, icr.Increment) = 26
        dblDimensionsTable(3, icr.Increment) = 39
        dblDimensionsTable(3, icr.Increment) = 48

        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 14
        dblDimensionsTable(3, icr.Increment) = 22
        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 41
        dblDimensionsTable(3, icr.Increment) = 52

        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 30
        dblDimensionsTable(3, icr.Increment) = 43
        ' 54 is value 149 and ends the groups of seven.
        dblDimensionsTable(3, icr.Increment) = 54

        ' Bore 95, values 150 to 155, from 95 × 120 × 13 to 95 × 200 × 45.
        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 32
        dblDimensionsTable(3, icr.Increment) = 45

        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 20
        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 34
        dblDimensionsTable(3, icr.Increment) = 47

        dblDimensionsTable(3, icr.Increment) = 13
        dblDimensionsTable(3, icr.Increment) = 20
        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 26
        dblDimensionsTable(3, icr.Increment) = 36
        dblDimensionsTable(3, icr.Increment) = 49

        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 20
        dblDimensionsTable(3, icr.Increment) = 19
        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 50

        dblDimensionsTable(3, icr.Increment) = 16
        dblDimensionsTable(3, icr.Increment) = 22
        dblDimensionsTable(3, icr.Increment) = 19
        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 40
        dblDimensionsTable(3, icr.Increment) = 55

        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 22
        dblDimensionsTable(3, icr.Increment) = 33
        dblDimensionsTable(3, icr.Increment) = 40
        dblDimensionsTable(3, icr.Increment) = 58

        dblDimensionsTable(3, icr.Increment) = 18
        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 22
        dblDimensionsTable(3, icr.Increment) = 33
        dblDimensionsTable(3, icr.Increment) = 42
        dblDimensionsTable(3, icr.Increment) = 62

        dblDimensionsTable(3, icr.Increment) = 20
        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 35
        dblDimensionsTable(3, icr.Increment) = 45
        dblDimensionsTable(3, icr.Increment) = 65

        dblDimensionsTable(3, icr.Increment) = 20
        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 25
        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 48
        dblDimensionsTable(3, icr.Increment) = 68

        dblDimensionsTable(3, icr.Increment) = 22
        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 42
        dblDimensionsTable(3, icr.Increment) = 52
        dblDimensionsTable(3, icr.Increment) = 72

        dblDimensionsTable(3, icr.Increment) = 22
        dblDimensionsTable(3, icr.Increment) = 33
        dblDimensionsTable(3, icr.Increment) = 31
        dblDimensionsTable(3, icr.Increment) = 46
        dblDimensionsTable(3, icr.Increment) = 52
        dblDimensionsTable(3, icr.Increment) = 75

        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 33
        dblDimensionsTable(3, icr.Increment) = 31
        dblDimensionsTable(3, icr.Increment) = 46
        dblDimensionsTable(3, icr.Increment) = 55
        dblDimensionsTable(3, icr.Increment) = 78

        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 34
        dblDimensionsTable(3, icr.Increment) = 51
        dblDimensionsTable(3, icr.Increment) = 58
        dblDimensionsTable(3, icr.Increment) = 80

        dblDimensionsTable(3, icr.Increment) = 24
        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 37
        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 65
        ' 88 is value 233 and ends the groups of six: 220 × 460 × 88.
        dblDimensionsTable(3, icr.Increment) = 88

        ' Bore 240, values 234 to 238. The third and fourth widths, 37 and 56, are the two columns
        ' of 240 × 360.
        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 37
        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 72

        dblDimensionsTable(3, icr.Increment) = 28
        dblDimensionsTable(3, icr.Increment) = 46
        dblDimensionsTable(3, icr.Increment) = 44
        dblDimensionsTable(3, icr.Increment) = 65
        dblDimensionsTable(3, icr.Increment) = 80

        dblDimensionsTable(3, icr.Increment) = 33
        dblDimensionsTable(3, icr.Increment) = 46
        dblDimensionsTable(3, icr.Increment) = 44
        dblDimensionsTable(3, icr.Increment) = 65
        dblDimensionsTable(3, icr.Increment) = 80

        ' Bore 300, values 249 to 252: 380 × 38, 420 × 56, 460 × 50 and 460 × 74.
        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 50
        dblDimensionsTable(3, icr.Increment) = 74

        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 50
        dblDimensionsTable(3, icr.Increment) = 74

        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 57
        dblDimensionsTable(3, icr.Increment) = 82

        dblDimensionsTable(3, icr.Increment) = 38
        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 57
        dblDimensionsTable(3, icr.Increment) = 82

        dblDimensionsTable(3, icr.Increment) = 46
        dblDimensionsTable(3, icr.Increment) = 65
        dblDimensionsTable(3, icr.Increment) = 57
        dblDimensionsTable(3, icr.Increment) = 82

        ' Bore 400, values 269 to 271: 500 × 46, 540 × 65 and 600 × 90.
        dblDimensionsTable(3, icr.Increment) = 46
        dblDimensionsTable(3, icr.Increment) = 65
        dblDimensionsTable(3, icr.Increment) = 90

        dblDimensionsTable(3, icr.Increment) = 46
        dblDimensionsTable(3, icr.Increment) = 65
        dblDimensionsTable(3, icr.Increment) = 90

        dblDimensionsTable(3, icr.Increment) = 46
        dblDimensionsTable(3, icr.Increment) = 74
        dblDimensionsTable(3, icr.Increment) = 94

        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 74
        dblDimensionsTable(3, icr.Increment) = 100

        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 78
        dblDimensionsTable(3, icr.Increment) = 100

        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 78
        dblDimensionsTable(3, icr.Increment) = 100

        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 82
        dblDimensionsTable(3, icr.Increment) = 112

        ' Bore 560, values 290 to 292, widths 56, 85 and 112.
        dblDimensionsTable(3, icr.Increment) = 56
        dblDimensionsTable(3, icr.Increment) = 85
        dblDimensionsTable(3, icr.Increment) = 112

        ' Bore 600 has two widths, pairing with outside diameters 730 and 800.
        dblDimensionsTable(3, icr.Increment) = 60
        ' 90 is value 294, giving 600 × 800 × 90.
        dblDimensionsTable(3, icr.Increment) = 90

        ' Bore 630, values 295 to 297: 780 × 69, 850 × 100 and 920 × 128.
        dblDimensionsTable(3, icr.Increment) = 69
        dblDimensionsTable(3, icr.Increment) = 100
        dblDimensionsTable(3, icr.Increment) = 128

        dblDimensionsTable(3, icr.Increment) = 69
        dblDimensionsTable(3, icr.Increment) = 103
        dblDimensionsTable(3, icr.Increment) = 136

        dblDimensionsTable(3, icr.Increment) = 74
        dblDimensionsTable(3, icr.Increment) = 106
        dblDimensionsTable(3, icr.Increment) = 140

        ' Bore 750, values 304 and 305: 920 × 78 and 1000 × 112.
        dblDimensionsTable(3, icr.Increment) = 78
        dblDimensionsTable(3, icr.Increment) = 112

        ' Each single value from here is the only column of its bore: 800, 850, 900, 1000 and then
        ' 1060. Together they pair with the five outside diameters 980 through 1280 in row 2.
        dblDimensionsTable(3, icr.Increment) = 82

        ' Value 307, giving 850 × 1030 × 82.
        dblDimensionsTable(3, icr.Increment) = 82

        ' Value 308, giving 900 × 1090 × 85.
        dblDimensionsTable(3, icr.Increment) = 85

        ' Value 309, giving 1000 × 1220 × 100.
        dblDimensionsTable(3, icr.Increment) = 100

        ' Value 310 is the last write, giving 1060 × 1280 × 100, so all three rows end on the same
        ' column.
        dblDimensionsTable(3, icr.Increment) = 100

        ' Only the local counter is released here; the values already written stay in
        ' dblDimensionsTable.
        icr = Nothing
    End Sub

End Module
