' Builds dimension tables for twelve screw head styles in one shared two-dimensional array,
' dblDimensionsTable, and writes each table to a text file. Each Set routine resizes that array,
' puts the nominal sizes in row 1 and one head measurement per row after that, with one column per
' size. The SH_TBL_ constants name those row indexes. Each Write routine opens the file, prints a
' title line and a column-label line, and calls the matching Set routine. It then converts the
' table with ConvertInchesToMillimeters when ANSI_Metric is asked for, passes it to WriteTable and
' closes the file. Every table lives in the same array, so the Set call must come after the header
' and before WriteTable, and any other Set call in between would replace it.
Option Explicit On

''' <summary>
''' The module keeps no table storage of its own: every routine reads or rebuilds
''' dblDimensionsTable, which is declared outside this module. So only one head style's table exists
''' at a time, whichever Set routine ran last.
''' </summary>
Module ScrewHeads
    'Hex Head Table Columns
    Public Const SH_TBL_HEX_WIDTH As Short = 2
    ''' <summary>
    ''' Each value is the first array index that the hex routine uses for that quantity. Row 1 holds
    ''' the nominal size and needs no constant, so every group here starts at 2. For example,
    ''' SH_TBL_HEX_HEIGHT = 3 selects row 3, which for the English column 8 (nominal 0.19) holds
    ''' 0.1125.
    ''' </summary>
    Public Const SH_TBL_HEX_HEIGHT As Short = 3
    Public Const SH_TBL_HEX_SLOTWIDTH As Short = 4
    Public Const SH_TBL_HEX_SLOTDEPTH As Short = 5
    'Hex Head Washer Screw Table Columns
    Public Const SH_TBL_HEXWASH_WIDTH As Short = 2
    ''' <summary>
    ''' The washer diameter and washer height rows sit between the head height and the slot rows, so
    ''' the slot rows move to 6 and 7 here instead of 4 and 5 for plain hex. Reading a washer table
    ''' with SH_TBL_HEX_SLOTWIDTH (4) would return the washer diameter.
    ''' </summary>
    Public Const SH_TBL_HEXWASH_HEADHEIGHT As Short = 3
    Public Const SH_TBL_HEXWASH_WASHDIAM As Short = 4
    Public Const SH_TBL_HEXWASH_WASHHEIGHT As Short = 5
    Public Const SH_TBL_HEXWASH_SLOTWIDTH As Short = 6
    Public Const SH_TBL_HEXWASH_SLOTDEPTH As Short = 7
    'Hex Flange Table Columns
    Public Const SH_TBL_FLANGE_WIDTH As Short = 2
    ''' <summary>
    ''' The numbers 2 to 8 match the eight rows that SetHexFlangeDimensions fills, in the same
    ''' order. The values found at these rows are the ones left after that routine's final
    ''' conversion call, not the literals it assigns.
    ''' </summary>
    Public Const SH_TBL_FLANGE_HEIGHT As Short = 3
    Public Const SH_TBL_FLANGE_DIAMETER As Short = 4
    Public Const SH_TBL_FLANGE_THICKNESS As Short = 5
    Public Const SH_TBL_FLANGE_WRENCHING As Short = 6
    Public Const SH_TBL_FLANGE_SLOTWIDTH As Short = 7
    Public Const SH_TBL_FLANGE_SLOTDEPTH As Short = 8
    'Cheese Head table columns
    Public Const SH_TBL_CHEESE_DIAMETER As Short = 2
    ''' <summary>
    ''' These are the four measurement rows of SetCheeseDimensions, 2 to 5, so the highest constant
    ''' equals the first upper bound in that routine's ReDim.
    ''' </summary>
    Public Const SH_TBL_CHEESE_HEIGHT As Short = 3
    Public Const SH_TBL_CHEESE_SLOTWIDTH As Short = 4
    Public Const SH_TBL_CHEESE_SLOTDEPTH As Short = 5
    'Fillister Head table columns
    Public Const SH_TBL_FILLISTER_DIAMETER As Short = 2
    ''' <summary>
    ''' Side height takes row 4 here, after the full height in row 3, which pushes the slot rows to
    ''' 5 and 6. The oval group orders its two heights the other way round, so the constants of one
    ''' style cannot be reused for the other.
    ''' </summary>
    Public Const SH_TBL_FILLISTER_HEIGHT As Short = 3
    Public Const SH_TBL_FILLISTER_SIDEHEIGHT As Short = 4
    Public Const SH_TBL_FILLISTER_SLOTWIDTH As Short = 5
    Public Const SH_TBL_FILLISTER_SLOTDEPTH As Short = 6
    'Pan Head table columns
    Public Const SH_TBL_PAN_DIAMETER As Short = 2
    ''' <summary>
    ''' The head radius row comes at 4, before the slot rows. Both the English table (21 sizes) and
    ''' the metric table (9 sizes) of SetPanDimensions use this same row layout, so these constants
    ''' work whichever branch filled the array.
    ''' </summary>
    Public Const SH_TBL_PAN_HEIGHT As Short = 3
    Public Const SH_TBL_PAN_RADIUS As Short = 4
    Public Const SH_TBL_PAN_SLOTWIDTH As Short = 5
    Public Const SH_TBL_PAN_SLOTDEPTH As Short = 6
    'Round Head table columns
    Public Const SH_TBL_ROUND_DIAMETER As Short = 2
    ''' <summary>
    ''' Round heads have only four measurements, the same layout as cheese heads, with the slot rows
    ''' at 4 and 5.
    ''' </summary>
    Public Const SH_TBL_ROUND_HEIGHT As Short = 3
    Public Const SH_TBL_ROUND_SLOTWIDTH As Short = 4
    Public Const SH_TBL_ROUND_SLOTDEPTH As Short = 5
    'Socket Head table columns
    Public Const SH_TBL_SOCKET_DIAMETER As Short = 2
    ''' <summary>
    ''' The chamfer row at 4 is where SetSocketDimensions stores the values that equal one tenth of
    ''' the nominal size. The slot rows follow at 5 and 6.
    ''' </summary>
    Public Const SH_TBL_SOCKET_HEIGHT As Short = 3
    Public Const SH_TBL_SOCKET_CHAMFER As Short = 4
    Public Const SH_TBL_SOCKET_SLOTWIDTH As Short = 5
    Public Const SH_TBL_SOCKET_SLOTDEPTH As Short = 6
    'Countersunk Head table columns
    Public Const SH_TBL_COUNTERSUNK_DIAMETER As Short = 2
    ''' <summary>
    ''' Countersunk heads use the same four-measurement layout in both the English and the metric
    ''' branch, with the slot rows at 4 and 5.
    ''' </summary>
    Public Const SH_TBL_COUNTERSUNK_HEIGHT As Short = 3
    Public Const SH_TBL_COUNTERSUNK_SLOTWIDTH As Short = 4
    Public Const SH_TBL_COUNTERSUNK_SLOTDEPTH As Short = 5
    'Oval Head table columns
    Public Const SH_TBL_OVAL_DIAMETER As Short = 2
    ''' <summary>
    ''' Side height is row 3 and total height is row 4 here, the reverse of the fillister group,
    ''' where full height is 3 and side height is 4. Mixing the two groups up swaps the heights
    ''' without any error.
    ''' </summary>
    Public Const SH_TBL_OVAL_SIDEHEIGHT As Short = 3
    Public Const SH_TBL_OVAL_HEIGHT As Short = 4
    Public Const SH_TBL_OVAL_SLOTWIDTH As Short = 5
    Public Const SH_TBL_OVAL_SLOTDEPTH As Short = 6
    'Thumb Head table columns
    Public Const SH_TBL_THUMB_WIDTH As Short = 2
    ''' <summary>
    ''' Thumb heads have no slot rows. Rows 4 and 5 hold the maximum and minimum thickness, and in
    ''' every column the maximum is the larger of the two.
    ''' </summary>
    Public Const SH_TBL_THUMB_HEIGHT As Short = 3
    Public Const SH_TBL_THUMB_MAXTHICKNESS As Short = 4
    Public Const SH_TBL_THUMB_MINTHICKNESS As Short = 5
    Public Const SH_TBL_THUMB_SHOULDER As Short = 6
    'Wing Head table columns
    Public Const SH_TBL_WING_WINGSPREAD As Short = 2
    ''' <summary>
    ''' Six quantities at rows 2 to 7 give the wing table the deepest row range of the inch-only
    ''' styles. The largest index, 7, must match the first bound of ReDim in SetWingDimensions.
    ''' </summary>
    Public Const SH_TBL_WING_WINGHEIGHT As Short = 3
    Public Const SH_TBL_WING_WINGTHICKNESS As Short = 4
    Public Const SH_TBL_WING_BETWEENWINGS As Short = 5
    Public Const SH_TBL_WING_BOSSDIAMETER As Short = 6
    Public Const SH_TBL_WING_BOSSHEIGHT As Short = 7


    ''' <summary>
    ''' Rebuilds the shared table for hex heads. ANSI_English yields 12 sizes; any other value
    ''' yields the 10-size metric set. Entry (r, c) is quantity r for size c, and index 0 on either
    ''' axis is never written.
    ''' </summary>
    Public Sub SetHexDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' Only ANSI_English takes the inch branch. ANSI_Metric and any other enumeration value
        ' fall through to the Else branch.
        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then
            ' ReDim without Preserve throws away whatever table was there and creates bounds 0..5
            ' by 0..12, all zero. A sixth row or a thirteenth column assignment here would throw
            ' IndexOutOfRangeException, so the bounds must grow together with the data.
            ReDim dblDimensionsTable(5, 12)

            'nominal size
            dblDimensionsTable(1, 1) = 0.073
            ' The column number identifies one screw size across all rows. For example, column 8
            ' reads nominal 0.19, width 0.3085, height 0.1125, slot width 0.055 and slot depth
            ' 0.0645.
            dblDimensionsTable(1, 2) = 0.086
            dblDimensionsTable(1, 3) = 0.099
            dblDimensionsTable(1, 4) = 0.112
            dblDimensionsTable(1, 5) = 0.125
            dblDimensionsTable(1, 6) = 0.138
            dblDimensionsTable(1, 7) = 0.164
            dblDimensionsTable(1, 8) = 0.19
            dblDimensionsTable(1, 9) = 0.216
            dblDimensionsTable(1, 10) = 0.25
            dblDimensionsTable(1, 11) = 0.3125
            dblDimensionsTable(1, 12) = 0.375
            'width across flats
            dblDimensionsTable(2, 1) = 0.1225
            ' Neighbouring sizes may share a value, as columns 1 and 2 do with 0.1225. Each column
            ' still holds its own copy, so editing one leaves the other unchanged.
            dblDimensionsTable(2, 2) = 0.1225
            dblDimensionsTable(2, 3) = 0.1845
            dblDimensionsTable(2, 4) = 0.1845
            dblDimensionsTable(2, 5) = 0.1845
            dblDimensionsTable(2, 6) = 0.247
            dblDimensionsTable(2, 7) = 0.247
            dblDimensionsTable(2, 8) = 0.3085
            dblDimensionsTable(2, 9) = 0.3085
            dblDimensionsTable(2, 10) = 0.371
            dblDimensionsTable(2, 11) = 0.4945
            dblDimensionsTable(2, 12) = 0.5565
            'height
            dblDimensionsTable(3, 1) = 0.039999999999999994
            dblDimensionsTable(3, 2) = 0.045
            dblDimensionsTable(3, 3) = 0.0495
            dblDimensionsTable(3, 4) = 0.0545
            dblDimensionsTable(3, 5) = 0.064
            dblDimensionsTable(3, 6) = 0.0865
            dblDimensionsTable(3, 7) = 0.10300000000000001
            dblDimensionsTable(3, 8) = 0.11249999999999999
            dblDimensionsTable(3, 9) = 0.14700000000000002
            dblDimensionsTable(3, 10) = 0.181
            dblDimensionsTable(3, 11) = 0.219
            dblDimensionsTable(3, 12) = 0.2825
            'Slot Width
            dblDimensionsTable(4, 1) = 0.035
            dblDimensionsTable(4, 2) = 0.035
            dblDimensionsTable(4, 3) = 0.035
            dblDimensionsTable(4, 4) = 0.035
            dblDimensionsTable(4, 5) = 0.039
            dblDimensionsTable(4, 6) = 0.0435
            dblDimensionsTable(4, 7) = 0.0495
            dblDimensionsTable(4, 8) = 0.055
            dblDimensionsTable(4, 9) = 0.0615
            dblDimensionsTable(4, 10) = 0.0695
            dblDimensionsTable(4, 11) = 0.078
            dblDimensionsTable(4, 12) = 0.0875
            'Slot Depth
            dblDimensionsTable(5, 1) = 0.0305
            dblDimensionsTable(5, 2) = 0.0305
            dblDimensionsTable(5, 3) = 0.0305
            dblDimensionsTable(5, 4) = 0.0305
            dblDimensionsTable(5, 5) = 0.036000000000000004
            dblDimensionsTable(5, 6) = 0.0395
            dblDimensionsTable(5, 7) = 0.059
            dblDimensionsTable(5, 8) = 0.0645
            dblDimensionsTable(5, 9) = 0.08499999999999999
            dblDimensionsTable(5, 10) = 0.092
            dblDimensionsTable(5, 11) = 0.111
            dblDimensionsTable(5, 12) = 0.14350000000000002

        Else
            ' The metric branch makes a 5 by 10 table and calls no conversion, unlike
            ' SetHexFlangeDimensions. Its literals therefore stay as written, and
            ' WriteHexDimensions treats them like the inch branch when it decides whether to
            ' convert.
            ReDim dblDimensionsTable(5, 10) 'ASME Metric
            'nominal size
            dblDimensionsTable(1, 1) = 0.07874015748031496
            dblDimensionsTable(1, 2) = 0.0984251968503937
            dblDimensionsTable(1, 3) = 0.11811023622047245
            dblDimensionsTable(1, 4) = 0.1377952755905512
            dblDimensionsTable(1, 5) = 0.15748031496062992
            dblDimensionsTable(1, 6) = 0.1968503937007874
            dblDimensionsTable(1, 7) = 0.2362204724409449
            dblDimensionsTable(1, 8) = 0.31496062992125984
            dblDimensionsTable(1, 9) = 0.3937007874015748
            dblDimensionsTable(1, 10) = 0.4724409448818898
            'width across flats
            dblDimensionsTable(2, 1) = 0.12244094488188978
            dblDimensionsTable(2, 2) = 0.15393700787401576
            dblDimensionsTable(2, 3) = 0.19330708661417326
            dblDimensionsTable(2, 4) = 0.212992125984252
            dblDimensionsTable(2, 5) = 0.2712598425196851
            dblDimensionsTable(2, 6) = 0.31062992125984257
            dblDimensionsTable(2, 7) = 0.3893700787401575
            dblDimensionsTable(2, 8) = 0.506496062992126
            dblDimensionsTable(2, 9) = 0.6246062992125985
            dblDimensionsTable(2, 10) = 0.7033464566929135
            'height
            dblDimensionsTable(3, 1) = 0.057086614173228356
            dblDimensionsTable(3, 2) = 0.0767716535433071
            dblDimensionsTable(3, 3) = 0.08464566929133858
            dblDimensionsTable(3, 4) = 0.09645669291338584
            dblDimensionsTable(3, 5) = 0.11023622047244094
            dblDimensionsTable(3, 6) = 0.13976377952755906
            dblDimensionsTable(3, 7) = 0.17322834645669294
            dblDimensionsTable(3, 8) = 0.2204724409448819
            dblDimensionsTable(3, 9) = 0.2755905511811024
            dblDimensionsTable(3, 10) = 0.33070866141732286
            'Slot Width
            dblDimensionsTable(4, 1) = 0.023622047244094488
            dblDimensionsTable(4, 2) = 0.027559055118110236
            dblDimensionsTable(4, 3) = 0.03543307086614173
            dblDimensionsTable(4, 4) = 0.043307086614173235
            dblDimensionsTable(4, 5) = 0.05314960629921261
            dblDimensionsTable(4, 6) = 0.05314960629921261
            dblDimensionsTable(4, 7) = 0.0688976377952756
            dblDimensionsTable(4, 8) = 0.08464566929133858
            dblDimensionsTable(4, 9) = 0.10433070866141733
            dblDimensionsTable(4, 10) = 0.12401574803149606
            'Slot Depth
            dblDimensionsTable(5, 1) = 0.01968503937007874
            dblDimensionsTable(5, 2) = 0.023622047244094488
            dblDimensionsTable(5, 3) = 0.029527559055118113
            dblDimensionsTable(5, 4) = 0.04133858267716536
            dblDimensionsTable(5, 5) = 0.0452755905511811
            dblDimensionsTable(5, 6) = 0.04921259842519685
            dblDimensionsTable(5, 7) = 0.05511811023622047
            dblDimensionsTable(5, 8) = 0.08070866141732283
            dblDimensionsTable(5, 9) = 0.0905511811023622
            dblDimensionsTable(5, 10) = 0.10236220472440945

        End If
    End Sub

    ''' <summary>
    ''' Fills a single 11-size table with seven rows whatever stdSystem holds, so the only
    ''' difference between systems comes later, in the conversion step of WriteHexWasherDimensions.
    ''' </summary>
    Public Sub SetHexWasherDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' The first bound is 7 because the washer diameter and washer height rows are added to the
        ' five hex rows. The second bound is 11, one fewer than the English hex table.
        ReDim dblDimensionsTable(7, 11)

        'nominal size
        dblDimensionsTable(1, 1) = 0.086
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

        'width across flats
        dblDimensionsTable(2, 1) = 0.1225
        dblDimensionsTable(2, 2) = 0.1225
        dblDimensionsTable(2, 3) = 0.1845
        dblDimensionsTable(2, 4) = 0.1845
        dblDimensionsTable(2, 5) = 0.247
        dblDimensionsTable(2, 6) = 0.247
        dblDimensionsTable(2, 7) = 0.3085
        dblDimensionsTable(2, 8) = 0.3085
        dblDimensionsTable(2, 9) = 0.371
        dblDimensionsTable(2, 10) = 0.4945
        dblDimensionsTable(2, 11) = 0.5565

        'height
        dblDimensionsTable(3, 1) = 0.045
        dblDimensionsTable(3, 2) = 0.0495
        dblDimensionsTable(3, 3) = 0.0545
        dblDimensionsTable(3, 4) = 0.064
        dblDimensionsTable(3, 5) = 0.0865
        dblDimensionsTable(3, 6) = 0.10300000000000001
        dblDimensionsTable(3, 7) = 0.11249999999999999
        dblDimensionsTable(3, 8) = 0.14700000000000002
        dblDimensionsTable(3, 9) = 0.181
        dblDimensionsTable(3, 10) = 0.219
        dblDimensionsTable(3, 11) = 0.2825

        'washer Diameter
        dblDimensionsTable(4, 1) = 0.16
        dblDimensionsTable(4, 2) = 0.16999999999999998
        dblDimensionsTable(4, 3) = 0.23399999999999999
        dblDimensionsTable(4, 4) = 0.25
        dblDimensionsTable(4, 5) = 0.315
        dblDimensionsTable(4, 6) = 0.33499999999999996
        dblDimensionsTable(4, 7) = 0.399
        dblDimensionsTable(4, 8) = 0.41500000000000004
        dblDimensionsTable(4, 9) = 0.5
        dblDimensionsTable(4, 10) = 0.65
        dblDimensionsTable(4, 11) = 0.75

        'washer Height
        dblDimensionsTable(5, 1) = 0.013000000000000001
        dblDimensionsTable(5, 2) = 0.013000000000000001
        dblDimensionsTable(5, 3) = 0.015
        dblDimensionsTable(5, 4) = 0.02
        dblDimensionsTable(5, 5) = 0.02
        dblDimensionsTable(5, 6) = 0.025
        dblDimensionsTable(5, 7) = 0.025
        dblDimensionsTable(5, 8) = 0.0305
        dblDimensionsTable(5, 9) = 0.04
        dblDimensionsTable(5, 10) = 0.045
        dblDimensionsTable(5, 11) = 0.05

        'Slot Width
        dblDimensionsTable(6, 1) = 0.035
        dblDimensionsTable(6, 2) = 0.035
        dblDimensionsTable(6, 3) = 0.035
        dblDimensionsTable(6, 4) = 0.039
        dblDimensionsTable(6, 5) = 0.0435
        dblDimensionsTable(6, 6) = 0.0495
        dblDimensionsTable(6, 7) = 0.055
        dblDimensionsTable(6, 8) = 0.0615
        dblDimensionsTable(6, 9) = 0.0695
        dblDimensionsTable(6, 10) = 0.078
        dblDimensionsTable(6, 11) = 0.0875

        'Slot Depth
        dblDimensionsTable(7, 1) = 0.0335
        dblDimensionsTable(7, 2) = 0.0335
        dblDimensionsTable(7, 3) = 0.0335
        dblDimensionsTable(7, 4) = 0.0395
        dblDimensionsTable(7, 5) = 0.043
        dblDimensionsTable(7, 6) = 0.077
        dblDimensionsTable(7, 7) = 0.0685
        dblDimensionsTable(7, 8) = 0.09
        dblDimensionsTable(7, 9) = 0.097
        dblDimensionsTable(7, 10) = 0.117
        dblDimensionsTable(7, 11) = 0.14950000000000002
    End Sub

    ''' <summary>
    ''' Fills ten sizes with millimetre literals and converts them at the end, whatever stdSystem
    ''' holds. Within this module only this routine and SetSocketDimensions convert inside the Set
    ''' step.
    ''' </summary>
    Public Sub SetHexFlangeDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' The first bound of 8 covers nominal size plus seven measurements, in the same order as
        ' the SH_TBL_FLANGE_ constants.
        ReDim dblDimensionsTable(8, 10)

        'nominal size
        dblDimensionsTable(1, 1) = 2.0
        dblDimensionsTable(1, 2) = 2.5
        dblDimensionsTable(1, 3) = 3.0
        dblDimensionsTable(1, 4) = 3.5
        dblDimensionsTable(1, 5) = 4.0
        dblDimensionsTable(1, 6) = 5.0
        dblDimensionsTable(1, 7) = 6.0
        dblDimensionsTable(1, 8) = 8.0
        dblDimensionsTable(1, 9) = 10.0
        dblDimensionsTable(1, 10) = 12.0
        'width across flats
        dblDimensionsTable(2, 1) = 2.92
        dblDimensionsTable(2, 2) = 3.12
        dblDimensionsTable(2, 3) = 3.92
        dblDimensionsTable(2, 4) = 4.91
        dblDimensionsTable(2, 5) = 5.41
        dblDimensionsTable(2, 6) = 6.890000000000001
        dblDimensionsTable(2, 7) = 7.890000000000001
        dblDimensionsTable(2, 8) = 9.89
        dblDimensionsTable(2, 9) = 12.86
        dblDimensionsTable(2, 10) = 14.86

        'height
        dblDimensionsTable(3, 1) = 2.2
        dblDimensionsTable(3, 2) = 2.7
        dblDimensionsTable(3, 3) = 3.2
        dblDimensionsTable(3, 4) = 3.8
        dblDimensionsTable(3, 5) = 4.3
        dblDimensionsTable(3, 6) = 5.4
        dblDimensionsTable(3, 7) = 6.7
        dblDimensionsTable(3, 8) = 8.6
        dblDimensionsTable(3, 9) = 10.7
        dblDimensionsTable(3, 10) = 13.7


        'Flange Diameter
        dblDimensionsTable(4, 1) = 4.3
        dblDimensionsTable(4, 2) = 5.2
        dblDimensionsTable(4, 3) = 6.15
        dblDimensionsTable(4, 4) = 7.2
        dblDimensionsTable(4, 5) = 8.15
        dblDimensionsTable(4, 6) = 10.2
        dblDimensionsTable(4, 7) = 12.3
        dblDimensionsTable(4, 8) = 16.15
        dblDimensionsTable(4, 9) = 20.15
        dblDimensionsTable(4, 10) = 24.05


        'Flange Thickness
        dblDimensionsTable(5, 1) = 0.3
        dblDimensionsTable(5, 2) = 0.3
        dblDimensionsTable(5, 3) = 0.4
        dblDimensionsTable(5, 4) = 0.5
        dblDimensionsTable(5, 5) = 0.6
        dblDimensionsTable(5, 6) = 0.7
        dblDimensionsTable(5, 7) = 1.0
        dblDimensionsTable(5, 8) = 1.2
        dblDimensionsTable(5, 9) = 1.4
        dblDimensionsTable(5, 10) = 1.8
        'Wrenching Height
        dblDimensionsTable(6, 1) = 1.3
        dblDimensionsTable(6, 2) = 1.6
        dblDimensionsTable(6, 3) = 1.9
        dblDimensionsTable(6, 4) = 2.4
        dblDimensionsTable(6, 5) = 2.8
        dblDimensionsTable(6, 6) = 3.5
        dblDimensionsTable(6, 7) = 4.2
        dblDimensionsTable(6, 8) = 5.6
        dblDimensionsTable(6, 9) = 7.0
        dblDimensionsTable(6, 10) = 8.4
        'Slot Width
        dblDimensionsTable(7, 1) = 0.6
        dblDimensionsTable(7, 2) = 0.7
        dblDimensionsTable(7, 3) = 0.9
        dblDimensionsTable(7, 4) = 1.1
        dblDimensionsTable(7, 5) = 1.35
        dblDimensionsTable(7, 6) = 1.35
        dblDimensionsTable(7, 7) = 1.75
        dblDimensionsTable(7, 8) = 2.15
        dblDimensionsTable(7, 9) = 2.65
        dblDimensionsTable(7, 10) = 3.15
        'Slot Depth
        dblDimensionsTable(8, 1) = 0.5
        dblDimensionsTable(8, 2) = 0.6
        dblDimensionsTable(8, 3) = 0.7
        dblDimensionsTable(8, 4) = 0.8
        dblDimensionsTable(8, 5) = 1.0
        dblDimensionsTable(8, 6) = 1.2
        dblDimensionsTable(8, 7) = 1.4
        dblDimensionsTable(8, 8) = 1.9
        dblDimensionsTable(8, 9) = 2.4
        dblDimensionsTable(8, 10) = 3.0
        'This is a metric standard so convert to inches as well
        ConvertMillimetersToInches()
    End Sub

    ''' <summary>
    ''' Fills one 11-size table with five rows whatever stdSystem holds. No conversion is called, so
    ''' the literals stay in the array as written.
    ''' </summary>
    Public Sub SetCheeseDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ReDim dblDimensionsTable(5, 11)

        'nominal size
        dblDimensionsTable(1, 1) = 0.125
        dblDimensionsTable(1, 2) = 0.1875
        dblDimensionsTable(1, 3) = 0.2188
        dblDimensionsTable(1, 4) = 0.25
        dblDimensionsTable(1, 5) = 0.3125
        dblDimensionsTable(1, 6) = 0.375
        dblDimensionsTable(1, 7) = 0.4375
        dblDimensionsTable(1, 8) = 0.5
        dblDimensionsTable(1, 9) = 0.5625
        dblDimensionsTable(1, 10) = 0.625
        dblDimensionsTable(1, 11) = 0.75
        'head diameter
        dblDimensionsTable(2, 1) = 0.184
        dblDimensionsTable(2, 2) = 0.2755
        dblDimensionsTable(2, 3) = 0.3215
        dblDimensionsTable(2, 4) = 0.3675
        dblDimensionsTable(2, 5) = 0.4595
        dblDimensionsTable(2, 6) = 0.551
        dblDimensionsTable(2, 7) = 0.643
        dblDimensionsTable(2, 8) = 0.735
        dblDimensionsTable(2, 9) = 0.827
        dblDimensionsTable(2, 10) = 0.919
        dblDimensionsTable(2, 11) = 1.103
        'height
        dblDimensionsTable(3, 1) = 0.08449999999999999
        dblDimensionsTable(3, 2) = 0.1275
        dblDimensionsTable(3, 3) = 0.149
        dblDimensionsTable(3, 4) = 0.16999999999999998
        dblDimensionsTable(3, 5) = 0.213
        dblDimensionsTable(3, 6) = 0.2605
        dblDimensionsTable(3, 7) = 0.2985
        dblDimensionsTable(3, 8) = 0.3415
        dblDimensionsTable(3, 9) = 0.3845
        dblDimensionsTable(3, 10) = 0.427
        dblDimensionsTable(3, 11) = 0.5125
        'Slot Width
        dblDimensionsTable(4, 1) = 0.035500000000000004
        dblDimensionsTable(4, 2) = 0.046
        dblDimensionsTable(4, 3) = 0.0505
        dblDimensionsTable(4, 4) = 0.055999999999999994
        dblDimensionsTable(4, 5) = 0.066
        dblDimensionsTable(4, 6) = 0.077
        dblDimensionsTable(4, 7) = 0.0875
        dblDimensionsTable(4, 8) = 0.098
        dblDimensionsTable(4, 9) = 0.109
        dblDimensionsTable(4, 10) = 0.1195
        dblDimensionsTable(4, 11) = 0.14100000000000001

        'Slot Depth
        dblDimensionsTable(5, 1) = 0.039
        dblDimensionsTable(5, 2) = 0.059
        dblDimensionsTable(5, 3) = 0.069
        dblDimensionsTable(5, 4) = 0.079
        dblDimensionsTable(5, 5) = 0.098
        dblDimensionsTable(5, 6) = 0.118
        dblDimensionsTable(5, 7) = 0.138
        dblDimensionsTable(5, 8) = 0.157
        dblDimensionsTable(5, 9) = 0.177
        dblDimensionsTable(5, 10) = 0.197
        dblDimensionsTable(5, 11) = 0.236

    End Sub

    ''' <summary>
    ''' Fills the largest table in the module, 6 rows by 21 sizes, whatever stdSystem holds, with no
    ''' conversion step.
    ''' </summary>
    Public Sub SetFillisterDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ReDim dblDimensionsTable(6, 21)

        'nominal size
        dblDimensionsTable(1, 1) = 0.021
        dblDimensionsTable(1, 2) = 0.034
        dblDimensionsTable(1, 3) = 0.047
        dblDimensionsTable(1, 4) = 0.06
        dblDimensionsTable(1, 5) = 0.073
        dblDimensionsTable(1, 6) = 0.086
        dblDimensionsTable(1, 7) = 0.099
        dblDimensionsTable(1, 8) = 0.112
        dblDimensionsTable(1, 9) = 0.125
        dblDimensionsTable(1, 10) = 0.138
        dblDimensionsTable(1, 11) = 0.164
        dblDimensionsTable(1, 12) = 0.19
        dblDimensionsTable(1, 13) = 0.216
        dblDimensionsTable(1, 14) = 0.25
        dblDimensionsTable(1, 15) = 0.3125
        dblDimensionsTable(1, 16) = 0.375
        dblDimensionsTable(1, 17) = 0.4375
        dblDimensionsTable(1, 18) = 0.5
        dblDimensionsTable(1, 19) = 0.5625
        dblDimensionsTable(1, 20) = 0.625
        dblDimensionsTable(1, 21) = 0.75
        'diameter
        dblDimensionsTable(2, 1) = 0.035
        dblDimensionsTable(2, 2) = 0.055999999999999994
        dblDimensionsTable(2, 3) = 0.077
        dblDimensionsTable(2, 4) = 0.0895
        dblDimensionsTable(2, 5) = 0.11099999999999999
        dblDimensionsTable(2, 6) = 0.132
        dblDimensionsTable(2, 7) = 0.153
        dblDimensionsTable(2, 8) = 0.1745
        dblDimensionsTable(2, 9) = 0.196
        dblDimensionsTable(2, 10) = 0.217
        dblDimensionsTable(2, 11) = 0.26
        dblDimensionsTable(2, 12) = 0.3025
        dblDimensionsTable(2, 13) = 0.34550000000000003
        dblDimensionsTable(2, 14) = 0.40149999999999997
        dblDimensionsTable(2, 15) = 0.504
        dblDimensionsTable(2, 16) = 0.606
        dblDimensionsTable(2, 17) = 0.607
        dblDimensionsTable(2, 18) = 0.73
        dblDimensionsTable(2, 19) = 0.79
        dblDimensionsTable(2, 20) = 0.851
        dblDimensionsTable(2, 21) = 0.9724999999999999
        'height
        dblDimensionsTable(3, 1) = 0.02
        dblDimensionsTable(3, 2) = 0.031
        dblDimensionsTable(3, 3) = 0.043
        dblDimensionsTable(3, 4) = 0.051000000000000004
        dblDimensionsTable(3, 5) = 0.062
        dblDimensionsTable(3, 6) = 0.07450000000000001
        dblDimensionsTable(3, 7) = 0.086
        dblDimensionsTable(3, 8) = 0.0975
        dblDimensionsTable(3, 9) = 0.11
        dblDimensionsTable(3, 10) = 0.1215
        dblDimensionsTable(3, 11) = 0.14450000000000002
        dblDimensionsTable(3, 12) = 0.16799999999999998
        dblDimensionsTable(3, 13) = 0.1915
        dblDimensionsTable(3, 14) = 0.22199999999999998
        dblDimensionsTable(3, 15) = 0.27849999999999997
        dblDimensionsTable(3, 16) = 0.33499999999999996
        dblDimensionsTable(3, 17) = 0.34450000000000003
        dblDimensionsTable(3, 18) = 0.387
        dblDimensionsTable(3, 19) = 0.438
        dblDimensionsTable(3, 20) = 0.491
        dblDimensionsTable(3, 21) = 0.577

        'side height
        dblDimensionsTable(4, 1) = 0.015
        dblDimensionsTable(4, 2) = 0.025
        dblDimensionsTable(4, 3) = 0.0325
        dblDimensionsTable(4, 4) = 0.040499999999999994
        dblDimensionsTable(4, 5) = 0.049
        dblDimensionsTable(4, 6) = 0.057499999999999996
        dblDimensionsTable(4, 7) = 0.0655
        dblDimensionsTable(4, 8) = 0.07400000000000001
        dblDimensionsTable(4, 9) = 0.08299999999999999
        dblDimensionsTable(4, 10) = 0.091
        dblDimensionsTable(4, 11) = 0.1075
        dblDimensionsTable(4, 12) = 0.124
        dblDimensionsTable(4, 13) = 0.14100000000000001
        dblDimensionsTable(4, 14) = 0.1625
        dblDimensionsTable(4, 15) = 0.2025
        dblDimensionsTable(4, 16) = 0.243
        dblDimensionsTable(4, 17) = 0.2535
        dblDimensionsTable(4, 18) = 0.28500000000000003
        dblDimensionsTable(4, 19) = 0.322
        dblDimensionsTable(4, 20) = 0.36
        dblDimensionsTable(4, 21) = 0.4235

        'slot width
        dblDimensionsTable(5, 1) = 0.002
        dblDimensionsTable(5, 2) = 0.009000000000000001
        dblDimensionsTable(5, 3) = 0.013500000000000002
        dblDimensionsTable(5, 4) = 0.0195
        dblDimensionsTable(5, 5) = 0.0225
        dblDimensionsTable(5, 6) = 0.027
        dblDimensionsTable(5, 7) = 0.031
        dblDimensionsTable(5, 8) = 0.035
        dblDimensionsTable(5, 9) = 0.039
        dblDimensionsTable(5, 10) = 0.0435
        dblDimensionsTable(5, 11) = 0.0495
        dblDimensionsTable(5, 12) = 0.055
        dblDimensionsTable(5, 13) = 0.063
        dblDimensionsTable(5, 14) = 0.0695
        dblDimensionsTable(5, 15) = 0.078
        dblDimensionsTable(5, 16) = 0.0875
        dblDimensionsTable(5, 17) = 0.089
        dblDimensionsTable(5, 18) = 0.0985
        dblDimensionsTable(5, 19) = 0.10999999999999999
        dblDimensionsTable(5, 20) = 0.1245
        dblDimensionsTable(5, 21) = 0.14

        'slot depth
        dblDimensionsTable(6, 1) = 0.009000000000000001
        dblDimensionsTable(6, 2) = 0.014
        dblDimensionsTable(6, 3) = 0.0185
        dblDimensionsTable(6, 4) = 0.02
        dblDimensionsTable(6, 5) = 0.025500000000000002
        dblDimensionsTable(6, 6) = 0.031
        dblDimensionsTable(6, 7) = 0.0365
        dblDimensionsTable(6, 8) = 0.0415
        dblDimensionsTable(6, 9) = 0.047
        dblDimensionsTable(6, 10) = 0.0525
        dblDimensionsTable(6, 11) = 0.0625
        dblDimensionsTable(6, 12) = 0.07350000000000001
        dblDimensionsTable(6, 13) = 0.08399999999999999
        dblDimensionsTable(6, 14) = 0.123
        dblDimensionsTable(6, 15) = 0.15050000000000002
        dblDimensionsTable(6, 16) = 0.14850000000000002
        dblDimensionsTable(6, 17) = 0.15250000000000002
        dblDimensionsTable(6, 18) = 0.17049999999999998
        dblDimensionsTable(6, 19) = 0.193
        dblDimensionsTable(6, 20) = 0.2165
        dblDimensionsTable(6, 21) = 0.2535
    End Sub

    ''' <summary>
    ''' Picks one of two table shapes: 21 inch sizes for ANSI_English, or 9 metric sizes for every
    ''' other value. Both use the six-row layout named by the SH_TBL_PAN_ constants.
    ''' </summary>
    Public Sub SetPanDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' Only an exact match with ANSI_English selects the 21-size table. Every other value,
        ' including ANSI_Metric, gets the 9-size branch.
        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then
            ' The 6 by 21 bounds equal those of SetFillisterDimensions, but row 4 holds a head
            ' radius instead of a side height.
            ReDim dblDimensionsTable(6, 21)

            'nominal size
            dblDimensionsTable(1, 1) = 0.021
            dblDimensionsTable(1, 2) = 0.034
            dblDimensionsTable(1, 3) = 0.047
            dblDimensionsTable(1, 4) = 0.06
            dblDimensionsTable(1, 5) = 0.073
            dblDimensionsTable(1, 6) = 0.086
            dblDimensionsTable(1, 7) = 0.099
            dblDimensionsTable(1, 8) = 0.112
            dblDimensionsTable(1, 9) = 0.125
            dblDimensionsTable(1, 10) = 0.138
            dblDimensionsTable(1, 11) = 0.164
            dblDimensionsTable(1, 12) = 0.19
            dblDimensionsTable(1, 13) = 0.216
            dblDimensionsTable(1, 14) = 0.25
            dblDimensionsTable(1, 15) = 0.3125
            dblDimensionsTable(1, 16) = 0.375
            dblDimensionsTable(1, 17) = 0.4375
            dblDimensionsTable(1, 18) = 0.5
            dblDimensionsTable(1, 19) = 0.5625
            dblDimensionsTable(1, 20) = 0.625
            dblDimensionsTable(1, 21) = 0.75
            'diameter
            dblDimensionsTable(2, 1) = 0.039
            dblDimensionsTable(2, 2) = 0.063
            dblDimensionsTable(2, 3) = 0.086
            dblDimensionsTable(2, 4) = 0.11
            dblDimensionsTable(2, 5) = 0.136
            dblDimensionsTable(2, 6) = 0.161
            dblDimensionsTable(2, 7) = 0.1865
            dblDimensionsTable(2, 8) = 0.212
            dblDimensionsTable(2, 9) = 0.238
            dblDimensionsTable(2, 10) = 0.263
            dblDimensionsTable(2, 11) = 0.314
            dblDimensionsTable(2, 12) = 0.365
            dblDimensionsTable(2, 13) = 0.416
            dblDimensionsTable(2, 14) = 0.4825
            dblDimensionsTable(2, 15) = 0.6045
            dblDimensionsTable(2, 16) = 0.728
            dblDimensionsTable(2, 17) = 0.85
            dblDimensionsTable(2, 18) = 0.9724999999999999
            dblDimensionsTable(2, 19) = 1.0205
            dblDimensionsTable(2, 20) = 1.1484999999999999
            dblDimensionsTable(2, 21) = 1.405
            'height
            dblDimensionsTable(3, 1) = 0.013000000000000001
            dblDimensionsTable(3, 2) = 0.02
            dblDimensionsTable(3, 3) = 0.0285
            dblDimensionsTable(3, 4) = 0.035
            dblDimensionsTable(3, 5) = 0.041999999999999996
            dblDimensionsTable(3, 6) = 0.049
            dblDimensionsTable(3, 7) = 0.055499999999999994
            dblDimensionsTable(3, 8) = 0.063
            dblDimensionsTable(3, 9) = 0.07
            dblDimensionsTable(3, 10) = 0.077
            dblDimensionsTable(3, 11) = 0.0905
            dblDimensionsTable(3, 12) = 0.10450000000000001
            dblDimensionsTable(3, 13) = 0.1185
            dblDimensionsTable(3, 14) = 0.137
            dblDimensionsTable(3, 15) = 0.16999999999999998
            dblDimensionsTable(3, 16) = 0.20350000000000001
            dblDimensionsTable(3, 17) = 0.2375
            dblDimensionsTable(3, 18) = 0.2705
            dblDimensionsTable(3, 19) = 0.304
            dblDimensionsTable(3, 20) = 0.3375
            dblDimensionsTable(3, 21) = 0.40449999999999997

            'Head Radius
            dblDimensionsTable(4, 1) = 0.007
            dblDimensionsTable(4, 2) = 0.01
            dblDimensionsTable(4, 3) = 0.015
            dblDimensionsTable(4, 4) = 0.02
            dblDimensionsTable(4, 5) = 0.025
            dblDimensionsTable(4, 6) = 0.035
            dblDimensionsTable(4, 7) = 0.037
            dblDimensionsTable(4, 8) = 0.042
            dblDimensionsTable(4, 9) = 0.044
            dblDimensionsTable(4, 10) = 0.046
            dblDimensionsTable(4, 11) = 0.052
            dblDimensionsTable(4, 12) = 0.061
            dblDimensionsTable(4, 13) = 0.078
            dblDimensionsTable(4, 14) = 0.087
            dblDimensionsTable(4, 15) = 0.099
            dblDimensionsTable(4, 16) = 0.143
            dblDimensionsTable(4, 17) = 0.153
            dblDimensionsTable(4, 18) = 0.175
            dblDimensionsTable(4, 19) = 0.197
            dblDimensionsTable(4, 20) = 0.219
            dblDimensionsTable(4, 21) = 0.263

            'slot width
            dblDimensionsTable(5, 1) = 0.006
            dblDimensionsTable(5, 2) = 0.01
            dblDimensionsTable(5, 3) = 0.013500000000000002
            dblDimensionsTable(5, 4) = 0.0195
            dblDimensionsTable(5, 5) = 0.0225
            dblDimensionsTable(5, 6) = 0.027
            dblDimensionsTable(5, 7) = 0.031
            dblDimensionsTable(5, 8) = 0.035
            dblDimensionsTable(5, 9) = 0.039
            dblDimensionsTable(5, 10) = 0.0435
            dblDimensionsTable(5, 11) = 0.0495
            dblDimensionsTable(5, 12) = 0.055
            dblDimensionsTable(5, 13) = 0.0615
            dblDimensionsTable(5, 14) = 0.0695
            dblDimensionsTable(5, 15) = 0.078
            dblDimensionsTable(5, 16) = 0.0875
            dblDimensionsTable(5, 17) = 0.0875
            dblDimensionsTable(5, 18) = 0.0985
            dblDimensionsTable(5, 19) = 0.10999999999999999
            dblDimensionsTable(5, 20) = 0.1245
            dblDimensionsTable(5, 21) = 0.14

            'slot depth
            dblDimensionsTable(6, 1) = 0.006
            dblDimensionsTable(6, 2) = 0.01
            dblDimensionsTable(6, 3) = 0.013000000000000001
            dblDimensionsTable(6, 4) = 0.018
            dblDimensionsTable(6, 5) = 0.0225
            dblDimensionsTable(6, 6) = 0.0265
            dblDimensionsTable(6, 7) = 0.031
            dblDimensionsTable(6, 8) = 0.035
            dblDimensionsTable(6, 9) = 0.0395
            dblDimensionsTable(6, 10) = 0.0435
            dblDimensionsTable(6, 11) = 0.051500000000000004
            dblDimensionsTable(6, 12) = 0.0605
            dblDimensionsTable(6, 13) = 0.069
            dblDimensionsTable(6, 14) = 0.0785
            dblDimensionsTable(6, 15) = 0.0955
            dblDimensionsTable(6, 16) = 0.112
            dblDimensionsTable(6, 17) = 0.129
            dblDimensionsTable(6, 18) = 0.14600000000000002
            dblDimensionsTable(6, 19) = 0.16249999999999998
            dblDimensionsTable(6, 20) = 0.1795
            dblDimensionsTable(6, 21) = 0.21300000000000002
        Else
            ' The metric branch ends at column 9, so any caller that indexes columns up to 21 for
            ' a pan table must check the upper bound after this call.
            ReDim dblDimensionsTable(6, 9) 'Metric
            'nominal size
            dblDimensionsTable(1, 1) = 0.07874015748031496
            dblDimensionsTable(1, 2) = 0.0984251968503937
            dblDimensionsTable(1, 3) = 0.11811023622047245
            dblDimensionsTable(1, 4) = 0.1377952755905512
            dblDimensionsTable(1, 5) = 0.15748031496062992
            dblDimensionsTable(1, 6) = 0.1968503937007874
            dblDimensionsTable(1, 7) = 0.2362204724409449
            dblDimensionsTable(1, 8) = 0.31496062992125984
            dblDimensionsTable(1, 9) = 0.3937007874015748
            'diameter
            dblDimensionsTable(2, 1) = 0.1515748031496063
            dblDimensionsTable(2, 2) = 0.19094488188976377
            dblDimensionsTable(2, 3) = 0.21456692913385825
            dblDimensionsTable(2, 4) = 0.2677165354330709
            dblDimensionsTable(2, 5) = 0.30708661417322836
            dblDimensionsTable(2, 6) = 0.36614173228346464
            dblDimensionsTable(2, 7) = 0.4625984251968504
            dblDimensionsTable(2, 8) = 0.6200787401574803
            dblDimensionsTable(2, 9) = 0.7755905511811024
            'height
            dblDimensionsTable(3, 1) = 0.04724409448818898
            dblDimensionsTable(3, 2) = 0.05511811023622047
            dblDimensionsTable(3, 3) = 0.06692913385826772
            dblDimensionsTable(3, 4) = 0.07874015748031496
            dblDimensionsTable(3, 5) = 0.0905511811023622
            dblDimensionsTable(3, 6) = 0.11220472440944883
            dblDimensionsTable(3, 7) = 0.13582677165354332
            dblDimensionsTable(3, 8) = 0.18307086614173232
            dblDimensionsTable(3, 9) = 0.23031496062992127
            'Head Radius
            dblDimensionsTable(4, 1) = 0.03149606299212599
            dblDimensionsTable(4, 2) = 0.03937007874015748
            dblDimensionsTable(4, 3) = 0.047244094488188976
            dblDimensionsTable(4, 4) = 0.05511811023622047
            dblDimensionsTable(4, 5) = 0.06299212598425198
            dblDimensionsTable(4, 6) = 0.07874015748031496
            dblDimensionsTable(4, 7) = 0.0984251968503937
            dblDimensionsTable(4, 8) = 0.12598425196850396
            dblDimensionsTable(4, 9) = 0.15748031496062992
            'Slot Width
            dblDimensionsTable(5, 1) = 0.023622047244094488
            dblDimensionsTable(5, 2) = 0.027559055118110236
            dblDimensionsTable(5, 3) = 0.03543307086614173
            dblDimensionsTable(5, 4) = 0.043307086614173235
            dblDimensionsTable(5, 5) = 0.05314960629921261
            dblDimensionsTable(5, 6) = 0.05314960629921261
            dblDimensionsTable(5, 7) = 0.0688976377952756
            dblDimensionsTable(5, 8) = 0.08464566929133858
            dblDimensionsTable(5, 9) = 0.10433070866141733

            'Slot Depth
            dblDimensionsTable(6, 1) = 0.01968503937007874
            dblDimensionsTable(6, 2) = 0.023622047244094488
            dblDimensionsTable(6, 3) = 0.027559055118110236
            dblDimensionsTable(6, 4) = 0.03149606299212599
            dblDimensionsTable(6, 5) = 0.03937007874015748
            dblDimensionsTable(6, 6) = 0.047244094488188976
            dblDimensionsTable(6, 7) = 0.05511811023622047
            dblDimensionsTable(6, 8) = 0.07480314960629922
            dblDimensionsTable(6, 9) = 0.09448818897637795
        End If
    End Sub

    ''' <summary>
    ''' Fills a 5 by 21 table with inch sizes whatever stdSystem holds. There is no metric branch,
    ''' so the ANSI_Metric output of WriteRoundDimensions comes from these same 21 sizes.
    ''' </summary>
    Public Sub SetRoundDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ReDim dblDimensionsTable(5, 21)

        'nominal size
        dblDimensionsTable(1, 1) = 0.021
        dblDimensionsTable(1, 2) = 0.034
        dblDimensionsTable(1, 3) = 0.047
        dblDimensionsTable(1, 4) = 0.06
        dblDimensionsTable(1, 5) = 0.073
        dblDimensionsTable(1, 6) = 0.086
        dblDimensionsTable(1, 7) = 0.099
        dblDimensionsTable(1, 8) = 0.112
        dblDimensionsTable(1, 9) = 0.125
        dblDimensionsTable(1, 10) = 0.138
        dblDimensionsTable(1, 11) = 0.164
        dblDimensionsTable(1, 12) = 0.19
        dblDimensionsTable(1, 13) = 0.216
        dblDimensionsTable(1, 14) = 0.25
        dblDimensionsTable(1, 15) = 0.3125
        dblDimensionsTable(1, 16) = 0.375
        dblDimensionsTable(1, 17) = 0.4375
        dblDimensionsTable(1, 18) = 0.5
        dblDimensionsTable(1, 19) = 0.5625
        dblDimensionsTable(1, 20) = 0.625
        dblDimensionsTable(1, 21) = 0.75
        'diameter
        dblDimensionsTable(2, 1) = 0.038000000000000006
        dblDimensionsTable(2, 2) = 0.059
        dblDimensionsTable(2, 3) = 0.08449999999999999
        dblDimensionsTable(2, 4) = 0.10600000000000001
        dblDimensionsTable(2, 5) = 0.13
        dblDimensionsTable(2, 6) = 0.154
        dblDimensionsTable(2, 7) = 0.178
        dblDimensionsTable(2, 8) = 0.202
        dblDimensionsTable(2, 9) = 0.22649999999999998
        dblDimensionsTable(2, 10) = 0.25
        dblDimensionsTable(2, 11) = 0.298
        dblDimensionsTable(2, 12) = 0.3515
        dblDimensionsTable(2, 13) = 0.395
        dblDimensionsTable(2, 14) = 0.4575
        dblDimensionsTable(2, 15) = 0.5735
        dblDimensionsTable(2, 16) = 0.6890000000000001
        dblDimensionsTable(2, 17) = 0.7284999999999999
        dblDimensionsTable(2, 18) = 0.7895
        dblDimensionsTable(2, 19) = 0.9125
        dblDimensionsTable(2, 20) = 0.972
        dblDimensionsTable(2, 21) = 1.2175
        'height
        dblDimensionsTable(3, 1) = 0.019
        dblDimensionsTable(3, 2) = 0.028
        dblDimensionsTable(3, 3) = 0.040499999999999994
        dblDimensionsTable(3, 4) = 0.048
        dblDimensionsTable(3, 5) = 0.055999999999999994
        dblDimensionsTable(3, 6) = 0.064
        dblDimensionsTable(3, 7) = 0.07250000000000001
        dblDimensionsTable(3, 8) = 0.08049999999999999
        dblDimensionsTable(3, 9) = 0.089
        dblDimensionsTable(3, 10) = 0.097
        dblDimensionsTable(3, 11) = 0.11349999999999999
        dblDimensionsTable(3, 12) = 0.13
        dblDimensionsTable(3, 13) = 0.14600000000000002
        dblDimensionsTable(3, 14) = 0.16749999999999998
        dblDimensionsTable(3, 15) = 0.20700000000000002
        dblDimensionsTable(3, 16) = 0.2465
        dblDimensionsTable(3, 17) = 0.3175
        dblDimensionsTable(3, 18) = 0.3435
        dblDimensionsTable(3, 19) = 0.39749999999999996
        dblDimensionsTable(3, 20) = 0.4245
        dblDimensionsTable(3, 21) = 0.5315000000000001

        'slot width
        dblDimensionsTable(4, 1) = 0.006
        dblDimensionsTable(4, 2) = 0.01
        dblDimensionsTable(4, 3) = 0.013500000000000002
        dblDimensionsTable(4, 4) = 0.0195
        dblDimensionsTable(4, 5) = 0.0225
        dblDimensionsTable(4, 6) = 0.027
        dblDimensionsTable(4, 7) = 0.031
        dblDimensionsTable(4, 8) = 0.035
        dblDimensionsTable(4, 9) = 0.039
        dblDimensionsTable(4, 10) = 0.0435
        dblDimensionsTable(4, 11) = 0.0495
        dblDimensionsTable(4, 12) = 0.055
        dblDimensionsTable(4, 13) = 0.0615
        dblDimensionsTable(4, 14) = 0.0695
        dblDimensionsTable(4, 15) = 0.078
        dblDimensionsTable(4, 16) = 0.0875
        dblDimensionsTable(4, 17) = 0.0875
        dblDimensionsTable(4, 18) = 0.0985
        dblDimensionsTable(4, 19) = 0.10999999999999999
        dblDimensionsTable(4, 20) = 0.1245
        dblDimensionsTable(4, 21) = 0.14

        'slot depth
        dblDimensionsTable(5, 1) = 0.015
        dblDimensionsTable(5, 2) = 0.015
        dblDimensionsTable(5, 3) = 0.022
        dblDimensionsTable(5, 4) = 0.034
        dblDimensionsTable(5, 5) = 0.0385
        dblDimensionsTable(5, 6) = 0.042499999999999996
        dblDimensionsTable(5, 7) = 0.0465
        dblDimensionsTable(5, 8) = 0.049
        dblDimensionsTable(5, 9) = 0.055
        dblDimensionsTable(5, 10) = 0.0595
        dblDimensionsTable(5, 11) = 0.0675
        dblDimensionsTable(5, 12) = 0.076
        dblDimensionsTable(5, 13) = 0.08449999999999999
        dblDimensionsTable(5, 14) = 0.0955
        dblDimensionsTable(5, 15) = 0.1155
        dblDimensionsTable(5, 16) = 0.136
        dblDimensionsTable(5, 17) = 0.172
        dblDimensionsTable(5, 18) = 0.185
        dblDimensionsTable(5, 19) = 0.2125
        dblDimensionsTable(5, 20) = 0.2265
        dblDimensionsTable(5, 21) = 0.281
    End Sub

    ''' <summary>
    ''' Fills 18 sizes with millimetre literals and then converts them, like SetHexFlangeDimensions,
    ''' ignoring which system stdSystem names.
    ''' </summary>
    Public Sub SetSocketDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' The bounds 6 by 18 mean six quantity rows and eighteen sizes. Adding a size means
        ' raising 18 and adding a value to every row.
        ReDim dblDimensionsTable(6, 18)

        'nominal size
        dblDimensionsTable(1, 1) = 1.6
        dblDimensionsTable(1, 2) = 2.0
        dblDimensionsTable(1, 3) = 2.5
        dblDimensionsTable(1, 4) = 3.0
        dblDimensionsTable(1, 5) = 4.0
        dblDimensionsTable(1, 6) = 5.0
        dblDimensionsTable(1, 7) = 6.0
        dblDimensionsTable(1, 8) = 8.0
        dblDimensionsTable(1, 9) = 10.0
        dblDimensionsTable(1, 10) = 12.0
        dblDimensionsTable(1, 11) = 14.0
        dblDimensionsTable(1, 12) = 16.0
        dblDimensionsTable(1, 13) = 20.0
        dblDimensionsTable(1, 14) = 24.0
        dblDimensionsTable(1, 15) = 30.0
        dblDimensionsTable(1, 16) = 36.0
        dblDimensionsTable(1, 17) = 42.0
        dblDimensionsTable(1, 18) = 48.0

        'diameter
        dblDimensionsTable(2, 1) = 2.935
        dblDimensionsTable(2, 2) = 3.7249999999999996
        dblDimensionsTable(2, 3) = 4.415
        dblDimensionsTable(2, 4) = 5.41
        dblDimensionsTable(2, 5) = 6.9
        dblDimensionsTable(2, 6) = 8.385
        dblDimensionsTable(2, 7) = 9.870000000000001
        dblDimensionsTable(2, 8) = 12.85
        dblDimensionsTable(2, 9) = 15.835
        dblDimensionsTable(2, 10) = 17.814999999999998
        dblDimensionsTable(2, 11) = 20.8
        dblDimensionsTable(2, 12) = 23.79
        dblDimensionsTable(2, 13) = 29.765
        dblDimensionsTable(2, 14) = 35.739999999999995
        dblDimensionsTable(2, 15) = 44.71
        dblDimensionsTable(2, 16) = 53.685
        dblDimensionsTable(2, 17) = 62.655
        dblDimensionsTable(2, 18) = 71.63499999999999

        'height
        dblDimensionsTable(3, 1) = 1.56
        dblDimensionsTable(3, 2) = 1.955
        dblDimensionsTable(3, 3) = 2.45
        dblDimensionsTable(3, 4) = 2.9450000000000003
        dblDimensionsTable(3, 5) = 3.94
        dblDimensionsTable(3, 6) = 4.93
        dblDimensionsTable(3, 7) = 5.925
        dblDimensionsTable(3, 8) = 7.915
        dblDimensionsTable(3, 9) = 9.905000000000001
        dblDimensionsTable(3, 10) = 11.895
        dblDimensionsTable(3, 11) = 13.885
        dblDimensionsTable(3, 12) = 15.879999999999999
        dblDimensionsTable(3, 13) = 19.865000000000002
        dblDimensionsTable(3, 14) = 23.85
        dblDimensionsTable(3, 15) = 29.835
        dblDimensionsTable(3, 16) = 35.82
        dblDimensionsTable(3, 17) = 41.805
        dblDimensionsTable(3, 18) = 47.79

        'chamfer height
        dblDimensionsTable(4, 1) = 0.16
        dblDimensionsTable(4, 2) = 0.2
        dblDimensionsTable(4, 3) = 0.25
        dblDimensionsTable(4, 4) = 0.3
        dblDimensionsTable(4, 5) = 0.4
        dblDimensionsTable(4, 6) = 0.5
        dblDimensionsTable(4, 7) = 0.6
        dblDimensionsTable(4, 8) = 0.8
        dblDimensionsTable(4, 9) = 1.0
        dblDimensionsTable(4, 10) = 1.2
        dblDimensionsTable(4, 11) = 1.4
        dblDimensionsTable(4, 12) = 1.6
        dblDimensionsTable(4, 13) = 2.0
        dblDimensionsTable(4, 14) = 2.4
        dblDimensionsTable(4, 15) = 3.0
        dblDimensionsTable(4, 16) = 3.6
        dblDimensionsTable(4, 17) = 4.2
        dblDimensionsTable(4, 18) = 4.8

        'slot width
        dblDimensionsTable(5, 1) = 0.5
        dblDimensionsTable(5, 2) = 0.5
        dblDimensionsTable(5, 3) = 0.6666666666666666
        dblDimensionsTable(5, 4) = 0.8333333333333334
        dblDimensionsTable(5, 5) = 1.0
        dblDimensionsTable(5, 6) = 1.3333333333333333
        dblDimensionsTable(5, 7) = 1.6666666666666667
        dblDimensionsTable(5, 8) = 2.0
        dblDimensionsTable(5, 9) = 2.6666666666666665
        dblDimensionsTable(5, 10) = 3.3333333333333335
        dblDimensionsTable(5, 11) = 4.0
        dblDimensionsTable(5, 12) = 4.666666666666667
        dblDimensionsTable(5, 13) = 5.666666666666667
        dblDimensionsTable(5, 14) = 6.333333333333333
        dblDimensionsTable(5, 15) = 7.333333333333333
        dblDimensionsTable(5, 16) = 9.0
        dblDimensionsTable(5, 17) = 10.666666666666666
        dblDimensionsTable(5, 18) = 12.0

        'slot depth
        dblDimensionsTable(6, 1) = 0.26666666666666666
        dblDimensionsTable(6, 2) = 0.3333333333333333
        dblDimensionsTable(6, 3) = 0.4166666666666667
        dblDimensionsTable(6, 4) = 0.5
        dblDimensionsTable(6, 5) = 0.6666666666666666
        dblDimensionsTable(6, 6) = 0.8333333333333334
        dblDimensionsTable(6, 7) = 1.0
        dblDimensionsTable(6, 8) = 1.3333333333333333
        dblDimensionsTable(6, 9) = 1.6666666666666667
        dblDimensionsTable(6, 10) = 2.0
        dblDimensionsTable(6, 11) = 2.3333333333333335
        dblDimensionsTable(6, 12) = 2.6666666666666665
        dblDimensionsTable(6, 13) = 3.3333333333333335
        dblDimensionsTable(6, 14) = 4.0
        dblDimensionsTable(6, 15) = 5.0
        dblDimensionsTable(6, 16) = 6.0
        dblDimensionsTable(6, 17) = 7.0
        dblDimensionsTable(6, 18) = 8.0

        'convert all the units to inches
        ConvertMillimetersToInches()
    End Sub

    ''' <summary>
    ''' Chooses between a 21-size inch table and a 9-size metric table. Both use the same
    ''' four-measurement layout as the round table.
    ''' </summary>
    Public Sub SetCountersunkDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' ANSI_English selects the inch sizes. Any other value selects the Else branch.
        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then
            ' With bounds 5 by 21, row and column 0 stay zero, and the diameter and height rows
            ' here are reused, shifted, by SetOvalDimensions.
            ReDim dblDimensionsTable(5, 21)

            'nominal size
            dblDimensionsTable(1, 1) = 0.021
            dblDimensionsTable(1, 2) = 0.034
            dblDimensionsTable(1, 3) = 0.047
            dblDimensionsTable(1, 4) = 0.06
            dblDimensionsTable(1, 5) = 0.073
            dblDimensionsTable(1, 6) = 0.086
            dblDimensionsTable(1, 7) = 0.099
            dblDimensionsTable(1, 8) = 0.112
            dblDimensionsTable(1, 9) = 0.125
            dblDimensionsTable(1, 10) = 0.138
            dblDimensionsTable(1, 11) = 0.164
            dblDimensionsTable(1, 12) = 0.19
            dblDimensionsTable(1, 13) = 0.216
            dblDimensionsTable(1, 14) = 0.25
            dblDimensionsTable(1, 15) = 0.3125
            dblDimensionsTable(1, 16) = 0.375
            dblDimensionsTable(1, 17) = 0.4375
            dblDimensionsTable(1, 18) = 0.5
            dblDimensionsTable(1, 19) = 0.5625
            dblDimensionsTable(1, 20) = 0.625
            dblDimensionsTable(1, 21) = 0.75
            'diameter
            dblDimensionsTable(2, 1) = 0.039999999999999994
            dblDimensionsTable(2, 2) = 0.061
            dblDimensionsTable(2, 3) = 0.089
            dblDimensionsTable(2, 4) = 0.109
            dblDimensionsTable(2, 5) = 0.1345
            dblDimensionsTable(2, 6) = 0.15949999999999998
            dblDimensionsTable(2, 7) = 0.185
            dblDimensionsTable(2, 8) = 0.21000000000000002
            dblDimensionsTable(2, 9) = 0.236
            dblDimensionsTable(2, 10) = 0.2615
            dblDimensionsTable(2, 11) = 0.312
            dblDimensionsTable(2, 12) = 0.36250000000000004
            dblDimensionsTable(2, 13) = 0.4135
            dblDimensionsTable(2, 14) = 0.47950000000000004
            dblDimensionsTable(2, 15) = 0.6014999999999999
            dblDimensionsTable(2, 16) = 0.7235
            dblDimensionsTable(2, 17) = 0.7675000000000001
            dblDimensionsTable(2, 18) = 0.825
            dblDimensionsTable(2, 19) = 0.9445
            dblDimensionsTable(2, 20) = 1.0635
            dblDimensionsTable(2, 21) = 1.3025
            'height
            dblDimensionsTable(3, 1) = 0.011
            dblDimensionsTable(3, 2) = 0.016
            dblDimensionsTable(3, 3) = 0.028
            dblDimensionsTable(3, 4) = 0.035
            dblDimensionsTable(3, 5) = 0.043
            dblDimensionsTable(3, 6) = 0.051
            dblDimensionsTable(3, 7) = 0.059
            dblDimensionsTable(3, 8) = 0.067
            dblDimensionsTable(3, 9) = 0.075
            dblDimensionsTable(3, 10) = 0.083
            dblDimensionsTable(3, 11) = 0.1
            dblDimensionsTable(3, 12) = 0.116
            dblDimensionsTable(3, 13) = 0.132
            dblDimensionsTable(3, 14) = 0.153
            dblDimensionsTable(3, 15) = 0.191
            dblDimensionsTable(3, 16) = 0.23
            dblDimensionsTable(3, 17) = 0.223
            dblDimensionsTable(3, 18) = 0.223
            dblDimensionsTable(3, 19) = 0.26
            dblDimensionsTable(3, 20) = 0.298
            dblDimensionsTable(3, 21) = 0.372

            'slot width
            dblDimensionsTable(4, 1) = 0.006
            dblDimensionsTable(4, 2) = 0.01
            dblDimensionsTable(4, 3) = 0.013500000000000002
            dblDimensionsTable(4, 4) = 0.0195
            dblDimensionsTable(4, 5) = 0.0225
            dblDimensionsTable(4, 6) = 0.027
            dblDimensionsTable(4, 7) = 0.031
            dblDimensionsTable(4, 8) = 0.035
            dblDimensionsTable(4, 9) = 0.039
            dblDimensionsTable(4, 10) = 0.0435
            dblDimensionsTable(4, 11) = 0.0495
            dblDimensionsTable(4, 12) = 0.055
            dblDimensionsTable(4, 13) = 0.0615
            dblDimensionsTable(4, 14) = 0.0695
            dblDimensionsTable(4, 15) = 0.078
            dblDimensionsTable(4, 16) = 0.0875
            dblDimensionsTable(4, 17) = 0.0875
            dblDimensionsTable(4, 18) = 0.0985
            dblDimensionsTable(4, 19) = 0.10999999999999999
            dblDimensionsTable(4, 20) = 0.1245
            dblDimensionsTable(4, 21) = 0.14

            'slot depth
            dblDimensionsTable(5, 1) = 0.005
            dblDimensionsTable(5, 2) = 0.006999999999999999
            dblDimensionsTable(5, 3) = 0.0115
            dblDimensionsTable(5, 4) = 0.0125
            dblDimensionsTable(5, 5) = 0.0155
            dblDimensionsTable(5, 6) = 0.019
            dblDimensionsTable(5, 7) = 0.022
            dblDimensionsTable(5, 8) = 0.025
            dblDimensionsTable(5, 9) = 0.028
            dblDimensionsTable(5, 10) = 0.031
            dblDimensionsTable(5, 11) = 0.037
            dblDimensionsTable(5, 12) = 0.0435
            dblDimensionsTable(5, 13) = 0.0495
            dblDimensionsTable(5, 14) = 0.058
            dblDimensionsTable(5, 15) = 0.073
            dblDimensionsTable(5, 16) = 0.088
            dblDimensionsTable(5, 17) = 0.08449999999999999
            dblDimensionsTable(5, 18) = 0.08399999999999999
            dblDimensionsTable(5, 19) = 0.0635
            dblDimensionsTable(5, 20) = 0.1125
            dblDimensionsTable(5, 21) = 0.14100000000000001
        Else
            ' The metric table is 5 by 9. Its nominal row is the same as the first nine metric
            ' nominal sizes used by the hex, pan and oval tables.
            ReDim dblDimensionsTable(5, 9) 'ASME Metric
            'nominal size
            dblDimensionsTable(1, 1) = 0.07874015748031496
            dblDimensionsTable(1, 2) = 0.0984251968503937
            dblDimensionsTable(1, 3) = 0.11811023622047245
            dblDimensionsTable(1, 4) = 0.1377952755905512
            dblDimensionsTable(1, 5) = 0.15748031496062992
            dblDimensionsTable(1, 6) = 0.1968503937007874
            dblDimensionsTable(1, 7) = 0.2362204724409449
            dblDimensionsTable(1, 8) = 0.31496062992125984
            dblDimensionsTable(1, 9) = 0.3937007874015748
            'Head Diameter
            dblDimensionsTable(2, 1) = 0.15551181102362208
            dblDimensionsTable(2, 2) = 0.19488188976377954
            dblDimensionsTable(2, 3) = 0.22637795275590553
            dblDimensionsTable(2, 4) = 0.297244094488189
            dblDimensionsTable(2, 5) = 0.3425196850393701
            dblDimensionsTable(2, 6) = 0.37992125984251973
            dblDimensionsTable(2, 7) = 0.4625984251968504
            dblDimensionsTable(2, 8) = 0.6437007874015749
            dblDimensionsTable(2, 9) = 0.7440944881889764
            'Head Height
            dblDimensionsTable(3, 1) = 0.047244094488188976
            dblDimensionsTable(3, 2) = 0.05905511811023623
            dblDimensionsTable(3, 3) = 0.06692913385826772
            dblDimensionsTable(3, 4) = 0.0905511811023622
            dblDimensionsTable(3, 5) = 0.10629921259842522
            dblDimensionsTable(3, 6) = 0.10629921259842522
            dblDimensionsTable(3, 7) = 0.12992125984251968
            dblDimensionsTable(3, 8) = 0.1811023622047244
            dblDimensionsTable(3, 9) = 0.1968503937007874
            'Slot Width
            dblDimensionsTable(4, 1) = 0.023622047244094488
            dblDimensionsTable(4, 2) = 0.027559055118110236
            dblDimensionsTable(4, 3) = 0.03543307086614173
            dblDimensionsTable(4, 4) = 0.043307086614173235
            dblDimensionsTable(4, 5) = 0.05314960629921261
            dblDimensionsTable(4, 6) = 0.05314960629921261
            dblDimensionsTable(4, 7) = 0.0688976377952756
            dblDimensionsTable(4, 8) = 0.08464566929133858
            dblDimensionsTable(4, 9) = 0.10433070866141733
            'Slot Depth
            dblDimensionsTable(5, 1) = 0.01968503937007874
            dblDimensionsTable(5, 2) = 0.023622047244094488
            dblDimensionsTable(5, 3) = 0.029527559055118113
            dblDimensionsTable(5, 4) = 0.04133858267716536
            dblDimensionsTable(5, 5) = 0.0452755905511811
            dblDimensionsTable(5, 6) = 0.04921259842519685
            dblDimensionsTable(5, 7) = 0.05511811023622047
            dblDimensionsTable(5, 8) = 0.08070866141732283
            dblDimensionsTable(5, 9) = 0.0905511811023622
        End If
    End Sub

    ''' <summary>
    ''' Fills the oval table with 19 inch sizes for ANSI_English or 9 metric sizes otherwise, adding
    ''' a total height row to the countersunk layout.
    ''' </summary>
    Public Sub SetOvalDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' Every value other than ANSI_English takes the metric Else branch.
        If stdSystem = FastenerStandards.StandardSystem.ANSI_English Then
            ' Nineteen columns, two fewer than countersunk, because the list starts at nominal
            ' 0.047.
            ReDim dblDimensionsTable(6, 19)

            'nominal size
            dblDimensionsTable(1, 1) = 0.047
            dblDimensionsTable(1, 2) = 0.06
            dblDimensionsTable(1, 3) = 0.073
            dblDimensionsTable(1, 4) = 0.086
            dblDimensionsTable(1, 5) = 0.099
            dblDimensionsTable(1, 6) = 0.112
            dblDimensionsTable(1, 7) = 0.125
            dblDimensionsTable(1, 8) = 0.138
            dblDimensionsTable(1, 9) = 0.164
            dblDimensionsTable(1, 10) = 0.19
            dblDimensionsTable(1, 11) = 0.216
            dblDimensionsTable(1, 12) = 0.25
            dblDimensionsTable(1, 13) = 0.3125
            dblDimensionsTable(1, 14) = 0.375
            dblDimensionsTable(1, 15) = 0.4375
            dblDimensionsTable(1, 16) = 0.5
            dblDimensionsTable(1, 17) = 0.5625
            dblDimensionsTable(1, 18) = 0.625
            dblDimensionsTable(1, 19) = 0.75

            'diameter
            dblDimensionsTable(2, 1) = 0.089
            dblDimensionsTable(2, 2) = 0.109
            dblDimensionsTable(2, 3) = 0.1345
            dblDimensionsTable(2, 4) = 0.15949999999999998
            dblDimensionsTable(2, 5) = 0.185
            dblDimensionsTable(2, 6) = 0.21000000000000002
            dblDimensionsTable(2, 7) = 0.236
            dblDimensionsTable(2, 8) = 0.2615
            dblDimensionsTable(2, 9) = 0.312
            dblDimensionsTable(2, 10) = 0.36250000000000004
            dblDimensionsTable(2, 11) = 0.4135
            dblDimensionsTable(2, 12) = 0.47950000000000004
            dblDimensionsTable(2, 13) = 0.6014999999999999
            dblDimensionsTable(2, 14) = 0.7235
            dblDimensionsTable(2, 15) = 0.7675000000000001
            dblDimensionsTable(2, 16) = 0.825
            dblDimensionsTable(2, 17) = 0.9445
            dblDimensionsTable(2, 18) = 1.0635
            dblDimensionsTable(2, 19) = 1.3025

            'Side Height
            dblDimensionsTable(3, 1) = 0.028
            dblDimensionsTable(3, 2) = 0.035
            dblDimensionsTable(3, 3) = 0.043
            dblDimensionsTable(3, 4) = 0.051
            dblDimensionsTable(3, 5) = 0.059
            dblDimensionsTable(3, 6) = 0.067
            dblDimensionsTable(3, 7) = 0.075
            dblDimensionsTable(3, 8) = 0.083
            dblDimensionsTable(3, 9) = 0.1
            dblDimensionsTable(3, 10) = 0.116
            dblDimensionsTable(3, 11) = 0.132
            dblDimensionsTable(3, 12) = 0.153
            dblDimensionsTable(3, 13) = 0.191
            dblDimensionsTable(3, 14) = 0.23
            dblDimensionsTable(3, 15) = 0.223
            dblDimensionsTable(3, 16) = 0.223
            dblDimensionsTable(3, 17) = 0.26
            dblDimensionsTable(3, 18) = 0.298
            dblDimensionsTable(3, 19) = 0.372
            'total height
            dblDimensionsTable(4, 1) = 0.038000000000000006
            dblDimensionsTable(4, 2) = 0.0485
            dblDimensionsTable(4, 3) = 0.06
            dblDimensionsTable(4, 4) = 0.07150000000000001
            dblDimensionsTable(4, 5) = 0.08249999999999999
            dblDimensionsTable(4, 6) = 0.094
            dblDimensionsTable(4, 7) = 0.10550000000000001
            dblDimensionsTable(4, 8) = 0.11649999999999999
            dblDimensionsTable(4, 9) = 0.139
            dblDimensionsTable(4, 10) = 0.16199999999999998
            dblDimensionsTable(4, 11) = 0.1845
            dblDimensionsTable(4, 12) = 0.21450000000000002
            dblDimensionsTable(4, 13) = 0.26949999999999996
            dblDimensionsTable(4, 14) = 0.3235
            dblDimensionsTable(4, 15) = 0.31999999999999995
            dblDimensionsTable(4, 16) = 0.3265
            dblDimensionsTable(4, 17) = 0.38
            dblDimensionsTable(4, 18) = 0.43300000000000005
            dblDimensionsTable(4, 19) = 0.5375

            'slot width
            dblDimensionsTable(5, 1) = 0.013500000000000002
            dblDimensionsTable(5, 2) = 0.0195
            dblDimensionsTable(5, 3) = 0.0225
            dblDimensionsTable(5, 4) = 0.027
            dblDimensionsTable(5, 5) = 0.031
            dblDimensionsTable(5, 6) = 0.035
            dblDimensionsTable(5, 7) = 0.039
            dblDimensionsTable(5, 8) = 0.0435
            dblDimensionsTable(5, 9) = 0.0495
            dblDimensionsTable(5, 10) = 0.055
            dblDimensionsTable(5, 11) = 0.0615
            dblDimensionsTable(5, 12) = 0.0695
            dblDimensionsTable(5, 13) = 0.078
            dblDimensionsTable(5, 14) = 0.0875
            dblDimensionsTable(5, 15) = 0.0875
            dblDimensionsTable(5, 16) = 0.0985
            dblDimensionsTable(5, 17) = 0.10999999999999999
            dblDimensionsTable(5, 18) = 0.1245
            dblDimensionsTable(5, 19) = 0.14

            'slot depth
            dblDimensionsTable(6, 1) = 0.0195
            dblDimensionsTable(6, 2) = 0.0275
            dblDimensionsTable(6, 3) = 0.0345
            dblDimensionsTable(6, 4) = 0.040999999999999995
            dblDimensionsTable(6, 5) = 0.0475
            dblDimensionsTable(6, 6) = 0.054
            dblDimensionsTable(6, 7) = 0.061
            dblDimensionsTable(6, 8) = 0.067
            dblDimensionsTable(6, 9) = 0.07999999999999999
            dblDimensionsTable(6, 10) = 0.0935
            dblDimensionsTable(6, 11) = 0.10650000000000001
            dblDimensionsTable(6, 12) = 0.124
            dblDimensionsTable(6, 13) = 0.156
            dblDimensionsTable(6, 14) = 0.188
            dblDimensionsTable(6, 15) = 0.192
            dblDimensionsTable(6, 16) = 0.196
            dblDimensionsTable(6, 17) = 0.22849999999999998
            dblDimensionsTable(6, 18) = 0.26
            dblDimensionsTable(6, 19) = 0.32299999999999995
        Else
            ' The 6 by 9 metric bounds match the metric pan table. Rows 2 and 3 repeat the metric
            ' countersunk diameter and height rows.
            ReDim dblDimensionsTable(6, 9) 'ASME Metric
            'nominal size
            dblDimensionsTable(1, 1) = 0.07874015748031496
            dblDimensionsTable(1, 2) = 0.0984251968503937
            dblDimensionsTable(1, 3) = 0.11811023622047245
            dblDimensionsTable(1, 4) = 0.1377952755905512
            dblDimensionsTable(1, 5) = 0.15748031496062992
            dblDimensionsTable(1, 6) = 0.1968503937007874
            dblDimensionsTable(1, 7) = 0.2362204724409449
            dblDimensionsTable(1, 8) = 0.31496062992125984
            dblDimensionsTable(1, 9) = 0.3937007874015748
            'Head Diameter
            dblDimensionsTable(2, 1) = 0.15551181102362208
            dblDimensionsTable(2, 2) = 0.19488188976377954
            dblDimensionsTable(2, 3) = 0.22637795275590553
            dblDimensionsTable(2, 4) = 0.297244094488189
            dblDimensionsTable(2, 5) = 0.3425196850393701
            dblDimensionsTable(2, 6) = 0.37992125984251973
            dblDimensionsTable(2, 7) = 0.4625984251968504
            dblDimensionsTable(2, 8) = 0.6437007874015749
            dblDimensionsTable(2, 9) = 0.7440944881889764
            'Head Height
            dblDimensionsTable(3, 1) = 0.047244094488188976
            dblDimensionsTable(3, 2) = 0.05905511811023623
            dblDimensionsTable(3, 3) = 0.06692913385826772
            dblDimensionsTable(3, 4) = 0.0905511811023622
            dblDimensionsTable(3, 5) = 0.10629921259842522
            dblDimensionsTable(3, 6) = 0.10629921259842522
            dblDimensionsTable(3, 7) = 0.12992125984251968
            dblDimensionsTable(3, 8) = 0.1811023622047244
            dblDimensionsTable(3, 9) = 0.1968503937007874
            'total height
            dblDimensionsTable(4, 1) = 0.06692913385826772
            dblDimensionsTable(4, 2) = 0.08267716535433071
            dblDimensionsTable(4, 3) = 0.09448818897637795
            dblDimensionsTable(4, 4) = 0.12204724409448818
            dblDimensionsTable(4, 5) = 0.1456692913385827
            dblDimensionsTable(4, 6) = 0.1535433070866142
            dblDimensionsTable(4, 7) = 0.18503937007874013
            dblDimensionsTable(4, 8) = 0.25984251968503935
            dblDimensionsTable(4, 9) = 0.2874015748031496
            'Slot Width
            dblDimensionsTable(5, 1) = 0.023622047244094488
            dblDimensionsTable(5, 2) = 0.027559055118110236
            dblDimensionsTable(5, 3) = 0.03543307086614173
            dblDimensionsTable(5, 4) = 0.043307086614173235
            dblDimensionsTable(5, 5) = 0.05314960629921261
            dblDimensionsTable(5, 6) = 0.05314960629921261
            dblDimensionsTable(5, 7) = 0.0688976377952756
            dblDimensionsTable(5, 8) = 0.08464566929133858
            dblDimensionsTable(5, 9) = 0.10433070866141733
            'Slot Depth
            dblDimensionsTable(6, 1) = 0.03543307086614173
            dblDimensionsTable(6, 2) = 0.043307086614173235
            dblDimensionsTable(6, 3) = 0.05314960629921261
            dblDimensionsTable(6, 4) = 0.06102362204724409
            dblDimensionsTable(6, 5) = 0.0688976377952756
            dblDimensionsTable(6, 6) = 0.08661417322834647
            dblDimensionsTable(6, 7) = 0.10236220472440945
            dblDimensionsTable(6, 8) = 0.13582677165354332
            dblDimensionsTable(6, 9) = 0.16141732283464566


        End If
    End Sub

    ''' <summary>
    ''' Fills a 6 by 6 inch table whatever stdSystem holds. There are no slot rows: rows 4 and 5 are
    ''' thickness limits and row 6 is the shoulder diameter.
    ''' </summary>
    Public Sub SetThumbDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' Both bounds are 6 here, but the first is the quantity row and the second is the size
        ' column, as in every other table.
        ReDim dblDimensionsTable(6, 6)

        'nominal size
        dblDimensionsTable(1, 1) = 0.19
        dblDimensionsTable(1, 2) = 0.25
        dblDimensionsTable(1, 3) = 0.3125
        dblDimensionsTable(1, 4) = 0.375
        dblDimensionsTable(1, 5) = 0.4375
        dblDimensionsTable(1, 6) = 0.5

        'width
        dblDimensionsTable(2, 1) = 0.86
        dblDimensionsTable(2, 2) = 1.02
        dblDimensionsTable(2, 3) = 1.18
        dblDimensionsTable(2, 4) = 1.375
        dblDimensionsTable(2, 5) = 1.56
        dblDimensionsTable(2, 6) = 1.7650000000000001
        'height
        dblDimensionsTable(3, 1) = 0.78
        dblDimensionsTable(3, 2) = 0.875
        dblDimensionsTable(3, 3) = 0.94
        dblDimensionsTable(3, 4) = 1.095
        dblDimensionsTable(3, 5) = 1.155
        dblDimensionsTable(3, 6) = 1.22

        'max thickness
        dblDimensionsTable(4, 1) = 0.16999999999999998
        dblDimensionsTable(4, 2) = 0.22999999999999998
        dblDimensionsTable(4, 3) = 0.26
        dblDimensionsTable(4, 4) = 0.29000000000000004
        dblDimensionsTable(4, 5) = 0.35
        dblDimensionsTable(4, 6) = 0.39

        'min thickness
        dblDimensionsTable(5, 1) = 0.09
        dblDimensionsTable(5, 2) = 0.09
        dblDimensionsTable(5, 3) = 0.1
        dblDimensionsTable(5, 4) = 0.1
        dblDimensionsTable(5, 5) = 0.12
        dblDimensionsTable(5, 6) = 0.13

        'shoulder dia
        dblDimensionsTable(6, 1) = 0.32
        dblDimensionsTable(6, 2) = 0.39
        dblDimensionsTable(6, 3) = 0.45
        dblDimensionsTable(6, 4) = 0.54
        dblDimensionsTable(6, 5) = 0.7
        dblDimensionsTable(6, 6) = 0.8200000000000001

    End Sub



    ''' <summary>
    ''' Fills a 7 by 8 inch table whatever stdSystem holds, with six wing and boss measurements per
    ''' size.
    ''' </summary>
    Public Sub SetWingDimensions(ByRef stdSystem As FastenerStandards.StandardSystem)
        ' The first bound 7 is the nominal row plus six measurement rows; the second bound 8 is
        ' the number of sizes.
        ReDim dblDimensionsTable(7, 8)

        'nominal size
        dblDimensionsTable(1, 1) = 0.138
        dblDimensionsTable(1, 2) = 0.164
        dblDimensionsTable(1, 3) = 0.19
        dblDimensionsTable(1, 4) = 0.25
        dblDimensionsTable(1, 5) = 0.3125
        dblDimensionsTable(1, 6) = 0.375
        dblDimensionsTable(1, 7) = 0.4375
        dblDimensionsTable(1, 8) = 0.5

        'wing spread
        dblDimensionsTable(2, 1) = 0.84
        dblDimensionsTable(2, 2) = 0.84
        dblDimensionsTable(2, 3) = 0.84
        dblDimensionsTable(2, 4) = 1.065
        dblDimensionsTable(2, 5) = 1.2149999999999999
        dblDimensionsTable(2, 6) = 1.435
        dblDimensionsTable(2, 7) = 1.875
        dblDimensionsTable(2, 8) = 1.875

        'wing height
        dblDimensionsTable(3, 1) = 0.425
        dblDimensionsTable(3, 2) = 0.425
        dblDimensionsTable(3, 3) = 0.425
        dblDimensionsTable(3, 4) = 0.55
        dblDimensionsTable(3, 5) = 0.63
        dblDimensionsTable(3, 6) = 0.73
        dblDimensionsTable(3, 7) = 0.905
        dblDimensionsTable(3, 8) = 0.905

        'wing thickness
        dblDimensionsTable(4, 1) = 0.13
        dblDimensionsTable(4, 2) = 0.13
        dblDimensionsTable(4, 3) = 0.13
        dblDimensionsTable(4, 4) = 0.15000000000000002
        dblDimensionsTable(4, 5) = 0.19
        dblDimensionsTable(4, 6) = 0.22
        dblDimensionsTable(4, 7) = 0.28500000000000003
        dblDimensionsTable(4, 8) = 0.28500000000000003

        'Between Wings
        dblDimensionsTable(5, 1) = 0.37
        dblDimensionsTable(5, 2) = 0.37
        dblDimensionsTable(5, 3) = 0.37
        dblDimensionsTable(5, 4) = 0.43
        dblDimensionsTable(5, 5) = 0.495
        dblDimensionsTable(5, 6) = 0.61
        dblDimensionsTable(5, 7) = 0.74
        dblDimensionsTable(5, 8) = 0.74

        'boss diameter
        dblDimensionsTable(6, 1) = 0.405
        dblDimensionsTable(6, 2) = 0.405
        dblDimensionsTable(6, 3) = 0.405
        dblDimensionsTable(6, 4) = 0.47
        dblDimensionsTable(6, 5) = 0.56
        dblDimensionsTable(6, 6) = 0.6799999999999999
        dblDimensionsTable(6, 7) = 0.825
        dblDimensionsTable(6, 8) = 0.825

        'boss height
        dblDimensionsTable(7, 1) = 0.19
        dblDimensionsTable(7, 2) = 0.19
        dblDimensionsTable(7, 3) = 0.19
        dblDimensionsTable(7, 4) = 0.22
        dblDimensionsTable(7, 5) = 0.25
        dblDimensionsTable(7, 6) = 0.28
        dblDimensionsTable(7, 7) = 0.375
        dblDimensionsTable(7, 8) = 0.375

    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteHexDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' The file number is a Short handed out by OpenFileForWrite. It must go to every
        ' PrintLine, to WriteTable and finally to FileClose.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' szFileName and szUnit stay empty until this call. Whatever it leaves in them appears in
        ' the title line, and szUnit is printed twice there.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' Opening happens before the table is built, so if an error occurs while filling or
        ' writing the table, the file remains open.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line starts with "//" and puts szUnit both before and after the words " Hex
        ' Screws".
        PrintLine(shFileNum, "//" & szFileName & " " & szUnit & " Hex Screws" & szUnit)
        ' TAB(n) moves the print position to column n, so the five labels start at columns 1, 20,
        ' 40, 60 and 80. They follow the order of rows 1 to 5 of the hex table.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "W Across Flat,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Slot Width,", Microsoft.VisualBasic.TAB(80), "Slot Depth")

        ' The system passed in decides both the branch inside SetHexDimensions and the conversion
        ' below, so ANSI_Metric gets the ten metric sizes converted, not the twelve inch sizes.
        SetHexDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' This runs only for ANSI_Metric, after the table is filled. ANSI_English and any
            ' other value write the table as SetHexDimensions left it.
            ConvertInchesToMillimeters()
        End If

        ' WriteTable takes the file number but no table argument, so it relies on
        ' dblDimensionsTable still holding the hex data built just above.
        WriteTable(shFileNum)

        ' Closing releases the file number, so the same path can be written again by a later call.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteHexWasherDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' Same structure as the other Write routines: the file number links the header lines,
        ' WriteTable and FileClose.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' The unit strings are taken before the file is opened, and they depend only on stdType.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' The target path is opened once here. Every line of the header and the table goes to this
        ' single file.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line uses the same "//" form as the hex title, with the words " Hex Washer
        ' Screws".
        PrintLine(shFileNum, "//" & szFileName & " " & szUnit & " Hex Washer Screws" & szUnit)
        ' Seven labels at columns 1 to 120, spaced twenty apart, follow the order of rows 1 to 7
        ' that SetHexWasherDimensions fills.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "W Across Flat,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Washer Dia,", Microsoft.VisualBasic.TAB(80), "Washer Height,", Microsoft.VisualBasic.TAB(100), "Slot Width,", Microsoft.VisualBasic.TAB(120), "Slot Depth")

        ' SetHexWasherDimensions fills the same table for any stdType, so ANSI_English and
        ' ANSI_Metric start from the same eleven sizes.
        SetHexWasherDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' For ANSI_Metric this converts the eleven inch sizes in place before they are
            ' written. Other systems skip it.
            ConvertInchesToMillimeters()
        End If

        ' At this point the array holds either the raw washer table or its converted form,
        ' depending on the branch above.
        WriteTable(shFileNum)

        ' Closes the file opened above, after the complete table has been written.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteHexFlangeDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' The file number is used by both PrintLine calls, WriteTable and FileClose, in that
        ' order.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' The unit strings come from stdType alone, and the flange table's own unit handling
        ' happens inside SetHexFlangeDimensions.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' The file is opened before the table is built, so the header always comes before the
        ' data.
        shFileNum = OpenFileForWrite(szPath)

        ' The title follows the "//" form of the other hex titles, with the words " Hex Flange
        ' Screws".
        PrintLine(shFileNum, "//" & szFileName & " " & szUnit & " Hex Flange Screws" & szUnit)
        ' Eight labels at columns 1 to 140 correspond to rows 1 to 8 of the flange table. "Tot
        ' Height" and "Flange Edge H" name rows 3 and 5.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "W Across Flat,", Microsoft.VisualBasic.TAB(40), "Tot Height,", Microsoft.VisualBasic.TAB(60), "Flange Dia,", Microsoft.VisualBasic.TAB(80), "Flange Edge H,", Microsoft.VisualBasic.TAB(100), "Wrench H,", Microsoft.VisualBasic.TAB(120), "Slot Width", Microsoft.VisualBasic.TAB(140), "Slot Depth")

        ' The table returned here has already gone through ConvertMillimetersToInches inside
        ' SetHexFlangeDimensions.
        SetHexFlangeDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' For ANSI_Metric the table goes through both conversions, first inside
            ' SetHexFlangeDimensions and then here. ANSI_English writes the result of the first
            ' conversion only.
            ConvertInchesToMillimeters()
        End If

        ' Writes whichever form of the flange table the branch above left in the shared array.
        WriteTable(shFileNum)

        ' Closes the file. No other routine in this module keeps the file number after this.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteCheeseDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' The three locals follow the same pattern in every Write routine: a file number, a
        ' file-name string and a unit string.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' Fills the two strings that are used in the title line below.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' The file number returned here is the one closed at the end of the routine.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName, a space, "Cheese Screws" and szUnit, without the
        ' leading "//" that the label line carries. szUnit appears only once.
        PrintLine(shFileNum, szFileName & " " & "Cheese Screws" & szUnit)
        ' Five labels at columns 1 to 80 correspond to rows 1 to 5 of the cheese table.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Head Dia,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Slot Width,", Microsoft.VisualBasic.TAB(80), "Slot Height")

        ' The same eleven inch sizes are built for every stdType.
        SetCheeseDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' Only ANSI_Metric converts these inch values before they are written.
            ConvertInchesToMillimeters()
        End If

        ' The array still holds the cheese table here, because nothing between the fill and this
        ' call replaces it.
        WriteTable(shFileNum)

        ' Closing here ends the only use of this file number.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteFillisterDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' The file-handling pattern is the same as in the other Write routines; only the title,
        ' the labels and the Set call differ.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' The strings depend on stdType, not on the head style.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' The path is opened once. The header and all 21 size entries go to this file.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName + " Fillister Screws" + szUnit, with no "//"
        ' prefix.
        PrintLine(shFileNum, szFileName & " " & "Fillister Screws" & szUnit)
        ' Six labels at columns 1 to 100 follow rows 1 to 6. "Height" comes before "Side Height",
        ' matching the fillister row order.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Diameter,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Side Height,", Microsoft.VisualBasic.TAB(80), "Slot Width,", Microsoft.VisualBasic.TAB(100), "Slot Height")

        ' Builds the 6 by 21 inch table, whatever stdType holds.
        SetFillisterDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' For ANSI_Metric, all 21 sizes are converted before writing.
            ConvertInchesToMillimeters()
        End If

        ' Writes the fillister table that is now in the shared array.
        WriteTable(shFileNum)

        ' Closes the file once the table has been written.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WritePanDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' Same pattern: the file number ties together the header, the table and the close.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' Fills the strings used in the title below.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' The file is opened before the Set call, so the pan data is built while the file is open.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName + " Pan Screws" + szUnit.
        PrintLine(shFileNum, szFileName & " " & "Pan Screws" & szUnit)
        ' Six labels, from "//Nominal," to "Slot Depth", match the six-row layout that both
        ' branches of SetPanDimensions produce.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Diameter,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Head Radius,", Microsoft.VisualBasic.TAB(80), "Slot Width,", Microsoft.VisualBasic.TAB(100), "Slot Depth")

        ' ANSI_English gets the 21 inch sizes and ANSI_Metric gets the 9-size metric branch, so
        ' the number of sizes written depends on stdType.
        SetPanDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' For ANSI_Metric the metric-branch values are converted here before writing.
            ConvertInchesToMillimeters()
        End If

        ' Writes 21 or 9 sizes, depending on the branch SetPanDimensions took.
        WriteTable(shFileNum)

        ' Releases the file number.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteRoundDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' Same pattern as the other Write routines, with the round table.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' Takes the unit strings from stdType before the file is opened.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' Opens the output file. Its number is kept until the closing call.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName + " Round Screws" + szUnit.
        PrintLine(shFileNum, szFileName & " " & "Round Screws" & szUnit)
        ' Five labels at columns 1 to 80 match the five rows of the round table.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Diameter,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Slot Width,", Microsoft.VisualBasic.TAB(80), "Slot Depth")

        ' Builds the same 21 inch sizes for any stdType.
        SetRoundDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' Converts the inch table only when ANSI_Metric is requested.
            ConvertInchesToMillimeters()
        End If

        ' Writes the round table from the shared array.
        WriteTable(shFileNum)

        ' Closes the output file.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteSocketDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' Same pattern, for the socket table, which starts from millimetre literals.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' The unit strings are set from stdType alone.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' Opens the file that the header and the table are written to.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName + " Socket Screws" + szUnit.
        PrintLine(shFileNum, szFileName & " " & "Socket Screws" & szUnit)
        ' Six labels at columns 1 to 100, including "Chamfer Height", match rows 1 to 6 of the
        ' socket table.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Diameter,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Chamfer Height,", Microsoft.VisualBasic.TAB(80), "Slot Width,", Microsoft.VisualBasic.TAB(100), "Slot Depth")

        ' SetSocketDimensions ends with ConvertMillimetersToInches, so the table arrives here
        ' already converted.
        SetSocketDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' For ANSI_Metric the converted socket table is converted again, which returns it to
            ' millimetre figures before writing.
            ConvertInchesToMillimeters()
        End If

        ' Writes whichever form the branch above left in the shared array.
        WriteTable(shFileNum)

        ' Closes the file.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteCountersunkDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' Same pattern, for the countersunk table with its two branches.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' Fills the strings used in the title line.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' Opens the output path and keeps its number for the later calls.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName + " Countersunk Screws" + szUnit.
        PrintLine(shFileNum, szFileName & " " & "Countersunk Screws" & szUnit)
        ' Five labels match the four-measurement layout that both countersunk branches share.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Diameter,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Slot Width,", Microsoft.VisualBasic.TAB(80), "Slot Depth")

        ' ANSI_English yields 21 sizes; ANSI_Metric yields the 9-size branch.
        SetCountersunkDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' The metric-branch table is converted here for ANSI_Metric.
            ConvertInchesToMillimeters()
        End If

        ' Writes 21 or 9 columns of data, depending on stdType.
        WriteTable(shFileNum)

        ' Closes the file after the table is written.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteOvalDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' Same pattern, for the oval table.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' The unit strings come from stdType.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' Opens the output file for the header and the data.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName + " Oval Screws" + szUnit.
        PrintLine(shFileNum, szFileName & " " & "Oval Screws" & szUnit)
        ' Six labels, "Side Height" before "Total Height", match the oval row order given by
        ' SH_TBL_OVAL_SIDEHEIGHT = 3 and SH_TBL_OVAL_HEIGHT = 4.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Diameter,", Microsoft.VisualBasic.TAB(40), "Side Height,", Microsoft.VisualBasic.TAB(60), "Total Height,", Microsoft.VisualBasic.TAB(80), "Slot Width,", Microsoft.VisualBasic.TAB(100), "Slot Height")

        ' ANSI_English yields 19 sizes; any other value yields 9.
        SetOvalDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' Converts the 9-size metric-branch table when ANSI_Metric is requested.
            ConvertInchesToMillimeters()
        End If

        ' Writes the oval table now held in the shared array.
        WriteTable(shFileNum)

        ' Closes the file.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteThumbDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' Same pattern, for the inch-only thumb table.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' Fills the strings for the title.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' Opens the file that the six thumb sizes are written to.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName + " Thumb Screws" + szUnit.
        PrintLine(shFileNum, szFileName & " " & "Thumb Screws" & szUnit)
        ' Six labels, ending with "Shoulder Dia", match rows 1 to 6 of the thumb table. There are
        ' no slot columns.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Width,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Max Thickness,", Microsoft.VisualBasic.TAB(80), "Min Thickness,", Microsoft.VisualBasic.TAB(100), "Shoulder Dia")

        ' Builds the 6 by 6 table, the same for every stdType.
        SetThumbDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' For ANSI_Metric the six inch sizes are converted before writing.
            ConvertInchesToMillimeters()
        End If

        ' Writes the thumb table from the shared array.
        WriteTable(shFileNum)

        ' Closes the file.
        FileClose(shFileNum)
    End Sub

    '-------------------------------------------------------
    'Purpose: Writes out the table to the specified path.
    'Inputs: String containing the path information.
    'Outputs: Writes table to file.
    '-------------------------------------------------------
    Public Sub WriteWingDimensions(ByRef szPath As String, ByRef stdType As FastenerStandards.StandardSystem)
        ' Same pattern, for the inch-only wing table.
        Dim shFileNum As Short
        Dim szFileName As String = String.Empty
        Dim szUnit As String = String.Empty

        ' Takes the unit strings from stdType.
        GetUnitStrings(stdType, szFileName, szUnit)

        ' Opens the output path.
        shFileNum = OpenFileForWrite(szPath)

        ' The title line has the form szFileName + " Wing Screws" + szUnit.
        PrintLine(shFileNum, szFileName & " " & "Wing Screws" & szUnit)
        ' Seven labels at columns 1 to 120 match rows 1 to 7 of the wing table. "Wing Dist" labels
        ' the between-wings row.
        PrintLine(shFileNum, Microsoft.VisualBasic.TAB(1), "//Nominal,", Microsoft.VisualBasic.TAB(20), "Width,", Microsoft.VisualBasic.TAB(40), "Height,", Microsoft.VisualBasic.TAB(60), "Thickness,", Microsoft.VisualBasic.TAB(80), "Wing Dist,", Microsoft.VisualBasic.TAB(100), "Boss Dia,", Microsoft.VisualBasic.TAB(120), "Boss H")

        ' Builds the 7 by 8 table, the same for every stdType.
        SetWingDimensions(stdType)

        'Convert the standard to metric if required
        If stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            ' Converts the eight inch sizes only for ANSI_Metric.
            ConvertInchesToMillimeters()
        End If

        ' Writes the wing table held in the shared array.
        WriteTable(shFileNum)

        ' Closes the file, which ends the last Write routine in the module.
        FileClose(shFileNum)
    End Sub

End Module
