' Fills the shared array Dimensions.dblDimensionsTable with dimension tables for several
' retaining-ring families and writes those tables to text files. Each Set method rebuilds the
' table with ReDim and stores one column per ring size. Row 1 holds the nominal size, and the rows
' after it hold free diameter, thickness or another diameter, using the indices the R_TBL
' constants name; row 0 and column 0 are never written. The metric branches end with a call to
' Dimensions.ConvertMillimetersToInches, while the English and self-locking tables have no such
' call. Each Write method opens a file, prints a title and header, calls its matching Set method,
' calls Dimensions.ConvertInchesToMillimeters when the standard is ANSI_Metric, and passes the
' file number to FileIO.WriteTable before closing. All methods share one table, so it holds only
' the family set most recently, and the Set call has to run just before WriteTable.
Option Strict Off
Option Explicit On

Imports ICAOStandard
Imports Microsoft.VisualBasic
Imports System
Imports System.math

Namespace Global.ICAOStandard
''' <summary>
''' The module keeps no state of its own. Every result goes either into
''' Dimensions.dblDimensionsTable or into the file opened by a Write method, so calling any Set
''' method replaces what the previous one stored.
''' </summary>
Module Rings
    'Constants used when filling the dimension table
    Public Const R_TBL_EXTERNAL_FREE_DIAMETER As Short = 2
    ''' <summary>
    ''' This value is also the upper bound in the ReDim of the English external branch, so it fixes
    ''' how many rows that table gets. Changing it would resize the array as well as move the
    ''' thickness row.
    ''' </summary>
    Public Const R_TBL_EXTERNAL_THICKNESS As Short = 3
    ''' <summary>
    ''' The lug constants carry the same values as the external ones because
    ''' SetLugExternalDimensions builds its table by calling SetExternalDimensions. The two layouts
    ''' cannot differ while that delegation stays.
    ''' </summary>
    Public Const R_TBL_LUG_EXTERNAL_FREE_DIAMETER As Short = 2
    Public Const R_TBL_LUG_EXTERNAL_THICKNESS As Short = 3
    ''' <summary>
    ''' SetInternalDimensions writes free diameter to row 2 and thickness to row 3 with literal
    ''' indices that match these values. Changing a constant here does not move the data.
    ''' </summary>
    Public Const R_TBL_INTERNAL_FREE_DIAMETER As Short = 2
    Public Const R_TBL_INTERNAL_THICKNESS As Short = 3
    ''' <summary>
    ''' E-rings use the same first three rows as the other families and add a fourth row for the
    ''' outer diameter.
    ''' </summary>
    Public Const R_TBL_ERING_FREE_DIAMETER As Short = 2
    Public Const R_TBL_ERING_THICKNESS As Short = 3
    ''' <summary>
    ''' Row 4 is the largest first index used by any family. It also serves as the ReDim bound in
    ''' the English E-ring branch.
    ''' </summary>
    Public Const R_TBL_ERING_OUTERDIAMETER As Short = 4
    ''' <summary>
    ''' The self-locking families have no free-diameter row, so thickness moves up to row 2 and a
    ''' diameter takes row 3. A reader that uses the external-ring indices on these tables would get
    ''' thickness where it expects free diameter.
    ''' </summary>
    Public Const R_TBL_EXTSELFLOCK_THICKNESS As Short = 2
    ''' <summary>
    ''' This value is the ReDim bound in SetExternalSelfLockingDimensions, so the table has rows 0
    ''' to 3.
    ''' </summary>
    Public Const R_TBL_EXTSELFLOCK_OUTSIDEDIAMETER As Short = 3
    ''' <summary>
    ''' This matches the external self-locking layout: row 2 holds thickness, and row 3 holds the
    ''' inside diameter, not the outside one.
    ''' </summary>
    Public Const R_TBL_INTSELFLOCK_THICKNESS As Short = 2
    ''' <summary>
    ''' This value is the ReDim bound in SetInternalSelfLockingDimensions.
    ''' </summary>
    Public Const R_TBL_INTSELFLOCK_INSIDEDIAMETER As Short = 3

    'Purpose: To set the global variable dblDimensionsTable()() to
    '         the values for the external retaining ring family specified
    '         by the type of retaining ring and standard.
    Public Sub SetExternalDimensions(ByRef stdType As FastenerStandards.StandardSystem)

        ' Only ANSI_English takes the first branch. Every other StandardSystem value, ANSI_Metric
        ' included, falls through to the metric table and its unit conversion.
        If (stdType = FastenerStandards.StandardSystem.ANSI_English) Then
            ' ReDim without Preserve throws away whatever family was stored before and zeroes the
            ' new array. Bounds (3, 47) give indices 0 to 3 by 0 to 47. Only rows 1 to 3 and
            ' columns 1 to 47 are filled, so index 0 in each dimension stays 0.0.
            ReDim Dimensions.dblDimensionsTable(R_TBL_EXTERNAL_THICKNESS, 47)
            'English
            'Nominal
            Dimensions.dblDimensionsTable(1, 1) = 0.125
            ' Nominal sizes rise from column 1 to column 47. Column k of every row describes the
            ' same ring. For example, column 1 is the 0.125 size with free diameter 0.112 and
            ' thickness 0.01.
            Dimensions.dblDimensionsTable(1, 2) = 0.156
            Dimensions.dblDimensionsTable(1, 3) = 0.188
            Dimensions.dblDimensionsTable(1, 4) = 0.197
            Dimensions.dblDimensionsTable(1, 5) = 0.219
            Dimensions.dblDimensionsTable(1, 6) = 0.236
            Dimensions.dblDimensionsTable(1, 7) = 0.25
            Dimensions.dblDimensionsTable(1, 8) = 0.276
            Dimensions.dblDimensionsTable(1, 9) = 0.281
            Dimensions.dblDimensionsTable(1, 10) = 0.312
            Dimensions.dblDimensionsTable(1, 11) = 0.344
            Dimensions.dblDimensionsTable(1, 12) = 0.354
            Dimensions.dblDimensionsTable(1, 13) = 0.375
            Dimensions.dblDimensionsTable(1, 14) = 0.394
            Dimensions.dblDimensionsTable(1, 15) = 0.406
            Dimensions.dblDimensionsTable(1, 16) = 0.438
            Dimensions.dblDimensionsTable(1, 17) = 0.469
            Dimensions.dblDimensionsTable(1, 18) = 0.5
            Dimensions.dblDimensionsTable(1, 19) = 0.551
            Dimensions.dblDimensionsTable(1, 20) = 0.562
            Dimensions.dblDimensionsTable(1, 21) = 0.594
            Dimensions.dblDimensionsTable(1, 22) = 0.625
            Dimensions.dblDimensionsTable(1, 23) = 0.669
            Dimensions.dblDimensionsTable(1, 24) = 0.672
            Dimensions.dblDimensionsTable(1, 25) = 0.688
            Dimensions.dblDimensionsTable(1, 26) = 0.75
            Dimensions.dblDimensionsTable(1, 27) = 0.781
            Dimensions.dblDimensionsTable(1, 28) = 0.812
            Dimensions.dblDimensionsTable(1, 29) = 0.844
            Dimensions.dblDimensionsTable(1, 30) = 0.875
            Dimensions.dblDimensionsTable(1, 31) = 0.938
            Dimensions.dblDimensionsTable(1, 32) = 0.984
            Dimensions.dblDimensionsTable(1, 33) = 1.0
            Dimensions.dblDimensionsTable(1, 34) = 1.023
            Dimensions.dblDimensionsTable(1, 35) = 1.062
            Dimensions.dblDimensionsTable(1, 36) = 1.125
            Dimensions.dblDimensionsTable(1, 37) = 1.188
            Dimensions.dblDimensionsTable(1, 38) = 1.25
            Dimensions.dblDimensionsTable(1, 39) = 1.312
            Dimensions.dblDimensionsTable(1, 40) = 1.375
            Dimensions.dblDimensionsTable(1, 41) = 1.438
            Dimensions.dblDimensionsTable(1, 42) = 1.5
            Dimensions.dblDimensionsTable(1, 43) = 1.562
            Dimensions.dblDimensionsTable(1, 44) = 1.625
            Dimensions.dblDimensionsTable(1, 45) = 1.687
            Dimensions.dblDimensionsTable(1, 46) = 1.75
            Dimensions.dblDimensionsTable(1, 47) = 1.772

            'Free Diameter
            Dimensions.dblDimensionsTable(2, 1) = 0.112
            ' In each column of this branch the free diameter is smaller than the nominal. For
            ' example, column 18 pairs nominal 0.5 with free diameter 0.461.
            Dimensions.dblDimensionsTable(2, 2) = 0.142
            Dimensions.dblDimensionsTable(2, 3) = 0.168
            Dimensions.dblDimensionsTable(2, 4) = 0.179
            Dimensions.dblDimensionsTable(2, 5) = 0.196
            Dimensions.dblDimensionsTable(2, 6) = 0.215
            Dimensions.dblDimensionsTable(2, 7) = 0.225
            Dimensions.dblDimensionsTable(2, 8) = 0.25
            Dimensions.dblDimensionsTable(2, 9) = 0.256
            Dimensions.dblDimensionsTable(2, 10) = 0.281
            Dimensions.dblDimensionsTable(2, 11) = 0.309
            Dimensions.dblDimensionsTable(2, 12) = 0.32
            Dimensions.dblDimensionsTable(2, 13) = 0.338
            Dimensions.dblDimensionsTable(2, 14) = 0.354
            Dimensions.dblDimensionsTable(2, 15) = 0.366
            Dimensions.dblDimensionsTable(2, 16) = 0.395
            Dimensions.dblDimensionsTable(2, 17) = 0.428
            Dimensions.dblDimensionsTable(2, 18) = 0.461
            Dimensions.dblDimensionsTable(2, 19) = 0.509
            Dimensions.dblDimensionsTable(2, 20) = 0.521
            Dimensions.dblDimensionsTable(2, 21) = 0.55
            Dimensions.dblDimensionsTable(2, 22) = 0.579
            Dimensions.dblDimensionsTable(2, 23) = 0.621
            ' Columns 23 and 24 share the free diameter 0.621 while their nominals differ (0.669
            ' and 0.672). A lookup keyed on free diameter alone would therefore not find one
            ' unique column.
            Dimensions.dblDimensionsTable(2, 24) = 0.621
            Dimensions.dblDimensionsTable(2, 25) = 0.635
            Dimensions.dblDimensionsTable(2, 26) = 0.693
            Dimensions.dblDimensionsTable(2, 27) = 0.722
            Dimensions.dblDimensionsTable(2, 28) = 0.751
            Dimensions.dblDimensionsTable(2, 29) = 0.78
            Dimensions.dblDimensionsTable(2, 30) = 0.81
            Dimensions.dblDimensionsTable(2, 31) = 0.867
            Dimensions.dblDimensionsTable(2, 32) = 0.91
            Dimensions.dblDimensionsTable(2, 33) = 0.925
            Dimensions.dblDimensionsTable(2, 34) = 0.946
            Dimensions.dblDimensionsTable(2, 35) = 0.982
            Dimensions.dblDimensionsTable(2, 36) = 1.041
            Dimensions.dblDimensionsTable(2, 37) = 1.098
            Dimensions.dblDimensionsTable(2, 38) = 1.156
            Dimensions.dblDimensionsTable(2, 39) = 1.214
            Dimensions.dblDimensionsTable(2, 40) = 1.272
            Dimensions.dblDimensionsTable(2, 41) = 1.333
            Dimensions.dblDimensionsTable(2, 42) = 1.387
            Dimensions.dblDimensionsTable(2, 43) = 1.446
            Dimensions.dblDimensionsTable(2, 44) = 1.503
            Dimensions.dblDimensionsTable(2, 45) = 1.56
            Dimensions.dblDimensionsTable(2, 46) = 1.618
            Dimensions.dblDimensionsTable(2, 47) = 1.637

            'Thickness
            Dimensions.dblDimensionsTable(3, 1) = 0.01
            ' Thickness rises in steps instead of with every size. It is 0.025 from column 7
            ' (nominal 0.25) through column 17 (0.469), then 0.035 from column 18 (0.5) through
            ' column 24.
            Dimensions.dblDimensionsTable(3, 2) = 0.01
            Dimensions.dblDimensionsTable(3, 3) = 0.015
            Dimensions.dblDimensionsTable(3, 4) = 0.015
            Dimensions.dblDimensionsTable(3, 5) = 0.015
            Dimensions.dblDimensionsTable(3, 6) = 0.015
            Dimensions.dblDimensionsTable(3, 7) = 0.025
            Dimensions.dblDimensionsTable(3, 8) = 0.025
            Dimensions.dblDimensionsTable(3, 9) = 0.025
            Dimensions.dblDimensionsTable(3, 10) = 0.025
            Dimensions.dblDimensionsTable(3, 11) = 0.025
            Dimensions.dblDimensionsTable(3, 12) = 0.025
            Dimensions.dblDimensionsTable(3, 13) = 0.025
            Dimensions.dblDimensionsTable(3, 14) = 0.025
            Dimensions.dblDimensionsTable(3, 15) = 0.025
            Dimensions.dblDimensionsTable(3, 16) = 0.025
            Dimensions.dblDimensionsTable(3, 17) = 0.025
            Dimensions.dblDimensionsTable(3, 18) = 0.035
            Dimensions.dblDimensionsTable(3, 19) = 0.035
            Dimensions.dblDimensionsTable(3, 20) = 0.035
            Dimensions.dblDimensionsTable(3, 21) = 0.035
            Dimensions.dblDimensionsTable(3, 22) = 0.035
            Dimensions.dblDimensionsTable(3, 23) = 0.035
            Dimensions.dblDimensionsTable(3, 24) = 0.035
            Dimensions.dblDimensionsTable(3, 25) = 0.042
            Dimensions.dblDimensionsTable(3, 26) = 0.042
            Dimensions.dblDimensionsTable(3, 27) = 0.042
            Dimensions.dblDimensionsTable(3, 28) = 0.042
            Dimensions.dblDimensionsTable(3, 29) = 0.042
            Dimensions.dblDimensionsTable(3, 30) = 0.042
            Dimensions.dblDimensionsTable(3, 31) = 0.042
            Dimensions.dblDimensionsTable(3, 32) = 0.042
            Dimensions.dblDimensionsTable(3, 33) = 0.042
            Dimensions.dblDimensionsTable(3, 34) = 0.042
            Dimensions.dblDimensionsTable(3, 35) = 0.05
            Dimensions.dblDimensionsTable(3, 36) = 0.05
            Dimensions.dblDimensionsTable(3, 37) = 0.05
            Dimensions.dblDimensionsTable(3, 38) = 0.05
            Dimensions.dblDimensionsTable(3, 39) = 0.05
            Dimensions.dblDimensionsTable(3, 40) = 0.05
            Dimensions.dblDimensionsTable(3, 41) = 0.05
            Dimensions.dblDimensionsTable(3, 42) = 0.05
            Dimensions.dblDimensionsTable(3, 43) = 0.062
            Dimensions.dblDimensionsTable(3, 44) = 0.062
            Dimensions.dblDimensionsTable(3, 45) = 0.062
            Dimensions.dblDimensionsTable(3, 46) = 0.062
            Dimensions.dblDimensionsTable(3, 47) = 0.062
        Else
            '   Usati i valori in inch sul catalogo ZALRIDOR:
            '   pertanto le tabelle dimensionali risultano espresse in pollici
            ReDim Dimensions.dblDimensionsTable(3, 58)
            'Metric
            'Nominal
            Dimensions.dblDimensionsTable(1, 1) = 4.0
            ' Nominal sizes run from 4.0 to 100.0 in ascending order, first in steps of 1, then in
            ' steps of 2, 3 and 5. For example, column 22 is nominal 25.0.
            Dimensions.dblDimensionsTable(1, 2) = 5.0
            Dimensions.dblDimensionsTable(1, 3) = 6.0
            Dimensions.dblDimensionsTable(1, 4) = 7.0
            Dimensions.dblDimensionsTable(1, 5) = 8.0
            Dimensions.dblDimensionsTable(1, 6) = 9.0
            Dimensions.dblDimensionsTable(1, 7) = 10.0
            Dimensions.dblDimensionsTable(1, 8) = 11.0
            Dimensions.dblDimensionsTable(1, 9) = 12.0
            Dimensions.dblDimensionsTable(1, 10) = 13.0
            Dimensions.dblDimensionsTable(1, 11) = 14.0
            Dimensions.dblDimensionsTable(1, 12) = 15.0
            Dimensions.dblDimensionsTable(1, 13) = 16.0
            Dimensions.dblDimensionsTable(1, 14) = 17.0
            Dimensions.dblDimensionsTable(1, 15) = 18.0
            Dimensions.dblDimensionsTable(1, 16) = 19.0
            Dimensions.dblDimensionsTable(1, 17) = 20.0
            Dimensions.dblDimensionsTable(1, 18) = 21.0
            Dimensions.dblDimensionsTable(1, 19) = 22.0
            Dimensions.dblDimensionsTable(1, 20) = 23.0
            Dimensions.dblDimensionsTable(1, 21) = 24.0
            Dimensions.dblDimensionsTable(1, 22) = 25.0
            Dimensions.dblDimensionsTable(1, 23) = 26.0
            Dimensions.dblDimensionsTable(1, 24) = 27.0
            Dimensions.dblDimensionsTable(1, 25) = 28.0
            Dimensions.dblDimensionsTable(1, 26) = 30.0
            Dimensions.dblDimensionsTable(1, 27) = 32.0
            Dimensions.dblDimensionsTable(1, 28) = 34.0
            Dimensions.dblDimensionsTable(1, 29) = 35.0
            Dimensions.dblDimensionsTable(1, 30) = 36.0
            Dimensions.dblDimensionsTable(1, 31) = 38.0
            Dimensions.dblDimensionsTable(1, 32) = 40.0
            Dimensions.dblDimensionsTable(1, 33) = 42.0
            Dimensions.dblDimensionsTable(1, 34) = 43.0
            Dimensions.dblDimensionsTable(1, 35) = 45.0
            Dimensions.dblDimensionsTable(1, 36) = 46.0
            Dimensions.dblDimensionsTable(1, 37) = 48.0
            Dimensions.dblDimensionsTable(1, 38) = 50.0
            Dimensions.dblDimensionsTable(1, 39) = 52.0
            Dimensions.dblDimensionsTable(1, 40) = 54.0
            Dimensions.dblDimensionsTable(1, 41) = 55.0
            Dimensions.dblDimensionsTable(1, 42) = 57.0
            Dimensions.dblDimensionsTable(1, 43) = 58.0
            Dimensions.dblDimensionsTable(1, 44) = 60.0
            Dimensions.dblDimensionsTable(1, 45) = 62.0
            Dimensions.dblDimensionsTable(1, 46) = 65.0
            Dimensions.dblDimensionsTable(1, 47) = 68.0
            Dimensions.dblDimensionsTable(1, 48) = 70.0
            Dimensions.dblDimensionsTable(1, 49) = 72.0
            Dimensions.dblDimensionsTable(1, 50) = 75.0
            Dimensions.dblDimensionsTable(1, 51) = 78.0
            Dimensions.dblDimensionsTable(1, 52) = 80.0
            Dimensions.dblDimensionsTable(1, 53) = 82.0
            Dimensions.dblDimensionsTable(1, 54) = 85.0
            Dimensions.dblDimensionsTable(1, 55) = 88.0
            Dimensions.dblDimensionsTable(1, 56) = 90.0
            Dimensions.dblDimensionsTable(1, 57) = 95.0
            Dimensions.dblDimensionsTable(1, 58) = 100.0

            'Free Diameter
            Dimensions.dblDimensionsTable(2, 1) = 3.6
            ' As in the English branch, each free diameter is below its nominal. Column 1 pairs
            ' 4.0 with 3.6, and column 58 pairs 100.0 with 92.5.
            Dimensions.dblDimensionsTable(2, 2) = 4.55
            Dimensions.dblDimensionsTable(2, 3) = 5.45
            Dimensions.dblDimensionsTable(2, 4) = 6.35
            Dimensions.dblDimensionsTable(2, 5) = 7.15
            Dimensions.dblDimensionsTable(2, 6) = 8.15
            Dimensions.dblDimensionsTable(2, 7) = 9.0
            Dimensions.dblDimensionsTable(2, 8) = 10.0
            Dimensions.dblDimensionsTable(2, 9) = 10.85
            Dimensions.dblDimensionsTable(2, 10) = 11.9
            Dimensions.dblDimensionsTable(2, 11) = 12.9
            Dimensions.dblDimensionsTable(2, 12) = 13.8
            Dimensions.dblDimensionsTable(2, 13) = 14.7
            Dimensions.dblDimensionsTable(2, 14) = 15.75
            Dimensions.dblDimensionsTable(2, 15) = 16.65
            Dimensions.dblDimensionsTable(2, 16) = 17.6
            Dimensions.dblDimensionsTable(2, 17) = 18.35
            Dimensions.dblDimensionsTable(2, 18) = 19.4
            Dimensions.dblDimensionsTable(2, 19) = 20.3
            Dimensions.dblDimensionsTable(2, 20) = 21.25
            Dimensions.dblDimensionsTable(2, 21) = 22.2
            Dimensions.dblDimensionsTable(2, 22) = 23.1
            Dimensions.dblDimensionsTable(2, 23) = 24.05
            Dimensions.dblDimensionsTable(2, 24) = 24.95
            Dimensions.dblDimensionsTable(2, 25) = 25.8
            Dimensions.dblDimensionsTable(2, 26) = 27.9
            Dimensions.dblDimensionsTable(2, 27) = 29.6
            Dimensions.dblDimensionsTable(2, 28) = 31.4
            Dimensions.dblDimensionsTable(2, 29) = 32.3
            Dimensions.dblDimensionsTable(2, 30) = 33.25
            Dimensions.dblDimensionsTable(2, 31) = 35.2
            Dimensions.dblDimensionsTable(2, 32) = 36.75
            Dimensions.dblDimensionsTable(2, 33) = 38.8
            Dimensions.dblDimensionsTable(2, 34) = 39.65
            Dimensions.dblDimensionsTable(2, 35) = 41.6
            Dimensions.dblDimensionsTable(2, 36) = 42.55
            Dimensions.dblDimensionsTable(2, 37) = 44.4
            Dimensions.dblDimensionsTable(2, 38) = 46.2
            Dimensions.dblDimensionsTable(2, 39) = 48.4
            Dimensions.dblDimensionsTable(2, 40) = 49.9
            Dimensions.dblDimensionsTable(2, 41) = 50.6
            Dimensions.dblDimensionsTable(2, 42) = 52.9
            Dimensions.dblDimensionsTable(2, 43) = 53.6
            Dimensions.dblDimensionsTable(2, 44) = 55.8
            Dimensions.dblDimensionsTable(2, 45) = 57.3
            Dimensions.dblDimensionsTable(2, 46) = 60.4
            Dimensions.dblDimensionsTable(2, 47) = 63.1
            Dimensions.dblDimensionsTable(2, 48) = 64.6
            Dimensions.dblDimensionsTable(2, 49) = 66.6
            Dimensions.dblDimensionsTable(2, 50) = 69.0
            Dimensions.dblDimensionsTable(2, 51) = 72.0
            Dimensions.dblDimensionsTable(2, 52) = 74.2
            Dimensions.dblDimensionsTable(2, 53) = 76.4
            Dimensions.dblDimensionsTable(2, 54) = 78.6
            Dimensions.dblDimensionsTable(2, 55) = 81.4
            Dimensions.dblDimensionsTable(2, 56) = 83.2
            Dimensions.dblDimensionsTable(2, 57) = 88.1
            Dimensions.dblDimensionsTable(2, 58) = 92.5

            'Thickness
            Dimensions.dblDimensionsTable(3, 1) = 0.25
            ' Thickness grows in bands. It is 0.6 for columns 4 to 9 (nominal 7 to 12) and 0.9 for
            ' columns 10 to 14 (13 to 17), and ends at 2.8 for columns 55 to 58 (88 to 100).
            Dimensions.dblDimensionsTable(3, 2) = 0.4
            Dimensions.dblDimensionsTable(3, 3) = 0.4
            Dimensions.dblDimensionsTable(3, 4) = 0.6
            Dimensions.dblDimensionsTable(3, 5) = 0.6
            Dimensions.dblDimensionsTable(3, 6) = 0.6
            Dimensions.dblDimensionsTable(3, 7) = 0.6
            Dimensions.dblDimensionsTable(3, 8) = 0.6
            Dimensions.dblDimensionsTable(3, 9) = 0.6
            Dimensions.dblDimensionsTable(3, 10) = 0.9
            Dimensions.dblDimensionsTable(3, 11) = 0.9
            Dimensions.dblDimensionsTable(3, 12) = 0.9
            Dimensions.dblDimensionsTable(3, 13) = 0.9
            Dimensions.dblDimensionsTable(3, 14) = 0.9
            Dimensions.dblDimensionsTable(3, 15) = 1.1
            Dimensions.dblDimensionsTable(3, 16) = 1.1
            Dimensions.dblDimensionsTable(3, 17) = 1.1
            Dimensions.dblDimensionsTable(3, 18) = 1.1
            Dimensions.dblDimensionsTable(3, 19) = 1.1
            Dimensions.dblDimensionsTable(3, 20) = 1.1
            Dimensions.dblDimensionsTable(3, 21) = 1.1
            Dimensions.dblDimensionsTable(3, 22) = 1.1
            Dimensions.dblDimensionsTable(3, 23) = 1.1
            Dimensions.dblDimensionsTable(3, 24) = 1.3
            Dimensions.dblDimensionsTable(3, 25) = 1.3
            Dimensions.dblDimensionsTable(3, 26) = 1.3
            Dimensions.dblDimensionsTable(3, 27) = 1.3
            Dimensions.dblDimensionsTable(3, 28) = 1.3
            Dimensions.dblDimensionsTable(3, 29) = 1.3
            Dimensions.dblDimensionsTable(3, 30) = 1.3
            Dimensions.dblDimensionsTable(3, 31) = 1.3
            Dimensions.dblDimensionsTable(3, 32) = 1.6
            Dimensions.dblDimensionsTable(3, 33) = 1.6
            Dimensions.dblDimensionsTable(3, 34) = 1.6
            Dimensions.dblDimensionsTable(3, 35) = 1.6
            Dimensions.dblDimensionsTable(3, 36) = 1.6
            Dimensions.dblDimensionsTable(3, 37) = 1.6
            Dimensions.dblDimensionsTable(3, 38) = 1.6
            Dimensions.dblDimensionsTable(3, 39) = 2.0
            Dimensions.dblDimensionsTable(3, 40) = 2.0
            Dimensions.dblDimensionsTable(3, 41) = 2.0
            Dimensions.dblDimensionsTable(3, 42) = 2.0
            Dimensions.dblDimensionsTable(3, 43) = 2.0
            Dimensions.dblDimensionsTable(3, 44) = 2.0
            Dimensions.dblDimensionsTable(3, 45) = 2.0
            Dimensions.dblDimensionsTable(3, 46) = 2.0
            Dimensions.dblDimensionsTable(3, 47) = 2.0
            Dimensions.dblDimensionsTable(3, 48) = 2.4
            Dimensions.dblDimensionsTable(3, 49) = 2.4
            Dimensions.dblDimensionsTable(3, 50) = 2.4
            Dimensions.dblDimensionsTable(3, 51) = 2.4
            Dimensions.dblDimensionsTable(3, 52) = 2.4
            Dimensions.dblDimensionsTable(3, 53) = 2.4
            Dimensions.dblDimensionsTable(3, 54) = 2.4
            Dimensions.dblDimensionsTable(3, 55) = 2.8
            Dimensions.dblDimensionsTable(3, 56) = 2.8
            Dimensions.dblDimensionsTable(3, 57) = 2.8
            Dimensions.dblDimensionsTable(3, 58) = 2.8
            ' The conversion runs only after all three rows of this branch are filled. Any
            ' assignment moved below it would bypass it. The English branch has no such call, so
            ' the two branches leave the table in different states until this line.
            Dimensions.ConvertMillimetersToInches()
        End If

    End Sub

    ''' <summary>
    ''' Lug external rings reuse the external table unchanged for both standards. Any edit to
    ''' SetExternalDimensions therefore also changes lug output, and only the title printed by
    ''' WriteLugExternalDimensions tells the two files apart.
    ''' </summary>
    Public Sub SetLugExternalDimensions(ByRef stdType As FastenerStandards.StandardSystem)

        ' stdType is passed on by reference, so the standard selection and the metric conversion
        ' are exactly those of SetExternalDimensions.
        SetExternalDimensions(stdType)

    End Sub

    ''' <summary>
    ''' Builds the internal-ring table with the same three-row layout as the external one: nominal,
    ''' free diameter and thickness. It uses the same English/other split on stdType.
    ''' </summary>
    Public Sub SetInternalDimensions(ByRef stdType As FastenerStandards.StandardSystem)

        ' As in SetExternalDimensions, any standard other than ANSI_English gets the metric data
        ' and its conversion call.
        If (stdType = FastenerStandards.StandardSystem.ANSI_English) Then
            ' The English internal table has 51 sizes. The first bound is the literal 3, so rows 1
            ' to 3 are used and row 0 is left at zero.
            ReDim Dimensions.dblDimensionsTable(3, 51)

            'Nominal
            Dimensions.dblDimensionsTable(1, 1) = 0.25
            ' Nominals run from 0.25 to 2.44 in ascending order, with some sizes close together,
            ' such as 1.375 and 1.378 in columns 27 and 28.
            Dimensions.dblDimensionsTable(1, 2) = 0.312
            Dimensions.dblDimensionsTable(1, 3) = 0.375
            Dimensions.dblDimensionsTable(1, 4) = 0.438
            Dimensions.dblDimensionsTable(1, 5) = 0.453
            Dimensions.dblDimensionsTable(1, 6) = 0.5
            Dimensions.dblDimensionsTable(1, 7) = 0.512
            Dimensions.dblDimensionsTable(1, 8) = 0.562
            Dimensions.dblDimensionsTable(1, 9) = 0.625
            Dimensions.dblDimensionsTable(1, 10) = 0.688
            Dimensions.dblDimensionsTable(1, 11) = 0.75
            Dimensions.dblDimensionsTable(1, 12) = 0.777
            Dimensions.dblDimensionsTable(1, 13) = 0.812
            Dimensions.dblDimensionsTable(1, 14) = 0.866
            Dimensions.dblDimensionsTable(1, 15) = 0.875
            Dimensions.dblDimensionsTable(1, 16) = 0.901
            Dimensions.dblDimensionsTable(1, 17) = 0.938
            Dimensions.dblDimensionsTable(1, 18) = 1.0
            Dimensions.dblDimensionsTable(1, 19) = 1.023
            Dimensions.dblDimensionsTable(1, 20) = 1.062
            Dimensions.dblDimensionsTable(1, 21) = 1.125
            Dimensions.dblDimensionsTable(1, 22) = 1.181
            Dimensions.dblDimensionsTable(1, 23) = 1.188
            Dimensions.dblDimensionsTable(1, 24) = 1.25
            Dimensions.dblDimensionsTable(1, 25) = 1.259
            Dimensions.dblDimensionsTable(1, 26) = 1.312
            Dimensions.dblDimensionsTable(1, 27) = 1.375
            Dimensions.dblDimensionsTable(1, 28) = 1.378
            Dimensions.dblDimensionsTable(1, 29) = 1.438
            Dimensions.dblDimensionsTable(1, 30) = 1.456
            Dimensions.dblDimensionsTable(1, 31) = 1.5
            Dimensions.dblDimensionsTable(1, 32) = 1.562
            Dimensions.dblDimensionsTable(1, 33) = 1.575
            Dimensions.dblDimensionsTable(1, 34) = 1.625
            Dimensions.dblDimensionsTable(1, 35) = 1.653
            Dimensions.dblDimensionsTable(1, 36) = 1.688
            Dimensions.dblDimensionsTable(1, 37) = 1.75
            Dimensions.dblDimensionsTable(1, 38) = 1.812
            Dimensions.dblDimensionsTable(1, 39) = 1.85
            Dimensions.dblDimensionsTable(1, 40) = 1.875
            Dimensions.dblDimensionsTable(1, 41) = 1.938
            Dimensions.dblDimensionsTable(1, 42) = 2.0
            Dimensions.dblDimensionsTable(1, 43) = 2.047
            Dimensions.dblDimensionsTable(1, 44) = 2.062
            Dimensions.dblDimensionsTable(1, 45) = 2.125
            Dimensions.dblDimensionsTable(1, 46) = 2.165
            Dimensions.dblDimensionsTable(1, 47) = 2.188
            Dimensions.dblDimensionsTable(1, 48) = 2.25
            Dimensions.dblDimensionsTable(1, 49) = 2.312
            Dimensions.dblDimensionsTable(1, 50) = 2.375
            Dimensions.dblDimensionsTable(1, 51) = 2.44

            'Free Diameter
            Dimensions.dblDimensionsTable(2, 1) = 0.28
            ' For internal rings the free diameter is larger than the nominal in each column, the
            ' reverse of the external table. For example, column 1 pairs 0.25 with 0.28. Several
            ' neighbouring columns share a free diameter, such as 1.319 for columns 22 and 23.
            Dimensions.dblDimensionsTable(2, 2) = 0.346
            Dimensions.dblDimensionsTable(2, 3) = 0.415
            Dimensions.dblDimensionsTable(2, 4) = 0.482
            Dimensions.dblDimensionsTable(2, 5) = 0.498
            Dimensions.dblDimensionsTable(2, 6) = 0.548
            Dimensions.dblDimensionsTable(2, 7) = 0.56
            Dimensions.dblDimensionsTable(2, 8) = 0.62
            Dimensions.dblDimensionsTable(2, 9) = 0.694
            Dimensions.dblDimensionsTable(2, 10) = 0.763
            Dimensions.dblDimensionsTable(2, 11) = 0.831
            Dimensions.dblDimensionsTable(2, 12) = 0.859
            Dimensions.dblDimensionsTable(2, 13) = 0.901
            Dimensions.dblDimensionsTable(2, 14) = 0.961
            Dimensions.dblDimensionsTable(2, 15) = 0.971
            Dimensions.dblDimensionsTable(2, 16) = 1.0
            Dimensions.dblDimensionsTable(2, 17) = 1.041
            Dimensions.dblDimensionsTable(2, 18) = 1.111
            Dimensions.dblDimensionsTable(2, 19) = 1.136
            Dimensions.dblDimensionsTable(2, 20) = 1.18
            Dimensions.dblDimensionsTable(2, 21) = 1.249
            Dimensions.dblDimensionsTable(2, 22) = 1.319
            Dimensions.dblDimensionsTable(2, 23) = 1.319
            Dimensions.dblDimensionsTable(2, 24) = 1.388
            Dimensions.dblDimensionsTable(2, 25) = 1.388
            Dimensions.dblDimensionsTable(2, 26) = 1.456
            Dimensions.dblDimensionsTable(2, 27) = 1.526
            Dimensions.dblDimensionsTable(2, 28) = 1.526
            Dimensions.dblDimensionsTable(2, 29) = 1.596
            Dimensions.dblDimensionsTable(2, 30) = 1.616
            Dimensions.dblDimensionsTable(2, 31) = 1.66
            Dimensions.dblDimensionsTable(2, 32) = 1.734
            Dimensions.dblDimensionsTable(2, 33) = 1.734
            Dimensions.dblDimensionsTable(2, 34) = 1.804
            Dimensions.dblDimensionsTable(2, 35) = 1.835
            Dimensions.dblDimensionsTable(2, 36) = 1.874
            Dimensions.dblDimensionsTable(2, 37) = 1.942
            Dimensions.dblDimensionsTable(2, 38) = 2.012
            Dimensions.dblDimensionsTable(2, 39) = 2.054
            Dimensions.dblDimensionsTable(2, 40) = 2.054
            Dimensions.dblDimensionsTable(2, 41) = 2.141
            Dimensions.dblDimensionsTable(2, 42) = 2.21
            Dimensions.dblDimensionsTable(2, 43) = 2.28
            Dimensions.dblDimensionsTable(2, 44) = 2.28
            Dimensions.dblDimensionsTable(2, 45) = 2.35
            Dimensions.dblDimensionsTable(2, 46) = 2.415
            Dimensions.dblDimensionsTable(2, 47) = 2.415
            Dimensions.dblDimensionsTable(2, 48) = 2.49
            Dimensions.dblDimensionsTable(2, 49) = 2.56
            Dimensions.dblDimensionsTable(2, 50) = 2.63
            Dimensions.dblDimensionsTable(2, 51) = 2.702

            'Thickness
            Dimensions.dblDimensionsTable(3, 1) = 0.015
            ' Thickness steps from 0.015 up to 0.078. For example, it is 0.05 for columns 20 to 31
            ' (nominal 1.062 to 1.5) and 0.078 from column 43 (2.047) onward.
            Dimensions.dblDimensionsTable(3, 2) = 0.015
            Dimensions.dblDimensionsTable(3, 3) = 0.025
            Dimensions.dblDimensionsTable(3, 4) = 0.025
            Dimensions.dblDimensionsTable(3, 5) = 0.025
            Dimensions.dblDimensionsTable(3, 6) = 0.035
            Dimensions.dblDimensionsTable(3, 7) = 0.035
            Dimensions.dblDimensionsTable(3, 8) = 0.035
            Dimensions.dblDimensionsTable(3, 9) = 0.035
            Dimensions.dblDimensionsTable(3, 10) = 0.035
            Dimensions.dblDimensionsTable(3, 11) = 0.035
            Dimensions.dblDimensionsTable(3, 12) = 0.042
            Dimensions.dblDimensionsTable(3, 13) = 0.042
            Dimensions.dblDimensionsTable(3, 14) = 0.042
            Dimensions.dblDimensionsTable(3, 15) = 0.042
            Dimensions.dblDimensionsTable(3, 16) = 0.042
            Dimensions.dblDimensionsTable(3, 17) = 0.042
            Dimensions.dblDimensionsTable(3, 18) = 0.042
            Dimensions.dblDimensionsTable(3, 19) = 0.042
            Dimensions.dblDimensionsTable(3, 20) = 0.05
            Dimensions.dblDimensionsTable(3, 21) = 0.05
            Dimensions.dblDimensionsTable(3, 22) = 0.05
            Dimensions.dblDimensionsTable(3, 23) = 0.05
            Dimensions.dblDimensionsTable(3, 24) = 0.05
            Dimensions.dblDimensionsTable(3, 25) = 0.05
            Dimensions.dblDimensionsTable(3, 26) = 0.05
            Dimensions.dblDimensionsTable(3, 27) = 0.05
            Dimensions.dblDimensionsTable(3, 28) = 0.05
            Dimensions.dblDimensionsTable(3, 29) = 0.05
            Dimensions.dblDimensionsTable(3, 30) = 0.05
            Dimensions.dblDimensionsTable(3, 31) = 0.05
            Dimensions.dblDimensionsTable(3, 32) = 0.062
            Dimensions.dblDimensionsTable(3, 33) = 0.062
            Dimensions.dblDimensionsTable(3, 34) = 0.062
            Dimensions.dblDimensionsTable(3, 35) = 0.062
            Dimensions.dblDimensionsTable(3, 36) = 0.062
            Dimensions.dblDimensionsTable(3, 37) = 0.062
            Dimensions.dblDimensionsTable(3, 38) = 0.062
            Dimensions.dblDimensionsTable(3, 39) = 0.062
            Dimensions.dblDimensionsTable(3, 40) = 0.062
            Dimensions.dblDimensionsTable(3, 41) = 0.062
            Dimensions.dblDimensionsTable(3, 42) = 0.062
            Dimensions.dblDimensionsTable(3, 43) = 0.078
            Dimensions.dblDimensionsTable(3, 44) = 0.078
            Dimensions.dblDimensionsTable(3, 45) = 0.078
            Dimensions.dblDimensionsTable(3, 46) = 0.078
            Dimensions.dblDimensionsTable(3, 47) = 0.078
            Dimensions.dblDimensionsTable(3, 48) = 0.078
            Dimensions.dblDimensionsTable(3, 49) = 0.078
            Dimensions.dblDimensionsTable(3, 50) = 0.078
            Dimensions.dblDimensionsTable(3, 51) = 0.078
        Else
            '   Usati i valori in inch
            '   (dati ZALRIDOR, conversione e arrotondamento al 0.1)
            ReDim Dimensions.dblDimensionsTable(3, 83)
            'Metric

            'Nominal
            Dimensions.dblDimensionsTable(1, 1) = 8.0
            ' Nominal sizes run from 8.0 to 250.0. The step is 1 up to 28, widens to 5 above 110
            ' and to 10 from 190 to 250, so column index does not track size linearly.
            Dimensions.dblDimensionsTable(1, 2) = 9.0
            Dimensions.dblDimensionsTable(1, 3) = 10.0
            Dimensions.dblDimensionsTable(1, 4) = 11.0
            Dimensions.dblDimensionsTable(1, 5) = 12.0
            Dimensions.dblDimensionsTable(1, 6) = 13.0
            Dimensions.dblDimensionsTable(1, 7) = 14.0
            Dimensions.dblDimensionsTable(1, 8) = 15.0
            Dimensions.dblDimensionsTable(1, 9) = 16.0
            Dimensions.dblDimensionsTable(1, 10) = 17.0
            Dimensions.dblDimensionsTable(1, 11) = 18.0
            Dimensions.dblDimensionsTable(1, 12) = 19.0
            Dimensions.dblDimensionsTable(1, 13) = 20.0
            Dimensions.dblDimensionsTable(1, 14) = 21.0
            Dimensions.dblDimensionsTable(1, 15) = 22.0
            Dimensions.dblDimensionsTable(1, 16) = 23.0
            Dimensions.dblDimensionsTable(1, 17) = 24.0
            Dimensions.dblDimensionsTable(1, 18) = 25.0
            Dimensions.dblDimensionsTable(1, 19) = 26.0
            Dimensions.dblDimensionsTable(1, 20) = 27.0
            Dimensions.dblDimensionsTable(1, 21) = 28.0
            Dimensions.dblDimensionsTable(1, 22) = 30.0
            Dimensions.dblDimensionsTable(1, 23) = 32.0
            Dimensions.dblDimensionsTable(1, 24) = 34.0
            Dimensions.dblDimensionsTable(1, 25) = 35.0
            Dimensions.dblDimensionsTable(1, 26) = 36.0
            Dimensions.dblDimensionsTable(1, 27) = 37.0
            Dimensions.dblDimensionsTable(1, 28) = 38.0
            Dimensions.dblDimensionsTable(1, 29) = 40.0
            Dimensions.dblDimensionsTable(1, 30) = 42.0
            Dimensions.dblDimensionsTable(1, 31) = 45.0
            Dimensions.dblDimensionsTable(1, 32) = 46.0
            Dimensions.dblDimensionsTable(1, 33) = 47.0
            Dimensions.dblDimensionsTable(1, 34) = 48.0
            Dimensions.dblDimensionsTable(1, 35) = 50.0
            Dimensions.dblDimensionsTable(1, 36) = 52.0
            Dimensions.dblDimensionsTable(1, 37) = 55.0
            Dimensions.dblDimensionsTable(1, 38) = 57.0
            Dimensions.dblDimensionsTable(1, 39) = 58.0
            Dimensions.dblDimensionsTable(1, 40) = 60.0
            Dimensions.dblDimensionsTable(1, 41) = 62.0
            Dimensions.dblDimensionsTable(1, 42) = 63.0
            Dimensions.dblDimensionsTable(1, 43) = 65.0
            Dimensions.dblDimensionsTable(1, 44) = 68.0
            Dimensions.dblDimensionsTable(1, 45) = 70.0
            Dimensions.dblDimensionsTable(1, 46) = 72.0
            Dimensions.dblDimensionsTable(1, 47) = 75.0
            Dimensions.dblDimensionsTable(1, 48) = 78.0
            Dimensions.dblDimensionsTable(1, 49) = 80.0
            Dimensions.dblDimensionsTable(1, 50) = 82.0
            Dimensions.dblDimensionsTable(1, 51) = 85.0
            Dimensions.dblDimensionsTable(1, 52) = 88.0
            Dimensions.dblDimensionsTable(1, 53) = 90.0
            Dimensions.dblDimensionsTable(1, 54) = 92.0
            Dimensions.dblDimensionsTable(1, 55) = 95.0
            Dimensions.dblDimensionsTable(1, 56) = 98.0
            Dimensions.dblDimensionsTable(1, 57) = 100.0
            Dimensions.dblDimensionsTable(1, 58) = 102.0
            Dimensions.dblDimensionsTable(1, 59) = 105.0
            Dimensions.dblDimensionsTable(1, 60) = 108.0
            Dimensions.dblDimensionsTable(1, 61) = 110.0
            Dimensions.dblDimensionsTable(1, 62) = 115.0
            Dimensions.dblDimensionsTable(1, 63) = 120.0
            Dimensions.dblDimensionsTable(1, 64) = 125.0
            Dimensions.dblDimensionsTable(1, 65) = 130.0
            Dimensions.dblDimensionsTable(1, 66) = 135.0
            Dimensions.dblDimensionsTable(1, 67) = 140.0
            Dimensions.dblDimensionsTable(1, 68) = 145.0
            Dimensions.dblDimensionsTable(1, 69) = 150.0
            Dimensions.dblDimensionsTable(1, 70) = 155.0
            Dimensions.dblDimensionsTable(1, 71) = 160.0
            Dimensions.dblDimensionsTable(1, 72) = 165.0
            Dimensions.dblDimensionsTable(1, 73) = 170.0
            Dimensions.dblDimensionsTable(1, 74) = 175.0
            Dimensions.dblDimensionsTable(1, 75) = 180.0
            Dimensions.dblDimensionsTable(1, 76) = 185.0
            Dimensions.dblDimensionsTable(1, 77) = 190.0
            Dimensions.dblDimensionsTable(1, 78) = 200.0
            Dimensions.dblDimensionsTable(1, 79) = 210.0
            Dimensions.dblDimensionsTable(1, 80) = 220.0
            Dimensions.dblDimensionsTable(1, 81) = 230.0
            Dimensions.dblDimensionsTable(1, 82) = 240.0
            Dimensions.dblDimensionsTable(1, 83) = 250.0

            'Free Diameter
            Dimensions.dblDimensionsTable(2, 1) = 8.8
            ' Free diameters here also exceed their nominals. Column 1 pairs 8.0 with 8.8, and
            ' column 83 pairs 250.0 with 273.3.
            Dimensions.dblDimensionsTable(2, 2) = 10.0
            Dimensions.dblDimensionsTable(2, 3) = 11.1
            Dimensions.dblDimensionsTable(2, 4) = 12.2
            Dimensions.dblDimensionsTable(2, 5) = 13.3
            Dimensions.dblDimensionsTable(2, 6) = 14.25
            Dimensions.dblDimensionsTable(2, 7) = 15.45
            Dimensions.dblDimensionsTable(2, 8) = 16.6
            Dimensions.dblDimensionsTable(2, 9) = 17.7
            Dimensions.dblDimensionsTable(2, 10) = 18.9
            Dimensions.dblDimensionsTable(2, 11) = 20.05
            Dimensions.dblDimensionsTable(2, 12) = 21.1
            Dimensions.dblDimensionsTable(2, 13) = 22.25
            Dimensions.dblDimensionsTable(2, 14) = 23.3
            Dimensions.dblDimensionsTable(2, 15) = 24.4
            Dimensions.dblDimensionsTable(2, 16) = 25.45
            Dimensions.dblDimensionsTable(2, 17) = 26.55
            Dimensions.dblDimensionsTable(2, 18) = 27.75
            Dimensions.dblDimensionsTable(2, 19) = 28.85
            Dimensions.dblDimensionsTable(2, 20) = 29.95
            Dimensions.dblDimensionsTable(2, 21) = 31.1
            Dimensions.dblDimensionsTable(2, 22) = 33.4
            Dimensions.dblDimensionsTable(2, 23) = 35.35
            Dimensions.dblDimensionsTable(2, 24) = 37.75
            Dimensions.dblDimensionsTable(2, 25) = 38.75
            Dimensions.dblDimensionsTable(2, 26) = 40.0
            Dimensions.dblDimensionsTable(2, 27) = 41.05
            Dimensions.dblDimensionsTable(2, 28) = 42.15
            Dimensions.dblDimensionsTable(2, 29) = 44.25
            Dimensions.dblDimensionsTable(2, 30) = 46.6
            Dimensions.dblDimensionsTable(2, 31) = 49.95
            Dimensions.dblDimensionsTable(2, 32) = 51.05
            Dimensions.dblDimensionsTable(2, 33) = 52.15
            Dimensions.dblDimensionsTable(2, 34) = 53.3
            Dimensions.dblDimensionsTable(2, 35) = 55.35
            Dimensions.dblDimensionsTable(2, 36) = 57.9
            Dimensions.dblDimensionsTable(2, 37) = 61.1
            Dimensions.dblDimensionsTable(2, 38) = 63.25
            Dimensions.dblDimensionsTable(2, 39) = 64.4
            Dimensions.dblDimensionsTable(2, 40) = 66.8
            Dimensions.dblDimensionsTable(2, 41) = 68.6
            Dimensions.dblDimensionsTable(2, 42) = 69.9
            Dimensions.dblDimensionsTable(2, 43) = 72.2
            Dimensions.dblDimensionsTable(2, 44) = 75.7
            Dimensions.dblDimensionsTable(2, 45) = 77.5
            Dimensions.dblDimensionsTable(2, 46) = 79.6
            Dimensions.dblDimensionsTable(2, 47) = 83.3
            Dimensions.dblDimensionsTable(2, 48) = 86.8
            Dimensions.dblDimensionsTable(2, 49) = 89.1
            Dimensions.dblDimensionsTable(2, 50) = 91.1
            Dimensions.dblDimensionsTable(2, 51) = 94.4
            Dimensions.dblDimensionsTable(2, 52) = 97.9
            Dimensions.dblDimensionsTable(2, 53) = 100.0
            Dimensions.dblDimensionsTable(2, 54) = 102.2
            Dimensions.dblDimensionsTable(2, 55) = 105.6
            Dimensions.dblDimensionsTable(2, 56) = 109.0
            Dimensions.dblDimensionsTable(2, 57) = 110.7
            Dimensions.dblDimensionsTable(2, 58) = 112.4
            Dimensions.dblDimensionsTable(2, 59) = 115.8
            Dimensions.dblDimensionsTable(2, 60) = 119.2
            Dimensions.dblDimensionsTable(2, 61) = 120.8
            Dimensions.dblDimensionsTable(2, 62) = 126.0
            Dimensions.dblDimensionsTable(2, 63) = 132.4
            Dimensions.dblDimensionsTable(2, 64) = 137.1
            Dimensions.dblDimensionsTable(2, 65) = 142.5
            Dimensions.dblDimensionsTable(2, 66) = 148.5
            Dimensions.dblDimensionsTable(2, 67) = 154.1
            Dimensions.dblDimensionsTable(2, 68) = 159.5
            Dimensions.dblDimensionsTable(2, 69) = 164.5
            Dimensions.dblDimensionsTable(2, 70) = 168.8
            Dimensions.dblDimensionsTable(2, 71) = 175.1
            Dimensions.dblDimensionsTable(2, 72) = 180.3
            Dimensions.dblDimensionsTable(2, 73) = 185.6
            Dimensions.dblDimensionsTable(2, 74) = 191.3
            Dimensions.dblDimensionsTable(2, 75) = 196.6
            Dimensions.dblDimensionsTable(2, 76) = 202.7
            Dimensions.dblDimensionsTable(2, 77) = 207.7
            Dimensions.dblDimensionsTable(2, 78) = 217.8
            Dimensions.dblDimensionsTable(2, 79) = 230.3
            Dimensions.dblDimensionsTable(2, 80) = 240.5
            Dimensions.dblDimensionsTable(2, 81) = 251.4
            Dimensions.dblDimensionsTable(2, 82) = 262.3
            Dimensions.dblDimensionsTable(2, 83) = 273.3

            'Thickness
            Dimensions.dblDimensionsTable(3, 1) = 0.4
            ' Thickness ranges from 0.4 in column 1 to 4.8 for columns 76 to 83 (nominal 185 to
            ' 250). The longest band is 2.8, from column 48 through column 65.
            Dimensions.dblDimensionsTable(3, 2) = 0.6
            Dimensions.dblDimensionsTable(3, 3) = 0.6
            Dimensions.dblDimensionsTable(3, 4) = 0.6
            Dimensions.dblDimensionsTable(3, 5) = 0.6
            Dimensions.dblDimensionsTable(3, 6) = 0.9
            Dimensions.dblDimensionsTable(3, 7) = 0.9
            Dimensions.dblDimensionsTable(3, 8) = 0.9
            Dimensions.dblDimensionsTable(3, 9) = 0.9
            Dimensions.dblDimensionsTable(3, 10) = 0.9
            Dimensions.dblDimensionsTable(3, 11) = 0.9
            Dimensions.dblDimensionsTable(3, 12) = 0.9
            Dimensions.dblDimensionsTable(3, 13) = 0.9
            Dimensions.dblDimensionsTable(3, 14) = 0.9
            Dimensions.dblDimensionsTable(3, 15) = 1.1
            Dimensions.dblDimensionsTable(3, 16) = 1.1
            Dimensions.dblDimensionsTable(3, 17) = 1.1
            Dimensions.dblDimensionsTable(3, 18) = 1.1
            Dimensions.dblDimensionsTable(3, 19) = 1.1
            Dimensions.dblDimensionsTable(3, 20) = 1.3
            Dimensions.dblDimensionsTable(3, 21) = 1.3
            Dimensions.dblDimensionsTable(3, 22) = 1.3
            Dimensions.dblDimensionsTable(3, 23) = 1.3
            Dimensions.dblDimensionsTable(3, 24) = 1.3
            Dimensions.dblDimensionsTable(3, 25) = 1.3
            Dimensions.dblDimensionsTable(3, 26) = 1.3
            Dimensions.dblDimensionsTable(3, 27) = 1.3
            Dimensions.dblDimensionsTable(3, 28) = 1.3
            Dimensions.dblDimensionsTable(3, 29) = 1.6
            Dimensions.dblDimensionsTable(3, 30) = 1.6
            Dimensions.dblDimensionsTable(3, 31) = 1.6
            Dimensions.dblDimensionsTable(3, 32) = 1.6
            Dimensions.dblDimensionsTable(3, 33) = 1.6
            Dimensions.dblDimensionsTable(3, 34) = 1.6
            Dimensions.dblDimensionsTable(3, 35) = 1.6
            Dimensions.dblDimensionsTable(3, 36) = 2.0
            Dimensions.dblDimensionsTable(3, 37) = 2.0
            Dimensions.dblDimensionsTable(3, 38) = 2.0
            Dimensions.dblDimensionsTable(3, 39) = 2.0
            Dimensions.dblDimensionsTable(3, 40) = 2.0
            Dimensions.dblDimensionsTable(3, 41) = 2.0
            Dimensions.dblDimensionsTable(3, 42) = 2.0
            Dimensions.dblDimensionsTable(3, 43) = 2.4
            Dimensions.dblDimensionsTable(3, 44) = 2.4
            Dimensions.dblDimensionsTable(3, 45) = 2.4
            Dimensions.dblDimensionsTable(3, 46) = 2.4
            Dimensions.dblDimensionsTable(3, 47) = 2.4
            Dimensions.dblDimensionsTable(3, 48) = 2.8
            Dimensions.dblDimensionsTable(3, 49) = 2.8
            Dimensions.dblDimensionsTable(3, 50) = 2.8
            Dimensions.dblDimensionsTable(3, 51) = 2.8
            Dimensions.dblDimensionsTable(3, 52) = 2.8
            Dimensions.dblDimensionsTable(3, 53) = 2.8
            Dimensions.dblDimensionsTable(3, 54) = 2.8
            Dimensions.dblDimensionsTable(3, 55) = 2.8
            Dimensions.dblDimensionsTable(3, 56) = 2.8
            Dimensions.dblDimensionsTable(3, 57) = 2.8
            Dimensions.dblDimensionsTable(3, 58) = 2.8
            Dimensions.dblDimensionsTable(3, 59) = 2.8
            Dimensions.dblDimensionsTable(3, 60) = 2.8
            Dimensions.dblDimensionsTable(3, 61) = 2.8
            Dimensions.dblDimensionsTable(3, 62) = 2.8
            Dimensions.dblDimensionsTable(3, 63) = 2.8
            Dimensions.dblDimensionsTable(3, 64) = 2.8
            Dimensions.dblDimensionsTable(3, 65) = 2.8
            Dimensions.dblDimensionsTable(3, 66) = 3.2
            Dimensions.dblDimensionsTable(3, 67) = 3.2
            Dimensions.dblDimensionsTable(3, 68) = 3.2
            Dimensions.dblDimensionsTable(3, 69) = 3.2
            Dimensions.dblDimensionsTable(3, 70) = 3.2
            Dimensions.dblDimensionsTable(3, 71) = 4.0
            Dimensions.dblDimensionsTable(3, 72) = 4.0
            Dimensions.dblDimensionsTable(3, 73) = 4.0
            Dimensions.dblDimensionsTable(3, 74) = 4.0
            Dimensions.dblDimensionsTable(3, 75) = 4.0
            Dimensions.dblDimensionsTable(3, 76) = 4.8
            Dimensions.dblDimensionsTable(3, 77) = 4.8
            Dimensions.dblDimensionsTable(3, 78) = 4.8
            Dimensions.dblDimensionsTable(3, 79) = 4.8
            Dimensions.dblDimensionsTable(3, 80) = 4.8
            Dimensions.dblDimensionsTable(3, 81) = 4.8
            Dimensions.dblDimensionsTable(3, 82) = 4.8
            Dimensions.dblDimensionsTable(3, 83) = 4.8
            ' This conversion is placed after the last thickness value so that every row of the
            ' 83-column table passes through it. The English branch above has no such call.
            Dimensions.ConvertMillimetersToInches()
        End If

    End Sub
    ''' <summary>
    ''' Builds the E-ring table with four rows: nominal, free diameter, thickness and outer
    ''' diameter. It is the only family in the module that uses row 4.
    ''' </summary>
    Public Sub SetERingDimensions(ByRef stdType As FastenerStandards.StandardSystem)

        ' ANSI_English gets the 23-size inch table. Every other standard gets the 19-size metric
        ' table followed by the conversion call.
        If (stdType = FastenerStandards.StandardSystem.ANSI_English) Then
            ' Using R_TBL_ERING_OUTERDIAMETER as the bound gives rows 0 to 4, just enough for the
            ' outer-diameter row written below.
            ReDim Dimensions.dblDimensionsTable(R_TBL_ERING_OUTERDIAMETER, 23)

            'Nominal
            Dimensions.dblDimensionsTable(1, 1) = 0.04
            ' Nominals rise from 0.04 to 1.375, with columns 17 and 18 only 0.006 apart (0.744 and
            ' 0.75).
            Dimensions.dblDimensionsTable(1, 2) = 0.062
            Dimensions.dblDimensionsTable(1, 3) = 0.094
            Dimensions.dblDimensionsTable(1, 4) = 0.11
            Dimensions.dblDimensionsTable(1, 5) = 0.125
            Dimensions.dblDimensionsTable(1, 6) = 0.14
            Dimensions.dblDimensionsTable(1, 7) = 0.156
            Dimensions.dblDimensionsTable(1, 8) = 0.172
            Dimensions.dblDimensionsTable(1, 9) = 0.188
            Dimensions.dblDimensionsTable(1, 10) = 0.218
            Dimensions.dblDimensionsTable(1, 11) = 0.25
            Dimensions.dblDimensionsTable(1, 12) = 0.312
            Dimensions.dblDimensionsTable(1, 13) = 0.375
            Dimensions.dblDimensionsTable(1, 14) = 0.437
            Dimensions.dblDimensionsTable(1, 15) = 0.5
            Dimensions.dblDimensionsTable(1, 16) = 0.625
            Dimensions.dblDimensionsTable(1, 17) = 0.744
            Dimensions.dblDimensionsTable(1, 18) = 0.75
            Dimensions.dblDimensionsTable(1, 19) = 0.875
            Dimensions.dblDimensionsTable(1, 20) = 0.985
            Dimensions.dblDimensionsTable(1, 21) = 1.0
            Dimensions.dblDimensionsTable(1, 22) = 1.188
            Dimensions.dblDimensionsTable(1, 23) = 1.375
            'Free Diameter
            Dimensions.dblDimensionsTable(2, 1) = 0.025
            ' The free diameter is below the nominal in each column. For example, column 5 pairs
            ' 0.125 with 0.094. Columns 17 and 18 share 0.616, and columns 20 and 21 share 0.822.
            Dimensions.dblDimensionsTable(2, 2) = 0.051
            Dimensions.dblDimensionsTable(2, 3) = 0.073
            Dimensions.dblDimensionsTable(2, 4) = 0.076
            Dimensions.dblDimensionsTable(2, 5) = 0.094
            Dimensions.dblDimensionsTable(2, 6) = 0.1
            Dimensions.dblDimensionsTable(2, 7) = 0.114
            Dimensions.dblDimensionsTable(2, 8) = 0.125
            Dimensions.dblDimensionsTable(2, 9) = 0.145
            Dimensions.dblDimensionsTable(2, 10) = 0.185
            Dimensions.dblDimensionsTable(2, 11) = 0.207
            Dimensions.dblDimensionsTable(2, 12) = 0.243
            Dimensions.dblDimensionsTable(2, 13) = 0.3
            Dimensions.dblDimensionsTable(2, 14) = 0.337
            Dimensions.dblDimensionsTable(2, 15) = 0.392
            Dimensions.dblDimensionsTable(2, 16) = 0.48
            Dimensions.dblDimensionsTable(2, 17) = 0.616
            Dimensions.dblDimensionsTable(2, 18) = 0.616
            Dimensions.dblDimensionsTable(2, 19) = 0.668
            Dimensions.dblDimensionsTable(2, 20) = 0.822
            Dimensions.dblDimensionsTable(2, 21) = 0.822
            Dimensions.dblDimensionsTable(2, 22) = 1.066
            Dimensions.dblDimensionsTable(2, 23) = 1.213
            'Thickness
            Dimensions.dblDimensionsTable(3, 1) = 0.01
            ' Thickness steps from 0.01 in columns 1 and 2 up to 0.062 in columns 22 and 23.
            Dimensions.dblDimensionsTable(3, 2) = 0.01
            Dimensions.dblDimensionsTable(3, 3) = 0.015
            Dimensions.dblDimensionsTable(3, 4) = 0.015
            Dimensions.dblDimensionsTable(3, 5) = 0.015
            Dimensions.dblDimensionsTable(3, 6) = 0.015
            Dimensions.dblDimensionsTable(3, 7) = 0.025
            Dimensions.dblDimensionsTable(3, 8) = 0.025
            Dimensions.dblDimensionsTable(3, 9) = 0.025
            Dimensions.dblDimensionsTable(3, 10) = 0.025
            Dimensions.dblDimensionsTable(3, 11) = 0.025
            Dimensions.dblDimensionsTable(3, 12) = 0.025
            Dimensions.dblDimensionsTable(3, 13) = 0.035
            Dimensions.dblDimensionsTable(3, 14) = 0.035
            Dimensions.dblDimensionsTable(3, 15) = 0.042
            Dimensions.dblDimensionsTable(3, 16) = 0.042
            Dimensions.dblDimensionsTable(3, 17) = 0.05
            Dimensions.dblDimensionsTable(3, 18) = 0.05
            Dimensions.dblDimensionsTable(3, 19) = 0.05
            Dimensions.dblDimensionsTable(3, 20) = 0.05
            Dimensions.dblDimensionsTable(3, 21) = 0.05
            Dimensions.dblDimensionsTable(3, 22) = 0.062
            Dimensions.dblDimensionsTable(3, 23) = 0.062
            ' Outer Diameter
            Dimensions.dblDimensionsTable(4, 1) = 0.079
            ' Row 4 holds the outer diameter. Because only this family has a fourth row,
            ' WriteERingDimensions prints a fourth header at TAB(60).
            Dimensions.dblDimensionsTable(4, 2) = 0.14
            Dimensions.dblDimensionsTable(4, 3) = 0.187
            Dimensions.dblDimensionsTable(4, 4) = 0.375
            Dimensions.dblDimensionsTable(4, 5) = 0.23
            Dimensions.dblDimensionsTable(4, 6) = 0.203
            Dimensions.dblDimensionsTable(4, 7) = 0.282
            Dimensions.dblDimensionsTable(4, 8) = 0.312
            Dimensions.dblDimensionsTable(4, 9) = 0.335
            Dimensions.dblDimensionsTable(4, 10) = 0.437
            Dimensions.dblDimensionsTable(4, 11) = 0.527
            Dimensions.dblDimensionsTable(4, 12) = 0.5
            Dimensions.dblDimensionsTable(4, 13) = 0.66
            Dimensions.dblDimensionsTable(4, 14) = 0.687
            Dimensions.dblDimensionsTable(4, 15) = 0.8
            Dimensions.dblDimensionsTable(4, 16) = 0.94
            Dimensions.dblDimensionsTable(4, 17) = 1.0
            Dimensions.dblDimensionsTable(4, 18) = 1.0
            Dimensions.dblDimensionsTable(4, 19) = 1.3
            Dimensions.dblDimensionsTable(4, 20) = 1.5
            Dimensions.dblDimensionsTable(4, 21) = 1.5
            Dimensions.dblDimensionsTable(4, 22) = 1.626
            Dimensions.dblDimensionsTable(4, 23) = 1.875
        Else
            '   I valori in pollici del catalogo ZALRIDOR, convertiti al decimo di mm (dati originali)
            ReDim Dimensions.dblDimensionsTable(4, 19)

            'Metric
            'Nominal
            Dimensions.dblDimensionsTable(1, 1) = 1.0
            ' Nominals run from 1.0 to 25.0. The step of 1 ends at 13, after which sizes 15, 16,
            ' 18, 20, 22 and 25 follow.
            Dimensions.dblDimensionsTable(1, 2) = 2.0
            Dimensions.dblDimensionsTable(1, 3) = 3.0
            Dimensions.dblDimensionsTable(1, 4) = 4.0
            Dimensions.dblDimensionsTable(1, 5) = 5.0
            Dimensions.dblDimensionsTable(1, 6) = 6.0
            Dimensions.dblDimensionsTable(1, 7) = 7.0
            Dimensions.dblDimensionsTable(1, 8) = 8.0
            Dimensions.dblDimensionsTable(1, 9) = 9.0
            Dimensions.dblDimensionsTable(1, 10) = 10.0
            Dimensions.dblDimensionsTable(1, 11) = 11.0
            Dimensions.dblDimensionsTable(1, 12) = 12.0
            Dimensions.dblDimensionsTable(1, 13) = 13.0
            Dimensions.dblDimensionsTable(1, 14) = 15.0
            Dimensions.dblDimensionsTable(1, 15) = 16.0
            Dimensions.dblDimensionsTable(1, 16) = 18.0
            Dimensions.dblDimensionsTable(1, 17) = 20.0
            Dimensions.dblDimensionsTable(1, 18) = 22.0
            Dimensions.dblDimensionsTable(1, 19) = 25.0
            'Free Diameter
            Dimensions.dblDimensionsTable(2, 1) = 0.64
            ' Column 1 pairs nominal 1.0 with free diameter 0.64, and column 19 pairs 25.0 with
            ' 19.5.
            Dimensions.dblDimensionsTable(2, 2) = 1.3
            Dimensions.dblDimensionsTable(2, 3) = 2.1
            Dimensions.dblDimensionsTable(2, 4) = 2.9
            Dimensions.dblDimensionsTable(2, 5) = 3.7
            Dimensions.dblDimensionsTable(2, 6) = 4.7
            Dimensions.dblDimensionsTable(2, 7) = 5.25
            Dimensions.dblDimensionsTable(2, 8) = 6.15
            Dimensions.dblDimensionsTable(2, 9) = 6.8
            Dimensions.dblDimensionsTable(2, 10) = 7.6
            Dimensions.dblDimensionsTable(2, 11) = 8.55
            Dimensions.dblDimensionsTable(2, 12) = 9.2
            Dimensions.dblDimensionsTable(2, 13) = 9.95
            Dimensions.dblDimensionsTable(2, 14) = 11.4
            Dimensions.dblDimensionsTable(2, 15) = 12.15
            Dimensions.dblDimensionsTable(2, 16) = 13.9
            Dimensions.dblDimensionsTable(2, 17) = 15.6
            Dimensions.dblDimensionsTable(2, 18) = 17.0
            Dimensions.dblDimensionsTable(2, 19) = 19.5
            'Thickness
            Dimensions.dblDimensionsTable(3, 1) = 0.25
            ' Thickness rises from 0.25 in columns 1 and 2 to 1.3 for columns 16 to 19 (nominal 18
            ' to 25).
            Dimensions.dblDimensionsTable(3, 2) = 0.25
            Dimensions.dblDimensionsTable(3, 3) = 0.4
            Dimensions.dblDimensionsTable(3, 4) = 0.6
            Dimensions.dblDimensionsTable(3, 5) = 0.6
            Dimensions.dblDimensionsTable(3, 6) = 0.6
            Dimensions.dblDimensionsTable(3, 7) = 0.6
            Dimensions.dblDimensionsTable(3, 8) = 0.6
            Dimensions.dblDimensionsTable(3, 9) = 0.9
            Dimensions.dblDimensionsTable(3, 10) = 0.9
            Dimensions.dblDimensionsTable(3, 11) = 0.9
            Dimensions.dblDimensionsTable(3, 12) = 1.1
            Dimensions.dblDimensionsTable(3, 13) = 1.1
            Dimensions.dblDimensionsTable(3, 14) = 1.1
            Dimensions.dblDimensionsTable(3, 15) = 1.1
            Dimensions.dblDimensionsTable(3, 16) = 1.3
            Dimensions.dblDimensionsTable(3, 17) = 1.3
            Dimensions.dblDimensionsTable(3, 18) = 1.3
            Dimensions.dblDimensionsTable(3, 19) = 1.3
            ' Outer Diameter
            Dimensions.dblDimensionsTable(4, 1) = 2.0
            ' The outer diameter is the largest value in each metric column. For example, column 1
            ' is 2.0 against nominal 1.0, and column 19 is 37.1 against 25.0.
            Dimensions.dblDimensionsTable(4, 2) = 4.0
            Dimensions.dblDimensionsTable(4, 3) = 5.6
            Dimensions.dblDimensionsTable(4, 4) = 7.2
            Dimensions.dblDimensionsTable(4, 5) = 8.5
            Dimensions.dblDimensionsTable(4, 6) = 11.1
            Dimensions.dblDimensionsTable(4, 7) = 13.4
            Dimensions.dblDimensionsTable(4, 8) = 14.6
            Dimensions.dblDimensionsTable(4, 9) = 15.8
            Dimensions.dblDimensionsTable(4, 10) = 16.8
            Dimensions.dblDimensionsTable(4, 11) = 17.4
            Dimensions.dblDimensionsTable(4, 12) = 18.6
            Dimensions.dblDimensionsTable(4, 13) = 20.3
            Dimensions.dblDimensionsTable(4, 14) = 22.8
            Dimensions.dblDimensionsTable(4, 15) = 23.8
            Dimensions.dblDimensionsTable(4, 16) = 27.2
            Dimensions.dblDimensionsTable(4, 17) = 30.0
            Dimensions.dblDimensionsTable(4, 18) = 33.0
            Dimensions.dblDimensionsTable(4, 19) = 37.1

            ' The conversion covers all four rows, including the outer diameter, because it runs
            ' after row 4 is filled.
            Dimensions.ConvertMillimetersToInches()
        End If

    End Sub

    Public Sub SetSpiralDimensions(ByRef stdType As FastenerStandards.StandardSystem)

    End Sub

    ''' <summary>
    ''' stdType is never read here. The same table is stored for every standard, and no conversion
    ''' call follows it.
    ''' </summary>
    Public Sub SetInternalSelfLockingDimensions(ByRef stdType As FastenerStandards.StandardSystem)

        ' Bounds (3, 13) give thirteen sizes and rows 0 to 3. Row 2 is thickness and row 3 is the
        ' inside diameter, as the R_TBL_INTSELFLOCK constants state.
        ReDim Dimensions.dblDimensionsTable(R_TBL_INTSELFLOCK_INSIDEDIAMETER, 13)
        '
        '   I valori a 3 cifre dopo la virgola
        '   visto che anche nel std ZALRIDOR sono riportati anche in inch
        '
        'Nominal
        Dimensions.dblDimensionsTable(1, 1) = 0.3425
        ' Nominals rise from 0.3425 to 1.5 and are typed with three or four decimals.
        Dimensions.dblDimensionsTable(1, 2) = 0.375
        Dimensions.dblDimensionsTable(1, 3) = 0.438
        Dimensions.dblDimensionsTable(1, 4) = 0.5
        Dimensions.dblDimensionsTable(1, 5) = 0.562
        Dimensions.dblDimensionsTable(1, 6) = 0.625
        Dimensions.dblDimensionsTable(1, 7) = 0.75
        Dimensions.dblDimensionsTable(1, 8) = 0.875
        Dimensions.dblDimensionsTable(1, 9) = 0.938
        Dimensions.dblDimensionsTable(1, 10) = 1.0
        Dimensions.dblDimensionsTable(1, 11) = 1.25
        Dimensions.dblDimensionsTable(1, 12) = 1.438
        Dimensions.dblDimensionsTable(1, 13) = 1.5
        'Thickness
        Dimensions.dblDimensionsTable(2, 1) = 0.01
        ' Row 2 holds thickness in this family, not free diameter. It is 0.01 for columns 1 to 6
        ' (up to 0.625) and 0.015 from column 7 (0.75) on.
        Dimensions.dblDimensionsTable(2, 2) = 0.01
        Dimensions.dblDimensionsTable(2, 3) = 0.01
        Dimensions.dblDimensionsTable(2, 4) = 0.01
        Dimensions.dblDimensionsTable(2, 5) = 0.01
        Dimensions.dblDimensionsTable(2, 6) = 0.01
        Dimensions.dblDimensionsTable(2, 7) = 0.015
        Dimensions.dblDimensionsTable(2, 8) = 0.015
        Dimensions.dblDimensionsTable(2, 9) = 0.015
        Dimensions.dblDimensionsTable(2, 10) = 0.015
        Dimensions.dblDimensionsTable(2, 11) = 0.015
        Dimensions.dblDimensionsTable(2, 12) = 0.015
        Dimensions.dblDimensionsTable(2, 13) = 0.015
        'Inside Diameter Inside to inside
        Dimensions.dblDimensionsTable(3, 1) = 0.136
        ' Each inside diameter is smaller than its nominal. For example, column 1 pairs 0.3425
        ' with 0.136, and column 13 pairs 1.5 with 1.188.
        Dimensions.dblDimensionsTable(3, 2) = 0.175
        Dimensions.dblDimensionsTable(3, 3) = 0.237
        Dimensions.dblDimensionsTable(3, 4) = 0.258
        Dimensions.dblDimensionsTable(3, 5) = 0.312
        Dimensions.dblDimensionsTable(3, 6) = 0.39
        Dimensions.dblDimensionsTable(3, 7) = 0.5
        Dimensions.dblDimensionsTable(3, 8) = 0.625
        Dimensions.dblDimensionsTable(3, 9) = 0.687
        Dimensions.dblDimensionsTable(3, 10) = 0.75
        Dimensions.dblDimensionsTable(3, 11) = 0.938
        Dimensions.dblDimensionsTable(3, 12) = 1.117
        Dimensions.dblDimensionsTable(3, 13) = 1.188
    End Sub

    ''' <summary>
    ''' Like the internal self-locking method, it ignores stdType and stores one fixed table with no
    ''' conversion call.
    ''' </summary>
    Public Sub SetExternalSelfLockingDimensions(ByRef stdType As FastenerStandards.StandardSystem)

        ' Bounds (3, 16) give sixteen sizes. Row 2 holds thickness and row 3 the outside diameter.
        ReDim Dimensions.dblDimensionsTable(R_TBL_EXTSELFLOCK_OUTSIDEDIAMETER, 16)
        '
        '   I valori a 3 cifre dopo la virgola
        '   ZALRIDOR in inch
        '
        'Nominal
        Dimensions.dblDimensionsTable(1, 1) = 0.094
        ' Nominals rise from 0.094 to 0.9995. The last value is written in its full
        ' double-precision form, 0.9994999999999999.
        Dimensions.dblDimensionsTable(1, 2) = 0.125
        Dimensions.dblDimensionsTable(1, 3) = 0.156
        Dimensions.dblDimensionsTable(1, 4) = 0.188
        Dimensions.dblDimensionsTable(1, 5) = 0.219
        Dimensions.dblDimensionsTable(1, 6) = 0.24
        Dimensions.dblDimensionsTable(1, 7) = 0.25
        Dimensions.dblDimensionsTable(1, 8) = 0.312
        Dimensions.dblDimensionsTable(1, 9) = 0.375
        Dimensions.dblDimensionsTable(1, 10) = 0.4385
        Dimensions.dblDimensionsTable(1, 11) = 0.5
        Dimensions.dblDimensionsTable(1, 12) = 0.562
        Dimensions.dblDimensionsTable(1, 13) = 0.625
        Dimensions.dblDimensionsTable(1, 14) = 0.75
        Dimensions.dblDimensionsTable(1, 15) = 0.875
        Dimensions.dblDimensionsTable(1, 16) = 0.9994999999999999
        'Thickness
        Dimensions.dblDimensionsTable(2, 1) = 0.01
        ' Thickness is 0.01 or 0.015 in every column. Column 6 (nominal 0.24) uses 0.015 while
        ' columns 7 to 9 use 0.01, so the values do not rise in step with the nominal.
        Dimensions.dblDimensionsTable(2, 2) = 0.01
        Dimensions.dblDimensionsTable(2, 3) = 0.01
        Dimensions.dblDimensionsTable(2, 4) = 0.01
        Dimensions.dblDimensionsTable(2, 5) = 0.01
        Dimensions.dblDimensionsTable(2, 6) = 0.015
        Dimensions.dblDimensionsTable(2, 7) = 0.01
        Dimensions.dblDimensionsTable(2, 8) = 0.01
        Dimensions.dblDimensionsTable(2, 9) = 0.01
        Dimensions.dblDimensionsTable(2, 10) = 0.015
        Dimensions.dblDimensionsTable(2, 11) = 0.015
        Dimensions.dblDimensionsTable(2, 12) = 0.015
        Dimensions.dblDimensionsTable(2, 13) = 0.015
        Dimensions.dblDimensionsTable(2, 14) = 0.015
        Dimensions.dblDimensionsTable(2, 15) = 0.015
        Dimensions.dblDimensionsTable(2, 16) = 0.015
        'Outside Diameter
        Dimensions.dblDimensionsTable(3, 1) = 0.25
        ' The outside diameter exceeds the nominal in each column. For example, column 1 pairs
        ' 0.094 with 0.25, and column 16 pairs 0.9995 with 1.25.
        Dimensions.dblDimensionsTable(3, 2) = 0.325
        Dimensions.dblDimensionsTable(3, 3) = 0.356
        Dimensions.dblDimensionsTable(3, 4) = 0.387
        Dimensions.dblDimensionsTable(3, 5) = 0.418
        Dimensions.dblDimensionsTable(3, 6) = 0.46
        Dimensions.dblDimensionsTable(3, 7) = 0.45
        Dimensions.dblDimensionsTable(3, 8) = 0.512
        Dimensions.dblDimensionsTable(3, 9) = 0.575
        Dimensions.dblDimensionsTable(3, 10) = 0.638
        Dimensions.dblDimensionsTable(3, 11) = 0.75
        Dimensions.dblDimensionsTable(3, 12) = 0.812
        Dimensions.dblDimensionsTable(3, 13) = 0.875
        Dimensions.dblDimensionsTable(3, 14) = 1.0
        Dimensions.dblDimensionsTable(3, 15) = 1.125
        Dimensions.dblDimensionsTable(3, 16) = 1.25
    End Sub

    ''' <summary>
    ''' Writes the external-ring table to szPath in four steps: print the title, print the header,
    ''' rebuild the shared table for stdType, then let FileIO.WriteTable emit it. Each Write method
    ''' in the module follows this same order.
    ''' </summary>
    Public Sub WriteExternalDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' a and b go to FileIO.GetUnitStrings before the title is built. They then sit on either
        ' side of the family name in the title, so both start as empty strings.
        Dim a As String = String.Empty
        Dim b As String = String.Empty
        FileIO.GetUnitStrings(stdType, a, b)
        ' anInt holds the file number returned by OpenFileForWrite. That same number has to reach
        ' PrintLine, WriteTable and FileClose, or the output would go to a different file.
        Dim anInt As Short

        anInt = FileIO.OpenFileForWrite(szPath)
        ' The title is the first line of the file: the a string, the family name, then the b
        ' string.
        PrintLine(anInt, (a & " External Rings") & b)
        ' TAB(n) moves the print position to column n, so the headings start at columns 1, 20 and
        ' 40. The header line begins with "//".
        PrintLine(anInt, TAB(1), "//Nominal,", TAB(20), "Free Diameter,", TAB(40), "Thickness")

        ' The table is rebuilt here, after the header lines and just before WriteTable. Because
        ' dblDimensionsTable is shared, WriteTable would otherwise write whichever family was set
        ' last.
        SetExternalDimensions(stdType)

        ' The Set call treats any standard other than ANSI_English as metric and ends that branch
        ' with ConvertMillimetersToInches, but this test matches only ANSI_Metric. For ANSI_Metric
        ' both conversions run in turn, and the table written is the result of both.
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Dimensions.ConvertInchesToMillimeters()
        End If
        ' WriteTable reads the shared table and writes it to file number anInt. The header above
        ' lists three columns, matching the three rows SetExternalDimensions fills.
        FileIO.WriteTable(anInt)

        ' FileClose releases the file number opened above, so later calls to OpenFileForWrite can
        ' reuse it.
        FileClose(anInt)
    End Sub

    ''' <summary>
    ''' Follows the same sequence as WriteExternalDimensions. Because SetLugExternalDimensions
    ''' delegates to SetExternalDimensions, the rows written are identical and only the title text
    ''' differs.
    ''' </summary>
    Public Sub WriteLugExternalDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim a As String = String.Empty
        Dim b As String = String.Empty
        FileIO.GetUnitStrings(stdType, a, b)
        Dim anInt As Short

        anInt = FileIO.OpenFileForWrite(szPath)
        ' The title says Lug External Rings. It is the only line that sets this file apart from
        ' the external-ring output.
        PrintLine(anInt, (a & " Lug External Rings") & b)
        PrintLine(anInt, TAB(1), "//Nominal,", TAB(20), "Free Diameter,", TAB(40), "Thickness")

        ' This call rebuilds the shared table exactly as SetExternalDimensions would for the same
        ' stdType.
        SetLugExternalDimensions(stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Dimensions.ConvertInchesToMillimeters()
        End If
        FileIO.WriteTable(anInt)

        FileClose(anInt)
    End Sub

    ''' <summary>
    ''' Writes the internal-ring table in the same order as the other Write methods: title, header,
    ''' Set call, optional conversion back, WriteTable, close.
    ''' </summary>
    Public Sub WriteInternalDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim a As String = String.Empty
        Dim b As String = String.Empty
        FileIO.GetUnitStrings(stdType, a, b)
        Dim anInt As Short

        anInt = FileIO.OpenFileForWrite(szPath)
        PrintLine(anInt, (a & " Internal Rings") & b)
        PrintLine(anInt, TAB(1), "//Nominal,", TAB(20), "Free Diameter,", TAB(40), "Thickness")

        ' The table is replaced here with the 51 English or 83 metric internal sizes. Any family
        ' set before this call is lost.
        SetInternalDimensions(stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Dimensions.ConvertInchesToMillimeters()
        End If
        FileIO.WriteTable(anInt)

        FileClose(anInt)
    End Sub

    ''' <summary>
    ''' Writes the E-ring table, the only output with four data columns.
    ''' </summary>
    Public Sub WriteERingDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim a As String = String.Empty
        Dim b As String = String.Empty
        FileIO.GetUnitStrings(stdType, a, b)
        Dim anInt As Short

        anInt = FileIO.OpenFileForWrite(szPath)
        PrintLine(anInt, (a & " E Rings") & b)
        ' A fourth heading at TAB(60) covers the outer-diameter row. The other headings use the
        ' same columns 1, 20 and 40 as the three-row families.
        PrintLine(anInt, TAB(1), "//Nominal,", TAB(20), "Free Diameter,", TAB(40), "Thickness,", TAB(60), "Outer Diameter")

        ' This call rebuilds the four-row table, 23 English or 19 metric sizes, just before
        ' WriteTable reads it.
        SetERingDimensions(stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Dimensions.ConvertInchesToMillimeters()
        End If
        FileIO.WriteTable(anInt)

        FileClose(anInt)
    End Sub

    ''' <summary>
    ''' Writes the internal self-locking table. Its header names Thickness and Inside Diameter in
    ''' the second and third columns, following that family's row order instead of the free-diameter
    ''' layout.
    ''' </summary>
    Public Sub WriteInternalSelfLockingDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim a As String = String.Empty
        Dim b As String = String.Empty
        FileIO.GetUnitStrings(stdType, a, b)
        Dim anInt As Short

        anInt = FileIO.OpenFileForWrite(szPath)
        PrintLine(anInt, (a & " Internal Self Locking Rings") & b)
        ' The headings follow the self-locking rows, where row 2 is thickness and row 3 is inside
        ' diameter.
        PrintLine(anInt, TAB(1), "//Nominal,", TAB(20), "Thickness,", TAB(40), "Inside Diameter")

        ' SetInternalSelfLockingDimensions stores the same inch table for every standard.
        SetInternalSelfLockingDimensions(stdType)

        ' Here ANSI_Metric leads to only one conversion, applied to data that the Set call stored
        ' directly, whereas the ring families with a metric branch go through two conversions.
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Dimensions.ConvertInchesToMillimeters()
        End If
        FileIO.WriteTable(anInt)

        FileClose(anInt)
    End Sub

    ''' <summary>
    ''' Writes the external self-locking table in the same order as the other Write methods.
    ''' </summary>
    Public Sub WriteExternalSelfLockingDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        Dim a As String = String.Empty
        Dim b As String = String.Empty
        FileIO.GetUnitStrings(stdType, a, b)
        Dim anInt As Short

        anInt = FileIO.OpenFileForWrite(szPath)
        PrintLine(anInt, (a & " External Self Locking Rings") & b)
        ' The third heading is just Diameter, printed at TAB(40), for the outside-diameter row 3.
        PrintLine(anInt, TAB(1), "//Nominal,", TAB(20), "Thickness,", TAB(40), "Diameter")

        ' The fixed sixteen-size table replaces whatever family the shared array held before this
        ' call.
        SetExternalSelfLockingDimensions(stdType)

        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            Dimensions.ConvertInchesToMillimeters()
        End If
        FileIO.WriteTable(anInt)

        FileClose(anInt)
    End Sub
End Module
End Namespace
