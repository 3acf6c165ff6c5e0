Option Strict Off
Option Explicit On


Partial Module ThrustBearings

#Region "Dimension Lookups"

    ''' <summary>
    ''' Rebuilds the shared dimension table from scratch on every call. The table gets 106 size rows
    ''' of ten values each in columns 1 to 10. When bOnlyUseESeries is True, it also gets a keep
    ''' flag in column 11, followed by removal of the rows flagged 0. The argument is only read
    ''' here, and the caller's variable is never changed.
    ''' </summary>
    Public Sub SetTSDimensions(ByRef bOnlyUseESeries As Boolean)
        ' The whole table relies on each read of iRow.Increment giving the next row index after
        ' Index is set to 0. Only then does the n-th value written in any column sit in the same
        ' row as the n-th value of every other column. That position is the only thing that ties a
        ' value in one column to the values in the others.
        Dim iRow As New ICIncrement
        ' Each read of Increment moves the counter on. Between a reset and the first value of a
        ' column, nothing may read it. One stray read would push every later value of that column
        ' one row down against the other columns.
        iRow.Index = 0


        ' ReDim without Preserve discards whatever table was there and allocates a fresh one with
        ' every element 0. This method must therefore run before the table is read, and anything
        ' stored in it earlier is lost. The bounds give columns 0 to 11 and rows 0 to 106, which
        ' is 107 row slots, while each column below gets 106 values. Column 0 is never written
        ' here, and one row slot is never written by any column. To add a size, raise 106 and add
        ' one value at the same position in every column from 1 to 11. If any column gets more
        ' values than the bound allows, that write throws IndexOutOfRangeException. If a column
        ' gets fewer, its last rows stay 0.
        ReDim Dimensions.dblDimensionsTable(11, 106)

        ' Every column starts again from row position 0. Without a reset before a column, its
        ' writes would start where the previous column ended and run past the row bound. The same
        ' reset stands before each of the eleven columns below.
        iRow.Index = 0
        ' Column 1 never decreases down the rows. It has single rows for 60 to 80, pairs from 85
        ' to 140, and groups of three from 150 to 500. After that come pairs and threes up to 800,
        ' then single rows from 850 to 1120. Rows that share a value here differ only in columns 2
        ' to 11. Inserting a row anywhere shifts every later position, so the same insertion must
        ' be made in all eleven columns.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 60

        ' The five rows from 60 to 80 are the only single rows before 850. Their column 11 flags
        ' are all 1, so they stay whether or not bOnlyUseESeries is set.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 65

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 70

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 75

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 80

        ' 85 is the first value written twice, as the 6th and 7th rows. Their column 2 values are
        ' 150 and 180. Matching on column 1 alone returns two rows here, and column 2 tells them
        ' apart.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 90

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 90

        ' The pairs from 85 to 140 fill the 6th to 19th rows, fourteen rows in all. None of them
        ' is flagged 0, so the flag path keeps every pair whole.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 100

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 100

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 110

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 110

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 120

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 120

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 130

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 130

        ' 140 closes the run of pairs. The row after the second 140 starts the first group of
        ' three, so from there each column 1 value takes three positions instead of two.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 140

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 140

        ' The 150 group is the 20th to 22nd rows. Twenty-one groups of three, from 150 to 500,
        ' fill the 63 positions from the 20th row to the 82nd.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 160

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 160

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 160

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 170

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 170

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 170

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 180

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 180

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 180

        ' The three 190 rows are the 32nd to 34th. All three are flagged 1, so 190 is the one
        ' group from 150 to 500 that loses no row on the flag path. Its neighbours 180 and 200
        ' each keep two.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 190

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 190

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 190

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 200

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 200

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 200

        ' Up to 200, column 1 steps by 10 from group to group. From 200 to 500 it steps by 20, so
        ' no rows are written for 210 or any other value between the steps.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 220

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 220

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 220

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 240

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 240

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 240

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 260

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 260

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 260

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 300

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 300

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 300

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 320

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 320

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 320

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 340

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 340

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 340

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 360

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 360

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 360

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 380

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 380

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 380

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 400

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 400

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 400

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 420

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 420

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 420

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 440

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 440

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 440

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 460

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 460

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 460

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 480

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 480

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 480

        ' The 500 group, the 80th to 82nd rows, is the last group of three before the pairs
        ' resume. Only its last row, with 870 in column 2, is left when the flag is on.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 500

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 500

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 500

        ' From 530 the groups mix sizes again. 530, 560, 600, 670 and 710 are pairs, while 630,
        ' 750 and 800 have three rows each.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 530

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 530

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 560

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 560

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 600

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 600

        ' The 630 rows are the 89th to 91st. All three are flagged 1, as are the three 800 rows,
        ' so these two groups come through the flag path unchanged.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 630

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 630

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 630

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 670

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 670

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 710

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 710

        ' The three 750 rows are the 96th to 98th. Only the middle one holds 0 in column 11.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 750

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 750

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 750

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 800

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 800

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 800

        ' 850 is the 102nd row. The gaps between the single rows that follow are uneven: 100 from
        ' 850 to 950, then 50, 60 and 60.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 850

        ' The last five rows, 850, 950, 1000, 1060 and 1120, each stand alone with no other row of
        ' the same column 1 value.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 950

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 1000

        Dimensions.dblDimensionsTable(1, iRow.Increment) = 1060

        ' This is the 106th and last column 1 value. The 104th and 106th rows share 1460 in column
        ' 2, and the 105th and 106th share 206 in column 3. Column 2 or column 3 alone cannot tell
        ' these rows apart, but column 1 can.
        Dimensions.dblDimensionsTable(1, iRow.Increment) = 1120

        ' Column 2 is larger than column 1 in every row, for example 130 against 60 in the first
        ' row and 1460 against 1120 in the last. It does not follow column 1's order, though. The
        ' row with 1000 in column 1 holds 1460 here, more than the 1400 held by the row with 1060.
        ' Code must not assume column 2 is sorted.
        iRow.Index = 0
        ' Within each column 1 group, column 2 rises from one row to the next, for example 150
        ' then 180 for 85, and 1060, 1180 and 1360 for 800. Since column 1 values differ between
        ' groups, the pair of column 1 and column 2 picks out exactly one row.
        Dimensions.dblDimensionsTable(2, iRow.Increment) = 130

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 140

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 160

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 170

        ' The 6th row's 150 repeats the 3rd row's value, where column 1 holds 70. Column 2 values
        ' recur across groups throughout the table. 250, for instance, sits in the 15th, 21st and
        ' 29th rows.
        Dimensions.dblDimensionsTable(2, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 180

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 155

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 190

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 170

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 210

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 190

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 230

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 210

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 250

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 225

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 270

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 240

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 280

        ' Column 2 falls here from 280 to 215 because the 150 group starts. Column 2 rises inside
        ' every group, so the first row of a group always holds that group's smallest column 2
        ' value.
        Dimensions.dblDimensionsTable(2, iRow.Increment) = 215

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 250

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 300

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 225

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 270

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 320

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 240

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 340

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 250

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 300

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 360

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 270

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 320

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 380

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 340

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 400

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 300

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 360

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 420

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 340

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 380

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 440

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 360

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 420

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 480

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 380

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 440

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 520

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 420

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 480

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 540

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 440

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 500

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 580

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 460

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 540

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 620

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 500

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 560

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 640

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 520

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 600

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 670

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 540

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 620

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 710

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 580

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 650

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 730

        ' The 71st row, the first 440 row, holds 600. On the flag path this row is dropped and the
        ' 680 and 780 rows of the same group stay.
        Dimensions.dblDimensionsTable(2, iRow.Increment) = 600

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 680

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 780

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 620

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 710

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 800

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 650

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 730

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 850

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 670

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 750

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 870

        ' The 83rd row, the first 530 row, holds 800. Two rows later the first 560 row holds only
        ' 750, so column 2 can also fall between groups whose column 1 rises.
        Dimensions.dblDimensionsTable(2, iRow.Increment) = 800

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 920

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 750

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 980

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 800

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1030

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 850

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 950

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1090

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 900

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1150

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1060

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1220

        ' The three 750 rows, 96th to 98th, hold 1000, 1120 and 1280 here. The 1000 is below the
        ' 1060 of the 94th row, which belongs to the smaller 710 group.
        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1000

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1120

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1280

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1060

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1180

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1360

        ' The five single rows from the 102nd on hold 1120, 1250, 1460, 1400 and 1460. Column 2
        ' both falls and repeats across these consecutive rows even though column 1 rises through
        ' them.
        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1120

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1250

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1460

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1400

        Dimensions.dblDimensionsTable(2, iRow.Increment) = 1460

        ' Column 3 starts at 42 in the first row and moves up and down between 39 and 335. Within
        ' one column 1 group it can differ widely: the three 150 rows hold 39, 60 and 90.
        iRow.Index = 0
        ' Column 3 rises strictly inside every group of two or three rows, for example 39 then 58
        ' for 85, and 150, 224, 315 for 750. The same value still turns up in many groups, so
        ' column 3 does not identify a row on its own.
        Dimensions.dblDimensionsTable(3, iRow.Increment) = 42

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 45

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 48

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 51

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 54

        ' The 6th and 8th rows, the first 85 and 90 rows, both hold 39, the smallest value in
        ' column 3. The 20th and 23rd rows hold it too.
        Dimensions.dblDimensionsTable(3, iRow.Increment) = 39

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 58

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 39

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 60

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 42

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 67

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 48

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 73

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 54

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 78

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 58

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 60

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 85

        ' From 150 on, the first rows of neighbouring groups share column 3 values in runs. The
        ' runs are 39 for 150 and 160, 42 for 170 and 180, 48 for 190 to 220, 60 for 240 to 280,
        ' 73 for 300 to 340, 85 for 360 to 400, 95 for 420 to 460, and 103 for 480 and 500.
        Dimensions.dblDimensionsTable(3, iRow.Increment) = 39

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 60

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 90

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 39

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 67

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 95

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 42

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 67

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 103

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 42

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 73

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 109

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 48

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 78

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 115

        ' The 200 and 220 groups, the 35th to 40th rows, hold the same three values here: 48, 85
        ' and 122. The 240 group repeats the last two of them, so column 3 cannot separate these
        ' groups.
        Dimensions.dblDimensionsTable(3, iRow.Increment) = 48

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 48

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 60

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 60

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 95

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 132

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 60

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 95

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 145

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 73

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 109

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 145

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 73

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 109

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 155

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 73

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 170

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 170

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 132

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 175

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 85

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 132

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 185

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 95

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 140

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 185

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 95

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 145

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 206

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 95

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 206

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 103

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 224

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 103

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 224

        ' The 530 rows hold 160 and 236 here. The next group, 560, starts lower at 115, so column
        ' 3 falls between groups just as column 2 does.
        Dimensions.dblDimensionsTable(3, iRow.Increment) = 160

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 236

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 115

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 250

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 258

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 132

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 190

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 140

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 290

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 212

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 308

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 224

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 315

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 155

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 230

        ' The 101st row, the last 800 row, holds 335, the largest value in column 3. The five
        ' single rows after it hold 160, 180, 276, 206 and 206.
        Dimensions.dblDimensionsTable(3, iRow.Increment) = 335

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 160

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 180

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 276

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 206

        Dimensions.dblDimensionsTable(3, iRow.Increment) = 206

        ' Column 3 has just used all 106 positions. Its last value, 206, belongs with 1120 in
        ' column 1 only because both were the 106th write of their column. This reset must come
        ' before column 4's first read of Increment.
        iRow.Index = 0
        ' Column 4 values keep one decimal place where they have one, which is why the table is
        ' Double. In the first row 112.2 lies between column 1 (60) and column 2 (130). In the
        ' last row 1385 lies between 1120 and 1460.
        Dimensions.dblDimensionsTable(4, iRow.Increment) = 112.2

        ' The first five rows rise with column 1: 112.2, 120.6, 129.7, 138.3 and 147.2. The steps
        ' are 8.4, 9.1, 8.6 and 8.9, so no fixed step links them and each value has to be entered
        ' as listed.
        Dimensions.dblDimensionsTable(4, iRow.Increment) = 120.6

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 129.7

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 138.3

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 147.2

        ' The 6th row, the first 85 row, holds 134.8, less than the 5th row's 147.2. From the 85
        ' pair through the start of 850, column 4 rises inside each group and falls each time a
        ' new group begins.
        Dimensions.dblDimensionsTable(4, iRow.Increment) = 134.8

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 155.8

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 138.6

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 164.6

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 152.3

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 182.2

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 171.1

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 199.4

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 188.1

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 216.8

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 203.4

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 234.4

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 216.1

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 245.4

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 208

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 223.9

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 262.9

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 220

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 243.5

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 279.3

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 235

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 251.2

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 297.7

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 245

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 270

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 315.9

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 255

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 285.6

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 332.9

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 270

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 304.3

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 350.7

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 292

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 326.3

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 371.6

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 330

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 345.1

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 391.6

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 350

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 382.2

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 427.9

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 370

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 401

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 464.3

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 405

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 434.1

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 485

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 430

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 454.5

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 520.3

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 445

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 520

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 557.9

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 485

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 540

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 580

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 505

        ' The 63rd row, the middle 380 row, holds 580. That is the same value as the 61st row, the
        ' last 360 row.
        Dimensions.dblDimensionsTable(4, iRow.Increment) = 580

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 610

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 526

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 596

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 645

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 564

        ' The 69th row (420 in column 1, 650 in column 2) and the 72nd row (440 in column 1, 680
        ' in column 2) both hold 626. A column 4 value can therefore recur across groups.
        Dimensions.dblDimensionsTable(4, iRow.Increment) = 626

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 665

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 585

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 626

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 710

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 605

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 685

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 730

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 635

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 705

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 770

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 654

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 725

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 795

        ' The 83rd row's 772 lies between 530 and 800. The 85th row's 732 lies between 560 and
        ' 750, only 18 below column 2.
        Dimensions.dblDimensionsTable(4, iRow.Increment) = 772

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 840

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 732

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 890

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 760

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 940

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 810

        ' The 90th row, in the 630 group, and the 92nd row, the first 670 row, both hold 880.
        Dimensions.dblDimensionsTable(4, iRow.Increment) = 880

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 995

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 880

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1045

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 985

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1110

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 950

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1086

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1170

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1010

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1146

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1250

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1060

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1185

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1365

        ' The 105th row's 1325 is less than the 104th row's 1365, though column 1 rises from 1000
        ' to 1060. Column 2 dips at the same rows, from 1460 to 1400.
        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1325

        Dimensions.dblDimensionsTable(4, iRow.Increment) = 1385


        ' Column 5 is written to the same positions as column 4. The gap between the two columns
        ' grows from 112.2 - 85.5 = 26.7 in the first row to 1385 - 1272 = 113 in the last.
        iRow.Index = 0
        ' Column 5 also lies between columns 1 and 2 in the first and last rows: 85.5 between 60
        ' and 130, and 1272 between 1120 and 1460. In both rows it is smaller than column 4 (112.2
        ' and 1385).
        Dimensions.dblDimensionsTable(5, iRow.Increment) = 85.5

        ' Like column 4, column 5 climbs through the five single rows at the top: 85.5, 91.5, 99,
        ' 105.5 and 112.5. The steps are 6, 7.5, 6.5 and 7.
        Dimensions.dblDimensionsTable(5, iRow.Increment) = 91.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 99

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 105.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 112.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 109.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 121

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 115

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 127.5

        ' The 10th row repeats the 9th row's 127.5, though the rows are in different groups (90
        ' and 100). So column 5, unlike column 4, does not drop every time a new group begins.
        Dimensions.dblDimensionsTable(5, iRow.Increment) = 127.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 141.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 140

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 155.3

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 154.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 171

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 165.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 184.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 177

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 194.5

        ' The 20th row's 177 equals the 18th row's, two rows back in the 140 group.
        Dimensions.dblDimensionsTable(5, iRow.Increment) = 177

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 190

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 207.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 188

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 203

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 223.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 201

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 215

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 236

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 211

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 227

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 250

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 226

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 243.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 264.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 236

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 257

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 277.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 254

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 273.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 300

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 283

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 295.5

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 322

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 302

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 324

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 346

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 323

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 343

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 372

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 353

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 372

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 392

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 372

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 391

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 422

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 395

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 428

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 445

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 423

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 448

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 474

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 441

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 477

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 494

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 460

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 494

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 525

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 489

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 520

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 545

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 508

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 540

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 577

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 530

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 567

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 596

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 556

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 591

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 625

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 574

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 611

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 648

        ' The 83rd row, the first of the 530 pair, holds 648. That is the same as the 82nd row,
        ' the last 500 row.
        Dimensions.dblDimensionsTable(5, iRow.Increment) = 648

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 686

        ' The 85th row's 644 is below the 83rd row's 648, even though the 85th row starts the
        ' larger 560 group.
        Dimensions.dblDimensionsTable(5, iRow.Increment) = 644

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 727

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 688

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 769

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 723

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 761

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 815

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 773

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 864

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 855

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 917

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 858

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 910

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 964

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 911

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 965

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 1034

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 967

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 1081

        ' The last three values, 1192, 1211 and 1272, rise with column 1 (1000, 1060, 1120), while
        ' column 4 dips at the 105th row.
        Dimensions.dblDimensionsTable(5, iRow.Increment) = 1192

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 1211

        Dimensions.dblDimensionsTable(5, iRow.Increment) = 1272


        ' Column 6 restarts here from the first position. It rises strictly inside every group of
        ' two or three rows, for example 24.5 then 37 for 85, and 52, 76 and 122 for 750.
        iRow.Index = 0
        ' Column 6 runs from 11 to 122. In the first row its 27 is below column 3's 42. The 11
        ' values sit in the 150 and 160 groups, where column 3 holds 39.
        Dimensions.dblDimensionsTable(6, iRow.Increment) = 27

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 29.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 31

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 33.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 35

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 24.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 37

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 24.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 39

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 26.2

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 43

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 30.3

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 47

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 34

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 50.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 36.7

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 54

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 38.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 54

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 11

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 38

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 58

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 11

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 42

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 60.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 13

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 42.2

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 65.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 14

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 46

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 69.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 14

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 49

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 73

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 15

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 53.5

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 77

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 15

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 55

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 77

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 19

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 54

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 76

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 19

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 61

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 86

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 19

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 62

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 95

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 21

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 70

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 95

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 21

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 68

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 102

        ' The 56th row, the first 340 row, holds 21. That matches the first rows of the 300 and
        ' 320 groups, the 50th and 53rd rows. First rows climb only from 11 at 150 to 21 here,
        ' while last rows climb from 58 to 112.
        Dimensions.dblDimensionsTable(6, iRow.Increment) = 21

        ' The middle 340 row holds 41, well below the 68 of the middle 320 row three positions
        ' earlier. The middle 360 row also holds 41.
        Dimensions.dblDimensionsTable(6, iRow.Increment) = 41

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 112

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 25

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 41

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 63

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 27

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 44

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 67

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 27

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 44

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 70

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 30

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 48

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 71

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 30

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 48

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 77

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 30

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 51

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 77

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 33

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 51

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 89

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 33

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 51

        ' The 82nd row, the last 500 row, holds 88, just under the 89 of the last 480 row. Column
        ' 6 can fall between the last rows of neighbouring groups.
        Dimensions.dblDimensionsTable(6, iRow.Increment) = 88

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 54

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 86

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 37

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 98

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 39

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 98

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 50

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 68

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 107

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 45

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 110

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 74

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 118

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 52

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 76

        ' The last rows of the 750 and 800 groups, the 98th and 101st, both hold 122, the largest
        ' value in column 6.
        Dimensions.dblDimensionsTable(6, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 52

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 78

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 122

        ' The five single rows hold 47, 58, 100, 66 and 70, so column 6 does not rise with column
        ' 1 across them.
        Dimensions.dblDimensionsTable(6, iRow.Increment) = 47

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 58

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 100

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 66

        Dimensions.dblDimensionsTable(6, iRow.Increment) = 70


        ' Column 7 restarts from the first position. Like columns 2, 3 and 6, it rises strictly
        ' inside every group of two or three rows, for example 33.8 then 51.1 for 85, and 149, 222
        ' and 324 for 800.
        iRow.Index = 0
        ' In the first row, column 7's 36.7 lies between column 6 (27) and column 3 (42). The 20th
        ' row shows the same order: 11, 37 and 39.
        Dimensions.dblDimensionsTable(7, iRow.Increment) = 36.7

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 39.8

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 41

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 45.7

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 48.1

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 33.8

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 51.1

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 34.5

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 54

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 36.3

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 57.3

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 41.7

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 64.7

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 48.2

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 70.3

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 50.6

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 76

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 54

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 75.6

        ' First rows share column 7 values in the same runs as column 3. The values are 37 for 150
        ' and 160, 40 for 170 and 180, 45 for 190 to 220, 57 for 240 to 280, 69 for 300 to 340, 81
        ' for 360 to 400, 91 for 420 to 460, and 99 for 480 and 500. Each is below column 3 in its
        ' row.
        Dimensions.dblDimensionsTable(7, iRow.Increment) = 37

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 54.9

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 80.8

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 37

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 60

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 84.3

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 40

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 61.1

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 91.2

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 40

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 66.2

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 96.4

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 45

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 71.3

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 101

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 45

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 76.7

        ' The 37th row, the last 200 row, and the 43rd row, the last 240 row, both hold 107.1. The
        ' 40th row holds 107.4, so the last rows of these three groups are almost level here.
        Dimensions.dblDimensionsTable(7, iRow.Increment) = 107.1

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 45

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 77.7

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 107.4

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 57

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 77.8

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 107.1

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 57

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 86.6

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 119

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 57

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 86.7

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 129.9

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 69

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 98.9

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 130.3

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 69

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 97.8

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 139.4

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 69

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 117

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 151.4

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 81

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 117

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 164

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 81

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 127

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 168

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 81

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 127

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 178

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 91

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 135

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 178

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 91

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 140

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 199

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 91

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 144

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 199

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 99

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 144

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 216

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 99

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 144

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 216

        ' The 83rd row, the first 530 row, holds 154. The 85th row, the first 560 row, holds 111,
        ' so column 7 falls between these groups as columns 2 and 3 do.
        Dimensions.dblDimensionsTable(7, iRow.Increment) = 154

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 228

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 111

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 241

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 117

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 249

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 127

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 183

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 270

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 135

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 205

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 298

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 144

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 216

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 305

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 149

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 222

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 324

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 154

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 174

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 267

        ' The 105th and 106th rows both hold 199, as do the 73rd and 76th rows. Column 7 repeats
        ' even among the single rows.
        Dimensions.dblDimensionsTable(7, iRow.Increment) = 199

        Dimensions.dblDimensionsTable(7, iRow.Increment) = 199

        ' Column 8 restarts from the first position. Over the first five rows it rises 21, 22,
        ' 23.8, 24.5 and 26.5 with column 1, then falls to 20 when the 85 pair begins.
        iRow.Index = 0
        ' Column 8 starts at 21 in the first row and ends at 97 in the last.
        Dimensions.dblDimensionsTable(8, iRow.Increment) = 21

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 22

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 23.8

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 24.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 26.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 20

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 28

        ' The 8th row, the first 90 row, holds 19.5, the smallest value in column 8.
        Dimensions.dblDimensionsTable(8, iRow.Increment) = 19.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 28.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 20.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 32

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 24.8

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 34.7

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 27

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 36.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 30.1

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 40.9

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 30

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 41

        ' The 20th and 23rd rows, the first 150 and 160 rows, both hold 20, the same value as the
        ' 6th row.
        Dimensions.dblDimensionsTable(8, iRow.Increment) = 20

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 28

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 43.4

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 20

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 33

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 453.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 22

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 30.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 50

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 21

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 35.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 53

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 25.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 36

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 55.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 24

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 40

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 59.4

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 24

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 41

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 58.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 30

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 40.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 59

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 30

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 46

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 63

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 30

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 45.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 70

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 38

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 51

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 70.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 38

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 53

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 74.5

        ' The first 340 row holds 37, one less than the 38 of the first 300 and 320 rows. Column 8
        ' does not always rise from one group's first row to the next.
        Dimensions.dblDimensionsTable(8, iRow.Increment) = 37

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 59

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 84

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 44

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 59

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 83.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 42

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 63

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 87.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 42

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 64

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 89.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 46

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 68

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 90.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 46

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 70.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 101

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 46

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 72

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 101.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 53

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 73.5

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 108

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 53

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 74

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 111

        ' The first rows of the 530, 560 and 600 groups hold 76, 61 and 60, falling while column 1
        ' rises.
        Dimensions.dblDimensionsTable(8, iRow.Increment) = 76

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 116

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 61

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 60

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 128

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 62

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 92

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 137

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 73

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 141

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 103

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 149

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 74

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 109

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 153

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 77

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 111

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 165

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 82

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 88

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 137

        ' The last two rows hold 100 and 97, so column 8 ends below the row before it.
        Dimensions.dblDimensionsTable(8, iRow.Increment) = 100

        Dimensions.dblDimensionsTable(8, iRow.Increment) = 97

        ' Column 9 restarts from the first position. Every value it holds is one of eleven steps:
        ' 1.5, 2, 2.1, 3, 4, 5, 6, 7.5, 9.5, 12 and 15.
        iRow.Index = 0
        ' Column 9 holds the smallest values in the table, from 1.5 to 15. The first row has 1.5
        ' and the last row has 9.5.
        Dimensions.dblDimensionsTable(9, iRow.Increment) = 1.5

        ' The 2nd to 4th rows all hold 2, so column 9 stays level while column 1 goes from 65 to
        ' 75.
        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 1.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 1.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 1.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 3

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 3

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        ' The first rows from 150 to 180 all hold 1.5 here. Within those groups the value rises to
        ' the last row: 1.5, 2.1 and 4 for 150, and 1.5, 3 and 5 for 160.
        Dimensions.dblDimensionsTable(9, iRow.Increment) = 1.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 1.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 3

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 1.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 3

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 1.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 3

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 2.1

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 3

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 3

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        ' The 55th row, the last 320 row, is the first to hold 7.5. Before it the largest value is
        ' 6, first reached at the 40th row.
        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 3

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 4

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        ' The 73rd row, the last 440 row, is the first to hold 9.5.
        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        ' The 86th row, the last 560 row, is the first to hold 12. The 93rd row, the last 670 row,
        ' is the first to hold 15.
        Dimensions.dblDimensionsTable(9, iRow.Increment) = 12

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 12

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 12

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 15

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 15

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 6

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 15

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 15

        ' The 102nd and 103rd rows, the single 850 and 950 rows, both hold 7.5.
        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 7.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 12

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        Dimensions.dblDimensionsTable(9, iRow.Increment) = 9.5

        ' Column 10 restarts from the first position. Across the five single rows at the end it
        ' rises every time: 455, 507, 561, 566 and 601.
        iRow.Index = 0
        ' Column 10 runs from 38 in the first row to 601 in the last. It rises within most column
        ' 1 groups, for example 80, 87 and 92 for the three 150 rows.
        Dimensions.dblDimensionsTable(10, iRow.Increment) = 38

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 42

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 44

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 47

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 50

        ' The 6th row repeats the 5th row's 50 across the change from the last single row (80) to
        ' the first 85 row.
        Dimensions.dblDimensionsTable(10, iRow.Increment) = 50

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 54

        ' The 8th row's 53 is one below the 7th row's 54. This is the first place column 10 falls.
        Dimensions.dblDimensionsTable(10, iRow.Increment) = 53

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 56

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 58

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 62

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 64

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 69

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 70

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 74

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 76

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 81

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 82

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 86

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 80

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 87

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 92

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 87

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 92

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 99

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 93

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 96

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 104

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 97

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 103

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 110

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 103

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 110

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 117

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 108

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 116

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 122

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 117

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 125

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 132

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 130

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 135

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 142

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 139

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 148

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 154

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 150

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 158

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 166

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 162

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 168

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 175

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 172

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 180

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 191

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 183

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 192

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 201

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 194

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 202

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 210

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 202

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 216

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 222

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 212

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 225

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 234

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 225

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 235

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 244

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 235

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 249

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 257

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 245

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 257

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 268

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 259

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 270

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 268

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 280

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 290

        ' The first 530 row holds 295, higher than the 290 of the last 500 row, so here column 10
        ' rises across a group boundary. Two rows later it falls from 308 to 302.
        Dimensions.dblDimensionsTable(10, iRow.Increment) = 295

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 308

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 302

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 328

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 321

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 349

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 338

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 359

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 365

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 361

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 387

        ' The 95th row, the last 710 row, and the 97th row, the middle 750 row, both hold 415.
        Dimensions.dblDimensionsTable(10, iRow.Increment) = 405

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 415

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 409

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 415

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 436

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 434

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 440

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 462

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 455

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 507

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 561

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 566

        Dimensions.dblDimensionsTable(10, iRow.Increment) = 601

        ' Column 11 is only written when the flag is True. When it is False, column 11 keeps the 0
        ' that ReDim gave every element, no rows are removed and all 106 rows stay. So a 0 in
        ' column 11 marks a row for dropping only on this path.
        If bOnlyUseESeries = True Then
            ' Rewind before the flag column, as before each data column. Without this, the index
            ' would carry on from the end of column 10 and the first flag write would go past the
            ' row bound.
            iRow.Index = 0
            ' Column 11 is a keep flag: 1 keeps the row and 0 marks it for the removal call at the
            ' end. The first 19 rows are all 1. Zeros start at the 20th row, and most of them fall
            ' inside groups of rows that share a column 1 value.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The 20th row is the first one flagged 0. It holds 150 in column 1 and 215 in column
            ' 2. The next two rows also hold 150 in column 1 but are flagged 1, so with the flag
            ' on only the 150 rows with 250 and 300 in column 2 remain.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The 23rd row, the first 160 row with 225 in column 2, is dropped on this path. The
            ' 270 and 320 rows stay for 160.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The first 170 row, with 240 in column 2, is dropped, and the 280 and 340 rows stay.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The first 180 row, with 250 in column 2, is dropped, and the 300 and 360 rows stay.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The three 190 rows hold 270, 320 and 380 in column 2, and this flag and the next two
            ' are all 1. So 190 keeps every row.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' From 200 to 320 each group again loses only its first row. Here that is the 200 row
            ' with 280 in column 2, which leaves the 340 and 400 rows.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The first 240 row, with 340 in column 2, is dropped, and the 380 and 440 rows stay.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The first 320 row, with 440 in column 2, is dropped. This is the last group that
            ' keeps two of three rows before the 340 group.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' From the 340 group to the 500 group, most groups of three rows keep only their last
            ' row. For 340, the rows with 460 and 540 in column 2 are flagged 0 and only the 620
            ' row stays. The 440 group is the exception in that range: it drops only its first
            ' row.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The 360 group loses its rows with 500 and 560 in column 2 here and keeps only the
            ' 640 row.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The first 440 row, with 600 in column 2, is dropped, and the 680 and 780 rows both
            ' stay.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The 500 rows with 670 and 750 in column 2 are dropped, so the 870 row is the only
            ' 500 row left.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' From the 83rd row to the last, only the 83rd, 85th, 92nd and 97th rows are flagged
            ' 0. These are the first 530, the first 560, the first 670 and the second 750 rows.
            ' The five single rows from 850 to 1120 are all kept.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            ' The second 530 row, with 920 in column 2, is kept, so 530 is left with one row.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            ' The 560 group keeps only this row, with 980 in column 2, since the 750 row just
            ' above is flagged 0.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' Both 600 rows, with 800 and 1030 in column 2, are flagged 1, and so are all three
            ' 630 rows after them.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            ' The 670 group keeps only this row, with 1150 in column 2, since the 900 row just
            ' above is flagged 0.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The first 750 row, with 1000 in column 2, is kept.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' The 97th row is the middle one of the three 750 rows, so with the flag on the 750
            ' group keeps its first and last rows. For 750 these are the rows with 980 and 1150 in
            ' column 2.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 0

            ' The last 750 row, with 1280 in column 2, is kept along with the 1000 row at the 96th
            ' position.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' This is the 106th flag. Counted by group, the 74 kept rows break down as follows: 19
            ' from the top through 140, 8 from 150 to 180, 3 for 190, 14 from 200 to 320, 10 from
            ' 340 to 500 and 20 from 530 to the end.
            Dimensions.dblDimensionsTable(11, iRow.Increment) = 1

            ' This call must stay after every column is filled. Each column is written by position
            ' only. If rows were dropped earlier, values written later would land beside the wrong
            ' values in other columns. The call is given column 11 and the value 0, which is the
            ' flag written just above. With the flags as they stand, 32 of the 106 written rows
            ' hold 0 and 74 hold 1. The one row that no column writes also holds 0 in column 11,
            ' because ReDim starts every element at 0.
            Dimensions.RemoveRowsThatContainValueInColumn(11, 0)
        End If

        ' This line runs on both paths, after the removal call when the flag is True. The counter
        ' is a local only used while the table is filled. Clearing it here drops this method's
        ' reference and leaves the table untouched.
        iRow = Nothing
    End Sub

#End Region

End Module
