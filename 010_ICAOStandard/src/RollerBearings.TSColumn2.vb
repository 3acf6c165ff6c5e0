' Writes a fixed list of 500 numeric literals into first index 2 of the two-dimensional
' module-level array dblDimensionsTable. Each value's row comes from one call to
' dblHolder.Increment(), so the order of the assignment lines is the row order of the data. The
' table is shared with the rest of the RollerBearings partial module, so anything that reads this
' column sees these rows only after this routine has run. Because no row number is written out,
' moving, adding or removing a line shifts every value after it.
Imports CX_ICAOCommon.ICAOCommon
Imports CX_ICAOCommon.Enums

Partial Module RollerBearings


    ''' <summary>
    ''' Private, so only code inside RollerBearings can call it. It takes no arguments and returns
    ''' nothing; its only effect is on dblDimensionsTable, and it writes only cells whose first
    ''' index is 2. It neither reads nor writes other columns of the table. Each run builds a new
    ''' counter at Index 0, so a second run starts from the same counter state as the first and
    ''' targets the same cells again.
    ''' </summary>
    Private Sub SetTSColumn2()

        ' This counter is the only source of row indices in the routine, and the object
        ' initializer sets its Index to 0 before the first assignment. Whether the first value
        ' lands in row 0 or row 1 depends on what Increment() returns from that starting state, so
        ' read ICIncrement before changing the start value or indexing this column by hand.
        Dim dblHolder As New ICIncrement With {.Index = 0}


        ' First of 500 assignments. Each line makes exactly one Increment() call, so the k-th line
        ' stores its value at the k-th index the counter returns; here 42 goes to the first
        ' result. The array must already be dimensioned, or this line raises
        ' NullReferenceException. Its second dimension must also reach the 500th result, or the
        ' runtime raises IndexOutOfRangeException partway through. In that case earlier rows are
        ' already written and later ones are left as they were.
        dblDimensionsTable(2, dblHolder.Increment()) = 42
        dblDimensionsTable(2, dblHolder.Increment()) = 40
        ' The right-hand sides are Integer literals, and each is converted to the array's element
        ' type on assignment. As a result, no entry this routine writes has a fractional part.
        dblDimensionsTable(2, dblHolder.Increment()) = 47
        ' Equal neighbouring values, such as 47 at the third and fourth calls, each get their own
        ' row, and nothing removes repeats. Deleting an apparent duplicate would pull every later
        ' value one row earlier.
        dblDimensionsTable(2, dblHolder.Increment()) = 47
        ' 37, written at the fifth call, is the smallest value in the whole list; every literal
        ' lies between 37 and 480. The values are not sorted: 47 comes just before this 37. Code
        ' that reads this column cannot assume ascending order when it searches it.
        dblDimensionsTable(2, dblHolder.Increment()) = 37
        dblDimensionsTable(2, dblHolder.Increment()) = 42
        dblDimensionsTable(2, dblHolder.Increment()) = 45
        dblDimensionsTable(2, dblHolder.Increment()) = 45
        dblDimensionsTable(2, dblHolder.Increment()) = 47
        dblDimensionsTable(2, dblHolder.Increment()) = 47
        ' To find which counter result a value belongs to, count assignment lines from the first
        ' one. This line is the eleventh, so its 50 is stored at the eleventh index Increment()
        ' yields.
        dblDimensionsTable(2, dblHolder.Increment()) = 50
        dblDimensionsTable(2, dblHolder.Increment()) = 52
        dblDimensionsTable(2, dblHolder.Increment()) = 52
        ' The values climb and then fall back again and again: 52 at the thirteenth call is
        ' followed by 40 at this fourteenth. The routine enforces no relation between neighbouring
        ' rows, so these drops are part of the data.
        dblDimensionsTable(2, dblHolder.Increment()) = 40
        dblDimensionsTable(2, dblHolder.Increment()) = 44
        dblDimensionsTable(2, dblHolder.Increment()) = 47
        dblDimensionsTable(2, dblHolder.Increment()) = 47
        dblDimensionsTable(2, dblHolder.Increment()) = 52
        dblDimensionsTable(2, dblHolder.Increment()) = 42
        dblDimensionsTable(2, dblHolder.Increment()) = 47
        dblDimensionsTable(2, dblHolder.Increment()) = 47
        dblDimensionsTable(2, dblHolder.Increment()) = 50
        dblDimensionsTable(2, dblHolder.Increment()) = 50
        dblDimensionsTable(2, dblHolder.Increment()) = 52
        dblDimensionsTable(2, dblHolder.Increment()) = 52
        dblDimensionsTable(2, dblHolder.Increment()) = 52
        dblDimensionsTable(2, dblHolder.Increment()) = 58
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        ' The thirtieth call stores 62, and the next call falls to 52. The same rise-then-drop
        ' shape repeats down the list at uneven lengths, so the position of a drop cannot be
        ' worked out from a fixed stride.
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 52
        dblDimensionsTable(2, dblHolder.Increment()) = 55
        dblDimensionsTable(2, dblHolder.Increment()) = 55
        dblDimensionsTable(2, dblHolder.Increment()) = 58
        dblDimensionsTable(2, dblHolder.Increment()) = 58
        dblDimensionsTable(2, dblHolder.Increment()) = 65
        dblDimensionsTable(2, dblHolder.Increment()) = 55
        dblDimensionsTable(2, dblHolder.Increment()) = 55
        dblDimensionsTable(2, dblHolder.Increment()) = 58
        dblDimensionsTable(2, dblHolder.Increment()) = 60
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 68
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        ' Here 72 at the forty-ninth call gives way to 52 at the fiftieth. Any code that depends
        ' on where these drops fall must count calls exactly as listed, because the stretches
        ' between drops differ in length.
        dblDimensionsTable(2, dblHolder.Increment()) = 52
        dblDimensionsTable(2, dblHolder.Increment()) = 58
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 65
        dblDimensionsTable(2, dblHolder.Increment()) = 65
        dblDimensionsTable(2, dblHolder.Increment()) = 65
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 75
        dblDimensionsTable(2, dblHolder.Increment()) = 55
        dblDimensionsTable(2, dblHolder.Increment()) = 60
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 68
        dblDimensionsTable(2, dblHolder.Increment()) = 70
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 62
        dblDimensionsTable(2, dblHolder.Increment()) = 68
        dblDimensionsTable(2, dblHolder.Increment()) = 68
        dblDimensionsTable(2, dblHolder.Increment()) = 75
        dblDimensionsTable(2, dblHolder.Increment()) = 75
        dblDimensionsTable(2, dblHolder.Increment()) = 75
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 68
        dblDimensionsTable(2, dblHolder.Increment()) = 75
        dblDimensionsTable(2, dblHolder.Increment()) = 75
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        ' Checkpoint: this is the 100th assignment, and its value is 100. The 200th holds 120, the
        ' 300th 190, the 400th 210 and the 500th 480. These anchors give a quick way to confirm
        ' that an edit has not shifted the list.
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 72
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 82
        dblDimensionsTable(2, dblHolder.Increment()) = 84
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 105
        dblDimensionsTable(2, dblHolder.Increment()) = 105
        dblDimensionsTable(2, dblHolder.Increment()) = 105
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        ' After 110 at the 126th call, the value drops to 80 at this 127th. A value entered on the
        ' wrong side of a drop like this would land one row away from the neighbours it was meant
        ' to sit between.
        dblDimensionsTable(2, dblHolder.Increment()) = 80
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 105
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 85
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 95
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 90
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 105
        dblDimensionsTable(2, dblHolder.Increment()) = 105
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 135
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 100
        dblDimensionsTable(2, dblHolder.Increment()) = 105
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        ' 200th assignment, value 120. Up to this point no entry exceeds 140, which was first
        ' reached at the 189th call. The larger values all come later in the list.
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 105
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 115
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 135
        dblDimensionsTable(2, dblHolder.Increment()) = 135
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        ' To change a single entry, edit the literal on its own line and leave the number of lines
        ' unchanged. To add a row, insert a line where its index belongs and expect every later
        ' row to move down by one. That includes the final 480, which would then need one more
        ' index than before.
        dblDimensionsTable(2, dblHolder.Increment()) = 110
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 135
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        ' The value falls from 170 at the 257th call to 120 here at the 258th. Within a stretch
        ' the values rise or stay the same, as in 125, 130, 130, 130, 130, 130 just after this
        ' line, but equal runs are not limited in length.
        dblDimensionsTable(2, dblHolder.Increment()) = 120
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 135
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 125
        dblDimensionsTable(2, dblHolder.Increment()) = 135
        dblDimensionsTable(2, dblHolder.Increment()) = 135
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 155
        dblDimensionsTable(2, dblHolder.Increment()) = 155
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 165
        dblDimensionsTable(2, dblHolder.Increment()) = 165
        dblDimensionsTable(2, dblHolder.Increment()) = 175
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        ' 300th assignment, value 190. This sits inside a run of four 190s that ends at the 302nd
        ' call, after which the value drops to 130.
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 130
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 155
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 140
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 155
        dblDimensionsTable(2, dblHolder.Increment()) = 155
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 165
        dblDimensionsTable(2, dblHolder.Increment()) = 165
        dblDimensionsTable(2, dblHolder.Increment()) = 175
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 215
        dblDimensionsTable(2, dblHolder.Increment()) = 215
        dblDimensionsTable(2, dblHolder.Increment()) = 215
        dblDimensionsTable(2, dblHolder.Increment()) = 215
        dblDimensionsTable(2, dblHolder.Increment()) = 145
        dblDimensionsTable(2, dblHolder.Increment()) = 150
        dblDimensionsTable(2, dblHolder.Increment()) = 155
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 160
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 175
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 225
        dblDimensionsTable(2, dblHolder.Increment()) = 225
        ' After 225 at the 359th call, this 360th call writes 200, a fall within what would
        ' otherwise look like a rising stretch. That is another reason not to treat any part of
        ' this column as ordered.
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 210
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 165
        dblDimensionsTable(2, dblHolder.Increment()) = 165
        dblDimensionsTable(2, dblHolder.Increment()) = 170
        dblDimensionsTable(2, dblHolder.Increment()) = 175
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 215
        dblDimensionsTable(2, dblHolder.Increment()) = 215
        dblDimensionsTable(2, dblHolder.Increment()) = 220
        ' 260 appears at the 379th, 380th and 381st calls, and 180 follows at the 382nd. Repeated
        ' values at the top of a stretch are common through this part of the list.
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 180
        dblDimensionsTable(2, dblHolder.Increment()) = 185
        dblDimensionsTable(2, dblHolder.Increment()) = 185
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 210
        dblDimensionsTable(2, dblHolder.Increment()) = 230
        dblDimensionsTable(2, dblHolder.Increment()) = 230
        dblDimensionsTable(2, dblHolder.Increment()) = 230
        dblDimensionsTable(2, dblHolder.Increment()) = 280
        dblDimensionsTable(2, dblHolder.Increment()) = 280
        dblDimensionsTable(2, dblHolder.Increment()) = 190
        dblDimensionsTable(2, dblHolder.Increment()) = 195
        dblDimensionsTable(2, dblHolder.Increment()) = 200
        dblDimensionsTable(2, dblHolder.Increment()) = 205
        dblDimensionsTable(2, dblHolder.Increment()) = 210
        ' 400th assignment, value 210. From around here the stretches between drops grow shorter
        ' and the values larger, reaching 300 and above within a few calls.
        dblDimensionsTable(2, dblHolder.Increment()) = 210
        dblDimensionsTable(2, dblHolder.Increment()) = 215
        dblDimensionsTable(2, dblHolder.Increment()) = 220
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 250
        dblDimensionsTable(2, dblHolder.Increment()) = 250
        dblDimensionsTable(2, dblHolder.Increment()) = 300
        dblDimensionsTable(2, dblHolder.Increment()) = 300
        dblDimensionsTable(2, dblHolder.Increment()) = 210
        dblDimensionsTable(2, dblHolder.Increment()) = 210
        dblDimensionsTable(2, dblHolder.Increment()) = 215
        dblDimensionsTable(2, dblHolder.Increment()) = 225
        dblDimensionsTable(2, dblHolder.Increment()) = 225
        dblDimensionsTable(2, dblHolder.Increment()) = 225
        dblDimensionsTable(2, dblHolder.Increment()) = 235
        dblDimensionsTable(2, dblHolder.Increment()) = 250
        dblDimensionsTable(2, dblHolder.Increment()) = 270
        dblDimensionsTable(2, dblHolder.Increment()) = 270
        dblDimensionsTable(2, dblHolder.Increment()) = 320
        dblDimensionsTable(2, dblHolder.Increment()) = 320
        dblDimensionsTable(2, dblHolder.Increment()) = 220
        dblDimensionsTable(2, dblHolder.Increment()) = 220
        dblDimensionsTable(2, dblHolder.Increment()) = 225
        dblDimensionsTable(2, dblHolder.Increment()) = 235
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 245
        dblDimensionsTable(2, dblHolder.Increment()) = 290
        dblDimensionsTable(2, dblHolder.Increment()) = 290
        dblDimensionsTable(2, dblHolder.Increment()) = 340
        dblDimensionsTable(2, dblHolder.Increment()) = 230
        dblDimensionsTable(2, dblHolder.Increment()) = 230
        dblDimensionsTable(2, dblHolder.Increment()) = 230
        dblDimensionsTable(2, dblHolder.Increment()) = 235
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 245
        dblDimensionsTable(2, dblHolder.Increment()) = 255
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 310
        dblDimensionsTable(2, dblHolder.Increment()) = 310
        dblDimensionsTable(2, dblHolder.Increment()) = 360
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 240
        dblDimensionsTable(2, dblHolder.Increment()) = 245
        dblDimensionsTable(2, dblHolder.Increment()) = 250
        dblDimensionsTable(2, dblHolder.Increment()) = 250
        dblDimensionsTable(2, dblHolder.Increment()) = 255
        dblDimensionsTable(2, dblHolder.Increment()) = 265
        dblDimensionsTable(2, dblHolder.Increment()) = 280
        dblDimensionsTable(2, dblHolder.Increment()) = 320
        dblDimensionsTable(2, dblHolder.Increment()) = 320
        ' The 451st call writes 255 after 320 at the 450th. Each drop lands on a value higher than
        ' the previous drop's, rising from 240 at the 441st call to 255 here, though the routine
        ' itself never checks this.
        dblDimensionsTable(2, dblHolder.Increment()) = 255
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 260
        dblDimensionsTable(2, dblHolder.Increment()) = 270
        dblDimensionsTable(2, dblHolder.Increment()) = 280
        dblDimensionsTable(2, dblHolder.Increment()) = 290
        dblDimensionsTable(2, dblHolder.Increment()) = 340
        dblDimensionsTable(2, dblHolder.Increment()) = 265
        dblDimensionsTable(2, dblHolder.Increment()) = 270
        dblDimensionsTable(2, dblHolder.Increment()) = 270
        dblDimensionsTable(2, dblHolder.Increment()) = 280
        dblDimensionsTable(2, dblHolder.Increment()) = 280
        dblDimensionsTable(2, dblHolder.Increment()) = 290
        dblDimensionsTable(2, dblHolder.Increment()) = 300
        dblDimensionsTable(2, dblHolder.Increment()) = 310
        dblDimensionsTable(2, dblHolder.Increment()) = 360
        dblDimensionsTable(2, dblHolder.Increment()) = 360
        dblDimensionsTable(2, dblHolder.Increment()) = 285
        dblDimensionsTable(2, dblHolder.Increment()) = 290
        dblDimensionsTable(2, dblHolder.Increment()) = 290
        dblDimensionsTable(2, dblHolder.Increment()) = 300
        dblDimensionsTable(2, dblHolder.Increment()) = 300
        dblDimensionsTable(2, dblHolder.Increment()) = 340
        ' The last stretches are short: 305 to 360 over six calls starting here, then 325 to 400,
        ' then 360 to 420. Each short stretch begins below where the one before it ended.
        dblDimensionsTable(2, dblHolder.Increment()) = 305
        dblDimensionsTable(2, dblHolder.Increment()) = 310
        dblDimensionsTable(2, dblHolder.Increment()) = 320
        dblDimensionsTable(2, dblHolder.Increment()) = 320
        dblDimensionsTable(2, dblHolder.Increment()) = 320
        dblDimensionsTable(2, dblHolder.Increment()) = 360
        dblDimensionsTable(2, dblHolder.Increment()) = 325
        dblDimensionsTable(2, dblHolder.Increment()) = 330
        dblDimensionsTable(2, dblHolder.Increment()) = 340
        dblDimensionsTable(2, dblHolder.Increment()) = 340
        dblDimensionsTable(2, dblHolder.Increment()) = 360
        dblDimensionsTable(2, dblHolder.Increment()) = 400
        ' The 489th call writes 360 after 400 at the 488th. In the final twelve calls the drops
        ' come every three or four rows.
        dblDimensionsTable(2, dblHolder.Increment()) = 360
        dblDimensionsTable(2, dblHolder.Increment()) = 370
        dblDimensionsTable(2, dblHolder.Increment()) = 380
        dblDimensionsTable(2, dblHolder.Increment()) = 420
        dblDimensionsTable(2, dblHolder.Increment()) = 400
        dblDimensionsTable(2, dblHolder.Increment()) = 420
        dblDimensionsTable(2, dblHolder.Increment()) = 460
        dblDimensionsTable(2, dblHolder.Increment()) = 420
        dblDimensionsTable(2, dblHolder.Increment()) = 440
        ' 480 is the largest value, written at the 498th call and again at the 500th, with 460
        ' between them at the 499th. The list ends with the same rise-and-fall shape seen
        ' throughout.
        dblDimensionsTable(2, dblHolder.Increment()) = 480
        dblDimensionsTable(2, dblHolder.Increment()) = 460
        ' Last of the 500 assignments and the 500th Increment() call. The highest row index this
        ' routine touches is whatever the counter returns here, so the table's second dimension
        ' must reach at least that value.
        dblDimensionsTable(2, dblHolder.Increment()) = 480

        ' Clears the local reference to the counter before the routine returns; nothing after this
        ' line uses dblHolder. The table keeps its values because each one was stored in its array
        ' cell at assignment, independent of the counter object.
        dblHolder = Nothing

    End Sub

End Module
