' Builds a fixed lookup table in the shared two-dimensional array dblDimensionsTable: six columns
' of literal constants for 35 entries, plus a seventh column computed from the third. Each literal
' column is filled in entry order. objIncrement.Index is reset to 0, then objIncrement.Increment
' is read once per assignment, so a value's place within its block of lines decides which entry it
' lands on. Entries line up across columns only by that place. The closing loop reads entries 1 to
' 35 of column 3 to derive column 7.
Partial Module BallBearings

    ''' <summary>
    ''' Takes no arguments and returns nothing; its only output is the rebuilt dblDimensionsTable.
    ''' Callers must run it before reading this table from that array, and each call replaces
    ''' whatever the array held before.
    ''' </summary>
    Public Sub SetBKDimensions()

        ' This counter supplies the entry index for every literal assignment below; it is local to
        ' this call and released at the end.
        Dim objIncrement As New ICIncrement

        ' The counter is rewound before every column block. Without the rewind, the next block
        ' would keep counting from where the previous one stopped and put its values on the wrong
        ' entries, or outside the array.
        objIncrement.Index = 0

        ' ReDim without Preserve allocates a fresh array with indices 0 to 7 and 0 to 35, so every
        ' cell starts at 0 and any earlier contents are lost. Column 0 is never written here and
        ' stays 0. Adding an entry means raising the 35 here, adding a line to every column block
        ' and raising the loop bound below, all together.
        ReDim dblDimensionsTable(7, 35)

        ' Column 1 never decreases, and most of its values appear twice in a row, so it does not
        ' identify an entry on its own. The second and third entries both hold 12 but differ in
        ' every other column: 32 and 37 in column 2, 14 and 17 in column 3.
        dblDimensionsTable(1, objIncrement.Increment) = 10
        dblDimensionsTable(1, objIncrement.Increment) = 12
        dblDimensionsTable(1, objIncrement.Increment) = 12
        dblDimensionsTable(1, objIncrement.Increment) = 15
        dblDimensionsTable(1, objIncrement.Increment) = 15
        dblDimensionsTable(1, objIncrement.Increment) = 17
        dblDimensionsTable(1, objIncrement.Increment) = 17
        dblDimensionsTable(1, objIncrement.Increment) = 20
        dblDimensionsTable(1, objIncrement.Increment) = 20
        dblDimensionsTable(1, objIncrement.Increment) = 25
        dblDimensionsTable(1, objIncrement.Increment) = 25
        dblDimensionsTable(1, objIncrement.Increment) = 30
        dblDimensionsTable(1, objIncrement.Increment) = 30
        dblDimensionsTable(1, objIncrement.Increment) = 35
        dblDimensionsTable(1, objIncrement.Increment) = 35
        dblDimensionsTable(1, objIncrement.Increment) = 40
        dblDimensionsTable(1, objIncrement.Increment) = 40
        dblDimensionsTable(1, objIncrement.Increment) = 45
        dblDimensionsTable(1, objIncrement.Increment) = 45
        dblDimensionsTable(1, objIncrement.Increment) = 50
        dblDimensionsTable(1, objIncrement.Increment) = 50
        dblDimensionsTable(1, objIncrement.Increment) = 55
        dblDimensionsTable(1, objIncrement.Increment) = 55
        dblDimensionsTable(1, objIncrement.Increment) = 60
        dblDimensionsTable(1, objIncrement.Increment) = 60
        dblDimensionsTable(1, objIncrement.Increment) = 65
        dblDimensionsTable(1, objIncrement.Increment) = 65
        dblDimensionsTable(1, objIncrement.Increment) = 70
        dblDimensionsTable(1, objIncrement.Increment) = 70
        dblDimensionsTable(1, objIncrement.Increment) = 75
        dblDimensionsTable(1, objIncrement.Increment) = 75
        ' From 80 upward each column-1 value appears only once, so the last four entries have no
        ' partner with the same column-1 value.
        dblDimensionsTable(1, objIncrement.Increment) = 80
        dblDimensionsTable(1, objIncrement.Increment) = 85
        dblDimensionsTable(1, objIncrement.Increment) = 90
        dblDimensionsTable(1, objIncrement.Increment) = 100

        objIncrement.Index = 0

        ' Within every pair of entries that share a column-1 value, the later entry holds the
        ' larger figure in each of columns 2 through 6. For the pair holding 20, column 2 goes
        ' from 47 to 52.
        dblDimensionsTable(2, objIncrement.Increment) = 30
        dblDimensionsTable(2, objIncrement.Increment) = 32
        dblDimensionsTable(2, objIncrement.Increment) = 37
        dblDimensionsTable(2, objIncrement.Increment) = 35
        dblDimensionsTable(2, objIncrement.Increment) = 42
        dblDimensionsTable(2, objIncrement.Increment) = 40
        dblDimensionsTable(2, objIncrement.Increment) = 47
        dblDimensionsTable(2, objIncrement.Increment) = 47
        dblDimensionsTable(2, objIncrement.Increment) = 52
        dblDimensionsTable(2, objIncrement.Increment) = 52
        dblDimensionsTable(2, objIncrement.Increment) = 62
        dblDimensionsTable(2, objIncrement.Increment) = 62
        dblDimensionsTable(2, objIncrement.Increment) = 72
        dblDimensionsTable(2, objIncrement.Increment) = 72
        dblDimensionsTable(2, objIncrement.Increment) = 80
        dblDimensionsTable(2, objIncrement.Increment) = 80
        dblDimensionsTable(2, objIncrement.Increment) = 90
        dblDimensionsTable(2, objIncrement.Increment) = 85
        dblDimensionsTable(2, objIncrement.Increment) = 100
        dblDimensionsTable(2, objIncrement.Increment) = 90
        dblDimensionsTable(2, objIncrement.Increment) = 110
        dblDimensionsTable(2, objIncrement.Increment) = 100
        dblDimensionsTable(2, objIncrement.Increment) = 120
        dblDimensionsTable(2, objIncrement.Increment) = 110
        dblDimensionsTable(2, objIncrement.Increment) = 130
        dblDimensionsTable(2, objIncrement.Increment) = 120
        dblDimensionsTable(2, objIncrement.Increment) = 140
        dblDimensionsTable(2, objIncrement.Increment) = 125
        dblDimensionsTable(2, objIncrement.Increment) = 150
        dblDimensionsTable(2, objIncrement.Increment) = 130
        dblDimensionsTable(2, objIncrement.Increment) = 160
        dblDimensionsTable(2, objIncrement.Increment) = 140
        dblDimensionsTable(2, objIncrement.Increment) = 150
        dblDimensionsTable(2, objIncrement.Increment) = 160
        dblDimensionsTable(2, objIncrement.Increment) = 180

        objIncrement.Index = 0

        ' Column 3 is the only literal column this method reads again: the closing loop scales it
        ' into column 7, so changing any value here also changes the matching column-7 value.
        dblDimensionsTable(3, objIncrement.Increment) = 14
        dblDimensionsTable(3, objIncrement.Increment) = 14
        dblDimensionsTable(3, objIncrement.Increment) = 17
        dblDimensionsTable(3, objIncrement.Increment) = 14
        dblDimensionsTable(3, objIncrement.Increment) = 17
        dblDimensionsTable(3, objIncrement.Increment) = 16
        dblDimensionsTable(3, objIncrement.Increment) = 19
        dblDimensionsTable(3, objIncrement.Increment) = 18
        dblDimensionsTable(3, objIncrement.Increment) = 21
        dblDimensionsTable(3, objIncrement.Increment) = 18
        dblDimensionsTable(3, objIncrement.Increment) = 24
        dblDimensionsTable(3, objIncrement.Increment) = 20
        dblDimensionsTable(3, objIncrement.Increment) = 27
        dblDimensionsTable(3, objIncrement.Increment) = 23
        dblDimensionsTable(3, objIncrement.Increment) = 31
        dblDimensionsTable(3, objIncrement.Increment) = 23
        dblDimensionsTable(3, objIncrement.Increment) = 33
        dblDimensionsTable(3, objIncrement.Increment) = 23
        dblDimensionsTable(3, objIncrement.Increment) = 36
        dblDimensionsTable(3, objIncrement.Increment) = 23
        dblDimensionsTable(3, objIncrement.Increment) = 40
        dblDimensionsTable(3, objIncrement.Increment) = 25
        dblDimensionsTable(3, objIncrement.Increment) = 43
        dblDimensionsTable(3, objIncrement.Increment) = 28
        dblDimensionsTable(3, objIncrement.Increment) = 46
        dblDimensionsTable(3, objIncrement.Increment) = 31
        dblDimensionsTable(3, objIncrement.Increment) = 48
        dblDimensionsTable(3, objIncrement.Increment) = 31
        dblDimensionsTable(3, objIncrement.Increment) = 51
        dblDimensionsTable(3, objIncrement.Increment) = 31
        dblDimensionsTable(3, objIncrement.Increment) = 55
        dblDimensionsTable(3, objIncrement.Increment) = 33
        dblDimensionsTable(3, objIncrement.Increment) = 36
        dblDimensionsTable(3, objIncrement.Increment) = 40
        dblDimensionsTable(3, objIncrement.Increment) = 46

        objIncrement.Index = 0

        ' Column 4 is not sorted across entries (the fifth entry holds 24.5 and the sixth 24.3),
        ' so code that searches it cannot rely on ascending order.
        dblDimensionsTable(4, objIncrement.Increment) = 16.7
        dblDimensionsTable(4, objIncrement.Increment) = 18.3
        dblDimensionsTable(4, objIncrement.Increment) = 20.5
        dblDimensionsTable(4, objIncrement.Increment) = 21.5
        dblDimensionsTable(4, objIncrement.Increment) = 24.5
        dblDimensionsTable(4, objIncrement.Increment) = 24.3
        dblDimensionsTable(4, objIncrement.Increment) = 28.7
        dblDimensionsTable(4, objIncrement.Increment) = 29.7
        dblDimensionsTable(4, objIncrement.Increment) = 31.8
        dblDimensionsTable(4, objIncrement.Increment) = 34.2
        dblDimensionsTable(4, objIncrement.Increment) = 37.3
        dblDimensionsTable(4, objIncrement.Increment) = 40.9
        dblDimensionsTable(4, objIncrement.Increment) = 43.9
        dblDimensionsTable(4, objIncrement.Increment) = 47.5
        dblDimensionsTable(4, objIncrement.Increment) = 49.5
        dblDimensionsTable(4, objIncrement.Increment) = 54
        dblDimensionsTable(4, objIncrement.Increment) = 56.9
        dblDimensionsTable(4, objIncrement.Increment) = 59.5
        dblDimensionsTable(4, objIncrement.Increment) = 63.5
        dblDimensionsTable(4, objIncrement.Increment) = 65.5
        dblDimensionsTable(4, objIncrement.Increment) = 70
        dblDimensionsTable(4, objIncrement.Increment) = 71.2
        dblDimensionsTable(4, objIncrement.Increment) = 76.5
        dblDimensionsTable(4, objIncrement.Increment) = 75.6
        dblDimensionsTable(4, objIncrement.Increment) = 83.1
        dblDimensionsTable(4, objIncrement.Increment) = 82.9
        dblDimensionsTable(4, objIncrement.Increment) = 89.6
        dblDimensionsTable(4, objIncrement.Increment) = 89.4
        dblDimensionsTable(4, objIncrement.Increment) = 96.7
        dblDimensionsTable(4, objIncrement.Increment) = 96.9
        dblDimensionsTable(4, objIncrement.Increment) = 103
        dblDimensionsTable(4, objIncrement.Increment) = 102
        dblDimensionsTable(4, objIncrement.Increment) = 105
        dblDimensionsTable(4, objIncrement.Increment) = 114
        dblDimensionsTable(4, objIncrement.Increment) = 130

        objIncrement.Index = 0

        ' Column 5 is likewise unsorted across pairs: the seventeenth entry holds 73.1 and the
        ' eighteenth 71.5.
        dblDimensionsTable(5, objIncrement.Increment) = 23.3
        dblDimensionsTable(5, objIncrement.Increment) = 25.7
        dblDimensionsTable(5, objIncrement.Increment) = 28.5
        dblDimensionsTable(5, objIncrement.Increment) = 29
        dblDimensionsTable(5, objIncrement.Increment) = 32.5
        dblDimensionsTable(5, objIncrement.Increment) = 32.7
        dblDimensionsTable(5, objIncrement.Increment) = 38.3
        dblDimensionsTable(5, objIncrement.Increment) = 38.3
        dblDimensionsTable(5, objIncrement.Increment) = 42.2
        dblDimensionsTable(5, objIncrement.Increment) = 42.8
        dblDimensionsTable(5, objIncrement.Increment) = 49.7
        dblDimensionsTable(5, objIncrement.Increment) = 51.1
        dblDimensionsTable(5, objIncrement.Increment) = 58.1
        dblDimensionsTable(5, objIncrement.Increment) = 59.5
        dblDimensionsTable(5, objIncrement.Increment) = 65.4
        dblDimensionsTable(5, objIncrement.Increment) = 66
        dblDimensionsTable(5, objIncrement.Increment) = 73.1
        dblDimensionsTable(5, objIncrement.Increment) = 71.5
        dblDimensionsTable(5, objIncrement.Increment) = 81.5
        dblDimensionsTable(5, objIncrement.Increment) = 77.5
        dblDimensionsTable(5, objIncrement.Increment) = 90
        dblDimensionsTable(5, objIncrement.Increment) = 83.8
        dblDimensionsTable(5, objIncrement.Increment) = 98.5
        dblDimensionsTable(5, objIncrement.Increment) = 90.4
        dblDimensionsTable(5, objIncrement.Increment) = 107
        dblDimensionsTable(5, objIncrement.Increment) = 99.1
        dblDimensionsTable(5, objIncrement.Increment) = 115
        dblDimensionsTable(5, objIncrement.Increment) = 106
        dblDimensionsTable(5, objIncrement.Increment) = 124
        dblDimensionsTable(5, objIncrement.Increment) = 114
        dblDimensionsTable(5, objIncrement.Increment) = 132
        dblDimensionsTable(5, objIncrement.Increment) = 120
        dblDimensionsTable(5, objIncrement.Increment) = 125
        dblDimensionsTable(5, objIncrement.Increment) = 136
        dblDimensionsTable(5, objIncrement.Increment) = 154

        objIncrement.Index = 0

        ' Column 6 uses just six distinct values, 0.6, 1, 1.1, 1.5, 2 and 2.1, and many entries
        ' share each one.
        dblDimensionsTable(6, objIncrement.Increment) = 0.6
        dblDimensionsTable(6, objIncrement.Increment) = 0.6
        dblDimensionsTable(6, objIncrement.Increment) = 1
        dblDimensionsTable(6, objIncrement.Increment) = 0.6
        dblDimensionsTable(6, objIncrement.Increment) = 1
        dblDimensionsTable(6, objIncrement.Increment) = 0.6
        dblDimensionsTable(6, objIncrement.Increment) = 1
        dblDimensionsTable(6, objIncrement.Increment) = 1
        dblDimensionsTable(6, objIncrement.Increment) = 1.1
        dblDimensionsTable(6, objIncrement.Increment) = 1
        dblDimensionsTable(6, objIncrement.Increment) = 1.1
        dblDimensionsTable(6, objIncrement.Increment) = 1
        dblDimensionsTable(6, objIncrement.Increment) = 1.1
        dblDimensionsTable(6, objIncrement.Increment) = 1.1
        dblDimensionsTable(6, objIncrement.Increment) = 1.5
        dblDimensionsTable(6, objIncrement.Increment) = 1.1
        dblDimensionsTable(6, objIncrement.Increment) = 1.5
        dblDimensionsTable(6, objIncrement.Increment) = 1.1
        dblDimensionsTable(6, objIncrement.Increment) = 1.5
        dblDimensionsTable(6, objIncrement.Increment) = 1.1
        dblDimensionsTable(6, objIncrement.Increment) = 2
        dblDimensionsTable(6, objIncrement.Increment) = 1.5
        dblDimensionsTable(6, objIncrement.Increment) = 2
        dblDimensionsTable(6, objIncrement.Increment) = 1.5
        dblDimensionsTable(6, objIncrement.Increment) = 2.1
        dblDimensionsTable(6, objIncrement.Increment) = 1.5
        dblDimensionsTable(6, objIncrement.Increment) = 2.1
        dblDimensionsTable(6, objIncrement.Increment) = 1.5
        dblDimensionsTable(6, objIncrement.Increment) = 2.1
        dblDimensionsTable(6, objIncrement.Increment) = 1.5
        dblDimensionsTable(6, objIncrement.Increment) = 2.1
        dblDimensionsTable(6, objIncrement.Increment) = 2
        dblDimensionsTable(6, objIncrement.Increment) = 2
        dblDimensionsTable(6, objIncrement.Increment) = 2
        dblDimensionsTable(6, objIncrement.Increment) = 2.1

        ' The bound 35 is written out by hand and must match the number of assignments in each
        ' literal block and the upper bound given to ReDim. If an entry were added above without
        ' raising it, that entry's column 7 would stay 0.
        For lngCount = 1 To 35

            ' Column 7 is column 3 multiplied by 0.385 for each entry. The first entry's 14 gives
            ' 5.39, the third entry's 17 gives 6.545 and the last entry's 46 gives about 17.71. No
            ' rounding is applied, so results keep double-precision representation error.
            dblDimensionsTable(7, lngCount) = dblDimensionsTable(3, lngCount) * 0.385

        Next

        ' Setting the local to Nothing drops this method's reference to the counter before
        ' returning; the finished table stays in dblDimensionsTable for other code to read.
        objIncrement = Nothing

    End Sub

End Module
