' Builds a fixed table of numeric dimensions in the array dblDimensionsTable. SetBLDimensions
' resizes the array, then writes seven rows of 30 hard-coded values each. Before every row it
' resets the ICIncrement object's Index to 0, so each row is written from the same starting point
' of the column sequence. An eighth row is then computed from row 3 with a factor of 0.6. Each
' call discards the old contents and rebuilds the whole table.
Option Explicit On
Imports System.Math

Partial Module BallBearings
    ''' <summary>
    ''' Takes no arguments and returns nothing. Its only effects are on dblDimensionsTable and the
    ''' counter lngCount, which is declared outside this routine.
    ''' </summary>
    Public Sub SetBLDimensions()
        ' Each .Increment read inside the With block below is used as the column index of one
        ' assignment. The number of reads per row therefore sets how many columns that row fills.
        Dim myIncrement As New ICIncrement

        ' Sets the starting point of the column sequence before the first row is written.
        myIncrement.Index = 0

        ' ReDim without Preserve drops any earlier contents and zero-fills the array, giving
        ' indexes 0 to 8 by 0 to 30. Nothing in this routine writes row 0, and the loop at the end
        ' reads and writes columns 1 to 30.
        ReDim dblDimensionsTable(8, 30)

        ' Inside this block, .Increment and .Index refer to myIncrement. Every row below has
        ' exactly 30 assignments, matching the 30 columns that the final loop walks.
        With myIncrement
            'd1
            dblDimensionsTable(1, .Increment) = 20
            ' Values never decrease along this row, and most of them appear twice. Entries 3 and 4
            ' both hold 30, and so on up to entries 27 and 28, which both hold 90. This row alone
            ' therefore does not single out one entry; the rows below differ between such twins.
            dblDimensionsTable(1, .Increment) = 25
            dblDimensionsTable(1, .Increment) = 30
            dblDimensionsTable(1, .Increment) = 30
            dblDimensionsTable(1, .Increment) = 35
            dblDimensionsTable(1, .Increment) = 35
            dblDimensionsTable(1, .Increment) = 40
            dblDimensionsTable(1, .Increment) = 40
            dblDimensionsTable(1, .Increment) = 45
            dblDimensionsTable(1, .Increment) = 45
            dblDimensionsTable(1, .Increment) = 50
            dblDimensionsTable(1, .Increment) = 50
            dblDimensionsTable(1, .Increment) = 55
            dblDimensionsTable(1, .Increment) = 55
            dblDimensionsTable(1, .Increment) = 60
            dblDimensionsTable(1, .Increment) = 60
            dblDimensionsTable(1, .Increment) = 65
            dblDimensionsTable(1, .Increment) = 65
            dblDimensionsTable(1, .Increment) = 70
            dblDimensionsTable(1, .Increment) = 70
            dblDimensionsTable(1, .Increment) = 75
            dblDimensionsTable(1, .Increment) = 75
            dblDimensionsTable(1, .Increment) = 80
            dblDimensionsTable(1, .Increment) = 80
            dblDimensionsTable(1, .Increment) = 85
            dblDimensionsTable(1, .Increment) = 85
            dblDimensionsTable(1, .Increment) = 90
            dblDimensionsTable(1, .Increment) = 90
            dblDimensionsTable(1, .Increment) = 95
            dblDimensionsTable(1, .Increment) = 100

            ' Each row is written from a reset Index. Without this reset, the next row would start
            ' from whatever state the previous row's 30 reads left behind.
            .Index = 0

            ' Row 2 has no label. Within each pair of entries that share a row-1 value, the second
            ' entry is larger here. For example, entries 3 and 4 share 30 in row 1 but hold 62 and
            ' 72.
            dblDimensionsTable(2, .Increment) = 52
            dblDimensionsTable(2, .Increment) = 62
            dblDimensionsTable(2, .Increment) = 62
            dblDimensionsTable(2, .Increment) = 72
            dblDimensionsTable(2, .Increment) = 72
            dblDimensionsTable(2, .Increment) = 80
            dblDimensionsTable(2, .Increment) = 80
            dblDimensionsTable(2, .Increment) = 90
            dblDimensionsTable(2, .Increment) = 85
            dblDimensionsTable(2, .Increment) = 100
            dblDimensionsTable(2, .Increment) = 90
            dblDimensionsTable(2, .Increment) = 110
            dblDimensionsTable(2, .Increment) = 100
            dblDimensionsTable(2, .Increment) = 120
            dblDimensionsTable(2, .Increment) = 110
            dblDimensionsTable(2, .Increment) = 130
            dblDimensionsTable(2, .Increment) = 120
            dblDimensionsTable(2, .Increment) = 140
            dblDimensionsTable(2, .Increment) = 125
            dblDimensionsTable(2, .Increment) = 150
            dblDimensionsTable(2, .Increment) = 130
            dblDimensionsTable(2, .Increment) = 160
            dblDimensionsTable(2, .Increment) = 140
            dblDimensionsTable(2, .Increment) = 170
            dblDimensionsTable(2, .Increment) = 150
            dblDimensionsTable(2, .Increment) = 180
            dblDimensionsTable(2, .Increment) = 160
            dblDimensionsTable(2, .Increment) = 190
            dblDimensionsTable(2, .Increment) = 170
            dblDimensionsTable(2, .Increment) = 180

            'b

            .Index = 0

            ' Follows the same pairing as row 2. For the two entries that share 30 in row 1, this
            ' row holds 16 and 19. The row ends with 34, which the final loop uses for column 30.
            Dimensions.dblDimensionsTable(3, .Increment) = 15
            Dimensions.dblDimensionsTable(3, .Increment) = 17
            Dimensions.dblDimensionsTable(3, .Increment) = 16
            Dimensions.dblDimensionsTable(3, .Increment) = 19
            Dimensions.dblDimensionsTable(3, .Increment) = 17
            Dimensions.dblDimensionsTable(3, .Increment) = 21
            Dimensions.dblDimensionsTable(3, .Increment) = 18
            Dimensions.dblDimensionsTable(3, .Increment) = 23
            Dimensions.dblDimensionsTable(3, .Increment) = 19
            Dimensions.dblDimensionsTable(3, .Increment) = 25
            Dimensions.dblDimensionsTable(3, .Increment) = 20
            Dimensions.dblDimensionsTable(3, .Increment) = 27
            Dimensions.dblDimensionsTable(3, .Increment) = 21
            Dimensions.dblDimensionsTable(3, .Increment) = 29
            Dimensions.dblDimensionsTable(3, .Increment) = 22
            Dimensions.dblDimensionsTable(3, .Increment) = 31
            Dimensions.dblDimensionsTable(3, .Increment) = 23
            Dimensions.dblDimensionsTable(3, .Increment) = 33
            Dimensions.dblDimensionsTable(3, .Increment) = 24
            Dimensions.dblDimensionsTable(3, .Increment) = 35
            Dimensions.dblDimensionsTable(3, .Increment) = 25
            Dimensions.dblDimensionsTable(3, .Increment) = 37
            Dimensions.dblDimensionsTable(3, .Increment) = 26
            Dimensions.dblDimensionsTable(3, .Increment) = 39
            Dimensions.dblDimensionsTable(3, .Increment) = 28
            Dimensions.dblDimensionsTable(3, .Increment) = 41
            Dimensions.dblDimensionsTable(3, .Increment) = 30
            Dimensions.dblDimensionsTable(3, .Increment) = 43
            Dimensions.dblDimensionsTable(3, .Increment) = 32
            Dimensions.dblDimensionsTable(3, .Increment) = 34

            .Index = 0

            'h
            Dimensions.dblDimensionsTable(4, .Increment) = 29.7
            ' Values here carry decimals. Entries 3 and 4 hold 39.7 and 43.9, so again the second
            ' entry of the pair is larger. The row does not rise steadily: 86.8 is followed by 86.
            Dimensions.dblDimensionsTable(4, .Increment) = 36.1
            Dimensions.dblDimensionsTable(4, .Increment) = 39.7
            Dimensions.dblDimensionsTable(4, .Increment) = 43.9
            Dimensions.dblDimensionsTable(4, .Increment) = 46.1
            Dimensions.dblDimensionsTable(4, .Increment) = 48.5
            Dimensions.dblDimensionsTable(4, .Increment) = 52
            Dimensions.dblDimensionsTable(4, .Increment) = 55
            Dimensions.dblDimensionsTable(4, .Increment) = 56.6
            Dimensions.dblDimensionsTable(4, .Increment) = 61
            Dimensions.dblDimensionsTable(4, .Increment) = 61.6
            Dimensions.dblDimensionsTable(4, .Increment) = 67.5
            Dimensions.dblDimensionsTable(4, .Increment) = 68
            Dimensions.dblDimensionsTable(4, .Increment) = 74
            Dimensions.dblDimensionsTable(4, .Increment) = 74.5
            Dimensions.dblDimensionsTable(4, .Increment) = 80.3
            Dimensions.dblDimensionsTable(4, .Increment) = 81.5
            Dimensions.dblDimensionsTable(4, .Increment) = 86.8
            Dimensions.dblDimensionsTable(4, .Increment) = 86
            Dimensions.dblDimensionsTable(4, .Increment) = 93.2
            Dimensions.dblDimensionsTable(4, .Increment) = 91
            Dimensions.dblDimensionsTable(4, .Increment) = 99.7
            Dimensions.dblDimensionsTable(4, .Increment) = 97.4
            Dimensions.dblDimensionsTable(4, .Increment) = 106
            Dimensions.dblDimensionsTable(4, .Increment) = 105
            Dimensions.dblDimensionsTable(4, .Increment) = 113
            Dimensions.dblDimensionsTable(4, .Increment) = 110
            Dimensions.dblDimensionsTable(4, .Increment) = 119
            Dimensions.dblDimensionsTable(4, .Increment) = 116
            Dimensions.dblDimensionsTable(4, .Increment) = 123

            .Index = 0

            'k
            Dimensions.dblDimensionsTable(5, .Increment) = 44.8
            ' Same layout as the rows above. Entries 3 and 4 hold 54.1 and 61.9, and the row ends
            ' at 160 after 152.
            Dimensions.dblDimensionsTable(5, .Increment) = 52.7
            Dimensions.dblDimensionsTable(5, .Increment) = 54.1
            Dimensions.dblDimensionsTable(5, .Increment) = 61.9
            Dimensions.dblDimensionsTable(5, .Increment) = 62.7
            Dimensions.dblDimensionsTable(5, .Increment) = 69.2
            Dimensions.dblDimensionsTable(5, .Increment) = 69.8
            Dimensions.dblDimensionsTable(5, .Increment) = 77.7
            Dimensions.dblDimensionsTable(5, .Increment) = 75.2
            Dimensions.dblDimensionsTable(5, .Increment) = 86.7
            Dimensions.dblDimensionsTable(5, .Increment) = 81.7
            Dimensions.dblDimensionsTable(5, .Increment) = 95.2
            Dimensions.dblDimensionsTable(5, .Increment) = 89.4
            Dimensions.dblDimensionsTable(5, .Increment) = 104
            Dimensions.dblDimensionsTable(5, .Increment) = 97
            Dimensions.dblDimensionsTable(5, .Increment) = 113
            Dimensions.dblDimensionsTable(5, .Increment) = 106
            Dimensions.dblDimensionsTable(5, .Increment) = 122
            Dimensions.dblDimensionsTable(5, .Increment) = 111
            Dimensions.dblDimensionsTable(5, .Increment) = 130
            Dimensions.dblDimensionsTable(5, .Increment) = 117
            Dimensions.dblDimensionsTable(5, .Increment) = 139
            Dimensions.dblDimensionsTable(5, .Increment) = 127
            Dimensions.dblDimensionsTable(5, .Increment) = 147
            Dimensions.dblDimensionsTable(5, .Increment) = 135
            Dimensions.dblDimensionsTable(5, .Increment) = 156
            Dimensions.dblDimensionsTable(5, .Increment) = 143
            Dimensions.dblDimensionsTable(5, .Increment) = 164
            Dimensions.dblDimensionsTable(5, .Increment) = 152
            Dimensions.dblDimensionsTable(5, .Increment) = 160

            .Index = 0

            'r1

            Dimensions.dblDimensionsTable(6, .Increment) = 1.1
            ' Values in this row stay between 1 and 3 and move up and down. For example, entry 3
            ' is 1 while its neighbours are 1.1, and the last two entries are both 2.1.
            Dimensions.dblDimensionsTable(6, .Increment) = 1.1
            Dimensions.dblDimensionsTable(6, .Increment) = 1
            Dimensions.dblDimensionsTable(6, .Increment) = 1.1
            Dimensions.dblDimensionsTable(6, .Increment) = 1.1
            Dimensions.dblDimensionsTable(6, .Increment) = 1.5
            Dimensions.dblDimensionsTable(6, .Increment) = 1.1
            Dimensions.dblDimensionsTable(6, .Increment) = 1.5
            Dimensions.dblDimensionsTable(6, .Increment) = 1.1
            Dimensions.dblDimensionsTable(6, .Increment) = 1.5
            Dimensions.dblDimensionsTable(6, .Increment) = 1.1
            Dimensions.dblDimensionsTable(6, .Increment) = 2
            Dimensions.dblDimensionsTable(6, .Increment) = 1.5
            Dimensions.dblDimensionsTable(6, .Increment) = 2
            Dimensions.dblDimensionsTable(6, .Increment) = 1.5
            Dimensions.dblDimensionsTable(6, .Increment) = 2.1
            Dimensions.dblDimensionsTable(6, .Increment) = 1.5
            Dimensions.dblDimensionsTable(6, .Increment) = 2.1
            Dimensions.dblDimensionsTable(6, .Increment) = 1.5
            Dimensions.dblDimensionsTable(6, .Increment) = 2.1
            Dimensions.dblDimensionsTable(6, .Increment) = 1.5
            Dimensions.dblDimensionsTable(6, .Increment) = 2.1
            Dimensions.dblDimensionsTable(6, .Increment) = 2
            Dimensions.dblDimensionsTable(6, .Increment) = 2.1
            Dimensions.dblDimensionsTable(6, .Increment) = 2
            Dimensions.dblDimensionsTable(6, .Increment) = 3
            Dimensions.dblDimensionsTable(6, .Increment) = 2
            Dimensions.dblDimensionsTable(6, .Increment) = 3
            Dimensions.dblDimensionsTable(6, .Increment) = 2.1
            Dimensions.dblDimensionsTable(6, .Increment) = 2.1

            .Index = 0

            'r2
            Dimensions.dblDimensionsTable(7, .Increment) = 26.5
            ' This is the only hard-coded row here that rises strictly from each entry to the
            ' next, running from 26.5 to 111.
            Dimensions.dblDimensionsTable(7, .Increment) = 31.5
            Dimensions.dblDimensionsTable(7, .Increment) = 35
            Dimensions.dblDimensionsTable(7, .Increment) = 36.5
            Dimensions.dblDimensionsTable(7, .Increment) = 41.5
            Dimensions.dblDimensionsTable(7, .Increment) = 43
            Dimensions.dblDimensionsTable(7, .Increment) = 46.5
            Dimensions.dblDimensionsTable(7, .Increment) = 48
            Dimensions.dblDimensionsTable(7, .Increment) = 51.5
            Dimensions.dblDimensionsTable(7, .Increment) = 53
            Dimensions.dblDimensionsTable(7, .Increment) = 56.5
            Dimensions.dblDimensionsTable(7, .Increment) = 59
            Dimensions.dblDimensionsTable(7, .Increment) = 63
            Dimensions.dblDimensionsTable(7, .Increment) = 64
            Dimensions.dblDimensionsTable(7, .Increment) = 68
            Dimensions.dblDimensionsTable(7, .Increment) = 71
            Dimensions.dblDimensionsTable(7, .Increment) = 73
            Dimensions.dblDimensionsTable(7, .Increment) = 76
            Dimensions.dblDimensionsTable(7, .Increment) = 78
            Dimensions.dblDimensionsTable(7, .Increment) = 81
            Dimensions.dblDimensionsTable(7, .Increment) = 83
            Dimensions.dblDimensionsTable(7, .Increment) = 86
            Dimensions.dblDimensionsTable(7, .Increment) = 89
            Dimensions.dblDimensionsTable(7, .Increment) = 91
            Dimensions.dblDimensionsTable(7, .Increment) = 94
            Dimensions.dblDimensionsTable(7, .Increment) = 98
            Dimensions.dblDimensionsTable(7, .Increment) = 99
            Dimensions.dblDimensionsTable(7, .Increment) = 103
            Dimensions.dblDimensionsTable(7, .Increment) = 106
            Dimensions.dblDimensionsTable(7, .Increment) = 111

            ' lngCount is not declared in this routine, so the loop shares that counter and leaves
            ' it at 31 when it finishes. Do...Loop Until tests after the body, so the first pass
            ' handles column 1 and the last pass handles column 30.
            lngCount = 1
            Do
                ' Row 8 is computed rather than listed: each column holds 0.6 times the row-3
                ' value of the same column. With the row-3 values written above, column 1 gives 15
                ' * 0.6 = 9 and column 30 gives 34 * 0.6, about 20.4. Double arithmetic can leave
                ' tiny rounding differences in other columns.
                dblDimensionsTable(8, lngCount) = dblDimensionsTable(3, lngCount) * 0.6
                lngCount = lngCount + 1
            Loop Until lngCount > 30
        End With

        ' Releases this routine's reference to the increment object. The table keeps the values
        ' written above.
        myIncrement = Nothing
    End Sub
End Module
