' Fills the shared array dblDimensionsTable with a fixed catalogue of 46 thrust bearing sizes, one
' size per column and one dimension per row, so that other code in the ThrustBearings module can
' read a size by column. Rows 1 to 7 are typed in by hand, in the same column order in every row,
' using an ICIncrement counter that is reset to zero before each row. Row 8 is then computed from
' rows 2 and 4 for every column. The table must be filled before anything reads these rows,
' because the ReDim here discards whatever the array held before.
#Region "Imports"

Imports System.Math
Imports IronCAD
Imports IronCAD.Standard
Imports ICADApp = IronCAD.Standard.Application
Imports ICAOCommon

#End Region

Partial Module ThrustBearings

#Region "Parameters"

    ''' <summary>
    ''' Builds the whole table in one pass and keeps no other state. A given column means the same
    ''' bearing in every row, so to add, remove or reorder a size you must make the same edit in
    ''' each of the seven typed rows, then update the 46 in the ReDim and in the closing loop.
    ''' </summary>
    Sub SetTDADimensions()
        ' Supplies the column index for each assignment. Each read of I.Increment moves it to the
        ' next column, which is why the rows are plain runs of assignments with no explicit column
        ' numbers.
        Dim I As New ICIncrement
        I.Index = 0

        ' Without Preserve, ReDim throws away any earlier contents and sets every cell to zero.
        ' Bounds of 8 and 46 give indices 0 to 8 and 0 to 46, which cover rows 1 to 8 and the
        ' columns 1 to 46 that the closing loop reads. No code here writes row 0.
        ReDim dblDimensionsTable(8, 46)

        ' Every row block resets the counter to zero first, so its 46 values start at the same
        ' column as the block before and line up by position. A block with a missing or extra
        ' assignment would shift every later size in that row against the other rows.
        I.Index = 0
        'The Inner Diameter (d)
        dblDimensionsTable(1, I.Increment) = 10
        ' Along this row the bore values never decrease, and many repeat (30 appears five times).
        ' A bore on its own does not pick out a column, so a lookup must also match on other rows.
        dblDimensionsTable(1, I.Increment) = 15
        dblDimensionsTable(1, I.Increment) = 20
        dblDimensionsTable(1, I.Increment) = 20
        dblDimensionsTable(1, I.Increment) = 20
        dblDimensionsTable(1, I.Increment) = 25
        dblDimensionsTable(1, I.Increment) = 25
        dblDimensionsTable(1, I.Increment) = 25
        dblDimensionsTable(1, I.Increment) = 30
        dblDimensionsTable(1, I.Increment) = 30
        dblDimensionsTable(1, I.Increment) = 30
        dblDimensionsTable(1, I.Increment) = 30
        dblDimensionsTable(1, I.Increment) = 30
        dblDimensionsTable(1, I.Increment) = 35
        dblDimensionsTable(1, I.Increment) = 35
        dblDimensionsTable(1, I.Increment) = 35
        dblDimensionsTable(1, I.Increment) = 40
        dblDimensionsTable(1, I.Increment) = 40
        dblDimensionsTable(1, I.Increment) = 45
        dblDimensionsTable(1, I.Increment) = 45
        dblDimensionsTable(1, I.Increment) = 45
        dblDimensionsTable(1, I.Increment) = 50
        dblDimensionsTable(1, I.Increment) = 50
        dblDimensionsTable(1, I.Increment) = 50
        dblDimensionsTable(1, I.Increment) = 55
        dblDimensionsTable(1, I.Increment) = 55
        dblDimensionsTable(1, I.Increment) = 55
        dblDimensionsTable(1, I.Increment) = 60
        dblDimensionsTable(1, I.Increment) = 60
        dblDimensionsTable(1, I.Increment) = 65
        dblDimensionsTable(1, I.Increment) = 65
        dblDimensionsTable(1, I.Increment) = 70
        dblDimensionsTable(1, I.Increment) = 75
        dblDimensionsTable(1, I.Increment) = 85
        dblDimensionsTable(1, I.Increment) = 85
        dblDimensionsTable(1, I.Increment) = 95
        dblDimensionsTable(1, I.Increment) = 100
        dblDimensionsTable(1, I.Increment) = 100
        dblDimensionsTable(1, I.Increment) = 110
        dblDimensionsTable(1, I.Increment) = 120
        dblDimensionsTable(1, I.Increment) = 130
        dblDimensionsTable(1, I.Increment) = 130
        dblDimensionsTable(1, I.Increment) = 140
        dblDimensionsTable(1, I.Increment) = 150
        dblDimensionsTable(1, I.Increment) = 150
        dblDimensionsTable(1, I.Increment) = 150

        ' The reset lines this row up with the bore row, so the nth value here belongs to the nth
        ' bore. Within a run of equal bores the values here never decrease, for example 47, 52, 70
        ' for the three bores of 20.
        I.Index = 0
        'The Outer Diameter (D)
        dblDimensionsTable(2, I.Increment) = 32
        ' Even bore and this diameter together are not unique. The 10th and 11th entries are both
        ' 30 and 68, and they differ only in the rows below (36 and 44 in the width row, 42 and 37
        ' in the shoulder row). A search on those two rows alone returns whichever of the two it
        ' meets first.
        dblDimensionsTable(2, I.Increment) = 40
        dblDimensionsTable(2, I.Increment) = 47
        dblDimensionsTable(2, I.Increment) = 52
        dblDimensionsTable(2, I.Increment) = 70
        dblDimensionsTable(2, I.Increment) = 52
        dblDimensionsTable(2, I.Increment) = 60
        dblDimensionsTable(2, I.Increment) = 80
        dblDimensionsTable(2, I.Increment) = 62
        dblDimensionsTable(2, I.Increment) = 68
        dblDimensionsTable(2, I.Increment) = 68
        dblDimensionsTable(2, I.Increment) = 78
        dblDimensionsTable(2, I.Increment) = 90
        dblDimensionsTable(2, I.Increment) = 73
        dblDimensionsTable(2, I.Increment) = 85
        dblDimensionsTable(2, I.Increment) = 100
        dblDimensionsTable(2, I.Increment) = 78
        dblDimensionsTable(2, I.Increment) = 95
        dblDimensionsTable(2, I.Increment) = 90
        dblDimensionsTable(2, I.Increment) = 105
        dblDimensionsTable(2, I.Increment) = 120
        dblDimensionsTable(2, I.Increment) = 95
        dblDimensionsTable(2, I.Increment) = 110
        dblDimensionsTable(2, I.Increment) = 130
        dblDimensionsTable(2, I.Increment) = 100
        dblDimensionsTable(2, I.Increment) = 115
        dblDimensionsTable(2, I.Increment) = 125
        dblDimensionsTable(2, I.Increment) = 110
        dblDimensionsTable(2, I.Increment) = 135
        dblDimensionsTable(2, I.Increment) = 115
        dblDimensionsTable(2, I.Increment) = 140
        dblDimensionsTable(2, I.Increment) = 125
        dblDimensionsTable(2, I.Increment) = 135
        dblDimensionsTable(2, I.Increment) = 150
        dblDimensionsTable(2, I.Increment) = 170
        dblDimensionsTable(2, I.Increment) = 160
        dblDimensionsTable(2, I.Increment) = 170
        dblDimensionsTable(2, I.Increment) = 210
        dblDimensionsTable(2, I.Increment) = 190
        dblDimensionsTable(2, I.Increment) = 200
        dblDimensionsTable(2, I.Increment) = 215
        dblDimensionsTable(2, I.Increment) = 250
        dblDimensionsTable(2, I.Increment) = 225
        dblDimensionsTable(2, I.Increment) = 240
        dblDimensionsTable(2, I.Increment) = 250
        dblDimensionsTable(2, I.Increment) = 280

        ' Resets again so the widths fall under the same sizes as the two diameter rows above.
        I.Index = 0
        'Thrust Bearing Width (T)
        dblDimensionsTable(3, I.Increment) = 22
        ' Within a run of equal bores the width grows as the outer diameter grows. For bore 20 it
        ' goes 22, 28, 52 against outer diameters 47, 52, 70.
        dblDimensionsTable(3, I.Increment) = 26
        dblDimensionsTable(3, I.Increment) = 28
        dblDimensionsTable(3, I.Increment) = 34
        dblDimensionsTable(3, I.Increment) = 52
        dblDimensionsTable(3, I.Increment) = 29
        dblDimensionsTable(3, I.Increment) = 38
        dblDimensionsTable(3, I.Increment) = 59
        dblDimensionsTable(3, I.Increment) = 34
        dblDimensionsTable(3, I.Increment) = 36
        dblDimensionsTable(3, I.Increment) = 44
        dblDimensionsTable(3, I.Increment) = 49
        dblDimensionsTable(3, I.Increment) = 65
        dblDimensionsTable(3, I.Increment) = 37
        dblDimensionsTable(3, I.Increment) = 52
        dblDimensionsTable(3, I.Increment) = 72
        dblDimensionsTable(3, I.Increment) = 39
        dblDimensionsTable(3, I.Increment) = 58
        dblDimensionsTable(3, I.Increment) = 45
        dblDimensionsTable(3, I.Increment) = 64
        dblDimensionsTable(3, I.Increment) = 87
        dblDimensionsTable(3, I.Increment) = 46
        dblDimensionsTable(3, I.Increment) = 64
        dblDimensionsTable(3, I.Increment) = 93
        dblDimensionsTable(3, I.Increment) = 47
        dblDimensionsTable(3, I.Increment) = 65
        dblDimensionsTable(3, I.Increment) = 72
        dblDimensionsTable(3, I.Increment) = 47
        dblDimensionsTable(3, I.Increment) = 79
        dblDimensionsTable(3, I.Increment) = 48
        dblDimensionsTable(3, I.Increment) = 79
        dblDimensionsTable(3, I.Increment) = 55
        dblDimensionsTable(3, I.Increment) = 62
        dblDimensionsTable(3, I.Increment) = 67
        dblDimensionsTable(3, I.Increment) = 97
        dblDimensionsTable(3, I.Increment) = 67
        dblDimensionsTable(3, I.Increment) = 68
        dblDimensionsTable(3, I.Increment) = 123
        dblDimensionsTable(3, I.Increment) = 80
        dblDimensionsTable(3, I.Increment) = 81
        dblDimensionsTable(3, I.Increment) = 89
        dblDimensionsTable(3, I.Increment) = 140
        dblDimensionsTable(3, I.Increment) = 90
        dblDimensionsTable(3, I.Increment) = 97
        dblDimensionsTable(3, I.Increment) = 98
        dblDimensionsTable(3, I.Increment) = 153


        ' Resets so each shoulder diameter matches its size by position. Row 8 later subtracts
        ' this row from row 2 column by column, so any misalignment here changes that derived row
        ' as well.
        I.Index = 0
        'The Shoulder Diameter (d1)
        dblDimensionsTable(4, I.Increment) = 17
        ' This row is not sorted. The 11th value (37) is smaller than the 10th (42), and the last
        ' (174) is smaller than the one before it (183), so code must not assume it rises with
        ' column.
        dblDimensionsTable(4, I.Increment) = 22
        dblDimensionsTable(4, I.Increment) = 27
        dblDimensionsTable(4, I.Increment) = 27
        dblDimensionsTable(4, I.Increment) = 32
        dblDimensionsTable(4, I.Increment) = 32
        dblDimensionsTable(4, I.Increment) = 32
        dblDimensionsTable(4, I.Increment) = 37
        dblDimensionsTable(4, I.Increment) = 37
        dblDimensionsTable(4, I.Increment) = 42
        dblDimensionsTable(4, I.Increment) = 37
        dblDimensionsTable(4, I.Increment) = 42
        dblDimensionsTable(4, I.Increment) = 42
        dblDimensionsTable(4, I.Increment) = 47
        dblDimensionsTable(4, I.Increment) = 47
        dblDimensionsTable(4, I.Increment) = 47
        dblDimensionsTable(4, I.Increment) = 52
        dblDimensionsTable(4, I.Increment) = 52
        dblDimensionsTable(4, I.Increment) = 57
        dblDimensionsTable(4, I.Increment) = 57
        dblDimensionsTable(4, I.Increment) = 57
        dblDimensionsTable(4, I.Increment) = 62
        dblDimensionsTable(4, I.Increment) = 62
        dblDimensionsTable(4, I.Increment) = 62
        dblDimensionsTable(4, I.Increment) = 67
        dblDimensionsTable(4, I.Increment) = 67
        dblDimensionsTable(4, I.Increment) = 72
        dblDimensionsTable(4, I.Increment) = 77
        dblDimensionsTable(4, I.Increment) = 77
        dblDimensionsTable(4, I.Increment) = 82
        dblDimensionsTable(4, I.Increment) = 82
        dblDimensionsTable(4, I.Increment) = 88
        dblDimensionsTable(4, I.Increment) = 93
        dblDimensionsTable(4, I.Increment) = 103
        dblDimensionsTable(4, I.Increment) = 103
        dblDimensionsTable(4, I.Increment) = 113
        dblDimensionsTable(4, I.Increment) = 123
        dblDimensionsTable(4, I.Increment) = 123
        dblDimensionsTable(4, I.Increment) = 133
        dblDimensionsTable(4, I.Increment) = 143
        dblDimensionsTable(4, I.Increment) = 153
        dblDimensionsTable(4, I.Increment) = 154
        dblDimensionsTable(4, I.Increment) = 163
        dblDimensionsTable(4, I.Increment) = 173
        dblDimensionsTable(4, I.Increment) = 183
        dblDimensionsTable(4, I.Increment) = 174

        ' Resets so the heights line up with the sizes above.
        I.Index = 0
        'The Height (H)
        dblDimensionsTable(5, I.Increment) = 5
        ' Within one bore the height follows the width. For the two 30/68 entries the heights are
        ' 9 and 10, matching widths 36 and 44, which is one more way those two look-alike sizes
        ' differ.
        dblDimensionsTable(5, I.Increment) = 6
        dblDimensionsTable(5, I.Increment) = 7
        dblDimensionsTable(5, I.Increment) = 8
        dblDimensionsTable(5, I.Increment) = 12
        dblDimensionsTable(5, I.Increment) = 7
        dblDimensionsTable(5, I.Increment) = 9
        dblDimensionsTable(5, I.Increment) = 14
        dblDimensionsTable(5, I.Increment) = 8
        dblDimensionsTable(5, I.Increment) = 9
        dblDimensionsTable(5, I.Increment) = 10
        dblDimensionsTable(5, I.Increment) = 12
        dblDimensionsTable(5, I.Increment) = 15
        dblDimensionsTable(5, I.Increment) = 9
        dblDimensionsTable(5, I.Increment) = 12
        dblDimensionsTable(5, I.Increment) = 17
        dblDimensionsTable(5, I.Increment) = 9
        dblDimensionsTable(5, I.Increment) = 14
        dblDimensionsTable(5, I.Increment) = 10
        dblDimensionsTable(5, I.Increment) = 15
        dblDimensionsTable(5, I.Increment) = 20
        dblDimensionsTable(5, I.Increment) = 10
        dblDimensionsTable(5, I.Increment) = 15
        dblDimensionsTable(5, I.Increment) = 21
        dblDimensionsTable(5, I.Increment) = 10
        dblDimensionsTable(5, I.Increment) = 15
        dblDimensionsTable(5, I.Increment) = 16
        dblDimensionsTable(5, I.Increment) = 10
        dblDimensionsTable(5, I.Increment) = 18
        dblDimensionsTable(5, I.Increment) = 10
        dblDimensionsTable(5, I.Increment) = 18
        dblDimensionsTable(5, I.Increment) = 12
        dblDimensionsTable(5, I.Increment) = 14
        dblDimensionsTable(5, I.Increment) = 15
        dblDimensionsTable(5, I.Increment) = 21
        dblDimensionsTable(5, I.Increment) = 15
        dblDimensionsTable(5, I.Increment) = 15
        dblDimensionsTable(5, I.Increment) = 27
        dblDimensionsTable(5, I.Increment) = 18
        dblDimensionsTable(5, I.Increment) = 18
        dblDimensionsTable(5, I.Increment) = 20
        dblDimensionsTable(5, I.Increment) = 31
        dblDimensionsTable(5, I.Increment) = 20
        dblDimensionsTable(5, I.Increment) = 21
        dblDimensionsTable(5, I.Increment) = 21
        dblDimensionsTable(5, I.Increment) = 33

        ' Resets for the chamfer row. These values are fractional (0.6, 1.1, 1.5, 2.1, 3), and the
        ' array is Double, so they are stored without truncation.
        I.Index = 0
        'The Radius of Chamfer (r)
        dblDimensionsTable(6, I.Increment) = 0.6
        ' The values here do not follow the bore order strictly. For example, the three bore-25
        ' entries have 0.6, 1 and 1.1, set by the outer diameter of each size rather than by its
        ' bore.
        dblDimensionsTable(6, I.Increment) = 0.6
        dblDimensionsTable(6, I.Increment) = 0.6
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 0.6
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 1.1
        dblDimensionsTable(6, I.Increment) = 2.1
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 2.1
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 1.5
        dblDimensionsTable(6, I.Increment) = 3

        ' Resets for the last typed row. After its 46 assignments every cell from rows 1 to 7 in
        ' columns 1 to 46 is meant to be filled, and row 8 is left for the loop below.
        I.Index = 0
        'The Radius of Blend (r1)
        dblDimensionsTable(7, I.Increment) = 0.3
        ' At a given column this value is not always below the chamfer row. At the 45th size it is
        ' 2 against a chamfer of 1.5, so code that needs an order between the two must check it
        ' per column.
        dblDimensionsTable(7, I.Increment) = 0.3
        dblDimensionsTable(7, I.Increment) = 0.3
        dblDimensionsTable(7, I.Increment) = 0.3
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.3
        dblDimensionsTable(7, I.Increment) = 0.3
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.3
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.3
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 0.6
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1
        dblDimensionsTable(7, I.Increment) = 1.1
        dblDimensionsTable(7, I.Increment) = 1.1
        dblDimensionsTable(7, I.Increment) = 1.1
        dblDimensionsTable(7, I.Increment) = 1.1
        dblDimensionsTable(7, I.Increment) = 1.1
        dblDimensionsTable(7, I.Increment) = 1.1
        dblDimensionsTable(7, I.Increment) = 1.1
        dblDimensionsTable(7, I.Increment) = 1.1
        dblDimensionsTable(7, I.Increment) = 2
        dblDimensionsTable(7, I.Increment) = 1.1

        ' Computes row 8 for each of the 46 columns from that column's row 2 and row 4. It runs
        ' after all typed rows are filled because it reads them. The indices here are fixed at 1
        ' to 46 and do not use the counter, so these bounds must change whenever the number of
        ' sizes does.
        For k As Int32 = 1 To 46
            ' Subtraction is in parentheses, and / and * share one precedence level and are
            ' applied left to right, so the result is ((D − d1) / 2) × 0.9, that is, 90 % of half
            ' the gap between the two diameters. For D=68 and d1=42 it gives 13 × 0.9 = 11.7. For
            ' D=68 and d1=37 it gives 15.5 × 0.9 = 13.95. For D=280 and d1=174 it gives 53 × 0.9 =
            ' 47.7.
            dblDimensionsTable(8, k) = (dblDimensionsTable(2, k) - dblDimensionsTable(4, k)) / 2 * 0.9
        Next

        ' Clears only the local counter. The filled table stays in dblDimensionsTable, which is
        ' not local to this method and so remains after the call returns.
        I = Nothing
    End Sub

#End Region

End Module
