''' <summary>
''' Builds fixed dimension tables for five kinds of pin (parallel, cotter, taper, spring and
''' grooved) and writes each one out as a text table. Each Set method ReDims the dblDimensionsTable
''' array that all these methods share and fills it column by column. Row 1 of each table holds the
''' nominal sizes, and the higher rows hold the attributes whose row numbers the P_TBL_ constants
''' give. Each Write method gets title parts from GetUnitStrings, opens the file, and prints a title
''' and a header. It then calls its Set method, calls ConvertInchesToMillimeters only for
''' ANSI_Metric, passes the table to WriteTable and closes the file.
''' </summary>
Module Pins
    ''' <summary>
    ''' These are row indices into dblDimensionsTable, one group per pin kind. Row 1 holds the
    ''' nominal size in every table and has no constant, so each group starts at 2. Each value must
    ''' match the row its Set method fills and the column order of its Write header. For example,
    ''' P_TBL_COTTER_PRONG_LENGTH = 3 is the row printed under "Prong Length".
    ''' </summary>
    Public Const P_TBL_PARALLEL_CHAMFER As Short = 2
    Public Const P_TBL_COTTER_HEAD_DIAMETER As Short = 2
    Public Const P_TBL_COTTER_PRONG_LENGTH As Short = 3
    Public Const P_TBL_TAPER_MAJOR_DIAMETER As Short = 2
    Public Const P_TBL_TAPER_CROWN_RADIUS As Short = 3
    ''' <summary>
    ''' The spring rows 2 to 5 follow the header order Diameter, Chamfer Diameter, Chamfer Length,
    ''' Stock Thickness. The first bound of ReDim(5, 15) in SetSpringDimensions must stay at 5 or
    ''' P_TBL_SPRING_STOCK_THICKNESS falls out of range.
    ''' </summary>
    Public Const P_TBL_SPRING_DIAMETER As Short = 2
    Public Const P_TBL_SPRING_CHAMFER_DIAMETER As Short = 3
    Public Const P_TBL_SPRING_CHAMFER_LENGTH As Short = 4
    Public Const P_TBL_SPRING_STOCK_THICKNESS As Short = 5
    ''' <summary>
    ''' The grooved rows follow the header order Chamfer Length, Pilot Length, Pin Diameter, so the
    ''' diameter sits in row 4 here, not in row 2 as it does for spring pins.
    ''' </summary>
    Public Const P_TBL_GROOVE_CHAMFER_LENGTH As Short = 2
    Public Const P_TBL_GROOVE_PILOT_LENGTH As Short = 3
    Public Const P_TBL_GROOVE_DIAMETER As Short = 4

    ''' <summary>
    ''' Fills a table of 2 rows by 14 columns: row 1 holds the nominal sizes and row 2 the chamfer
    ''' length. Index 0 in both dimensions is allocated by ReDim but is never assigned below.
    ''' </summary>
    Public Sub SetParallelDimensions(ByRef stdType As FastenerStandards.StandardSystem)
        ' ReDim without Preserve discards any table left by an earlier Set call and zeroes every
        ' cell, so any column left unassigned below would read as zero.
        ReDim dblDimensionsTable(2, 14)

        dblDimensionsTable(1, 1) = 1
        dblDimensionsTable(1, 2) = 1.5
        dblDimensionsTable(1, 3) = 2
        dblDimensionsTable(1, 4) = 2.5
        dblDimensionsTable(1, 5) = 3
        dblDimensionsTable(1, 6) = 4
        dblDimensionsTable(1, 7) = 5
        dblDimensionsTable(1, 8) = 6
        dblDimensionsTable(1, 9) = 8
        dblDimensionsTable(1, 10) = 10
        dblDimensionsTable(1, 11) = 12
        dblDimensionsTable(1, 12) = 16
        dblDimensionsTable(1, 13) = 20
        dblDimensionsTable(1, 14) = 25

        ' Each chamfer pairs with the nominal in the same column. For example, column 8 pairs
        ' nominal 6 with chamfer 0.9, and column 14 pairs 25 with 4.0.
        dblDimensionsTable(2, 1) = 0.3
        dblDimensionsTable(2, 2) = 0.3
        dblDimensionsTable(2, 3) = 0.3
        dblDimensionsTable(2, 4) = 0.4
        dblDimensionsTable(2, 5) = 0.45
        dblDimensionsTable(2, 6) = 0.6
        dblDimensionsTable(2, 7) = 0.75
        dblDimensionsTable(2, 8) = 0.9
        dblDimensionsTable(2, 9) = 1.2
        dblDimensionsTable(2, 10) = 1.5
        dblDimensionsTable(2, 11) = 1.8
        dblDimensionsTable(2, 12) = 2.5
        dblDimensionsTable(2, 13) = 3.0
        dblDimensionsTable(2, 14) = 4.0

        ' This is the only Set method that calls a conversion before returning; the others leave
        ' their literal values as entered. WriteParallelDimensions then applies
        ' ConvertInchesToMillimeters to this converted table when stdType is ANSI_Metric.
        ConvertMillimetersToInches()

    End Sub

    ''' <summary>
    ''' Fills 3 rows by 18 columns: the nominal size, the head diameter (P_TBL_COTTER_HEAD_DIAMETER)
    ''' and the prong length (P_TBL_COTTER_PRONG_LENGTH).
    ''' </summary>
    Public Sub SetCotterDimensions(ByRef stdType As FastenerStandards.StandardSystem)
        ReDim dblDimensionsTable(3, 18)

        ' The nominal sizes are multiples of 1/64, from 0.03125 = 2/64 up to 0.75 = 48/64. The
        ' other rows are tied to these values by column index alone.
        dblDimensionsTable(1, 1) = 0.03125
        dblDimensionsTable(1, 2) = 0.046875
        dblDimensionsTable(1, 3) = 0.0625
        dblDimensionsTable(1, 4) = 0.078125
        dblDimensionsTable(1, 5) = 0.09375
        dblDimensionsTable(1, 6) = 0.109375
        dblDimensionsTable(1, 7) = 0.125
        dblDimensionsTable(1, 8) = 0.140625
        dblDimensionsTable(1, 9) = 0.15625
        dblDimensionsTable(1, 10) = 0.1875
        dblDimensionsTable(1, 11) = 0.21875
        dblDimensionsTable(1, 12) = 0.25
        dblDimensionsTable(1, 13) = 0.3125
        dblDimensionsTable(1, 14) = 0.375
        dblDimensionsTable(1, 15) = 0.4375
        dblDimensionsTable(1, 16) = 0.5
        dblDimensionsTable(1, 17) = 0.625
        dblDimensionsTable(1, 18) = 0.75

        dblDimensionsTable(2, 1) = 0.06
        dblDimensionsTable(2, 2) = 0.09
        dblDimensionsTable(2, 3) = 0.12
        dblDimensionsTable(2, 4) = 0.16
        dblDimensionsTable(2, 5) = 0.19
        dblDimensionsTable(2, 6) = 0.22
        dblDimensionsTable(2, 7) = 0.25
        dblDimensionsTable(2, 8) = 0.28
        dblDimensionsTable(2, 9) = 0.31
        dblDimensionsTable(2, 10) = 0.38
        dblDimensionsTable(2, 11) = 0.44
        dblDimensionsTable(2, 12) = 0.5
        dblDimensionsTable(2, 13) = 0.62
        dblDimensionsTable(2, 14) = 0.75
        dblDimensionsTable(2, 15) = 0.88
        dblDimensionsTable(2, 16) = 1.0
        dblDimensionsTable(2, 17) = 1.25
        dblDimensionsTable(2, 18) = 1.5

        ' Some prong lengths repeat: columns 4 and 5 are both 0.04, and columns 7 and 8 are both
        ' 0.06. As a full example, column 12 gives nominal 0.25, head diameter 0.5 and prong
        ' length 0.11.
        dblDimensionsTable(3, 1) = 0.01
        dblDimensionsTable(3, 2) = 0.02
        dblDimensionsTable(3, 3) = 0.03
        dblDimensionsTable(3, 4) = 0.04
        dblDimensionsTable(3, 5) = 0.04
        dblDimensionsTable(3, 6) = 0.05
        dblDimensionsTable(3, 7) = 0.06
        dblDimensionsTable(3, 8) = 0.06
        dblDimensionsTable(3, 9) = 0.07
        dblDimensionsTable(3, 10) = 0.09
        dblDimensionsTable(3, 11) = 0.1
        dblDimensionsTable(3, 12) = 0.11
        dblDimensionsTable(3, 13) = 0.14
        dblDimensionsTable(3, 14) = 0.16
        dblDimensionsTable(3, 15) = 0.2
        dblDimensionsTable(3, 16) = 0.23
        dblDimensionsTable(3, 17) = 0.3
        dblDimensionsTable(3, 18) = 0.36

    End Sub

    ''' <summary>
    ''' Fills 3 rows by 21 columns: the nominal size, the major diameter
    ''' (P_TBL_TAPER_MAJOR_DIAMETER) and the crown radius (P_TBL_TAPER_CROWN_RADIUS).
    ''' </summary>
    Public Sub SetTaperDimensions(ByRef stdType As FastenerStandards.StandardSystem)
        ReDim dblDimensionsTable(3, 21)

        dblDimensionsTable(1, 1) = 0.0625
        dblDimensionsTable(1, 2) = 0.078
        dblDimensionsTable(1, 3) = 0.094
        dblDimensionsTable(1, 4) = 0.109
        dblDimensionsTable(1, 5) = 0.125
        dblDimensionsTable(1, 6) = 0.141
        dblDimensionsTable(1, 7) = 0.156
        dblDimensionsTable(1, 8) = 0.172
        dblDimensionsTable(1, 9) = 0.193
        dblDimensionsTable(1, 10) = 0.219
        dblDimensionsTable(1, 11) = 0.25
        dblDimensionsTable(1, 12) = 0.289
        dblDimensionsTable(1, 13) = 0.341
        dblDimensionsTable(1, 14) = 0.409
        dblDimensionsTable(1, 15) = 0.492
        dblDimensionsTable(1, 16) = 0.591
        dblDimensionsTable(1, 17) = 0.706
        dblDimensionsTable(1, 18) = 0.86
        dblDimensionsTable(1, 19) = 1.032
        dblDimensionsTable(1, 20) = 1.241
        dblDimensionsTable(1, 21) = 1.521

        ' In most columns the major diameter is the nominal plus 0.0013. For example, column 11
        ' gives 0.25 + 0.0013 = 0.2513, and column 1 gives 0.0625 + 0.0013 = 0.0638.
        dblDimensionsTable(2, 1) = 0.0638
        dblDimensionsTable(2, 2) = 0.0793
        dblDimensionsTable(2, 3) = 0.0953
        dblDimensionsTable(2, 4) = 0.1103
        dblDimensionsTable(2, 5) = 0.1263
        dblDimensionsTable(2, 6) = 0.1423
        dblDimensionsTable(2, 7) = 0.1573
        dblDimensionsTable(2, 8) = 0.1733
        dblDimensionsTable(2, 9) = 0.1943
        dblDimensionsTable(2, 10) = 0.2203
        dblDimensionsTable(2, 11) = 0.2513
        dblDimensionsTable(2, 12) = 0.2903
        dblDimensionsTable(2, 13) = 0.3423
        dblDimensionsTable(2, 14) = 0.4103
        dblDimensionsTable(2, 15) = 0.4933
        dblDimensionsTable(2, 16) = 0.5923
        dblDimensionsTable(2, 17) = 0.7073
        dblDimensionsTable(2, 18) = 0.8613
        dblDimensionsTable(2, 19) = 1.033
        dblDimensionsTable(2, 20) = 1.2423
        dblDimensionsTable(2, 21) = 1.5223

        ' The crown radius repeats the nominal value in every column except column 1, where 0.062
        ' stands against a nominal of 0.0625.
        dblDimensionsTable(3, 1) = 0.062
        dblDimensionsTable(3, 2) = 0.078
        dblDimensionsTable(3, 3) = 0.094
        dblDimensionsTable(3, 4) = 0.109
        dblDimensionsTable(3, 5) = 0.125
        dblDimensionsTable(3, 6) = 0.141
        dblDimensionsTable(3, 7) = 0.156
        dblDimensionsTable(3, 8) = 0.172
        dblDimensionsTable(3, 9) = 0.193
        dblDimensionsTable(3, 10) = 0.219
        dblDimensionsTable(3, 11) = 0.25
        dblDimensionsTable(3, 12) = 0.289
        dblDimensionsTable(3, 13) = 0.341
        dblDimensionsTable(3, 14) = 0.409
        dblDimensionsTable(3, 15) = 0.492
        dblDimensionsTable(3, 16) = 0.591
        dblDimensionsTable(3, 17) = 0.706
        dblDimensionsTable(3, 18) = 0.86
        dblDimensionsTable(3, 19) = 1.032
        dblDimensionsTable(3, 20) = 1.241
        dblDimensionsTable(3, 21) = 1.521

    End Sub

    ''' <summary>
    ''' Fills 5 rows by 15 columns, one row per header field from Nominal to Stock Thickness. Rows 2
    ''' to 5 line up with P_TBL_SPRING_DIAMETER through P_TBL_SPRING_STOCK_THICKNESS.
    ''' </summary>
    Public Sub SetSpringDimensions(ByRef stdType As FastenerStandards.StandardSystem)
        ReDim dblDimensionsTable(5, 15)

        dblDimensionsTable(1, 1) = 0.0625
        dblDimensionsTable(1, 2) = 0.078125
        dblDimensionsTable(1, 3) = 0.09375
        dblDimensionsTable(1, 4) = 0.125
        dblDimensionsTable(1, 5) = 0.140625
        dblDimensionsTable(1, 6) = 0.15625
        dblDimensionsTable(1, 7) = 0.1875
        dblDimensionsTable(1, 8) = 0.21875
        dblDimensionsTable(1, 9) = 0.25
        dblDimensionsTable(1, 10) = 0.3125
        dblDimensionsTable(1, 11) = 0.375
        dblDimensionsTable(1, 12) = 0.4375
        dblDimensionsTable(1, 13) = 0.5
        dblDimensionsTable(1, 14) = 0.625
        dblDimensionsTable(1, 15) = 0.75

        ' The diameter in row 2 lies above the nominal, and the chamfer diameter in row 3 lies
        ' below it. For example, column 9 gives nominal 0.25, diameter 0.261 and chamfer diameter
        ' 0.245.
        dblDimensionsTable(2, 1) = 0.0675
        dblDimensionsTable(2, 2) = 0.0845
        dblDimensionsTable(2, 3) = 0.101
        dblDimensionsTable(2, 4) = 0.133
        dblDimensionsTable(2, 5) = 0.147
        dblDimensionsTable(2, 6) = 0.1645
        dblDimensionsTable(2, 7) = 0.1965
        dblDimensionsTable(2, 8) = 0.229
        dblDimensionsTable(2, 9) = 0.261
        dblDimensionsTable(2, 10) = 0.3245
        dblDimensionsTable(2, 11) = 0.3885
        dblDimensionsTable(2, 12) = 0.452
        dblDimensionsTable(2, 13) = 0.517
        dblDimensionsTable(2, 14) = 0.645
        dblDimensionsTable(2, 15) = 0.7745

        dblDimensionsTable(3, 1) = 0.059
        dblDimensionsTable(3, 2) = 0.075
        dblDimensionsTable(3, 3) = 0.091
        dblDimensionsTable(3, 4) = 0.122
        dblDimensionsTable(3, 5) = 0.137
        dblDimensionsTable(3, 6) = 0.151
        dblDimensionsTable(3, 7) = 0.182
        dblDimensionsTable(3, 8) = 0.214
        dblDimensionsTable(3, 9) = 0.245
        dblDimensionsTable(3, 10) = 0.306
        dblDimensionsTable(3, 11) = 0.368
        dblDimensionsTable(3, 12) = 0.43
        dblDimensionsTable(3, 13) = 0.485
        dblDimensionsTable(3, 14) = 0.608
        dblDimensionsTable(3, 15) = 0.73

        dblDimensionsTable(4, 1) = 0.0175
        dblDimensionsTable(4, 2) = 0.02
        dblDimensionsTable(4, 3) = 0.023
        dblDimensionsTable(4, 4) = 0.026
        dblDimensionsTable(4, 5) = 0.026
        dblDimensionsTable(4, 6) = 0.029
        dblDimensionsTable(4, 7) = 0.033
        dblDimensionsTable(4, 8) = 0.038
        dblDimensionsTable(4, 9) = 0.0385
        dblDimensionsTable(4, 10) = 0.047
        dblDimensionsTable(4, 11) = 0.0555
        dblDimensionsTable(4, 12) = 0.056
        dblDimensionsTable(4, 13) = 0.0675
        dblDimensionsTable(4, 14) = 0.0775
        dblDimensionsTable(4, 15) = 0.09

        ' Stock thickness repeats across neighbouring sizes: columns 4 and 5 are both 0.028, 8 and
        ' 9 both 0.048, and 11 and 12 both 0.077. Because of this, the row does not identify a
        ' column on its own.
        dblDimensionsTable(5, 1) = 0.012
        dblDimensionsTable(5, 2) = 0.018
        dblDimensionsTable(5, 3) = 0.022
        dblDimensionsTable(5, 4) = 0.028
        dblDimensionsTable(5, 5) = 0.028
        dblDimensionsTable(5, 6) = 0.032
        dblDimensionsTable(5, 7) = 0.04
        dblDimensionsTable(5, 8) = 0.048
        dblDimensionsTable(5, 9) = 0.048
        dblDimensionsTable(5, 10) = 0.062
        dblDimensionsTable(5, 11) = 0.077
        dblDimensionsTable(5, 12) = 0.077
        dblDimensionsTable(5, 13) = 0.094
        dblDimensionsTable(5, 14) = 0.125
        dblDimensionsTable(5, 15) = 0.15

    End Sub

    ''' <summary>
    ''' Fills 4 rows by 15 columns: the nominal size, chamfer length, pilot length and pin diameter,
    ''' in the row order the P_TBL_GROOVE_ constants give.
    ''' </summary>
    Public Sub SetGroovedDimensions(ByRef stdType As FastenerStandards.StandardSystem)
        ReDim dblDimensionsTable(4, 15)

        dblDimensionsTable(1, 1) = 0.03125
        dblDimensionsTable(1, 2) = 0.046875
        dblDimensionsTable(1, 3) = 0.0625
        dblDimensionsTable(1, 4) = 0.078125
        dblDimensionsTable(1, 5) = 0.09375
        dblDimensionsTable(1, 6) = 0.109375
        dblDimensionsTable(1, 7) = 0.125
        dblDimensionsTable(1, 8) = 0.15625
        dblDimensionsTable(1, 9) = 0.1875
        dblDimensionsTable(1, 10) = 0.21875
        dblDimensionsTable(1, 11) = 0.25
        dblDimensionsTable(1, 12) = 0.3125
        dblDimensionsTable(1, 13) = 0.375
        dblDimensionsTable(1, 14) = 0.4375
        dblDimensionsTable(1, 15) = 0.5

        ' Columns 1 and 2 are set to a chamfer length of 0.0 explicitly, the same value ReDim
        ' would leave there. After that the chamfer steps through 0.016, 0.031 and 0.047 in groups
        ' of neighbouring sizes.
        dblDimensionsTable(2, 1) = 0.0
        dblDimensionsTable(2, 2) = 0.0
        dblDimensionsTable(2, 3) = 0.016
        dblDimensionsTable(2, 4) = 0.016
        dblDimensionsTable(2, 5) = 0.016
        dblDimensionsTable(2, 6) = 0.016
        dblDimensionsTable(2, 7) = 0.016
        dblDimensionsTable(2, 8) = 0.031
        dblDimensionsTable(2, 9) = 0.031
        dblDimensionsTable(2, 10) = 0.031
        dblDimensionsTable(2, 11) = 0.031
        dblDimensionsTable(2, 12) = 0.047
        dblDimensionsTable(2, 13) = 0.047
        dblDimensionsTable(2, 14) = 0.047
        dblDimensionsTable(2, 15) = 0.047

        ' The pilot length steps in the same groups as the chamfer, apart from column 1, so in
        ' most columns the pilot is about twice the chamfer. For example, columns 3 to 6 give
        ' 0.031 against 0.016.
        dblDimensionsTable(3, 1) = 0.015
        dblDimensionsTable(3, 2) = 0.031
        dblDimensionsTable(3, 3) = 0.031
        dblDimensionsTable(3, 4) = 0.031
        dblDimensionsTable(3, 5) = 0.031
        dblDimensionsTable(3, 6) = 0.031
        dblDimensionsTable(3, 7) = 0.062
        dblDimensionsTable(3, 8) = 0.062
        dblDimensionsTable(3, 9) = 0.062
        dblDimensionsTable(3, 10) = 0.062
        dblDimensionsTable(3, 11) = 0.062
        dblDimensionsTable(3, 12) = 0.094
        dblDimensionsTable(3, 13) = 0.094
        dblDimensionsTable(3, 14) = 0.094
        dblDimensionsTable(3, 15) = 0.094

        ' The pin diameter lies just under the nominal. For example, column 11 gives nominal 0.25,
        ' chamfer 0.031, pilot 0.062 and diameter 0.249.
        dblDimensionsTable(4, 1) = 0.0307
        dblDimensionsTable(4, 2) = 0.0464
        dblDimensionsTable(4, 3) = 0.062
        dblDimensionsTable(4, 4) = 0.0776
        dblDimensionsTable(4, 5) = 0.0933
        dblDimensionsTable(4, 6) = 0.1084
        dblDimensionsTable(4, 7) = 0.124
        dblDimensionsTable(4, 8) = 0.1553
        dblDimensionsTable(4, 9) = 0.1865
        dblDimensionsTable(4, 10) = 0.2178
        dblDimensionsTable(4, 11) = 0.249
        dblDimensionsTable(4, 12) = 0.3115
        dblDimensionsTable(4, 13) = 0.374
        dblDimensionsTable(4, 14) = 0.4365
        dblDimensionsTable(4, 15) = 0.499

    End Sub


    ''' <summary>
    ''' Writes the parallel pin table to szPath, and the steps must run in this order. The title
    ''' needs szPartName and szUnitsCaption filled ByRef by GetUnitStrings, and the header must come
    ''' before the rows. The conversion must follow SetParallelDimensions, because its ReDim would
    ''' wipe out any earlier conversion.
    ''' </summary>
    Public Sub WriteParallelDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim szPartName As String = String.Empty
        Dim szColumnTitle As String = String.Empty
        Dim szUnitsCaption As String = String.Empty
        Dim nFile As Short

        GetUnitStrings(stdType, szPartName, szUnitsCaption)

        nFile = OpenFileForWrite(szPath)
        PrintLine(nFile, szPartName + szColumnTitle + " Parallel Pins" + szUnitsCaption)
        ' Each TAB(n) starts the next caption at print column n, so the header reads 1 and 20
        ' here, and 1, 20, 40 and so on in the other Write methods. There is one caption per table
        ' row, in row order.
        PrintLine(nFile, TAB(1), "//Nominal,", TAB(20), "Chamfer Length")

        SetParallelDimensions(stdType)
        ' The conversion runs only for ANSI_Metric; every other stdType is written as the Set
        ' method left the table.
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ConvertInchesToMillimeters()
        End If

        ' WriteTable reads the shared dblDimensionsTable, so no other Set call may run between
        ' SetParallelDimensions and this point.
        WriteTable(nFile)

        FileClose(nFile)
    End Sub

    ''' <summary>
    ''' Follows the same sequence as WriteParallelDimensions, using the three-row cotter table; the
    ''' three header captions match rows 1 to 3.
    ''' </summary>
    Public Sub WriteCotterDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim szPartName As String = String.Empty
        Dim szColumnTitle As String = String.Empty
        Dim szUnitsCaption As String = String.Empty
        Dim nFile As Short

        GetUnitStrings(stdType, szPartName, szUnitsCaption)

        nFile = OpenFileForWrite(szPath)
        PrintLine(nFile, szPartName + szColumnTitle + " Cotter Pins" + szUnitsCaption)
        PrintLine(nFile, TAB(1), "//Nominal,", TAB(20), "Head Diameter,", TAB(40), "Prong Length")

        ' SetCotterDimensions returns the literal values with no conversion, so for any stdType
        ' other than ANSI_Metric the file shows exactly the numbers listed there.
        SetCotterDimensions(stdType)
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ConvertInchesToMillimeters()
        End If

        WriteTable(nFile)

        FileClose(nFile)
    End Sub

    ''' <summary>
    ''' Follows the same sequence for the taper table of 21 columns, with the captions matching
    ''' nominal, major diameter and crown radius in row order.
    ''' </summary>
    Public Sub WriteTaperDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim szPartName As String = String.Empty
        Dim szColumnTitle As String = String.Empty
        Dim szUnitsCaption As String = String.Empty
        Dim nFile As Short

        GetUnitStrings(stdType, szPartName, szUnitsCaption)

        nFile = OpenFileForWrite(szPath)
        PrintLine(nFile, szPartName + szColumnTitle + " Taper Pins" + szUnitsCaption)
        PrintLine(nFile, TAB(1), "//Nominal,", TAB(20), "Major Diameter,", TAB(40), "Crown Radius")

        ' The Set call must come before the conversion, because its ReDim would reset any values
        ' that had already been converted.
        SetTaperDimensions(stdType)
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ConvertInchesToMillimeters()
        End If

        WriteTable(nFile)

        FileClose(nFile)
    End Sub

    ''' <summary>
    ''' Follows the same sequence for the spring table, whose header has the most captions of any
    ''' pin kind, five in all.
    ''' </summary>
    Public Sub WriteSpringDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim szPartName As String = String.Empty
        Dim szColumnTitle As String = String.Empty
        Dim szUnitsCaption As String = String.Empty
        Dim nFile As Short

        GetUnitStrings(stdType, szPartName, szUnitsCaption)

        nFile = OpenFileForWrite(szPath)
        PrintLine(nFile, szPartName + szColumnTitle + " Spring Pins" + szUnitsCaption)
        ' The five captions start at print columns 1, 20, 40, 60 and 80 and follow the row order
        ' of the P_TBL_SPRING_ constants.
        PrintLine(nFile, TAB(1), "//Nominal,", TAB(20), "Diameter,", TAB(40), "Chamfer Diameter,", TAB(60), "Chamfer Length,", TAB(80), "Stock Thickness")

        SetSpringDimensions(stdType)
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ConvertInchesToMillimeters()
        End If

        WriteTable(nFile)

        FileClose(nFile)
    End Sub

    ''' <summary>
    ''' Follows the same sequence for the grooved table. The header names rows 2 to 4 in the order
    ''' the P_TBL_GROOVE_ constants number them, ending with Pin Diameter for row 4.
    ''' </summary>
    Public Sub WriteGroovedDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim szPartName As String = String.Empty
        Dim szColumnTitle As String = String.Empty
        Dim szUnitsCaption As String = String.Empty
        Dim nFile As Short

        GetUnitStrings(stdType, szPartName, szUnitsCaption)

        nFile = OpenFileForWrite(szPath)
        PrintLine(nFile, szPartName + szColumnTitle + " Grooved Pins" + szUnitsCaption)
        PrintLine(nFile, TAB(1), "//Nominal,", TAB(20), "Chamfer Length,", TAB(40), "Pilot Length,", TAB(60), "Pin Diameter")

        ' Columns 1 and 2 of the chamfer row hold 0.0, and they are written out like any other
        ' value.
        SetGroovedDimensions(stdType)
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ConvertInchesToMillimeters()
        End If

        WriteTable(nFile)

        ' Closing the file number from OpenFileForWrite ends the write; each Write method opens
        ' and closes its own file, so no file number is shared between calls.
        FileClose(nFile)
    End Sub
End Module
