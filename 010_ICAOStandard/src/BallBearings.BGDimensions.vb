' Fills the module-level table dblDimensionsTable with a fixed catalog of 48 entries and then
' computes one more row from the listed values. Each of the seven headed blocks writes 48 literal
' values into one row of the table. The ICIncrement counter is reset before each block, so the nth
' assignment of every block lands in the same column. A single column read down rows 1 to 8
' therefore describes one catalog entry. Row 8 is not listed but computed from row 3 by a loop
' over columns 1 to 48. Code that reads the table needs SetBGDimensions to have run first, and
' calling it again rebuilds the whole table.
Imports iComponentCreator

Partial Module BallBearings

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its only effects are the contents of
    ''' dblDimensionsTable and the final value of lngCount, which are both declared outside this
    ''' procedure and so are visible to the rest of the module.
    ''' </summary>
    Public Sub SetBGDimensions()

        'Create a new increment object
        Dim x As New ICIncrement

        ' The With block lets each block call .Index and .Increment on the counter without
        ' repeating x; the table itself is addressed directly, not through the counter.
        With x
            ' Setting the counter to zero here, and again before each later block, keeps the seven
            ' rows aligned. They line up only if .Increment yields consecutive column indices from
            ' this starting point, which matches the 1 to 48 range that the derived-row loop
            ' reads.
            .Index = 0
            ' ReDim without Preserve discards any earlier table and gives a zeroed array indexed 0
            ' to 8 by 0 to 48. Row 0 is never written here, and 48 is exactly the number of
            ' assignments in every block. Adding an entry means raising this bound, adding one
            ' line at the same position in each of the seven blocks, and raising the loop limit
            ' below; otherwise the rows fall out of step or run past the array.
            ReDim dblDimensionsTable(8, 48)

            '************************************************************************
            'Widths
            dblDimensionsTable(1, .Increment) = 10
            ' Widths rise from 10 to 110 and mostly come in runs of two or three equal values,
            ' once four; entries that share a width differ in the other rows.
            dblDimensionsTable(1, .Increment) = 12
            dblDimensionsTable(1, .Increment) = 15
            dblDimensionsTable(1, .Increment) = 15
            dblDimensionsTable(1, .Increment) = 17
            dblDimensionsTable(1, .Increment) = 17
            dblDimensionsTable(1, .Increment) = 20
            dblDimensionsTable(1, .Increment) = 20
            dblDimensionsTable(1, .Increment) = 25
            dblDimensionsTable(1, .Increment) = 25
            dblDimensionsTable(1, .Increment) = 30
            dblDimensionsTable(1, .Increment) = 30
            dblDimensionsTable(1, .Increment) = 30
            dblDimensionsTable(1, .Increment) = 35
            dblDimensionsTable(1, .Increment) = 35
            dblDimensionsTable(1, .Increment) = 35
            dblDimensionsTable(1, .Increment) = 40
            dblDimensionsTable(1, .Increment) = 40
            dblDimensionsTable(1, .Increment) = 40
            dblDimensionsTable(1, .Increment) = 40
            dblDimensionsTable(1, .Increment) = 45
            dblDimensionsTable(1, .Increment) = 45
            dblDimensionsTable(1, .Increment) = 45
            dblDimensionsTable(1, .Increment) = 50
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
            dblDimensionsTable(1, .Increment) = 95
            dblDimensionsTable(1, .Increment) = 100
            dblDimensionsTable(1, .Increment) = 100
            dblDimensionsTable(1, .Increment) = 110
            dblDimensionsTable(1, .Increment) = 110

            '************************************************************************
            'Inner Diameter
            .Index = 0
            ' Inner diameter row, in the same column order as the widths. It does not rise
            ' steadily: from column 26 it alternates between a larger and a smaller value (110,
            ' 100, 120, 110 and so on). A lookup by value therefore cannot assume that this row is
            ' sorted.
            dblDimensionsTable(2, .Increment) = 30
            dblDimensionsTable(2, .Increment) = 32
            dblDimensionsTable(2, .Increment) = 35
            dblDimensionsTable(2, .Increment) = 42
            dblDimensionsTable(2, .Increment) = 40
            dblDimensionsTable(2, .Increment) = 47
            dblDimensionsTable(2, .Increment) = 47
            dblDimensionsTable(2, .Increment) = 52
            dblDimensionsTable(2, .Increment) = 52
            dblDimensionsTable(2, .Increment) = 62
            dblDimensionsTable(2, .Increment) = 62
            dblDimensionsTable(2, .Increment) = 72
            dblDimensionsTable(2, .Increment) = 72
            dblDimensionsTable(2, .Increment) = 72
            dblDimensionsTable(2, .Increment) = 80
            dblDimensionsTable(2, .Increment) = 80
            dblDimensionsTable(2, .Increment) = 80
            dblDimensionsTable(2, .Increment) = 80
            dblDimensionsTable(2, .Increment) = 90
            dblDimensionsTable(2, .Increment) = 90
            dblDimensionsTable(2, .Increment) = 85
            dblDimensionsTable(2, .Increment) = 85
            dblDimensionsTable(2, .Increment) = 100
            dblDimensionsTable(2, .Increment) = 90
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
            dblDimensionsTable(2, .Increment) = 200
            dblDimensionsTable(2, .Increment) = 180
            dblDimensionsTable(2, .Increment) = 215
            dblDimensionsTable(2, .Increment) = 200
            dblDimensionsTable(2, .Increment) = 240

            '************************************************************************
            'Inner Diameter Cylinder
            .Index = 0
            ' Row 3 is the only row reused later. The derived-row loop scales every value here by
            ' 0.4, so changing an entry here also changes the matching entry in row 8. For
            ' example, column 1 holds 14, which gives 5.6 in row 8.
            dblDimensionsTable(3, .Increment) = 14
            dblDimensionsTable(3, .Increment) = 15.9
            dblDimensionsTable(3, .Increment) = 15.9
            dblDimensionsTable(3, .Increment) = 19
            dblDimensionsTable(3, .Increment) = 17.5
            dblDimensionsTable(3, .Increment) = 22.0
            dblDimensionsTable(3, .Increment) = 20.6
            dblDimensionsTable(3, .Increment) = 22.2
            dblDimensionsTable(3, .Increment) = 20.6
            dblDimensionsTable(3, .Increment) = 25.4
            dblDimensionsTable(3, .Increment) = 23.8
            dblDimensionsTable(3, .Increment) = 30.2
            dblDimensionsTable(3, .Increment) = 30.2
            dblDimensionsTable(3, .Increment) = 27.0
            dblDimensionsTable(3, .Increment) = 34.9
            dblDimensionsTable(3, .Increment) = 34.9
            dblDimensionsTable(3, .Increment) = 30.2
            dblDimensionsTable(3, .Increment) = 30.2
            dblDimensionsTable(3, .Increment) = 36.5
            dblDimensionsTable(3, .Increment) = 36.5
            dblDimensionsTable(3, .Increment) = 30.2
            dblDimensionsTable(3, .Increment) = 30.2
            dblDimensionsTable(3, .Increment) = 39.7
            dblDimensionsTable(3, .Increment) = 30.2
            dblDimensionsTable(3, .Increment) = 30.2
            ' From column 26 on, this row alternates between a larger and a smaller series, with
            ' 44.4 here followed by 33.3, 49.2 and 36.5. Row 8 inherits the same alternation.
            dblDimensionsTable(3, .Increment) = 44.4
            dblDimensionsTable(3, .Increment) = 33.3
            dblDimensionsTable(3, .Increment) = 49.2
            dblDimensionsTable(3, .Increment) = 36.5
            dblDimensionsTable(3, .Increment) = 54
            dblDimensionsTable(3, .Increment) = 38.1
            dblDimensionsTable(3, .Increment) = 58.7
            dblDimensionsTable(3, .Increment) = 39.7
            dblDimensionsTable(3, .Increment) = 63.5
            dblDimensionsTable(3, .Increment) = 41.3
            dblDimensionsTable(3, .Increment) = 68.3
            dblDimensionsTable(3, .Increment) = 44.4
            dblDimensionsTable(3, .Increment) = 68.3
            dblDimensionsTable(3, .Increment) = 49.2
            dblDimensionsTable(3, .Increment) = 73
            dblDimensionsTable(3, .Increment) = 52.4
            dblDimensionsTable(3, .Increment) = 73
            dblDimensionsTable(3, .Increment) = 55.6
            dblDimensionsTable(3, .Increment) = 77.8
            dblDimensionsTable(3, .Increment) = 60.3
            dblDimensionsTable(3, .Increment) = 82.6
            dblDimensionsTable(3, .Increment) = 69.8
            dblDimensionsTable(3, .Increment) = 92.1

            '************************************************************************
            'Outer Diameter
            .Index = 0
            ' Outer diameter row, written in the same column order as the rows above it.
            dblDimensionsTable(4, .Increment) = 17.7
            dblDimensionsTable(4, .Increment) = 19.1
            dblDimensionsTable(4, .Increment) = 22.1
            dblDimensionsTable(4, .Increment) = 25.6
            dblDimensionsTable(4, .Increment) = 25.2
            dblDimensionsTable(4, .Increment) = 27.6
            dblDimensionsTable(4, .Increment) = 29.6
            dblDimensionsTable(4, .Increment) = 31.8
            dblDimensionsTable(4, .Increment) = 34.6
            dblDimensionsTable(4, .Increment) = 38.4
            dblDimensionsTable(4, .Increment) = 41.4
            ' Columns 12 and 13 are identical in every listed row: 30, 72, 30.2 and 39.8 in rows 1
            ' to 4, and likewise in rows 5 to 7. Editing one of them without the other makes the
            ' two entries differ.
            dblDimensionsTable(4, .Increment) = 39.8
            dblDimensionsTable(4, .Increment) = 39.8
            dblDimensionsTable(4, .Increment) = 48.1
            dblDimensionsTable(4, .Increment) = 44.6
            dblDimensionsTable(4, .Increment) = 44.6
            dblDimensionsTable(4, .Increment) = 47.8
            dblDimensionsTable(4, .Increment) = 47.8
            dblDimensionsTable(4, .Increment) = 50.8
            dblDimensionsTable(4, .Increment) = 50.8
            dblDimensionsTable(4, .Increment) = 52.8
            dblDimensionsTable(4, .Increment) = 52.8
            dblDimensionsTable(4, .Increment) = 63.8
            dblDimensionsTable(4, .Increment) = 57.8
            dblDimensionsTable(4, .Increment) = 57.8
            dblDimensionsTable(4, .Increment) = 73.3
            dblDimensionsTable(4, .Increment) = 70.4
            dblDimensionsTable(4, .Increment) = 81
            dblDimensionsTable(4, .Increment) = 78
            dblDimensionsTable(4, .Increment) = 87.2
            dblDimensionsTable(4, .Increment) = 83.7
            dblDimensionsTable(4, .Increment) = 92.5
            dblDimensionsTable(4, .Increment) = 90.6
            dblDimensionsTable(4, .Increment) = 99.2
            dblDimensionsTable(4, .Increment) = 94.7
            dblDimensionsTable(4, .Increment) = 106
            dblDimensionsTable(4, .Increment) = 102
            dblDimensionsTable(4, .Increment) = 113
            dblDimensionsTable(4, .Increment) = 107
            dblDimensionsTable(4, .Increment) = 120
            dblDimensionsTable(4, .Increment) = 115
            dblDimensionsTable(4, .Increment) = 128
            dblDimensionsTable(4, .Increment) = 124
            dblDimensionsTable(4, .Increment) = 135
            dblDimensionsTable(4, .Increment) = 129
            dblDimensionsTable(4, .Increment) = 142
            dblDimensionsTable(4, .Increment) = 143
            dblDimensionsTable(4, .Increment) = 155

            '************************************************************************
            'Outer Diameter Cylinder
            .Index = 0
            ' In every column the value here is larger than the one in row 4. For example, column
            ' 1 holds 23.6 against 17.7, and column 48 holds 205 against 155.
            dblDimensionsTable(5, .Increment) = 23.6
            dblDimensionsTable(5, .Increment) = 26.5
            dblDimensionsTable(5, .Increment) = 29.5
            dblDimensionsTable(5, .Increment) = 34.3
            dblDimensionsTable(5, .Increment) = 33.6
            dblDimensionsTable(5, .Increment) = 38.8
            dblDimensionsTable(5, .Increment) = 39.5
            dblDimensionsTable(5, .Increment) = 42.6
            dblDimensionsTable(5, .Increment) = 44.5
            dblDimensionsTable(5, .Increment) = 51.4
            dblDimensionsTable(5, .Increment) = 53.2
            dblDimensionsTable(5, .Increment) = 64.1
            dblDimensionsTable(5, .Increment) = 64.1
            dblDimensionsTable(5, .Increment) = 61.9
            dblDimensionsTable(5, .Increment) = 70.1
            dblDimensionsTable(5, .Increment) = 70.1
            dblDimensionsTable(5, .Increment) = 72.1
            dblDimensionsTable(5, .Increment) = 72.1
            dblDimensionsTable(5, .Increment) = 80.1
            dblDimensionsTable(5, .Increment) = 80.1
            dblDimensionsTable(5, .Increment) = 77.1
            dblDimensionsTable(5, .Increment) = 77.1
            dblDimensionsTable(5, .Increment) = 86.3
            dblDimensionsTable(5, .Increment) = 82.1
            dblDimensionsTable(5, .Increment) = 82.1
            dblDimensionsTable(5, .Increment) = 97
            dblDimensionsTable(5, .Increment) = 88.3
            dblDimensionsTable(5, .Increment) = 106
            dblDimensionsTable(5, .Increment) = 98.3
            dblDimensionsTable(5, .Increment) = 115
            dblDimensionsTable(5, .Increment) = 105
            dblDimensionsTable(5, .Increment) = 122
            dblDimensionsTable(5, .Increment) = 111
            dblDimensionsTable(5, .Increment) = 131
            dblDimensionsTable(5, .Increment) = 116
            dblDimensionsTable(5, .Increment) = 139
            dblDimensionsTable(5, .Increment) = 127
            dblDimensionsTable(5, .Increment) = 148
            dblDimensionsTable(5, .Increment) = 133
            dblDimensionsTable(5, .Increment) = 157
            dblDimensionsTable(5, .Increment) = 143
            dblDimensionsTable(5, .Increment) = 169
            dblDimensionsTable(5, .Increment) = 154
            dblDimensionsTable(5, .Increment) = 178
            dblDimensionsTable(5, .Increment) = 160
            dblDimensionsTable(5, .Increment) = 187
            dblDimensionsTable(5, .Increment) = 178
            dblDimensionsTable(5, .Increment) = 205

            '************************************************************************
            'Radius
            .Index = 0
            ' Radius values range from 0.6 to 3 and, like the other rows, are matched to their
            ' entry only by position within the block.
            dblDimensionsTable(6, .Increment) = 0.6
            dblDimensionsTable(6, .Increment) = 0.6
            dblDimensionsTable(6, .Increment) = 0.6
            dblDimensionsTable(6, .Increment) = 1
            dblDimensionsTable(6, .Increment) = 0.6
            dblDimensionsTable(6, .Increment) = 1
            dblDimensionsTable(6, .Increment) = 1
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 1.1
            dblDimensionsTable(6, .Increment) = 1.1
            ' Like rows 2 to 5, this row alternates from column 26: 2 here, then 1.5, 2, 1.5, and
            ' later 2.1 and 1.5.
            dblDimensionsTable(6, .Increment) = 2
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 2
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 2.1
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 2.1
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 2.1
            dblDimensionsTable(6, .Increment) = 1.5
            dblDimensionsTable(6, .Increment) = 2.1
            dblDimensionsTable(6, .Increment) = 2
            dblDimensionsTable(6, .Increment) = 2.1
            dblDimensionsTable(6, .Increment) = 2
            dblDimensionsTable(6, .Increment) = 3
            dblDimensionsTable(6, .Increment) = 2
            dblDimensionsTable(6, .Increment) = 3
            dblDimensionsTable(6, .Increment) = 2.1
            dblDimensionsTable(6, .Increment) = 3
            dblDimensionsTable(6, .Increment) = 2.1
            dblDimensionsTable(6, .Increment) = 3
            dblDimensionsTable(6, .Increment) = 2.1
            dblDimensionsTable(6, .Increment) = 3

            '************************************************************************
            'Max Load
            .Index = 0
            ' Max Load row. Column 1 holds 18 and column 48 holds 153, and the same positional
            ' alignment applies as in every other block.
            dblDimensionsTable(7, .Increment) = 18
            dblDimensionsTable(7, .Increment) = 20
            dblDimensionsTable(7, .Increment) = 22
            dblDimensionsTable(7, .Increment) = 26
            dblDimensionsTable(7, .Increment) = 25
            dblDimensionsTable(7, .Increment) = 29
            dblDimensionsTable(7, .Increment) = 30
            dblDimensionsTable(7, .Increment) = 32
            dblDimensionsTable(7, .Increment) = 33
            dblDimensionsTable(7, .Increment) = 38
            dblDimensionsTable(7, .Increment) = 38
            dblDimensionsTable(7, .Increment) = 44
            dblDimensionsTable(7, .Increment) = 44
            dblDimensionsTable(7, .Increment) = 45
            dblDimensionsTable(7, .Increment) = 49
            dblDimensionsTable(7, .Increment) = 49
            dblDimensionsTable(7, .Increment) = 49
            dblDimensionsTable(7, .Increment) = 49
            dblDimensionsTable(7, .Increment) = 56
            dblDimensionsTable(7, .Increment) = 56
            dblDimensionsTable(7, .Increment) = 52
            dblDimensionsTable(7, .Increment) = 52
            dblDimensionsTable(7, .Increment) = 64
            dblDimensionsTable(7, .Increment) = 56
            dblDimensionsTable(7, .Increment) = 56
            ' Column 26 holds 73 here and column 27 holds 64, following the same
            ' larger-then-smaller alternation as the diameter rows at those columns.
            dblDimensionsTable(7, .Increment) = 73
            dblDimensionsTable(7, .Increment) = 64
            dblDimensionsTable(7, .Increment) = 80
            dblDimensionsTable(7, .Increment) = 71
            dblDimensionsTable(7, .Increment) = 86
            dblDimensionsTable(7, .Increment) = 76
            dblDimensionsTable(7, .Increment) = 94
            dblDimensionsTable(7, .Increment) = 81
            dblDimensionsTable(7, .Increment) = 101
            dblDimensionsTable(7, .Increment) = 84
            dblDimensionsTable(7, .Increment) = 107
            dblDimensionsTable(7, .Increment) = 91
            dblDimensionsTable(7, .Increment) = 112
            dblDimensionsTable(7, .Increment) = 97
            dblDimensionsTable(7, .Increment) = 119
            dblDimensionsTable(7, .Increment) = 104
            dblDimensionsTable(7, .Increment) = 125
            dblDimensionsTable(7, .Increment) = 111
            dblDimensionsTable(7, .Increment) = 133
            dblDimensionsTable(7, .Increment) = 118
            dblDimensionsTable(7, .Increment) = 139
            dblDimensionsTable(7, .Increment) = 132
            dblDimensionsTable(7, .Increment) = 153

            ''''''''''''''''''''''''''''''''''''''''
            'Housing Diameter
            lngCount = 1
            ' Row 8 is computed rather than listed. A Do...Loop Until runs its body before
            ' testing, so with lngCount starting at 1 it fills columns 1 through 48 and stops once
            ' lngCount reaches 49. Column 0 of row 8 stays zero.
            Do
                ' Example: column 48 holds 92.1 in row 3, so row 8 receives 36.84. The result
                ' depends only on row 3, so this loop has to run after that block has been filled,
                ' which the order of the procedure ensures.
                dblDimensionsTable(8, lngCount) = dblDimensionsTable(3, lngCount) * 0.4
                ' lngCount is not local to this procedure, so it is left at 49 when
                ' SetBGDimensions returns, and other code in the module that uses it sees that
                ' value.
                lngCount = lngCount + 1
            Loop Until lngCount > 48

        End With

        ' Clearing x drops this procedure's reference to the counter; the table holds only numbers
        ' and keeps no link to it.
        x = Nothing
    End Sub

End Module
