' Fills one shared two-dimensional table, dblDimensionsTable, with washer dimensions for a chosen
' washer type, then writes that table to a text file. Row 1 holds the nominal size, and the rows
' that the W_TBL_ constants index hold inside diameter (2), outside diameter (3), thickness (4)
' and, for double coil washers only, total height (5), with one column per size. Every Set routine
' leaves the table in inches: the plain-style tables either hold inch figures directly or divide
' millimetre figures by 25.4, and the coil tables end with ConvertMillimetersToInches. Each Write
' routine opens the file, prints a title and a column header, calls its Set routine, converts back
' to millimetres only for ANSI_Metric, and hands the handle to WriteTable before closing the file.
' Because all routines share the one table and each fill starts with a ReDim, a Set call discards
' whatever an earlier call left, so the fill, the conversion and the write must run in that order.
Option Explicit On
Option Strict On

Imports CX_ICAOCommon

Imports IronCADCOMLib
''' <summary>
''' Holds no state of its own: the Set routines only write into dblDimensionsTable, and the Write
''' routines only read it back through WriteTable, so whichever Set routine ran last decides what
''' the next WriteTable call prints.
''' </summary>
Module Washers
    '------------------------------------------------------------------------------------
    ' Public Constants
    '------------------------------------------------------------------------------------
    Public Const W_TBL_PLAIN_INSIDE As Short = 2
    ''' <summary>
    ''' The constants name the first index of dblDimensionsTable, that is, a row, for each washer
    ''' type. Every type uses the same numbers, 2, 3 and 4, so code written against one type's
    ''' constants reads the right rows of any other type's table. Row 1, the nominal size, has no
    ''' constant.
    ''' </summary>
    Public Const W_TBL_PLAIN_OUTSIDE As Short = 3
    Public Const W_TBL_PLAIN_THICKNESS As Short = 4
    Public Const W_TBL_CHAMFERED_INSIDE As Short = 2
    Public Const W_TBL_CHAMFERED_OUTSIDE As Short = 3
    Public Const W_TBL_CHAMFERED_THICKNESS As Short = 4
    Public Const W_TBL_SINGLECOIL_INSIDE As Short = 2
    Public Const W_TBL_SINGLECOIL_OUTSIDE As Short = 3
    Public Const W_TBL_SINGLECOIL_THICKNESS As Short = 4
    Public Const W_TBL_DOUBLECOIL_INSIDE As Short = 2
    Public Const W_TBL_DOUBLECOIL_OUTSIDE As Short = 3
    Public Const W_TBL_DOUBLECOIL_THICKNESS As Short = 4
    ''' <summary>
    ''' Row 5 exists only after SetDoubleCoilDimensions, which is the only routine that redimensions
    ''' the table with a first bound of 5. Reading this index after any other Set routine would go
    ''' past the array's first bound.
    ''' </summary>
    Public Const W_TBL_DOUBLECOIL_TOTALHEIGHT As Short = 5
    Public Const W_TBL_ROUNDTAPER_INSIDE As Short = 2
    Public Const W_TBL_ROUNDTAPER_OUTSIDE As Short = 3
    Public Const W_TBL_ROUNDTAPER_THICKNESS As Short = 4
    Public Const W_TBL_EXTERNALTEETH_INSIDE As Short = 2
    Public Const W_TBL_EXTERNALTEETH_OUTSIDE As Short = 3
    Public Const W_TBL_EXTERNALTEETH_THICKNESS As Short = 4
    Public Const W_TBL_INTERNALTEETH_INSIDE As Short = 2
    Public Const W_TBL_INTERNALTEETH_OUTSIDE As Short = 3
    Public Const W_TBL_INTERNALTEETH_THICKNESS As Short = 4
    Public Const W_TBL_CRINKLE_INSIDE As Short = 2
    Public Const W_TBL_CRINKLE_OUTSIDE As Short = 3
    Public Const W_TBL_CRINKLE_THICKNESS As Short = 4
    Public Const W_TBL_SQUARE_INSIDE As Short = 2
    Public Const W_TBL_SQUARE_OUTSIDE As Short = 3
    Public Const W_TBL_SQUARE_THICKNESS As Short = 4

    '------------------------------------------------------------------------------------
    ' Plain Washers
    '------------------------------------------------------------------------------------
    Public Sub SetPlainDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Set Dimensions for plain washers
        'ANSI A18.22.1-1997 (R2008)
        If stdType = FastenerStandards.StandardSystem.ANSI_English Then

            ' VB arrays are zero-based, so this gives rows 0 to 4 and columns 0 to 28. Row 0 and
            ' column 0 are never filled, and sizes run from column 1. ReDim without Preserve
            ' discards the previous table and zeroes every cell, so rows 2 to 4 stay zero if
            ' intSize matches none of the cases below.
            ReDim dblDimensionsTable(4, 28)

            'ANSI A18.22.1-1997 (R2008)
            'Nominal size
            dblDimensionsTable(1, 1) = 0.06
            ' Nominal sizes are in inches and rise strictly left to right. Column 11 is 0.25, a
            ' value the series examples below reuse. Each column index pairs this row with the
            ' same column in rows 2 to 4.
            dblDimensionsTable(1, 2) = 0.073
            dblDimensionsTable(1, 3) = 0.086
            dblDimensionsTable(1, 4) = 0.099
            dblDimensionsTable(1, 5) = 0.112
            dblDimensionsTable(1, 6) = 0.125
            dblDimensionsTable(1, 7) = 0.138
            dblDimensionsTable(1, 8) = 0.164
            dblDimensionsTable(1, 9) = 0.19
            dblDimensionsTable(1, 10) = 0.216
            dblDimensionsTable(1, 11) = 0.25
            dblDimensionsTable(1, 12) = 0.3125
            dblDimensionsTable(1, 13) = 0.375
            dblDimensionsTable(1, 14) = 0.4375
            dblDimensionsTable(1, 15) = 0.5
            dblDimensionsTable(1, 16) = 0.5625
            dblDimensionsTable(1, 17) = 0.625
            dblDimensionsTable(1, 18) = 0.75
            dblDimensionsTable(1, 19) = 0.875
            dblDimensionsTable(1, 20) = 1.0
            dblDimensionsTable(1, 21) = 1.125
            dblDimensionsTable(1, 22) = 1.25
            dblDimensionsTable(1, 23) = 1.375
            dblDimensionsTable(1, 24) = 1.5
            dblDimensionsTable(1, 25) = 1.625
            dblDimensionsTable(1, 26) = 1.75
            dblDimensionsTable(1, 27) = 1.875
            dblDimensionsTable(1, 28) = 2.0

            ' The three cases load identical inside diameters and differ only in outside diameter
            ' and thickness. A value outside 1 to 3 matches no case, and that leaves only the
            ' nominal row filled.
            Select Case intSize
                ' Narrow series: this gives the smallest outside diameter and the thinnest stock
                ' for each nominal size of the three series.
                Case 1
                    'ANSI A18.22.1-1997 (R2008)
                    'Narrow Series - Table 7
                    're-titled as Table 1 by ICAO drawing

                    'Inside Diameter
                    dblDimensionsTable(2, 1) = 0.068
                    ' The inside diameter for each size is slightly larger than its nominal size.
                    ' For example, the 0.25 size in column 11 gets 0.281.
                    dblDimensionsTable(2, 2) = 0.084
                    dblDimensionsTable(2, 3) = 0.094
                    dblDimensionsTable(2, 4) = 0.109
                    dblDimensionsTable(2, 5) = 0.125
                    dblDimensionsTable(2, 6) = 0.141
                    dblDimensionsTable(2, 7) = 0.156
                    dblDimensionsTable(2, 8) = 0.188
                    dblDimensionsTable(2, 9) = 0.203
                    dblDimensionsTable(2, 10) = 0.234
                    dblDimensionsTable(2, 11) = 0.281
                    dblDimensionsTable(2, 12) = 0.344
                    dblDimensionsTable(2, 13) = 0.406
                    dblDimensionsTable(2, 14) = 0.469
                    dblDimensionsTable(2, 15) = 0.531
                    dblDimensionsTable(2, 16) = 0.594
                    dblDimensionsTable(2, 17) = 0.656
                    dblDimensionsTable(2, 18) = 0.812
                    dblDimensionsTable(2, 19) = 0.938
                    dblDimensionsTable(2, 20) = 1.062
                    dblDimensionsTable(2, 21) = 1.188
                    dblDimensionsTable(2, 22) = 1.312
                    dblDimensionsTable(2, 23) = 1.438
                    dblDimensionsTable(2, 24) = 1.562
                    dblDimensionsTable(2, 25) = 1.75
                    dblDimensionsTable(2, 26) = 1.875
                    dblDimensionsTable(2, 27) = 2.0
                    dblDimensionsTable(2, 28) = 2.125

                    'Outside Diameter
                    dblDimensionsTable(3, 1) = 0.125
                    ' Worked example for column 11, a 0.25 nominal: inside 0.281, outside 0.5 and
                    ' thickness 0.063. The outside diameter rises monotonically from 0.125 to 3.75
                    ' across the 28 columns.
                    dblDimensionsTable(3, 2) = 0.156
                    dblDimensionsTable(3, 3) = 0.188
                    dblDimensionsTable(3, 4) = 0.219
                    dblDimensionsTable(3, 5) = 0.25
                    dblDimensionsTable(3, 6) = 0.281
                    dblDimensionsTable(3, 7) = 0.312
                    dblDimensionsTable(3, 8) = 0.375
                    dblDimensionsTable(3, 9) = 0.406
                    dblDimensionsTable(3, 10) = 0.438
                    dblDimensionsTable(3, 11) = 0.5
                    dblDimensionsTable(3, 12) = 0.625
                    dblDimensionsTable(3, 13) = 0.734
                    dblDimensionsTable(3, 14) = 0.875
                    dblDimensionsTable(3, 15) = 1.0
                    dblDimensionsTable(3, 16) = 1.125
                    dblDimensionsTable(3, 17) = 1.25
                    dblDimensionsTable(3, 18) = 1.375
                    dblDimensionsTable(3, 19) = 1.469
                    dblDimensionsTable(3, 20) = 1.75
                    dblDimensionsTable(3, 21) = 2.0
                    dblDimensionsTable(3, 22) = 2.25
                    dblDimensionsTable(3, 23) = 2.5
                    dblDimensionsTable(3, 24) = 2.75
                    dblDimensionsTable(3, 25) = 3.0
                    dblDimensionsTable(3, 26) = 3.25
                    dblDimensionsTable(3, 27) = 3.5
                    dblDimensionsTable(3, 28) = 3.75

                    'Washer Thickness
                    dblDimensionsTable(4, 1) = 0.025
                    ' Thickness moves in steps and repeats across neighbouring sizes. It runs
                    ' 0.025, 0.032, 0.04, 0.063, 0.1, 0.16 and then 0.25 for the two largest
                    ' sizes.
                    dblDimensionsTable(4, 2) = 0.025
                    dblDimensionsTable(4, 3) = 0.025
                    dblDimensionsTable(4, 4) = 0.025
                    dblDimensionsTable(4, 5) = 0.032
                    dblDimensionsTable(4, 6) = 0.032
                    dblDimensionsTable(4, 7) = 0.032
                    dblDimensionsTable(4, 8) = 0.04
                    dblDimensionsTable(4, 9) = 0.04
                    dblDimensionsTable(4, 10) = 0.04
                    dblDimensionsTable(4, 11) = 0.063
                    dblDimensionsTable(4, 12) = 0.063
                    dblDimensionsTable(4, 13) = 0.063
                    dblDimensionsTable(4, 14) = 0.063
                    dblDimensionsTable(4, 15) = 0.063
                    dblDimensionsTable(4, 16) = 0.063
                    dblDimensionsTable(4, 17) = 0.1
                    dblDimensionsTable(4, 18) = 0.1
                    dblDimensionsTable(4, 19) = 0.1
                    dblDimensionsTable(4, 20) = 0.1
                    dblDimensionsTable(4, 21) = 0.1
                    dblDimensionsTable(4, 22) = 0.16
                    dblDimensionsTable(4, 23) = 0.16
                    dblDimensionsTable(4, 24) = 0.16
                    dblDimensionsTable(4, 25) = 0.16
                    dblDimensionsTable(4, 26) = 0.16
                    dblDimensionsTable(4, 27) = 0.25
                    dblDimensionsTable(4, 28) = 0.25

                ' Regular series: the same 28 nominal sizes and inside diameters as the narrow
                ' case, with larger outside diameters and thicker stock.
                Case 2
                    'ANSI A18.22.1-1997 (R2008)
                    'Regular Series - Table 8
                    're-titled as Table 2 by ICAO drawing

                    'Inside Diameter
                    dblDimensionsTable(2, 1) = 0.068
                    ' These inside diameters repeat the narrow-series row value for value, so a
                    ' change to one size's hole must be made in all three cases to keep the series
                    ' consistent.
                    dblDimensionsTable(2, 2) = 0.084
                    dblDimensionsTable(2, 3) = 0.094
                    dblDimensionsTable(2, 4) = 0.109
                    dblDimensionsTable(2, 5) = 0.125
                    dblDimensionsTable(2, 6) = 0.141
                    dblDimensionsTable(2, 7) = 0.156
                    dblDimensionsTable(2, 8) = 0.188
                    dblDimensionsTable(2, 9) = 0.203
                    dblDimensionsTable(2, 10) = 0.234
                    dblDimensionsTable(2, 11) = 0.281
                    dblDimensionsTable(2, 12) = 0.344
                    dblDimensionsTable(2, 13) = 0.406
                    dblDimensionsTable(2, 14) = 0.469
                    dblDimensionsTable(2, 15) = 0.531
                    dblDimensionsTable(2, 16) = 0.594
                    dblDimensionsTable(2, 17) = 0.656
                    dblDimensionsTable(2, 18) = 0.812
                    dblDimensionsTable(2, 19) = 0.938
                    dblDimensionsTable(2, 20) = 1.062
                    dblDimensionsTable(2, 21) = 1.188
                    dblDimensionsTable(2, 22) = 1.312
                    dblDimensionsTable(2, 23) = 1.438
                    dblDimensionsTable(2, 24) = 1.562
                    dblDimensionsTable(2, 25) = 1.75
                    dblDimensionsTable(2, 26) = 1.875
                    dblDimensionsTable(2, 27) = 2.0
                    dblDimensionsTable(2, 28) = 2.125

                    'Outer Diameter
                    dblDimensionsTable(3, 1) = 0.188
                    ' For column 11, a 0.25 nominal, the regular series gives outside 0.734
                    ' against 0.5 for narrow, while the thickness stays 0.063. Column 28 reaches
                    ' 4.5.
                    dblDimensionsTable(3, 2) = 0.219
                    dblDimensionsTable(3, 3) = 0.25
                    dblDimensionsTable(3, 4) = 0.312
                    dblDimensionsTable(3, 5) = 0.375
                    dblDimensionsTable(3, 6) = 0.406
                    dblDimensionsTable(3, 7) = 0.438
                    dblDimensionsTable(3, 8) = 0.5
                    dblDimensionsTable(3, 9) = 0.562
                    dblDimensionsTable(3, 10) = 0.625
                    dblDimensionsTable(3, 11) = 0.734
                    dblDimensionsTable(3, 12) = 0.875
                    dblDimensionsTable(3, 13) = 1.0
                    dblDimensionsTable(3, 14) = 1.125
                    dblDimensionsTable(3, 15) = 1.25
                    dblDimensionsTable(3, 16) = 1.469
                    dblDimensionsTable(3, 17) = 1.75
                    dblDimensionsTable(3, 18) = 2.0
                    dblDimensionsTable(3, 19) = 2.25
                    dblDimensionsTable(3, 20) = 2.5
                    dblDimensionsTable(3, 21) = 2.75
                    dblDimensionsTable(3, 22) = 3.0
                    dblDimensionsTable(3, 23) = 3.25
                    dblDimensionsTable(3, 24) = 3.5
                    dblDimensionsTable(3, 25) = 3.75
                    dblDimensionsTable(3, 26) = 4.0
                    dblDimensionsTable(3, 27) = 4.25
                    dblDimensionsTable(3, 28) = 4.5

                    'Washer Thickness
                    dblDimensionsTable(4, 1) = 0.025
                    ' Thickness reaches 0.25 at column 24, three columns earlier than in the
                    ' narrow series.
                    dblDimensionsTable(4, 2) = 0.025
                    dblDimensionsTable(4, 3) = 0.032
                    dblDimensionsTable(4, 4) = 0.032
                    dblDimensionsTable(4, 5) = 0.04
                    dblDimensionsTable(4, 6) = 0.04
                    dblDimensionsTable(4, 7) = 0.04
                    dblDimensionsTable(4, 8) = 0.04
                    dblDimensionsTable(4, 9) = 0.04
                    dblDimensionsTable(4, 10) = 0.063
                    dblDimensionsTable(4, 11) = 0.063
                    dblDimensionsTable(4, 12) = 0.063
                    dblDimensionsTable(4, 13) = 0.063
                    dblDimensionsTable(4, 14) = 0.063
                    dblDimensionsTable(4, 15) = 0.1
                    dblDimensionsTable(4, 16) = 0.1
                    dblDimensionsTable(4, 17) = 0.1
                    dblDimensionsTable(4, 18) = 0.1
                    dblDimensionsTable(4, 19) = 0.16
                    dblDimensionsTable(4, 20) = 0.16
                    dblDimensionsTable(4, 21) = 0.16
                    dblDimensionsTable(4, 22) = 0.16
                    dblDimensionsTable(4, 23) = 0.16
                    dblDimensionsTable(4, 24) = 0.25
                    dblDimensionsTable(4, 25) = 0.25
                    dblDimensionsTable(4, 26) = 0.25
                    dblDimensionsTable(4, 27) = 0.25
                    dblDimensionsTable(4, 28) = 0.25


                ' Wide series: this gives the largest outside diameter of the three for every
                ' nominal size.
                Case 3
                    'ANSI A18.22.1-1997 (R2008)
                    'Wide Series - Table 9
                    're-titled as Table 3 by ICAO drawing

                    'Inside Dimeter
                    dblDimensionsTable(2, 1) = 0.068
                    ' These inside diameters are again the same figures as the narrow and regular
                    ' cases.
                    dblDimensionsTable(2, 2) = 0.084
                    dblDimensionsTable(2, 3) = 0.094
                    dblDimensionsTable(2, 4) = 0.109
                    dblDimensionsTable(2, 5) = 0.125
                    dblDimensionsTable(2, 6) = 0.141
                    dblDimensionsTable(2, 7) = 0.156
                    dblDimensionsTable(2, 8) = 0.188
                    dblDimensionsTable(2, 9) = 0.203
                    dblDimensionsTable(2, 10) = 0.234
                    dblDimensionsTable(2, 11) = 0.281
                    dblDimensionsTable(2, 12) = 0.344
                    dblDimensionsTable(2, 13) = 0.406
                    dblDimensionsTable(2, 14) = 0.469
                    dblDimensionsTable(2, 15) = 0.531
                    dblDimensionsTable(2, 16) = 0.594
                    dblDimensionsTable(2, 17) = 0.656
                    dblDimensionsTable(2, 18) = 0.812
                    dblDimensionsTable(2, 19) = 0.938
                    dblDimensionsTable(2, 20) = 1.062
                    dblDimensionsTable(2, 21) = 1.188
                    dblDimensionsTable(2, 22) = 1.312
                    dblDimensionsTable(2, 23) = 1.438
                    dblDimensionsTable(2, 24) = 1.562
                    dblDimensionsTable(2, 25) = 1.75
                    dblDimensionsTable(2, 26) = 1.875
                    dblDimensionsTable(2, 27) = 2.0
                    dblDimensionsTable(2, 28) = 2.125

                    'Outer Dimension
                    dblDimensionsTable(3, 1) = 0.25
                    ' For column 11, a 0.25 nominal, the wide series gives outside 1.0 and
                    ' thickness 0.1. The last column reaches 5.0.
                    dblDimensionsTable(3, 2) = 0.281
                    dblDimensionsTable(3, 3) = 0.344
                    dblDimensionsTable(3, 4) = 0.406
                    dblDimensionsTable(3, 5) = 0.438
                    dblDimensionsTable(3, 6) = 0.5
                    dblDimensionsTable(3, 7) = 0.562
                    dblDimensionsTable(3, 8) = 0.625
                    dblDimensionsTable(3, 9) = 0.734
                    dblDimensionsTable(3, 10) = 0.875
                    dblDimensionsTable(3, 11) = 1.0
                    dblDimensionsTable(3, 12) = 1.125
                    dblDimensionsTable(3, 13) = 1.25
                    dblDimensionsTable(3, 14) = 1.469
                    dblDimensionsTable(3, 15) = 1.75
                    dblDimensionsTable(3, 16) = 2.0
                    dblDimensionsTable(3, 17) = 2.25
                    dblDimensionsTable(3, 18) = 2.5
                    dblDimensionsTable(3, 19) = 2.75
                    dblDimensionsTable(3, 20) = 3.0
                    dblDimensionsTable(3, 21) = 3.25
                    dblDimensionsTable(3, 22) = 3.5
                    dblDimensionsTable(3, 23) = 3.75
                    dblDimensionsTable(3, 24) = 4.0
                    dblDimensionsTable(3, 25) = 4.25
                    dblDimensionsTable(3, 26) = 4.5
                    dblDimensionsTable(3, 27) = 4.75
                    dblDimensionsTable(3, 28) = 5.0

                    'Washer Thickness
                    dblDimensionsTable(4, 1) = 0.025
                    ' Thickness reaches 0.25 from column 20 onward, so the nine largest wide sizes
                    ' all share it.
                    dblDimensionsTable(4, 2) = 0.032
                    dblDimensionsTable(4, 3) = 0.032
                    dblDimensionsTable(4, 4) = 0.04
                    dblDimensionsTable(4, 5) = 0.04
                    dblDimensionsTable(4, 6) = 0.04
                    dblDimensionsTable(4, 7) = 0.04
                    dblDimensionsTable(4, 8) = 0.063
                    dblDimensionsTable(4, 9) = 0.063
                    dblDimensionsTable(4, 10) = 0.063
                    dblDimensionsTable(4, 11) = 0.1
                    dblDimensionsTable(4, 12) = 0.1
                    dblDimensionsTable(4, 13) = 0.1
                    dblDimensionsTable(4, 14) = 0.1
                    dblDimensionsTable(4, 15) = 0.16
                    dblDimensionsTable(4, 16) = 0.16
                    dblDimensionsTable(4, 17) = 0.16
                    dblDimensionsTable(4, 18) = 0.16
                    dblDimensionsTable(4, 19) = 0.16
                    dblDimensionsTable(4, 20) = 0.25
                    dblDimensionsTable(4, 21) = 0.25
                    dblDimensionsTable(4, 22) = 0.25
                    dblDimensionsTable(4, 23) = 0.25
                    dblDimensionsTable(4, 24) = 0.25
                    dblDimensionsTable(4, 25) = 0.25
                    dblDimensionsTable(4, 26) = 0.25
                    dblDimensionsTable(4, 27) = 0.25
                    dblDimensionsTable(4, 28) = 0.25


            End Select

        Else

            ' Taken for every standard other than ANSI_English, including ANSI_Metric. This branch
            ' has 17 columns instead of 28, so a caller that walks the table must use its current
            ' upper bound rather than a fixed count. The figures are typed in millimetres and each
            ' is divided by 25.4, so the table ends in inches just like the English branch. That
            ' lets the Write routines apply one inch-to-millimetre conversion for ANSI_Metric.
            ReDim dblDimensionsTable(4, 17)

            'Nominal Size
            dblDimensionsTable(1, 1) = 1.6 / 25.4
            ' Worked value: the first column holds 1.6 / 25.4 ≈ 0.0630 in. The conversion happens
            ' once per cell at fill time, and the millimetre source figure is not kept anywhere.
            dblDimensionsTable(1, 2) = 2 / 25.4
            dblDimensionsTable(1, 3) = 2.5 / 25.4
            dblDimensionsTable(1, 4) = 3 / 25.4
            dblDimensionsTable(1, 5) = 3.5 / 25.4
            dblDimensionsTable(1, 6) = 4 / 25.4
            dblDimensionsTable(1, 7) = 5 / 25.4
            dblDimensionsTable(1, 8) = 6 / 25.4
            dblDimensionsTable(1, 9) = 8 / 25.4
            dblDimensionsTable(1, 10) = 10 / 25.4
            dblDimensionsTable(1, 11) = 12 / 25.4
            dblDimensionsTable(1, 12) = 14 / 25.4
            dblDimensionsTable(1, 13) = 16 / 25.4
            dblDimensionsTable(1, 14) = 20 / 25.4
            dblDimensionsTable(1, 15) = 24 / 25.4
            dblDimensionsTable(1, 16) = 30 / 25.4
            dblDimensionsTable(1, 17) = 36 / 25.4

            'Inside Diameter
            dblDimensionsTable(2, 1) = 2.02 / 25.4
            ' The inside diameter is common to all three metric series, so it is set once before
            ' the Select instead of inside each case. A size outside 1 to 3 therefore still leaves
            ' rows 1 and 2 filled, with rows 3 and 4 at zero.
            dblDimensionsTable(2, 2) = 2.57 / 25.4
            dblDimensionsTable(2, 3) = 3.07 / 25.4
            dblDimensionsTable(2, 4) = 3.59 / 25.4
            dblDimensionsTable(2, 5) = 4.09 / 25.4
            dblDimensionsTable(2, 6) = 4.79 / 25.4
            dblDimensionsTable(2, 7) = 5.64 / 25.4
            dblDimensionsTable(2, 8) = 6.76 / 25.4
            dblDimensionsTable(2, 9) = 9.01 / 25.4
            dblDimensionsTable(2, 10) = 10.985 / 25.4
            dblDimensionsTable(2, 11) = 13.435 / 25.4
            dblDimensionsTable(2, 12) = 15.385 / 25.4
            dblDimensionsTable(2, 13) = 17.385 / 25.4
            dblDimensionsTable(2, 14) = 22.06 / 25.4
            dblDimensionsTable(2, 15) = 25.86 / 25.4
            dblDimensionsTable(2, 16) = 32.71 / 25.4
            dblDimensionsTable(2, 17) = 38.61 / 25.4

            ' Each case fills only the outside diameter and the thickness, overwriting the zeroes
            ' that ReDim left.
            Select Case intSize
                Case 1 'Narrow series
                    'Size in Millimeters

                    'Outside Diameter
                    dblDimensionsTable(3, 1) = 3.85 / 25.4
                    dblDimensionsTable(3, 2) = 4.85 / 25.4
                    dblDimensionsTable(3, 3) = 5.85 / 25.4
                    dblDimensionsTable(3, 4) = 6.82 / 25.4
                    dblDimensionsTable(3, 5) = 8.82 / 25.4
                    dblDimensionsTable(3, 6) = 9.82 / 25.4
                    dblDimensionsTable(3, 7) = 10.785 / 25.4
                    dblDimensionsTable(3, 8) = 12.785 / 25.4
                    dblDimensionsTable(3, 9) = 18.585 / 25.4
                    dblDimensionsTable(3, 10) = 19.74 / 25.4
                    dblDimensionsTable(3, 11) = 25.14 / 25.4
                    dblDimensionsTable(3, 12) = 27.74 / 25.4
                    dblDimensionsTable(3, 13) = 31.69 / 25.4
                    dblDimensionsTable(3, 14) = 38.69 / 25.4
                    dblDimensionsTable(3, 15) = 43.69 / 25.4
                    dblDimensionsTable(3, 16) = 55.4 / 25.4
                    dblDimensionsTable(3, 17) = 65.4 / 25.4

                    'Thickness
                    dblDimensionsTable(4, 1) = 0.6 / 25.4
                    dblDimensionsTable(4, 2) = 0.75 / 25.4
                    dblDimensionsTable(4, 3) = 0.75 / 25.4
                    dblDimensionsTable(4, 4) = 0.75 / 25.4
                    dblDimensionsTable(4, 5) = 1 / 25.4
                    dblDimensionsTable(4, 6) = 1 / 25.4
                    dblDimensionsTable(4, 7) = 1.2 / 25.4
                    dblDimensionsTable(4, 8) = 1.475 / 25.4
                    dblDimensionsTable(4, 9) = 1.95 / 25.4
                    dblDimensionsTable(4, 10) = 1.95 / 25.4
                    dblDimensionsTable(4, 11) = 2.4 / 25.4
                    dblDimensionsTable(4, 12) = 2.4 / 25.4
                    dblDimensionsTable(4, 13) = 3 / 25.4
                    dblDimensionsTable(4, 14) = 3.5 / 25.4
                    dblDimensionsTable(4, 15) = 4.05 / 25.4
                    dblDimensionsTable(4, 16) = 4.55 / 25.4
                    dblDimensionsTable(4, 17) = 5.05 / 25.4

                ' Regular metric series: this gives larger outside diameters than the narrow case
                ' for the same column.
                Case 2
                    'Size in Millimeters

                    'Outside Diameter
                    dblDimensionsTable(3, 1) = 4.85 / 25.4
                    dblDimensionsTable(3, 2) = 5.85 / 25.4
                    dblDimensionsTable(3, 3) = 7.82 / 25.4
                    dblDimensionsTable(3, 4) = 9.82 / 25.4
                    dblDimensionsTable(3, 5) = 9.82 / 25.4
                    dblDimensionsTable(3, 6) = 11.785 / 25.4
                    dblDimensionsTable(3, 7) = 14.785 / 25.4
                    dblDimensionsTable(3, 8) = 18.585 / 25.4
                    dblDimensionsTable(3, 9) = 24.94 / 25.4
                    dblDimensionsTable(3, 10) = 27.74 / 25.4
                    dblDimensionsTable(3, 11) = 33.69 / 25.4
                    dblDimensionsTable(3, 12) = 38.69 / 25.4
                    dblDimensionsTable(3, 13) = 43.69 / 25.4
                    dblDimensionsTable(3, 14) = 49.69 / 25.4
                    dblDimensionsTable(3, 15) = 55.4 / 25.4
                    dblDimensionsTable(3, 16) = 71.4 / 25.4
                    dblDimensionsTable(3, 17) = 89.3 / 25.4

                    'Thickness
                    dblDimensionsTable(4, 1) = 0.6 / 25.4
                    dblDimensionsTable(4, 2) = 0.75 / 25.4
                    dblDimensionsTable(4, 3) = 0.75 / 25.4
                    dblDimensionsTable(4, 4) = 1 / 25.4
                    dblDimensionsTable(4, 5) = 1.2 / 25.4
                    dblDimensionsTable(4, 6) = 1.2 / 25.4
                    dblDimensionsTable(4, 7) = 1.475 / 25.4
                    dblDimensionsTable(4, 8) = 1.475 / 25.4
                    dblDimensionsTable(4, 9) = 1.95 / 25.4
                    dblDimensionsTable(4, 10) = 2.4 / 25.4
                    dblDimensionsTable(4, 11) = 3 / 25.4
                    dblDimensionsTable(4, 12) = 3 / 25.4
                    dblDimensionsTable(4, 13) = 3.5 / 25.4
                    dblDimensionsTable(4, 14) = 4.05 / 25.4
                    dblDimensionsTable(4, 15) = 4.55 / 25.4
                    dblDimensionsTable(4, 16) = 5.05 / 25.4
                    dblDimensionsTable(4, 17) = 5.7 / 25.4

                ' Wide metric series: this gives the largest outside diameter and, in most
                ' columns, the thickest stock of the three.
                Case 3
                    'Size in Millimeters

                    'Outside Diameter
                    dblDimensionsTable(3, 1) = 5.85 / 25.4
                    dblDimensionsTable(3, 2) = 7.82 / 25.4
                    dblDimensionsTable(3, 3) = 9.82 / 25.4
                    dblDimensionsTable(3, 4) = 11.785 / 25.4
                    dblDimensionsTable(3, 5) = 14.785 / 25.4
                    dblDimensionsTable(3, 6) = 15.785 / 25.4
                    dblDimensionsTable(3, 7) = 19.74 / 25.4
                    dblDimensionsTable(3, 8) = 25.14 / 25.4
                    dblDimensionsTable(3, 9) = 31.69 / 25.4
                    dblDimensionsTable(3, 10) = 38.69 / 25.4
                    dblDimensionsTable(3, 11) = 43.69 / 25.4
                    dblDimensionsTable(3, 12) = 49.69 / 25.4
                    dblDimensionsTable(3, 13) = 55.4 / 25.4
                    dblDimensionsTable(3, 14) = 65.4 / 25.4
                    dblDimensionsTable(3, 15) = 71.4 / 25.4
                    dblDimensionsTable(3, 16) = 89.3 / 25.4
                    dblDimensionsTable(3, 17) = 109.3 / 25.4

                    'Thickness
                    dblDimensionsTable(4, 1) = 0.75 / 25.4
                    dblDimensionsTable(4, 2) = 0.75 / 25.4
                    dblDimensionsTable(4, 3) = 1 / 25.4
                    dblDimensionsTable(4, 4) = 1.2 / 25.4
                    dblDimensionsTable(4, 5) = 1.475 / 25.4
                    dblDimensionsTable(4, 6) = 1.95 / 25.4
                    dblDimensionsTable(4, 7) = 1.95 / 25.4
                    dblDimensionsTable(4, 8) = 1.95 / 25.4
                    dblDimensionsTable(4, 9) = 2.4 / 25.4
                    dblDimensionsTable(4, 10) = 3 / 25.4
                    dblDimensionsTable(4, 11) = 3 / 25.4
                    dblDimensionsTable(4, 12) = 3.5 / 25.4
                    dblDimensionsTable(4, 13) = 4.05 / 25.4
                    dblDimensionsTable(4, 14) = 4.55 / 25.4
                    dblDimensionsTable(4, 15) = 5.05 / 25.4
                    dblDimensionsTable(4, 16) = 5.7 / 25.4
                    dblDimensionsTable(4, 17) = 7.75 / 25.4

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Produces exactly the plain-washer table by delegation, so chamfered output differs from
    ''' plain output only in the title that WriteChamferedDimensions prints. intSize and stdType
    ''' pass straight through and keep the same series and branch rules.
    ''' </summary>
    Public Sub SetChamferedDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Set the washer size for chamfered washer
        'diameters for narrow, regular(normal) wide - chamfered washer series compiled for ANSI_A18.22.1_1997 (R2008)
        SetPlainDimensions(intSize, stdType)
    End Sub


    ''' <summary>
    ''' Ignores intSize and stdType: every call builds the same 31-column table. Series selection
    ''' and the ANSI_English branch have no effect here. The figures are typed in millimetres and
    ''' stay in millimetres until the conversion call at the end.
    ''' </summary>
    Public Sub SetSingleCoilDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)

        'Set the dimentions for single coil washers compiled for ISO7089-2000
        ReDim dblDimensionsTable(4, 31)

        'Nominal Washer Size
        dblDimensionsTable(1, 1) = 1.6
        ' Nominal sizes in millimetres, from 1.6 in column 1 to 68 in column 31. Unlike the plain
        ' metric branch, these are not divided by 25.4 as they are entered.
        dblDimensionsTable(1, 2) = 2
        dblDimensionsTable(1, 3) = 2.2
        dblDimensionsTable(1, 4) = 2.5
        dblDimensionsTable(1, 5) = 3
        dblDimensionsTable(1, 6) = 3.5
        dblDimensionsTable(1, 7) = 4
        dblDimensionsTable(1, 8) = 5
        dblDimensionsTable(1, 9) = 6
        dblDimensionsTable(1, 10) = 8
        dblDimensionsTable(1, 11) = 10
        dblDimensionsTable(1, 12) = 12
        dblDimensionsTable(1, 13) = 14
        dblDimensionsTable(1, 14) = 16
        dblDimensionsTable(1, 15) = 18
        dblDimensionsTable(1, 16) = 20
        dblDimensionsTable(1, 17) = 22
        dblDimensionsTable(1, 18) = 24
        dblDimensionsTable(1, 19) = 27
        dblDimensionsTable(1, 20) = 30
        dblDimensionsTable(1, 21) = 33
        dblDimensionsTable(1, 22) = 36
        dblDimensionsTable(1, 23) = 39
        dblDimensionsTable(1, 24) = 42
        dblDimensionsTable(1, 25) = 45
        dblDimensionsTable(1, 26) = 48
        dblDimensionsTable(1, 27) = 52
        dblDimensionsTable(1, 28) = 56
        dblDimensionsTable(1, 29) = 60
        dblDimensionsTable(1, 30) = 64
        dblDimensionsTable(1, 31) = 68

        'Inside Diameter
        dblDimensionsTable(2, 1) = 1.7999999999999998
        ' Inside diameters sit a little above each nominal size. For example, column 10 pairs the
        ' 8 mm nominal with 8.375 mm.
        dblDimensionsTable(2, 2) = 2.2
        dblDimensionsTable(2, 3) = 2.4
        dblDimensionsTable(2, 4) = 2.7
        dblDimensionsTable(2, 5) = 3.2
        dblDimensionsTable(2, 6) = 3.7
        dblDimensionsTable(2, 7) = 4.225
        dblDimensionsTable(2, 8) = 5.225
        dblDimensionsTable(2, 9) = 6.25
        dblDimensionsTable(2, 10) = 8.375
        dblDimensionsTable(2, 11) = 10.399999999999999
        dblDimensionsTable(2, 12) = 12.399999999999999
        dblDimensionsTable(2, 13) = 14.45
        dblDimensionsTable(2, 14) = 16.6
        dblDimensionsTable(2, 15) = 18.65
        dblDimensionsTable(2, 16) = 20.700000000000003
        dblDimensionsTable(2, 17) = 22.85
        dblDimensionsTable(2, 18) = 24.85
        dblDimensionsTable(2, 19) = 28
        dblDimensionsTable(2, 20) = 31
        dblDimensionsTable(2, 21) = 34.05
        dblDimensionsTable(2, 22) = 37.05
        dblDimensionsTable(2, 23) = 40.2
        dblDimensionsTable(2, 24) = 43.2
        dblDimensionsTable(2, 25) = 46.2
        dblDimensionsTable(2, 26) = 49.4
        dblDimensionsTable(2, 27) = 53.45
        dblDimensionsTable(2, 28) = 57.45
        dblDimensionsTable(2, 29) = 61.599999999999994
        dblDimensionsTable(2, 30) = 65.6
        dblDimensionsTable(2, 31) = 69.75

        'Outside Diameter
        dblDimensionsTable(3, 1) = 3.5
        ' Outside diameters grow with size from 3.5 mm in column 1 to 99 mm in column 31.
        dblDimensionsTable(3, 2) = 4.3
        dblDimensionsTable(3, 3) = 4.7
        dblDimensionsTable(3, 4) = 5
        dblDimensionsTable(3, 5) = 6.1
        dblDimensionsTable(3, 6) = 6.6
        dblDimensionsTable(3, 7) = 7.55
        dblDimensionsTable(3, 8) = 9.15
        dblDimensionsTable(3, 9) = 11.7
        dblDimensionsTable(3, 10) = 14.85
        dblDimensionsTable(3, 11) = 18
        dblDimensionsTable(3, 12) = 21
        dblDimensionsTable(3, 13) = 24.1
        dblDimensionsTable(3, 14) = 27.3
        dblDimensionsTable(3, 15) = 29.4
        dblDimensionsTable(3, 16) = 33.5
        dblDimensionsTable(3, 17) = 35.7
        dblDimensionsTable(3, 18) = 39.8
        dblDimensionsTable(3, 19) = 43
        dblDimensionsTable(3, 20) = 48
        dblDimensionsTable(3, 21) = 55.1
        dblDimensionsTable(3, 22) = 58.1
        dblDimensionsTable(3, 23) = 61.3
        dblDimensionsTable(3, 24) = 68.3
        dblDimensionsTable(3, 25) = 71.3
        dblDimensionsTable(3, 26) = 74.5
        dblDimensionsTable(3, 27) = 82.6
        dblDimensionsTable(3, 28) = 86.6
        dblDimensionsTable(3, 29) = 90.8
        dblDimensionsTable(3, 30) = 93.8
        dblDimensionsTable(3, 31) = 99

        'Washer Thickness
        dblDimensionsTable(4, 1) = 0.4
        ' Thickness climbs in steps to 8 mm, which columns 27 to 31 share.
        dblDimensionsTable(4, 2) = 0.5
        dblDimensionsTable(4, 3) = 0.6
        dblDimensionsTable(4, 4) = 0.6
        dblDimensionsTable(4, 5) = 0.8
        dblDimensionsTable(4, 6) = 0.8
        dblDimensionsTable(4, 7) = 0.9
        dblDimensionsTable(4, 8) = 1.2
        dblDimensionsTable(4, 9) = 1.6
        dblDimensionsTable(4, 10) = 2
        dblDimensionsTable(4, 11) = 2.2
        dblDimensionsTable(4, 12) = 2.5
        dblDimensionsTable(4, 13) = 3
        dblDimensionsTable(4, 14) = 3.5
        dblDimensionsTable(4, 15) = 3.5
        dblDimensionsTable(4, 16) = 4
        dblDimensionsTable(4, 17) = 4
        dblDimensionsTable(4, 18) = 5
        dblDimensionsTable(4, 19) = 5
        dblDimensionsTable(4, 20) = 6
        dblDimensionsTable(4, 21) = 6
        dblDimensionsTable(4, 22) = 6
        dblDimensionsTable(4, 23) = 6
        dblDimensionsTable(4, 24) = 7
        dblDimensionsTable(4, 25) = 7
        dblDimensionsTable(4, 26) = 7
        dblDimensionsTable(4, 27) = 8
        dblDimensionsTable(4, 28) = 8
        dblDimensionsTable(4, 29) = 8
        dblDimensionsTable(4, 30) = 8
        dblDimensionsTable(4, 31) = 8

        ' Must stay after every row is filled, because it runs once over the whole table and
        ' leaves it in the same inch units that the plain tables use. The Write routines rely on
        ' those units when they convert back for ANSI_Metric. Any row set after this call would
        ' stay in millimetres.
        ConvertMillimetersToInches()

    End Sub

    ''' <summary>
    ''' Ignores intSize and stdType and always builds 26 columns. The first bound of 5 adds the
    ''' total-height row that no other washer type has. As in the single coil table, figures are in
    ''' millimetres until the final conversion.
    ''' </summary>
    Public Sub SetDoubleCoilDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Set the washer size for double coil washers compiled for ISO 7980-2000
        ReDim dblDimensionsTable(5, 26)

        'Big Hole of Washer series
        dblDimensionsTable(1, 1) = 2
        ' Nominal sizes in millimetres start at 2 rather than 1.6, so column numbers do not line
        ' up with the single coil table for the same size.
        dblDimensionsTable(1, 2) = 2.2
        dblDimensionsTable(1, 3) = 2.5
        dblDimensionsTable(1, 4) = 3
        dblDimensionsTable(1, 5) = 3.5
        dblDimensionsTable(1, 6) = 4
        dblDimensionsTable(1, 7) = 5
        dblDimensionsTable(1, 8) = 6
        dblDimensionsTable(1, 9) = 8
        dblDimensionsTable(1, 10) = 10
        dblDimensionsTable(1, 11) = 12
        dblDimensionsTable(1, 12) = 14
        dblDimensionsTable(1, 13) = 16
        dblDimensionsTable(1, 14) = 18
        dblDimensionsTable(1, 15) = 20
        dblDimensionsTable(1, 16) = 22
        dblDimensionsTable(1, 17) = 24
        dblDimensionsTable(1, 18) = 27
        dblDimensionsTable(1, 19) = 30
        dblDimensionsTable(1, 20) = 33
        dblDimensionsTable(1, 21) = 36
        dblDimensionsTable(1, 22) = 39
        dblDimensionsTable(1, 23) = 42
        dblDimensionsTable(1, 24) = 48
        dblDimensionsTable(1, 25) = 56
        dblDimensionsTable(1, 26) = 64

        'Inside Diameter
        dblDimensionsTable(2, 1) = 2.25
        ' Inside diameters sit above each nominal size. For example, column 9 pairs 8 mm with
        ' about 8.6 mm.
        dblDimensionsTable(2, 2) = 2.45
        dblDimensionsTable(2, 3) = 2.75
        dblDimensionsTable(2, 4) = 3.45
        dblDimensionsTable(2, 5) = 3.9499999999999997
        dblDimensionsTable(2, 6) = 4.449999999999999
        dblDimensionsTable(2, 7) = 5.449999999999999
        dblDimensionsTable(2, 8) = 6.449999999999999
        dblDimensionsTable(2, 9) = 8.600000000000001
        dblDimensionsTable(2, 10) = 10.600000000000001
        dblDimensionsTable(2, 11) = 12.600000000000001
        dblDimensionsTable(2, 12) = 14.75
        dblDimensionsTable(2, 13) = 16.75
        dblDimensionsTable(2, 14) = 18.75
        dblDimensionsTable(2, 15) = 21.15
        dblDimensionsTable(2, 16) = 23.15
        dblDimensionsTable(2, 17) = 25.5
        dblDimensionsTable(2, 18) = 28.75
        dblDimensionsTable(2, 19) = 32.25
        dblDimensionsTable(2, 20) = 35.25
        dblDimensionsTable(2, 21) = 39.4
        dblDimensionsTable(2, 22) = 42
        dblDimensionsTable(2, 23) = 45
        dblDimensionsTable(2, 24) = 51
        dblDimensionsTable(2, 25) = 59
        dblDimensionsTable(2, 26) = 68.5

        'Outside Diameter
        dblDimensionsTable(3, 1) = 4.4
        ' Outside diameters run from 4.4 mm to 94.5 mm across the 26 columns.
        dblDimensionsTable(3, 2) = 4.8
        dblDimensionsTable(3, 3) = 5.5
        dblDimensionsTable(3, 4) = 6.2
        dblDimensionsTable(3, 5) = 7.5
        dblDimensionsTable(3, 6) = 8
        dblDimensionsTable(3, 7) = 9.8
        dblDimensionsTable(3, 8) = 12.9
        dblDimensionsTable(3, 9) = 15.1
        dblDimensionsTable(3, 10) = 18.2
        dblDimensionsTable(3, 11) = 20.2
        dblDimensionsTable(3, 12) = 25.4
        dblDimensionsTable(3, 13) = 27.4
        dblDimensionsTable(3, 14) = 29.4
        dblDimensionsTable(3, 15) = 31.9
        dblDimensionsTable(3, 16) = 35.9
        dblDimensionsTable(3, 17) = 39.4
        dblDimensionsTable(3, 18) = 44
        dblDimensionsTable(3, 19) = 49.5
        dblDimensionsTable(3, 20) = 52.5
        dblDimensionsTable(3, 21) = 60.5
        dblDimensionsTable(3, 22) = 63.5
        dblDimensionsTable(3, 23) = 66.5
        dblDimensionsTable(3, 24) = 72.5
        dblDimensionsTable(3, 25) = 84.5
        dblDimensionsTable(3, 26) = 94.5

        'Washer Thickness
        dblDimensionsTable(4, 1) = 0.5
        ' Thickness steps up to 4.5 mm, which the four largest sizes share. The loop below derives
        ' row 5 from these values.
        dblDimensionsTable(4, 2) = 0.6
        dblDimensionsTable(4, 3) = 0.7
        dblDimensionsTable(4, 4) = 0.8
        dblDimensionsTable(4, 5) = 0.8
        dblDimensionsTable(4, 6) = 0.8
        dblDimensionsTable(4, 7) = 0.9
        dblDimensionsTable(4, 8) = 1
        dblDimensionsTable(4, 9) = 1.2
        dblDimensionsTable(4, 10) = 1.2
        dblDimensionsTable(4, 11) = 1.6
        dblDimensionsTable(4, 12) = 1.6
        dblDimensionsTable(4, 13) = 2
        dblDimensionsTable(4, 14) = 2
        dblDimensionsTable(4, 15) = 2
        dblDimensionsTable(4, 16) = 2.5
        dblDimensionsTable(4, 17) = 3.25
        dblDimensionsTable(4, 18) = 3.25
        dblDimensionsTable(4, 19) = 3.25
        dblDimensionsTable(4, 20) = 3.25
        dblDimensionsTable(4, 21) = 3.25
        dblDimensionsTable(4, 22) = 3.25
        dblDimensionsTable(4, 23) = 4.5
        dblDimensionsTable(4, 24) = 4.5
        dblDimensionsTable(4, 25) = 4.5
        dblDimensionsTable(4, 26) = 4.5

        'Total Height
        For i = 1 To 26
            dblDimensionsTable(5, i) = dblDimensionsTable(4, i) * 3
        Next i

        ' Runs only once all five rows, including the derived heights, hold millimetre values, so
        ' the whole table is rescaled together and height keeps its ratio of three to thickness.
        ConvertMillimetersToInches()

    End Sub


    ''' <summary>
    ''' Produces the plain-washer table by delegation, with the same series selection and the same
    ''' English or metric branch. Only the title written by WriteRoundTaperDimensions differs.
    ''' </summary>
    Public Sub SetRoundTaperDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Set the dimentions for Round taper washers
        'ANSI-ASME B18.22M-1981 (R2005)   Washers: Round, Square, Bevel, Clipped and Cutoff

        SetPlainDimensions(intSize, stdType)

    End Sub

    ''' <summary>
    ''' Ignores intSize and stdType and always builds 19 columns. The figures are typed directly in
    ''' inches, so no conversion call is needed to match the other tables.
    ''' </summary>
    Public Sub SetExternalTeethDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Set the dimentions for external lock washers
        'Lock-Washers - Dimensions of lock washers  NF E 25-513
        ReDim dblDimensionsTable(4, 19)

        'Nominal Washer Size
        dblDimensionsTable(1, 1) = 0.099
        ' Nominal sizes in inches run from 0.099 to 1. The set includes 0.6875 and 0.8125, which
        ' the plain inch table does not have, so columns do not line up with that table.
        dblDimensionsTable(1, 2) = 0.112
        dblDimensionsTable(1, 3) = 0.125
        dblDimensionsTable(1, 4) = 0.138
        dblDimensionsTable(1, 5) = 0.164
        dblDimensionsTable(1, 6) = 0.19
        dblDimensionsTable(1, 7) = 0.216
        dblDimensionsTable(1, 8) = 0.25
        dblDimensionsTable(1, 9) = 0.3125
        dblDimensionsTable(1, 10) = 0.375
        dblDimensionsTable(1, 11) = 0.4375
        dblDimensionsTable(1, 12) = 0.5
        dblDimensionsTable(1, 13) = 0.5625
        dblDimensionsTable(1, 14) = 0.625
        dblDimensionsTable(1, 15) = 0.6875
        dblDimensionsTable(1, 16) = 0.75
        dblDimensionsTable(1, 17) = 0.8125
        dblDimensionsTable(1, 18) = 0.875
        dblDimensionsTable(1, 19) = 1

        'Inside Diameter
        dblDimensionsTable(2, 1) = 0.1055
        ' Inside diameters sit just above each nominal size. For example, 0.25 in column 8 gets
        ' 0.2615.
        dblDimensionsTable(2, 2) = 0.119
        dblDimensionsTable(2, 3) = 0.1325
        dblDimensionsTable(2, 4) = 0.1455
        dblDimensionsTable(2, 5) = 0.172
        dblDimensionsTable(2, 6) = 0.1995
        dblDimensionsTable(2, 7) = 0.226
        dblDimensionsTable(2, 8) = 0.2615
        dblDimensionsTable(2, 9) = 0.326
        dblDimensionsTable(2, 10) = 0.391
        dblDimensionsTable(2, 11) = 0.456
        dblDimensionsTable(2, 12) = 0.5215000000000001
        dblDimensionsTable(2, 13) = 0.586
        dblDimensionsTable(2, 14) = 0.652
        dblDimensionsTable(2, 15) = 0.716
        dblDimensionsTable(2, 16) = 0.7815000000000001
        dblDimensionsTable(2, 17) = 0.847
        dblDimensionsTable(2, 18) = 0.912
        dblDimensionsTable(2, 19) = 1.0425

        'Outside Diameter
        dblDimensionsTable(3, 1) = 0.22749999999999998
        ' For the same 0.25 size in column 8, the outside diameter is 0.502. The last column
        ' reaches 1.605.
        dblDimensionsTable(3, 2) = 0.2525
        dblDimensionsTable(3, 3) = 0.27749999999999997
        dblDimensionsTable(3, 4) = 0.3125
        dblDimensionsTable(3, 5) = 0.373
        dblDimensionsTable(3, 6) = 0.40249999999999997
        dblDimensionsTable(3, 7) = 0.4675
        dblDimensionsTable(3, 8) = 0.502
        dblDimensionsTable(3, 9) = 0.599
        dblDimensionsTable(3, 10) = 0.6819999999999999
        dblDimensionsTable(3, 11) = 0.75
        dblDimensionsTable(3, 12) = 0.89
        dblDimensionsTable(3, 13) = 0.9724999999999999
        dblDimensionsTable(3, 14) = 1.0575
        dblDimensionsTable(3, 15) = 1.1425
        dblDimensionsTable(3, 16) = 1.24
        dblDimensionsTable(3, 17) = 1.3025
        dblDimensionsTable(3, 18) = 1.395
        dblDimensionsTable(3, 19) = 1.605

        'Washer Thickness
        dblDimensionsTable(4, 1) = 0.0135
        ' Thickness runs from 0.0135 to 0.063 and repeats in pairs for several neighbouring sizes.
        dblDimensionsTable(4, 2) = 0.0165
        dblDimensionsTable(4, 3) = 0.017
        dblDimensionsTable(4, 4) = 0.019
        dblDimensionsTable(4, 5) = 0.020499999999999997
        dblDimensionsTable(4, 6) = 0.0225
        dblDimensionsTable(4, 7) = 0.025500000000000002
        dblDimensionsTable(4, 8) = 0.025500000000000002
        dblDimensionsTable(4, 9) = 0.031
        dblDimensionsTable(4, 10) = 0.036000000000000004
        dblDimensionsTable(4, 11) = 0.036000000000000004
        dblDimensionsTable(4, 12) = 0.040999999999999995
        dblDimensionsTable(4, 13) = 0.040999999999999995
        dblDimensionsTable(4, 14) = 0.046
        dblDimensionsTable(4, 15) = 0.046
        dblDimensionsTable(4, 16) = 0.051000000000000004
        dblDimensionsTable(4, 17) = 0.051000000000000004
        dblDimensionsTable(4, 18) = 0.055999999999999994
        dblDimensionsTable(4, 19) = 0.063

    End Sub

    ''' <summary>
    ''' Ignores intSize and stdType and always builds 22 columns in inches. This covers a wider size
    ''' range than the external-teeth table: one size smaller (0.086) and two larger (1.125 and
    ''' 1.25).
    ''' </summary>
    Public Sub SetInternalTeethDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Set the dimentions for internal and external lock washers
        'Lock-washers - Dimensions of lock washers  NF E 25-513
        ReDim dblDimensionsTable(4, 22)

        'Nominal Washer Size 
        dblDimensionsTable(1, 1) = 0.086
        ' From 0.099 onward, these nominal sizes repeat the external-teeth row, shifted one column
        ' to the right.
        dblDimensionsTable(1, 2) = 0.099
        dblDimensionsTable(1, 3) = 0.112
        dblDimensionsTable(1, 4) = 0.125
        dblDimensionsTable(1, 5) = 0.138
        dblDimensionsTable(1, 6) = 0.164
        dblDimensionsTable(1, 7) = 0.19
        dblDimensionsTable(1, 8) = 0.216
        dblDimensionsTable(1, 9) = 0.25
        dblDimensionsTable(1, 10) = 0.3125
        dblDimensionsTable(1, 11) = 0.375
        dblDimensionsTable(1, 12) = 0.4375
        dblDimensionsTable(1, 13) = 0.5
        dblDimensionsTable(1, 14) = 0.5625
        dblDimensionsTable(1, 15) = 0.625
        dblDimensionsTable(1, 16) = 0.6875
        dblDimensionsTable(1, 17) = 0.75
        dblDimensionsTable(1, 18) = 0.8125
        dblDimensionsTable(1, 19) = 0.875
        dblDimensionsTable(1, 20) = 1
        dblDimensionsTable(1, 21) = 1.125
        dblDimensionsTable(1, 22) = 1.25

        'Inside Diameter
        dblDimensionsTable(2, 1) = 0.092
        ' The inside diameters match the external-teeth figures for the same nominal size. For
        ' example, 0.25 gets 0.2615 in both tables.
        dblDimensionsTable(2, 2) = 0.1055
        dblDimensionsTable(2, 3) = 0.119
        dblDimensionsTable(2, 4) = 0.1325
        dblDimensionsTable(2, 5) = 0.1455
        dblDimensionsTable(2, 6) = 0.172
        dblDimensionsTable(2, 7) = 0.1995
        dblDimensionsTable(2, 8) = 0.226
        dblDimensionsTable(2, 9) = 0.2615
        dblDimensionsTable(2, 10) = 0.326
        dblDimensionsTable(2, 11) = 0.391
        dblDimensionsTable(2, 12) = 0.456
        dblDimensionsTable(2, 13) = 0.521
        dblDimensionsTable(2, 14) = 0.586
        dblDimensionsTable(2, 15) = 0.6515
        dblDimensionsTable(2, 16) = 0.716
        dblDimensionsTable(2, 17) = 0.782
        dblDimensionsTable(2, 18) = 0.8465
        dblDimensionsTable(2, 19) = 0.9105000000000001
        dblDimensionsTable(2, 20) = 1.0394999999999999
        dblDimensionsTable(2, 21) = 1.153
        dblDimensionsTable(2, 22) = 1.2999999999999998

        'Outside Diameter
        dblDimensionsTable(3, 1) = 0.1875
        ' The outside diameters differ from the external-teeth table. For example, the 0.25 size
        ' in column 9 gets 0.469 here against 0.502 there.
        dblDimensionsTable(3, 2) = 0.2235
        dblDimensionsTable(3, 3) = 0.2575
        dblDimensionsTable(3, 4) = 0.2675
        dblDimensionsTable(3, 5) = 0.28500000000000003
        dblDimensionsTable(3, 6) = 0.3325
        dblDimensionsTable(3, 7) = 0.373
        dblDimensionsTable(3, 8) = 0.402
        dblDimensionsTable(3, 9) = 0.469
        dblDimensionsTable(3, 10) = 0.602
        dblDimensionsTable(3, 11) = 0.681
        dblDimensionsTable(3, 12) = 0.7645
        dblDimensionsTable(3, 13) = 0.8835
        dblDimensionsTable(3, 14) = 0.971
        dblDimensionsTable(3, 15) = 1.0579999999999998
        dblDimensionsTable(3, 16) = 1.148
        dblDimensionsTable(3, 17) = 1.2325
        dblDimensionsTable(3, 18) = 1.3025
        dblDimensionsTable(3, 19) = 1.387
        dblDimensionsTable(3, 20) = 1.6135000000000002
        dblDimensionsTable(3, 21) = 1.8145
        dblDimensionsTable(3, 22) = 1.948

        'Washer Thickness
        dblDimensionsTable(4, 1) = 0.0125
        ' Thickness runs from 0.0125 up to 0.063, which the three largest sizes share.
        dblDimensionsTable(4, 2) = 0.0155
        dblDimensionsTable(4, 3) = 0.017
        dblDimensionsTable(4, 4) = 0.019000000000000003
        dblDimensionsTable(4, 5) = 0.019000000000000003
        dblDimensionsTable(4, 6) = 0.020499999999999997
        dblDimensionsTable(4, 7) = 0.0225
        dblDimensionsTable(4, 8) = 0.0225
        dblDimensionsTable(4, 9) = 0.025500000000000002
        dblDimensionsTable(4, 10) = 0.031
        dblDimensionsTable(4, 11) = 0.036000000000000004
        dblDimensionsTable(4, 12) = 0.036000000000000004
        dblDimensionsTable(4, 13) = 0.040999999999999995
        dblDimensionsTable(4, 14) = 0.040999999999999995
        dblDimensionsTable(4, 15) = 0.046
        dblDimensionsTable(4, 16) = 0.046
        dblDimensionsTable(4, 17) = 0.051000000000000004
        dblDimensionsTable(4, 18) = 0.051000000000000004
        dblDimensionsTable(4, 19) = 0.055999999999999994
        dblDimensionsTable(4, 20) = 0.063
        dblDimensionsTable(4, 21) = 0.063
        dblDimensionsTable(4, 22) = 0.063

    End Sub

    ''' <summary>
    ''' Produces the plain-washer table by delegation. Crinkle output therefore carries plain-washer
    ''' figures, with only the title changed by WriteCrinkleDimensions.
    ''' </summary>
    Public Sub SetCrinkleDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'wave spring washer
        SetPlainDimensions(intSize, stdType)
    End Sub

    ''' <summary>
    ''' Produces the plain-washer table by delegation. The same series and branch rules apply, and
    ''' the table stays in inches until a Write routine converts it.
    ''' </summary>
    Public Sub SetSquareDimensions(ByRef intSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Set the dimentions for square washers
        'ANSI-ASME B18.22M-1981 (R2005)   Washers: Round, Square, Bevel, Clipped and Cutoff
        SetPlainDimensions(intSize, stdType)
    End Sub


    '--------------------------------------------------------------------------------
    'Subroutines for writing a table for each washer
    '--------------------------------------------------------------------------------

    Public Sub WritePlainDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Write the table for plain washers
        Dim szUnit As String = String.Empty
        ' Every path through the If chain below assigns this, so it is always set before the title
        ' line uses it.
        Dim szSeries As String

        ' GetUnitStrings fills szUnit and szFactor through its ByRef parameters. Both strings are
        ' used only to build the title line, and neither affects the numbers written.
        Dim szFactor As String = String.Empty
        GetUnitStrings(stdType, szUnit, szFactor)

        ' Maps nSize to the series word in the title. Any value other than 1 or 2 is labelled
        ' Wide, including 0 or values above 3.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' The returned handle is used by every PrintLine call below and is then passed to
        ' WriteTable, so the title and the table go to the same file in order.
        handle = OpenFileForWrite(szPath)

        ' Worked title: for nSize 2 this prints szUnit, a space, "Regular Plain Washers" and then
        ' szFactor, all on one line.
        PrintLine(handle, szUnit & " " & szSeries & " Plain Washers" & szFactor)
        ' TAB positions each label at a fixed column (1, 20, 40, 60). The four labels match rows 1
        ' to 4 of the table in order, and the line begins with "//".
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness")

        'Get the data
        SetPlainDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' Runs after SetPlainDimensions, because its ReDim would wipe any earlier conversion.
            ' Only ANSI_Metric is converted, so ANSI_English output stays in the inch units the
            ' table was filled with.
            ConvertInchesToMillimeters()
        End If

        ' WriteTable reads the shared table, so it must come after both the fill and the optional
        ' conversion. Calling it earlier would print whatever table an earlier routine left.
        WriteTable(handle)

        ' Releases the handle opened above, so the same path can be opened again by a later Write
        ' call.
        FileClose(handle)

    End Sub

    ''' <summary>
    ''' Produces the same output as WritePlainDimensions except for the word Chamfered in the title,
    ''' because SetChamferedDimensions loads the plain table.
    ''' </summary>
    Public Sub WriteChamferedDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Write the table for chamfered washers
        Dim szUnit As String = String.Empty
        Dim szSeries As String

        Dim szFactor As String = String.Empty
        ' Fills the unit label and factor suffix for the title from stdType, the same way as for
        ' plain washers.
        GetUnitStrings(stdType, szUnit, szFactor)

        ' nSize chooses both the series word and, through the delegated plain fill, the series
        ' figures. Any value other than 1 or 2 prints as Wide.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' The handle stays open from here until FileClose at the end of this routine.
        handle = OpenFileForWrite(szPath)

        PrintLine(handle, szUnit & " " & szSeries & " Chamfered Washers" & szFactor)
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness")

        'Get the data
        SetChamferedDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' This conversion must follow the fill, because the fill redimensions the table and
            ' would undo it.
            ConvertInchesToMillimeters()
        End If

        ' Writes the plain-series figures that the chamfered fill produced, at the units set by
        ' the optional conversion above.
        WriteTable(handle)

        FileClose(handle)

    End Sub

    ''' <summary>
    ''' Writes the single coil table. The series word still follows nSize, although
    ''' SetSingleCoilDimensions builds the same 31 columns for every nSize and stdType.
    ''' </summary>
    Public Sub WriteSingleCoilDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Write the table for single coil washers
        Dim szUnit As String = String.Empty
        Dim szSeries As String

        Dim szFactor As String = String.Empty
        ' Only the title line uses szUnit and szFactor. The single coil figures do not depend on
        ' them.
        GetUnitStrings(stdType, szUnit, szFactor)

        ' For single coil washers this label is the only output that depends on nSize.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' The title and header are printed before the table is filled. The fill does not touch the
        ' file, so this order does not change the output.
        handle = OpenFileForWrite(szPath)

        PrintLine(handle, szUnit & " " & szSeries & " Single Coil Washers" & szFactor)
        ' This header has four columns, matching the four rows the single coil fill uses.
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness")

        'Get the data
        SetSingleCoilDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' For ANSI_Metric, the millimetre source figures go to inches inside the fill and back
            ' to millimetres here, so metric output returns to the source values apart from
            ' floating-point rounding.
            ConvertInchesToMillimeters()
        End If

        ' Prints all 31 single coil columns, whatever series the title names.
        WriteTable(handle)

        ' Closes the file once the table is written.
        FileClose(handle)

    End Sub

    ''' <summary>
    ''' Writes the double coil table, including the derived total-height row. As with single coil
    ''' washers, nSize changes only the series word in the title.
    ''' </summary>
    Public Sub WriteDoubleCoilDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'write the table for double coil washers
        Dim szUnit As String = String.Empty
        Dim szSeries As String

        Dim szFactor As String = String.Empty
        ' Fills the unit and factor strings for the title line.
        GetUnitStrings(stdType, szUnit, szFactor)

        ' nSize has no effect on the double coil figures, only on this label.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' Opens the output file and keeps its handle for the header, the table and the close.
        handle = OpenFileForWrite(szPath)

        PrintLine(handle, szUnit & " " & szSeries & " Double Coil Washers" & szFactor)
        ' This is the only header with a fifth label, at TAB(80). It matches row 5, the total
        ' height, which only the double coil fill creates.
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness,", TAB(80), "Total Height")

        'Get the data
        SetDoubleCoilDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' For ANSI_Metric this converts back after the fill's own millimetre-to-inch
            ' conversion. The total height is scaled along with the thickness, so it stays three
            ' times the thickness in either unit.
            ConvertInchesToMillimeters()
        End If

        ' Prints the double coil table, including its fifth row of total heights.
        WriteTable(handle)

        ' Closes the file after the table is written.
        FileClose(handle)

    End Sub

    ''' <summary>
    ''' Writes the round taper table, which holds the plain-washer figures because
    ''' SetRoundTaperDimensions delegates to the plain fill.
    ''' </summary>
    Public Sub WriteRoundTaperDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Write the table for round taper washers
        Dim szUnit As String = String.Empty
        Dim szSeries As String

        Dim szFactor As String = String.Empty
        ' As in the other Write routines, the unit and factor strings affect only the title text.
        GetUnitStrings(stdType, szUnit, szFactor)

        ' Here nSize selects real data as well as the label, because the delegated plain fill
        ' branches on it.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' Opens the destination file before the title and the header are printed.
        handle = OpenFileForWrite(szPath)

        PrintLine(handle, szUnit & " " & szSeries & " Round Taper Washers" & szFactor)
        ' The header matches rows 1 to 4, the only rows the plain fill loads.
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness")

        'Get the data
        SetRoundTaperDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' Converts only for ANSI_Metric, after the fill so that the fill's ReDim cannot
            ' discard the result.
            ConvertInchesToMillimeters()
        End If

        ' Writes the round taper rows that the delegated plain fill produced.
        WriteTable(handle)

        ' Releases the file handle.
        FileClose(handle)

    End Sub

    ''' <summary>
    ''' Writes the external-teeth table. Its source figures are inches, so ANSI_Metric output comes
    ''' solely from the conversion below, while the series word follows nSize even though the fill
    ''' ignores it.
    ''' </summary>
    Public Sub WriteExternalTeethDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Write the table for external teeth washers
        Dim szUnit As String = String.Empty
        Dim szSeries As String

        Dim szFactor As String = String.Empty
        ' The unit and factor strings change only the title line.
        GetUnitStrings(stdType, szUnit, szFactor)

        ' The external-teeth fill ignores nSize, so this label is the only output that depends on
        ' it.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' The handle from this call is shared by the header lines and WriteTable.
        handle = OpenFileForWrite(szPath)

        PrintLine(handle, szUnit & " " & szSeries & " External Teeth Washers" & szFactor)
        ' A four-column header, matching rows 1 to 4 of the 19-column table.
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness")

        'Get the data
        SetExternalTeethDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' The external-teeth figures are entered only in inches, so this is the only step that
            ' yields millimetres for ANSI_Metric.
            ConvertInchesToMillimeters()
        End If

        ' Prints all 19 external-teeth columns.
        WriteTable(handle)

        ' Closes the file after the table has been written.
        FileClose(handle)


    End Sub

    ''' <summary>
    ''' Writes the 22-column internal-teeth table. As with external teeth, the fill ignores nSize
    ''' and stdType, so only the title and the optional conversion depend on them.
    ''' </summary>
    Public Sub WriteInternalTeethDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Write the table for internal teeth washers
        Dim szUnit As String = String.Empty
        Dim szSeries As String

        Dim szFactor As String = String.Empty
        ' The unit and factor strings are used only in the title line.
        GetUnitStrings(stdType, szUnit, szFactor)

        ' Only the title depends on nSize for internal-teeth washers.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' Opens the output file that receives the title, the header and the table.
        handle = OpenFileForWrite(szPath)

        PrintLine(handle, szUnit & " " & szSeries & " Internal Teeth Washers" & szFactor)
        ' The header has four labels to match rows 1 to 4.
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness")

        'Get the data
        SetInternalTeethDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' Converts the inch figures for ANSI_Metric. This must come after the fill, which
            ' redimensions the table.
            ConvertInchesToMillimeters()
        End If

        ' Prints all 22 internal-teeth columns.
        WriteTable(handle)

        ' Releases the handle opened for this table.
        FileClose(handle)

    End Sub

    ''' <summary>
    ''' Writes the crinkle table, which carries the plain-washer figures by delegation. The series
    ''' word and the figures both follow nSize.
    ''' </summary>
    Public Sub WriteCrinkleDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Write the table for crinkle washers
        Dim szUnit As String = String.Empty
        Dim szSeries As String

        Dim szFactor As String = String.Empty
        ' Fills the unit and factor text for the title.
        GetUnitStrings(stdType, szUnit, szFactor)

        ' The same nSize also drives the series selection inside the delegated plain fill.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' Opens the file that the title, the header and WriteTable will share.
        handle = OpenFileForWrite(szPath)

        PrintLine(handle, szUnit & " " & szSeries & " Crinkle Washers" & szFactor)
        ' The header columns correspond to rows 1 to 4.
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness")

        'Get the data
        SetCrinkleDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' Converts back to millimetres only for ANSI_Metric, after the fill has rebuilt the
            ' table.
            ConvertInchesToMillimeters()
        End If

        ' Prints the crinkle rows loaded by the plain fill.
        WriteTable(handle)

        ' Closes the file after the table has been written.
        FileClose(handle)

    End Sub

    ''' <summary>
    ''' Writes the square washer table, which again carries the plain-washer figures by delegation,
    ''' with only the title changed.
    ''' </summary>
    Public Sub WriteSquareDimensions(ByRef szPath As String, ByRef nSize As Short, ByRef stdType As FastenerStandards.StandardSystem)
        'Write the table for square washers
        Dim szUnit As String = String.Empty
        Dim szSeries As String

        Dim szFactor As String = String.Empty
        ' The unit and factor strings appear only in the title line.
        GetUnitStrings(stdType, szUnit, szFactor)

        ' nSize both labels the series and selects the delegated plain-series figures.
        If nSize = 1 Then
            szSeries = "Narrow"

        ElseIf nSize = 2 Then
            szSeries = "Regular"

        Else
            szSeries = "Wide"

        End If

        'Define file name and open
        Dim handle As Short
        ' Opens the file that will receive the title, the header and the table.
        handle = OpenFileForWrite(szPath)

        PrintLine(handle, szUnit & " " & szSeries & " Square Washers" & szFactor)
        ' The header labels are at the same tab stops as in the other plain-style tables.
        PrintLine(handle, TAB(1), "//Nominal,", TAB(20), "Inner Dia,", TAB(40), "Outer Dia,", TAB(60), "Thickness")

        'Get the data
        SetSquareDimensions(nSize, stdType)

        'if millimeters, convert numbers
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' As in every other Write routine, this conversion sits between the fill and
            ' WriteTable. Moving it before the fill would lose it, and moving it after WriteTable
            ' would leave the file in inches.
            ConvertInchesToMillimeters()
        End If

        ' Prints the square washer table in its final units.
        WriteTable(handle)

        ' Closes the file and releases the handle once the table is written.
        FileClose(handle)

    End Sub


End Module
