REM ============================================================================
REM ICAO Standard Fastener Code
REM ============================================================================

Option Explicit On

''' <summary>
''' Each Set routine below rebuilds the module-level dblDimensionsTable for one head style, and the
''' matching Write routine prints that table under a title and a column heading. The table is
''' addressed as (row, column). Row 1 always holds the nominal sizes, and the rows named by the
''' BH_TBL_* constants hold the head dimensions. Each column from 1 upward is one nominal size, so
''' row 0 and column 0 are allocated but never written and stay at zero.
''' </summary>
Module BoltHeads

    '================================================================
    ' Global - Bolt head variables
    '================================================================

    'HEX HEAD BOLT TABLE
    Public Const BH_TBL_HEX_WIDTH As Short = 2
    ''' <summary>
    ''' These are row indexes into dblDimensionsTable, and row 1 is the nominal size in every table,
    ''' so dimension rows start at 2. SetHexDimensions and SetHexStructDimensions write the height
    ''' row with a literal 3 rather than this name, so the two only agree while this constant stays
    ''' 3.
    ''' </summary>
    Public Const BH_TBL_HEX_HEIGHT As Short = 3

    'HEX STRUCTURAL BOLT TABLE
    '* Uses same constants as hex head bolt table

    'SQUARE HEAD BOLT TABLE
    Public Const BH_TBL_SQUARE_WIDTH As Short = 2
    ''' <summary>
    ''' SetSquareDimensions writes its height row with the literal 3, which matches this value. The
    ''' heading printed by WriteSquareDimensions lists width before height, the same order as rows 2
    ''' and 3.
    ''' </summary>
    Public Const BH_TBL_SQUARE_HEIGHT As Short = 3

    'T-HEAD BOLT TABLE
    Public Const BH_TBL_THEAD_LENGTH As Short = 2
    ''' <summary>
    ''' The four T-head rows run from 2 to 5 in the same order as the heading WriteTHeadDimensions
    ''' prints: length, width, height, radius. The printed labels line up with the data only while
    ''' that order is kept.
    ''' </summary>
    Public Const BH_TBL_THEAD_WIDTH As Short = 3
    Public Const BH_TBL_THEAD_HEIGHT As Short = 4
    ''' <summary>
    ''' SetTHeadDimensions fills this last row with a literal 5. That is why ReDim in that sub uses
    ''' 5 as its first bound.
    ''' </summary>
    Public Const BH_TBL_THEAD_RADIUS As Short = 5

    'ROUND HEAD BOLT TABLE
    Public Const BH_TBL_ROUND_HEADHEIGHT As Short = 3
    ''' <summary>
    ''' Diameter is row 2 and height is row 3, even though height is declared first.
    ''' SetRoundDimensions, SetRoundSquareDimensions and the round heading strings all follow the
    ''' diameter-then-height order.
    ''' </summary>
    Public Const BH_TBL_ROUND_HEADDIAMETER As Short = 2

    'ROUND HEAD SQUARE NECK BOLT TABLE
    'Uses round head bolt for head height/diameter
    Public Const BH_TBL_ROUND_SQUAREFILLET As Short = 4
    ''' <summary>
    ''' The square-neck table extends the round-head layout. Rows 2 and 3 keep the round head
    ''' diameter and height, and rows 4 to 6 add fillet, square width and square depth, giving the
    ''' six rows SetRoundSquareDimensions allocates.
    ''' </summary>
    Public Const BH_TBL_ROUND_SQUAREWIDTH As Short = 5
    ''' <summary>
    ''' Only the metric branch of SetRoundSquareDimensions uses this name and the one above. The
    ''' ANSI_English branch writes literals 4, 5 and 6, so changing these values would make the two
    ''' branches fill different rows.
    ''' </summary>
    Public Const BH_TBL_ROUND_SQUAREDEPTH As Short = 6

    'COUNTERSUNK BOLT TABLE
    Public Const BH_TBL_COUNTERSUNK_HEIGHT As Short = 2

    'ROUND HEAD FIN BOLT TABLE
    'Uses round head bolt for head height/diameter
    Public Const BH_TBL_FIN_HEADDIAMETER As Short = 2
    ''' <summary>
    ''' The fin rows reuse positions 2 and 3 for diameter and height, the same numbers as the
    ''' round-head constants, and add thickness, distance and depth at 4 to 6. This gives the
    ''' six-row table SetRoundFinDimensions allocates and the six labels WriteRoundFinDimensions
    ''' prints.
    ''' </summary>
    Public Const BH_TBL_FIN_HEADHEIGHT As Short = 3
    Public Const BH_TBL_FIN_THICKNESS As Short = 4
    Public Const BH_TBL_FIN_DISTANCE As Short = 5
    ''' <summary>
    ''' The highest fin row index, which sets the first ReDim bound of 6 in SetRoundFinDimensions.
    ''' </summary>
    Public Const BH_TBL_FIN_DEPTH As Short = 6

    '================================================================
    ' Functions - Set dimensions of the bolt heads to their
    ' standard values
    '================================================================
    Public Sub SetHexDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)

        'Set data (Inches)
        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then

            ' intSize picks the series: 1 is the regular table and 2 the heavy table, matching the
            ' Standard/Heavy title chosen in WriteHexDimensions. Any other value matches no Case,
            ' so the sub returns without a ReDim, and dblDimensionsTable keeps whatever an earlier
            ' Set call left in it. Only ANSI_English reaches this Select; every other
            ' StandardSystem value takes the Else branch.
            Select Case intSize
                Case 1

                    ' ReDim without Preserve discards the previous table and allocates rows 0..3
                    ' by columns 0..23, all zero. Columns 1 to 23 then receive the 23 nominal
                    ' sizes. The second bound must equal the number of sizes; otherwise trailing
                    ' columns stay at 0.0, or an assignment is out of range.
                    ReDim dblDimensionsTable(3, 23)

                    'Now we add the actual dimensions in the proper locations
                    dblDimensionsTable(1, 1) = 0.25
                    dblDimensionsTable(1, 2) = 0.3125
                    dblDimensionsTable(1, 3) = 0.375
                    dblDimensionsTable(1, 4) = 0.4375
                    dblDimensionsTable(1, 5) = 0.5
                    dblDimensionsTable(1, 6) = 0.625
                    dblDimensionsTable(1, 7) = 0.75
                    dblDimensionsTable(1, 8) = 0.875
                    dblDimensionsTable(1, 9) = 1.0
                    dblDimensionsTable(1, 10) = 1.125
                    dblDimensionsTable(1, 11) = 1.25
                    dblDimensionsTable(1, 12) = 1.375
                    dblDimensionsTable(1, 13) = 1.5
                    dblDimensionsTable(1, 14) = 1.75
                    dblDimensionsTable(1, 15) = 2.0
                    dblDimensionsTable(1, 16) = 2.25
                    dblDimensionsTable(1, 17) = 2.5
                    dblDimensionsTable(1, 18) = 2.75
                    dblDimensionsTable(1, 19) = 3.0
                    dblDimensionsTable(1, 20) = 3.25
                    dblDimensionsTable(1, 21) = 3.5
                    dblDimensionsTable(1, 22) = 3.75
                    dblDimensionsTable(1, 23) = 4.0

                    ' These are the across-flats widths, one per column of row 1. For most sizes
                    ' the width is 1.5 times the nominal, for example column 9 (1.0 gives 1.5) and
                    ' column 23 (4.0 gives 6.0). Columns 1, 2 and 4 (nominals 0.25, 0.3125 and
                    ' 0.4375) do not follow that ratio.
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 1) = 0.4375
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 2) = 0.5
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 3) = 0.5625
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 4) = 0.625
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 5) = 0.75
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 6) = 0.9375
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 7) = 1.125
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 8) = 1.3125
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 9) = 1.5
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 10) = 1.6875
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 11) = 1.875
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 12) = 2.0625
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 13) = 2.25
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 14) = 2.625
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 15) = 3.0
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 16) = 3.375
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 17) = 3.75
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 18) = 4.125
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 19) = 4.5
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 20) = 4.875
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 21) = 5.25
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 22) = 5.625
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 23) = 6.0

                    ' Head heights are written with the literal row 3, the value of
                    ' BH_TBL_HEX_HEIGHT. For example, column 13 (nominal 1.5) holds 1.0 and column
                    ' 23 (nominal 4.0) holds 2.6875.
                    dblDimensionsTable(3, 1) = 0.171875
                    dblDimensionsTable(3, 2) = 0.21875
                    dblDimensionsTable(3, 3) = 0.25
                    dblDimensionsTable(3, 4) = 0.296875
                    dblDimensionsTable(3, 5) = 0.34375
                    dblDimensionsTable(3, 6) = 0.421875
                    dblDimensionsTable(3, 7) = 0.5
                    dblDimensionsTable(3, 8) = 0.578125
                    dblDimensionsTable(3, 9) = 0.671875
                    dblDimensionsTable(3, 10) = 0.75
                    dblDimensionsTable(3, 11) = 0.84375
                    dblDimensionsTable(3, 12) = 0.90625
                    dblDimensionsTable(3, 13) = 1.0
                    dblDimensionsTable(3, 14) = 1.15625
                    dblDimensionsTable(3, 15) = 1.34375
                    dblDimensionsTable(3, 16) = 1.5
                    dblDimensionsTable(3, 17) = 1.65625
                    dblDimensionsTable(3, 18) = 1.8125
                    dblDimensionsTable(3, 19) = 2.0
                    dblDimensionsTable(3, 20) = 2.1875
                    dblDimensionsTable(3, 21) = 2.3125
                    dblDimensionsTable(3, 22) = 2.5
                    dblDimensionsTable(3, 23) = 2.6875

                ' The heavy series is reallocated with 15 columns instead of 23. The upper bound
                ' of the second dimension is the only record left of how many sizes this call
                ' loaded.
                Case 2

                    ' The fresh ReDim also clears any wider table from an earlier case 1 call, so
                    ' no regular-series column survives past column 15.
                    ReDim dblDimensionsTable(3, 15)

                    'Now we add the actual dimensions in the proper locations
                    dblDimensionsTable(1, 1) = 0.5
                    dblDimensionsTable(1, 2) = 0.625
                    dblDimensionsTable(1, 3) = 0.75
                    dblDimensionsTable(1, 4) = 0.875
                    dblDimensionsTable(1, 5) = 1.0
                    dblDimensionsTable(1, 6) = 1.125
                    dblDimensionsTable(1, 7) = 1.25
                    dblDimensionsTable(1, 8) = 1.375
                    dblDimensionsTable(1, 9) = 1.5
                    dblDimensionsTable(1, 10) = 1.75
                    dblDimensionsTable(1, 11) = 2.0
                    dblDimensionsTable(1, 12) = 2.25
                    dblDimensionsTable(1, 13) = 2.5
                    dblDimensionsTable(1, 14) = 2.75
                    dblDimensionsTable(1, 15) = 3.0

                    ' Every heavy width is 1.5 times the nominal plus 0.125, which holds for all
                    ' 15 columns. For example, 1.0 gives 1.5 + 0.125 = 1.625, and 3.0 gives 4.5 +
                    ' 0.125 = 4.625.
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 1) = 0.875
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 2) = 1.0625
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 3) = 1.25
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 4) = 1.4375
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 5) = 1.625
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 6) = 1.8125
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 7) = 2.0
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 8) = 2.1875
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 9) = 2.375
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 10) = 2.75
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 11) = 3.125
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 12) = 3.5
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 13) = 3.875
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 14) = 4.25
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 15) = 4.625

                    ' Heavy head heights equal the regular-series heights for the same nominal
                    ' size. For example, nominal 1.0 has 0.671875 in case 1 column 9 and here in
                    ' column 5. Only the width row differs between the two series.
                    dblDimensionsTable(3, 1) = 0.34375
                    dblDimensionsTable(3, 2) = 0.421875
                    dblDimensionsTable(3, 3) = 0.5
                    dblDimensionsTable(3, 4) = 0.578125
                    dblDimensionsTable(3, 5) = 0.671875
                    dblDimensionsTable(3, 6) = 0.75
                    dblDimensionsTable(3, 7) = 0.84375
                    dblDimensionsTable(3, 8) = 0.90625
                    dblDimensionsTable(3, 9) = 1.0
                    dblDimensionsTable(3, 10) = 1.15625
                    dblDimensionsTable(3, 11) = 1.34375
                    dblDimensionsTable(3, 12) = 1.5
                    dblDimensionsTable(3, 13) = 1.65625
                    dblDimensionsTable(3, 14) = 1.8125
                    dblDimensionsTable(3, 15) = 2.0

            End Select

        Else

            ' This Select is reached for every StandardSystem other than ANSI_English. Its
            ' literals are also inch values; WriteHexDimensions converts them to millimetres
            ' afterwards only when the system is ANSI_Metric. As above, intSize values other than
            ' 1 or 2 leave the table untouched.
            Select Case intSize
                Case 1

                    ' There are 19 sizes in columns 1 to 19. The nominal row holds long fractional
                    ' inch values rather than the round fractions of the ANSI_English table.
                    ReDim dblDimensionsTable(3, 19)

                    'Now we add the actual dimensions in the proper locations
                    dblDimensionsTable(1, 1) = 0.1968503937007874
                    dblDimensionsTable(1, 2) = 0.2362204724409449
                    dblDimensionsTable(1, 3) = 0.31496062992125984
                    dblDimensionsTable(1, 4) = 0.3937007874015748
                    dblDimensionsTable(1, 5) = 0.4724409448818898
                    dblDimensionsTable(1, 6) = 0.5511811023622047
                    dblDimensionsTable(1, 7) = 0.6299212598425197
                    dblDimensionsTable(1, 8) = 0.7874015748031497
                    dblDimensionsTable(1, 9) = 0.9448818897637796
                    dblDimensionsTable(1, 10) = 1.1811023622047245
                    dblDimensionsTable(1, 11) = 1.4173228346456694
                    dblDimensionsTable(1, 12) = 1.6535433070866143
                    dblDimensionsTable(1, 13) = 1.8897637795275593
                    dblDimensionsTable(1, 14) = 2.204724409448819
                    dblDimensionsTable(1, 15) = 2.5196850393700787
                    dblDimensionsTable(1, 16) = 2.834645669291339
                    dblDimensionsTable(1, 17) = 3.1496062992125986
                    dblDimensionsTable(1, 18) = 3.5433070866141736
                    dblDimensionsTable(1, 19) = 3.937007874015748

                    ' Widths pair with row 1 only by column position. For example, column 9 pairs
                    ' nominal 0.94488... with width 1.39763... and height 0.59960..., so inserting
                    ' a size means inserting into all three rows at the same column.
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 1) = 0.3078740157480315
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 2) = 0.3866141732283465
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 3) = 0.5033464566929134
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 4) = 0.6214566929133859
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 5) = 0.7001968503937008
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 6) = 0.8102362204724409
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 7) = 0.9283464566929134
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 8) = 1.1645669291338583
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 9) = 1.3976377952755907
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 10) = 1.7913385826771655
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 11) = 2.141732283464567
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 12) = 2.5177165354330713
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 13) = 2.905511811023622
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 14) = 3.2913385826771653
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 15) = 3.6771653543307092
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 16) = 4.062992125984253
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 17) = 4.448818897637795
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 18) = 5.0295275590551185
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 19) = 5.610236220472442

                    ' These are row 3 heights, in the same column order as the nominal row above.
                    dblDimensionsTable(3, 1) = 0.13641732283464567
                    dblDimensionsTable(3, 2) = 0.15610236220472443
                    dblDimensionsTable(3, 3) = 0.21220472440944882
                    dblDimensionsTable(3, 4) = 0.2562992125984252
                    dblDimensionsTable(3, 5) = 0.2990157480314961
                    dblDimensionsTable(3, 6) = 0.3496062992125984
                    dblDimensionsTable(3, 7) = 0.40216535433070866
                    dblDimensionsTable(3, 8) = 0.5023622047244095
                    dblDimensionsTable(3, 9) = 0.5996062992125984
                    dblDimensionsTable(3, 10) = 0.7415354330708662
                    dblDimensionsTable(3, 11) = 0.8911417322834645
                    dblDimensionsTable(3, 12) = 1.0251968503937008
                    dblDimensionsTable(3, 13) = 1.1811023622047245
                    dblDimensionsTable(3, 14) = 1.3779527559055118
                    dblDimensionsTable(3, 15) = 1.5748031496062993
                    dblDimensionsTable(3, 16) = 1.7716535433070868
                    dblDimensionsTable(3, 17) = 1.968503937007874
                    dblDimensionsTable(3, 18) = 2.204724409448819
                    dblDimensionsTable(3, 19) = 2.440944881889764

                ' The metric heavy series has seven sizes, and its nominal values repeat columns 5
                ' to 11 of the metric regular table.
                Case 2

                    ' Seven columns, so after this call the table is narrower than after the case
                    ' 1 metric load (19) or either ANSI load.
                    ReDim dblDimensionsTable(3, 7)

                    'Now we add the actual dimensions in the proper locations
                    dblDimensionsTable(1, 1) = 0.4724409448818898
                    dblDimensionsTable(1, 2) = 0.5511811023622047
                    dblDimensionsTable(1, 3) = 0.6299212598425197
                    dblDimensionsTable(1, 4) = 0.7874015748031497
                    dblDimensionsTable(1, 5) = 0.9448818897637796
                    dblDimensionsTable(1, 6) = 1.1811023622047245
                    dblDimensionsTable(1, 7) = 1.4173228346456694

                    ' Widths here are larger than the case 1 widths at the same nominal. For
                    ' example, nominal 0.4724... has 0.7002... in case 1 but 0.8102... here.
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 1) = 0.8102362204724409
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 2) = 0.9283464566929134
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 3) = 1.0464566929133858
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 4) = 1.3188976377952757
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 5) = 1.594488188976378
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 6) = 1.9488188976377954
                    dblDimensionsTable(BH_TBL_HEX_WIDTH, 7) = 2.3385826771653546

                    ' These heights repeat columns 5 to 11 of the metric regular table unchanged,
                    ' so as in the ANSI branch only the width row separates the two series.
                    dblDimensionsTable(3, 1) = 0.2990157480314961
                    dblDimensionsTable(3, 2) = 0.3496062992125984
                    dblDimensionsTable(3, 3) = 0.40216535433070866
                    dblDimensionsTable(3, 4) = 0.5023622047244095
                    dblDimensionsTable(3, 5) = 0.5996062992125984
                    dblDimensionsTable(3, 6) = 0.7415354330708662
                    dblDimensionsTable(3, 7) = 0.8911417322834645


            End Select

        End If

    End Sub

    ''' <summary>
    ''' Loads the structural hex table with the same three-row layout and BH_TBL_HEX_* rows as
    ''' SetHexDimensions, so one heading serves both. There is one series per system: intSize is
    ''' never read, so the Standard and Heavy titles in WriteHexStructDimensions head the same
    ''' values. Both parameters are ByRef but only read, so the caller's variables are not changed.
    ''' </summary>
    Public Sub SetHexStructDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)

        'Set data (Inches)
        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then

            ' There are nine ANSI sizes from 0.5 to 1.5 in steps of 0.125. The ReDim clears any
            ' table left by another head type.
            ReDim dblDimensionsTable(3, 9)

            'Now we add the actual dimensions in the proper locations
            dblDimensionsTable(1, 1) = 0.5
            dblDimensionsTable(1, 2) = 0.625
            dblDimensionsTable(1, 3) = 0.75
            dblDimensionsTable(1, 4) = 0.875
            dblDimensionsTable(1, 5) = 1.0
            dblDimensionsTable(1, 6) = 1.125
            dblDimensionsTable(1, 7) = 1.25
            dblDimensionsTable(1, 8) = 1.375
            dblDimensionsTable(1, 9) = 1.5

            ' Widths rise by about 0.184 per column, from 0.8625 at nominal 0.5 to 2.3375 at
            ' nominal 1.5.
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 1) = 0.8625
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 2) = 1.0465
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 3) = 1.2309999999999999
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 4) = 1.416
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 5) = 1.6
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 6) = 1.784
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 7) = 1.9689999999999999
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 8) = 2.1535
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 9) = 2.3375

            ' Row 3 holds the structural head heights, as in the hex table. They grow from 0.3125
            ' at nominal 0.5 to 0.938 at nominal 1.5.
            dblDimensionsTable(3, 1) = 0.3125
            dblDimensionsTable(3, 2) = 0.3905
            dblDimensionsTable(3, 3) = 0.469
            dblDimensionsTable(3, 4) = 0.5469999999999999
            dblDimensionsTable(3, 5) = 0.609
            dblDimensionsTable(3, 6) = 0.688
            dblDimensionsTable(3, 7) = 0.7809999999999999
            dblDimensionsTable(3, 8) = 0.8440000000000001
            dblDimensionsTable(3, 9) = 0.938

        Else

            ' This branch is taken for every system other than ANSI_English and loads seven sizes,
            ' still in inches. The column count differs from the ANSI branch (9), so the table's
            ' shape depends on stdSystem.
            ReDim dblDimensionsTable(3, 7)

            'Now we add the actual dimensions in the proper locations
            dblDimensionsTable(1, 1) = 0.6299212598425197
            dblDimensionsTable(1, 2) = 0.7874015748031497
            dblDimensionsTable(1, 3) = 0.8661417322834646
            dblDimensionsTable(1, 4) = 0.9448818897637796
            dblDimensionsTable(1, 5) = 1.062992125984252
            dblDimensionsTable(1, 6) = 1.1811023622047245
            dblDimensionsTable(1, 7) = 1.4173228346456694

            ' At nominals shared with the metric heavy hex series, the widths are identical. For
            ' example, nominal 0.6299... has 1.0464... in both, and 1.4173... has 2.3385... in
            ' both. Nominals 0.8661... and 1.0629... appear only here.
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 1) = 1.0464566929133858
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 2) = 1.3188976377952757
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 3) = 1.3976377952755907
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 4) = 1.594488188976378
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 5) = 1.7913385826771655
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 6) = 1.9488188976377954
            dblDimensionsTable(BH_TBL_HEX_WIDTH, 7) = 2.3385826771653546

            ' Heights do not follow the metric heavy hex heights. For example, nominal 0.6299...
            ' has 0.3937... here against 0.4021... in SetHexDimensions.
            dblDimensionsTable(3, 1) = 0.3937007874015748
            dblDimensionsTable(3, 2) = 0.4921259842519685
            dblDimensionsTable(3, 3) = 0.5511811023622047
            dblDimensionsTable(3, 4) = 0.5905511811023623
            dblDimensionsTable(3, 5) = 0.6692913385826772
            dblDimensionsTable(3, 6) = 0.7362204724409449
            dblDimensionsTable(3, 7) = 0.8858267716535434

        End If

    End Sub

    ''' <summary>
    ''' Loads one table on every call: neither intSize nor stdSystem is read, so
    ''' WriteSquareDimensions prints the same 13 sizes under either title and for every system. It
    ''' converts them to millimetres only for ANSI_Metric.
    ''' </summary>
    Public Sub SetSquareDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)

        'Set data (Inches)
        'Note: square head bolts are identical for ANSI and ISO
        ReDim dblDimensionsTable(3, 13)

        'Now we add the actual dimensions in the proper locations
        dblDimensionsTable(1, 1) = 0.25
        dblDimensionsTable(1, 2) = 0.3125
        dblDimensionsTable(1, 3) = 0.375
        dblDimensionsTable(1, 4) = 0.4375
        dblDimensionsTable(1, 5) = 0.5
        dblDimensionsTable(1, 6) = 0.625
        dblDimensionsTable(1, 7) = 0.75
        dblDimensionsTable(1, 8) = 0.875
        dblDimensionsTable(1, 9) = 1.0
        dblDimensionsTable(1, 10) = 1.125
        dblDimensionsTable(1, 11) = 1.25
        dblDimensionsTable(1, 12) = 1.375
        dblDimensionsTable(1, 13) = 1.5

        ' Widths match the ANSI regular hex widths column for column from 0.3125 up, for example
        ' 1.0 gives 1.5. Only column 1 differs: 0.375 here against 0.4375 for hex.
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 1) = 0.375
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 2) = 0.5
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 3) = 0.5625
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 4) = 0.625
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 5) = 0.75
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 6) = 0.9375
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 7) = 1.125
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 8) = 1.3125
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 9) = 1.5
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 10) = 1.6875
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 11) = 1.875
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 12) = 2.0625
        dblDimensionsTable(BH_TBL_SQUARE_WIDTH, 13) = 2.25


        ' Row 3 holds the square head heights, matching BH_TBL_SQUARE_HEIGHT. Some differ from the
        ' hex heights at the same nominal, for example 0.3125 gives 0.203125 here but 0.21875 in
        ' the hex table.
        dblDimensionsTable(3, 1) = 0.171875
        dblDimensionsTable(3, 2) = 0.203125
        dblDimensionsTable(3, 3) = 0.25
        dblDimensionsTable(3, 4) = 0.296875
        dblDimensionsTable(3, 5) = 0.328125
        dblDimensionsTable(3, 6) = 0.421875
        dblDimensionsTable(3, 7) = 0.5
        dblDimensionsTable(3, 8) = 0.59375
        dblDimensionsTable(3, 9) = 0.65625
        dblDimensionsTable(3, 10) = 0.75
        dblDimensionsTable(3, 11) = 0.84375
        dblDimensionsTable(3, 12) = 0.90625
        dblDimensionsTable(3, 13) = 1.0

    End Sub

    ''' <summary>
    ''' Allocates five rows because the T-head adds a radius row after length, width and height,
    ''' with nine sizes from 0.25 to 1.0. Like the square table, it ignores intSize and stdSystem.
    ''' </summary>
    Public Sub SetTHeadDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)

        'Set data (Inches)
        'Note: T-Head bolts are identical for ANSI and ISO
        ReDim dblDimensionsTable(5, 9)

        'Now we add the actual dimensions in the proper locations
        dblDimensionsTable(1, 1) = 0.25
        dblDimensionsTable(1, 2) = 0.3125
        dblDimensionsTable(1, 3) = 0.375
        dblDimensionsTable(1, 4) = 0.4375
        dblDimensionsTable(1, 5) = 0.5
        dblDimensionsTable(1, 6) = 0.625
        dblDimensionsTable(1, 7) = 0.75
        dblDimensionsTable(1, 8) = 0.875
        dblDimensionsTable(1, 9) = 1.0

        ' T lengths are close to 1.975 times the nominal. For example, 0.5 gives 0.9875 and 1.0
        ' gives 1.975 exactly, while 0.25 gives 0.494 against a product of 0.49375.
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 1) = 0.494
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 2) = 0.617
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 3) = 0.7404999999999999
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 4) = 0.864
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 5) = 0.9875
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 6) = 1.234
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 7) = 1.4809999999999999
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 8) = 1.728
        dblDimensionsTable(BH_TBL_THEAD_LENGTH, 9) = 1.975

        ' T widths sit slightly above the nominal. For example, 0.5 gives 0.511 and 1.0 gives
        ' 1.0265.
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 1) = 0.2625
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 2) = 0.3245
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 3) = 0.3865
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 4) = 0.4495
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 5) = 0.511
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 6) = 0.6455
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 7) = 0.7705
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 8) = 0.9015
        dblDimensionsTable(BH_TBL_THEAD_WIDTH, 9) = 1.0265

        ' Head heights rise from 0.188 at 0.25 to 0.875 at 1.0. Row 4 is BH_TBL_THEAD_HEIGHT,
        ' which is not the row 3 used for height in the hex and square tables.
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 1) = 0.188
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 2) = 0.25
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 3) = 0.313
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 4) = 0.375
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 5) = 0.438
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 6) = 0.563
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 7) = 0.625
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 8) = 0.75
        dblDimensionsTable(BH_TBL_THEAD_HEIGHT, 9) = 0.875

        ' The radius row is written as literal 5, the value of BH_TBL_THEAD_RADIUS. Because it is
        ' the last row, ReDim's first bound of 5 leaves no spare row.
        dblDimensionsTable(5, 1) = 0.438
        dblDimensionsTable(5, 2) = 0.5
        dblDimensionsTable(5, 3) = 0.625
        dblDimensionsTable(5, 4) = 0.75
        dblDimensionsTable(5, 5) = 0.875
        dblDimensionsTable(5, 6) = 1.062
        dblDimensionsTable(5, 7) = 1.25
        dblDimensionsTable(5, 8) = 1.375
        dblDimensionsTable(5, 9) = 1.5

    End Sub

    ''' <summary>
    ''' Rows 2 and 3 follow BH_TBL_ROUND_HEADDIAMETER and BH_TBL_ROUND_HEADHEIGHT. The same literals
    ''' reappear in SetRoundSquareDimensions and, for the first six ANSI sizes, in
    ''' SetRoundFinDimensions; they are not read from here, so editing one table leaves the others
    ''' unchanged. intSize is not read.
    ''' </summary>
    Public Sub SetRoundDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)

        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then

            ' ANSI_English loads ten columns. Column 1 starts at 0.19 rather than the 0.25 that
            ' begins the hex and square tables.
            ReDim dblDimensionsTable(3, 10)

            'Now we add the actual dimensions in the proper locations
            dblDimensionsTable(1, 1) = 0.19
            dblDimensionsTable(1, 2) = 0.25
            dblDimensionsTable(1, 3) = 0.3125
            dblDimensionsTable(1, 4) = 0.375
            dblDimensionsTable(1, 5) = 0.4375
            dblDimensionsTable(1, 6) = 0.5
            dblDimensionsTable(1, 7) = 0.625
            dblDimensionsTable(1, 8) = 0.75
            dblDimensionsTable(1, 9) = 0.875
            dblDimensionsTable(1, 10) = 1.0

            ' Diameters step by 0.125 over the first three sizes (0.4535, 0.5785, 0.7035) and by
            ' 0.25 from nominal 0.625 to 1.0 (1.2815 up to 2.0315).
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 1) = 0.4535
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 2) = 0.5785
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 3) = 0.7035
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 4) = 0.813
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 5) = 0.938
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 6) = 1.0630000000000002
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 7) = 1.2815
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 8) = 1.5315
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 9) = 1.7815
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 10) = 2.0315

            ' Row 3 is written by literal, matching BH_TBL_ROUND_HEADHEIGHT. Heights grow from
            ' 0.104 at 0.19 to 0.516 at 1.0.
            dblDimensionsTable(3, 1) = 0.10400000000000001
            dblDimensionsTable(3, 2) = 0.135
            dblDimensionsTable(3, 3) = 0.16599999999999998
            dblDimensionsTable(3, 4) = 0.198
            dblDimensionsTable(3, 5) = 0.22899999999999998
            dblDimensionsTable(3, 6) = 0.26
            dblDimensionsTable(3, 7) = 0.3285
            dblDimensionsTable(3, 8) = 0.3905
            dblDimensionsTable(3, 9) = 0.4535
            dblDimensionsTable(3, 10) = 0.516

        Else

            ' Every non-ANSI_English system gets nine columns. The nominal row is the same nine
            ' values as columns 1 to 9 of the metric regular hex table.
            ReDim dblDimensionsTable(3, 9)

            'Now we add the actual dimensions in the proper locations
            dblDimensionsTable(1, 1) = 0.1968503937007874
            dblDimensionsTable(1, 2) = 0.2362204724409449
            dblDimensionsTable(1, 3) = 0.31496062992125984
            dblDimensionsTable(1, 4) = 0.3937007874015748
            dblDimensionsTable(1, 5) = 0.4724409448818898
            dblDimensionsTable(1, 6) = 0.5511811023622047
            dblDimensionsTable(1, 7) = 0.6299212598425197
            dblDimensionsTable(1, 8) = 0.7874015748031497
            dblDimensionsTable(1, 9) = 0.9448818897637796

            ' These are diameters for the nine sizes, copied verbatim into the metric branch of
            ' SetRoundSquareDimensions.
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 1) = 0.46456692913385833
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 2) = 0.5590551181102362
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 3) = 0.7086614173228347
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 4) = 0.8779527559055119
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 5) = 1.0472440944881891
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 6) = 1.2007874015748032
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 7) = 1.3779527559055118
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 8) = 1.6929133858267718
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 9) = 2.0078740157480315


            ' Heights for the same nine sizes, again repeated in SetRoundSquareDimensions row 3
            ' and also as its square depth row.
            dblDimensionsTable(3, 1) = 0.11023622047244094
            dblDimensionsTable(3, 2) = 0.12992125984251968
            dblDimensionsTable(3, 3) = 0.17322834645669294
            dblDimensionsTable(3, 4) = 0.21259842519685043
            dblDimensionsTable(3, 5) = 0.2519685039370079
            dblDimensionsTable(3, 6) = 0.29330708661417326
            dblDimensionsTable(3, 7) = 0.3326771653543307
            dblDimensionsTable(3, 8) = 0.41141732283464566
            dblDimensionsTable(3, 9) = 0.49409448818897644

        End If

    End Sub

    ''' <summary>
    ''' Builds the six-row square-neck table. In each branch, rows 2 and 3 repeat SetRoundDimensions
    ''' value for value, and rows 4 to 6 add fillet, square width and square depth. The ANSI_English
    ''' branch fills those rows with literals 4, 5 and 6, while the other branch uses the named
    ''' constants. intSize is not read.
    ''' </summary>
    Public Sub SetRoundSquareDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)

        'Set data
        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then

            ' Six rows by ten columns, with the same ten sizes starting at 0.19 as the ANSI round
            ' table.
            ReDim dblDimensionsTable(6, 10)

            'Now we add the actual dimensions in the proper locations
            dblDimensionsTable(1, 1) = 0.19
            dblDimensionsTable(1, 2) = 0.25
            dblDimensionsTable(1, 3) = 0.3125
            dblDimensionsTable(1, 4) = 0.375
            dblDimensionsTable(1, 5) = 0.4375
            dblDimensionsTable(1, 6) = 0.5
            dblDimensionsTable(1, 7) = 0.625
            dblDimensionsTable(1, 8) = 0.75
            dblDimensionsTable(1, 9) = 0.875
            dblDimensionsTable(1, 10) = 1.0

            ' These are the head diameters, identical to row 2 of the ANSI branch of
            ' SetRoundDimensions.
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 1) = 0.4535
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 2) = 0.5785
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 3) = 0.7035
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 4) = 0.813
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 5) = 0.938
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 6) = 1.0630000000000002
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 7) = 1.2815
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 8) = 1.5315
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 9) = 1.7815
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 10) = 2.0315

            ' Heights use the named constant here, while SetRoundDimensions writes the same row
            ' with a literal 3.
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 1) = 0.10400000000000001
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 2) = 0.135
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 3) = 0.16599999999999998
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 4) = 0.198
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 5) = 0.22899999999999998
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 6) = 0.26
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 7) = 0.3285
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 8) = 0.3905
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 9) = 0.4535
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 10) = 0.516

            ' The fillet row is 4, the value of BH_TBL_ROUND_SQUAREFILLET. It holds 0.031 for the
            ' six sizes up to 0.5 and 0.062 for 0.625 and larger.
            dblDimensionsTable(4, 1) = 0.031
            dblDimensionsTable(4, 2) = 0.031
            dblDimensionsTable(4, 3) = 0.031
            dblDimensionsTable(4, 4) = 0.031
            dblDimensionsTable(4, 5) = 0.031
            dblDimensionsTable(4, 6) = 0.031
            dblDimensionsTable(4, 7) = 0.062
            dblDimensionsTable(4, 8) = 0.062
            dblDimensionsTable(4, 9) = 0.062
            dblDimensionsTable(4, 10) = 0.062

            ' Square width is row 5 and runs just above the nominal. For example, 0.5 gives 0.5035
            ' and 1.0 gives 1.006.
            dblDimensionsTable(5, 1) = 0.192
            dblDimensionsTable(5, 2) = 0.2525
            dblDimensionsTable(5, 3) = 0.3155
            dblDimensionsTable(5, 4) = 0.378
            dblDimensionsTable(5, 5) = 0.4415
            dblDimensionsTable(5, 6) = 0.5035000000000001
            dblDimensionsTable(5, 7) = 0.629
            dblDimensionsTable(5, 8) = 0.7545
            dblDimensionsTable(5, 9) = 0.88
            dblDimensionsTable(5, 10) = 1.006

            ' Square depth is row 6. It is close to the head height row but does not always equal
            ' it. For example, nominal 0.25 has depth 0.1405 against height 0.135; for 0.625 to
            ' 0.875 the two rows match, and at 1.0 they are 0.5155 against 0.516.
            dblDimensionsTable(6, 1) = 0.11
            dblDimensionsTable(6, 2) = 0.1405
            dblDimensionsTable(6, 3) = 0.17149999999999999
            dblDimensionsTable(6, 4) = 0.20350000000000001
            dblDimensionsTable(6, 5) = 0.2345
            dblDimensionsTable(6, 6) = 0.2655
            dblDimensionsTable(6, 7) = 0.3285
            dblDimensionsTable(6, 8) = 0.3905
            dblDimensionsTable(6, 9) = 0.4535
            dblDimensionsTable(6, 10) = 0.5155000000000001

        Else

            ' Nine columns, with the same nominal, diameter and height rows as the
            ' non-ANSI_English branch of SetRoundDimensions.
            ReDim dblDimensionsTable(6, 9)

            'Now we add the actual dimensions in the proper locations
            dblDimensionsTable(1, 1) = 0.1968503937007874
            dblDimensionsTable(1, 2) = 0.2362204724409449
            dblDimensionsTable(1, 3) = 0.31496062992125984
            dblDimensionsTable(1, 4) = 0.3937007874015748
            dblDimensionsTable(1, 5) = 0.4724409448818898
            dblDimensionsTable(1, 6) = 0.5511811023622047
            dblDimensionsTable(1, 7) = 0.6299212598425197
            dblDimensionsTable(1, 8) = 0.7874015748031497
            dblDimensionsTable(1, 9) = 0.9448818897637796

            ' These are the same nine diameter literals as SetRoundDimensions' metric branch.
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 1) = 0.46456692913385833
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 2) = 0.5590551181102362
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 3) = 0.7086614173228347
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 4) = 0.8779527559055119
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 5) = 1.0472440944881891
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 6) = 1.2007874015748032
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 7) = 1.3779527559055118
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 8) = 1.6929133858267718
            dblDimensionsTable(BH_TBL_ROUND_HEADDIAMETER, 9) = 2.0078740157480315

            ' These heights are repeated unchanged below as the square depth row.
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 1) = 0.11023622047244094
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 2) = 0.12992125984251968
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 3) = 0.17322834645669294
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 4) = 0.21259842519685043
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 5) = 0.2519685039370079
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 6) = 0.29330708661417326
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 7) = 0.3326771653543307
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 8) = 0.41141732283464566
            dblDimensionsTable(BH_TBL_ROUND_HEADHEIGHT, 9) = 0.49409448818897644

            ' The fillet values are the same literals as the first nine ANSI columns: 0.031 up to
            ' column 6 and 0.062 from column 7.
            dblDimensionsTable(4, 1) = 0.031
            dblDimensionsTable(4, 2) = 0.031
            dblDimensionsTable(4, 3) = 0.031
            dblDimensionsTable(4, 4) = 0.031
            dblDimensionsTable(4, 5) = 0.031
            dblDimensionsTable(4, 6) = 0.031
            dblDimensionsTable(4, 7) = 0.062
            dblDimensionsTable(4, 8) = 0.062
            dblDimensionsTable(4, 9) = 0.062

            ' Square widths sit a little above the nominal. For example, column 6 pairs 0.5511...
            ' with 0.5614....
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 1) = 0.20393700787401575
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 2) = 0.24330708661417322
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 3) = 0.3234251968503937
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 4) = 0.40216535433070866
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 5) = 0.48267716535433075
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 6) = 0.5614173228346457
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 7) = 0.6401574803149606
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 8) = 0.7998031496062992
            dblDimensionsTable(BH_TBL_ROUND_SQUAREWIDTH, 9) = 0.9572834645669291

            ' In this branch the depth row equals the head height row entry for entry. For
            ' example, column 1 holds 0.11023... in both.
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 1) = 0.11023622047244094
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 2) = 0.12992125984251968
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 3) = 0.17322834645669294
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 4) = 0.21259842519685043
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 5) = 0.2519685039370079
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 6) = 0.29330708661417326
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 7) = 0.3326771653543307
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 8) = 0.41141732283464566
            dblDimensionsTable(BH_TBL_ROUND_SQUAREDEPTH, 9) = 0.49409448818897644

        End If

    End Sub

    ''' <summary>
    ''' Builds a two-row table of nominal size and head height that is the same for every intSize
    ''' and stdSystem. Row 2 is written by literal and corresponds to BH_TBL_COUNTERSUNK_HEIGHT. The
    ''' 13 nominal sizes match the square table's.
    ''' </summary>
    Public Sub SetCountersunkDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)

        'Set data (Inches)
        'Note: Countersunk bolts identical for ANSI and ISO
        ReDim dblDimensionsTable(2, 13)

        'Now we add the actual dimensions in the proper locations
        dblDimensionsTable(1, 1) = 0.25
        dblDimensionsTable(1, 2) = 0.3125
        dblDimensionsTable(1, 3) = 0.375
        dblDimensionsTable(1, 4) = 0.4375
        dblDimensionsTable(1, 5) = 0.5
        dblDimensionsTable(1, 6) = 0.625
        dblDimensionsTable(1, 7) = 0.75
        dblDimensionsTable(1, 8) = 0.875
        dblDimensionsTable(1, 9) = 1.0
        dblDimensionsTable(1, 10) = 1.125
        dblDimensionsTable(1, 11) = 1.25
        dblDimensionsTable(1, 12) = 1.375
        dblDimensionsTable(1, 13) = 1.5

        ' Heights are a little over half the nominal, for example 0.5 gives 0.251, 1.0 gives
        ' 0.5015 and 1.5 gives 0.7515. Columns 3 and 4 (0.375 and 0.4375) have almost the same
        ' height, 0.2105 and 0.211.
        dblDimensionsTable(2, 1) = 0.1405
        dblDimensionsTable(2, 2) = 0.1765
        dblDimensionsTable(2, 3) = 0.21050000000000002
        dblDimensionsTable(2, 4) = 0.21100000000000002
        dblDimensionsTable(2, 5) = 0.251
        dblDimensionsTable(2, 6) = 0.314
        dblDimensionsTable(2, 7) = 0.376
        dblDimensionsTable(2, 8) = 0.43899999999999995
        dblDimensionsTable(2, 9) = 0.5015000000000001
        dblDimensionsTable(2, 10) = 0.5645
        dblDimensionsTable(2, 11) = 0.6265000000000001
        dblDimensionsTable(2, 12) = 0.6895
        dblDimensionsTable(2, 13) = 0.7515000000000001

    End Sub

    ''' <summary>
    ''' ReDim (6, 6) allocates six dimension rows by six sizes. The first bound comes from
    ''' BH_TBL_FIN_DEPTH and the second from the count of sizes 0.19 to 0.5, so they change
    ''' independently if rows or sizes are added. intSize and stdSystem are not read.
    ''' </summary>
    Public Sub SetRoundFinDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)

        'Set data (inches)
        'Note: ANSI and ISO are identical
        ReDim dblDimensionsTable(6, 6)

        'Now we add the actual dimensions in the proper locations
        dblDimensionsTable(1, 1) = 0.19
        dblDimensionsTable(1, 2) = 0.25
        dblDimensionsTable(1, 3) = 0.3125
        dblDimensionsTable(1, 4) = 0.375
        dblDimensionsTable(1, 5) = 0.4375
        dblDimensionsTable(1, 6) = 0.5

        ' Diameter and height are the same literals as the first six columns of the ANSI round
        ' table. They are written separately, so an edit there is not reflected here.
        dblDimensionsTable(BH_TBL_FIN_HEADDIAMETER, 1) = 0.4535
        dblDimensionsTable(BH_TBL_FIN_HEADDIAMETER, 2) = 0.5785
        dblDimensionsTable(BH_TBL_FIN_HEADDIAMETER, 3) = 0.7035
        dblDimensionsTable(BH_TBL_FIN_HEADDIAMETER, 4) = 0.813
        dblDimensionsTable(BH_TBL_FIN_HEADDIAMETER, 5) = 0.938
        dblDimensionsTable(BH_TBL_FIN_HEADDIAMETER, 6) = 1.0630000000000002

        dblDimensionsTable(BH_TBL_FIN_HEADHEIGHT, 1) = 0.10400000000000001
        dblDimensionsTable(BH_TBL_FIN_HEADHEIGHT, 2) = 0.135
        dblDimensionsTable(BH_TBL_FIN_HEADHEIGHT, 3) = 0.16599999999999998
        dblDimensionsTable(BH_TBL_FIN_HEADHEIGHT, 4) = 0.198
        dblDimensionsTable(BH_TBL_FIN_HEADHEIGHT, 5) = 0.22899999999999998
        dblDimensionsTable(BH_TBL_FIN_HEADHEIGHT, 6) = 0.26

        ' Fin thickness increases with size, for example 0.25 gives 0.104 and 0.5 gives 0.198.
        dblDimensionsTable(BH_TBL_FIN_THICKNESS, 1) = 0.088
        dblDimensionsTable(BH_TBL_FIN_THICKNESS, 2) = 0.10400000000000001
        dblDimensionsTable(BH_TBL_FIN_THICKNESS, 3) = 0.135
        dblDimensionsTable(BH_TBL_FIN_THICKNESS, 4) = 0.151
        dblDimensionsTable(BH_TBL_FIN_THICKNESS, 5) = 0.182
        dblDimensionsTable(BH_TBL_FIN_THICKNESS, 6) = 0.198

        ' Fin distance grows by 0.094 per size from 0.3125 up (0.541, 0.635, 0.729, 0.823), and by
        ' 0.063 and 0.093 for the first two steps.
        dblDimensionsTable(BH_TBL_FIN_DISTANCE, 1) = 0.385
        dblDimensionsTable(BH_TBL_FIN_DISTANCE, 2) = 0.448
        dblDimensionsTable(BH_TBL_FIN_DISTANCE, 3) = 0.541
        dblDimensionsTable(BH_TBL_FIN_DISTANCE, 4) = 0.635
        dblDimensionsTable(BH_TBL_FIN_DISTANCE, 5) = 0.729
        dblDimensionsTable(BH_TBL_FIN_DISTANCE, 6) = 0.823

        ' Fin depth is 0.005 below the thickness in every column. For example, column 2 holds
        ' 0.104 - 0.005 = 0.099.
        dblDimensionsTable(BH_TBL_FIN_DEPTH, 1) = 0.08299999999999999
        dblDimensionsTable(BH_TBL_FIN_DEPTH, 2) = 0.099
        dblDimensionsTable(BH_TBL_FIN_DEPTH, 3) = 0.13
        dblDimensionsTable(BH_TBL_FIN_DEPTH, 4) = 0.146
        dblDimensionsTable(BH_TBL_FIN_DEPTH, 5) = 0.177
        dblDimensionsTable(BH_TBL_FIN_DEPTH, 6) = 0.193

    End Sub

    ''' <summary>
    ''' Writes one hex bolt table to szPath in this sequence: open the file, get the unit strings,
    ''' print the title and column heading, load the table through SetHexDimensions, convert for
    ''' ANSI_Metric, then call WriteTable with the descriptor and close it. Neither
    ''' ConvertInchesToMillimeters nor WriteTable takes a table argument; both run only after the
    ''' shared dblDimensionsTable has been reloaded for this head style.
    ''' </summary>
    Public Sub WriteHexDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        ' This is the numeric file handle returned by OpenFileForWrite, used with the Visual Basic
        ' PrintLine and FileClose functions.
        Dim fd As Short 'File descriptor
        ' Both unit strings start empty and are passed to GetUnitStrings, and whatever they hold
        ' afterwards wraps the title line. If they stay empty, the title prints alone.
        Dim sInch As String = "" 'Inch symbol
        Dim sMM As String = "" 'mm symbol

        fd = OpenFileForWrite(szPath)
        Call GetUnitStrings(stdType, sInch, sMM)
        ' nSize 1 selects the Standard title and any other value the Heavy one, while
        ' SetHexDimensions loads data only for 1 or 2.
        If nSize = 1 Then
            PrintLine(fd, sInch & "Standard Hex Bolts" & sMM)
        Else
            PrintLine(fd, sInch & "Heavy Hex Bolts" & sMM)
        End If
        ' TAB(n) moves output to print column n, so the labels start at columns 1, 20 and 40. They
        ' follow the table's row order: nominal, then width (row 2), then height (row 3).
        PrintLine(fd, TAB(1), "//Nominal,", TAB(20), "W Across Flat,", TAB(40), "Head Height")
        SetHexDimensions(nSize, stdType)
        ' Only ANSI_Metric is converted. ANSI_English and any other system are written in the inch
        ' values the Set routine stored. For ANSI_Metric the Set routine has taken its
        ' non-ANSI_English branch, so the metric sizes are the ones converted.
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then ConvertInchesToMillimeters()
        ' WriteTable receives only fd, so the rows it writes come from state set by the two calls
        ' just above.
        WriteTable(fd)
        FileClose(fd)

    End Sub

    ''' <summary>
    ''' Follows the same steps as WriteHexDimensions with the structural table. The heading text is
    ''' identical because SetHexStructDimensions uses the same three rows.
    ''' </summary>
    Public Sub WriteHexStructDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        Dim fd As Short 'File descriptor
        Dim sInch As String = "" 'Inch symbol
        Dim sMM As String = "" 'mm symbol

        fd = OpenFileForWrite(szPath)
        Call GetUnitStrings(stdType, sInch, sMM)
        ' SetHexStructDimensions does not read nSize, so the Standard and Heavy titles head the
        ' same values.
        If nSize = 1 Then
            PrintLine(fd, sInch & "Standard Hex Structural Bolts" & sMM)
        Else
            PrintLine(fd, sInch & "Heavy Hex Structural Bolts" & sMM)
        End If
        PrintLine(fd, TAB(1), "//Nominal,", TAB(20), "W Across Flat,", TAB(40), "Head Height")
        SetHexStructDimensions(nSize, stdType)
        ' As in the other writers, conversion follows loading, so ANSI_Metric output is the
        ' seven-size metric branch in millimetres.
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then ConvertInchesToMillimeters()
        WriteTable(fd)
        FileClose(fd)

    End Sub

    ''' <summary>
    ''' Prints the square head table. Its heading labels width as across flats, matching row 2, with
    ''' height in row 3.
    ''' </summary>
    Public Sub WriteSquareDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        Dim fd As Short 'File descriptor
        Dim sInch As String = "" 'Inch symbol
        Dim sMM As String = "" 'mm symbol

        fd = OpenFileForWrite(szPath)
        Call GetUnitStrings(stdType, sInch, sMM)
        ' Both title choices lead to the same 13-size table, because SetSquareDimensions reads
        ' neither nSize nor stdType.
        If nSize = 1 Then
            PrintLine(fd, sInch & "Standard Square Bolts" & sMM)
        Else
            PrintLine(fd, sInch & "Heavy Square Bolts" & sMM)
        End If
        PrintLine(fd, TAB(1), "//Nominal,", TAB(20), "W Across Flat,", TAB(40), "Head Height")
        SetSquareDimensions(nSize, stdType)
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then ConvertInchesToMillimeters()
        WriteTable(fd)
        FileClose(fd)

    End Sub

    ''' <summary>
    ''' Prints the five-row T-head table. The heading's five labels at print columns 1, 20, 40, 60
    ''' and 80 correspond to rows 1 to 5.
    ''' </summary>
    Public Sub WriteTHeadDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        Dim fd As Short 'File descriptor
        Dim sInch As String = "" 'Inch symbol
        Dim sMM As String = "" 'mm symbol

        fd = OpenFileForWrite(szPath)
        Call GetUnitStrings(stdType, sInch, sMM)
        ' The title is the only thing nSize changes, because SetTHeadDimensions ignores it.
        If nSize = 1 Then
            PrintLine(fd, sInch & "Standard T-Head Bolts" & sMM)
        Else
            PrintLine(fd, sInch & "Heavy T-Head Bolts" & sMM)
        End If
        PrintLine(fd, TAB(1), "//Nominal,", TAB(20), "T Length,", TAB(40), "T Width,", TAB(60), "Head Height,", TAB(80), "Radius")
        SetTHeadDimensions(nSize, stdType)
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then ConvertInchesToMillimeters()
        WriteTable(fd)
        FileClose(fd)

    End Sub

    ''' <summary>
    ''' Prints the round head table. The heading lists diameter before height, matching rows 2 and
    ''' 3, and the system alone chooses between ten ANSI sizes and nine metric ones.
    ''' </summary>
    Public Sub WriteRoundDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        Dim fd As Short 'File descriptor
        Dim sInch As String = "" 'Inch symbol
        Dim sMM As String = "" 'mm symbol

        fd = OpenFileForWrite(szPath)
        Call GetUnitStrings(stdType, sInch, sMM)
        If nSize = 1 Then
            PrintLine(fd, sInch & "Standard Round Bolts" & sMM)
        Else
            PrintLine(fd, sInch & "Heavy Round Bolts" & sMM)
        End If
        PrintLine(fd, TAB(1), "//Nominal,", TAB(20), "Head Diameter,", TAB(40), "Head Height")
        SetRoundDimensions(nSize, stdType)
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then ConvertInchesToMillimeters()
        WriteTable(fd)
        FileClose(fd)

    End Sub

    ''' <summary>
    ''' Prints the square-neck table. Its six labels are spaced 20 print columns apart and match
    ''' rows 1 to 6 in the order diameter, height, fillet, width, depth after the nominal.
    ''' </summary>
    Public Sub WriteRoundSquareDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        Dim fd As Short 'File descriptor
        Dim sInch As String = "" 'Inch symbol
        Dim sMM As String = "" 'mm symbol

        fd = OpenFileForWrite(szPath)
        Call GetUnitStrings(stdType, sInch, sMM)
        If nSize = 1 Then
            PrintLine(fd, sInch & "Standard Round Head Square Neck Bolts" & sMM)
        Else
            PrintLine(fd, sInch & "Heavy Round Head Square Neck Bolts" & sMM)
        End If
        PrintLine(fd, TAB(1), "//Nominal,", TAB(20), "Head Diameter,", TAB(40), "Head Height,", TAB(60), "Fillet Radius,", TAB(80), "Square Width,", TAB(100), "Square Depth")
        SetRoundSquareDimensions(nSize, stdType)
        ' For ANSI_Metric, the table just loaded is the nine-size branch, whose fillet literals
        ' were not rescaled before this conversion.
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then ConvertInchesToMillimeters()
        WriteTable(fd)
        FileClose(fd)

    End Sub

    ''' <summary>
    ''' Prints the countersunk table. It has only two heading labels because its table has two rows.
    ''' </summary>
    Public Sub WriteCSunkDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        Dim fd As Short 'File descriptor
        Dim sInch As String = "" 'Inch symbol
        Dim sMM As String = "" 'mm symbol

        fd = OpenFileForWrite(szPath)
        Call GetUnitStrings(stdType, sInch, sMM)
        If nSize = 1 Then
            PrintLine(fd, sInch & "Standard Countersunk Bolts" & sMM)
        Else
            PrintLine(fd, sInch & "Heavy Countersunk Bolts" & sMM)
        End If
        PrintLine(fd, TAB(1), "//Nominal,", TAB(20), "Head Height")
        SetCountersunkDimensions(nSize, stdType)
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then ConvertInchesToMillimeters()
        WriteTable(fd)
        FileClose(fd)

    End Sub

    ''' <summary>
    ''' Prints the fin table. Its six heading labels follow rows 1 to 6 as set by the BH_TBL_FIN_*
    ''' constants.
    ''' </summary>
    Public Sub WriteRoundFinDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        Dim fd As Short 'File descriptor
        Dim sInch As String = "" 'Inch symbol
        Dim sMM As String = "" 'mm symbol

        fd = OpenFileForWrite(szPath)
        Call GetUnitStrings(stdType, sInch, sMM)
        If nSize = 1 Then
            PrintLine(fd, sInch & "Standard Round Head Fin Bolts" & sMM)
        Else
            PrintLine(fd, sInch & "Heavy Round Head Fin Bolts" & sMM)
        End If
        PrintLine(fd, TAB(1), "//Nominal,", TAB(20), "Head Diameter,", TAB(40), "Head Height,", TAB(60), "Fin Thick,", TAB(80), "Fin Distance,", TAB(100), "Fin Depth")
        SetRoundFinDimensions(nSize, stdType)
        ' SetRoundFinDimensions has a single table for all systems, so ANSI_Metric output is the
        ' same six inch sizes after conversion.
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then ConvertInchesToMillimeters()
        WriteTable(fd)
        FileClose(fd)

    End Sub

End Module
