Option Strict Off
Option Explicit On

Partial Module BallBearings

    ''' <summary>
    ''' Builds the bearing table from scratch. Each row is one bearing and each column one size,
    ''' filled for rows 1 to 51. Column 1 is the bore, 2 the outside diameter, 3 the width, 4 and 5
    ''' the two shoulder diameters, 6 the corner radius and 7 the further size. Column 8 is derived
    ''' from column 3.
    ''' </summary>
    Public Sub SetBZDimensions()

        ' Supplies the row number for each value below. Its Index is set back to 0 before every
        ' column, so all columns count out the same rows in the same order.
        Dim objIncrement As New ICIncrement

        ' Start column 1 from the same point the later columns restart from, so their first values
        ' share a row.
        objIncrement.Index = 0
        ' The ReDim has no Preserve, so any earlier table is discarded and every cell starts at
        ' zero. The bounds run 0 to 8 and 0 to 51, so row 0 and column 0 are never written and
        ' stay zero. Adding a bearing means raising the 51 here and in the loop below.
        ReDim dblDimensionsTable(8, 51)
        ' Rows are matched across columns only by their order. Each column must give exactly 51
        ' values, and an entry added or dropped in one column shifts every later row of that
        ' column onto a different bearing.
        dblDimensionsTable(1, objIncrement.Increment()) = 17
        ' Row 2 repeats the bore of row 1, so a bore value alone does not pick out one row. Rows 1
        ' and 2 are told apart only by the other columns, for example outside diameter 40 against
        ' 47. A lookup keyed on the bore must test a second column or settle for the first of the
        ' two matches.
        dblDimensionsTable(1, objIncrement.Increment()) = 17
        ' Rows 3 and 4 hold bores 20 and 25 once each, and they are the only unpaired bores before
        ' row 45. Because of them the pairs that follow start on odd rows: bore 30 fills rows 5
        ' and 6, bore 35 fills rows 7 and 8, and so on up to bore 150 in rows 43 and 44.
        dblDimensionsTable(1, objIncrement.Increment()) = 20
        dblDimensionsTable(1, objIncrement.Increment()) = 25
        dblDimensionsTable(1, objIncrement.Increment()) = 30
        dblDimensionsTable(1, objIncrement.Increment()) = 30
        ' Column 1 never decreases from one row to the next. A scan in row order that looks for a
        ' given bore can therefore stop at the first row whose bore is larger than the one sought.
        dblDimensionsTable(1, objIncrement.Increment()) = 35
        dblDimensionsTable(1, objIncrement.Increment()) = 35
        dblDimensionsTable(1, objIncrement.Increment()) = 40
        dblDimensionsTable(1, objIncrement.Increment()) = 40
        dblDimensionsTable(1, objIncrement.Increment()) = 45
        dblDimensionsTable(1, objIncrement.Increment()) = 45
        dblDimensionsTable(1, objIncrement.Increment()) = 50
        dblDimensionsTable(1, objIncrement.Increment()) = 50
        dblDimensionsTable(1, objIncrement.Increment()) = 55
        dblDimensionsTable(1, objIncrement.Increment()) = 55
        dblDimensionsTable(1, objIncrement.Increment()) = 60
        dblDimensionsTable(1, objIncrement.Increment()) = 60
        dblDimensionsTable(1, objIncrement.Increment()) = 65
        dblDimensionsTable(1, objIncrement.Increment()) = 65
        dblDimensionsTable(1, objIncrement.Increment()) = 70
        dblDimensionsTable(1, objIncrement.Increment()) = 70
        dblDimensionsTable(1, objIncrement.Increment()) = 75
        dblDimensionsTable(1, objIncrement.Increment()) = 75
        dblDimensionsTable(1, objIncrement.Increment()) = 80
        dblDimensionsTable(1, objIncrement.Increment()) = 80
        dblDimensionsTable(1, objIncrement.Increment()) = 85
        dblDimensionsTable(1, objIncrement.Increment()) = 85
        dblDimensionsTable(1, objIncrement.Increment()) = 90
        dblDimensionsTable(1, objIncrement.Increment()) = 90
        dblDimensionsTable(1, objIncrement.Increment()) = 95
        dblDimensionsTable(1, objIncrement.Increment()) = 95
        ' Rows 33 and 34 hold bore 100. Up to here the pairs rise by 5, and from bore 110 in row
        ' 35 they rise by 10. After row 44 the bores step irregularly through 160 to 220, so no
        ' single formula turns a bore into a row number.
        dblDimensionsTable(1, objIncrement.Increment()) = 100
        dblDimensionsTable(1, objIncrement.Increment()) = 100
        dblDimensionsTable(1, objIncrement.Increment()) = 110
        dblDimensionsTable(1, objIncrement.Increment()) = 110
        dblDimensionsTable(1, objIncrement.Increment()) = 120
        dblDimensionsTable(1, objIncrement.Increment()) = 120
        dblDimensionsTable(1, objIncrement.Increment()) = 130
        dblDimensionsTable(1, objIncrement.Increment()) = 130
        dblDimensionsTable(1, objIncrement.Increment()) = 140
        dblDimensionsTable(1, objIncrement.Increment()) = 140
        dblDimensionsTable(1, objIncrement.Increment()) = 150
        ' Row 44 closes the paired run. Rows 5 to 44 make 20 pairs, and together with rows 1 to 4
        ' they account for the first 44 of the 51 rows.
        dblDimensionsTable(1, objIncrement.Increment()) = 150
        ' From here on the bores no longer come in pairs. 160, 200 and 220 appear once and 170 and
        ' 180 twice, so a row cannot be worked out from the bore by counting pairs.
        dblDimensionsTable(1, objIncrement.Increment()) = 160
        ' Rows 46 and 47 both carry bore 170. As with the pairs above, they differ in columns 2 to
        ' 7, for example outside diameters 310 and 360.
        dblDimensionsTable(1, objIncrement.Increment()) = 170
        dblDimensionsTable(1, objIncrement.Increment()) = 170
        dblDimensionsTable(1, objIncrement.Increment()) = 180
        dblDimensionsTable(1, objIncrement.Increment()) = 180
        dblDimensionsTable(1, objIncrement.Increment()) = 200
        ' This is the 51st entry of column 1. A column with more entries would need a row beyond
        ' the 51 the ReDim creates. A column with fewer entries leaves its last rows at the zero
        ' the ReDim gave them.
        dblDimensionsTable(1, objIncrement.Increment()) = 220
        ' Restart the counter so that the first outside diameter lands in the same row as the
        ' first bore. Without this reset the column would continue past row 51.
        objIncrement.Index = 0
        ' Outside diameters alternate, smaller then larger, within each bore pair (40 then 47 for
        ' bore 17). The column is therefore not sorted, and a search over it must not assume
        ' ascending order.
        dblDimensionsTable(2, objIncrement.Increment()) = 40
        dblDimensionsTable(2, objIncrement.Increment()) = 47
        ' Rows 3 and 4 both have outside diameter 52, although their bores are 20 and 25, so the
        ' outside diameter does not identify a row either. The same happens across two different
        ' bores for rows 6 and 7, at 72, and for rows 8 and 9, at 80.
        dblDimensionsTable(2, objIncrement.Increment()) = 52
        dblDimensionsTable(2, objIncrement.Increment()) = 52
        dblDimensionsTable(2, objIncrement.Increment()) = 62
        dblDimensionsTable(2, objIncrement.Increment()) = 72
        dblDimensionsTable(2, objIncrement.Increment()) = 72
        dblDimensionsTable(2, objIncrement.Increment()) = 80
        dblDimensionsTable(2, objIncrement.Increment()) = 80
        dblDimensionsTable(2, objIncrement.Increment()) = 90
        ' Row 11 (85) is below row 10 (90). From here to row 44, the first row of each bore pair
        ' has a smaller outside diameter than the second row of the pair before it.
        dblDimensionsTable(2, objIncrement.Increment()) = 85
        dblDimensionsTable(2, objIncrement.Increment()) = 100
        dblDimensionsTable(2, objIncrement.Increment()) = 90
        dblDimensionsTable(2, objIncrement.Increment()) = 110
        dblDimensionsTable(2, objIncrement.Increment()) = 100
        dblDimensionsTable(2, objIncrement.Increment()) = 120
        dblDimensionsTable(2, objIncrement.Increment()) = 110
        dblDimensionsTable(2, objIncrement.Increment()) = 130
        dblDimensionsTable(2, objIncrement.Increment()) = 120
        dblDimensionsTable(2, objIncrement.Increment()) = 140
        dblDimensionsTable(2, objIncrement.Increment()) = 125
        dblDimensionsTable(2, objIncrement.Increment()) = 150
        dblDimensionsTable(2, objIncrement.Increment()) = 130
        dblDimensionsTable(2, objIncrement.Increment()) = 160
        dblDimensionsTable(2, objIncrement.Increment()) = 140
        dblDimensionsTable(2, objIncrement.Increment()) = 170
        dblDimensionsTable(2, objIncrement.Increment()) = 150
        dblDimensionsTable(2, objIncrement.Increment()) = 180
        dblDimensionsTable(2, objIncrement.Increment()) = 160
        dblDimensionsTable(2, objIncrement.Increment()) = 190
        dblDimensionsTable(2, objIncrement.Increment()) = 170
        dblDimensionsTable(2, objIncrement.Increment()) = 200
        dblDimensionsTable(2, objIncrement.Increment()) = 180
        dblDimensionsTable(2, objIncrement.Increment()) = 215
        dblDimensionsTable(2, objIncrement.Increment()) = 200
        dblDimensionsTable(2, objIncrement.Increment()) = 240
        dblDimensionsTable(2, objIncrement.Increment()) = 215
        dblDimensionsTable(2, objIncrement.Increment()) = 260
        dblDimensionsTable(2, objIncrement.Increment()) = 230
        dblDimensionsTable(2, objIncrement.Increment()) = 280
        dblDimensionsTable(2, objIncrement.Increment()) = 250
        dblDimensionsTable(2, objIncrement.Increment()) = 300
        dblDimensionsTable(2, objIncrement.Increment()) = 270
        dblDimensionsTable(2, objIncrement.Increment()) = 320
        dblDimensionsTable(2, objIncrement.Increment()) = 290
        ' Row 46 (310) follows row 45 (290), and row 47 (360) shares bore 170 with row 46. Rows 48
        ' and 49 then give 320 and 380 for bore 180, so smaller and larger sizes still interleave
        ' at the end of the column.
        dblDimensionsTable(2, objIncrement.Increment()) = 310
        dblDimensionsTable(2, objIncrement.Increment()) = 360
        dblDimensionsTable(2, objIncrement.Increment()) = 320
        dblDimensionsTable(2, objIncrement.Increment()) = 380
        dblDimensionsTable(2, objIncrement.Increment()) = 360
        ' Row 51 holds 400, the largest outside diameter. It is the 51st entry, which keeps this
        ' column the same length as column 1.
        dblDimensionsTable(2, objIncrement.Increment()) = 400
        ' Restart the counter for the widths. Column 8 is computed from these values row by row.
        objIncrement.Index = 0
        ' Row 1's width is 12. Widths follow the same pairing as the bores: from row 5 to row 44,
        ' the second row of each bore pair is wider than the first. For example, bore 30 gives 16
        ' in row 5 and 19 in row 6.
        dblDimensionsTable(3, objIncrement.Increment()) = 12
        dblDimensionsTable(3, objIncrement.Increment()) = 14
        ' Rows 3 and 4 share width 15, so the loop at the end gives both the same column 8 value,
        ' 15 × 0.6 = 9.
        dblDimensionsTable(3, objIncrement.Increment()) = 15
        dblDimensionsTable(3, objIncrement.Increment()) = 15
        dblDimensionsTable(3, objIncrement.Increment()) = 16
        dblDimensionsTable(3, objIncrement.Increment()) = 19
        dblDimensionsTable(3, objIncrement.Increment()) = 17
        dblDimensionsTable(3, objIncrement.Increment()) = 21
        dblDimensionsTable(3, objIncrement.Increment()) = 18
        dblDimensionsTable(3, objIncrement.Increment()) = 23
        dblDimensionsTable(3, objIncrement.Increment()) = 19
        dblDimensionsTable(3, objIncrement.Increment()) = 25
        dblDimensionsTable(3, objIncrement.Increment()) = 20
        dblDimensionsTable(3, objIncrement.Increment()) = 27
        dblDimensionsTable(3, objIncrement.Increment()) = 21
        dblDimensionsTable(3, objIncrement.Increment()) = 29
        dblDimensionsTable(3, objIncrement.Increment()) = 22
        dblDimensionsTable(3, objIncrement.Increment()) = 31
        dblDimensionsTable(3, objIncrement.Increment()) = 23
        dblDimensionsTable(3, objIncrement.Increment()) = 33
        dblDimensionsTable(3, objIncrement.Increment()) = 24
        dblDimensionsTable(3, objIncrement.Increment()) = 35
        dblDimensionsTable(3, objIncrement.Increment()) = 25
        dblDimensionsTable(3, objIncrement.Increment()) = 37
        dblDimensionsTable(3, objIncrement.Increment()) = 26
        dblDimensionsTable(3, objIncrement.Increment()) = 39
        dblDimensionsTable(3, objIncrement.Increment()) = 28
        dblDimensionsTable(3, objIncrement.Increment()) = 41
        dblDimensionsTable(3, objIncrement.Increment()) = 30
        dblDimensionsTable(3, objIncrement.Increment()) = 43
        dblDimensionsTable(3, objIncrement.Increment()) = 32
        dblDimensionsTable(3, objIncrement.Increment()) = 45
        dblDimensionsTable(3, objIncrement.Increment()) = 34
        dblDimensionsTable(3, objIncrement.Increment()) = 47
        dblDimensionsTable(3, objIncrement.Increment()) = 38
        dblDimensionsTable(3, objIncrement.Increment()) = 50
        dblDimensionsTable(3, objIncrement.Increment()) = 40
        dblDimensionsTable(3, objIncrement.Increment()) = 55
        ' Row 39 repeats the width 40 of row 37, although their bores are 130 and 120, so the
        ' width does not grow strictly with the bore.
        dblDimensionsTable(3, objIncrement.Increment()) = 40
        dblDimensionsTable(3, objIncrement.Increment()) = 58
        dblDimensionsTable(3, objIncrement.Increment()) = 42
        dblDimensionsTable(3, objIncrement.Increment()) = 62
        dblDimensionsTable(3, objIncrement.Increment()) = 45
        dblDimensionsTable(3, objIncrement.Increment()) = 65
        dblDimensionsTable(3, objIncrement.Increment()) = 48
        dblDimensionsTable(3, objIncrement.Increment()) = 52
        dblDimensionsTable(3, objIncrement.Increment()) = 72
        dblDimensionsTable(3, objIncrement.Increment()) = 52
        ' Row 49's width of 75 is the largest in the column, and the loop turns it into 75 × 0.6 =
        ' 45 in column 8.
        dblDimensionsTable(3, objIncrement.Increment()) = 75
        dblDimensionsTable(3, objIncrement.Increment()) = 58
        ' Row 51's width of 65 is the last one the loop reads. It gives 39 in column 8, the same
        ' as row 44, whose width is also 65.
        dblDimensionsTable(3, objIncrement.Increment()) = 65
        ' Restart the counter for the first shoulder diameter. The # suffix marks the decimal
        ' literals as Double, the type the table holds.
        objIncrement.Index = 0
        ' In every row, the value here lies above the bore and below column 5, and column 5 in
        ' turn lies below the outside diameter. For row 1 the order is 17, 25.7, 32.5, 40, and for
        ' row 51 it is 220, 288, 332, 400.
        dblDimensionsTable(4, objIncrement.Increment()) = 25.7#
        dblDimensionsTable(4, objIncrement.Increment()) = 27.7#
        dblDimensionsTable(4, objIncrement.Increment()) = 31.2#
        ' A whole-number literal with no suffix, such as 35, is an Integer. It widens to Double on
        ' assignment and is stored as 35.0 beside the # literals, with no loss.
        dblDimensionsTable(4, objIncrement.Increment()) = 35
        dblDimensionsTable(4, objIncrement.Increment()) = 41.2#
        dblDimensionsTable(4, objIncrement.Increment()) = 45.8#
        dblDimensionsTable(4, objIncrement.Increment()) = 47.9#
        dblDimensionsTable(4, objIncrement.Increment()) = 50.7#
        dblDimensionsTable(4, objIncrement.Increment()) = 54
        dblDimensionsTable(4, objIncrement.Increment()) = 57.5#
        dblDimensionsTable(4, objIncrement.Increment()) = 58.5#
        dblDimensionsTable(4, objIncrement.Increment()) = 63.8#
        ' Row 13 (63.5) is smaller than row 12 (63.8), so this column is not sorted either. It
        ' interleaves within bore pairs in much the same way as column 2.
        dblDimensionsTable(4, objIncrement.Increment()) = 63.5#
        dblDimensionsTable(4, objIncrement.Increment()) = 70
        dblDimensionsTable(4, objIncrement.Increment()) = 70.3#
        dblDimensionsTable(4, objIncrement.Increment()) = 77.2#
        dblDimensionsTable(4, objIncrement.Increment()) = 77
        dblDimensionsTable(4, objIncrement.Increment()) = 84
        dblDimensionsTable(4, objIncrement.Increment()) = 84.5#
        dblDimensionsTable(4, objIncrement.Increment()) = 90
        dblDimensionsTable(4, objIncrement.Increment()) = 89
        dblDimensionsTable(4, objIncrement.Increment()) = 97.3#
        dblDimensionsTable(4, objIncrement.Increment()) = 93.8#
        dblDimensionsTable(4, objIncrement.Increment()) = 104
        dblDimensionsTable(4, objIncrement.Increment()) = 100
        dblDimensionsTable(4, objIncrement.Increment()) = 110
        dblDimensionsTable(4, objIncrement.Increment()) = 108
        dblDimensionsTable(4, objIncrement.Increment()) = 117
        dblDimensionsTable(4, objIncrement.Increment()) = 114
        dblDimensionsTable(4, objIncrement.Increment()) = 124
        dblDimensionsTable(4, objIncrement.Increment()) = 120
        dblDimensionsTable(4, objIncrement.Increment()) = 130
        dblDimensionsTable(4, objIncrement.Increment()) = 127
        dblDimensionsTable(4, objIncrement.Increment()) = 139
        ' Row 35 (141), the first row of bore 110, lies above row 34 (139). Neighbouring pairs
        ' such as rows 32 and 33 (130, 127) go the other way, so no order can be assumed between
        ' adjacent rows.
        dblDimensionsTable(4, objIncrement.Increment()) = 141
        dblDimensionsTable(4, objIncrement.Increment()) = 154
        dblDimensionsTable(4, objIncrement.Increment()) = 152
        dblDimensionsTable(4, objIncrement.Increment()) = 169
        dblDimensionsTable(4, objIncrement.Increment()) = 165
        dblDimensionsTable(4, objIncrement.Increment()) = 182
        dblDimensionsTable(4, objIncrement.Increment()) = 179
        dblDimensionsTable(4, objIncrement.Increment()) = 196
        dblDimensionsTable(4, objIncrement.Increment()) = 194
        dblDimensionsTable(4, objIncrement.Increment()) = 211
        dblDimensionsTable(4, objIncrement.Increment()) = 207
        dblDimensionsTable(4, objIncrement.Increment()) = 222
        dblDimensionsTable(4, objIncrement.Increment()) = 237
        dblDimensionsTable(4, objIncrement.Increment()) = 231
        dblDimensionsTable(4, objIncrement.Increment()) = 251
        dblDimensionsTable(4, objIncrement.Increment()) = 259
        ' Row 51's 288 is the largest value in the column. It is the 51st entry, which keeps this
        ' column aligned row for row with columns 1 to 3.
        dblDimensionsTable(4, objIncrement.Increment()) = 288
        ' Restart the counter for the second shoulder diameter. In every row it is larger than the
        ' first shoulder diameter; for row 1 these are 25.7 and 32.5.
        objIncrement.Index = 0
        dblDimensionsTable(5, objIncrement.Increment()) = 32.5#
        dblDimensionsTable(5, objIncrement.Increment()) = 36.3#
        ' Row 3's 40.8 belongs to bore 20. Rows 3 and 4 share outside diameter 52 but differ here,
        ' at 40.8 and 43, so this column separates them.
        dblDimensionsTable(5, objIncrement.Increment()) = 40.8#
        dblDimensionsTable(5, objIncrement.Increment()) = 43
        dblDimensionsTable(5, objIncrement.Increment()) = 50.8#
        dblDimensionsTable(5, objIncrement.Increment()) = 58.2#
        dblDimensionsTable(5, objIncrement.Increment()) = 59
        dblDimensionsTable(5, objIncrement.Increment()) = 64.3#
        dblDimensionsTable(5, objIncrement.Increment()) = 66
        dblDimensionsTable(5, objIncrement.Increment()) = 72.5#
        ' Row 11 (72) is below row 10 (72.5), so, like column 4, this column is not in ascending
        ' order.
        dblDimensionsTable(5, objIncrement.Increment()) = 72
        dblDimensionsTable(5, objIncrement.Increment()) = 81.2#
        dblDimensionsTable(5, objIncrement.Increment()) = 76.5#
        dblDimensionsTable(5, objIncrement.Increment()) = 90
        dblDimensionsTable(5, objIncrement.Increment()) = 84.7#
        ' Row 16's 97.8 is the last value in this column with a fractional part, and every later
        ' entry is a whole number. Column 4 behaves the same way from row 24 on.
        dblDimensionsTable(5, objIncrement.Increment()) = 97.8#
        dblDimensionsTable(5, objIncrement.Increment()) = 93
        dblDimensionsTable(5, objIncrement.Increment()) = 106
        dblDimensionsTable(5, objIncrement.Increment()) = 101
        dblDimensionsTable(5, objIncrement.Increment()) = 115
        dblDimensionsTable(5, objIncrement.Increment()) = 106
        dblDimensionsTable(5, objIncrement.Increment()) = 123
        dblDimensionsTable(5, objIncrement.Increment()) = 112
        dblDimensionsTable(5, objIncrement.Increment()) = 131
        dblDimensionsTable(5, objIncrement.Increment()) = 120
        dblDimensionsTable(5, objIncrement.Increment()) = 140
        dblDimensionsTable(5, objIncrement.Increment()) = 128
        dblDimensionsTable(5, objIncrement.Increment()) = 148
        dblDimensionsTable(5, objIncrement.Increment()) = 136
        dblDimensionsTable(5, objIncrement.Increment()) = 156
        dblDimensionsTable(5, objIncrement.Increment()) = 145
        dblDimensionsTable(5, objIncrement.Increment()) = 165
        dblDimensionsTable(5, objIncrement.Increment()) = 153
        dblDimensionsTable(5, objIncrement.Increment()) = 176
        dblDimensionsTable(5, objIncrement.Increment()) = 169
        dblDimensionsTable(5, objIncrement.Increment()) = 196
        dblDimensionsTable(5, objIncrement.Increment()) = 183
        dblDimensionsTable(5, objIncrement.Increment()) = 211
        dblDimensionsTable(5, objIncrement.Increment()) = 195
        dblDimensionsTable(5, objIncrement.Increment()) = 228
        dblDimensionsTable(5, objIncrement.Increment()) = 211
        dblDimensionsTable(5, objIncrement.Increment()) = 244
        dblDimensionsTable(5, objIncrement.Increment()) = 226
        dblDimensionsTable(5, objIncrement.Increment()) = 259
        dblDimensionsTable(5, objIncrement.Increment()) = 243
        ' Rows 46 and 47 give 258 and 293 for the two bore 170 rows. Row 46 stays below its
        ' outside diameter of 310 and above its column 4 value of 222, as every row does.
        dblDimensionsTable(5, objIncrement.Increment()) = 258
        dblDimensionsTable(5, objIncrement.Increment()) = 293
        dblDimensionsTable(5, objIncrement.Increment()) = 269
        dblDimensionsTable(5, objIncrement.Increment()) = 309
        dblDimensionsTable(5, objIncrement.Increment()) = 301
        ' Row 51's 332 is the last value. Rows 49 and 50 (309, then 301) show that this column can
        ' fall between neighbouring rows even near the end.
        dblDimensionsTable(5, objIncrement.Increment()) = 332
        ' Restart the counter for the corner radius. Its values run from 0.6 to 4.
        objIncrement.Index = 0
        ' These literals have no # suffix, but a decimal literal without a suffix is already
        ' Double in Visual Basic, so 0.6 is stored the same way as 25.7# above. Row 1 is the only
        ' row with 0.6.
        dblDimensionsTable(6, objIncrement.Increment()) = 0.6
        dblDimensionsTable(6, objIncrement.Increment()) = 1
        ' Row 3 (1.1) is larger than row 4 (1), even though its bore is smaller, so the radius
        ' does not rise with the bore.
        dblDimensionsTable(6, objIncrement.Increment()) = 1.1
        dblDimensionsTable(6, objIncrement.Increment()) = 1
        dblDimensionsTable(6, objIncrement.Increment()) = 1
        dblDimensionsTable(6, objIncrement.Increment()) = 1.1
        dblDimensionsTable(6, objIncrement.Increment()) = 1.1
        dblDimensionsTable(6, objIncrement.Increment()) = 1.5
        dblDimensionsTable(6, objIncrement.Increment()) = 1.1
        dblDimensionsTable(6, objIncrement.Increment()) = 1.5
        dblDimensionsTable(6, objIncrement.Increment()) = 1.1
        dblDimensionsTable(6, objIncrement.Increment()) = 1.5
        dblDimensionsTable(6, objIncrement.Increment()) = 1.1
        ' Row 14 is the first row at 2. The column also uses 2.1, first at row 18, so these two
        ' close values both occur as distinct entries and must not be merged when radii are
        ' compared.
        dblDimensionsTable(6, objIncrement.Increment()) = 2
        dblDimensionsTable(6, objIncrement.Increment()) = 1.5
        dblDimensionsTable(6, objIncrement.Increment()) = 2
        dblDimensionsTable(6, objIncrement.Increment()) = 1.5
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 1.5
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 1.5
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 1.5
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 2
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 2
        ' Row 28 is the first row at 3. Rows 31, 33, 35 and 37 then drop back to 2.1, so the
        ' radius rises and falls between neighbouring rows.
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        dblDimensionsTable(6, objIncrement.Increment()) = 2
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        dblDimensionsTable(6, objIncrement.Increment()) = 2.1
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        ' Row 40 is the first to reach 4, the largest radius, yet rows 41, 43 and 45 still hold 3.
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        dblDimensionsTable(6, objIncrement.Increment()) = 3
        ' From row 46 to row 51 every entry is 4, so these six rows share one corner radius across
        ' bores 170 to 220.
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        dblDimensionsTable(6, objIncrement.Increment()) = 4
        ' Restart the counter for the further size, column 7.
        objIncrement.Index = 0
        ' Row 1's 20 lies between the bore (17) and column 4 (25.7). In every row this column
        ' stays below column 4, but it is not always above the bore: row 13 has 49 against a bore
        ' of 50.
        dblDimensionsTable(7, objIncrement.Increment()) = 20
        dblDimensionsTable(7, objIncrement.Increment()) = 22
        dblDimensionsTable(7, objIncrement.Increment()) = 25
        dblDimensionsTable(7, objIncrement.Increment()) = 27
        dblDimensionsTable(7, objIncrement.Increment()) = 32
        dblDimensionsTable(7, objIncrement.Increment()) = 36
        dblDimensionsTable(7, objIncrement.Increment()) = 37
        dblDimensionsTable(7, objIncrement.Increment()) = 40
        dblDimensionsTable(7, objIncrement.Increment()) = 42
        dblDimensionsTable(7, objIncrement.Increment()) = 46
        dblDimensionsTable(7, objIncrement.Increment()) = 46
        dblDimensionsTable(7, objIncrement.Increment()) = 51
        dblDimensionsTable(7, objIncrement.Increment()) = 49
        dblDimensionsTable(7, objIncrement.Increment()) = 56
        dblDimensionsTable(7, objIncrement.Increment()) = 54
        dblDimensionsTable(7, objIncrement.Increment()) = 61
        ' Row 17's 60 equals its bore, and row 19's 65 does the same. A check that expects this
        ' column to exceed column 1 would fail on these rows.
        dblDimensionsTable(7, objIncrement.Increment()) = 60
        dblDimensionsTable(7, objIncrement.Increment()) = 67
        dblDimensionsTable(7, objIncrement.Increment()) = 65
        dblDimensionsTable(7, objIncrement.Increment()) = 72
        dblDimensionsTable(7, objIncrement.Increment()) = 68
        dblDimensionsTable(7, objIncrement.Increment()) = 77
        dblDimensionsTable(7, objIncrement.Increment()) = 72
        dblDimensionsTable(7, objIncrement.Increment()) = 82
        dblDimensionsTable(7, objIncrement.Increment()) = 77
        dblDimensionsTable(7, objIncrement.Increment()) = 88
        dblDimensionsTable(7, objIncrement.Increment()) = 83
        dblDimensionsTable(7, objIncrement.Increment()) = 93
        dblDimensionsTable(7, objIncrement.Increment()) = 88
        dblDimensionsTable(7, objIncrement.Increment()) = 98
        dblDimensionsTable(7, objIncrement.Increment()) = 93
        dblDimensionsTable(7, objIncrement.Increment()) = 103
        dblDimensionsTable(7, objIncrement.Increment()) = 98
        dblDimensionsTable(7, objIncrement.Increment()) = 110
        ' Row 35 (109) is below row 34 (110), the same drop between bore pairs that columns 2 and
        ' 5 show at this point.
        dblDimensionsTable(7, objIncrement.Increment()) = 109
        dblDimensionsTable(7, objIncrement.Increment()) = 123
        dblDimensionsTable(7, objIncrement.Increment()) = 117
        dblDimensionsTable(7, objIncrement.Increment()) = 133
        dblDimensionsTable(7, objIncrement.Increment()) = 126
        dblDimensionsTable(7, objIncrement.Increment()) = 144
        dblDimensionsTable(7, objIncrement.Increment()) = 137
        dblDimensionsTable(7, objIncrement.Increment()) = 154
        dblDimensionsTable(7, objIncrement.Increment()) = 147
        dblDimensionsTable(7, objIncrement.Increment()) = 165
        dblDimensionsTable(7, objIncrement.Increment()) = 158
        dblDimensionsTable(7, objIncrement.Increment()) = 168
        dblDimensionsTable(7, objIncrement.Increment()) = 186
        dblDimensionsTable(7, objIncrement.Increment()) = 175
        dblDimensionsTable(7, objIncrement.Increment()) = 196
        ' Rows 49 and 50 both give 196, although their bores are 180 and 200.
        dblDimensionsTable(7, objIncrement.Increment()) = 196
        ' Row 51's 217 is the last value written through the counter. The loop below does not read
        ' column 7, so only column 3 has to be complete before it runs.
        dblDimensionsTable(7, objIncrement.Increment()) = 217
        ' This runs only after column 3 is complete, because it reads the widths. The fixed range
        ' 1 to 51 assumes the counter above handed out exactly these rows.
        For lngCount = 1 To 51
            ' Column 8 is six tenths of the width. For row 1, 12 × 0.6 gives 7.2, and for row 2,
            ' 14 × 0.6 gives 8.4. The result is a Double product, so code comparing it should
            ' allow for rounding rather than test for exact equality.
            dblDimensionsTable(8, lngCount) = dblDimensionsTable(3, lngCount) * 0.6
        Next

        ' Releases the counter once the table is filled. The table itself keeps all the values
        ' written above.
        objIncrement = Nothing

    End Sub
End Module
