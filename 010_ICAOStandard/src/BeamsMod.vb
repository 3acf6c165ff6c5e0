Partial Friend Module Beams

#Region " SET DIMENSIONS TABLES "
    '=================================================================================================
    ' Sub:		    SetWMShapeDimensions :Set dimensions Table for W,M Shape
    ' Arguments:	intShapeType (1 = W shapes, 2 = M shapes)
    ' Returns:	    None
    '   date:       10/24/06
    '=================================================================================================
    Public Sub SetWMShapeDimensions(ByRef intShapeType As Short)
        '*  W  S H A P E S
        Dim tBeamDesign As tBeamDesignation
        ' Only 1 and 2 are handled. Any other value, including 0, matches no Case and returns
        ' without touching either array, so callers see whatever an earlier call left, or
        ' unallocated arrays if none ran. The argument is ByRef but never assigned here, so the
        ' caller's variable comes back unchanged.
        Select Case intShapeType
            ' Case 1 builds the W table: 295 designations and five rows of 295 columns each. Every
            ' row fills columns 1 to 295 in the same designation order.
            Case 1 'English units  " W SHAPES"
                ' ReDim without Preserve discards whatever both arrays held before, so each call
                ' rebuilds the table from nothing and a W table never mixes with an earlier M
                ' table. The bounds are upper bounds, so index 0 is allocated in both dimensions
                ' but never written. Row 0, column 0 and tBeamDesignationArray(0) keep their
                ' default values, and readers should run from 1 to the upper bound. The 295 must
                ' equal the highest designation index and the highest column filled below; adding
                ' a size means raising it in both places.
                ReDim dblDimensionsTable(5, 295), tBeamDesignationArray(295)
                ' tBeamDesign is reused for every entry. Each line sets only the fields that
                ' change and then assigns it to the next index, so First keeps its last value
                ' until a line sets it again. Designation index j pairs with column j in all five
                ' rows of dblDimensionsTable. Inserting or dropping one entry here shifts the
                ' pairing for every later size unless every row shifts the same way.
                With tBeamDesign
                    '*###  S H A P E   4     44 X 285  ###
                    '*----  D E S I G N A T I O N S -(Preferred)
                    .First = 44 : .Second_Renamed = 285 : tBeamDesignationArray(1) = tBeamDesign
                    ' First stays 44 from the line above. Entries 1 to 4 make up the 44 group.
                    .Second_Renamed = 248 : tBeamDesignationArray(2) = tBeamDesign
                    ' Entry 3 is First 44, Second 224, and it pairs with column 3 in every row:
                    ' row 2 holds 43.31, row 3 holds 0.787, row 4 holds 11.811 and row 5 holds
                    ' 1.416. Row 1 column 3 comes out as 2.3125 - 1.416 = 0.8965. Tracing one
                    ' index through all five rows like this is the way to check that a new or
                    ' moved entry still lines up with its dimensions.
                    .Second_Renamed = 224 : tBeamDesignationArray(3) = tBeamDesign
                    ' Entry 4, 44 x 198, closes the First 44 group. The next line has to set First
                    ' to 40 itself; if that assignment were dropped, entries 5 to 10 would inherit
                    ' 44 and stay paired with the First 40 columns. Row 1 column 4 is 2.125 - 1.22
                    ' = 0.905, using the 1.22 stored in row 5 column 4.
                    .Second_Renamed = 198 : tBeamDesignationArray(4) = tBeamDesign
                    '** SHAPE 5        40   328
                    .First = 40 : .Second_Renamed = 328 : tBeamDesignationArray(5) = tBeamDesign
                    ' First stays 40 from entry 5. Entries 5 to 10 and the run from 11 to 26 all
                    ' share it.
                    .Second_Renamed = 298 : tBeamDesignationArray(6) = tBeamDesign
                    ' Entry 7, 40 x 268, pairs with column 7: row 2 is 39.37, row 3 is 0.75, row 4
                    ' is 17.75 and row 5 is 1.415. Row 1 then becomes 2.8125 - 1.415 = 1.3975. The
                    ' same row 1 result, 1.3975, also turns up at column 11 (4.9375 - 3.54), so
                    ' row 1 values cannot serve as a key for a size.
                    .Second_Renamed = 268 : tBeamDesignationArray(7) = tBeamDesign
                    ' Entries 8, 9 and 10 share the value 0.71 in row 3 and 17.71 in row 4. Equal
                    ' values in neighbouring columns do not mean a size was entered twice; each of
                    ' these entries has its own weight (244, 221, 192) and its own row 2 and row 5
                    ' values.
                    .Second_Renamed = 244 : tBeamDesignationArray(8) = tBeamDesign
                    ' Entry 9 is 40 x 221. Weight 221 is stored again at entry 63 under First 33,
                    ' so a search that stops at the first matching Second would land here even
                    ' when the First 33 size was meant.
                    .Second_Renamed = 221 : tBeamDesignationArray(9) = tBeamDesign
                    ' Entry 10, 40 x 192, is the last of the first First 40 run. Row 5 column 10
                    ' is 0.83, so row 1 column 10 is 2.25 - 0.83 = 1.42. Column 26, the last of
                    ' the second First 40 run, also holds 0.83 in row 5, but its row 1 constant is
                    ' also 2.25, giving the same 1.42 for two different sizes.
                    .Second_Renamed = 192 : tBeamDesignationArray(10) = tBeamDesign
                    'SHAPE 6
                    .Second_Renamed = 655 : tBeamDesignationArray(11) = tBeamDesign
                    ' No line from entry 11 onward sets First, so entries 11 through 26 keep First
                    ' = 40 from entry 5 while their weights restart at 655. Their dimensions are
                    ' separate columns, so row 2 column 11 is 43.62 and not a repeat of column 5.
                    .Second_Renamed = 593 : tBeamDesignationArray(12) = tBeamDesign
                    ' Entry 13 is 40 x 531. Its row 5 value is 2.91 and its row 1 constant 4.3125,
                    ' so row 1 column 13 comes out as 1.4025. The same 2.91 appears in row 5
                    ' column 32 under First 36, where the constant 4.0625 gives a different row 1
                    ' result.
                    .Second_Renamed = 531 : tBeamDesignationArray(13) = tBeamDesign
                    .Second_Renamed = 480 : tBeamDesignationArray(14) = tBeamDesign
                    ' Entry 15, 40 x 436, gives row 1 column 15 = 3.8125 - 2.4 = 1.4125. Row 4
                    ' column 15 is 16.24, inside the run of row 4 values from 16.87 at column 11
                    ' down to 15.75 at column 23.
                    .Second_Renamed = 436 : tBeamDesignationArray(15) = tBeamDesign
                    .Second_Renamed = 397 : tBeamDesignationArray(16) = tBeamDesign
                    .Second_Renamed = 362 : tBeamDesignationArray(17) = tBeamDesign
                    .Second_Renamed = 324 : tBeamDesignationArray(18) = tBeamDesign
                    ' Entry 19, 40 x 297, pairs with row 4 column 19 = 15.825, which is smaller
                    ' than column 20's 15.83. Row 4 does not fall steadily across a group, so code
                    ' that interpolates or bisects on row 4 within a First group would get wrong
                    ' neighbours.
                    .Second_Renamed = 297 : tBeamDesignationArray(19) = tBeamDesign
                    .Second_Renamed = 277 : tBeamDesignationArray(20) = tBeamDesign
                    .Second_Renamed = 249 : tBeamDesignationArray(21) = tBeamDesign
                    ' Entry 22, 40 x 215, starts a stretch where row 3 holds 0.65 for columns 22,
                    ' 23, 24 and 25 before dropping to 0.63 at column 26. Four sizes sharing one
                    ' row 3 value is expected here; only the designation separates them.
                    .Second_Renamed = 215 : tBeamDesignationArray(22) = tBeamDesign
                    ' Entry 23, 40 x 199, pairs with row 2 column 23 = 38.67, and the next column,
                    ' 24, rises to 38.98. Row 2 is not sorted within a group either, so no lookup
                    ' on row 2 values can assume an order.
                    .Second_Renamed = 199 : tBeamDesignationArray(23) = tBeamDesign
                    ' Entry 24, 40 x 183, pairs with row 4 column 24 = 11.81, while columns 1 to 4
                    ' hold 11.811. The two values differ by 0.001, so an exact equality test
                    ' between these columns is false even though they print alike at two decimals.
                    .Second_Renamed = 183 : tBeamDesignationArray(24) = tBeamDesign
                    .Second_Renamed = 167 : tBeamDesignationArray(25) = tBeamDesign
                    ' Entry 26, 40 x 149, is the last First 40 entry. Its row 1 value is 2.25 -
                    ' 0.83 = 1.42. The next line sets First to 36, which every entry up to 51 then
                    ' inherits.
                    .Second_Renamed = 149 : tBeamDesignationArray(26) = tBeamDesign
                    '*### S H A P E 7     36 X 848  ###
                    .First = 36 : .Second_Renamed = 848 : tBeamDesignationArray(27) = tBeamDesign
                    ' First 36 covers entries 27 through 51, including the run that restarts at
                    ' 256.
                    .Second_Renamed = 798 : tBeamDesignationArray(28) = tBeamDesign
                    ' Entry 29, 36 x 720, pairs with row 3 column 29 = 2.165, one of the row 3
                    ' values given to three decimals. Row 1 column 29 is 5.0625 - 3.9 = 1.1625.
                    .Second_Renamed = 720 : tBeamDesignationArray(29) = tBeamDesign
                    .Second_Renamed = 650 : tBeamDesignationArray(30) = tBeamDesign
                    .Second_Renamed = 588 : tBeamDesignationArray(31) = tBeamDesign
                    .Second_Renamed = 527 : tBeamDesignationArray(32) = tBeamDesign
                    .Second_Renamed = 485 : tBeamDesignationArray(33) = tBeamDesign
                    ' Entry 34, 36 x 439, gives row 1 column 34 = 3.5625 - 2.44 = 1.1225. The row
                    ' 5 value 2.44 appears again at column 74 under First 30, where the constant
                    ' 3.25 gives 0.81 instead.
                    .Second_Renamed = 439 : tBeamDesignationArray(34) = tBeamDesign
                    .Second_Renamed = 393 : tBeamDesignationArray(35) = tBeamDesign
                    ' Entry 36, 36 x 359, yields row 1 column 36 = 3.125 - 2.01 = 1.115. Column
                    ' 42, six entries later, also yields 1.115 (2.375 - 1.26), another case where
                    ' two sizes share a row 1 value.
                    .Second_Renamed = 359 : tBeamDesignationArray(36) = tBeamDesign
                    ' Weight 328 appears here under First 36 and also at entry 5 under First 40.
                    ' Weight 300 appears at entry 38 and at entry 137 under First 21. Second alone
                    ' never identifies a size; match both fields.
                    .Second_Renamed = 328 : tBeamDesignationArray(37) = tBeamDesign
                    .Second_Renamed = 300 : tBeamDesignationArray(38) = tBeamDesign
                    .Second_Renamed = 280 : tBeamDesignationArray(39) = tBeamDesign
                    ' Entry 40, 36 x 260, pairs with row 4 column 40 = 16.55 and row 5 column 40 =
                    ' 1.44. Row 1 column 40 is 2.5625 - 1.44 = 1.1225, the same as column 34.
                    .Second_Renamed = 260 : tBeamDesignationArray(40) = tBeamDesign
                    .Second_Renamed = 245 : tBeamDesignationArray(41) = tBeamDesign
                    ' Entry 42, 36 x 230, is the last entry before the weights restart at 256. Its
                    ' columns hold 35.9 in row 2 and 0.76 in row 3, and the next column jumps to
                    ' 37.43 and 0.96, so the restart shows in the dimension rows as well as in the
                    ' weights.
                    .Second_Renamed = 230 : tBeamDesignationArray(42) = tBeamDesign
                    ' First is still 36 here. Entries 43 through 51 restart at weight 256 right
                    ' after 230, so weights within one First are not one descending run. A lookup
                    ' by First and Second has to scan the whole group rather than stop at the
                    ' first smaller weight.
                    .Second_Renamed = 256 : tBeamDesignationArray(43) = tBeamDesign
                    ' Entry 44, 36 x 232, pairs with row 4 column 44 = 12.12, and column 45 rises
                    ' to 12.18. Row 1 column 44 is 2.5 - 1.57 = 0.93.
                    .Second_Renamed = 232 : tBeamDesignationArray(44) = tBeamDesign
                    .Second_Renamed = 210 : tBeamDesignationArray(45) = tBeamDesign
                    ' Entry 46, 36 x 194, pairs with row 3 column 46 = 0.765 and row 5 column 46 =
                    ' 1.26, so row 1 column 46 is 2.1875 - 1.26 = 0.9275.
                    .Second_Renamed = 194 : tBeamDesignationArray(46) = tBeamDesign
                    .Second_Renamed = 182 : tBeamDesignationArray(47) = tBeamDesign
                    .Second_Renamed = 170 : tBeamDesignationArray(48) = tBeamDesign
                    .Second_Renamed = 160 : tBeamDesignationArray(49) = tBeamDesign
                    .Second_Renamed = 150 : tBeamDesignationArray(50) = tBeamDesign
                    ' Entry 51, 36 x 135, closes First 36. Row 1 column 51 is 1.6875 - 0.79 =
                    ' 0.8975. The next line sets First to 33 together with Second 619.
                    .Second_Renamed = 135 : tBeamDesignationArray(51) = tBeamDesign
                    '** SHAPE 8
                    '*** S H A P E 1 2     33 X 619
                    .First = 33 : .Second_Renamed = 619 : tBeamDesignationArray(52) = tBeamDesign
                    ' First 33 covers entries 52 through 69.
                    .Second_Renamed = 567 : tBeamDesignationArray(53) = tBeamDesign
                    ' Entry 54, 33 x 515, gives row 1 column 54 = 3.8125 - 2.99 = 0.8225. Column
                    ' 69, the last First 33 entry, also comes out at 0.8225 (1.5625 - 0.74).
                    .Second_Renamed = 515 : tBeamDesignationArray(54) = tBeamDesign
                    .Second_Renamed = 468 : tBeamDesignationArray(55) = tBeamDesign
                    .Second_Renamed = 424 : tBeamDesignationArray(56) = tBeamDesign
                    ' Entry 57, 33 x 387, gives row 1 column 57 = 3.125 - 2.28 = 0.845. Row 5
                    ' holds 2.28 at columns 57, 95 and 115; each gets a different row 1 value
                    ' because the constants differ by group.
                    .Second_Renamed = 387 : tBeamDesignationArray(57) = tBeamDesign
                    .Second_Renamed = 354 : tBeamDesignationArray(58) = tBeamDesign
                    .Second_Renamed = 318 : tBeamDesignationArray(59) = tBeamDesign
                    ' Entry 60, 33 x 291, traced through every row: row 2 is 34.84, row 3 is 0.96,
                    ' row 4 is 15.905, row 5 is 1.73, and row 1 is 2.5625 - 1.73 = 0.8325.
                    .Second_Renamed = 291 : tBeamDesignationArray(60) = tBeamDesign
                    .Second_Renamed = 263 : tBeamDesignationArray(61) = tBeamDesign
                    ' Entry 62, 33 x 241, pairs with row 4 column 62 = 15.86, which is above
                    ' column 61's 15.805. Row 4 therefore rises inside this group, as it does in
                    ' others.
                    .Second_Renamed = 241 : tBeamDesignationArray(62) = tBeamDesign
                    .Second_Renamed = 221 : tBeamDesignationArray(63) = tBeamDesign
                    .Second_Renamed = 201 : tBeamDesignationArray(64) = tBeamDesign
                    ' Entry 65, 33 x 169, pairs with row 2 column 65 = 33.82, above column 64's
                    ' 33.68. Row 1 column 65 is 2.0625 - 1.22 = 0.8425.
                    .Second_Renamed = 169 : tBeamDesignationArray(65) = tBeamDesign
                    .Second_Renamed = 152 : tBeamDesignationArray(66) = tBeamDesign
                    .Second_Renamed = 141 : tBeamDesignationArray(67) = tBeamDesign
                    .Second_Renamed = 130 : tBeamDesignationArray(68) = tBeamDesign
                    ' Entry 69, 33 x 118, is the last First 33 entry. Row 1 column 69 is 1.5625 -
                    ' 0.74 = 0.8225. The next line moves First to 30.
                    .Second_Renamed = 118 : tBeamDesignationArray(69) = tBeamDesign
                    '*** S H A P E 9 30  x  581
                    '******************************************************************************
                    '*####  mismatch -  should be 30 X 576   ####   **********
                    '*              missing  [30  X  576]
                    '*****************************************************************************
                    .First = 30 : .Second_Renamed = 581 : tBeamDesignationArray(70) = tBeamDesign
                    ' First 30 covers entries 70 through 89.
                    .Second_Renamed = 526 : tBeamDesignationArray(71) = tBeamDesign
                    ' Entry 72, 30 x 477, gives row 1 column 72 = 3.75 - 2.95 = 0.8. Row 4 column
                    ' 72 is 15.865.
                    .Second_Renamed = 477 : tBeamDesignationArray(72) = tBeamDesign
                    .Second_Renamed = 433 : tBeamDesignationArray(73) = tBeamDesign
                    .Second_Renamed = 391 : tBeamDesignationArray(74) = tBeamDesign
                    .Second_Renamed = 357 : tBeamDesignationArray(75) = tBeamDesign
                    .Second_Renamed = 326 : tBeamDesignationArray(76) = tBeamDesign
                    ' Entry 77, 30 x 292, pairs with row 2 column 77 = 32.01, row 3 column 77 =
                    ' 1.02 and row 5 column 77 = 1.85, so row 1 is 2.625 - 1.85 = 0.775.
                    .Second_Renamed = 292 : tBeamDesignationArray(77) = tBeamDesign
                    .Second_Renamed = 261 : tBeamDesignationArray(78) = tBeamDesign
                    .Second_Renamed = 235 : tBeamDesignationArray(79) = tBeamDesign
                    .Second_Renamed = 211 : tBeamDesignationArray(80) = tBeamDesign
                    .Second_Renamed = 191 : tBeamDesignationArray(81) = tBeamDesign
                    .Second_Renamed = 173 : tBeamDesignationArray(82) = tBeamDesign
                    ' Entry 83, 30 x 148, pairs with row 2 column 83 = 30.67, above column 82's
                    ' 30.44. Row 1 column 83 is 2 - 1.18 = 0.82; the constant drops from 1.875 at
                    ' column 82 to 2 here, so the constants rise as well as fall inside a group.
                    .Second_Renamed = 148 : tBeamDesignationArray(83) = tBeamDesign
                    .Second_Renamed = 132 : tBeamDesignationArray(84) = tBeamDesign
                    .Second_Renamed = 124 : tBeamDesignationArray(85) = tBeamDesign
                    .Second_Renamed = 116 : tBeamDesignationArray(86) = tBeamDesign
                    .Second_Renamed = 108 : tBeamDesignationArray(87) = tBeamDesign
                    .Second_Renamed = 99 : tBeamDesignationArray(88) = tBeamDesign
                    ' Entry 89, 30 x 90, is the last First 30 entry. Row 1 column 89 is 1.3125 -
                    ' 0.61 = 0.7025. First changes to 27 on the next line.
                    .Second_Renamed = 90 : tBeamDesignationArray(89) = tBeamDesign
                    '*** S H A P E 10  27 X 539
                    .First = 27 : .Second_Renamed = 539 : tBeamDesignationArray(90) = tBeamDesign
                    ' First 27 covers entries 90 through 109.
                    .Second_Renamed = 494 : tBeamDesignationArray(91) = tBeamDesign
                    ' Entry 91, 27 x 494, yields row 1 column 91 = 4 - 3.27 = 0.73. Row 5 holds
                    ' 3.27 also at columns 53 and 111, each with its own constant.
                    .Second_Renamed = 448 : tBeamDesignationArray(92) = tBeamDesign
                    .Second_Renamed = 407 : tBeamDesignationArray(93) = tBeamDesign
                    .Second_Renamed = 368 : tBeamDesignationArray(94) = tBeamDesign
                    .Second_Renamed = 336 : tBeamDesignationArray(95) = tBeamDesign
                    ' Entry 95, 27 x 336, pairs with row 2 column 95 = 30, row 3 column 95 = 1.26
                    ' and row 5 column 95 = 2.28, so row 1 is 3 - 2.28 = 0.72.
                    .Second_Renamed = 307 : tBeamDesignationArray(96) = tBeamDesign
                    .Second_Renamed = 281 : tBeamDesignationArray(97) = tBeamDesign
                    .Second_Renamed = 258 : tBeamDesignationArray(98) = tBeamDesign
                    .Second_Renamed = 235 : tBeamDesignationArray(99) = tBeamDesign
                    ' Entry 100, 27 x 217, traced through every row: row 2 is 28.43, row 3 is
                    ' 0.83, row 4 is 14.115, row 5 is 1.5, and row 1 is 2.1875 - 1.5 = 0.6875.
                    .Second_Renamed = 217 : tBeamDesignationArray(100) = tBeamDesign
                    .Second_Renamed = 194 : tBeamDesignationArray(101) = tBeamDesign
                    ' Entry 102, 27 x 178, pairs with row 4 column 102 = 14.085, above column
                    ' 101's 14.035. Row 1 column 102 is 1.875 - 1.19 = 0.685.
                    .Second_Renamed = 178 : tBeamDesignationArray(102) = tBeamDesign
                    .Second_Renamed = 161 : tBeamDesignationArray(103) = tBeamDesign
                    .Second_Renamed = 146 : tBeamDesignationArray(104) = tBeamDesign
                    ' Entry 105, 27 x 129, pairs with row 2 column 105 = 27.63, above column 104's
                    ' 27.38, and with row 1 column 105 = 1.8125 - 1.1 = 0.7125. Column 104 also
                    ' works out to 0.7125 (1.6875 - 0.975).
                    .Second_Renamed = 129 : tBeamDesignationArray(105) = tBeamDesign
                    .Second_Renamed = 114 : tBeamDesignationArray(106) = tBeamDesign
                    .Second_Renamed = 102 : tBeamDesignationArray(107) = tBeamDesign
                    .Second_Renamed = 94 : tBeamDesignationArray(108) = tBeamDesign
                    ' Entry 109, 27 x 84, is the last First 27 entry. Row 1 column 109 is 1.375 -
                    ' 0.64 = 0.735. Weight 84 is used again at entry 129 under First 24.
                    .Second_Renamed = 84 : tBeamDesignationArray(109) = tBeamDesign
                    '*** Shape 11  24  X  492
                    .First = 24 : .Second_Renamed = 492 : tBeamDesignationArray(110) = tBeamDesign
                    ' First 24 covers entries 110 through 133.
                    .Second_Renamed = 450 : tBeamDesignationArray(111) = tBeamDesign
                    .Second_Renamed = 408 : tBeamDesignationArray(112) = tBeamDesign
                    .Second_Renamed = 370 : tBeamDesignationArray(113) = tBeamDesign
                    .Second_Renamed = 335 : tBeamDesignationArray(114) = tBeamDesign
                    .Second_Renamed = 306 : tBeamDesignationArray(115) = tBeamDesign
                    ' Entry 115, 24 x 306, gives row 1 column 115 = 3.0625 - 2.28 = 0.7825. Row 4
                    ' column 115 is 13.405, the same value stored at column 134 under First 21.
                    .Second_Renamed = 279 : tBeamDesignationArray(116) = tBeamDesign
                    .Second_Renamed = 250 : tBeamDesignationArray(117) = tBeamDesign
                    .Second_Renamed = 229 : tBeamDesignationArray(118) = tBeamDesign
                    .Second_Renamed = 207 : tBeamDesignationArray(119) = tBeamDesign
                    ' Entry 120, 24 x 192, traced through every row: row 2 is 25.47, row 3 is
                    ' 0.81, row 4 is 12.95, row 5 is 1.46, and row 1 is 2.25 - 1.46 = 0.79. Weight
                    ' 192 also appears at entries 10 and 162.
                    .Second_Renamed = 192 : tBeamDesignationArray(120) = tBeamDesign
                    .Second_Renamed = 176 : tBeamDesignationArray(121) = tBeamDesign
                    .Second_Renamed = 162 : tBeamDesignationArray(122) = tBeamDesign
                    .Second_Renamed = 146 : tBeamDesignationArray(123) = tBeamDesign
                    .Second_Renamed = 131 : tBeamDesignationArray(124) = tBeamDesign
                    .Second_Renamed = 117 : tBeamDesignationArray(125) = tBeamDesign
                    .Second_Renamed = 104 : tBeamDesignationArray(126) = tBeamDesign
                    ' Entries 126 and 127 differ by one in weight, 104 and 103, under the same
                    ' First 24. Each has its own column in every row, so both must stay.
                    .Second_Renamed = 103 : tBeamDesignationArray(127) = tBeamDesign
                    ' Entry 128, 24 x 94, shares weight 94 with entry 108 under First 27. Row 4
                    ' column 128 is 9.065, above column 127's 9.
                    .Second_Renamed = 94 : tBeamDesignationArray(128) = tBeamDesign
                    .Second_Renamed = 84 : tBeamDesignationArray(129) = tBeamDesign
                    .Second_Renamed = 76 : tBeamDesignationArray(130) = tBeamDesign
                    ' Entry 131, 24 x 68, pairs with row 4 column 131 = 8.965, and column 132
                    ' falls sharply to 7.04. Row 1 column 131 is 1.375 - 0.585 = 0.79 and column
                    ' 132 is 1.375 - 0.59 = 0.785, so the same constant applies to both.
                    .Second_Renamed = 68 : tBeamDesignationArray(131) = tBeamDesign
                    .Second_Renamed = 62 : tBeamDesignationArray(132) = tBeamDesign
                    ' Entry 133, 24 x 55, is the last First 24 entry. Row 1 column 133 is 1.3125 -
                    ' 0.505 = 0.8075. The next line sets First 21.
                    .Second_Renamed = 55 : tBeamDesignationArray(133) = tBeamDesign
                    '*** S H A P E 13 21  X 402
                    .First = 21 : .Second_Renamed = 402 : tBeamDesignationArray(134) = tBeamDesign
                    ' First 21 covers entries 134 through 156.
                    .Second_Renamed = 364 : tBeamDesignationArray(135) = tBeamDesign
                    ' Entry 136, 21 x 333, gives row 1 column 136 = 3.375 - 2.62 = 0.755. Row 4
                    ' column 136 is 13.13.
                    .Second_Renamed = 333 : tBeamDesignationArray(136) = tBeamDesign
                    .Second_Renamed = 300 : tBeamDesignationArray(137) = tBeamDesign
                    .Second_Renamed = 275 : tBeamDesignationArray(138) = tBeamDesign
                    .Second_Renamed = 248 : tBeamDesignationArray(139) = tBeamDesign
                    .Second_Renamed = 223 : tBeamDesignationArray(140) = tBeamDesign
                    .Second_Renamed = 201 : tBeamDesignationArray(141) = tBeamDesign
                    ' Entry 142, 21 x 182, yields row 1 column 142 = 2.25 - 1.48 = 0.77 and pairs
                    ' with row 2 column 142 = 22.72.
                    .Second_Renamed = 182 : tBeamDesignationArray(142) = tBeamDesign
                    .Second_Renamed = 166 : tBeamDesignationArray(143) = tBeamDesign
                    .Second_Renamed = 147 : tBeamDesignationArray(144) = tBeamDesign
                    .Second_Renamed = 132 : tBeamDesignationArray(145) = tBeamDesign
                    ' Entry 146, 21 x 122, pairs with row 2 column 146 = 21.68, row 3 column 146 =
                    ' 0.6 and row 4 column 146 = 12.39. Row 1 is 1.6875 - 0.96 = 0.7275.
                    .Second_Renamed = 122 : tBeamDesignationArray(146) = tBeamDesign
                    .Second_Renamed = 111 : tBeamDesignationArray(147) = tBeamDesign
                    ' Entry 148, 21 x 101, gives row 1 column 148 = 1.5625 - 0.8 = 0.7625.
                    .Second_Renamed = 101 : tBeamDesignationArray(148) = tBeamDesign
                    .Second_Renamed = 93 : tBeamDesignationArray(149) = tBeamDesign
                    .Second_Renamed = 83 : tBeamDesignationArray(150) = tBeamDesign
                    .Second_Renamed = 73 : tBeamDesignationArray(151) = tBeamDesign
                    ' Entry 152, 21 x 68, pairs with row 4 column 152 = 8.27 and row 1 column 152
                    ' = 1.4375 - 0.685 = 0.7525. Weight 68 is also used under First 40, 24, 14 and
                    ' 10, so only the pair with First 21 identifies this entry.
                    .Second_Renamed = 68 : tBeamDesignationArray(152) = tBeamDesign
                    .Second_Renamed = 62 : tBeamDesignationArray(153) = tBeamDesign
                    .Second_Renamed = 57 : tBeamDesignationArray(154) = tBeamDesign
                    .Second_Renamed = 50 : tBeamDesignationArray(155) = tBeamDesign
                    ' Entry 156, 21 x 44, closes First 21. Row 1 column 156 is 1.1875 - 0.45 =
                    ' 0.7375.
                    .Second_Renamed = 44 : tBeamDesignationArray(156) = tBeamDesign
                    '*** S H A P E 14 18 X   311
                    .First = 18 : .Second_Renamed = 311 : tBeamDesignationArray(157) = tBeamDesign
                    ' First 18 covers entries 157 through 179.
                    .Second_Renamed = 283 : tBeamDesignationArray(158) = tBeamDesign
                    ' Entry 159, 18 x 258, gives row 1 column 159 = 3 - 2.3 = 0.7. Weight 258 also
                    ' appears at entry 98 under First 27.
                    .Second_Renamed = 258 : tBeamDesignationArray(159) = tBeamDesign
                    .Second_Renamed = 234 : tBeamDesignationArray(160) = tBeamDesign
                    .Second_Renamed = 211 : tBeamDesignationArray(161) = tBeamDesign
                    .Second_Renamed = 192 : tBeamDesignationArray(162) = tBeamDesign
                    .Second_Renamed = 175 : tBeamDesignationArray(163) = tBeamDesign
                    .Second_Renamed = 158 : tBeamDesignationArray(164) = tBeamDesign
                    .Second_Renamed = 143 : tBeamDesignationArray(165) = tBeamDesign
                    ' Entry 166, 18 x 130, pairs with row 2 column 166 = 19.25 and row 4 column
                    ' 166 = 11.16; column 167 rises to 11.265 in row 4.
                    .Second_Renamed = 130 : tBeamDesignationArray(166) = tBeamDesign
                    .Second_Renamed = 119 : tBeamDesignationArray(167) = tBeamDesign
                    .Second_Renamed = 106 : tBeamDesignationArray(168) = tBeamDesign
                    .Second_Renamed = 97 : tBeamDesignationArray(169) = tBeamDesign
                    .Second_Renamed = 86 : tBeamDesignationArray(170) = tBeamDesign
                    .Second_Renamed = 76 : tBeamDesignationArray(171) = tBeamDesign
                    ' Entry 172, 18 x 71, pairs with row 2 column 172 = 18.47, above column 171's
                    ' 18.21. Row 1 column 172 is 1.5 - 0.81 = 0.69.
                    .Second_Renamed = 71 : tBeamDesignationArray(172) = tBeamDesign
                    .Second_Renamed = 65 : tBeamDesignationArray(173) = tBeamDesign
                    .Second_Renamed = 60 : tBeamDesignationArray(174) = tBeamDesign
                    .Second_Renamed = 55 : tBeamDesignationArray(175) = tBeamDesign
                    ' Entry 176, 18 x 50. Weight 50 also sits at entries 155, 185 and 246 under
                    ' First 21, 16 and 12, so four sizes share this Second.
                    .Second_Renamed = 50 : tBeamDesignationArray(176) = tBeamDesign
                    .Second_Renamed = 46 : tBeamDesignationArray(177) = tBeamDesign
                    .Second_Renamed = 40 : tBeamDesignationArray(178) = tBeamDesign
                    ' Entry 179, 18 x 35, closes First 18. Row 1 column 179 is 1.125 - 0.425 =
                    ' 0.7.
                    .Second_Renamed = 35 : tBeamDesignationArray(179) = tBeamDesign
                    '*** S H A P E 15  16 X 100
                    .First = 16 : .Second_Renamed = 100 : tBeamDesignationArray(180) = tBeamDesign
                    ' First 16 covers entries 180 through 190.
                    .Second_Renamed = 89 : tBeamDesignationArray(181) = tBeamDesign
                    .Second_Renamed = 77 : tBeamDesignationArray(182) = tBeamDesign
                    .Second_Renamed = 67 : tBeamDesignationArray(183) = tBeamDesign
                    .Second_Renamed = 57 : tBeamDesignationArray(184) = tBeamDesign
                    .Second_Renamed = 50 : tBeamDesignationArray(185) = tBeamDesign
                    ' Entry 186, 16 x 45, yields row 1 column 186 = 1.25 - 0.565 = 0.685. Row 3
                    ' column 186 is 0.345.
                    .Second_Renamed = 45 : tBeamDesignationArray(186) = tBeamDesign
                    .Second_Renamed = 40 : tBeamDesignationArray(187) = tBeamDesign
                    .Second_Renamed = 36 : tBeamDesignationArray(188) = tBeamDesign
                    .Second_Renamed = 31 : tBeamDesignationArray(189) = tBeamDesign
                    ' Entry 190, 16 x 26, closes First 16. Row 1 column 190 is 1.0625 - 0.345 =
                    ' 0.7175. Weight 26 appears again at entries 225, 251 and 268.
                    .Second_Renamed = 26 : tBeamDesignationArray(190) = tBeamDesign
                    '*** S H A P E 16 14  X    730
                    .First = 14 : .Second_Renamed = 730 : tBeamDesignationArray(191) = tBeamDesign
                    ' First 14 covers entries 191 through 226, the longest run in this list.
                    .Second_Renamed = 665 : tBeamDesignationArray(192) = tBeamDesign
                    ' Entry 193, 14 x 605, gives row 1 column 193 = 4.8125 - 4.16 = 0.6525, equal
                    ' to column 191's result even though both the constant and the row 5 value
                    ' differ.
                    .Second_Renamed = 605 : tBeamDesignationArray(193) = tBeamDesign
                    .Second_Renamed = 550 : tBeamDesignationArray(194) = tBeamDesign
                    .Second_Renamed = 500 : tBeamDesignationArray(195) = tBeamDesign
                    .Second_Renamed = 455 : tBeamDesignationArray(196) = tBeamDesign
                    .Second_Renamed = 426 : tBeamDesignationArray(197) = tBeamDesign
                    ' Entry 198, 14 x 398, pairs with row 3 column 198 = 1.77 and row 5 column 198
                    ' = 2.845, so row 1 is 3.5 - 2.845 = 0.655.
                    .Second_Renamed = 398 : tBeamDesignationArray(198) = tBeamDesign
                    .Second_Renamed = 370 : tBeamDesignationArray(199) = tBeamDesign
                    .Second_Renamed = 342 : tBeamDesignationArray(200) = tBeamDesign
                    .Second_Renamed = 311 : tBeamDesignationArray(201) = tBeamDesign
                    .Second_Renamed = 283 : tBeamDesignationArray(202) = tBeamDesign
                    ' Entry 203, 14 x 257, yields row 1 column 203 = 2.5625 - 1.89 = 0.6725. Row 2
                    ' column 203, 16.38, is the last value on the long single line of row 2.
                    .Second_Renamed = 257 : tBeamDesignationArray(203) = tBeamDesign
                    .Second_Renamed = 233 : tBeamDesignationArray(204) = tBeamDesign
                    .Second_Renamed = 211 : tBeamDesignationArray(205) = tBeamDesign
                    .Second_Renamed = 193 : tBeamDesignationArray(206) = tBeamDesign
                    .Second_Renamed = 176 : tBeamDesignationArray(207) = tBeamDesign
                    ' Entry 208, 14 x 159, pairs with row 4 column 208 = 15.565; row 4 then drops
                    ' from 15.5 at column 209 to 14.725 at column 210, still inside First 14.
                    .Second_Renamed = 159 : tBeamDesignationArray(208) = tBeamDesign
                    .Second_Renamed = 145 : tBeamDesignationArray(209) = tBeamDesign
                    .Second_Renamed = 132 : tBeamDesignationArray(210) = tBeamDesign
                    .Second_Renamed = 120 : tBeamDesignationArray(211) = tBeamDesign
                    .Second_Renamed = 109 : tBeamDesignationArray(212) = tBeamDesign
                    ' Entry 213, 14 x 99, shares weight 99 with entry 88 under First 30. Row 1
                    ' column 213 is 1.4375 - 0.78 = 0.6575.
                    .Second_Renamed = 99 : tBeamDesignationArray(213) = tBeamDesign
                    .Second_Renamed = 90 : tBeamDesignationArray(214) = tBeamDesign
                    .Second_Renamed = 82 : tBeamDesignationArray(215) = tBeamDesign
                    .Second_Renamed = 74 : tBeamDesignationArray(216) = tBeamDesign
                    ' Entry 217, 14 x 68, pairs with row 4 column 217 = 10.035 and row 1 column
                    ' 217 = 1.5 - 0.72 = 0.78.
                    .Second_Renamed = 68 : tBeamDesignationArray(217) = tBeamDesign
                    .Second_Renamed = 61 : tBeamDesignationArray(218) = tBeamDesign
                    .Second_Renamed = 53 : tBeamDesignationArray(219) = tBeamDesign
                    .Second_Renamed = 48 : tBeamDesignationArray(220) = tBeamDesign
                    .Second_Renamed = 43 : tBeamDesignationArray(221) = tBeamDesign
                    .Second_Renamed = 38 : tBeamDesignationArray(222) = tBeamDesign
                    .Second_Renamed = 34 : tBeamDesignationArray(223) = tBeamDesign
                    .Second_Renamed = 30 : tBeamDesignationArray(224) = tBeamDesign
                    .Second_Renamed = 26 : tBeamDesignationArray(225) = tBeamDesign
                    ' Entry 226, 14 x 22, closes First 14. Row 1 column 226 is 0.875 - 0.335 =
                    ' 0.54. Weight 22 also appears at entries 252 and 269.
                    .Second_Renamed = 22 : tBeamDesignationArray(226) = tBeamDesign
                    '*** S H A P E  17 12  X   336
                    .First = 12 : .Second_Renamed = 336 : tBeamDesignationArray(227) = tBeamDesign
                    ' First 12 covers entries 227 through 255.
                    .Second_Renamed = 305 : tBeamDesignationArray(228) = tBeamDesign
                    .Second_Renamed = 279 : tBeamDesignationArray(229) = tBeamDesign
                    .Second_Renamed = 252 : tBeamDesignationArray(230) = tBeamDesign
                    .Second_Renamed = 230 : tBeamDesignationArray(231) = tBeamDesign
                    .Second_Renamed = 210 : tBeamDesignationArray(232) = tBeamDesign
                    .Second_Renamed = 190 : tBeamDesignationArray(233) = tBeamDesign
                    .Second_Renamed = 170 : tBeamDesignationArray(234) = tBeamDesign
                    ' Entry 235, 12 x 152, pairs with row 2 column 235 = 13.71 and row 1 column
                    ' 235 = 2.125 - 1.4 = 0.725.
                    .Second_Renamed = 152 : tBeamDesignationArray(235) = tBeamDesign
                    .Second_Renamed = 136 : tBeamDesignationArray(236) = tBeamDesign
                    .Second_Renamed = 120 : tBeamDesignationArray(237) = tBeamDesign
                    .Second_Renamed = 106 : tBeamDesignationArray(238) = tBeamDesign
                    .Second_Renamed = 96 : tBeamDesignationArray(239) = tBeamDesign
                    .Second_Renamed = 87 : tBeamDesignationArray(240) = tBeamDesign
                    .Second_Renamed = 79 : tBeamDesignationArray(241) = tBeamDesign
                    .Second_Renamed = 72 : tBeamDesignationArray(242) = tBeamDesign
                    .Second_Renamed = 65 : tBeamDesignationArray(243) = tBeamDesign
                    .Second_Renamed = 58 : tBeamDesignationArray(244) = tBeamDesign
                    ' Entry 245, 12 x 53, pairs with row 4 column 245 = 9.995, and column 246
                    ' drops to 8.08 in row 4 while row 2 rises back to 12.19.
                    .Second_Renamed = 53 : tBeamDesignationArray(245) = tBeamDesign
                    .Second_Renamed = 50 : tBeamDesignationArray(246) = tBeamDesign
                    .Second_Renamed = 45 : tBeamDesignationArray(247) = tBeamDesign
                    .Second_Renamed = 40 : tBeamDesignationArray(248) = tBeamDesign
                    .Second_Renamed = 35 : tBeamDesignationArray(249) = tBeamDesign
                    ' Entry 250, 12 x 30, traced through every row: row 2 is 12.34, row 3 is 0.26,
                    ' row 4 is 6.52, row 5 is 0.44, and row 1 is 0.9375 - 0.44 = 0.4975.
                    .Second_Renamed = 30 : tBeamDesignationArray(250) = tBeamDesign
                    .Second_Renamed = 26 : tBeamDesignationArray(251) = tBeamDesign
                    .Second_Renamed = 22 : tBeamDesignationArray(252) = tBeamDesign
                    .Second_Renamed = 19 : tBeamDesignationArray(253) = tBeamDesign
                    .Second_Renamed = 16 : tBeamDesignationArray(254) = tBeamDesign
                    ' Entry 255, 12 x 14, closes First 12. Row 1 column 255 is 0.6875 - 0.225 =
                    ' 0.4625.
                    .Second_Renamed = 14 : tBeamDesignationArray(255) = tBeamDesign
                    '*** S H A P E 18  10 X    112
                    .First = 10 : .Second_Renamed = 112 : tBeamDesignationArray(256) = tBeamDesign
                    ' First 10 covers entries 256 through 273.
                    .Second_Renamed = 100 : tBeamDesignationArray(257) = tBeamDesign
                    .Second_Renamed = 88 : tBeamDesignationArray(258) = tBeamDesign
                    .Second_Renamed = 77 : tBeamDesignationArray(259) = tBeamDesign
                    .Second_Renamed = 68 : tBeamDesignationArray(260) = tBeamDesign
                    .Second_Renamed = 60 : tBeamDesignationArray(261) = tBeamDesign
                    .Second_Renamed = 54 : tBeamDesignationArray(262) = tBeamDesign
                    ' Entry 263, 10 x 49, gives row 1 column 263 = 1.1875 - 0.56 = 0.6275, the
                    ' same as column 266 (1.0625 - 0.435).
                    .Second_Renamed = 49 : tBeamDesignationArray(263) = tBeamDesign
                    .Second_Renamed = 45 : tBeamDesignationArray(264) = tBeamDesign
                    .Second_Renamed = 39 : tBeamDesignationArray(265) = tBeamDesign
                    .Second_Renamed = 33 : tBeamDesignationArray(266) = tBeamDesign
                    .Second_Renamed = 30 : tBeamDesignationArray(267) = tBeamDesign
                    .Second_Renamed = 26 : tBeamDesignationArray(268) = tBeamDesign
                    .Second_Renamed = 22 : tBeamDesignationArray(269) = tBeamDesign
                    .Second_Renamed = 19 : tBeamDesignationArray(270) = tBeamDesign
                    .Second_Renamed = 17 : tBeamDesignationArray(271) = tBeamDesign
                    .Second_Renamed = 15 : tBeamDesignationArray(272) = tBeamDesign
                    ' Entry 273, 10 x 12, closes First 10. Row 1 column 273 is 0.625 - 0.21 =
                    ' 0.415. Weight 12 is used again at entry 291 under First 6.
                    .Second_Renamed = 12 : tBeamDesignationArray(273) = tBeamDesign
                    '*** S H A P E 19  8 X   67
                    .First = 8 : .Second_Renamed = 67 : tBeamDesignationArray(274) = tBeamDesign
                    ' First 8 covers entries 274 through 286.
                    .Second_Renamed = 58 : tBeamDesignationArray(275) = tBeamDesign
                    .Second_Renamed = 48 : tBeamDesignationArray(276) = tBeamDesign
                    .Second_Renamed = 40 : tBeamDesignationArray(277) = tBeamDesign
                    .Second_Renamed = 35 : tBeamDesignationArray(278) = tBeamDesign
                    .Second_Renamed = 31 : tBeamDesignationArray(279) = tBeamDesign
                    .Second_Renamed = 28 : tBeamDesignationArray(280) = tBeamDesign
                    ' Entry 281, 8 x 24, pairs with row 5 column 281 = 0.4, the same as column
                    ' 282. Row 1 differs, 0.875 - 0.4 = 0.475 here and 0.8125 - 0.4 = 0.4125
                    ' there, because the constants differ.
                    .Second_Renamed = 24 : tBeamDesignationArray(281) = tBeamDesign
                    .Second_Renamed = 21 : tBeamDesignationArray(282) = tBeamDesign
                    .Second_Renamed = 18 : tBeamDesignationArray(283) = tBeamDesign
                    .Second_Renamed = 15 : tBeamDesignationArray(284) = tBeamDesign
                    .Second_Renamed = 13 : tBeamDesignationArray(285) = tBeamDesign
                    ' Entry 286, 8 x 10, closes First 8. Row 1 column 286 is 0.625 - 0.205 = 0.42.
                    .Second_Renamed = 10 : tBeamDesignationArray(286) = tBeamDesign
                    '*** S H A P E 20  6 X    25
                    .First = 6 : .Second_Renamed = 25 : tBeamDesignationArray(287) = tBeamDesign
                    ' First 6 covers entries 287 through 292.
                    .Second_Renamed = 20 : tBeamDesignationArray(288) = tBeamDesign
                    .Second_Renamed = 15 : tBeamDesignationArray(289) = tBeamDesign
                    ' Weight 16 follows 15 under First 6, another place where weights within a
                    ' group do not decrease.
                    .Second_Renamed = 16 : tBeamDesignationArray(290) = tBeamDesign
                    .Second_Renamed = 12 : tBeamDesignationArray(291) = tBeamDesign
                    ' Entry 292, 6 x 9, closes First 6. Row 1 column 292 is 0.5625 - 0.215 =
                    ' 0.3475.
                    .Second_Renamed = 9 : tBeamDesignationArray(292) = tBeamDesign
                    '*** S H A P E 21  5 X    19
                    .First = 5 : .Second_Renamed = 19 : tBeamDesignationArray(293) = tBeamDesign
                    ' First 5 covers entries 293 and 294. Entry 295, set next, is the only First 4
                    ' entry and the last index the ReDim allows.
                    .Second_Renamed = 16 : tBeamDesignationArray(294) = tBeamDesign
                    '*** S H A P E 22  4  X    13
                    .First = 4 : .Second_Renamed = 13 : tBeamDesignationArray(295) = tBeamDesign
                End With
                '###  D I M E N S I O N S   T A B L E #
                'S H A P E 4
                'Beam D
                dblDimensionsTable(2, 1) = 44.02 : dblDimensionsTable(2, 2) = 43.62 : dblDimensionsTable(2, 3) = 43.31 : dblDimensionsTable(2, 4) = 42.91 : dblDimensionsTable(2, 5) = 40
                ' Row 2 holds the per-size value that the M case labels D. Column 1, the 44 x 285
                ' entry, is 44.02, and column 5, 40 x 328, is 40. The labels inside each row mark
                ' runs of columns; the row index, not the nearby label, decides which quantity a
                ' value belongs to.
                dblDimensionsTable(2, 6) = 39.69 : dblDimensionsTable(2, 7) = 39.37 : dblDimensionsTable(2, 8) = 39.06 : dblDimensionsTable(2, 9) = 38.67 : dblDimensionsTable(2, 10) = 38.2
                'Beam bf
                dblDimensionsTable(2, 11) = 43.62 : dblDimensionsTable(2, 12) = 42.99 : dblDimensionsTable(2, 13) = 42.34 : dblDimensionsTable(2, 14) = 41.81 : dblDimensionsTable(2, 15) = 41.34
                dblDimensionsTable(2, 16) = 40.95 : dblDimensionsTable(2, 17) = 40.55 : dblDimensionsTable(2, 18) = 40.16 : dblDimensionsTable(2, 19) = 39.84 : dblDimensionsTable(2, 20) = 39.69
                ' Rows 2 to 4 are plain constants; none reads another row, so they can be filled
                ' in any order. Here column 24 (38.98) is above column 23 (38.67).
                dblDimensionsTable(2, 21) = 39.38 : dblDimensionsTable(2, 22) = 38.98 : dblDimensionsTable(2, 23) = 38.67 : dblDimensionsTable(2, 24) = 38.98 : dblDimensionsTable(2, 25) = 38.59
                dblDimensionsTable(2, 26) = 38.2
                'Beam tw
                dblDimensionsTable(2, 27) = 42.45 : dblDimensionsTable(2, 28) = 41.97 : dblDimensionsTable(2, 29) = 41.19 : dblDimensionsTable(2, 30) = 40.47 : dblDimensionsTable(2, 31) = 39.84
                dblDimensionsTable(2, 32) = 39.21 : dblDimensionsTable(2, 33) = 38.74 : dblDimensionsTable(2, 34) = 38.26 : dblDimensionsTable(2, 35) = 37.8 : dblDimensionsTable(2, 36) = 37.4
                dblDimensionsTable(2, 37) = 37.09 : dblDimensionsTable(2, 38) = 36.74 : dblDimensionsTable(2, 39) = 36.52 : dblDimensionsTable(2, 40) = 36.26 : dblDimensionsTable(2, 41) = 36.08
                dblDimensionsTable(2, 42) = 35.9
                'Beam T
                dblDimensionsTable(2, 43) = 37.43 : dblDimensionsTable(2, 44) = 37.12 : dblDimensionsTable(2, 45) = 36.69 : dblDimensionsTable(2, 46) = 36.49 : dblDimensionsTable(2, 47) = 36.33
                dblDimensionsTable(2, 48) = 36.17 : dblDimensionsTable(2, 49) = 36.01 : dblDimensionsTable(2, 50) = 35.85 : dblDimensionsTable(2, 51) = 35.55
                'Beam article #2
                'Beam D
                dblDimensionsTable(2, 52) = 38.47 : dblDimensionsTable(2, 53) = 37.91 : dblDimensionsTable(2, 54) = 37.36 : dblDimensionsTable(2, 55) = 36.81 : dblDimensionsTable(2, 56) = 36.34
                dblDimensionsTable(2, 57) = 35.95 : dblDimensionsTable(2, 58) = 35.55 : dblDimensionsTable(2, 59) = 35.16 : dblDimensionsTable(2, 60) = 34.84 : dblDimensionsTable(2, 61) = 34.53
                dblDimensionsTable(2, 62) = 34.18 : dblDimensionsTable(2, 63) = 33.93 : dblDimensionsTable(2, 64) = 33.68
                'Beam bf
                dblDimensionsTable(2, 65) = 33.82 : dblDimensionsTable(2, 66) = 33.49 : dblDimensionsTable(2, 67) = 33.3 : dblDimensionsTable(2, 68) = 33.09 : dblDimensionsTable(2, 69) = 32.86
                'Beam tw
                dblDimensionsTable(2, 70) = 35.39 : dblDimensionsTable(2, 71) = 34.76 : dblDimensionsTable(2, 72) = 34.21 : dblDimensionsTable(2, 73) = 33.66 : dblDimensionsTable(2, 74) = 33.19
                dblDimensionsTable(2, 75) = 32.8 : dblDimensionsTable(2, 76) = 32.4 : dblDimensionsTable(2, 77) = 32.01 : dblDimensionsTable(2, 78) = 31.61 : dblDimensionsTable(2, 79) = 31.3
                dblDimensionsTable(2, 80) = 30.94 : dblDimensionsTable(2, 81) = 30.68 : dblDimensionsTable(2, 82) = 30.44 : dblDimensionsTable(2, 83) = 30.67 : dblDimensionsTable(2, 84) = 30.31
                dblDimensionsTable(2, 85) = 30.17 : dblDimensionsTable(2, 86) = 30.01 : dblDimensionsTable(2, 87) = 29.83 : dblDimensionsTable(2, 88) = 29.65 : dblDimensionsTable(2, 89) = 29.53
                'Beam T
                dblDimensionsTable(2, 90) = 32.52 : dblDimensionsTable(2, 91) = 31.97 : dblDimensionsTable(2, 92) = 31.42 : dblDimensionsTable(2, 93) = 30.87 : dblDimensionsTable(2, 94) = 30.39
                dblDimensionsTable(2, 95) = 30 : dblDimensionsTable(2, 96) = 29.61 : dblDimensionsTable(2, 97) = 29.29 : dblDimensionsTable(2, 98) = 28.98 : dblDimensionsTable(2, 99) = 28.66
                dblDimensionsTable(2, 100) = 28.43 : dblDimensionsTable(2, 101) = 28.11 : dblDimensionsTable(2, 102) = 27.81 : dblDimensionsTable(2, 103) = 27.59 : dblDimensionsTable(2, 104) = 27.38
                ' Column 105, 27.63, is above column 104's 27.38. Columns 105 to 109 belong to the
                ' last five First 27 entries even though the label block above started at column
                ' 90.
                dblDimensionsTable(2, 105) = 27.63 : dblDimensionsTable(2, 106) = 27.29 : dblDimensionsTable(2, 107) = 27.09 : dblDimensionsTable(2, 108) = 26.92 : dblDimensionsTable(2, 109) = 26.71
                'NEW SHAPE NO. 9
                'Beam D
                dblDimensionsTable(2, 110) = 29.65 : dblDimensionsTable(2, 111) = 29.09 : dblDimensionsTable(2, 112) = 28.54 : dblDimensionsTable(2, 113) = 27.99 : dblDimensionsTable(2, 114) = 27.52
                dblDimensionsTable(2, 115) = 27.13 : dblDimensionsTable(2, 116) = 26.73 : dblDimensionsTable(2, 117) = 26.34 : dblDimensionsTable(2, 118) = 26.02 : dblDimensionsTable(2, 119) = 25.71
                dblDimensionsTable(2, 120) = 25.47 : dblDimensionsTable(2, 121) = 25.24 : dblDimensionsTable(2, 122) = 25 : dblDimensionsTable(2, 123) = 24.74 : dblDimensionsTable(2, 124) = 24.48
                dblDimensionsTable(2, 125) = 24.26 : dblDimensionsTable(2, 126) = 24.06
                'Beam bf
                dblDimensionsTable(2, 127) = 24.53 : dblDimensionsTable(2, 128) = 24.31 : dblDimensionsTable(2, 129) = 24.1 : dblDimensionsTable(2, 130) = 23.92 : dblDimensionsTable(2, 131) = 23.73
                'Beam tw
                dblDimensionsTable(2, 132) = 23.74 : dblDimensionsTable(2, 133) = 23.57 : dblDimensionsTable(2, 134) = 26.02 : dblDimensionsTable(2, 135) = 25.47 : dblDimensionsTable(2, 136) = 25
                dblDimensionsTable(2, 137) = 24.53 : dblDimensionsTable(2, 138) = 24.13 : dblDimensionsTable(2, 139) = 23.74 : dblDimensionsTable(2, 140) = 23.35 : dblDimensionsTable(2, 141) = 23.03
                dblDimensionsTable(2, 142) = 22.72 : dblDimensionsTable(2, 143) = 22.48 : dblDimensionsTable(2, 144) = 22.06 : dblDimensionsTable(2, 145) = 21.83 : dblDimensionsTable(2, 146) = 21.68
                dblDimensionsTable(2, 147) = 21.51 : dblDimensionsTable(2, 148) = 21.36
                'Beam T
                dblDimensionsTable(2, 149) = 21.62 : dblDimensionsTable(2, 150) = 21.43 : dblDimensionsTable(2, 151) = 21.24 : dblDimensionsTable(2, 152) = 21.13 : dblDimensionsTable(2, 153) = 20.99
                ' Column 154, 21.06, is above column 153's 20.99. Columns 154 to 156 are the last
                ' three First 21 entries.
                dblDimensionsTable(2, 154) = 21.06 : dblDimensionsTable(2, 155) = 20.83 : dblDimensionsTable(2, 156) = 20.66
                'NEW SHAPE NO. 10
                'Beam D
                dblDimensionsTable(2, 157) = 22.32 : dblDimensionsTable(2, 158) = 21.85 : dblDimensionsTable(2, 159) = 21.46 : dblDimensionsTable(2, 160) = 21.06 : dblDimensionsTable(2, 161) = 20.67
                dblDimensionsTable(2, 162) = 20.35 : dblDimensionsTable(2, 163) = 20.04 : dblDimensionsTable(2, 164) = 19.72 : dblDimensionsTable(2, 165) = 19.49 : dblDimensionsTable(2, 166) = 19.25
                dblDimensionsTable(2, 167) = 18.97 : dblDimensionsTable(2, 168) = 18.73 : dblDimensionsTable(2, 169) = 18.59 : dblDimensionsTable(2, 170) = 18.39 : dblDimensionsTable(2, 171) = 18.21
                dblDimensionsTable(2, 172) = 18.47 : dblDimensionsTable(2, 173) = 18.35 : dblDimensionsTable(2, 174) = 18.24 : dblDimensionsTable(2, 175) = 18.11 : dblDimensionsTable(2, 176) = 17.99
                ' One line can cross a group boundary. Columns 177 to 179 belong to First 18 and
                ' column 180, value 16.97, starts First 16. Locate a size by its index, not by the
                ' line it sits on.
                dblDimensionsTable(2, 177) = 18.06 : dblDimensionsTable(2, 178) = 17.9 : dblDimensionsTable(2, 179) = 17.7 : dblDimensionsTable(2, 180) = 16.97 : dblDimensionsTable(2, 181) = 16.75
                dblDimensionsTable(2, 182) = 16.52 : dblDimensionsTable(2, 183) = 16.33
                'Beam bf
                dblDimensionsTable(2, 184) = 16.43 : dblDimensionsTable(2, 185) = 16.26 : dblDimensionsTable(2, 186) = 16.13 : dblDimensionsTable(2, 187) = 16.01 : dblDimensionsTable(2, 188) = 15.86
                dblDimensionsTable(2, 189) = 15.88 : dblDimensionsTable(2, 190) = 15.69
                'Beam tw
                dblDimensionsTable(2, 191) = 22.42 : dblDimensionsTable(2, 192) = 21.64 : dblDimensionsTable(2, 193) = 20.92
                ' This single line covers columns 194 through 203. Count indices carefully before
                ' editing, because a skipped or doubled index leaves a zero or overwrites a
                ' neighbour.
                dblDimensionsTable(2, 194) = 20.24 : dblDimensionsTable(2, 195) = 19.6 : dblDimensionsTable(2, 196) = 19.02 : dblDimensionsTable(2, 197) = 18.67 : dblDimensionsTable(2, 198) = 18.29 : dblDimensionsTable(2, 199) = 17.92 : dblDimensionsTable(2, 200) = 17.54 : dblDimensionsTable(2, 201) = 17.12 : dblDimensionsTable(2, 202) = 16.74 : dblDimensionsTable(2, 203) = 16.38
                ' This line writes only three columns, 204 to 206, while its neighbours write five
                ' or ten. The number of assignments per line varies, so a missing column shows up
                ' only by counting indices.
                dblDimensionsTable(2, 204) = 16.04 : dblDimensionsTable(2, 205) = 15.72 : dblDimensionsTable(2, 206) = 15.48
                dblDimensionsTable(2, 207) = 15.22 : dblDimensionsTable(2, 208) = 14.98 : dblDimensionsTable(2, 209) = 14.78 : dblDimensionsTable(2, 210) = 14.66 : dblDimensionsTable(2, 211) = 14.48
                dblDimensionsTable(2, 212) = 14.32 : dblDimensionsTable(2, 213) = 14.16 : dblDimensionsTable(2, 214) = 14.02
                dblDimensionsTable(2, 215) = 14.31 : dblDimensionsTable(2, 216) = 14.17 : dblDimensionsTable(2, 217) = 14.04 : dblDimensionsTable(2, 218) = 13.89 : dblDimensionsTable(2, 219) = 13.92
                dblDimensionsTable(2, 220) = 13.79 : dblDimensionsTable(2, 221) = 13.66
                ' Column 222, 14.1, is above column 221's 13.66, and column 225, 13.91, above
                ' column 224's 13.84.
                dblDimensionsTable(2, 222) = 14.1 : dblDimensionsTable(2, 223) = 13.98 : dblDimensionsTable(2, 224) = 13.84 : dblDimensionsTable(2, 225) = 13.91 : dblDimensionsTable(2, 226) = 13.74
                'Beam T
                dblDimensionsTable(2, 227) = 16.82 : dblDimensionsTable(2, 228) = 16.32 : dblDimensionsTable(2, 229) = 15.85 : dblDimensionsTable(2, 230) = 15.41 : dblDimensionsTable(2, 231) = 15.05
                dblDimensionsTable(2, 232) = 14.71 : dblDimensionsTable(2, 233) = 14.38 : dblDimensionsTable(2, 234) = 14.03 : dblDimensionsTable(2, 235) = 13.71 : dblDimensionsTable(2, 236) = 13.41
                dblDimensionsTable(2, 237) = 13.12 : dblDimensionsTable(2, 238) = 12.89 : dblDimensionsTable(2, 239) = 12.71 : dblDimensionsTable(2, 240) = 12.53 : dblDimensionsTable(2, 241) = 12.38
                ' Columns 244 and 246 both hold 12.19, and columns 245 and 247 both hold 12.06,
                ' though the four columns belong to four different First 12 entries.
                dblDimensionsTable(2, 242) = 12.25 : dblDimensionsTable(2, 243) = 12.12 : dblDimensionsTable(2, 244) = 12.19 : dblDimensionsTable(2, 245) = 12.06 : dblDimensionsTable(2, 246) = 12.19
                dblDimensionsTable(2, 247) = 12.06 : dblDimensionsTable(2, 248) = 11.94 : dblDimensionsTable(2, 249) = 12.5 : dblDimensionsTable(2, 250) = 12.34 : dblDimensionsTable(2, 251) = 12.22
                dblDimensionsTable(2, 252) = 12.31 : dblDimensionsTable(2, 253) = 12.16 : dblDimensionsTable(2, 254) = 11.99 : dblDimensionsTable(2, 255) = 11.91 : dblDimensionsTable(2, 256) = 11.36
                dblDimensionsTable(2, 257) = 11.1 : dblDimensionsTable(2, 258) = 10.84 : dblDimensionsTable(2, 259) = 10.6 : dblDimensionsTable(2, 260) = 10.4
                dblDimensionsTable(2, 261) = 10.22 : dblDimensionsTable(2, 262) = 10.09 : dblDimensionsTable(2, 263) = 9.98 : dblDimensionsTable(2, 264) = 10.1 : dblDimensionsTable(2, 265) = 9.92
                ' Column 267 rises to 10.47 from column 266's 9.73. All columns on this line still
                ' pair with First 10 entries.
                dblDimensionsTable(2, 266) = 9.73 : dblDimensionsTable(2, 267) = 10.47 : dblDimensionsTable(2, 268) = 10.33 : dblDimensionsTable(2, 269) = 10.17 : dblDimensionsTable(2, 270) = 10.24
                ' Column 274, value 9, is the first column paired with First 8, the 8 x 67 entry.
                ' Columns 274 to 286 make up that group.
                dblDimensionsTable(2, 271) = 10.11 : dblDimensionsTable(2, 272) = 9.99 : dblDimensionsTable(2, 273) = 9.87 : dblDimensionsTable(2, 274) = 9 : dblDimensionsTable(2, 275) = 8.75
                dblDimensionsTable(2, 276) = 8.5 : dblDimensionsTable(2, 277) = 8.25 : dblDimensionsTable(2, 278) = 8.12 : dblDimensionsTable(2, 279) = 8 : dblDimensionsTable(2, 280) = 8.06 : dblDimensionsTable(2, 281) = 7.93
                dblDimensionsTable(2, 282) = 8.28 : dblDimensionsTable(2, 283) = 8.14 : dblDimensionsTable(2, 284) = 8.11 : dblDimensionsTable(2, 285) = 7.99 : dblDimensionsTable(2, 286) = 7.89
                'New Shape No. 11
                'BFactors D for next ShApE
                dblDimensionsTable(2, 287) = 6.38 : dblDimensionsTable(2, 288) = 6.2 : dblDimensionsTable(2, 289) = 5.99 : dblDimensionsTable(2, 290) = 6.28 : dblDimensionsTable(2, 291) = 6.03 : dblDimensionsTable(2, 292) = 5.9
                ' Columns 293 and 294 pair with First 5. Column 295, the single First 4 entry, is
                ' set on its own line below.
                dblDimensionsTable(2, 293) = 5.15 : dblDimensionsTable(2, 294) = 5.01
                '-------------
                dblDimensionsTable(2, 295) = 4.16
                'Factors for BEAM tw,D, bf
                dblDimensionsTable(3, 1) = 1.024 : dblDimensionsTable(3, 2) = 0.865 : dblDimensionsTable(3, 3) = 0.787 : dblDimensionsTable(3, 4) = 0.709 : dblDimensionsTable(3, 5) = 0.91
                ' Row 3 is the row the M case labels tw; column 1 (44 x 285) holds 1.024. The
                ' labels scattered through this row, such as "Factors for beam D,bf,and tf", do
                ' not change that, because every value is still written to row 3.
                dblDimensionsTable(3, 6) = 0.83 : dblDimensionsTable(3, 7) = 0.75 : dblDimensionsTable(3, 8) = 0.71 : dblDimensionsTable(3, 9) = 0.71 : dblDimensionsTable(3, 10) = 0.71
                '***start factor for beam m and d article 2
                dblDimensionsTable(3, 11) = 1.97 : dblDimensionsTable(3, 12) = 1.79 : dblDimensionsTable(3, 13) = 1.61 : dblDimensionsTable(3, 14) = 1.46 : dblDimensionsTable(3, 15) = 1.34
                dblDimensionsTable(3, 16) = 1.22 : dblDimensionsTable(3, 17) = 1.12 : dblDimensionsTable(3, 18) = 1 : dblDimensionsTable(3, 19) = 0.93 : dblDimensionsTable(3, 20) = 0.83
                dblDimensionsTable(3, 21) = 0.75 : dblDimensionsTable(3, 22) = 0.65 : dblDimensionsTable(3, 23) = 0.65 : dblDimensionsTable(3, 24) = 0.65 : dblDimensionsTable(3, 25) = 0.65
                dblDimensionsTable(3, 26) = 0.63
                'Factors for beam tw
                dblDimensionsTable(3, 27) = 2.52 : dblDimensionsTable(3, 28) = 2.38 : dblDimensionsTable(3, 29) = 2.165 : dblDimensionsTable(3, 30) = 1.97 : dblDimensionsTable(3, 31) = 1.79
                dblDimensionsTable(3, 32) = 1.61 : dblDimensionsTable(3, 33) = 1.5 : dblDimensionsTable(3, 34) = 1.36 : dblDimensionsTable(3, 35) = 1.22 : dblDimensionsTable(3, 36) = 1.12
                ' Column 37 is 1.02 and column 38 0.945. Row 3 is written only with constants, so
                ' editing it leaves row 1 unchanged.
                dblDimensionsTable(3, 37) = 1.02 : dblDimensionsTable(3, 38) = 0.945 : dblDimensionsTable(3, 39) = 0.885 : dblDimensionsTable(3, 40) = 0.84
                '-------------
                dblDimensionsTable(3, 41) = 0.8 : dblDimensionsTable(3, 42) = 0.76
                'BEGIN 2ND BEAM PROPERTIES
                'Factors for beam tf
                dblDimensionsTable(3, 43) = 0.96 : dblDimensionsTable(3, 44) = 0.87 : dblDimensionsTable(3, 45) = 0.83 : dblDimensionsTable(3, 46) = 0.765 : dblDimensionsTable(3, 47) = 0.725
                dblDimensionsTable(3, 48) = 0.68 : dblDimensionsTable(3, 49) = 0.65 : dblDimensionsTable(3, 50) = 0.625 : dblDimensionsTable(3, 51) = 0.6
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 52) = 1.97 : dblDimensionsTable(3, 53) = 1.81 : dblDimensionsTable(3, 54) = 1.65 : dblDimensionsTable(3, 55) = 1.52 : dblDimensionsTable(3, 56) = 1.38
                dblDimensionsTable(3, 57) = 1.26 : dblDimensionsTable(3, 58) = 1.16 : dblDimensionsTable(3, 59) = 1.04 : dblDimensionsTable(3, 60) = 0.96 : dblDimensionsTable(3, 61) = 0.87
                dblDimensionsTable(3, 62) = 0.83 : dblDimensionsTable(3, 63) = 0.775 : dblDimensionsTable(3, 64) = 0.715
                'Factors for beam tw
                dblDimensionsTable(3, 65) = 0.67 : dblDimensionsTable(3, 66) = 0.635 : dblDimensionsTable(3, 67) = 0.605 : dblDimensionsTable(3, 68) = 0.58
                '-------------
                dblDimensionsTable(3, 69) = 0.55
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 70) = 1.97 : dblDimensionsTable(3, 71) = 1.79 : dblDimensionsTable(3, 72) = 1.63 : dblDimensionsTable(3, 73) = 1.5 : dblDimensionsTable(3, 74) = 1.36
                dblDimensionsTable(3, 75) = 1.24 : dblDimensionsTable(3, 76) = 1.14 : dblDimensionsTable(3, 77) = 1.02 : dblDimensionsTable(3, 78) = 0.93 : dblDimensionsTable(3, 79) = 0.83
                dblDimensionsTable(3, 80) = 0.775 : dblDimensionsTable(3, 81) = 0.71 : dblDimensionsTable(3, 82) = 0.655
                'Factors for beam tw
                dblDimensionsTable(3, 83) = 0.65 : dblDimensionsTable(3, 84) = 0.615 : dblDimensionsTable(3, 85) = 0.585 : dblDimensionsTable(3, 86) = 0.565 : dblDimensionsTable(3, 87) = 0.545
                dblDimensionsTable(3, 88) = 0.52 : dblDimensionsTable(3, 89) = 0.47
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 90) = 1.97 : dblDimensionsTable(3, 91) = 1.81 : dblDimensionsTable(3, 92) = 1.65 : dblDimensionsTable(3, 93) = 1.52 : dblDimensionsTable(3, 94) = 1.38
                dblDimensionsTable(3, 95) = 1.26 : dblDimensionsTable(3, 96) = 1.16 : dblDimensionsTable(3, 97) = 1.06 : dblDimensionsTable(3, 98) = 0.98 : dblDimensionsTable(3, 99) = 0.91
                dblDimensionsTable(3, 100) = 0.83 : dblDimensionsTable(3, 101) = 0.75 : dblDimensionsTable(3, 102) = 0.725 : dblDimensionsTable(3, 103) = 0.66 : dblDimensionsTable(3, 104) = 0.605
                'Factors for beam tw
                dblDimensionsTable(3, 105) = 0.61 : dblDimensionsTable(3, 106) = 0.57 : dblDimensionsTable(3, 107) = 0.515 : dblDimensionsTable(3, 108) = 0.49
                '-------------
                dblDimensionsTable(3, 109) = 0.46
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 110) = 1.97 : dblDimensionsTable(3, 111) = 1.81 : dblDimensionsTable(3, 112) = 1.65 : dblDimensionsTable(3, 113) = 1.52 : dblDimensionsTable(3, 114) = 1.38
                dblDimensionsTable(3, 115) = 1.26 : dblDimensionsTable(3, 116) = 1.16 : dblDimensionsTable(3, 117) = 1.04 : dblDimensionsTable(3, 118) = 0.96 : dblDimensionsTable(3, 119) = 0.87
                dblDimensionsTable(3, 120) = 0.81 : dblDimensionsTable(3, 121) = 0.75 : dblDimensionsTable(3, 122) = 0.705 : dblDimensionsTable(3, 123) = 0.65 : dblDimensionsTable(3, 124) = 0.605
                dblDimensionsTable(3, 125) = 0.55 : dblDimensionsTable(3, 126) = 0.5
                'Factors for beam tw
                dblDimensionsTable(3, 127) = 0.55 : dblDimensionsTable(3, 128) = 0.515 : dblDimensionsTable(3, 129) = 0.47 : dblDimensionsTable(3, 130) = 0.44 : dblDimensionsTable(3, 131) = 0.415
                '---------------
                dblDimensionsTable(3, 132) = 0.43 : dblDimensionsTable(3, 133) = 0.395
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 134) = 1.73 : dblDimensionsTable(3, 135) = 1.59 : dblDimensionsTable(3, 136) = 1.46 : dblDimensionsTable(3, 137) = 1.32 : dblDimensionsTable(3, 138) = 1.22
                dblDimensionsTable(3, 139) = 1.1 : dblDimensionsTable(3, 140) = 1 : dblDimensionsTable(3, 141) = 0.91 : dblDimensionsTable(3, 142) = 0.83 : dblDimensionsTable(3, 143) = 0.75
                dblDimensionsTable(3, 144) = 0.72 : dblDimensionsTable(3, 145) = 0.65 : dblDimensionsTable(3, 146) = 0.6 : dblDimensionsTable(3, 147) = 0.55 : dblDimensionsTable(3, 148) = 0.5
                'Factors for beam tw
                dblDimensionsTable(3, 149) = 0.58 : dblDimensionsTable(3, 150) = 0.515 : dblDimensionsTable(3, 151) = 0.455 : dblDimensionsTable(3, 152) = 0.43 : dblDimensionsTable(3, 153) = 0.4
                '---------------
                dblDimensionsTable(3, 154) = 0.405 : dblDimensionsTable(3, 155) = 0.38 : dblDimensionsTable(3, 156) = 0.35
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 157) = 1.52 : dblDimensionsTable(3, 158) = 1.4 : dblDimensionsTable(3, 159) = 1.28 : dblDimensionsTable(3, 160) = 1.16 : dblDimensionsTable(3, 161) = 1.06
                dblDimensionsTable(3, 162) = 0.96 : dblDimensionsTable(3, 163) = 0.89 : dblDimensionsTable(3, 164) = 0.81 : dblDimensionsTable(3, 165) = 0.73 : dblDimensionsTable(3, 166) = 0.67
                dblDimensionsTable(3, 167) = 0.655 : dblDimensionsTable(3, 168) = 0.59 : dblDimensionsTable(3, 169) = 0.535 : dblDimensionsTable(3, 170) = 0.48 : dblDimensionsTable(3, 171) = 0.425
                'Factors for beam tw
                dblDimensionsTable(3, 172) = 0.495 : dblDimensionsTable(3, 173) = 0.45 : dblDimensionsTable(3, 174) = 0.415 : dblDimensionsTable(3, 175) = 0.39 : dblDimensionsTable(3, 176) = 0.355
                '----------------
                dblDimensionsTable(3, 177) = 0.36 : dblDimensionsTable(3, 178) = 0.315 : dblDimensionsTable(3, 179) = 0.3
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 180) = 0.585 : dblDimensionsTable(3, 181) = 0.525 : dblDimensionsTable(3, 182) = 0.455 : dblDimensionsTable(3, 183) = 0.395 : dblDimensionsTable(3, 184) = 0.43
                dblDimensionsTable(3, 185) = 0.38 : dblDimensionsTable(3, 186) = 0.345 : dblDimensionsTable(3, 187) = 0.305 : dblDimensionsTable(3, 188) = 0.295 : dblDimensionsTable(3, 189) = 0.275
                dblDimensionsTable(3, 190) = 0.25
                'Factors for beam tw
                dblDimensionsTable(3, 191) = 3.07 : dblDimensionsTable(3, 192) = 2.83 : dblDimensionsTable(3, 193) = 2.595 : dblDimensionsTable(3, 194) = 2.38 : dblDimensionsTable(3, 195) = 2.19
                dblDimensionsTable(3, 196) = 2.015 : dblDimensionsTable(3, 197) = 1.875 : dblDimensionsTable(3, 198) = 1.77 : dblDimensionsTable(3, 199) = 1.655 : dblDimensionsTable(3, 200) = 1.54
                dblDimensionsTable(3, 201) = 1.41 : dblDimensionsTable(3, 202) = 1.29 : dblDimensionsTable(3, 203) = 1.175 : dblDimensionsTable(3, 204) = 1.07 : dblDimensionsTable(3, 205) = 0.98
                dblDimensionsTable(3, 206) = 0.89 : dblDimensionsTable(3, 207) = 0.83 : dblDimensionsTable(3, 208) = 0.745 : dblDimensionsTable(3, 209) = 0.68 : dblDimensionsTable(3, 210) = 0.645
                dblDimensionsTable(3, 211) = 0.59 : dblDimensionsTable(3, 212) = 0.525 : dblDimensionsTable(3, 213) = 0.485 : dblDimensionsTable(3, 214) = 0.44
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 215) = 0.51 : dblDimensionsTable(3, 216) = 0.45 : dblDimensionsTable(3, 217) = 0.415 : dblDimensionsTable(3, 218) = 0.375 : dblDimensionsTable(3, 219) = 0.37
                dblDimensionsTable(3, 220) = 0.34 : dblDimensionsTable(3, 221) = 0.305 : dblDimensionsTable(3, 222) = 0.31 : dblDimensionsTable(3, 223) = 0.285 : dblDimensionsTable(3, 224) = 0.27
                dblDimensionsTable(3, 225) = 0.255 : dblDimensionsTable(3, 226) = 0.23
                'Factors for beam tw
                dblDimensionsTable(3, 227) = 1.775 : dblDimensionsTable(3, 228) = 1.625 : dblDimensionsTable(3, 229) = 1.53 : dblDimensionsTable(3, 230) = 1.395 : dblDimensionsTable(3, 231) = 1.285
                dblDimensionsTable(3, 232) = 1.18 : dblDimensionsTable(3, 233) = 1.06 : dblDimensionsTable(3, 234) = 0.96 : dblDimensionsTable(3, 235) = 0.87 : dblDimensionsTable(3, 236) = 0.79
                dblDimensionsTable(3, 237) = 0.71 : dblDimensionsTable(3, 238) = 0.61 : dblDimensionsTable(3, 239) = 0.55 : dblDimensionsTable(3, 240) = 0.515 : dblDimensionsTable(3, 241) = 0.47
                dblDimensionsTable(3, 242) = 0.43 : dblDimensionsTable(3, 243) = 0.39
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 244) = 0.36 : dblDimensionsTable(3, 245) = 0.345 : dblDimensionsTable(3, 246) = 0.37 : dblDimensionsTable(3, 247) = 0.335 : dblDimensionsTable(3, 248) = 0.295
                dblDimensionsTable(3, 249) = 0.3 : dblDimensionsTable(3, 250) = 0.26 : dblDimensionsTable(3, 251) = 0.23 : dblDimensionsTable(3, 252) = 0.26 : dblDimensionsTable(3, 253) = 0.235
                dblDimensionsTable(3, 254) = 0.22 : dblDimensionsTable(3, 255) = 0.2
                'Factors for beam tw
                dblDimensionsTable(3, 256) = 0.755 : dblDimensionsTable(3, 257) = 0.68 : dblDimensionsTable(3, 258) = 0.605 : dblDimensionsTable(3, 259) = 0.53 : dblDimensionsTable(3, 260) = 0.47
                dblDimensionsTable(3, 261) = 0.42 : dblDimensionsTable(3, 262) = 0.37 : dblDimensionsTable(3, 263) = 0.34
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 264) = 0.35 : dblDimensionsTable(3, 265) = 0.315 : dblDimensionsTable(3, 266) = 0.29 : dblDimensionsTable(3, 267) = 0.3 : dblDimensionsTable(3, 268) = 0.26
                dblDimensionsTable(3, 269) = 0.24 : dblDimensionsTable(3, 270) = 0.25 : dblDimensionsTable(3, 271) = 0.24 : dblDimensionsTable(3, 272) = 0.23 : dblDimensionsTable(3, 273) = 0.19
                'Factors for beam tw
                dblDimensionsTable(3, 274) = 0.57 : dblDimensionsTable(3, 275) = 0.51 : dblDimensionsTable(3, 276) = 0.4 : dblDimensionsTable(3, 277) = 0.36 : dblDimensionsTable(3, 278) = 0.31
                ' Columns 279 and 280 both hold 0.285 in row 3, for entries 8 x 31 and 8 x 28.
                dblDimensionsTable(3, 279) = 0.285 : dblDimensionsTable(3, 280) = 0.285 : dblDimensionsTable(3, 281) = 0.245 : dblDimensionsTable(3, 282) = 0.25
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 283) = 0.23 : dblDimensionsTable(3, 284) = 0.245 : dblDimensionsTable(3, 285) = 0.23 : dblDimensionsTable(3, 286) = 0.17
                'Factors for beam tw
                dblDimensionsTable(3, 287) = 0.32 : dblDimensionsTable(3, 288) = 0.26 : dblDimensionsTable(3, 289) = 0.23 : dblDimensionsTable(3, 290) = 0.26 : dblDimensionsTable(3, 291) = 0.23
                ' Column 292 holds 0.17, the same value as column 286; both are the last entry of
                ' their First group.
                dblDimensionsTable(3, 292) = 0.17
                'Factors for beam D,bf,and tf
                dblDimensionsTable(3, 293) = 0.27 : dblDimensionsTable(3, 294) = 0.24
                '-------------
                dblDimensionsTable(3, 295) = 0.28
                'K Factors
                dblDimensionsTable(4, 1) = 11.811 : dblDimensionsTable(4, 2) = 11.811 : dblDimensionsTable(4, 3) = 11.811 : dblDimensionsTable(4, 4) = 11.811
                'bF Factors
                dblDimensionsTable(4, 5) = 17.91 : dblDimensionsTable(4, 6) = 17.83 : dblDimensionsTable(4, 7) = 17.75 : dblDimensionsTable(4, 8) = 17.71 : dblDimensionsTable(4, 9) = 17.71
                ' Row 4 is the row the M case labels bf; column 1 (44 x 285) holds 11.811. This
                ' row has several labels too, but the row index fixes the quantity for each
                ' column.
                dblDimensionsTable(4, 10) = 17.71
                'D Factors
                dblDimensionsTable(4, 11) = 16.87 : dblDimensionsTable(4, 12) = 16.69 : dblDimensionsTable(4, 13) = 16.51 : dblDimensionsTable(4, 14) = 16.36 : dblDimensionsTable(4, 15) = 16.24
                dblDimensionsTable(4, 16) = 16.12 : dblDimensionsTable(4, 17) = 16.02 : dblDimensionsTable(4, 18) = 15.905 : dblDimensionsTable(4, 19) = 15.825 : dblDimensionsTable(4, 20) = 15.83
                ' Columns 21, 22 and 23 all hold 15.75 in row 4, for entries 40 x 249, 40 x 215
                ' and 40 x 199.
                dblDimensionsTable(4, 21) = 15.75 : dblDimensionsTable(4, 22) = 15.75 : dblDimensionsTable(4, 23) = 15.75
                'End First Shape begin second shape
                dblDimensionsTable(4, 24) = 11.81 : dblDimensionsTable(4, 25) = 11.81 : dblDimensionsTable(4, 26) = 11.81
                'BFactors D for next ShApE
                dblDimensionsTable(4, 27) = 18.13 : dblDimensionsTable(4, 28) = 17.99 : dblDimensionsTable(4, 29) = 17.775 : dblDimensionsTable(4, 30) = 17.575 : dblDimensionsTable(4, 31) = 17.4
                dblDimensionsTable(4, 32) = 17.22 : dblDimensionsTable(4, 33) = 17.105 : dblDimensionsTable(4, 34) = 16.965 : dblDimensionsTable(4, 35) = 16.83 : dblDimensionsTable(4, 36) = 16.73
                ' Column 38 at 16.655 is above column 37's 16.63. Row 4, like rows 2 and 3, is not
                ' sorted.
                dblDimensionsTable(4, 37) = 16.63 : dblDimensionsTable(4, 38) = 16.655 : dblDimensionsTable(4, 39) = 16.595 : dblDimensionsTable(4, 40) = 16.55 : dblDimensionsTable(4, 41) = 16.51
                dblDimensionsTable(4, 42) = 16.47
                'BFactors tF for next ShApE
                dblDimensionsTable(4, 43) = 12.215 : dblDimensionsTable(4, 44) = 12.12 : dblDimensionsTable(4, 45) = 12.18 : dblDimensionsTable(4, 46) = 12.115 : dblDimensionsTable(4, 47) = 12.075
                dblDimensionsTable(4, 48) = 12.03 : dblDimensionsTable(4, 49) = 12 : dblDimensionsTable(4, 50) = 11.975 : dblDimensionsTable(4, 51) = 11.95
                'NeW ShApE
                'Factors for beam D,bf,and tf
                dblDimensionsTable(4, 52) = 16.91 : dblDimensionsTable(4, 53) = 16.75 : dblDimensionsTable(4, 54) = 16.59 : dblDimensionsTable(4, 55) = 16.455 : dblDimensionsTable(4, 56) = 16.315
                dblDimensionsTable(4, 57) = 16.2 : dblDimensionsTable(4, 58) = 16.1 : dblDimensionsTable(4, 59) = 15.985 : dblDimensionsTable(4, 60) = 15.905 : dblDimensionsTable(4, 61) = 15.805
                dblDimensionsTable(4, 62) = 15.86 : dblDimensionsTable(4, 63) = 15.805 : dblDimensionsTable(4, 64) = 15.745
                'Factors for beam tw
                dblDimensionsTable(4, 65) = 11.5 : dblDimensionsTable(4, 66) = 11.565 : dblDimensionsTable(4, 67) = 11.535 : dblDimensionsTable(4, 68) = 11.51 : dblDimensionsTable(4, 69) = 11.48
                'Factors for beam D,bf,and tf
                dblDimensionsTable(4, 70) = 16.2 : dblDimensionsTable(4, 71) = 16.02 : dblDimensionsTable(4, 72) = 15.865 : dblDimensionsTable(4, 73) = 15.725 : dblDimensionsTable(4, 74) = 15.59
                dblDimensionsTable(4, 75) = 15.47 : dblDimensionsTable(4, 76) = 15.37 : dblDimensionsTable(4, 77) = 15.255 : dblDimensionsTable(4, 78) = 15.155 : dblDimensionsTable(4, 79) = 15.055
                dblDimensionsTable(4, 80) = 15.105 : dblDimensionsTable(4, 81) = 15.04 : dblDimensionsTable(4, 82) = 14.985
                'Factors for beam tw
                dblDimensionsTable(4, 83) = 10.48 : dblDimensionsTable(4, 84) = 10.545 : dblDimensionsTable(4, 85) = 10.515 : dblDimensionsTable(4, 86) = 10.495 : dblDimensionsTable(4, 87) = 10.475
                dblDimensionsTable(4, 88) = 10.45 : dblDimensionsTable(4, 89) = 10.4
                'Factors for beam D,bf,and tf
                dblDimensionsTable(4, 90) = 15.255 : dblDimensionsTable(4, 91) = 15.095 : dblDimensionsTable(4, 92) = 14.94 : dblDimensionsTable(4, 93) = 14.8 : dblDimensionsTable(4, 94) = 14.665
                dblDimensionsTable(4, 95) = 14.545 : dblDimensionsTable(4, 96) = 14.445 : dblDimensionsTable(4, 97) = 14.35 : dblDimensionsTable(4, 98) = 14.27 : dblDimensionsTable(4, 99) = 14.19
                dblDimensionsTable(4, 100) = 14.115 : dblDimensionsTable(4, 101) = 14.035 : dblDimensionsTable(4, 102) = 14.085 : dblDimensionsTable(4, 103) = 14.02 : dblDimensionsTable(4, 104) = 13.965
                'Factors for beam tw
                dblDimensionsTable(4, 105) = 10.01 : dblDimensionsTable(4, 106) = 10.07 : dblDimensionsTable(4, 107) = 10.015 : dblDimensionsTable(4, 108) = 9.99 : dblDimensionsTable(4, 109) = 9.96
                'Factors for beam D,bf,and tf
                dblDimensionsTable(4, 110) = 14.115 : dblDimensionsTable(4, 111) = 13.955 : dblDimensionsTable(4, 112) = 13.8 : dblDimensionsTable(4, 113) = 13.66 : dblDimensionsTable(4, 114) = 13.52
                dblDimensionsTable(4, 115) = 13.405 : dblDimensionsTable(4, 116) = 13.305 : dblDimensionsTable(4, 117) = 13.185 : dblDimensionsTable(4, 118) = 13.11 : dblDimensionsTable(4, 119) = 13.01
                ' Column 122 at 12.955 is above column 121's 12.89.
                dblDimensionsTable(4, 120) = 12.95 : dblDimensionsTable(4, 121) = 12.89 : dblDimensionsTable(4, 122) = 12.955 : dblDimensionsTable(4, 123) = 12.9 : dblDimensionsTable(4, 124) = 12.855
                dblDimensionsTable(4, 125) = 12.8 : dblDimensionsTable(4, 126) = 12.75
                'Factors for beam tw
                dblDimensionsTable(4, 127) = 9 : dblDimensionsTable(4, 128) = 9.065 : dblDimensionsTable(4, 129) = 9.02 : dblDimensionsTable(4, 130) = 8.99 : dblDimensionsTable(4, 131) = 8.965
                '-------------
                dblDimensionsTable(4, 132) = 7.04 : dblDimensionsTable(4, 133) = 7.005
                'Factors for beam D,bf,and tf
                dblDimensionsTable(4, 134) = 13.405 : dblDimensionsTable(4, 135) = 13.265 : dblDimensionsTable(4, 136) = 13.13 : dblDimensionsTable(4, 137) = 12.99 : dblDimensionsTable(4, 138) = 12.89
                dblDimensionsTable(4, 139) = 12.775 : dblDimensionsTable(4, 140) = 12.675 : dblDimensionsTable(4, 141) = 12.575 : dblDimensionsTable(4, 142) = 12.5 : dblDimensionsTable(4, 143) = 12.42
                dblDimensionsTable(4, 144) = 12.51 : dblDimensionsTable(4, 145) = 12.44 : dblDimensionsTable(4, 146) = 12.39 : dblDimensionsTable(4, 147) = 12.34 : dblDimensionsTable(4, 148) = 12.29
                'Factors for beam tw
                dblDimensionsTable(4, 149) = 8.42 : dblDimensionsTable(4, 150) = 8.355 : dblDimensionsTable(4, 151) = 8.295 : dblDimensionsTable(4, 152) = 8.27 : dblDimensionsTable(4, 153) = 8.24
                '-------------
                dblDimensionsTable(4, 154) = 6.555 : dblDimensionsTable(4, 155) = 6.53 : dblDimensionsTable(4, 156) = 6.5
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 157) = 12.005 : dblDimensionsTable(4, 158) = 11.89 : dblDimensionsTable(4, 159) = 11.77 : dblDimensionsTable(4, 160) = 11.65 : dblDimensionsTable(4, 161) = 11.555
                dblDimensionsTable(4, 162) = 11.455 : dblDimensionsTable(4, 163) = 11.375 : dblDimensionsTable(4, 164) = 11.3 : dblDimensionsTable(4, 165) = 11.22 : dblDimensionsTable(4, 166) = 11.16
                dblDimensionsTable(4, 167) = 11.265 : dblDimensionsTable(4, 168) = 11.2 : dblDimensionsTable(4, 169) = 11.145 : dblDimensionsTable(4, 170) = 11.09 : dblDimensionsTable(4, 171) = 11.035
                'Factors for beam tw
                dblDimensionsTable(4, 172) = 7.635 : dblDimensionsTable(4, 173) = 7.59 : dblDimensionsTable(4, 174) = 7.555 : dblDimensionsTable(4, 175) = 7.53 : dblDimensionsTable(4, 176) = 7.495
                '-------------
                dblDimensionsTable(4, 177) = 6.06 : dblDimensionsTable(4, 178) = 6.015 : dblDimensionsTable(4, 179) = 6
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 180) = 10.425 : dblDimensionsTable(4, 181) = 10.365 : dblDimensionsTable(4, 182) = 10.295 : dblDimensionsTable(4, 183) = 10.235
                'Factors for beam tf
                dblDimensionsTable(4, 184) = 7.12 : dblDimensionsTable(4, 185) = 7.07 : dblDimensionsTable(4, 186) = 7.035 : dblDimensionsTable(4, 187) = 6.995
                '-------------
                dblDimensionsTable(4, 188) = 6.985
                'Factors for beam T
                '-------------
                dblDimensionsTable(4, 189) = 5.525 : dblDimensionsTable(4, 190) = 5.5
                'K Factors
                dblDimensionsTable(4, 191) = 17.89 : dblDimensionsTable(4, 192) = 17.65 : dblDimensionsTable(4, 193) = 17.415 : dblDimensionsTable(4, 194) = 17.2 : dblDimensionsTable(4, 195) = 17.01
                dblDimensionsTable(4, 196) = 16.835 : dblDimensionsTable(4, 197) = 16.695 : dblDimensionsTable(4, 198) = 16.595 : dblDimensionsTable(4, 199) = 16.475 : dblDimensionsTable(4, 200) = 16.36
                dblDimensionsTable(4, 201) = 16.23 : dblDimensionsTable(4, 202) = 16.11 : dblDimensionsTable(4, 203) = 15.995 : dblDimensionsTable(4, 204) = 15.89 : dblDimensionsTable(4, 205) = 15.8
                dblDimensionsTable(4, 206) = 15.71 : dblDimensionsTable(4, 207) = 15.65 : dblDimensionsTable(4, 208) = 15.565 : dblDimensionsTable(4, 209) = 15.5
                'End First Shape begin second shape
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 210) = 14.725 : dblDimensionsTable(4, 211) = 14.67 : dblDimensionsTable(4, 212) = 14.605 : dblDimensionsTable(4, 213) = 14.565 : dblDimensionsTable(4, 214) = 14.52
                'Factors for beam tw
                dblDimensionsTable(4, 215) = 10.13 : dblDimensionsTable(4, 216) = 10.07 : dblDimensionsTable(4, 217) = 10.035 : dblDimensionsTable(4, 218) = 9.995
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 219) = 8.06 : dblDimensionsTable(4, 220) = 8.03 : dblDimensionsTable(4, 221) = 7.995
                'Factors for beam tw
                dblDimensionsTable(4, 222) = 6.77 : dblDimensionsTable(4, 223) = 6.745 : dblDimensionsTable(4, 224) = 6.73
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 225) = 5.025 : dblDimensionsTable(4, 226) = 5
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 227) = 13.385 : dblDimensionsTable(4, 228) = 13.235 : dblDimensionsTable(4, 229) = 13.14 : dblDimensionsTable(4, 230) = 13.005 : dblDimensionsTable(4, 231) = 12.895
                dblDimensionsTable(4, 232) = 12.79 : dblDimensionsTable(4, 233) = 12.67 : dblDimensionsTable(4, 234) = 12.57 : dblDimensionsTable(4, 235) = 12.48 : dblDimensionsTable(4, 236) = 12.4
                dblDimensionsTable(4, 237) = 12.32 : dblDimensionsTable(4, 238) = 12.22 : dblDimensionsTable(4, 239) = 12.16 : dblDimensionsTable(4, 240) = 12.125 : dblDimensionsTable(4, 241) = 12.08
                dblDimensionsTable(4, 242) = 12.04 : dblDimensionsTable(4, 243) = 12
                'Factors for beam tw
                dblDimensionsTable(4, 244) = 10.01 : dblDimensionsTable(4, 245) = 9.995
                ' This line and the two after it write columns 246 to 255 with no label between
                ' them.
                dblDimensionsTable(4, 246) = 8.08 : dblDimensionsTable(4, 247) = 8.045 : dblDimensionsTable(4, 248) = 8.005
                dblDimensionsTable(4, 249) = 6.56 : dblDimensionsTable(4, 250) = 6.52 : dblDimensionsTable(4, 251) = 6.49
                dblDimensionsTable(4, 252) = 4.03 : dblDimensionsTable(4, 253) = 4.005 : dblDimensionsTable(4, 254) = 3.99 : dblDimensionsTable(4, 255) = 3.97
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 256) = 10.415 : dblDimensionsTable(4, 257) = 10.34 : dblDimensionsTable(4, 258) = 10.265 : dblDimensionsTable(4, 259) = 10.19 : dblDimensionsTable(4, 260) = 10.13
                dblDimensionsTable(4, 261) = 10.08 : dblDimensionsTable(4, 262) = 10.03 : dblDimensionsTable(4, 263) = 10
                'Factors for beam tw
                dblDimensionsTable(4, 264) = 8.02 : dblDimensionsTable(4, 265) = 7.985 : dblDimensionsTable(4, 266) = 7.96
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 267) = 5.81 : dblDimensionsTable(4, 268) = 5.77
                'Factors for beam tw
                dblDimensionsTable(4, 269) = 5.75 : dblDimensionsTable(4, 270) = 4.02
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 271) = 4.01
                'Factors for beam tw
                dblDimensionsTable(4, 272) = 4 : dblDimensionsTable(4, 273) = 3.96
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 274) = 8.28 : dblDimensionsTable(4, 275) = 8.22 : dblDimensionsTable(4, 276) = 8.11 : dblDimensionsTable(4, 277) = 8.07 : dblDimensionsTable(4, 278) = 8.02 : dblDimensionsTable(4, 279) = 7.995
                'Factors for beam tw
                dblDimensionsTable(4, 280) = 6.535 : dblDimensionsTable(4, 281) = 6.495
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 282) = 5.27 : dblDimensionsTable(4, 283) = 5.25
                'Factors for beam tw
                dblDimensionsTable(4, 284) = 4.015
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 285) = 4 : dblDimensionsTable(4, 286) = 3.94
                ' Column 287 is the first column paired with First 6. Columns 287 to 292 make up
                ' that group in every row.
                dblDimensionsTable(4, 287) = 6.08
                'Factors for beam tw
                dblDimensionsTable(4, 288) = 6.02 : dblDimensionsTable(4, 289) = 5.99
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 290) = 4.03 : dblDimensionsTable(4, 291) = 4 : dblDimensionsTable(4, 292) = 3.94
                ' Columns 293 and 294 follow column 292, the last First 6 column, with no label.
                ' They pair with the two First 5 entries.
                dblDimensionsTable(4, 293) = 5.03 : dblDimensionsTable(4, 294) = 5
                'Factors for beam d, bf, and tf
                dblDimensionsTable(4, 295) = 4.06
                ' K1 Factors
                dblDimensionsTable(5, 1) = 1.772 : dblDimensionsTable(5, 2) = 1.575 : dblDimensionsTable(5, 3) = 1.416 : dblDimensionsTable(5, 4) = 1.22
                'NeW ShApE
                'Factors for beam tw
                dblDimensionsTable(5, 5) = 1.73 : dblDimensionsTable(5, 6) = 1.575 : dblDimensionsTable(5, 7) = 1.415 : dblDimensionsTable(5, 8) = 1.26 : dblDimensionsTable(5, 9) = 1.065 : dblDimensionsTable(5, 10) = 0.83
                'K Factors
                dblDimensionsTable(5, 11) = 3.54 : dblDimensionsTable(5, 12) = 3.23 : dblDimensionsTable(5, 13) = 2.91 : dblDimensionsTable(5, 14) = 2.64 : dblDimensionsTable(5, 15) = 2.4
                ' Row 5 feeds row 1 through the subtraction lines further down. Column 16 here is
                ' 2.2, so row 1 column 16 becomes 3.625 - 2.2 = 1.425. Column 1 of this row is
                ' 1.772, the value subtracted in the first row 1 term.
                dblDimensionsTable(5, 16) = 2.2 : dblDimensionsTable(5, 17) = 2.01 : dblDimensionsTable(5, 18) = 1.81 : dblDimensionsTable(5, 19) = 1.65 : dblDimensionsTable(5, 20) = 1.575
                dblDimensionsTable(5, 21) = 1.42 : dblDimensionsTable(5, 22) = 1.22 : dblDimensionsTable(5, 23) = 1.065
                'Set Dimensions for 2ND SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 24) = 1.22 : dblDimensionsTable(5, 25) = 1.025 : dblDimensionsTable(5, 26) = 0.83
                'K Factors
                dblDimensionsTable(5, 27) = 4.53 : dblDimensionsTable(5, 28) = 4.29 : dblDimensionsTable(5, 29) = 3.9 : dblDimensionsTable(5, 30) = 3.54 : dblDimensionsTable(5, 31) = 3.23
                ' Column 32 here is 2.91, so row 1 column 32 becomes 4.0625 - 2.91 = 1.1525.
                ' Column 27, one line up, gives 5.6875 - 4.53 = 1.1575.
                dblDimensionsTable(5, 32) = 2.91 : dblDimensionsTable(5, 33) = 2.68 : dblDimensionsTable(5, 34) = 2.44 : dblDimensionsTable(5, 35) = 2.2 : dblDimensionsTable(5, 36) = 2.01
                dblDimensionsTable(5, 37) = 1.85 : dblDimensionsTable(5, 38) = 1.68 : dblDimensionsTable(5, 39) = 1.57 : dblDimensionsTable(5, 40) = 1.44 : dblDimensionsTable(5, 41) = 1.35
                dblDimensionsTable(5, 42) = 1.26
                'SET DIMENSIONS FOR NEW SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 43) = 1.73 : dblDimensionsTable(5, 44) = 1.57 : dblDimensionsTable(5, 45) = 1.36 : dblDimensionsTable(5, 46) = 1.26 : dblDimensionsTable(5, 47) = 1.18
                dblDimensionsTable(5, 48) = 1.1 : dblDimensionsTable(5, 49) = 1.02 : dblDimensionsTable(5, 50) = 0.94 : dblDimensionsTable(5, 51) = 0.79
                'K Factors
                dblDimensionsTable(5, 52) = 3.54 : dblDimensionsTable(5, 53) = 3.27 : dblDimensionsTable(5, 54) = 2.99 : dblDimensionsTable(5, 55) = 2.72 : dblDimensionsTable(5, 56) = 2.48
                ' Row 5 holds 3.54 at columns 11, 30, 52, 70, 90 and 110. Row 1 still differs
                ' because each column has its own constant: column 52 gives 4.375 - 3.54 = 0.835,
                ' column 90 gives 4.25 - 3.54 = 0.71.
                dblDimensionsTable(5, 57) = 2.28 : dblDimensionsTable(5, 58) = 2.09 : dblDimensionsTable(5, 59) = 1.89 : dblDimensionsTable(5, 60) = 1.73 : dblDimensionsTable(5, 61) = 1.57
                dblDimensionsTable(5, 62) = 1.4 : dblDimensionsTable(5, 63) = 1.275 : dblDimensionsTable(5, 64) = 1.15
                'SET DIMENSIONS FOR NEW SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 65) = 1.22 : dblDimensionsTable(5, 66) = 1.055 : dblDimensionsTable(5, 67) = 0.96 : dblDimensionsTable(5, 68) = 0.855 : dblDimensionsTable(5, 69) = 0.74
                'K Factors
                dblDimensionsTable(5, 70) = 3.54 : dblDimensionsTable(5, 71) = 3.23 : dblDimensionsTable(5, 72) = 2.95 : dblDimensionsTable(5, 73) = 2.68 : dblDimensionsTable(5, 74) = 2.44
                dblDimensionsTable(5, 75) = 2.24 : dblDimensionsTable(5, 76) = 2.05 : dblDimensionsTable(5, 77) = 1.85 : dblDimensionsTable(5, 78) = 1.65 : dblDimensionsTable(5, 79) = 1.5
                dblDimensionsTable(5, 80) = 1.315 : dblDimensionsTable(5, 81) = 1.185 : dblDimensionsTable(5, 82) = 1.065
                'SET DIMENSIONS FOR NEW SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 83) = 1.18 : dblDimensionsTable(5, 84) = 1 : dblDimensionsTable(5, 85) = 0.93 : dblDimensionsTable(5, 86) = 0.85 : dblDimensionsTable(5, 87) = 0.76
                dblDimensionsTable(5, 88) = 0.67 : dblDimensionsTable(5, 89) = 0.61
                'K Factors
                dblDimensionsTable(5, 90) = 3.54 : dblDimensionsTable(5, 91) = 3.27 : dblDimensionsTable(5, 92) = 2.99 : dblDimensionsTable(5, 93) = 2.72 : dblDimensionsTable(5, 94) = 2.48
                dblDimensionsTable(5, 95) = 2.28 : dblDimensionsTable(5, 96) = 2.09 : dblDimensionsTable(5, 97) = 1.93 : dblDimensionsTable(5, 98) = 1.77 : dblDimensionsTable(5, 99) = 1.61
                ' Column 102, 1.19, feeds row 1 column 102 = 1.875 - 1.19 = 0.685.
                dblDimensionsTable(5, 100) = 1.5 : dblDimensionsTable(5, 101) = 1.34 : dblDimensionsTable(5, 102) = 1.19 : dblDimensionsTable(5, 103) = 1.08 : dblDimensionsTable(5, 104) = 0.975
                '    ' SET DIMENSIONS FOR NEW SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 105) = 1.1 : dblDimensionsTable(5, 106) = 0.93 : dblDimensionsTable(5, 107) = 0.83 : dblDimensionsTable(5, 108) = 0.745 : dblDimensionsTable(5, 109) = 0.64
                'K Factors
                dblDimensionsTable(5, 110) = 3.54 : dblDimensionsTable(5, 111) = 3.27 : dblDimensionsTable(5, 112) = 2.99 : dblDimensionsTable(5, 113) = 2.72 : dblDimensionsTable(5, 114) = 2.48
                dblDimensionsTable(5, 115) = 2.28 : dblDimensionsTable(5, 116) = 2.09 : dblDimensionsTable(5, 117) = 1.89 : dblDimensionsTable(5, 118) = 1.73 : dblDimensionsTable(5, 119) = 1.57
                dblDimensionsTable(5, 120) = 1.46 : dblDimensionsTable(5, 121) = 1.34 : dblDimensionsTable(5, 122) = 1.22 : dblDimensionsTable(5, 123) = 1.09 : dblDimensionsTable(5, 124) = 0.96
                dblDimensionsTable(5, 125) = 0.85 : dblDimensionsTable(5, 126) = 0.75
                '    ' SET DIMENSIONS FOR NEW SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 127) = 0.98 : dblDimensionsTable(5, 128) = 0.875 : dblDimensionsTable(5, 129) = 0.77 : dblDimensionsTable(5, 130) = 0.68 : dblDimensionsTable(5, 131) = 0.585
                ' Column 132 at 0.59 is above column 131's 0.585; both use the constant 1.375 in
                ' row 1.
                dblDimensionsTable(5, 132) = 0.59 : dblDimensionsTable(5, 133) = 0.505
                'K Factors
                dblDimensionsTable(5, 134) = 3.13 : dblDimensionsTable(5, 135) = 2.85 : dblDimensionsTable(5, 136) = 2.62 : dblDimensionsTable(5, 137) = 2.38 : dblDimensionsTable(5, 138) = 2.19
                dblDimensionsTable(5, 139) = 1.99 : dblDimensionsTable(5, 140) = 1.79 : dblDimensionsTable(5, 141) = 1.63 : dblDimensionsTable(5, 142) = 1.48 : dblDimensionsTable(5, 143) = 1.36
                dblDimensionsTable(5, 144) = 1.15 : dblDimensionsTable(5, 145) = 1.035 : dblDimensionsTable(5, 146) = 0.96 : dblDimensionsTable(5, 147) = 0.875 : dblDimensionsTable(5, 148) = 0.8
                'SET DIMENSIONS FOR NEW SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 149) = 0.93 : dblDimensionsTable(5, 150) = 0.835 : dblDimensionsTable(5, 151) = 0.74 : dblDimensionsTable(5, 152) = 0.685 : dblDimensionsTable(5, 153) = 0.615
                dblDimensionsTable(5, 154) = 0.65 : dblDimensionsTable(5, 155) = 0.535 : dblDimensionsTable(5, 156) = 0.45
                'K Factors
                dblDimensionsTable(5, 157) = 2.74 : dblDimensionsTable(5, 158) = 2.5 : dblDimensionsTable(5, 159) = 2.3 : dblDimensionsTable(5, 160) = 2.11 : dblDimensionsTable(5, 161) = 1.91
                dblDimensionsTable(5, 162) = 1.75 : dblDimensionsTable(5, 163) = 1.59 : dblDimensionsTable(5, 164) = 1.44 : dblDimensionsTable(5, 165) = 1.32 : dblDimensionsTable(5, 166) = 1.2
                dblDimensionsTable(5, 167) = 1.06 : dblDimensionsTable(5, 168) = 0.94 : dblDimensionsTable(5, 169) = 0.87 : dblDimensionsTable(5, 170) = 0.77 : dblDimensionsTable(5, 171) = 0.68
                'SET DIMENSIONS FOR NEW SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 172) = 0.81 : dblDimensionsTable(5, 173) = 0.75 : dblDimensionsTable(5, 174) = 0.695 : dblDimensionsTable(5, 175) = 0.63 : dblDimensionsTable(5, 176) = 0.57
                dblDimensionsTable(5, 177) = 0.605 : dblDimensionsTable(5, 178) = 0.525 : dblDimensionsTable(5, 179) = 0.425
                'K Factors
                dblDimensionsTable(5, 180) = 0.985 : dblDimensionsTable(5, 181) = 0.875 : dblDimensionsTable(5, 182) = 0.76 : dblDimensionsTable(5, 183) = 0.665 : dblDimensionsTable(5, 184) = 0.715
                ' Column 189 at 0.44 is above column 188's 0.43. Row 1 gives 1.125 - 0.43 = 0.695
                ' and 1.125 - 0.44 = 0.685.
                dblDimensionsTable(5, 185) = 0.63 : dblDimensionsTable(5, 186) = 0.565 : dblDimensionsTable(5, 187) = 0.505 : dblDimensionsTable(5, 188) = 0.43 : dblDimensionsTable(5, 189) = 0.44
                dblDimensionsTable(5, 190) = 0.345
                'SET DIMENSIONS FOR NEW SHAPE
                'Factors for beam tw
                dblDimensionsTable(5, 191) = 4.91 : dblDimensionsTable(5, 192) = 4.52 : dblDimensionsTable(5, 193) = 4.16 : dblDimensionsTable(5, 194) = 3.82 : dblDimensionsTable(5, 195) = 3.5
                dblDimensionsTable(5, 196) = 3.21 : dblDimensionsTable(5, 197) = 3.035 : dblDimensionsTable(5, 198) = 2.845 : dblDimensionsTable(5, 199) = 2.66 : dblDimensionsTable(5, 200) = 2.47
                dblDimensionsTable(5, 201) = 2.26 : dblDimensionsTable(5, 202) = 2.07 : dblDimensionsTable(5, 203) = 1.89 : dblDimensionsTable(5, 204) = 1.72 : dblDimensionsTable(5, 205) = 1.56
                dblDimensionsTable(5, 206) = 1.44 : dblDimensionsTable(5, 207) = 1.31 : dblDimensionsTable(5, 208) = 1.19 : dblDimensionsTable(5, 209) = 1.09 : dblDimensionsTable(5, 210) = 1.03
                dblDimensionsTable(5, 211) = 0.94 : dblDimensionsTable(5, 212) = 0.86 : dblDimensionsTable(5, 213) = 0.78 : dblDimensionsTable(5, 214) = 0.71
                'K Factors
                dblDimensionsTable(5, 215) = 0.855 : dblDimensionsTable(5, 216) = 0.785 : dblDimensionsTable(5, 217) = 0.72 : dblDimensionsTable(5, 218) = 0.645 : dblDimensionsTable(5, 219) = 0.66
                dblDimensionsTable(5, 220) = 0.595 : dblDimensionsTable(5, 221) = 0.53 : dblDimensionsTable(5, 222) = 0.515 : dblDimensionsTable(5, 223) = 0.455 : dblDimensionsTable(5, 224) = 0.385
                dblDimensionsTable(5, 225) = 0.42 : dblDimensionsTable(5, 226) = 0.335
                'Factors for beam tw
                dblDimensionsTable(5, 227) = 2.955 : dblDimensionsTable(5, 228) = 2.705 : dblDimensionsTable(5, 229) = 2.47 : dblDimensionsTable(5, 230) = 2.25 : dblDimensionsTable(5, 231) = 2.07
                dblDimensionsTable(5, 232) = 1.9 : dblDimensionsTable(5, 233) = 1.735 : dblDimensionsTable(5, 234) = 1.56 : dblDimensionsTable(5, 235) = 1.4 : dblDimensionsTable(5, 236) = 1.25
                dblDimensionsTable(5, 237) = 1.105 : dblDimensionsTable(5, 238) = 0.99 : dblDimensionsTable(5, 239) = 0.9 : dblDimensionsTable(5, 240) = 0.81 : dblDimensionsTable(5, 241) = 0.735
                dblDimensionsTable(5, 242) = 0.67 : dblDimensionsTable(5, 243) = 0.605
                'K Factors
                dblDimensionsTable(5, 244) = 0.64 : dblDimensionsTable(5, 245) = 0.575 : dblDimensionsTable(5, 246) = 0.64 : dblDimensionsTable(5, 247) = 0.575 : dblDimensionsTable(5, 248) = 0.515
                ' Column 249 at 0.52 is above column 248's 0.515. Row 1 column 248 is 1.25 - 0.515
                ' = 0.735, but column 249's constant drops to 1, giving 0.48.
                dblDimensionsTable(5, 249) = 0.52 : dblDimensionsTable(5, 250) = 0.44 : dblDimensionsTable(5, 251) = 0.38 : dblDimensionsTable(5, 252) = 0.425 : dblDimensionsTable(5, 253) = 0.35
                dblDimensionsTable(5, 254) = 0.265 : dblDimensionsTable(5, 255) = 0.225
                'Factors for beam tw
                dblDimensionsTable(5, 256) = 1.25 : dblDimensionsTable(5, 257) = 1.12 : dblDimensionsTable(5, 258) = 0.99 : dblDimensionsTable(5, 259) = 0.87 : dblDimensionsTable(5, 260) = 0.77
                dblDimensionsTable(5, 261) = 0.68 : dblDimensionsTable(5, 262) = 0.615 : dblDimensionsTable(5, 263) = 0.56
                'K Factors
                dblDimensionsTable(5, 264) = 0.62 : dblDimensionsTable(5, 265) = 0.53 : dblDimensionsTable(5, 266) = 0.435 : dblDimensionsTable(5, 267) = 0.51 : dblDimensionsTable(5, 268) = 0.44
                dblDimensionsTable(5, 269) = 0.36 : dblDimensionsTable(5, 270) = 0.395 : dblDimensionsTable(5, 271) = 0.33 : dblDimensionsTable(5, 272) = 0.27 : dblDimensionsTable(5, 273) = 0.21
                'Factors for beam tw
                dblDimensionsTable(5, 274) = 0.935 : dblDimensionsTable(5, 275) = 0.81 : dblDimensionsTable(5, 276) = 0.685 : dblDimensionsTable(5, 277) = 0.56 : dblDimensionsTable(5, 278) = 0.495
                ' Column 280 at 0.465 is above column 279's 0.435. Row 1 column 280 is 0.9375 -
                ' 0.465 = 0.4725.
                dblDimensionsTable(5, 279) = 0.435 : dblDimensionsTable(5, 280) = 0.465 : dblDimensionsTable(5, 281) = 0.4 : dblDimensionsTable(5, 282) = 0.4
                'K Factors
                dblDimensionsTable(5, 283) = 0.33 : dblDimensionsTable(5, 284) = 0.315 : dblDimensionsTable(5, 285) = 0.255 : dblDimensionsTable(5, 286) = 0.205
                'Factors for beam tw
                dblDimensionsTable(5, 287) = 0.455 : dblDimensionsTable(5, 288) = 0.365 : dblDimensionsTable(5, 289) = 0.26 : dblDimensionsTable(5, 290) = 0.405 : dblDimensionsTable(5, 291) = 0.28
                dblDimensionsTable(5, 292) = 0.215
                'K Factors
                dblDimensionsTable(5, 293) = 0.43 : dblDimensionsTable(5, 294) = 0.36
                '-------------
                dblDimensionsTable(5, 295) = 0.345
                '******************************
                'definejng DIM FACTORS for SHAPE 23
                dblDimensionsTable(1, 1) = 2.6875 - dblDimensionsTable(5, 1) : dblDimensionsTable(1, 2) = 2.5 - dblDimensionsTable(5, 2) : dblDimensionsTable(1, 3) = 2.3125 - dblDimensionsTable(5, 3) : dblDimensionsTable(1, 4) = 2.125 - dblDimensionsTable(5, 4) : dblDimensionsTable(1, 5) = 3.125 - dblDimensionsTable(5, 5)
                ' Row 1 is never typed in. Each column is a fixed constant minus row 5 of the same
                ' column, so these lines must come after every row 5 assignment above. If they ran
                ' earlier, row 5 would still be zero and row 1 would just hold the bare constants.
                ' Column 1, one line up, is 2.6875 - 1.772 = 0.9155, and column 6 here is 3 -
                ' 1.575 = 1.425. Editing a row 5 value changes row 1 of that column through this
                ' line. Adding a size means writing its own constant here in the matching column
                ' as well.
                dblDimensionsTable(1, 6) = 3 - dblDimensionsTable(5, 6) : dblDimensionsTable(1, 7) = 2.8125 - dblDimensionsTable(5, 7) : dblDimensionsTable(1, 8) = 2.625 - dblDimensionsTable(5, 8) : dblDimensionsTable(1, 9) = 2.4375 - dblDimensionsTable(5, 9) : dblDimensionsTable(1, 10) = 2.25 - dblDimensionsTable(5, 10)
                ' Each term reads row 5 only, never row 1, so the terms on these lines can run in
                ' any order among themselves. Column 12 is 4.625 - 3.23 = 1.395.
                dblDimensionsTable(1, 11) = 4.9375 - dblDimensionsTable(5, 11) : dblDimensionsTable(1, 12) = 4.625 - dblDimensionsTable(5, 12) : dblDimensionsTable(1, 13) = 4.3125 - dblDimensionsTable(5, 13) : dblDimensionsTable(1, 14) = 4 - dblDimensionsTable(5, 14) : dblDimensionsTable(1, 15) = 3.8125 - dblDimensionsTable(5, 15)
                dblDimensionsTable(1, 16) = 3.625 - dblDimensionsTable(5, 16) : dblDimensionsTable(1, 17) = 3.375 - dblDimensionsTable(5, 17) : dblDimensionsTable(1, 18) = 3.1875 - dblDimensionsTable(5, 18) : dblDimensionsTable(1, 19) = 3.0625 - dblDimensionsTable(5, 19) : dblDimensionsTable(1, 20) = 3 - dblDimensionsTable(5, 20)
                ' The constants drop and then rise within one First group here: column 23 uses
                ' 2.4375 and column 24 uses 2.625. Column 24 is 2.625 - 1.22 = 1.405.
                dblDimensionsTable(1, 21) = 2.8125 - dblDimensionsTable(5, 21) : dblDimensionsTable(1, 22) = 2.625 - dblDimensionsTable(5, 22) : dblDimensionsTable(1, 23) = 2.4375 - dblDimensionsTable(5, 23) : dblDimensionsTable(1, 24) = 2.625 - dblDimensionsTable(5, 24) : dblDimensionsTable(1, 25) = 2.4375 - dblDimensionsTable(5, 25) : dblDimensionsTable(1, 26) = 2.25 - dblDimensionsTable(5, 26)
                dblDimensionsTable(1, 27) = 5.6875 - dblDimensionsTable(5, 27) : dblDimensionsTable(1, 28) = 5.4375 - dblDimensionsTable(5, 28) : dblDimensionsTable(1, 29) = 5.0625 - dblDimensionsTable(5, 29) : dblDimensionsTable(1, 30) = 4.6875 - dblDimensionsTable(5, 30) : dblDimensionsTable(1, 31) = 4.375 - dblDimensionsTable(5, 31)
                dblDimensionsTable(1, 32) = 4.0625 - dblDimensionsTable(5, 32) : dblDimensionsTable(1, 33) = 3.8125 - dblDimensionsTable(5, 33) : dblDimensionsTable(1, 34) = 3.5625 - dblDimensionsTable(5, 34) : dblDimensionsTable(1, 35) = 3.3125 - dblDimensionsTable(5, 35) : dblDimensionsTable(1, 36) = 3.125 - dblDimensionsTable(5, 36)
                dblDimensionsTable(1, 37) = 3 - dblDimensionsTable(5, 37) : dblDimensionsTable(1, 38) = 2.8125 - dblDimensionsTable(5, 38) : dblDimensionsTable(1, 39) = 2.6875 - dblDimensionsTable(5, 39) : dblDimensionsTable(1, 40) = 2.5625 - dblDimensionsTable(5, 40) : dblDimensionsTable(1, 41) = 2.5 - dblDimensionsTable(5, 41)
                ' Column 43 starts the second part of First 36: 2.625 - 1.73 = 0.895, after column
                ' 42's 1.115.
                dblDimensionsTable(1, 42) = 2.375 - dblDimensionsTable(5, 42) : dblDimensionsTable(1, 43) = 2.625 - dblDimensionsTable(5, 43) : dblDimensionsTable(1, 44) = 2.5 - dblDimensionsTable(5, 44) : dblDimensionsTable(1, 45) = 2.3125 - dblDimensionsTable(5, 45) : dblDimensionsTable(1, 46) = 2.1875 - dblDimensionsTable(5, 46)
                dblDimensionsTable(1, 47) = 2.125 - dblDimensionsTable(5, 47) : dblDimensionsTable(1, 48) = 2 - dblDimensionsTable(5, 48) : dblDimensionsTable(1, 49) = 1.9375 - dblDimensionsTable(5, 49) : dblDimensionsTable(1, 50) = 1.875 - dblDimensionsTable(5, 50) : dblDimensionsTable(1, 51) = 1.6875 - dblDimensionsTable(5, 51)
                ' Column 52, the first First 33 column, is 4.375 - 3.54 = 0.835. The constants
                ' change by group, so copying a line from another group carries the wrong
                ' constants with it.
                dblDimensionsTable(1, 52) = 4.375 - dblDimensionsTable(5, 52) : dblDimensionsTable(1, 53) = 4.0625 - dblDimensionsTable(5, 53) : dblDimensionsTable(1, 54) = 3.8125 - dblDimensionsTable(5, 54) : dblDimensionsTable(1, 55) = 3.5 - dblDimensionsTable(5, 55) : dblDimensionsTable(1, 56) = 3.3125 - dblDimensionsTable(5, 56)
                dblDimensionsTable(1, 57) = 3.125 - dblDimensionsTable(5, 57) : dblDimensionsTable(1, 58) = 2.875 - dblDimensionsTable(5, 58) : dblDimensionsTable(1, 59) = 2.6875 - dblDimensionsTable(5, 59) : dblDimensionsTable(1, 60) = 2.5625 - dblDimensionsTable(5, 60) : dblDimensionsTable(1, 61) = 2.375 - dblDimensionsTable(5, 61)
                dblDimensionsTable(1, 62) = 2.1875 - dblDimensionsTable(5, 62) : dblDimensionsTable(1, 63) = 2.0625 - dblDimensionsTable(5, 63) : dblDimensionsTable(1, 64) = 1.9375 - dblDimensionsTable(5, 64) : dblDimensionsTable(1, 65) = 2.0625 - dblDimensionsTable(5, 65) : dblDimensionsTable(1, 66) = 1.875 - dblDimensionsTable(5, 66)
                ' Column 70, the first First 30 column, is 4.3125 - 3.54 = 0.7725, set on the same
                ' line as the end of First 33.
                dblDimensionsTable(1, 67) = 1.75 - dblDimensionsTable(5, 67) : dblDimensionsTable(1, 68) = 1.6875 - dblDimensionsTable(5, 68) : dblDimensionsTable(1, 69) = 1.5625 - dblDimensionsTable(5, 69) : dblDimensionsTable(1, 70) = 4.3125 - dblDimensionsTable(5, 70) : dblDimensionsTable(1, 71) = 4 - dblDimensionsTable(5, 71)
                dblDimensionsTable(1, 72) = 3.75 - dblDimensionsTable(5, 72) : dblDimensionsTable(1, 73) = 3.4375 - dblDimensionsTable(5, 73) : dblDimensionsTable(1, 74) = 3.25 - dblDimensionsTable(5, 74) : dblDimensionsTable(1, 75) = 3 - dblDimensionsTable(5, 75) : dblDimensionsTable(1, 76) = 2.8125 - dblDimensionsTable(5, 76)
                dblDimensionsTable(1, 77) = 2.625 - dblDimensionsTable(5, 77) : dblDimensionsTable(1, 78) = 2.4375 - dblDimensionsTable(5, 78) : dblDimensionsTable(1, 79) = 2.25 - dblDimensionsTable(5, 79) : dblDimensionsTable(1, 80) = 2.125 - dblDimensionsTable(5, 80) : dblDimensionsTable(1, 81) = 1.9375 - dblDimensionsTable(5, 81)
                dblDimensionsTable(1, 82) = 1.875 - dblDimensionsTable(5, 82) : dblDimensionsTable(1, 83) = 2 - dblDimensionsTable(5, 83) : dblDimensionsTable(1, 84) = 1.75 - dblDimensionsTable(5, 84) : dblDimensionsTable(1, 85) = 1.6875 - dblDimensionsTable(5, 85) : dblDimensionsTable(1, 86) = 1.625 - dblDimensionsTable(5, 86)
                dblDimensionsTable(1, 87) = 1.5625 - dblDimensionsTable(5, 87) : dblDimensionsTable(1, 88) = 1.4375 - dblDimensionsTable(5, 88) : dblDimensionsTable(1, 89) = 1.3125 - dblDimensionsTable(5, 89) : dblDimensionsTable(1, 90) = 4.25 - dblDimensionsTable(5, 90) : dblDimensionsTable(1, 91) = 4 - dblDimensionsTable(5, 91)
                dblDimensionsTable(1, 92) = 3.6875 - dblDimensionsTable(5, 92) : dblDimensionsTable(1, 93) = 3.4375 - dblDimensionsTable(5, 93) : dblDimensionsTable(1, 94) = 3.1875 - dblDimensionsTable(5, 94) : dblDimensionsTable(1, 95) = 3 - dblDimensionsTable(5, 95) : dblDimensionsTable(1, 96) = 2.8125 - dblDimensionsTable(5, 96)
                dblDimensionsTable(1, 97) = 2.625 - dblDimensionsTable(5, 97) : dblDimensionsTable(1, 98) = 2.5 - dblDimensionsTable(5, 98) : dblDimensionsTable(1, 99) = 2.3125 - dblDimensionsTable(5, 99) : dblDimensionsTable(1, 100) = 2.1875 - dblDimensionsTable(5, 100) : dblDimensionsTable(1, 101) = 2.0625 - dblDimensionsTable(5, 101)
                dblDimensionsTable(1, 102) = 1.875 - dblDimensionsTable(5, 102) : dblDimensionsTable(1, 103) = 1.8125 - dblDimensionsTable(5, 103) : dblDimensionsTable(1, 104) = 1.6875 - dblDimensionsTable(5, 104) : dblDimensionsTable(1, 105) = 1.8125 - dblDimensionsTable(5, 105) : dblDimensionsTable(1, 106) = 1.625 - dblDimensionsTable(5, 106)
                ' Column 110 starts First 24: 4.3125 - 3.54 = 0.7725, the same as column 70.
                dblDimensionsTable(1, 107) = 1.5625 - dblDimensionsTable(5, 107) : dblDimensionsTable(1, 108) = 1.4375 - dblDimensionsTable(5, 108) : dblDimensionsTable(1, 109) = 1.375 - dblDimensionsTable(5, 109) : dblDimensionsTable(1, 110) = 4.3125 - dblDimensionsTable(5, 110) : dblDimensionsTable(1, 111) = 4.0625 - dblDimensionsTable(5, 111)
                dblDimensionsTable(1, 112) = 3.75 - dblDimensionsTable(5, 112) : dblDimensionsTable(1, 113) = 3.5 - dblDimensionsTable(5, 113) : dblDimensionsTable(1, 114) = 3.25 - dblDimensionsTable(5, 114) : dblDimensionsTable(1, 115) = 3.0625 - dblDimensionsTable(5, 115) : dblDimensionsTable(1, 116) = 2.875 - dblDimensionsTable(5, 116)
                dblDimensionsTable(1, 117) = 2.6875 - dblDimensionsTable(5, 117) : dblDimensionsTable(1, 118) = 2.5 - dblDimensionsTable(5, 118) : dblDimensionsTable(1, 119) = 2.375 - dblDimensionsTable(5, 119) : dblDimensionsTable(1, 120) = 2.25 - dblDimensionsTable(5, 120) : dblDimensionsTable(1, 121) = 2.125 - dblDimensionsTable(5, 121)
                dblDimensionsTable(1, 122) = 2 - dblDimensionsTable(5, 122) : dblDimensionsTable(1, 123) = 1.875 - dblDimensionsTable(5, 123) : dblDimensionsTable(1, 124) = 1.75 - dblDimensionsTable(5, 124) : dblDimensionsTable(1, 125) = 1.625 - dblDimensionsTable(5, 125) : dblDimensionsTable(1, 126) = 1.5 - dblDimensionsTable(5, 126)
                dblDimensionsTable(1, 127) = 1.75 - dblDimensionsTable(5, 127) : dblDimensionsTable(1, 128) = 1.625 - dblDimensionsTable(5, 128) : dblDimensionsTable(1, 129) = 1.5625 - dblDimensionsTable(5, 129) : dblDimensionsTable(1, 130) = 1.4375 - dblDimensionsTable(5, 130) : dblDimensionsTable(1, 131) = 1.375 - dblDimensionsTable(5, 131)
                dblDimensionsTable(1, 132) = 1.375 - dblDimensionsTable(5, 132) : dblDimensionsTable(1, 133) = 1.3125 - dblDimensionsTable(5, 133) : dblDimensionsTable(1, 134) = 3.875 - dblDimensionsTable(5, 134) : dblDimensionsTable(1, 135) = 3.625 - dblDimensionsTable(5, 135) : dblDimensionsTable(1, 136) = 3.375 - dblDimensionsTable(5, 136)
                dblDimensionsTable(1, 137) = 3.125 - dblDimensionsTable(5, 137) : dblDimensionsTable(1, 138) = 3 - dblDimensionsTable(5, 138) : dblDimensionsTable(1, 139) = 2.75 - dblDimensionsTable(5, 139) : dblDimensionsTable(1, 140) = 2.5625 - dblDimensionsTable(5, 140) : dblDimensionsTable(1, 141) = 2.375 - dblDimensionsTable(5, 141)
                dblDimensionsTable(1, 142) = 2.25 - dblDimensionsTable(5, 142) : dblDimensionsTable(1, 143) = 2.125 - dblDimensionsTable(5, 143) : dblDimensionsTable(1, 144) = 1.875 - dblDimensionsTable(5, 144) : dblDimensionsTable(1, 145) = 1.8125 - dblDimensionsTable(5, 145) : dblDimensionsTable(1, 146) = 1.6875 - dblDimensionsTable(5, 146)
                dblDimensionsTable(1, 147) = 1.625 - dblDimensionsTable(5, 147) : dblDimensionsTable(1, 148) = 1.5625 - dblDimensionsTable(5, 148) : dblDimensionsTable(1, 149) = 1.6875 - dblDimensionsTable(5, 149) : dblDimensionsTable(1, 150) = 1.5625 - dblDimensionsTable(5, 150) : dblDimensionsTable(1, 151) = 1.5 - dblDimensionsTable(5, 151)
                dblDimensionsTable(1, 152) = 1.4375 - dblDimensionsTable(5, 152) : dblDimensionsTable(1, 153) = 1.375 - dblDimensionsTable(5, 153) : dblDimensionsTable(1, 154) = 1.375 - dblDimensionsTable(5, 154) : dblDimensionsTable(1, 155) = 1.3125 - dblDimensionsTable(5, 155) : dblDimensionsTable(1, 156) = 1.1875 - dblDimensionsTable(5, 156)
                dblDimensionsTable(1, 157) = 3.4375 - dblDimensionsTable(5, 157) : dblDimensionsTable(1, 158) = 3.1875 - dblDimensionsTable(5, 158) : dblDimensionsTable(1, 159) = 3 - dblDimensionsTable(5, 159) : dblDimensionsTable(1, 160) = 2.75 - dblDimensionsTable(5, 160) : dblDimensionsTable(1, 161) = 2.5625 - dblDimensionsTable(5, 161)
                dblDimensionsTable(1, 162) = 2.4375 - dblDimensionsTable(5, 162) : dblDimensionsTable(1, 163) = 2.25 - dblDimensionsTable(5, 163) : dblDimensionsTable(1, 164) = 2.125 - dblDimensionsTable(5, 164) : dblDimensionsTable(1, 165) = 2 - dblDimensionsTable(5, 165) : dblDimensionsTable(1, 166) = 1.875 - dblDimensionsTable(5, 166)
                dblDimensionsTable(1, 167) = 1.75 - dblDimensionsTable(5, 167) : dblDimensionsTable(1, 168) = 1.625 - dblDimensionsTable(5, 168) : dblDimensionsTable(1, 169) = 1.5625 - dblDimensionsTable(5, 169) : dblDimensionsTable(1, 170) = 1.4375 - dblDimensionsTable(5, 170) : dblDimensionsTable(1, 171) = 1.375 - dblDimensionsTable(5, 171)
                dblDimensionsTable(1, 172) = 1.5 - dblDimensionsTable(5, 172) : dblDimensionsTable(1, 173) = 1.4375 - dblDimensionsTable(5, 173) : dblDimensionsTable(1, 174) = 1.375 - dblDimensionsTable(5, 174) : dblDimensionsTable(1, 175) = 1.3125 - dblDimensionsTable(5, 175) : dblDimensionsTable(1, 176) = 1.25 - dblDimensionsTable(5, 176)
                dblDimensionsTable(1, 177) = 1.25 - dblDimensionsTable(5, 177) : dblDimensionsTable(1, 178) = 1.1875 - dblDimensionsTable(5, 178) : dblDimensionsTable(1, 179) = 1.125 - dblDimensionsTable(5, 179) : dblDimensionsTable(1, 180) = 1.6875 - dblDimensionsTable(5, 180) : dblDimensionsTable(1, 181) = 1.5625 - dblDimensionsTable(5, 181)
                dblDimensionsTable(1, 182) = 1.4375 - dblDimensionsTable(5, 182) : dblDimensionsTable(1, 183) = 1.375 - dblDimensionsTable(5, 183) : dblDimensionsTable(1, 184) = 1.375 - dblDimensionsTable(5, 184) : dblDimensionsTable(1, 185) = 1.3125 - dblDimensionsTable(5, 185) : dblDimensionsTable(1, 186) = 1.25 - dblDimensionsTable(5, 186)
                ' Columns 187 to 190 on this line still belong to First 16. Column 191, the first
                ' First 14 column, is 5.5625 - 4.91 = 0.6525.
                dblDimensionsTable(1, 187) = 1.1875 - dblDimensionsTable(5, 187) : dblDimensionsTable(1, 188) = 1.125 - dblDimensionsTable(5, 188) : dblDimensionsTable(1, 189) = 1.125 - dblDimensionsTable(5, 189) : dblDimensionsTable(1, 190) = 1.0625 - dblDimensionsTable(5, 190) : dblDimensionsTable(1, 191) = 5.5625 - dblDimensionsTable(5, 191)
                dblDimensionsTable(1, 192) = 5.1875 - dblDimensionsTable(5, 192) : dblDimensionsTable(1, 193) = 4.8125 - dblDimensionsTable(5, 193) : dblDimensionsTable(1, 194) = 4.5 - dblDimensionsTable(5, 194) : dblDimensionsTable(1, 195) = 4.1875 - dblDimensionsTable(5, 195) : dblDimensionsTable(1, 196) = 3.875 - dblDimensionsTable(5, 196)
                dblDimensionsTable(1, 197) = 3.6875 - dblDimensionsTable(5, 197) : dblDimensionsTable(1, 198) = 3.5 - dblDimensionsTable(5, 198) : dblDimensionsTable(1, 199) = 3.3125 - dblDimensionsTable(5, 199) : dblDimensionsTable(1, 200) = 3.125 - dblDimensionsTable(5, 200) : dblDimensionsTable(1, 201) = 2.9375 - dblDimensionsTable(5, 201)
                dblDimensionsTable(1, 202) = 2.75 - dblDimensionsTable(5, 202) : dblDimensionsTable(1, 203) = 2.5625 - dblDimensionsTable(5, 203) : dblDimensionsTable(1, 204) = 2.375 - dblDimensionsTable(5, 204) : dblDimensionsTable(1, 205) = 2.25 - dblDimensionsTable(5, 205) : dblDimensionsTable(1, 206) = 2.125 - dblDimensionsTable(5, 206)
                dblDimensionsTable(1, 207) = 2 - dblDimensionsTable(5, 207) : dblDimensionsTable(1, 208) = 1.875 - dblDimensionsTable(5, 208) : dblDimensionsTable(1, 209) = 1.75 - dblDimensionsTable(5, 209) : dblDimensionsTable(1, 210) = 1.6875 - dblDimensionsTable(5, 210) : dblDimensionsTable(1, 211) = 1.625 - dblDimensionsTable(5, 211)
                ' Column 215 is 1.625 - 0.855 = 0.77, after column 214's 1.375 - 0.71 = 0.665.
                dblDimensionsTable(1, 212) = 1.5625 - dblDimensionsTable(5, 212) : dblDimensionsTable(1, 213) = 1.4375 - dblDimensionsTable(5, 213) : dblDimensionsTable(1, 214) = 1.375 - dblDimensionsTable(5, 214) : dblDimensionsTable(1, 215) = 1.625 - dblDimensionsTable(5, 215) : dblDimensionsTable(1, 216) = 1.5625 - dblDimensionsTable(5, 216)
                dblDimensionsTable(1, 217) = 1.5 - dblDimensionsTable(5, 217) : dblDimensionsTable(1, 218) = 1.4375 - dblDimensionsTable(5, 218) : dblDimensionsTable(1, 219) = 1.4375 - dblDimensionsTable(5, 219) : dblDimensionsTable(1, 220) = 1.375 - dblDimensionsTable(5, 220) : dblDimensionsTable(1, 221) = 1.3125 - dblDimensionsTable(5, 221)
                ' Column 222 is 1.0625 - 0.515 = 0.5475. Nothing here checks the sign, so a row 5
                ' value larger than its constant would leave a negative row 1 entry. The results
                ' are doubles such as 0.5475, which binary fractions cannot hold exactly, so
                ' compare them with a tolerance.
                dblDimensionsTable(1, 222) = 1.0625 - dblDimensionsTable(5, 222) : dblDimensionsTable(1, 223) = 1 - dblDimensionsTable(5, 223) : dblDimensionsTable(1, 224) = 0.9375 - dblDimensionsTable(5, 224) : dblDimensionsTable(1, 225) = 0.9375 - dblDimensionsTable(5, 225) : dblDimensionsTable(1, 226) = 0.875 - dblDimensionsTable(5, 226)
                dblDimensionsTable(1, 227) = 3.6875 - dblDimensionsTable(5, 227) : dblDimensionsTable(1, 228) = 3.4375 - dblDimensionsTable(5, 228) : dblDimensionsTable(1, 229) = 3.1875 - dblDimensionsTable(5, 229) : dblDimensionsTable(1, 230) = 2.9375 - dblDimensionsTable(5, 230) : dblDimensionsTable(1, 231) = 2.75 - dblDimensionsTable(5, 231)
                dblDimensionsTable(1, 232) = 2.625 - dblDimensionsTable(5, 232) : dblDimensionsTable(1, 233) = 2.4375 - dblDimensionsTable(5, 233) : dblDimensionsTable(1, 234) = 2.25 - dblDimensionsTable(5, 234) : dblDimensionsTable(1, 235) = 2.125 - dblDimensionsTable(5, 235) : dblDimensionsTable(1, 236) = 1.9375 - dblDimensionsTable(5, 236)
                dblDimensionsTable(1, 237) = 1.8125 - dblDimensionsTable(5, 237) : dblDimensionsTable(1, 238) = 1.6875 - dblDimensionsTable(5, 238) : dblDimensionsTable(1, 239) = 1.625 - dblDimensionsTable(5, 239) : dblDimensionsTable(1, 240) = 1.5 - dblDimensionsTable(5, 240) : dblDimensionsTable(1, 241) = 1.4375 - dblDimensionsTable(5, 241)
                dblDimensionsTable(1, 242) = 1.375 - dblDimensionsTable(5, 242) : dblDimensionsTable(1, 243) = 1.3125 - dblDimensionsTable(5, 243) : dblDimensionsTable(1, 244) = 1.375 - dblDimensionsTable(5, 244) : dblDimensionsTable(1, 245) = 1.25 - dblDimensionsTable(5, 245) : dblDimensionsTable(1, 246) = 1.375 - dblDimensionsTable(5, 246)
                dblDimensionsTable(1, 247) = 1.25 - dblDimensionsTable(5, 247) : dblDimensionsTable(1, 248) = 1.25 - dblDimensionsTable(5, 248) : dblDimensionsTable(1, 249) = 1 - dblDimensionsTable(5, 249) : dblDimensionsTable(1, 250) = 0.9375 - dblDimensionsTable(5, 250) : dblDimensionsTable(1, 251) = 0.875 - dblDimensionsTable(5, 251)
                dblDimensionsTable(1, 252) = 0.875 - dblDimensionsTable(5, 252) : dblDimensionsTable(1, 253) = 0.8125 - dblDimensionsTable(5, 253) : dblDimensionsTable(1, 254) = 0.75 - dblDimensionsTable(5, 254) : dblDimensionsTable(1, 255) = 0.6875 - dblDimensionsTable(5, 255) : dblDimensionsTable(1, 256) = 1.875 - dblDimensionsTable(5, 256)
                dblDimensionsTable(1, 257) = 1.75 - dblDimensionsTable(5, 257) : dblDimensionsTable(1, 258) = 1.625 - dblDimensionsTable(5, 258) : dblDimensionsTable(1, 259) = 1.5 - dblDimensionsTable(5, 259) : dblDimensionsTable(1, 260) = 1.375 - dblDimensionsTable(5, 260) : dblDimensionsTable(1, 261) = 1.3125 - dblDimensionsTable(5, 261)
                dblDimensionsTable(1, 262) = 1.25 - dblDimensionsTable(5, 262) : dblDimensionsTable(1, 263) = 1.1875 - dblDimensionsTable(5, 263) : dblDimensionsTable(1, 264) = 1.25 - dblDimensionsTable(5, 264) : dblDimensionsTable(1, 265) = 1.125 - dblDimensionsTable(5, 265) : dblDimensionsTable(1, 266) = 1.0625 - dblDimensionsTable(5, 266)
                dblDimensionsTable(1, 267) = 0.9375 - dblDimensionsTable(5, 267) : dblDimensionsTable(1, 268) = 0.875 - dblDimensionsTable(5, 268) : dblDimensionsTable(1, 269) = 0.75 - dblDimensionsTable(5, 269) : dblDimensionsTable(1, 270) = 0.8125 - dblDimensionsTable(5, 270) : dblDimensionsTable(1, 271) = 0.75 - dblDimensionsTable(5, 271)
                ' Column 274 starts First 8: 1.4375 - 0.935 = 0.5025.
                dblDimensionsTable(1, 272) = 0.6875 - dblDimensionsTable(5, 272) : dblDimensionsTable(1, 273) = 0.625 - dblDimensionsTable(5, 273) : dblDimensionsTable(1, 274) = 1.4375 - dblDimensionsTable(5, 274) : dblDimensionsTable(1, 275) = 1.3125 - dblDimensionsTable(5, 275) : dblDimensionsTable(1, 276) = 1.1875 - dblDimensionsTable(5, 276)
                dblDimensionsTable(1, 277) = 1.0625 - dblDimensionsTable(5, 277) : dblDimensionsTable(1, 278) = 1 - dblDimensionsTable(5, 278) : dblDimensionsTable(1, 279) = 0.9375 - dblDimensionsTable(5, 279) : dblDimensionsTable(1, 280) = 0.9375 - dblDimensionsTable(5, 280) : dblDimensionsTable(1, 281) = 0.875 - dblDimensionsTable(5, 281)
                dblDimensionsTable(1, 282) = 0.8125 - dblDimensionsTable(5, 282) : dblDimensionsTable(1, 283) = 0.75 - dblDimensionsTable(5, 283) : dblDimensionsTable(1, 284) = 0.75 - dblDimensionsTable(5, 284) : dblDimensionsTable(1, 285) = 0.6875 - dblDimensionsTable(5, 285) : dblDimensionsTable(1, 286) = 0.625 - dblDimensionsTable(5, 286)
                dblDimensionsTable(1, 287) = 0.8125 - dblDimensionsTable(5, 287) : dblDimensionsTable(1, 288) = 0.75 - dblDimensionsTable(5, 288) : dblDimensionsTable(1, 289) = 0.625 - dblDimensionsTable(5, 289) : dblDimensionsTable(1, 290) = 0.75 - dblDimensionsTable(5, 290) : dblDimensionsTable(1, 291) = 0.625 - dblDimensionsTable(5, 291)
                ' Column 295 is the last one filled: 0.6875 - 0.345 = 0.3425. A size written at
                ' column 296 without first raising the ReDim bound would raise
                ' IndexOutOfRangeException.
                dblDimensionsTable(1, 292) = 0.5625 - dblDimensionsTable(5, 292) : dblDimensionsTable(1, 293) = 0.8125 - dblDimensionsTable(5, 293) : dblDimensionsTable(1, 294) = 0.75 - dblDimensionsTable(5, 294) : dblDimensionsTable(1, 295) = 0.6875 - dblDimensionsTable(5, 295)
            ' Case 2 fills the same five rows as Case 1, with row 1 again derived last from row 5.
            ' Columns 1 to 10 here pair with designations 1 to 10 of this case only.
            Case 2 '" M SHAPES"
                ' The M table holds 10 sizes in the same five rows, so the upper bound drops from
                ' 295 to 10. An index kept from an earlier W call can now be past the end and
                ' would raise IndexOutOfRangeException.
                ReDim dblDimensionsTable(5, 10), tBeamDesignationArray(10)
                ' Entry 1 is First 14, Second 18. First changes again at entries 2, 5, 8, 9 and
                ' 10. Every other line inherits it, the same way the W list does.
                With tBeamDesign
                    '*----  D E S I G N A T I O N S
                    .First = 14 : .Second_Renamed = 18 : tBeamDesignationArray(1) = tBeamDesign
                    ' Second_Renamed receives fractional weights in this case (11.8, 10.8, 7.5,
                    ' 4.4, 18.9). Whatever type holds it must keep the fraction, and an equality
                    ' test against a typed weight sees 11.8 as a double.
                    .First = 12 : .Second_Renamed = 11.8 : tBeamDesignationArray(2) = tBeamDesign
                    ' Entry 3 is 12 x 10.8. Row 2 holds 11.97 at both columns 3 and 4, and row 4
                    ' holds 3.065 at both columns 2 and 3.
                    .Second_Renamed = 10.8 : tBeamDesignationArray(3) = tBeamDesign
                    .Second_Renamed = 10 : tBeamDesignationArray(4) = tBeamDesign
                    ' Entry 5 sets First to 10. Row 1 column 5 is 0.5625 - 0.206 = 0.3565.
                    .First = 10 : .Second_Renamed = 9 : tBeamDesignationArray(5) = tBeamDesign
                    .Second_Renamed = 8 : tBeamDesignationArray(6) = tBeamDesign
                    .Second_Renamed = 7.5 : tBeamDesignationArray(7) = tBeamDesign
                    ' Entry 8 sets First and Second together. Row 1 column 8 is 0.5 - 0.189 =
                    ' 0.311.
                    .First = 8 : .Second_Renamed = 6.5 : tBeamDesignationArray(8) = tBeamDesign
                    .First = 6 : .Second_Renamed = 4.4 : tBeamDesignationArray(9) = tBeamDesign
                    ' Entry 10, 5 x 18.9, holds the largest M value in rows 3, 4 and 5 (0.316,
                    ' 5.003, 0.416). It is the last index the M ReDim allows.
                    .First = 5 : .Second_Renamed = 18.9 : tBeamDesignationArray(10) = tBeamDesign
                End With
                '###  D I M E N S I O N S   T A B L E #
                'Beam D
                dblDimensionsTable(2, 1) = 14 : dblDimensionsTable(2, 2) = 12 : dblDimensionsTable(2, 3) = 11.97 : dblDimensionsTable(2, 4) = 11.97 : dblDimensionsTable(2, 5) = 10
                ' M row 2 labelled D: column 1 is 14 for First 14, column 2 is 12 for First 12,
                ' column 5 is 10 for First 10 and column 10 is 5 for First 5. Each value sits
                ' beside the matching designation index.
                dblDimensionsTable(2, 6) = 9.95 : dblDimensionsTable(2, 7) = 9.99 : dblDimensionsTable(2, 8) = 8 : dblDimensionsTable(2, 9) = 6 : dblDimensionsTable(2, 10) = 5
                'Beam tw
                dblDimensionsTable(3, 1) = 0.215 : dblDimensionsTable(3, 2) = 0.177 : dblDimensionsTable(3, 3) = 0.16 : dblDimensionsTable(3, 4) = 0.149 : dblDimensionsTable(3, 5) = 0.157
                ' M row 3 labelled tw: column 1 holds 0.215. The W case keeps its comparable
                ' values in row 3 as well, where column 1 is 1.024.
                dblDimensionsTable(3, 6) = 0.141 : dblDimensionsTable(3, 7) = 0.13 : dblDimensionsTable(3, 8) = 0.135 : dblDimensionsTable(3, 9) = 0.114 : dblDimensionsTable(3, 10) = 0.316
                'Beam bf
                dblDimensionsTable(4, 1) = 4 : dblDimensionsTable(4, 2) = 3.065 : dblDimensionsTable(4, 3) = 3.065 : dblDimensionsTable(4, 4) = 3.25 : dblDimensionsTable(4, 5) = 2.69
                ' M row 4 labelled bf: column 1 is 4 and column 10 is 5.003. The W case keeps its
                ' comparable values in row 4, where column 1 is 11.811.
                dblDimensionsTable(4, 6) = 2.69 : dblDimensionsTable(4, 7) = 2.69 : dblDimensionsTable(4, 8) = 2.281 : dblDimensionsTable(4, 9) = 1.844 : dblDimensionsTable(4, 10) = 5.003
                'Beam tf
                dblDimensionsTable(5, 1) = 0.27 : dblDimensionsTable(5, 2) = 0.225 : dblDimensionsTable(5, 3) = 0.21 : dblDimensionsTable(5, 4) = 0.18 : dblDimensionsTable(5, 5) = 0.206
                ' M row 5 labelled tf. Row 1 is computed from these values on the next lines, so
                ' any change here also changes row 1 of the same column.
                dblDimensionsTable(5, 6) = 0.182 : dblDimensionsTable(5, 7) = 0.173 : dblDimensionsTable(5, 8) = 0.189 : dblDimensionsTable(5, 9) = 0.171 : dblDimensionsTable(5, 10) = 0.416
                '******************************
                dblDimensionsTable(1, 1) = 0.625 - dblDimensionsTable(5, 1) : dblDimensionsTable(1, 2) = 0.5625 - dblDimensionsTable(5, 2) : dblDimensionsTable(1, 3) = 0.5 - dblDimensionsTable(5, 3) : dblDimensionsTable(1, 4) = 0.5 - dblDimensionsTable(5, 4) : dblDimensionsTable(1, 5) = 0.5625 - dblDimensionsTable(5, 5)
                ' Same derivation as the W case: row 1 is a constant minus row 5, so this must
                ' stay after the row 5 lines above. Column 1, one line up, gives 0.625 - 0.27 =
                ' 0.355; column 6 here gives 0.4375 - 0.182 = 0.2555; column 10 gives 0.875 -
                ' 0.416 = 0.459.
                dblDimensionsTable(1, 6) = 0.4375 - dblDimensionsTable(5, 6) : dblDimensionsTable(1, 7) = 0.4375 - dblDimensionsTable(5, 7) : dblDimensionsTable(1, 8) = 0.5 - dblDimensionsTable(5, 8) : dblDimensionsTable(1, 9) = 0.4375 - dblDimensionsTable(5, 9) : dblDimensionsTable(1, 10) = 0.875 - dblDimensionsTable(5, 10)
        End Select
    End Sub

#End Region

End Module
