Partial Module BallBearings
    ''' <summary>
    ''' Rebuilds the shared dimension table for this bearing series. Rows 1 to 8 are typed in, one
    ''' list per row, and row 9 is computed from row 3. Column k of every row describes the same
    ''' bearing, so the eight lists must keep the same length (62 values each) and the same bearing
    ''' order. Adding, removing or swapping a value in one list without doing the same in all the
    ''' others shifts every later bearing onto another bearing's sizes, and nothing here detects it.
    ''' </summary>
    Public Sub SetBADimensions()

        ' A single counter walks the columns for all eight typed-in lists. It holds only a
        ' position, never table data.
        Dim clsIndex As ICIncrement

        ' A fresh counter is made on every call, so no column position carries over from an
        ' earlier call. Inside the call this one object serves all eight typed-in lists, so it is
        ' the explicit resets to 0, not the New, that line each later list up with row 1.
        clsIndex = New ICIncrement
        ' The counter starts from 0 here and is set back to 0 before each later list. That shared
        ' start is what keeps all eight lists aligned column for column.
        clsIndex.Index = 0
        ' ReDim without Preserve builds a new 10 by 63 array of zeros, so whatever the table held
        ' before, from an earlier call or from another series, is thrown away. Code that kept a
        ' reference to the old array still sees the old values, not these. Row 0 is never written
        ' here and stays 0. The upper bound 62 must agree with the length of every list below and
        ' with the limit of the loop that fills row 9. Change all of them together.
        ReDim Dimensions.dblDimensionsTable(9, 62)

        'A
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 10
        ' Most row-1 values appear twice, on neighbouring columns, one column per bearing. The
        ' first column (10, on the line above) is single.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 12
        ' Column 3. Read down the table, this column holds 12 in row 1, 37 in row 2, 12 in row 3,
        ' 21.7 in row 4, 28.3 in row 5, 1.0 in row 6, 0.6 in row 7 and 16 in row 8. The loop at
        ' the end gives row 9 the value 12 * 0.65 = 7.8. Checking one known column across all rows
        ' like this is the quickest way to confirm the lists still line up after an edit.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 12
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 15
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 15
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 17
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 17
        ' Column 8, the first of the two 20s. Up to column 53 the equal pairs run on an even
        ' column followed by the next odd one: 2 and 3, 4 and 5, 6 and 7, and so on. This column
        ' holds 47 in row 2 and 14 in row 3, which makes 14 * 0.65 = 9.1 in row 9.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 20
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 20
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 25
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 25
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 30
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 30
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 35
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 35
        ' Column 16, the first of the two 40s. To find a bearing in another list, count its column
        ' here, with the first row-1 entry as column 1. Then take the entry at the same count in
        ' that list. The lists carry no key, only position.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 40
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 40
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 45
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 45
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 50
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 50
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 55
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 55
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 60
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 60
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 65
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 65
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 70
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 70
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 75
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 75
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 80
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 80
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 85
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 85
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 90
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 90
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 95
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 95
        ' Column 40, the first 100. Row 3 holds 34 at this position, so row 9 gets 34 * 0.65 =
        ' 22.1 here.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 100
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 100
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 105
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 105
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 110
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 110
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 120
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 120
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 130
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 130
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 140
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 140
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 150
        ' Column 53, the second 150. This is the last pair that starts on an even column. The
        ' single value written next shifts every later pair by one column.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 150
        ' This column holds the only bearing with a row-1 value of 160. The other single values
        ' are 10 at the start and 220 and 240 at the end. Each of these still takes exactly one
        ' position in every other list.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 160
        ' Column 55. Because 160 took column 54 alone, the pairs from here on start on odd
        ' columns: 55 and 56 hold 170, 57 and 58 hold 180, 59 and 60 hold 190. Removing the single
        ' 160, or adding another single value earlier, would move each of these pairs by one
        ' column. Every later entry of the other seven lists would have to move with them.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 170
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 170
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 180
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 180
        ' Column 59, the first 190. Its entries include 55 in row 3 and 4.0 in row 6. Its pair
        ' partner in column 60 has 78 in row 3 and 5.0 in row 6.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 190
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 190
        ' Column 61. The singles 220 and 240 each have exactly one partner in every list. For
        ' example, they have 400 and 440 in row 2, 65 and 72 in row 3, and 164 and 180 in row 8.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 220
        ' Column 62, the last column the ReDim allows. One extra entry in any list would index
        ' column 63, which lies outside the array. That assignment would throw an
        ' IndexOutOfRangeException and leave the table only partly filled.
        Dimensions.dblDimensionsTable(1, clsIndex.Increment) = 240

        'D
        clsIndex.Index = 0
        ' The reset just above puts the counter back to where row 1 started, so the k-th value of
        ' this list lands in the same column as the k-th value of row 1. Without it this list
        ' would carry on from the column where row 1 ended. Within each pair of equal row-1
        ' values, the second column has the larger value here: 12 gives 32 then 37, 150 gives 270
        ' then 320. A new pair added to row 1 needs its two values here in that same order, with
        ' matching positions in every later row.
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 30
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 32
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 37
        ' Column 4. The row is not in ascending order: the 37 in column 3 is followed by 35 here,
        ' because each pair's larger value comes before the next pair's smaller one. A binary
        ' search over this row would not be valid.
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 35
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 42
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 40
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 47
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 47
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 52
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 52
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 62
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 62
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 72
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 72
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 80
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 80
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 90
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 85
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 100
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 90
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 110
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 100
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 120
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 110
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 130
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 120
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 140
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 125
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 150
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 130
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 160
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 140
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 170
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 150
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 180
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 160
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 190
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 170
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 200
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 180
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 215
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 190
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 225
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 200
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 240
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 215
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 260
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 230
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 280
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 250
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 300
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 270
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 320
        ' Column 54, the single 160, takes 290. That falls between the 150 pair's 270 and 320 and
        ' the 170 pair's 310 and 360. Its other entries are 48, 211, 241, 3.0, 1.1 and 118 in rows
        ' 3 to 8, and row 9 gets 48 * 0.65 = 31.2.
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 290
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 310
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 360
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 320
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 380
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 340
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 400
        ' Column 61 repeats the 400 of column 60, yet the two belong to different bearings: the
        ' second 190 and the single 220. Columns 7 and 8 (both 47) and columns 15 and 16 (both 80)
        ' are the same kind of case. So a row-2 value alone does not pick out one column.
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 400
        Dimensions.dblDimensionsTable(2, clsIndex.Increment) = 440

        'B and C
        clsIndex.Index = 0
        ' One list serves both names in the label 'B and C'. Row 9 is computed from this row, so
        ' any change here also changes row 9. As in row 2, the two bearings with a row-1 value of
        ' 12 take 10 then 12, in the same column order.
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 9
        ' Column 2. Its 10 becomes 6.5 in row 9, and the 12 on the next line becomes 7.8. Code
        ' that later changes row 3 of the table at run time does not update row 9. Only the loop
        ' at the end of this Sub derives it.
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 10
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 12
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 11
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 13
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 12
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 14
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 14
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 15
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 15
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 17
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 16
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 19
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 17
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 21
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 18
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 23
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 19
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 25
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 20
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 27
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 21
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 29
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 22
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 31
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 23
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 33
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 24
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 35
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 25
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 37
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 26
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 39
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 28
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 41
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 30
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 43
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 32
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 45
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 34
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 47
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 36
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 49
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 38
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 50
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 40
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 55
        ' Column 48 repeats the 40 of column 46. Column 46 belongs to the first 120 and this one
        ' to the first 130. Both become 40 * 0.65 = 26 in row 9.
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 40
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 58
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 42
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 62
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 45
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 65
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 48
        ' Column 55, the first 170, holds 52, the same as column 57, the first 180. Both become
        ' 33.8 in row 9. From here on the pairs in this row follow the odd-then-even layout of row
        ' 1.
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 52
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 72
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 52
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 75
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 55
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 78
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 65
        ' If this list were one entry short, column 62 would keep the 0 from the ReDim without any
        ' error. The loop would then carry the gap into row 9 as 0 * 0.65 = 0. A missing entry in
        ' any other list leaves a 0 in the same way, only without the knock-on effect on row 9.
        Dimensions.dblDimensionsTable(3, clsIndex.Increment) = 72

        'E
        clsIndex.Index = 0
        ' Values with a fraction, such as 18.2, are stored as the nearest Double, so they may not
        ' compare exactly equal to a value typed elsewhere.
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 18.2
        ' Column 2. Row 4 mixes fractional values with whole ones, such as 80 and 100 further
        ' down. The whole ones are Integer literals widened to Double on assignment, and that
        ' widening is exact.
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 20.2
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 21.7
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 22.7
        ' Columns 5 and 6 both hold 25.9, for the second 15 and the first 17. Both come from the
        ' same literal and so store the same Double, which means these two entries do compare
        ' exactly equal.
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 25.9
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 25.9
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 28.6
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 30.7
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 32.9
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 35.7
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 39.4
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 42.3
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 46.2
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 49.3
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 52.4
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 55.9
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 59.4
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 60.5
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 66.3
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 65.5
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 73.5
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 72.4
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 80
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 79.3
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 87
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 86.3
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 93.8
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 91.3
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 100
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 96.5
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 108
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 103
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 114
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 110
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 121
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 117
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 128
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 124
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 135
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 131
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 144
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 138
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 151
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 145
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 160
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 157
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 175
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 169
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 189
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 184
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 203
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 199
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 218
        ' Column 54, the single 160, holds 211. That is less than the 218 in column 53 just before
        ' it, so the row drops around a single value as it does between pairs.
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 211
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 224
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 246
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 236
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 260
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 251
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 275
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 294
        ' The last row-4 entry. Counting from 18.2 as column 1, this line must be the 62nd, and
        ' the same count holds for every list.
        Dimensions.dblDimensionsTable(4, clsIndex.Increment) = 322

        'G1
        clsIndex.Index = 0
        ' Same column order as row 1. The k-th value here belongs to the bearing whose row-1 value
        ' sits in column k.
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 23.1
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 25.1
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 28.3
        ' Column 4 holds 28, less than the 28.3 in column 3. As in rows 2 and 4, the order runs
        ' pair by pair, not in ascending order across the row.
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 28
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 32.9
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 31.9
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 36.5
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 37.2
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 41
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 42.2
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 48.9
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 50.8
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 57.3
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 59
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 64.2
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 66.3
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 72.4
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 70.9
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 80.7
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 75.9
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 89.7
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 84.1
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 97.6
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 92.5
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 106
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 101
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 114
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 106
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 123
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 111
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 130
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 119
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 139
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 128
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 147
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 136
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 155
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 144
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 163
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 152
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 176
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 160
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 183
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 169
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 195
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 180
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 210
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 193
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 227
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 208
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 243
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 223
        ' Column 53 holds 258, and column 55, two lines down, holds 258 as well. They belong to
        ' the second 150 and the first 170, with the single 160's 241 between them.
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 258
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 241
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 258
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 292
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 266
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 308
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 282
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 323
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 328
        ' Column 62, the single 240. Column 61 holds 328, only 5 more than the 323 of column 60,
        ' yet those two columns belong to different row-1 values, 220 and 190.
        Dimensions.dblDimensionsTable(5, clsIndex.Increment) = 361

        'S
        clsIndex.Index = 0
        ' Rows 6 and 7 write some values as 1.0 or 2.0 and others as 1 or 2. Both spellings store
        ' the same Double, so the mix has no effect on the table.
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 0.6
        ' Column 2. Rows 6 and 7 repeat few distinct values, so an entry shifted by one column
        ' would not stand out by eye as it would in rows 2 to 5. Counting the entries is the
        ' reliable check here.
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 2.1
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 3.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        ' Column 60, the second 190, holds 5.0. It is the largest entry in row 6 and the only one
        ' above 4.0.
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 5.0
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0
        ' Column 62. The row ends on 4.0 for both single values, 220 and 240.
        Dimensions.dblDimensionsTable(6, clsIndex.Increment) = 4.0

        'r
        clsIndex.Index = 0
        ' The reset above keeps this list aligned with row 1 like the others. Each value stays
        ' tied to its column's bearing, so a correction here must not change the number of
        ' entries.
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.3
        ' Column 2 holds 0.3, as does column 1. The only other 0.3 in this row is column 4, the
        ' first 15.
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.3
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.3
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        ' Column 15, the second 35. It is the first entry in this row above 0.6.
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 0.6
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.0
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.1
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5
        ' Column 58 holds 2.0, the largest value in row 7. The only other 2.0 is column 60. These
        ' columns are the second 180 and the second 190.
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 2.0
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 2.0
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5
        ' Column 62 holds 1.5, the same as column 61. These are the entries for the single values
        ' 240 and 220.
        Dimensions.dblDimensionsTable(7, clsIndex.Increment) = 1.5

        'Gn
        clsIndex.Index = 0
        ' Last typed-in list. Like every other list it holds exactly 62 values in row-1 order, and
        ' the loop below relies on that count.
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 13
        ' Column 2 holds 14. Columns 3 and 4 both hold 16, even though they belong to different
        ' pairs: the second 12 and the first 15.
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 14
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 16
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 16
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 19
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 18
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 20
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 21
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 23
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 24
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 27
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 27
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 31
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 31
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 35
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 34
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 39
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 37
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 43
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 39
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 47
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 43
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 51
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 47
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 55
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 50
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 60
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 53
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 64
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 56
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 68
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 59
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 72
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 63
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 76
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 67
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 80
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 72
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 84
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 76
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 90
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 80
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 94
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 84
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 99
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 90
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 107
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 96
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 115
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 103
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 123
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 111
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 131
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 118
        ' Column 55, the first 170, holds 127. That is less than the 131 of column 53, and the
        ' single 160 at column 54 holds 118 between them.
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 127
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 147
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 131
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 156
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 139
        ' Columns 60 and 61 both hold 164, for the second 190 and the single 220. Row 2 shows the
        ' same repeat at these two columns with 400.
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 164
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 164
        ' Column 62, the last typed-in value of the table. The loop below does not read the
        ' counter. It counts from 1 to 62 on its own, so its limit and the length of these lists
        ' must be kept equal by hand.
        Dimensions.dblDimensionsTable(8, clsIndex.Increment) = 180

        ' h
        For lngCount = 1 To 62
            ' Row 9 ('h') is not typed in; it is row 3 scaled by 0.65. Column 1: 9 * 0.65 = 5.85,
            ' column 2: 10 * 0.65 = 6.5, column 62: 72 * 0.65 = 46.8. This loop has to stay after
            ' the row 3 list. Run any earlier, it would read the zeros left by the ReDim and row 9
            ' would be all 0. The loop reads columns 1 to 62 only, so it expects the lists above
            ' to have filled those columns. Column 0 of row 9 is left at 0.
            Dimensions.dblDimensionsTable(9, lngCount) = Dimensions.dblDimensionsTable(3, lngCount) * 0.65
        Next

        ' Only the counter is released. The filled table stays in Dimensions.dblDimensionsTable
        ' for whatever reads it next, until the next ReDim replaces it.
        clsIndex = Nothing

    End Sub

End Module
