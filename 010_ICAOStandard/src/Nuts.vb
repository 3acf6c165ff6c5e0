' Holds dimension tables for several nut styles and writes them out as text tables, one file per
' call. Each Set routine reallocates the shared two-dimensional array dblDimensionsTable and fills
' it column by column, with row 1 holding the nominal size and the later rows holding that style's
' dimensions in the order given by the constants at the top. Each Write routine builds a title
' from the unit strings and a size word, opens the output path and prints a title line and a
' column heading line. It then calls its matching Set routine, converts the table when the system
' is ANSI_Metric, passes the file number to WriteTable and closes the file. All routines refill
' the same array, so filling, converting and writing must run back to back inside one Write
' routine.
#Region "ICAO Nuts Dimensional Tables"

Option Strict Off
Option Explicit On

Imports CX_ICAOCommon.ICAOFunctions
Imports CX_ICAOCommon
Imports IronCAD
Imports IronCAD.Standard

''' <summary>
''' The routines here share no state with each other except the array dblDimensionsTable, which they
''' reallocate with ReDim rather than declare; the other helpers they call come through the imported
''' modules. Because this is a Module, its constants and routines are reached by other code in the
''' project without a qualifying name.
''' </summary>
Module Nuts

#Region "Nuts Enums"
    ''' <summary>
    ''' Row indices into the first dimension of the table. Row 1, the nominal size, has no constant
    ''' of its own, and row 0 is allocated by ReDim but never assigned, so it stays zero. In the
    ''' standard, square and English slotted tables, the last constant of a group also serves as the
    ''' ReDim upper bound.
    ''' </summary>
    Public Const N_TBL_STD_WIDTH As Short = 2
    ''' <summary>
    ''' SetStandardDimensions passes this value as the row bound to ReDim, so rows 0 to 3 exist and
    ''' the height is always the last row. Raising it without adding fill code would add a row of
    ''' zeros.
    ''' </summary>
    Public Const N_TBL_STD_HEIGHT As Short = 3

    ''' <summary>
    ''' These match the standard constants because SetWasherFaceDimensions only calls
    ''' SetStandardDimensions, so the washer face table has exactly the standard layout.
    ''' </summary>
    Public Const N_TBL_WASHERFACE_WIDTH As Short = 2
    Public Const N_TBL_WASHERFACE_HEIGHT As Short = 3

    ''' <summary>
    ''' The values are the same as the standard row indices because the insert locking table is
    ''' filled by SetStandardDimensions.
    ''' </summary>
    Public Const N_TBL_INSERTLOCK_WIDTH As Short = 2
    Public Const N_TBL_INSERTLOCK_HEIGHT As Short = 3

    ''' <summary>
    ''' The self locking table also comes from SetStandardDimensions, so these indices must stay
    ''' equal to the standard ones.
    ''' </summary>
    Public Const N_TBL_SELFLOCK_WIDTH As Short = 2
    Public Const N_TBL_SELFLOCK_HEIGHT As Short = 3

    ''' <summary>
    ''' SetSquareDimensions uses the height constant as its ReDim row bound, giving the same
    ''' three-row layout as the standard table.
    ''' </summary>
    Public Const N_TBL_SQUARE_WIDTH As Short = 2
    Public Const N_TBL_SQUARE_HEIGHT As Short = 3

    ''' <summary>
    ''' The slotted castle table repeats the standard layout in rows 1 to 3 and adds two further
    ''' rows after the height.
    ''' </summary>
    Public Const N_TBL_SLOTTED_WIDTH As Short = 2
    Public Const N_TBL_SLOTTED_HEIGHT As Short = 3
    ''' <summary>
    ''' Row 4 is printed under the heading "Unslotted Height" by WriteSlottedCastleDimensions; the
    ''' heading order and the row order have to match.
    ''' </summary>
    Public Const N_TBL_SLOTTED_UNSLOTTEDHEIGHT As Short = 4
    ''' <summary>
    ''' This is the last slotted row and is also the ReDim row bound in the English branch; the
    ''' metric branch uses the literal 5, which has the same value.
    ''' </summary>
    Public Const N_TBL_SLOTTED_SLOTWIDTH As Short = 5

    ''' <summary>
    ''' The dome table has six rows. Row 2 is printed under "W Across Flats", and the heading order
    ''' written by WriteDomeDimensions follows these indices.
    ''' </summary>
    Public Const N_TBL_DOME_WIDTH As Short = 2
    Public Const N_TBL_DOME_BODYDIAMETER As Short = 3
    Public Const N_TBL_DOME_TOTALHEIGHT As Short = 4
    Public Const N_TBL_DOME_HEXHEIGHT As Short = 5
    ''' <summary>
    ''' The ReDim in SetDomeDimensions uses the literal 6, which equals this constant, so the drill
    ''' depth is the last row.
    ''' </summary>
    Public Const N_TBL_DOME_DRILLDEPTH As Short = 6

    ''' <summary>
    ''' The wing table has seven rows. Row 2 is the first value column printed after the nominal
    ''' size, under the heading "Wing Spread".
    ''' </summary>
    Public Const N_TBL_WING_WINGSPREAD As Short = 2
    Public Const N_TBL_WING_WINGHEIGHT As Short = 3
    Public Const N_TBL_WING_WINGTHICKNESS As Short = 4
    ''' <summary>
    ''' WriteWingDimensions prints this row under the heading "Wing Distance", not under a heading
    ''' built from this constant's name.
    ''' </summary>
    Public Const N_TBL_WING_BETWEENWINGS As Short = 5
    Public Const N_TBL_WING_BOSSDIAMETER As Short = 6
    ''' <summary>
    ''' SetWingDimensions reallocates with the literal 7, which equals this constant, so the boss
    ''' height is the final row.
    ''' </summary>
    Public Const N_TBL_WING_BOSSHEIGHT As Short = 7

#End Region 'Nuts Enums

#Region "Standard Nuts Dimensional Sub-Routines"

    ''' <summary>
    ''' ReDim without Preserve throws away the previous array, so only the columns assigned here
    ''' hold data and row 0 and column 0 read as zero. The Write routines label intSize 1 as Jam, 2
    ''' as Standard and anything else as Heavy; here only 3 fills a heavy table. Any other value
    ''' matches no Case and leaves the table as the previous call left it. stdSystem is compared
    ''' only with ANSI_English, so every other system takes the second branch. Both parameters are
    ''' ByRef but are only read.
    ''' </summary>
    Sub SetStandardDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)
        'Purpose:  Fills in the array of dimensions for different sizes (per dimension)
        'Inputs:  intSize is a short denoting the nut fastener size (standard, jam, or heavy)

        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then
            ' The English branch allocates 14 columns for jam and standard and 26 for heavy. A
            ' caller indexing by column must keep within the upper bound of the table it just
            ' filled; going past it raises an index-out-of-range exception.
            Select Case intSize
                ' Standard size. For example, column 5 gives a nominal size of 0.5, a width across
                ' flats of 0.75 and a height of 7/16 = 0.4375.
                Case 2
                    ' The bounds (3, 14) give indices 0 to 3 and 0 to 14. Columns 1 to 14 are
                    ' filled below and column 0 stays zero.
                    ReDim dblDimensionsTable(N_TBL_STD_HEIGHT, 14)
                    ' Row 1 is the nominal size list. It is the same for jam and standard, and the
                    ' heavy case extends it past column 14. In Visual Basic, / between integer
                    ' literals gives a Double, so 5 / 16 stores 0.3125, not 0.
                    dblDimensionsTable(1, 1) = 0.25
                    dblDimensionsTable(1, 2) = 5 / 16
                    dblDimensionsTable(1, 3) = 0.375
                    dblDimensionsTable(1, 4) = 7 / 16
                    dblDimensionsTable(1, 5) = 0.5
                    dblDimensionsTable(1, 6) = 9 / 16
                    dblDimensionsTable(1, 7) = 0.625
                    dblDimensionsTable(1, 8) = 0.75
                    dblDimensionsTable(1, 9) = 7 / 8
                    dblDimensionsTable(1, 10) = 1.0
                    dblDimensionsTable(1, 11) = 1.125
                    dblDimensionsTable(1, 12) = 1.25
                    dblDimensionsTable(1, 13) = 1.375
                    dblDimensionsTable(1, 14) = 1.5

                    ' Row 2 is the width across flats. These values are identical to row 2 of the
                    ' jam case, so jam and standard nuts of one nominal size differ only in row 3.
                    dblDimensionsTable(2, 1) = 0.4375
                    dblDimensionsTable(2, 2) = 0.5
                    dblDimensionsTable(2, 3) = 0.5625
                    dblDimensionsTable(2, 4) = 0.6875
                    dblDimensionsTable(2, 5) = 0.75
                    dblDimensionsTable(2, 6) = 0.875
                    dblDimensionsTable(2, 7) = 0.9375
                    dblDimensionsTable(2, 8) = 1.125
                    dblDimensionsTable(2, 9) = 1.3125
                    dblDimensionsTable(2, 10) = 1.5
                    dblDimensionsTable(2, 11) = 1.6875
                    dblDimensionsTable(2, 12) = 1.875
                    dblDimensionsTable(2, 13) = 2.0625
                    dblDimensionsTable(2, 14) = 2.25

                    ' Row 3 is the height. Tracing column 10, the nominal size is 1.0, the width
                    ' 1.5 and the height 55/64 ≈ 0.859.
                    dblDimensionsTable(3, 1) = 7 / 32
                    dblDimensionsTable(3, 2) = 17 / 64
                    dblDimensionsTable(3, 3) = 21 / 64
                    dblDimensionsTable(3, 4) = 3 / 8
                    dblDimensionsTable(3, 5) = 7 / 16
                    dblDimensionsTable(3, 6) = 31 / 64
                    dblDimensionsTable(3, 7) = 35 / 64
                    dblDimensionsTable(3, 8) = 41 / 64
                    dblDimensionsTable(3, 9) = 3 / 4
                    dblDimensionsTable(3, 10) = 55 / 64
                    dblDimensionsTable(3, 11) = 31 / 32
                    dblDimensionsTable(3, 12) = 17 / 16
                    dblDimensionsTable(3, 13) = 75 / 64
                    dblDimensionsTable(3, 14) = 41 / 32

                ' Jam size. Rows 1 and 2 repeat the standard case exactly, and only the heights
                ' are smaller. In column 5, for example, the height is 5/16 = 0.3125 against 7/16
                ' = 0.4375 for standard.
                Case 1
                    ReDim dblDimensionsTable(N_TBL_STD_HEIGHT, 14)
                    dblDimensionsTable(1, 1) = 0.25
                    dblDimensionsTable(1, 2) = 5 / 16
                    dblDimensionsTable(1, 3) = 0.375
                    dblDimensionsTable(1, 4) = 7 / 16
                    dblDimensionsTable(1, 5) = 0.5
                    dblDimensionsTable(1, 6) = 9 / 16
                    dblDimensionsTable(1, 7) = 0.625
                    dblDimensionsTable(1, 8) = 0.75
                    dblDimensionsTable(1, 9) = 7 / 8
                    ' The # suffix makes 1 a Double literal, the same value that the standard case
                    ' writes as 1.0.
                    dblDimensionsTable(1, 10) = 1#
                    dblDimensionsTable(1, 11) = 1.125
                    dblDimensionsTable(1, 12) = 1.25
                    dblDimensionsTable(1, 13) = 1.375
                    dblDimensionsTable(1, 14) = 1.5

                    dblDimensionsTable(2, 1) = 0.4375
                    dblDimensionsTable(2, 2) = 0.5
                    dblDimensionsTable(2, 3) = 0.5625
                    dblDimensionsTable(2, 4) = 0.6875
                    dblDimensionsTable(2, 5) = 0.75
                    dblDimensionsTable(2, 6) = 0.875
                    dblDimensionsTable(2, 7) = 0.9375
                    dblDimensionsTable(2, 8) = 1.125
                    dblDimensionsTable(2, 9) = 1.3125
                    dblDimensionsTable(2, 10) = 1.5
                    dblDimensionsTable(2, 11) = 1.6875
                    dblDimensionsTable(2, 12) = 1.875
                    dblDimensionsTable(2, 13) = 2.0625
                    dblDimensionsTable(2, 14) = 2.25

                    ' Jam heights. Columns 5 and 6 both hold 5/16, so two neighbouring nominal
                    ' sizes share a height here.
                    dblDimensionsTable(3, 1) = 5 / 32
                    dblDimensionsTable(3, 2) = 0.1875
                    dblDimensionsTable(3, 3) = 7 / 32
                    dblDimensionsTable(3, 4) = 0.25
                    dblDimensionsTable(3, 5) = 5 / 16
                    dblDimensionsTable(3, 6) = 5 / 16
                    dblDimensionsTable(3, 7) = 3 / 8
                    dblDimensionsTable(3, 8) = 27 / 64
                    dblDimensionsTable(3, 9) = 31 / 64
                    dblDimensionsTable(3, 10) = 35 / 64
                    dblDimensionsTable(3, 11) = 39 / 64
                    dblDimensionsTable(3, 12) = 23 / 32
                    dblDimensionsTable(3, 13) = 25 / 32
                    dblDimensionsTable(3, 14) = 27 / 32

                ' Heavy size. For the first 14 nominal sizes the width is larger than in standard.
                ' In column 5, for example, the nominal size is 0.5, the width 7/8 = 0.875 and the
                ' height 31/64 ≈ 0.484.
                Case 3
                    ReDim dblDimensionsTable(N_TBL_STD_HEIGHT, 26)
                    dblDimensionsTable(1, 1) = 0.25
                    dblDimensionsTable(1, 2) = 5 / 16
                    dblDimensionsTable(1, 3) = 0.375
                    dblDimensionsTable(1, 4) = 7 / 16
                    dblDimensionsTable(1, 5) = 0.5
                    dblDimensionsTable(1, 6) = 9 / 16
                    dblDimensionsTable(1, 7) = 0.625
                    dblDimensionsTable(1, 8) = 0.75
                    dblDimensionsTable(1, 9) = 7 / 8
                    dblDimensionsTable(1, 10) = 1#
                    dblDimensionsTable(1, 11) = 1.125
                    dblDimensionsTable(1, 12) = 1.25
                    dblDimensionsTable(1, 13) = 1.375
                    dblDimensionsTable(1, 14) = 1.5
                    ' Columns 15 to 26 exist only in the heavy table. Steps are 1/8 up to 2.0 and
                    ' 1/4 from 2.0 to 4.0.
                    dblDimensionsTable(1, 15) = 1.625
                    dblDimensionsTable(1, 16) = 1.75
                    dblDimensionsTable(1, 17) = 1.875
                    dblDimensionsTable(1, 18) = 2#
                    dblDimensionsTable(1, 19) = 2.25
                    dblDimensionsTable(1, 20) = 2.5
                    dblDimensionsTable(1, 21) = 2.75
                    dblDimensionsTable(1, 22) = 3#
                    dblDimensionsTable(1, 23) = 3.25
                    dblDimensionsTable(1, 24) = 3.5
                    dblDimensionsTable(1, 25) = 3.75
                    dblDimensionsTable(1, 26) = 4#

                    ' Heavy widths start at 0.5, where the standard width for the same first
                    ' column is 0.4375.
                    dblDimensionsTable(2, 1) = 0.5
                    dblDimensionsTable(2, 2) = 0.5625
                    dblDimensionsTable(2, 3) = 0.6875
                    dblDimensionsTable(2, 4) = 0.75
                    dblDimensionsTable(2, 5) = 7 / 8
                    dblDimensionsTable(2, 6) = 15 / 16
                    dblDimensionsTable(2, 7) = 17 / 16
                    dblDimensionsTable(2, 8) = 1.25
                    dblDimensionsTable(2, 9) = 1.4375
                    dblDimensionsTable(2, 10) = 1.625
                    dblDimensionsTable(2, 11) = 1.8125
                    dblDimensionsTable(2, 12) = 2#
                    dblDimensionsTable(2, 13) = 2.1875
                    dblDimensionsTable(2, 14) = 2.375
                    dblDimensionsTable(2, 15) = 2.5625
                    dblDimensionsTable(2, 16) = 2.75
                    dblDimensionsTable(2, 17) = 2.9375
                    dblDimensionsTable(2, 18) = 25 / 8
                    dblDimensionsTable(2, 19) = 3.5
                    dblDimensionsTable(2, 20) = 3.875
                    dblDimensionsTable(2, 21) = 17 / 4
                    dblDimensionsTable(2, 22) = 4.625
                    dblDimensionsTable(2, 23) = 5#
                    dblDimensionsTable(2, 24) = 5.375
                    dblDimensionsTable(2, 25) = 5.75
                    dblDimensionsTable(2, 26) = 6.125

                    ' Heavy heights are mostly written in 64ths, then in 32nds from column 12 on.
                    ' The two notations give the same Double result for equal fractions.
                    dblDimensionsTable(3, 1) = 15 / 64
                    dblDimensionsTable(3, 2) = 19 / 64
                    dblDimensionsTable(3, 3) = 23 / 64
                    dblDimensionsTable(3, 4) = 27 / 64
                    dblDimensionsTable(3, 5) = 31 / 64
                    dblDimensionsTable(3, 6) = 35 / 64
                    dblDimensionsTable(3, 7) = 39 / 64
                    dblDimensionsTable(3, 8) = 47 / 64
                    dblDimensionsTable(3, 9) = 55 / 64
                    dblDimensionsTable(3, 10) = 63 / 64
                    dblDimensionsTable(3, 11) = 71 / 64
                    dblDimensionsTable(3, 12) = 39 / 32
                    dblDimensionsTable(3, 13) = 43 / 32
                    dblDimensionsTable(3, 14) = 47 / 32
                    dblDimensionsTable(3, 15) = 51 / 32
                    dblDimensionsTable(3, 16) = 55 / 32
                    dblDimensionsTable(3, 17) = 59 / 32
                    dblDimensionsTable(3, 18) = 63 / 32
                    dblDimensionsTable(3, 19) = 141 / 64
                    dblDimensionsTable(3, 20) = 157 / 64
                    dblDimensionsTable(3, 21) = 173 / 64
                    dblDimensionsTable(3, 22) = 189 / 64
                    ' Here 102 / 32 = 3.1875, the same as 204 / 64. The last four entries step by
                    ' 8/32 = 0.25.
                    dblDimensionsTable(3, 23) = 102 / 32
                    dblDimensionsTable(3, 24) = 110 / 32
                    dblDimensionsTable(3, 25) = 118 / 32
                    dblDimensionsTable(3, 26) = 126 / 32
            End Select
        Else
            ' Any non-English system lands here, including the one the Write routines convert with
            ' ConvertInchesToMillimeters. The three cases use different size lists (17, 11 and 17
            ' columns), so one column index names different nominal sizes in each case. Column 1
            ' of the jam case, for example, holds the same nominal size and width as column 7 of
            ' the standard case.
            Select Case intSize
                Case 2
                    ' Standard size in the second branch. It has 17 columns, three more than the
                    ' English standard table.
                    ReDim dblDimensionsTable(N_TBL_STD_HEIGHT, 17)
                    ' The entries are stored as long decimal literals instead of fractions.
                    ' Changing one value means editing the literal directly; nothing here derives
                    ' it.
                    dblDimensionsTable(1, 1) = 0.06299212598425198
                    dblDimensionsTable(1, 2) = 0.07874015748031496
                    dblDimensionsTable(1, 3) = 0.0984251968503937
                    dblDimensionsTable(1, 4) = 0.11811023622047245
                    dblDimensionsTable(1, 5) = 0.1377952755905512
                    dblDimensionsTable(1, 6) = 0.15748031496062992
                    dblDimensionsTable(1, 7) = 0.1968503937007874
                    dblDimensionsTable(1, 8) = 0.2362204724409449
                    dblDimensionsTable(1, 9) = 0.31496062992125984
                    dblDimensionsTable(1, 10) = 0.3937007874015748
                    dblDimensionsTable(1, 11) = 0.4724409448818898
                    dblDimensionsTable(1, 12) = 0.5511811023622047
                    dblDimensionsTable(1, 13) = 0.6299212598425197
                    dblDimensionsTable(1, 14) = 0.7874015748031497
                    dblDimensionsTable(1, 15) = 0.9448818897637796
                    dblDimensionsTable(1, 16) = 1.1811023622047245
                    dblDimensionsTable(1, 17) = 1.4173228346456694

                    ' The width row pairs column for column with the nominal row above. Columns 7
                    ' to 17 repeat row 2 of the jam case in this branch.
                    dblDimensionsTable(2, 1) = 0.12244094488188978
                    dblDimensionsTable(2, 2) = 0.15393700787401576
                    dblDimensionsTable(2, 3) = 0.19330708661417326
                    dblDimensionsTable(2, 4) = 0.212992125984252
                    dblDimensionsTable(2, 5) = 0.23267716535433072
                    dblDimensionsTable(2, 6) = 0.2712598425196851
                    dblDimensionsTable(2, 7) = 0.31062992125984257
                    dblDimensionsTable(2, 8) = 0.3893700787401575
                    dblDimensionsTable(2, 9) = 0.506496062992126
                    dblDimensionsTable(2, 10) = 0.6246062992125985
                    dblDimensionsTable(2, 11) = 0.7033464566929135
                    dblDimensionsTable(2, 12) = 0.8202755905511812
                    dblDimensionsTable(2, 13) = 0.9383858267716536
                    dblDimensionsTable(2, 14) = 1.1645669291338583
                    dblDimensionsTable(2, 15) = 1.3976377952755907
                    dblDimensionsTable(2, 16) = 1.7913385826771655
                    dblDimensionsTable(2, 17) = 2.141732283464567

                    ' The height row is the only one of the three rows that differs from the jam
                    ' case for the shared nominal sizes.
                    dblDimensionsTable(3, 1) = 0.04625984251968504
                    dblDimensionsTable(3, 2) = 0.05807086614173229
                    dblDimensionsTable(3, 3) = 0.07381889763779528
                    dblDimensionsTable(3, 4) = 0.08956692913385828
                    dblDimensionsTable(3, 5) = 0.10531496062992125
                    dblDimensionsTable(3, 6) = 0.12007874015748031
                    dblDimensionsTable(3, 7) = 0.17913385826771658
                    dblDimensionsTable(3, 8) = 0.1988188976377953
                    dblDimensionsTable(3, 9) = 0.2606299212598425
                    dblDimensionsTable(3, 10) = 0.32362204724409444
                    dblDimensionsTable(3, 11) = 0.416732283464567
                    dblDimensionsTable(3, 12) = 0.49015748031496065
                    dblDimensionsTable(3, 13) = 0.5688976377952756
                    dblDimensionsTable(3, 14) = 0.687007874015748
                    dblDimensionsTable(3, 15) = 0.8208661417322836
                    dblDimensionsTable(3, 16) = 0.9822834645669293
                    dblDimensionsTable(3, 17) = 1.188976377952756

                ' Jam size in the second branch. It covers only the upper 11 nominal sizes of the
                ' standard list, starting where that list's column 7 starts.
                Case 1
                    ReDim dblDimensionsTable(N_TBL_STD_HEIGHT, 11)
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

                    dblDimensionsTable(2, 1) = 0.31062992125984257
                    dblDimensionsTable(2, 2) = 0.3893700787401575
                    dblDimensionsTable(2, 3) = 0.506496062992126
                    dblDimensionsTable(2, 4) = 0.6246062992125985
                    dblDimensionsTable(2, 5) = 0.7033464566929135
                    dblDimensionsTable(2, 6) = 0.8202755905511812
                    dblDimensionsTable(2, 7) = 0.9383858267716536
                    dblDimensionsTable(2, 8) = 1.1645669291338583
                    dblDimensionsTable(2, 9) = 1.3976377952755907
                    dblDimensionsTable(2, 10) = 1.7913385826771655
                    dblDimensionsTable(2, 11) = 2.141732283464567

                    ' Jam heights. Column 1 here is 0.1013..., while the standard table gives
                    ' 0.1791... for the same nominal size (its column 7).
                    dblDimensionsTable(3, 1) = 0.10137795275590553
                    dblDimensionsTable(3, 2) = 0.12007874015748031
                    dblDimensionsTable(3, 3) = 0.1515748031496063
                    dblDimensionsTable(3, 4) = 0.19094488188976377
                    dblDimensionsTable(3, 5) = 0.23031496062992127
                    dblDimensionsTable(3, 6) = 0.2641732283464567
                    dblDimensionsTable(3, 7) = 0.3035433070866142
                    dblDimensionsTable(3, 8) = 0.375984251968504
                    dblDimensionsTable(3, 9) = 0.4507874015748031
                    dblDimensionsTable(3, 10) = 0.5688976377952756
                    dblDimensionsTable(3, 11) = 0.687007874015748

                ' Heavy size in the second branch. The list starts at the nominal size found in
                ' column 11 of the standard case and extends above the standard range.
                Case 3
                    ReDim dblDimensionsTable(N_TBL_STD_HEIGHT, 17)
                    dblDimensionsTable(1, 1) = 0.4724409448818898
                    dblDimensionsTable(1, 2) = 0.5511811023622047
                    dblDimensionsTable(1, 3) = 0.6299212598425197
                    dblDimensionsTable(1, 4) = 0.7874015748031497
                    dblDimensionsTable(1, 5) = 0.8661417322834646
                    dblDimensionsTable(1, 6) = 0.9448818897637796
                    dblDimensionsTable(1, 7) = 1.062992125984252
                    dblDimensionsTable(1, 8) = 1.1811023622047245
                    dblDimensionsTable(1, 9) = 1.4173228346456694
                    dblDimensionsTable(1, 10) = 1.6535433070866143
                    dblDimensionsTable(1, 11) = 1.8897637795275593
                    dblDimensionsTable(1, 12) = 2.204724409448819
                    dblDimensionsTable(1, 13) = 2.5196850393700787
                    dblDimensionsTable(1, 14) = 2.834645669291339
                    dblDimensionsTable(1, 15) = 3.1496062992125986
                    dblDimensionsTable(1, 16) = 3.5433070866141736
                    dblDimensionsTable(1, 17) = 3.937007874015748

                    ' Heavy widths. In column 1 the width is 0.8102..., compared with 0.7033...
                    ' for the same nominal size in the standard case.
                    dblDimensionsTable(2, 1) = 0.8102362204724409
                    dblDimensionsTable(2, 2) = 0.9283464566929134
                    dblDimensionsTable(2, 3) = 1.0464566929133858
                    dblDimensionsTable(2, 4) = 1.3188976377952757
                    dblDimensionsTable(2, 5) = 1.3976377952755907
                    dblDimensionsTable(2, 6) = 1.594488188976378
                    dblDimensionsTable(2, 7) = 1.7913385826771655
                    dblDimensionsTable(2, 8) = 1.9488188976377954
                    dblDimensionsTable(2, 9) = 2.3385826771653546
                    dblDimensionsTable(2, 10) = 2.7145669291338583
                    dblDimensionsTable(2, 11) = 3.1023622047244097
                    dblDimensionsTable(2, 12) = 3.4881889763779528
                    dblDimensionsTable(2, 13) = 3.8740157480314963
                    dblDimensionsTable(2, 14) = 4.25984251968504
                    dblDimensionsTable(2, 15) = 4.645669291338583
                    dblDimensionsTable(2, 16) = 5.2263779527559056
                    dblDimensionsTable(2, 17) = 5.807086614173229

                    ' Heavy heights are close to the nominal sizes in row 1. In column 1 the
                    ' height is 0.4763... against a nominal size of 0.4724....
                    dblDimensionsTable(3, 1) = 0.4763779527559056
                    dblDimensionsTable(3, 2) = 0.5492125984251969
                    dblDimensionsTable(3, 3) = 0.6594488188976378
                    dblDimensionsTable(3, 4) = 0.7893700787401574
                    dblDimensionsTable(3, 5) = 0.9035433070866143
                    dblDimensionsTable(3, 6) = 0.9271653543307086
                    dblDimensionsTable(3, 7) = 1.0610236220472442
                    dblDimensionsTable(3, 8) = 1.1771653543307086
                    dblDimensionsTable(3, 9) = 1.4094488188976377
                    dblDimensionsTable(3, 10) = 1.6220472440944884
                    dblDimensionsTable(3, 11) = 1.8582677165354333
                    dblDimensionsTable(3, 12) = 2.1673228346456694
                    dblDimensionsTable(3, 13) = 2.482283464566929
                    dblDimensionsTable(3, 14) = 2.797244094488189
                    dblDimensionsTable(3, 15) = 3.112204724409449
                    ' This entry differs from 3.5 in its last binary digit, so an exact equality
                    ' test against 3.5 would be false.
                    dblDimensionsTable(3, 16) = 3.5000000000000004
                    dblDimensionsTable(3, 17) = 3.8937007874015754

            End Select
        End If

    End Sub

    ''' <summary>
    ''' This routine only delegates. A washer face table is therefore the standard table for the
    ''' same intSize and system, and any change to SetStandardDimensions changes washer face output
    ''' as well.
    ''' </summary>
    Sub SetWasherFaceDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)
        'Purpose:  Fills in the array of dimensions for different sizes (per dimension)
        'Inputs:  intSize is a short denoting the nut fastener size (standard, jam, or heavy)

        Call SetStandardDimensions(intSize, stdSystem)

    End Sub

    ''' <summary>
    ''' This routine delegates to SetStandardDimensions, so insert locking nuts get the standard,
    ''' jam or heavy table unchanged.
    ''' </summary>
    Sub SetInsertLockingDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)
        'Purpose:  Fills in the array of dimensions for different sizes (per dimension)
        'Inputs:  intSize is a short denoting the nut fastener size (standard, jam, or heavy)

        Call SetStandardDimensions(intSize, stdSystem)

    End Sub

    ''' <summary>
    ''' Self locking tables are taken as they are from SetStandardDimensions. There is no separate
    ''' data to keep in step.
    ''' </summary>
    Sub SetSelfLockingDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)
        'Purpose:  Fills in the array of dimensions for different sizes (per dimension)
        'Inputs:  intSize is a short denoting the nut fastener size (standard, jam, or heavy)

        Call SetStandardDimensions(intSize, stdSystem)
    End Sub

    ''' <summary>
    ''' stdSystem is never read. Metric requests receive the same table as English ones, and
    ''' WriteSquareDimensions then converts it. intSize 1 and 2 share one table, 3 selects heavy,
    ''' and any other value leaves the previous table in place. The nominal list skips 9/16, so
    ''' there are 13 columns.
    ''' </summary>
    Sub SetSquareDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)
        'Purpose:  Fills in the array of dimensions for different sizes (per dimension)
        'Inputs:  intSize is a short denoting the nut fastener size (standard, jam, or heavy)

        Select Case intSize
            ' Jam and standard square nuts get identical data. In column 5, for example, the
            ' nominal size is 0.5, the width 13/16 = 0.8125 and the height 7/16 = 0.4375.
            Case 1, 2
                ReDim dblDimensionsTable(N_TBL_SQUARE_HEIGHT, 13)
                dblDimensionsTable(1, 1) = 0.25
                dblDimensionsTable(1, 2) = 5 / 16
                dblDimensionsTable(1, 3) = 0.375
                dblDimensionsTable(1, 4) = 7 / 16
                dblDimensionsTable(1, 5) = 0.5
                dblDimensionsTable(1, 6) = 0.625
                dblDimensionsTable(1, 7) = 0.75
                dblDimensionsTable(1, 8) = 7 / 8
                dblDimensionsTable(1, 9) = 1.0
                dblDimensionsTable(1, 10) = 1.125
                dblDimensionsTable(1, 11) = 1.25
                dblDimensionsTable(1, 12) = 1.375
                dblDimensionsTable(1, 13) = 1.5

                ' Row 2, width across flats. It starts at 7/16, which is also the first width in
                ' the standard hex table.
                dblDimensionsTable(2, 1) = 7 / 16
                dblDimensionsTable(2, 2) = 0.5625
                dblDimensionsTable(2, 3) = 0.625
                dblDimensionsTable(2, 4) = 0.75
                dblDimensionsTable(2, 5) = 13 / 16
                dblDimensionsTable(2, 6) = 1.0
                dblDimensionsTable(2, 7) = 1.125
                dblDimensionsTable(2, 8) = 1.3125
                dblDimensionsTable(2, 9) = 1.5
                dblDimensionsTable(2, 10) = 1.6875
                dblDimensionsTable(2, 11) = 1.875
                dblDimensionsTable(2, 12) = 2.0625
                dblDimensionsTable(2, 13) = 2.25

                ' Square heights in this case run up to 21/16 = 1.3125 for the 1.5 nominal size in
                ' column 13.
                dblDimensionsTable(3, 1) = 7 / 32
                dblDimensionsTable(3, 2) = 17 / 64
                dblDimensionsTable(3, 3) = 21 / 64
                dblDimensionsTable(3, 4) = 3 / 8
                dblDimensionsTable(3, 5) = 7 / 16
                dblDimensionsTable(3, 6) = 35 / 64
                dblDimensionsTable(3, 7) = 21 / 32
                dblDimensionsTable(3, 8) = 49 / 64
                dblDimensionsTable(3, 9) = 7 / 8
                dblDimensionsTable(3, 10) = 1.0
                dblDimensionsTable(3, 11) = 35 / 32
                dblDimensionsTable(3, 12) = 77 / 64
                dblDimensionsTable(3, 13) = 21 / 16

            ' Heavy square nuts. In column 5 the width is 7/8 = 0.875 and the height is 0.5.
            Case 3
                ReDim dblDimensionsTable(N_TBL_SQUARE_HEIGHT, 13)
                dblDimensionsTable(1, 1) = 0.25
                dblDimensionsTable(1, 2) = 5 / 16
                dblDimensionsTable(1, 3) = 0.375
                dblDimensionsTable(1, 4) = 7 / 16
                dblDimensionsTable(1, 5) = 0.5
                dblDimensionsTable(1, 6) = 0.625
                dblDimensionsTable(1, 7) = 0.75
                dblDimensionsTable(1, 8) = 7 / 8
                dblDimensionsTable(1, 9) = 1.0
                dblDimensionsTable(1, 10) = 1.125
                dblDimensionsTable(1, 11) = 1.25
                dblDimensionsTable(1, 12) = 1.375
                dblDimensionsTable(1, 13) = 1.5

                ' Heavy widths. The last entry, 19 / 8, evaluates to 2.375.
                dblDimensionsTable(2, 1) = 0.5
                dblDimensionsTable(2, 2) = 0.5625
                dblDimensionsTable(2, 3) = 0.6875
                dblDimensionsTable(2, 4) = 0.75
                dblDimensionsTable(2, 5) = 7 / 8
                dblDimensionsTable(2, 6) = 1.0625
                dblDimensionsTable(2, 7) = 1.25
                dblDimensionsTable(2, 8) = 1.4375
                dblDimensionsTable(2, 9) = 1.625
                dblDimensionsTable(2, 10) = 1.8125
                dblDimensionsTable(2, 11) = 2.0
                dblDimensionsTable(2, 12) = 2.1875
                dblDimensionsTable(2, 13) = 19 / 8

                ' In each of the 13 columns the heavy square height equals the nominal size in row
                ' 1.
                dblDimensionsTable(3, 1) = 0.25
                dblDimensionsTable(3, 2) = 5 / 16
                dblDimensionsTable(3, 3) = 0.375
                dblDimensionsTable(3, 4) = 7 / 16
                dblDimensionsTable(3, 5) = 0.5
                dblDimensionsTable(3, 6) = 0.625
                dblDimensionsTable(3, 7) = 0.75
                dblDimensionsTable(3, 8) = 0.875
                dblDimensionsTable(3, 9) = 1.0
                dblDimensionsTable(3, 10) = 1.125
                dblDimensionsTable(3, 11) = 1.25
                dblDimensionsTable(3, 12) = 1.375
                dblDimensionsTable(3, 13) = 1.5
        End Select

    End Sub

    ''' <summary>
    ''' The English branch shares one table for intSize 1 and 2 and uses a wider one for 3. Any
    ''' other English size leaves the table untouched. The second branch does not read intSize at
    ''' all, so every size there gets the same 11-column table. Rows 4 and 5 hold the unslotted
    ''' height and the slot width.
    ''' </summary>
    Sub SetSlottedCastleDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)
        'Purpose:  Fills in the array of dimensions for different sizes (per dimension)
        'Inputs:  intSize is a short denoting the nut fastener size (standard, jam, or heavy)

        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then
            Select Case intSize
                ' Rows 1 to 3 here equal rows 1 to 3 of the standard case of
                ' SetStandardDimensions, so jam slotted nuts receive standard heights. The bound
                ' N_TBL_SLOTTED_SLOTWIDTH gives rows 0 to 5.
                Case 1, 2
                    ReDim dblDimensionsTable(N_TBL_SLOTTED_SLOTWIDTH, 14)
                    dblDimensionsTable(1, 1) = 0.25
                    dblDimensionsTable(1, 2) = 5 / 16
                    dblDimensionsTable(1, 3) = 0.375
                    dblDimensionsTable(1, 4) = 7 / 16
                    dblDimensionsTable(1, 5) = 0.5
                    dblDimensionsTable(1, 6) = 0.5625
                    dblDimensionsTable(1, 7) = 5 / 8
                    dblDimensionsTable(1, 8) = 3 / 4
                    dblDimensionsTable(1, 9) = 7 / 8
                    dblDimensionsTable(1, 10) = 1.0
                    dblDimensionsTable(1, 11) = 1.125
                    dblDimensionsTable(1, 12) = 1.25
                    dblDimensionsTable(1, 13) = 1.375
                    dblDimensionsTable(1, 14) = 1.5

                    dblDimensionsTable(2, 1) = 7 / 16
                    dblDimensionsTable(2, 2) = 0.5
                    dblDimensionsTable(2, 3) = 0.5625
                    dblDimensionsTable(2, 4) = 0.6875
                    dblDimensionsTable(2, 5) = 0.75
                    dblDimensionsTable(2, 6) = 0.875
                    dblDimensionsTable(2, 7) = 0.9375
                    dblDimensionsTable(2, 8) = 1.125
                    dblDimensionsTable(2, 9) = 1.3125
                    dblDimensionsTable(2, 10) = 1.5
                    dblDimensionsTable(2, 11) = 1.6875
                    dblDimensionsTable(2, 12) = 1.875
                    dblDimensionsTable(2, 13) = 2.0625
                    dblDimensionsTable(2, 14) = 2.25

                    dblDimensionsTable(3, 1) = 7 / 32
                    dblDimensionsTable(3, 2) = 17 / 64
                    dblDimensionsTable(3, 3) = 21 / 64
                    dblDimensionsTable(3, 4) = 3 / 8
                    dblDimensionsTable(3, 5) = 7 / 16
                    dblDimensionsTable(3, 6) = 31 / 64
                    dblDimensionsTable(3, 7) = 35 / 64
                    dblDimensionsTable(3, 8) = 41 / 64
                    dblDimensionsTable(3, 9) = 3 / 4
                    dblDimensionsTable(3, 10) = 55 / 64
                    dblDimensionsTable(3, 11) = 31 / 32
                    dblDimensionsTable(3, 12) = 17 / 16
                    dblDimensionsTable(3, 13) = 75 / 64
                    dblDimensionsTable(3, 14) = 41 / 32

                    ' Row 4, unslotted height. In column 10 (nominal 1.0) the height is 55/64 ≈
                    ' 0.859 and the unslotted height is 0.575.
                    dblDimensionsTable(4, 1) = 0.13
                    ' This entry is stored as 0.16999999999999998, which is the Double produced by
                    ' floating-point arithmetic, not the exact decimal 0.17.
                    dblDimensionsTable(4, 2) = 0.16999999999999998
                    dblDimensionsTable(4, 3) = 0.2
                    dblDimensionsTable(4, 4) = 0.22
                    dblDimensionsTable(4, 5) = 0.28
                    dblDimensionsTable(4, 6) = 0.3
                    dblDimensionsTable(4, 7) = 0.33
                    dblDimensionsTable(4, 8) = 0.39
                    dblDimensionsTable(4, 9) = 0.505
                    dblDimensionsTable(4, 10) = 0.575
                    dblDimensionsTable(4, 11) = 0.625
                    dblDimensionsTable(4, 12) = 0.685
                    dblDimensionsTable(4, 13) = 0.8
                    dblDimensionsTable(4, 14) = 0.84

                    ' Row 5, slot width. Neighbouring sizes often share a value: columns 3 and 4
                    ' are both 0.135 and columns 7 to 9 are all 0.21.
                    dblDimensionsTable(5, 1) = 0.085
                    dblDimensionsTable(5, 2) = 0.105
                    dblDimensionsTable(5, 3) = 0.135
                    dblDimensionsTable(5, 4) = 0.135
                    dblDimensionsTable(5, 5) = 0.16499999999999998
                    dblDimensionsTable(5, 6) = 0.16499999999999998
                    dblDimensionsTable(5, 7) = 0.21
                    dblDimensionsTable(5, 8) = 0.21
                    dblDimensionsTable(5, 9) = 0.21
                    dblDimensionsTable(5, 10) = 0.27
                    dblDimensionsTable(5, 11) = 0.28500000000000003
                    dblDimensionsTable(5, 12) = 0.355
                    dblDimensionsTable(5, 13) = 0.355
                    dblDimensionsTable(5, 14) = 0.41500000000000004

                ' Heavy slotted nuts have 24 columns. The nominal list skips 1.625 and 1.875,
                ' which the 26-column heavy list in SetStandardDimensions includes. From column 15
                ' on, the same index therefore names a different size: 1.75 here, 1.625 there.
                Case 3
                    ReDim dblDimensionsTable(N_TBL_SLOTTED_SLOTWIDTH, 24)
                    dblDimensionsTable(1, 1) = 0.25
                    dblDimensionsTable(1, 2) = 5 / 16
                    dblDimensionsTable(1, 3) = 0.375
                    dblDimensionsTable(1, 4) = 7 / 16
                    dblDimensionsTable(1, 5) = 0.5
                    dblDimensionsTable(1, 6) = 9 / 16
                    dblDimensionsTable(1, 7) = 0.625
                    dblDimensionsTable(1, 8) = 0.75
                    dblDimensionsTable(1, 9) = 7 / 8
                    dblDimensionsTable(1, 10) = 1.0
                    dblDimensionsTable(1, 11) = 1.125
                    dblDimensionsTable(1, 12) = 1.25
                    dblDimensionsTable(1, 13) = 1.375
                    dblDimensionsTable(1, 14) = 1.5
                    dblDimensionsTable(1, 15) = 1.75
                    dblDimensionsTable(1, 16) = 2.0
                    dblDimensionsTable(1, 17) = 2.25
                    dblDimensionsTable(1, 18) = 2.5
                    dblDimensionsTable(1, 19) = 2.75
                    dblDimensionsTable(1, 20) = 3.0
                    dblDimensionsTable(1, 21) = 3.25
                    dblDimensionsTable(1, 22) = 3.5
                    dblDimensionsTable(1, 23) = 3.75
                    dblDimensionsTable(1, 24) = 4.0

                    ' For columns 1 to 14 the heavy widths equal the heavy widths of
                    ' SetStandardDimensions. After that they follow the shifted nominal list.
                    dblDimensionsTable(2, 1) = 0.5
                    dblDimensionsTable(2, 2) = 0.5625
                    dblDimensionsTable(2, 3) = 0.6875
                    dblDimensionsTable(2, 4) = 0.75
                    dblDimensionsTable(2, 5) = 7 / 8
                    dblDimensionsTable(2, 6) = 15 / 16
                    dblDimensionsTable(2, 7) = 17 / 16
                    dblDimensionsTable(2, 8) = 1.25
                    dblDimensionsTable(2, 9) = 1.4375
                    dblDimensionsTable(2, 10) = 1.625
                    dblDimensionsTable(2, 11) = 1.8125
                    dblDimensionsTable(2, 12) = 2.0
                    dblDimensionsTable(2, 13) = 2.1875
                    dblDimensionsTable(2, 14) = 2.375
                    dblDimensionsTable(2, 15) = 2.75
                    dblDimensionsTable(2, 16) = 3.125
                    dblDimensionsTable(2, 17) = 3.5
                    dblDimensionsTable(2, 18) = 3.875
                    dblDimensionsTable(2, 19) = 4.25
                    dblDimensionsTable(2, 20) = 4.625
                    dblDimensionsTable(2, 21) = 5.0
                    dblDimensionsTable(2, 22) = 5.375
                    dblDimensionsTable(2, 23) = 5.75
                    dblDimensionsTable(2, 24) = 6.125

                    ' Heavy heights, with the same fractions as the standard routine's heavy
                    ' heights for matching nominal sizes. Column 15 is 55/32 for nominal 1.75.
                    dblDimensionsTable(3, 1) = 15 / 64
                    dblDimensionsTable(3, 2) = 19 / 64
                    dblDimensionsTable(3, 3) = 23 / 64
                    dblDimensionsTable(3, 4) = 27 / 64
                    dblDimensionsTable(3, 5) = 31 / 64
                    dblDimensionsTable(3, 6) = 35 / 64
                    dblDimensionsTable(3, 7) = 39 / 64
                    dblDimensionsTable(3, 8) = 47 / 64
                    dblDimensionsTable(3, 9) = 55 / 64
                    dblDimensionsTable(3, 10) = 63 / 64
                    dblDimensionsTable(3, 11) = 71 / 64
                    dblDimensionsTable(3, 12) = 39 / 32
                    dblDimensionsTable(3, 13) = 43 / 32
                    dblDimensionsTable(3, 14) = 47 / 32
                    dblDimensionsTable(3, 15) = 55 / 32
                    dblDimensionsTable(3, 16) = 63 / 32
                    dblDimensionsTable(3, 17) = 141 / 64
                    dblDimensionsTable(3, 18) = 157 / 64
                    dblDimensionsTable(3, 19) = 173 / 64
                    dblDimensionsTable(3, 20) = 189 / 64
                    dblDimensionsTable(3, 21) = 102 / 32
                    dblDimensionsTable(3, 22) = 110 / 32
                    dblDimensionsTable(3, 23) = 118 / 32
                    dblDimensionsTable(3, 24) = 126 / 32

                    ' Unslotted heights for heavy nuts. They are larger than the jam/standard
                    ' values at the same column, for example 0.705 against 0.575 in column 10.
                    dblDimensionsTable(4, 1) = 0.14
                    dblDimensionsTable(4, 2) = 0.2
                    dblDimensionsTable(4, 3) = 0.22999999999999998
                    dblDimensionsTable(4, 4) = 0.27
                    dblDimensionsTable(4, 5) = 0.30000000000000004
                    dblDimensionsTable(4, 6) = 0.36
                    dblDimensionsTable(4, 7) = 0.39
                    dblDimensionsTable(4, 8) = 0.48
                    dblDimensionsTable(4, 9) = 0.605
                    dblDimensionsTable(4, 10) = 0.705
                    dblDimensionsTable(4, 11) = 0.765
                    dblDimensionsTable(4, 12) = 0.845
                    dblDimensionsTable(4, 13) = 0.97
                    dblDimensionsTable(4, 14) = 1.03
                    dblDimensionsTable(4, 15) = 1.22
                    dblDimensionsTable(4, 16) = 1.4049999999999998
                    dblDimensionsTable(4, 17) = 1.645
                    dblDimensionsTable(4, 18) = 1.7650000000000001
                    dblDimensionsTable(4, 19) = 2.02
                    dblDimensionsTable(4, 20) = 2.2
                    dblDimensionsTable(4, 21) = 2.4400000000000004
                    dblDimensionsTable(4, 22) = 2.685
                    dblDimensionsTable(4, 23) = 2.935
                    dblDimensionsTable(4, 24) = 3.185

                    ' Columns 1 to 14 repeat the slot widths of the jam/standard case. Columns 20
                    ' to 24 all hold 0.665.
                    dblDimensionsTable(5, 1) = 0.085
                    dblDimensionsTable(5, 2) = 0.105
                    dblDimensionsTable(5, 3) = 0.135
                    dblDimensionsTable(5, 4) = 0.135
                    dblDimensionsTable(5, 5) = 0.16499999999999998
                    dblDimensionsTable(5, 6) = 0.16499999999999998
                    dblDimensionsTable(5, 7) = 0.21
                    dblDimensionsTable(5, 8) = 0.21
                    dblDimensionsTable(5, 9) = 0.21
                    dblDimensionsTable(5, 10) = 0.27
                    dblDimensionsTable(5, 11) = 0.28500000000000003
                    dblDimensionsTable(5, 12) = 0.355
                    dblDimensionsTable(5, 13) = 0.355
                    dblDimensionsTable(5, 14) = 0.41500000000000004
                    dblDimensionsTable(5, 15) = 0.475
                    dblDimensionsTable(5, 16) = 0.475
                    dblDimensionsTable(5, 17) = 0.475
                    dblDimensionsTable(5, 18) = 0.595
                    dblDimensionsTable(5, 19) = 0.595
                    dblDimensionsTable(5, 20) = 0.665
                    dblDimensionsTable(5, 21) = 0.665
                    dblDimensionsTable(5, 22) = 0.665
                    dblDimensionsTable(5, 23) = 0.665
                    dblDimensionsTable(5, 24) = 0.665
            End Select
        Else
            ' The literal 5 equals N_TBL_SLOTTED_SLOTWIDTH. Because intSize is not consulted,
            ' metric jam, standard and heavy requests all receive this table. Rows 1 and 2 equal
            ' the jam case of the second branch of SetStandardDimensions.
            ReDim dblDimensionsTable(5, 11)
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

            dblDimensionsTable(2, 1) = 0.31062992125984257
            dblDimensionsTable(2, 2) = 0.3893700787401575
            dblDimensionsTable(2, 3) = 0.506496062992126
            dblDimensionsTable(2, 4) = 0.6246062992125985
            dblDimensionsTable(2, 5) = 0.7033464566929135
            dblDimensionsTable(2, 6) = 0.8202755905511812
            dblDimensionsTable(2, 7) = 0.9383858267716536
            dblDimensionsTable(2, 8) = 1.1645669291338583
            dblDimensionsTable(2, 9) = 1.3976377952755907
            dblDimensionsTable(2, 10) = 1.7913385826771655
            dblDimensionsTable(2, 11) = 2.141732283464567

            ' The heights here are larger than the jam heights of SetStandardDimensions for the
            ' same column. In column 1 they are 0.1948... against 0.1013....
            dblDimensionsTable(3, 1) = 0.19488188976377951
            dblDimensionsTable(3, 2) = 0.21850393700787404
            dblDimensionsTable(3, 3) = 0.28818897637795277
            dblDimensionsTable(3, 4) = 0.35905511811023627
            dblDimensionsTable(3, 5) = 0.4639763779527559
            dblDimensionsTable(3, 6) = 0.5413385826771654
            dblDimensionsTable(3, 7) = 0.6318897637795274
            dblDimensionsTable(3, 8) = 0.7736220472440944
            dblDimensionsTable(3, 9) = 0.9153543307086615
            dblDimensionsTable(3, 10) = 1.1003937007874018
            dblDimensionsTable(3, 11) = 1.3346456692913389

            ' Row 4, unslotted height. In column 1 it is 0.1200..., which is lower than the row 3
            ' height of 0.1948....
            dblDimensionsTable(4, 1) = 0.12007874015748031
            dblDimensionsTable(4, 2) = 0.13188976377952757
            dblDimensionsTable(4, 3) = 0.1673228346456693
            dblDimensionsTable(4, 4) = 0.1988188976377953
            dblDimensionsTable(4, 5) = 0.2795275590551181
            dblDimensionsTable(4, 6) = 0.3267716535433071
            dblDimensionsTable(4, 7) = 0.37795275590551186
            dblDimensionsTable(4, 8) = 0.5019685039370079
            dblDimensionsTable(4, 9) = 0.5846456692913387
            dblDimensionsTable(4, 10) = 0.6870078740157481
            dblDimensionsTable(4, 11) = 0.9074803149606299

            ' Row 5, slot width. Columns 10 and 11 hold the same value.
            dblDimensionsTable(5, 1) = 0.06692913385826772
            dblDimensionsTable(5, 2) = 0.08267716535433071
            dblDimensionsTable(5, 3) = 0.10236220472440945
            dblDimensionsTable(5, 4) = 0.12204724409448818
            dblDimensionsTable(5, 5) = 0.14173228346456693
            dblDimensionsTable(5, 6) = 0.15354330708661418
            dblDimensionsTable(5, 7) = 0.19291338582677167
            dblDimensionsTable(5, 8) = 0.20078740157480315
            dblDimensionsTable(5, 9) = 0.24015748031496062
            dblDimensionsTable(5, 10) = 0.3051181102362205
            dblDimensionsTable(5, 11) = 0.3051181102362205

        End If

    End Sub

    ''' <summary>
    ''' Neither parameter is read, so every size and system receives this one 16-column table.
    ''' WriteDomeDimensions still applies the metric conversion and still prints a Jam, Standard or
    ''' Heavy title. The bound 6 equals N_TBL_DOME_DRILLDEPTH.
    ''' </summary>
    Sub SetDomeDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)
        'Purpose:  Fills in the array of dimensions for different sizes (per dimension)
        'Inputs:  intSize is a short denoting the nut fastener size (standard, jam, or heavy)

        ReDim dblDimensionsTable(6, 16)
        ' The nominal list starts below 0.25. In column 9 (nominal 0.5) the values are width 0.75,
        ' body diameter 0.72, total height 0.81, hex height 0.38 and drill depth 0.59.
        dblDimensionsTable(1, 1) = 0.138
        dblDimensionsTable(1, 2) = 0.164
        dblDimensionsTable(1, 3) = 0.19
        dblDimensionsTable(1, 4) = 0.216
        dblDimensionsTable(1, 5) = 0.25
        dblDimensionsTable(1, 6) = 0.3125
        dblDimensionsTable(1, 7) = 0.375
        dblDimensionsTable(1, 8) = 0.4375
        dblDimensionsTable(1, 9) = 0.5
        dblDimensionsTable(1, 10) = 0.5625
        dblDimensionsTable(1, 11) = 0.625
        dblDimensionsTable(1, 12) = 0.75
        dblDimensionsTable(1, 13) = 0.875
        dblDimensionsTable(1, 14) = 1
        dblDimensionsTable(1, 15) = 1.125
        dblDimensionsTable(1, 16) = 1.25

        ' Width across flats. Columns 1 and 2 share 0.3125 and columns 3 and 4 share 0.375, so
        ' each pair has the same outer size.
        dblDimensionsTable(2, 1) = 0.3125
        dblDimensionsTable(2, 2) = 0.3125
        dblDimensionsTable(2, 3) = 0.375
        dblDimensionsTable(2, 4) = 0.375
        dblDimensionsTable(2, 5) = 0.4375
        dblDimensionsTable(2, 6) = 0.5
        dblDimensionsTable(2, 7) = 0.5625
        dblDimensionsTable(2, 8) = 0.625
        dblDimensionsTable(2, 9) = 0.75
        dblDimensionsTable(2, 10) = 0.875
        dblDimensionsTable(2, 11) = 0.9375
        dblDimensionsTable(2, 12) = 1.0625
        dblDimensionsTable(2, 13) = 1.25
        dblDimensionsTable(2, 14) = 1.4375
        dblDimensionsTable(2, 15) = 1.625
        dblDimensionsTable(2, 16) = 1.8125

        ' Row 3, body diameter. It stays just below the width in row 2 for every column, for
        ' example 0.3 against 0.3125.
        dblDimensionsTable(3, 1) = 0.3
        dblDimensionsTable(3, 2) = 0.3
        dblDimensionsTable(3, 3) = 0.36
        dblDimensionsTable(3, 4) = 0.36
        dblDimensionsTable(3, 5) = 0.41
        dblDimensionsTable(3, 6) = 0.47
        dblDimensionsTable(3, 7) = 0.53
        dblDimensionsTable(3, 8) = 0.59
        dblDimensionsTable(3, 9) = 0.72
        dblDimensionsTable(3, 10) = 0.84
        dblDimensionsTable(3, 11) = 0.91
        dblDimensionsTable(3, 12) = 1.03
        dblDimensionsTable(3, 13) = 1.22
        dblDimensionsTable(3, 14) = 1.41
        dblDimensionsTable(3, 15) = 1.59
        dblDimensionsTable(3, 16) = 1.78

        ' Row 4, total height. In every one of the 16 columns it is larger than the hex height in
        ' row 5.
        dblDimensionsTable(4, 1) = 0.34
        dblDimensionsTable(4, 2) = 0.34
        dblDimensionsTable(4, 3) = 0.41
        dblDimensionsTable(4, 4) = 0.41
        dblDimensionsTable(4, 5) = 0.47
        dblDimensionsTable(4, 6) = 0.53
        dblDimensionsTable(4, 7) = 0.62
        dblDimensionsTable(4, 8) = 0.69
        dblDimensionsTable(4, 9) = 0.81
        dblDimensionsTable(4, 10) = 0.94
        dblDimensionsTable(4, 11) = 1.0
        dblDimensionsTable(4, 12) = 1.16
        dblDimensionsTable(4, 13) = 1.36
        dblDimensionsTable(4, 14) = 1.55
        dblDimensionsTable(4, 15) = 1.75
        dblDimensionsTable(4, 16) = 1.95

        ' Row 5, hex height, roughly half the total height. In column 16, for example, it is 0.91
        ' against 1.95.
        dblDimensionsTable(5, 1) = 0.16
        dblDimensionsTable(5, 2) = 0.16
        dblDimensionsTable(5, 3) = 0.19
        dblDimensionsTable(5, 4) = 0.19
        dblDimensionsTable(5, 5) = 0.22
        dblDimensionsTable(5, 6) = 0.25
        dblDimensionsTable(5, 7) = 0.28
        dblDimensionsTable(5, 8) = 0.31
        dblDimensionsTable(5, 9) = 0.38
        dblDimensionsTable(5, 10) = 0.44
        dblDimensionsTable(5, 11) = 0.47
        dblDimensionsTable(5, 12) = 0.53
        dblDimensionsTable(5, 13) = 0.62
        dblDimensionsTable(5, 14) = 0.72
        dblDimensionsTable(5, 15) = 0.81
        dblDimensionsTable(5, 16) = 0.91

        ' Row 6, drill depth. Column 13 holds exactly 1.0.
        dblDimensionsTable(6, 1) = 0.25
        dblDimensionsTable(6, 2) = 0.25
        dblDimensionsTable(6, 3) = 0.28
        dblDimensionsTable(6, 4) = 0.31
        dblDimensionsTable(6, 5) = 0.34
        dblDimensionsTable(6, 6) = 0.41
        dblDimensionsTable(6, 7) = 0.45
        dblDimensionsTable(6, 8) = 0.52
        dblDimensionsTable(6, 9) = 0.59
        dblDimensionsTable(6, 10) = 0.69
        dblDimensionsTable(6, 11) = 0.75
        dblDimensionsTable(6, 12) = 0.88
        dblDimensionsTable(6, 13) = 1.0
        dblDimensionsTable(6, 14) = 1.12
        dblDimensionsTable(6, 15) = 1.31
        dblDimensionsTable(6, 16) = 1.44

    End Sub

    ''' <summary>
    ''' Neither parameter is read, so the same seven-row, 11-column table is produced for every size
    ''' and system. The bound 7 equals N_TBL_WING_BOSSHEIGHT. In column 7 (nominal 0.25) the values
    ''' are spread 1.155, wing height 0.55, thickness 0.15, between wings 0.31, boss diameter 0.47
    ''' and boss height 0.22.
    ''' </summary>
    Sub SetWingDimensions(ByRef intSize As Short, ByRef stdSystem As FastenerStandards.StandardSystem)
        'Purpose:  Fills in the array of dimensions for different sizes (per dimension)
        'Inputs:  intSize is a short denoting the nut fastener size (standard, jam, or heavy)

        ReDim dblDimensionsTable(7, 11)
        ' The nominal sizes run from 0.112 to 0.5. The later rows repeat values in groups: columns
        ' 1 to 3 share values, columns 4 to 6 share values and columns 10 and 11 share values in
        ' every row from 2 to 7.
        dblDimensionsTable(1, 1) = 0.112
        dblDimensionsTable(1, 2) = 0.125
        dblDimensionsTable(1, 3) = 0.138
        dblDimensionsTable(1, 4) = 0.164
        dblDimensionsTable(1, 5) = 0.19
        dblDimensionsTable(1, 6) = 0.216
        dblDimensionsTable(1, 7) = 0.25
        dblDimensionsTable(1, 8) = 0.3125
        dblDimensionsTable(1, 9) = 0.375
        dblDimensionsTable(1, 10) = 0.4375
        dblDimensionsTable(1, 11) = 0.5

        ' Row 2, wing spread. Column 8 stores 1.2149999999999999, the Double form that arithmetic
        ' gives for 1.215.
        dblDimensionsTable(2, 1) = 0.65
        dblDimensionsTable(2, 2) = 0.65
        dblDimensionsTable(2, 3) = 0.65
        dblDimensionsTable(2, 4) = 0.84
        dblDimensionsTable(2, 5) = 0.84
        dblDimensionsTable(2, 6) = 0.84
        dblDimensionsTable(2, 7) = 1.155
        dblDimensionsTable(2, 8) = 1.2149999999999999
        dblDimensionsTable(2, 9) = 1.435
        dblDimensionsTable(2, 10) = 1.875
        dblDimensionsTable(2, 11) = 1.875

        dblDimensionsTable(3, 1) = 0.355
        dblDimensionsTable(3, 2) = 0.355
        dblDimensionsTable(3, 3) = 0.355
        dblDimensionsTable(3, 4) = 0.425
        dblDimensionsTable(3, 5) = 0.425
        dblDimensionsTable(3, 6) = 0.425
        dblDimensionsTable(3, 7) = 0.55
        dblDimensionsTable(3, 8) = 0.63
        dblDimensionsTable(3, 9) = 0.73
        dblDimensionsTable(3, 10) = 0.905
        dblDimensionsTable(3, 11) = 0.905

        ' Row 4, wing thickness. Column 7 holds 0.15000000000000002, so a test for exact equality
        ' with 0.15 would be false.
        dblDimensionsTable(4, 1) = 0.1
        dblDimensionsTable(4, 2) = 0.1
        dblDimensionsTable(4, 3) = 0.1
        dblDimensionsTable(4, 4) = 0.13
        dblDimensionsTable(4, 5) = 0.13
        dblDimensionsTable(4, 6) = 0.13
        dblDimensionsTable(4, 7) = 0.15000000000000002
        dblDimensionsTable(4, 8) = 0.19
        dblDimensionsTable(4, 9) = 0.22
        dblDimensionsTable(4, 10) = 0.28500000000000003
        dblDimensionsTable(4, 11) = 0.28500000000000003

        dblDimensionsTable(5, 1) = 0.16999999999999998
        dblDimensionsTable(5, 2) = 0.16999999999999998
        dblDimensionsTable(5, 3) = 0.16999999999999998
        dblDimensionsTable(5, 4) = 0.28
        dblDimensionsTable(5, 5) = 0.28
        dblDimensionsTable(5, 6) = 0.28
        dblDimensionsTable(5, 7) = 0.31
        dblDimensionsTable(5, 8) = 0.37
        dblDimensionsTable(5, 9) = 0.44
        dblDimensionsTable(5, 10) = 0.66
        dblDimensionsTable(5, 11) = 0.66

        ' Row 6, boss diameter. It ranges from 0.31 to 0.825.
        dblDimensionsTable(6, 1) = 0.31
        dblDimensionsTable(6, 2) = 0.31
        dblDimensionsTable(6, 3) = 0.31
        dblDimensionsTable(6, 4) = 0.405
        dblDimensionsTable(6, 5) = 0.405
        dblDimensionsTable(6, 6) = 0.405
        dblDimensionsTable(6, 7) = 0.47
        dblDimensionsTable(6, 8) = 0.56
        dblDimensionsTable(6, 9) = 0.6799999999999999
        dblDimensionsTable(6, 10) = 0.825
        dblDimensionsTable(6, 11) = 0.825

        dblDimensionsTable(7, 1) = 0.15000000000000002
        dblDimensionsTable(7, 2) = 0.15000000000000002
        dblDimensionsTable(7, 3) = 0.15000000000000002
        dblDimensionsTable(7, 4) = 0.19
        dblDimensionsTable(7, 5) = 0.19
        dblDimensionsTable(7, 6) = 0.19
        dblDimensionsTable(7, 7) = 0.22
        dblDimensionsTable(7, 8) = 0.25
        dblDimensionsTable(7, 9) = 0.28
        dblDimensionsTable(7, 10) = 0.375
        dblDimensionsTable(7, 11) = 0.375

    End Sub


#End Region 'Standard Nuts Dimensional Sub-Routines

#Region "Write Standard Nuts Dimensions Sub-Routines"
    ''' <summary>
    ''' The flow is: unit strings, size word, open file, title and heading lines, fill, optional
    ''' conversion, write, close. All three parameters are ByRef but are only read. A size of 2
    ''' prints Standard and 1 prints Jam. Any other value prints Heavy, but only 3 makes
    ''' SetStandardDimensions refill the table.
    ''' </summary>
    Sub WriteStandardDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Purpose:  Build the string and write to the output file
        Dim szDesc As String = String.Empty
        Dim szSize As String
        Dim szExt As String = String.Empty
        Dim nFileID As Short

        ' szDesc and szExt are passed so that GetUnitStrings can supply the text placed before and
        ' after the title. Both start as String.Empty.
        GetUnitStrings(stdType, szDesc, szExt)

        ' The label depends only on nSize. With nSize 1 the title reads szDesc, then "Jam Nuts",
        ' then szExt.
        If nSize = 2 Then
            szSize = "Standard"
        ElseIf nSize = 1 Then
            szSize = "Jam"
        Else
            szSize = "Heavy"
        End If

        ' OpenFileForWrite returns the file number that PrintLine, WriteTable and FileClose use.
        ' The file stays open until the close at the end of this routine.
        nFileID = OpenFileForWrite(szPath)
        PrintLine(nFileID, szDesc & szSize & " Nuts" & szExt)
        ' The TAB(1), TAB(20) and TAB(40) arguments set print columns 1, 20 and 40. The three
        ' headings follow table rows 1, 2 and 3 in order.
        PrintLine(nFileID, TAB(1), "//Nominal,", TAB(20), "W Across Flats,", TAB(40), "Height")

        ' The fill happens after the header has been printed and before any conversion. The table
        ' printed is the one filled here and not one left by another routine.
        Call SetStandardDimensions(nSize, stdType)

        ' Only ANSI_MetriANSI_Metric triggers conversion. SetStandardDimensions takes its second
        ' branch for every non-English system, so a system that is neither ANSI_English nor
        ' ANSI_Metric gets second-branch values unconverted.
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' The call takes no arguments, so it can act only on shared state such as the table
            ' just filled. Moving it above the Set call would let the ReDim there discard whatever
            ' it changed.
            Call ConvertInchesToMillimeters()
        End If

        ' WriteTable is given only the file number, so the rows it prints come from the shared
        ' table in its current state.
        Call WriteTable(nFileID)
        FileClose(nFileID)

    End Sub

    ''' <summary>
    ''' The steps match WriteStandardDimensions. Because SetWasherFaceDimensions delegates to
    ''' SetStandardDimensions, the output differs from the standard file only in its title.
    ''' </summary>
    Sub WriteWasherFaceDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Purpose:  Build the string and write to the output file
        Dim szDesc As String = String.Empty
        Dim szSize As String
        Dim szExt As String = String.Empty
        Dim nFileID As Short

        GetUnitStrings(stdType, szDesc, szExt)

        If nSize = 2 Then
            szSize = "Standard"
        ElseIf nSize = 1 Then
            szSize = "Jam"
        Else
            szSize = "Heavy"
        End If

        nFileID = OpenFileForWrite(szPath)
        ' The style text " Washer Face Nuts" goes between the size word and szExt. It is the only
        ' part of the file that marks this style.
        PrintLine(nFileID, szDesc & szSize & " Washer Face Nuts" & szExt)
        PrintLine(nFileID, TAB(1), "//Nominal,", TAB(20), "W Across Flats,", TAB(40), "Height")

        Call SetWasherFaceDimensions(nSize, stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Call ConvertInchesToMillimeters()
        End If

        Call WriteTable(nFileID)
        FileClose(nFileID)

    End Sub

    ''' <summary>
    ''' The steps are the same as for standard nuts, and the rows come from SetStandardDimensions
    ''' through SetInsertLockingDimensions. Only the title differs.
    ''' </summary>
    Sub WriteInsertLockingDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Purpose:  Build the string and write to the output file
        Dim szDesc As String = String.Empty
        Dim szSize As String
        Dim szExt As String = String.Empty
        Dim nFileID As Short

        GetUnitStrings(stdType, szDesc, szExt)

        If nSize = 2 Then
            szSize = "Standard"
        ElseIf nSize = 1 Then
            szSize = "Jam"
        Else
            szSize = "Heavy"
        End If

        nFileID = OpenFileForWrite(szPath)
        PrintLine(nFileID, szDesc & szSize & " Insert Locking Nuts" & szExt)
        PrintLine(nFileID, TAB(1), "//Nominal,", TAB(20), "W Across Flats,", TAB(40), "Height")

        ' Filling after the header and before the conversion keeps the metric step working on this
        ' style's freshly built table.
        Call SetInsertLockingDimensions(nSize, stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Call ConvertInchesToMillimeters()
        End If

        Call WriteTable(nFileID)
        FileClose(nFileID)

    End Sub

    ''' <summary>
    ''' The self locking file carries the standard, jam or heavy table under its own title. The
    ''' headings stay at three columns because the table has three rows.
    ''' </summary>
    Sub WriteSelfLockingDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Purpose:  Build the string and write to the output file
        Dim szDesc As String = String.Empty
        Dim szSize As String
        Dim szExt As String = String.Empty
        Dim nFileID As Short

        GetUnitStrings(stdType, szDesc, szExt)

        If nSize = 2 Then
            szSize = "Standard"
        ElseIf nSize = 1 Then
            szSize = "Jam"
        Else
            szSize = "Heavy"
        End If

        nFileID = OpenFileForWrite(szPath)
        PrintLine(nFileID, szDesc & szSize & " Self Locking Nuts" & szExt)
        PrintLine(nFileID, TAB(1), "//Nominal,", TAB(20), "W Across Flats,", TAB(40), "Height")

        Call SetSelfLockingDimensions(nSize, stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Call ConvertInchesToMillimeters()
        End If

        Call WriteTable(nFileID)
        FileClose(nFileID)

    End Sub

    ''' <summary>
    ''' SetSquareDimensions ignores the system, so the metric file is the English square table after
    ''' conversion. nSize 1 and 2 write identical data under the titles Jam and Standard.
    ''' </summary>
    Sub WriteSquareDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Purpose:  Build the string and write to the output file
        Dim szDesc As String = String.Empty
        Dim szSize As String
        Dim szExt As String = String.Empty
        Dim nFileID As Short

        GetUnitStrings(stdType, szDesc, szExt)

        If nSize = 2 Then
            szSize = "Standard"
        ElseIf nSize = 1 Then
            szSize = "Jam"
        Else
            szSize = "Heavy"
        End If

        nFileID = OpenFileForWrite(szPath)
        ' The square title uses the same size words as the hex files, although jam and standard
        ' square data are the same.
        PrintLine(nFileID, szDesc & szSize & " Square Nuts" & szExt)
        PrintLine(nFileID, TAB(1), "//Nominal,", TAB(20), "W Across Flats,", TAB(40), "Height")

        Call SetSquareDimensions(nSize, stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Call ConvertInchesToMillimeters()
        End If

        Call WriteTable(nFileID)
        FileClose(nFileID)

    End Sub

    ''' <summary>
    ''' In the English system nSize 1 and 2 share data. For any non-English system
    ''' SetSlottedCastleDimensions ignores nSize, so the Jam, Standard and Heavy files contain the
    ''' same 11 columns and differ only in title.
    ''' </summary>
    Sub WriteSlottedCastleDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Purpose:  Build the string and write to the output file
        Dim szDesc As String = String.Empty
        Dim szSize As String
        Dim szExt As String = String.Empty
        Dim nFileID As Short

        GetUnitStrings(stdType, szDesc, szExt)

        If nSize = 2 Then
            szSize = "Standard"
        ElseIf nSize = 1 Then
            szSize = "Jam"
        Else
            szSize = "Heavy"
        End If

        nFileID = OpenFileForWrite(szPath)
        PrintLine(nFileID, szDesc & szSize & " Slotted Castle Nuts" & szExt)
        ' There are five headings at TAB positions 1, 20, 40, 60 and 80, one for each filled row.
        ' Adding a row to the slotted table needs a matching heading here.
        PrintLine(nFileID, TAB(1), "//Nominal,", TAB(20), "W Across Flats,", TAB(40), "Height,", TAB(60), "Unslotted Height,", TAB(80), "Slot Width")

        Call SetSlottedCastleDimensions(nSize, stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Call ConvertInchesToMillimeters()
        End If

        Call WriteTable(nFileID)
        FileClose(nFileID)

    End Sub

    ''' <summary>
    ''' SetDomeDimensions ignores both inputs, so nSize changes only the size word in the title and
    ''' stdType changes only the unit strings and whether conversion runs.
    ''' </summary>
    Sub WriteDomeDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Purpose:  Build the string and write to the output file
        Dim szDesc As String = String.Empty
        Dim szSize As String
        Dim szExt As String = String.Empty
        Dim nFileID As Short

        GetUnitStrings(stdType, szDesc, szExt)

        If nSize = 2 Then
            szSize = "Standard"
        ElseIf nSize = 1 Then
            szSize = "Jam"
        Else
            szSize = "Heavy"
        End If

        nFileID = OpenFileForWrite(szPath)
        PrintLine(nFileID, szDesc & szSize & " Dome Nuts" & szExt)
        ' There are six headings for the six table rows, spaced 20 print columns apart up to
        ' TAB(100).
        PrintLine(nFileID, TAB(1), "//Nominal,", TAB(20), "W Across Flats,", TAB(40), "Body Dia,", TAB(60), "Total Height,", TAB(80), "Hex Height,", TAB(100), "Drill Depth")

        Call SetDomeDimensions(nSize, stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Call ConvertInchesToMillimeters()
        End If

        Call WriteTable(nFileID)
        FileClose(nFileID)

    End Sub

    ''' <summary>
    ''' The wing table is the same for every size and system. nSize selects only the title word, and
    ''' the metric conversion still acts on the fixed table.
    ''' </summary>
    Sub WriteWingDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Purpose:  Build the string and write to the output file
        Dim szDesc As String = String.Empty
        Dim szSize As String
        Dim szExt As String = String.Empty
        Dim nFileID As Short

        GetUnitStrings(stdType, szDesc, szExt)

        If nSize = 2 Then
            szSize = "Standard"
        ElseIf nSize = 1 Then
            szSize = "Jam"
        Else
            szSize = "Heavy"
        End If

        nFileID = OpenFileForWrite(szPath)
        PrintLine(nFileID, szDesc & szSize & " Wing Nuts" & szExt)
        ' There are seven headings, one per row. The row indexed by N_TBL_WING_BETWEENWINGS
        ' appears under "Wing Distance", and the last heading sits at TAB(120).
        PrintLine(nFileID, TAB(1), "//Nominal,", TAB(20), "Wing Spread,", TAB(40), "Wing Height,", TAB(60), "Wing Thickness,", TAB(80), "Wing Distance,", TAB(100), "Boss Diam,", TAB(120), "Boss Height")

        Call SetWingDimensions(nSize, stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Call ConvertInchesToMillimeters()
        End If

        Call WriteTable(nFileID)
        FileClose(nFileID)

    End Sub

#End Region 'Write Standard Nuts Dimensions Sub-Routines

End Module

#End Region 'ICAO Nuts Dimensional Tables
