Partial Module RollerBearings
#Region "Vaiables/Structures/Enumerations"

#End Region '"Vaiables/Structures/Enumerations"
#Region "Public Routines"


#End Region '"Public Routines"
#Region "Private Routines"

    ''' <summary>
    ''' Fills column 3 of dblDimensionsTable with one catalogue measurement per bearing size, in
    ''' table order. Row n here must describe the same bearing as row n in every other column of the
    ''' table. That is the only link between this column and the rest.
    ''' </summary>
    Private Sub SetTSColumn3()
        ' This counter is local, so nothing carries over between calls. Each call rewrites the
        ' same 500 rows starting from the index set below.
        Dim iic As New ICIncrement

        ' The counter must start at 0 before the first write. Any other start value moves all 500
        ' values to other rows. The rows they leave behind keep whatever they held before.
        iic.Index = 0

        ' Every line below takes the next row index from iic.Increment, so the row a value lands
        ' in depends only on its position in this list. Inserting, deleting or swapping a line
        ' moves every later value to another bearing's row, and nothing reports an error. There
        ' are 500 values, from this line to the last, so dblDimensionsTable must already have at
        ' least 500 rows past the start index. Otherwise the first write past the end raises
        ' IndexOutOfRangeException, and the later rows stay unfilled.
        dblDimensionsTable(3, iic.Increment) = 14.25
        ' The second value written, so it lands one row below the 14.25 above. A line's position
        ' is the number of writes above it plus one. The markers at the 100th, 200th, 300th, 400th
        ' and 500th writes let that count start from the nearest marker instead of from the top.
        dblDimensionsTable(3, iic.Increment) = 13.25
        dblDimensionsTable(3, iic.Increment) = 15.25
        dblDimensionsTable(3, iic.Increment) = 20.25
        ' Equal values on separate lines, such as the repeated 12, 15, 14 and 17 in this run, are
        ' separate rows. Merging them into one line would shift every row after them.
        dblDimensionsTable(3, iic.Increment) = 12
        ' This 15 is the 6th value written. The four quarter values at the top take positions 1 to
        ' 4, and the 12 just above takes position 5. Counting on from there, the 29 that ends this
        ' run is the 45th value.
        dblDimensionsTable(3, iic.Increment) = 15
        dblDimensionsTable(3, iic.Increment) = 14
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 15.25
        dblDimensionsTable(3, iic.Increment) = 19.25
        dblDimensionsTable(3, iic.Increment) = 22
        dblDimensionsTable(3, iic.Increment) = 16.25
        dblDimensionsTable(3, iic.Increment) = 22.25
        ' This 12 starts a second 12, 15, 14, 17 run at positions 14 to 17, after the first such
        ' run at positions 5 to 8. A search down the column for the value 12 finds the first run
        ' and never reaches this row, so rows must be found by position and not by value.
        dblDimensionsTable(3, iic.Increment) = 12
        dblDimensionsTable(3, iic.Increment) = 15
        dblDimensionsTable(3, iic.Increment) = 14
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 22
        dblDimensionsTable(3, iic.Increment) = 12
        dblDimensionsTable(3, iic.Increment) = 15
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 14
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 16.25
        dblDimensionsTable(3, iic.Increment) = 19.25
        dblDimensionsTable(3, iic.Increment) = 22
        dblDimensionsTable(3, iic.Increment) = 26
        dblDimensionsTable(3, iic.Increment) = 18.25
        ' 18.28 is the 29th value. It is one of only three values here that are not whole
        ' multiples of 0.25; the others are 57.15 and 66.675 further down. Every other literal,
        ' whole numbers and quarter, half and three-quarter fractions alike, is exact as a Double,
        ' so reading it back and comparing it with its decimal text matches exactly.
        dblDimensionsTable(3, iic.Increment) = 18.28
        dblDimensionsTable(3, iic.Increment) = 25.25
        dblDimensionsTable(3, iic.Increment) = 16
        dblDimensionsTable(3, iic.Increment) = 15
        dblDimensionsTable(3, iic.Increment) = 19
        dblDimensionsTable(3, iic.Increment) = 20.25
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 27
        ' Whole-number literals such as this 17 are Integer constants. Assigning one to the table
        ' converts it to the table's element type. Numbers this small convert without loss, so the
        ' row reads back as exactly 17.
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 20
        dblDimensionsTable(3, iic.Increment) = 19
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 17.25
        dblDimensionsTable(3, iic.Increment) = 21.25
        dblDimensionsTable(3, iic.Increment) = 21.25
        dblDimensionsTable(3, iic.Increment) = 25
        dblDimensionsTable(3, iic.Increment) = 29
        ' Each line in this pair is its own row, even though both hold 20.75. The same holds for
        ' every later pair of equal neighbours.
        dblDimensionsTable(3, iic.Increment) = 20.75
        dblDimensionsTable(3, iic.Increment) = 20.75
        dblDimensionsTable(3, iic.Increment) = 28.75
        dblDimensionsTable(3, iic.Increment) = 28.75
        ' The 50th value written. It drops to 14 straight after 28.75, and drops like this recur
        ' all through the list, so the column is not sorted by size. Code reading column 3 must
        ' not search it by bisection or assume that a larger row number means a larger value.
        dblDimensionsTable(3, iic.Increment) = 14
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 18
        dblDimensionsTable(3, iic.Increment) = 22
        dblDimensionsTable(3, iic.Increment) = 26
        dblDimensionsTable(3, iic.Increment) = 29
        ' Changing the number on a single line, rather than adding or removing a line, alters only
        ' that one row. This 29.75 is position 57, and editing it leaves positions 1 to 56 and 58
        ' to 500 as they were.
        dblDimensionsTable(3, iic.Increment) = 29.75
        dblDimensionsTable(3, iic.Increment) = 14
        dblDimensionsTable(3, iic.Increment) = 18
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 23
        dblDimensionsTable(3, iic.Increment) = 19
        dblDimensionsTable(3, iic.Increment) = 18.25
        dblDimensionsTable(3, iic.Increment) = 24.25
        dblDimensionsTable(3, iic.Increment) = 24.25
        ' Each use of iic.Increment moves on to the next row, so an edited line must use it
        ' exactly once. A second use in the same statement, for example to read a neighbouring
        ' value, would consume an extra row and shift every later value down by one.
        dblDimensionsTable(3, iic.Increment) = 28
        dblDimensionsTable(3, iic.Increment) = 22.75
        dblDimensionsTable(3, iic.Increment) = 22.75
        dblDimensionsTable(3, iic.Increment) = 32.75
        dblDimensionsTable(3, iic.Increment) = 32.75
        dblDimensionsTable(3, iic.Increment) = 33
        dblDimensionsTable(3, iic.Increment) = 15
        dblDimensionsTable(3, iic.Increment) = 19
        dblDimensionsTable(3, iic.Increment) = 22
        ' Below the first marker, a line's position is 100 minus the number of writes between it
        ' and that marker. This 19 lies 25 writes before the 100th, so it is position 75.
        dblDimensionsTable(3, iic.Increment) = 19
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 26
        dblDimensionsTable(3, iic.Increment) = 19.75
        dblDimensionsTable(3, iic.Increment) = 24.75
        dblDimensionsTable(3, iic.Increment) = 24.75
        dblDimensionsTable(3, iic.Increment) = 27
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 33
        dblDimensionsTable(3, iic.Increment) = 25.25
        dblDimensionsTable(3, iic.Increment) = 32.25
        dblDimensionsTable(3, iic.Increment) = 35.25
        dblDimensionsTable(3, iic.Increment) = 15
        dblDimensionsTable(3, iic.Increment) = 20
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 26
        dblDimensionsTable(3, iic.Increment) = 20.75
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 24.75
        dblDimensionsTable(3, iic.Increment) = 24.75
        ' The two 32 values are positions 96 and 97, and the 29 and 36 below are 98 and 99. The
        ' 100th-write marker right after them gives a fixed point for checking that nothing above
        ' has been added or removed.
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 29
        dblDimensionsTable(3, iic.Increment) = 36
        ' This is the 100th value written. Counting from the first write at the start of the list,
        ' it sits 99 rows below the first.
        dblDimensionsTable(3, iic.Increment) = 27.25
        dblDimensionsTable(3, iic.Increment) = 27.25
        dblDimensionsTable(3, iic.Increment) = 38.25
        dblDimensionsTable(3, iic.Increment) = 38.25
        dblDimensionsTable(3, iic.Increment) = 15
        dblDimensionsTable(3, iic.Increment) = 20
        dblDimensionsTable(3, iic.Increment) = 24
        ' 21.5 at position 107 is the first value with a fraction of one half. From here the list
        ' mixes quarter, half and three-quarter fractions, and all of them stay exact, unlike the
        ' three values noted earlier.
        dblDimensionsTable(3, iic.Increment) = 21.5
        dblDimensionsTable(3, iic.Increment) = 22
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 26
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 21.75
        dblDimensionsTable(3, iic.Increment) = 24.75
        dblDimensionsTable(3, iic.Increment) = 24.75
        dblDimensionsTable(3, iic.Increment) = 28
        dblDimensionsTable(3, iic.Increment) = 28
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 41
        ' 29.25 at position 123 opens the four values that close this run. The 17 four writes
        ' later, at position 127, restarts the sizes at the low end.
        dblDimensionsTable(3, iic.Increment) = 29.25
        dblDimensionsTable(3, iic.Increment) = 29.25
        dblDimensionsTable(3, iic.Increment) = 42.25
        dblDimensionsTable(3, iic.Increment) = 42.25
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 18
        dblDimensionsTable(3, iic.Increment) = 23
        dblDimensionsTable(3, iic.Increment) = 23
        dblDimensionsTable(3, iic.Increment) = 27
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 27
        dblDimensionsTable(3, iic.Increment) = 29
        dblDimensionsTable(3, iic.Increment) = 30
        dblDimensionsTable(3, iic.Increment) = 30
        dblDimensionsTable(3, iic.Increment) = 22.75
        dblDimensionsTable(3, iic.Increment) = 26.75
        dblDimensionsTable(3, iic.Increment) = 30
        dblDimensionsTable(3, iic.Increment) = 35
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 44
        ' 31.5 is position 146. Within this run a row can be found by counting: 146 plus its
        ' distance in writes below this line. So the 45.5 that closes the run is position 149.
        dblDimensionsTable(3, iic.Increment) = 31.5
        dblDimensionsTable(3, iic.Increment) = 31.5
        dblDimensionsTable(3, iic.Increment) = 45.5
        dblDimensionsTable(3, iic.Increment) = 45.5
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 18
        dblDimensionsTable(3, iic.Increment) = 23
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 27
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 27
        dblDimensionsTable(3, iic.Increment) = 30
        dblDimensionsTable(3, iic.Increment) = 23.75
        dblDimensionsTable(3, iic.Increment) = 29.75
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 38
        dblDimensionsTable(3, iic.Increment) = 40
        dblDimensionsTable(3, iic.Increment) = 40
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 48
        dblDimensionsTable(3, iic.Increment) = 33.5
        dblDimensionsTable(3, iic.Increment) = 33.5
        dblDimensionsTable(3, iic.Increment) = 48.5
        dblDimensionsTable(3, iic.Increment) = 48.5
        dblDimensionsTable(3, iic.Increment) = 17
        dblDimensionsTable(3, iic.Increment) = 22
        dblDimensionsTable(3, iic.Increment) = 23
        dblDimensionsTable(3, iic.Increment) = 27
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 28
        dblDimensionsTable(3, iic.Increment) = 31
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 24.75
        dblDimensionsTable(3, iic.Increment) = 32.75
        dblDimensionsTable(3, iic.Increment) = 39
        ' The three 39 values at positions 182 to 184 are the first run of three equal values in
        ' the list; every earlier repeat is a pair. Each of the three lines is still its own row.
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 43
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 52
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 51
        dblDimensionsTable(3, iic.Increment) = 51
        dblDimensionsTable(3, iic.Increment) = 20
        dblDimensionsTable(3, iic.Increment) = 22
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 25
        dblDimensionsTable(3, iic.Increment) = 26
        dblDimensionsTable(3, iic.Increment) = 31
        ' This 9 is the 199th value and the smallest in the whole column; the next smallest
        ' anywhere is 12. Code that takes the minimum of column 3, or scales anything to it, gets
        ' this row.
        dblDimensionsTable(3, iic.Increment) = 9
        ' This is the 200th value written. If a row needs to be found here by its bearing's
        ' position in the table, count from the first write rather than from a group boundary.
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 26.25
        dblDimensionsTable(3, iic.Increment) = 33.25
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 43
        dblDimensionsTable(3, iic.Increment) = 43
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 52
        dblDimensionsTable(3, iic.Increment) = 38
        dblDimensionsTable(3, iic.Increment) = 38
        dblDimensionsTable(3, iic.Increment) = 54
        dblDimensionsTable(3, iic.Increment) = 54
        dblDimensionsTable(3, iic.Increment) = 20
        dblDimensionsTable(3, iic.Increment) = 21
        dblDimensionsTable(3, iic.Increment) = 25
        dblDimensionsTable(3, iic.Increment) = 25
        ' This is the third 25 in a row, filling positions 219 to 221, and the three 31 values
        ' below fill 222 to 224. Each line is its own row, just as in the three 39 values above.
        dblDimensionsTable(3, iic.Increment) = 25
        dblDimensionsTable(3, iic.Increment) = 31
        dblDimensionsTable(3, iic.Increment) = 31
        dblDimensionsTable(3, iic.Increment) = 31
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 27.25
        dblDimensionsTable(3, iic.Increment) = 33.25
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 43
        dblDimensionsTable(3, iic.Increment) = 51
        dblDimensionsTable(3, iic.Increment) = 52
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 40
        dblDimensionsTable(3, iic.Increment) = 40
        dblDimensionsTable(3, iic.Increment) = 58
        dblDimensionsTable(3, iic.Increment) = 58
        dblDimensionsTable(3, iic.Increment) = 20
        dblDimensionsTable(3, iic.Increment) = 25
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 29
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 35
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 28.25
        dblDimensionsTable(3, iic.Increment) = 35.25
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 52
        dblDimensionsTable(3, iic.Increment) = 45
        ' 42.5 is position 256. This run closes with 42.5, 42.5, 61.5, 61.5. The run after it
        ' closes at position 281 with a single 63.5 after its equal pair, so the closing shape
        ' differs between runs and cannot be used to work out row positions.
        dblDimensionsTable(3, iic.Increment) = 42.5
        dblDimensionsTable(3, iic.Increment) = 42.5
        dblDimensionsTable(3, iic.Increment) = 61.5
        dblDimensionsTable(3, iic.Increment) = 61.5
        dblDimensionsTable(3, iic.Increment) = 23
        dblDimensionsTable(3, iic.Increment) = 25
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 29
        dblDimensionsTable(3, iic.Increment) = 30
        dblDimensionsTable(3, iic.Increment) = 30
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 34
        ' 37 is position 268. If a line is added or removed above any marker comment, that
        ' comment's count becomes wrong along with every row below it. Checking that each marker
        ' still sits exactly 100 writes after the previous one confirms that the list is intact.
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 30.5
        dblDimensionsTable(3, iic.Increment) = 38.5
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 49
        dblDimensionsTable(3, iic.Increment) = 55
        dblDimensionsTable(3, iic.Increment) = 48
        dblDimensionsTable(3, iic.Increment) = 44.5
        dblDimensionsTable(3, iic.Increment) = 44.5
        dblDimensionsTable(3, iic.Increment) = 63.5
        dblDimensionsTable(3, iic.Increment) = 23
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 28
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 35
        dblDimensionsTable(3, iic.Increment) = 35
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 45
        dblDimensionsTable(3, iic.Increment) = 44
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 32.5
        dblDimensionsTable(3, iic.Increment) = 42.5
        dblDimensionsTable(3, iic.Increment) = 55
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 55
        dblDimensionsTable(3, iic.Increment) = 48
        dblDimensionsTable(3, iic.Increment) = 46.5
        ' This is the 300th value written.
        dblDimensionsTable(3, iic.Increment) = 46.5
        ' Literals such as 57.15 and 66.675 have no exact binary form. The table holds the nearest
        ' Double, so a later exact equality test against the same decimal text may not match.
        dblDimensionsTable(3, iic.Increment) = 57.15
        ' 67.5 is position 302, two writes after the 300th marker. From that marker onward, a
        ' line's position is 300 plus the number of writes from the marker to it. The 23 below
        ' starts a new run at position 303.
        dblDimensionsTable(3, iic.Increment) = 67.5
        dblDimensionsTable(3, iic.Increment) = 23
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 28
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 35
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 49
        dblDimensionsTable(3, iic.Increment) = 34.5
        dblDimensionsTable(3, iic.Increment) = 45.5
        dblDimensionsTable(3, iic.Increment) = 55
        dblDimensionsTable(3, iic.Increment) = 58
        dblDimensionsTable(3, iic.Increment) = 49
        dblDimensionsTable(3, iic.Increment) = 49.5
        dblDimensionsTable(3, iic.Increment) = 49.5
        dblDimensionsTable(3, iic.Increment) = 71.5
        dblDimensionsTable(3, iic.Increment) = 25
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 28
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 34
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 52
        dblDimensionsTable(3, iic.Increment) = 55
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 49
        dblDimensionsTable(3, iic.Increment) = 63
        dblDimensionsTable(3, iic.Increment) = 52
        dblDimensionsTable(3, iic.Increment) = 51.5
        dblDimensionsTable(3, iic.Increment) = 56.5
        ' 66.675 is position 342 and has three decimal places, the most of any value here. A
        ' display format with fewer than three decimal places shows this row rounded, while every
        ' other row, 18.28 and 57.15 included, shows exactly.
        dblDimensionsTable(3, iic.Increment) = 66.675
        dblDimensionsTable(3, iic.Increment) = 77.5
        dblDimensionsTable(3, iic.Increment) = 25
        dblDimensionsTable(3, iic.Increment) = 24
        dblDimensionsTable(3, iic.Increment) = 33
        dblDimensionsTable(3, iic.Increment) = 35
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 38
        dblDimensionsTable(3, iic.Increment) = 43
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 56
        dblDimensionsTable(3, iic.Increment) = 55
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 53
        dblDimensionsTable(3, iic.Increment) = 68
        dblDimensionsTable(3, iic.Increment) = 54
        dblDimensionsTable(3, iic.Increment) = 53.5
        dblDimensionsTable(3, iic.Increment) = 58
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 56
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 54.5
        dblDimensionsTable(3, iic.Increment) = 63
        ' 84.5 at position 364 is the largest value written so far. The upper range of the column
        ' keeps growing in the closing runs, up to the 104 near the end.
        dblDimensionsTable(3, iic.Increment) = 84.5
        dblDimensionsTable(3, iic.Increment) = 28
        dblDimensionsTable(3, iic.Increment) = 29
        dblDimensionsTable(3, iic.Increment) = 27
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 38
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 48
        dblDimensionsTable(3, iic.Increment) = 50
        dblDimensionsTable(3, iic.Increment) = 58
        dblDimensionsTable(3, iic.Increment) = 62
        dblDimensionsTable(3, iic.Increment) = 43.5
        dblDimensionsTable(3, iic.Increment) = 61.5
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 59.5
        dblDimensionsTable(3, iic.Increment) = 68
        ' 90.5 at position 380 raises the running maximum again. Values in the 80s and 90s are
        ' sparse and end their runs, directly before the list drops back to a low value such as
        ' the 32 below.
        dblDimensionsTable(3, iic.Increment) = 90.5
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 29
        dblDimensionsTable(3, iic.Increment) = 36
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 45
        dblDimensionsTable(3, iic.Increment) = 50
        dblDimensionsTable(3, iic.Increment) = 55
        dblDimensionsTable(3, iic.Increment) = 58
        dblDimensionsTable(3, iic.Increment) = 43.75
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 67.75
        dblDimensionsTable(3, iic.Increment) = 63.75
        dblDimensionsTable(3, iic.Increment) = 72
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 29
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 44
        dblDimensionsTable(3, iic.Increment) = 45
        ' This is the 400th value written.
        dblDimensionsTable(3, iic.Increment) = 56
        dblDimensionsTable(3, iic.Increment) = 53
        dblDimensionsTable(3, iic.Increment) = 58
        dblDimensionsTable(3, iic.Increment) = 57
        ' 45.75 is position 404, counted as four writes past the 400th marker. This run and the
        ' one above are the last to contain quarter fractions.
        dblDimensionsTable(3, iic.Increment) = 45.75
        dblDimensionsTable(3, iic.Increment) = 71.75
        dblDimensionsTable(3, iic.Increment) = 67.75
        dblDimensionsTable(3, iic.Increment) = 77
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 38
        dblDimensionsTable(3, iic.Increment) = 44
        dblDimensionsTable(3, iic.Increment) = 48
        dblDimensionsTable(3, iic.Increment) = 53
        dblDimensionsTable(3, iic.Increment) = 59
        dblDimensionsTable(3, iic.Increment) = 67
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 49
        dblDimensionsTable(3, iic.Increment) = 77
        dblDimensionsTable(3, iic.Increment) = 72
        dblDimensionsTable(3, iic.Increment) = 82
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 38
        dblDimensionsTable(3, iic.Increment) = 44
        dblDimensionsTable(3, iic.Increment) = 53
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 51
        dblDimensionsTable(3, iic.Increment) = 61
        dblDimensionsTable(3, iic.Increment) = 52
        dblDimensionsTable(3, iic.Increment) = 84
        dblDimensionsTable(3, iic.Increment) = 75
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 38
        dblDimensionsTable(3, iic.Increment) = 44
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 53
        dblDimensionsTable(3, iic.Increment) = 67
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 57
        ' 91 is position 439. The same value appears again eleven writes later, at position 450,
        ' in a different run. Equal values in separate runs, like equal neighbours, are separate
        ' bearing rows.
        dblDimensionsTable(3, iic.Increment) = 91
        dblDimensionsTable(3, iic.Increment) = 80
        dblDimensionsTable(3, iic.Increment) = 32
        dblDimensionsTable(3, iic.Increment) = 39
        dblDimensionsTable(3, iic.Increment) = 44
        dblDimensionsTable(3, iic.Increment) = 45
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 53
        dblDimensionsTable(3, iic.Increment) = 61
        dblDimensionsTable(3, iic.Increment) = 64
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 91
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 45
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 46
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 56
        dblDimensionsTable(3, iic.Increment) = 64
        dblDimensionsTable(3, iic.Increment) = 64
        ' 60 at position 460 follows two 64 values and comes before a 41 that restarts the sizes.
        ' Removing either 64 as a repeat would move this 60 up one row into another bearing's
        ' place.
        dblDimensionsTable(3, iic.Increment) = 60
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 51
        dblDimensionsTable(3, iic.Increment) = 56
        dblDimensionsTable(3, iic.Increment) = 64
        dblDimensionsTable(3, iic.Increment) = 65
        dblDimensionsTable(3, iic.Increment) = 70
        dblDimensionsTable(3, iic.Increment) = 64
        ' 104 at position 470 is the largest value in the column. With 9 as the smallest, every
        ' value here lies between 9 and 104. Anything sized or scaled from this column must cover
        ' that span, and a new size outside it widens it.
        dblDimensionsTable(3, iic.Increment) = 104
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 37
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 51
        dblDimensionsTable(3, iic.Increment) = 56
        dblDimensionsTable(3, iic.Increment) = 76
        ' From here on, groups of similar values repeat with small changes. Each line is still
        ' exactly one row, and the position rule above applies unchanged.
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 51
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 76
        dblDimensionsTable(3, iic.Increment) = 41
        dblDimensionsTable(3, iic.Increment) = 47
        dblDimensionsTable(3, iic.Increment) = 42
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 63
        dblDimensionsTable(3, iic.Increment) = 87
        dblDimensionsTable(3, iic.Increment) = 57
        dblDimensionsTable(3, iic.Increment) = 48
        ' 63.5 at position 491 is the only value with a fraction among the last 94 writes. Apart
        ' from it, every value from the 77 at position 407 onward is a whole number.
        dblDimensionsTable(3, iic.Increment) = 63.5
        dblDimensionsTable(3, iic.Increment) = 87
        dblDimensionsTable(3, iic.Increment) = 52
        dblDimensionsTable(3, iic.Increment) = 76
        ' 100 is position 495. The shape 52, 76, 100 and then 53, 76, 100 occurs twice in a row
        ' and differs only in its first value. Each of the six lines is a distinct row, so
        ' deleting one as a duplicate shifts every row after it.
        dblDimensionsTable(3, iic.Increment) = 100
        dblDimensionsTable(3, iic.Increment) = 53
        dblDimensionsTable(3, iic.Increment) = 76
        dblDimensionsTable(3, iic.Increment) = 100
        ' This 76 is position 499. The closing stretch holds six 76 values, at positions 476, 482,
        ' 494, 497, 499 and 500. A search for 76 stops at position 476, whatever bearing was
        ' meant.
        dblDimensionsTable(3, iic.Increment) = 76
        ' This is the 500th and last value written. Any new size must also be added at the same
        ' position in every other column. A size appended here falls in the row after the current
        ' last one in all columns.
        dblDimensionsTable(3, iic.Increment) = 76

        ' Drops the local counter. The values already written stay in dblDimensionsTable after the
        ' sub returns.
        iic = Nothing

    End Sub

#End Region

End Module
