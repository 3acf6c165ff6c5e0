Partial Module RollerBearings

    ''' <summary>
    ''' Builds the cylindrical roller bearing table from scratch. Each block below writes one
    ''' catalogue size as literal values in columns 1 to 8. Column 9 is written by the loop after
    ''' the last block. Nothing here reads the existing table, so repeated calls produce the same
    ''' contents rather than adding rows.
    ''' </summary>
    Private Sub SetCylindricalRollerDimensions()

        'Cylindrical Roller Bearing Dimensions

        'ID    'OD      'Width   'E       'F       'D1
        'Boundary Increment - Start
        Dim ICII As New ICIncrement

        ' Index is reset to 0 before any block runs. Each block calls Increment first and then
        ' writes at the new Index, so the row a size lands in depends only on how many blocks come
        ' before it. Inserting or removing a block shifts the row of every size after it.
        ICII.Index = 0

        'Initialize the Dimensions Table
        ReDim dblDimensionsTable(9, 195)

        'NOTE: D2, rcr = 0.3

        'Boundary Increment 1
        ICII.Increment()
        ' Every block uses the same columns: 1 bore, 2 outside diameter, 3 width, 4 E, 5 F, 6 D1
        ' as named in the header comment, and 7 and 8 the two corner radii. For this first size, a
        ' bore of 15 and an outside diameter of 35 leave a radial section of (35 - 15) / 2 = 10.
        ' The raceway values 21.9 and 27.9 both lie inside that section.
        dblDimensionsTable(1, ICII.Index) = 15.0
        ' The ReDim bounds are upper indices, so the table holds columns 0 to 9 and rows 0 to 195.
        ' No block writes column 0, and the column 9 pass starts at row 1, so column 0 of every
        ' row and column 9 of row 0 keep the 0.0 of a freshly dimensioned Double array. ReDim
        ' without Preserve keeps nothing from an earlier call, so any cell a block does not write
        ' is zero.
        dblDimensionsTable(2, ICII.Index) = 35.0
        dblDimensionsTable(3, ICII.Index) = 11.0
        dblDimensionsTable(4, ICII.Index) = 21.9
        ' For this first row the values run bore 15, D1 19.3, E 21.9, F 27.9 and outside diameter
        ' 35. Reading columns 1, 6, 4, 5 and 2 in that order gives rising numbers. Each block
        ' writes column 6 after columns 4 and 5, so the order of the lines on the page is not the
        ' order of size across the section.
        dblDimensionsTable(5, ICII.Index) = 27.9
        dblDimensionsTable(6, ICII.Index) = 19.3
        dblDimensionsTable(7, ICII.Index) = 0.6
        ' Columns 7 and 8 are separate literals. In this row column 7 is twice column 8, 0.6
        ' against 0.3, while the 25 by 62 rows further down set both to 1.1. Neither column is
        ' computed from bore or outside diameter, so each new size needs both values typed in.
        dblDimensionsTable(8, ICII.Index) = 0.3

        'Boundary Increment 2
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 15.0
        ' This row has the same bore as the first row and a larger outside diameter, 42 instead of
        ' 35. The radial section grows from 10 to (42 - 15) / 2 = 13.5. Width 13 gives this row a
        ' column 9 value of 13 * 0.7 = 9.1 once the loop at the end has run.
        dblDimensionsTable(2, ICII.Index) = 42.0
        dblDimensionsTable(3, ICII.Index) = 13.0
        dblDimensionsTable(4, ICII.Index) = 24.3
        ' Against the first row, E goes from 21.9 to 24.3 and F from 27.9 to 33.0. The larger
        ' outside diameter therefore shifts F by 5.1 and E by only 2.4. Each of these is its own
        ' literal, so changing the outside diameter alone does not move them.
        dblDimensionsTable(5, ICII.Index) = 33.0
        dblDimensionsTable(6, ICII.Index) = 21.0
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 3
        ICII.Increment()
        ' The bore steps from 15 to 17 here and stays at 17 for three rows. In column 1 the bore
        ' never goes down from one block to the next. Nothing in this method sorts the rows
        ' afterwards, so the row order in the table is exactly the order of the blocks on the
        ' page.
        dblDimensionsTable(1, ICII.Index) = 17.0
        dblDimensionsTable(2, ICII.Index) = 40.0
        dblDimensionsTable(3, ICII.Index) = 12.0
        dblDimensionsTable(4, ICII.Index) = 25.0
        dblDimensionsTable(5, ICII.Index) = 32.4
        dblDimensionsTable(6, ICII.Index) = 22.1
        dblDimensionsTable(7, ICII.Index) = 0.6
        dblDimensionsTable(8, ICII.Index) = 0.3

        'Boundary Increment 4
        ICII.Increment()
        ' This size repeats the block above in bore, outside diameter, E, F, D1 and both radii.
        ' Only the width changes, from 12 to 16.
        dblDimensionsTable(1, ICII.Index) = 17.0
        dblDimensionsTable(2, ICII.Index) = 40.0
        ' Width 16 gives this row 16 * 0.7 = 11.2 in column 9, against 12 * 0.7 = 8.4 for the row
        ' above. Width is the only input to that pass, so this pair differs in column 9 as well as
        ' in column 3.
        dblDimensionsTable(3, ICII.Index) = 16.0
        dblDimensionsTable(4, ICII.Index) = 25.0
        dblDimensionsTable(5, ICII.Index) = 32.4
        dblDimensionsTable(6, ICII.Index) = 22.1
        dblDimensionsTable(7, ICII.Index) = 0.6
        dblDimensionsTable(8, ICII.Index) = 0.3

        'Boundary Increment 5
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 17.0
        ' With outside diameter 47 and bore 17 the radial section is (47 - 17) / 2 = 15, the
        ' largest of the three bore 17 rows. Its radii of 1.0 and 0.6 replace the 0.6 and 0.3 of
        ' the two narrower rows above.
        dblDimensionsTable(2, ICII.Index) = 47.0
        dblDimensionsTable(3, ICII.Index) = 14.0
        dblDimensionsTable(4, ICII.Index) = 27.7
        dblDimensionsTable(5, ICII.Index) = 37.0
        dblDimensionsTable(6, ICII.Index) = 24.2
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 6
        ICII.Increment()
        ' The outside diameter of 47 matches the row above, but the bore is now 20, so the radial
        ' section shrinks to (47 - 20) / 2 = 13.5. Outside diameter alone does not pick out one
        ' row. Even the pair of bore and outside diameter recurs in rows that differ in width.
        dblDimensionsTable(1, ICII.Index) = 20.0
        dblDimensionsTable(2, ICII.Index) = 47.0
        dblDimensionsTable(3, ICII.Index) = 14.0
        dblDimensionsTable(4, ICII.Index) = 29.7
        dblDimensionsTable(5, ICII.Index) = 38.8
        dblDimensionsTable(6, ICII.Index) = 26.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 7
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 14 to
        ' 18.
        dblDimensionsTable(1, ICII.Index) = 20.0
        dblDimensionsTable(2, ICII.Index) = 47.0
        dblDimensionsTable(3, ICII.Index) = 18.0
        dblDimensionsTable(4, ICII.Index) = 29.7
        dblDimensionsTable(5, ICII.Index) = 38.8
        dblDimensionsTable(6, ICII.Index) = 26.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 8
        ICII.Increment()
        ' Outside diameter 52 with bore 20 gives a radial section of 16. Column 7 is 1.1 while
        ' column 8 stays at 0.6. The two radii therefore keep no fixed ratio: earlier rows pair
        ' 1.0 with 0.6 and 0.6 with 0.3.
        dblDimensionsTable(1, ICII.Index) = 20.0
        dblDimensionsTable(2, ICII.Index) = 52.0
        dblDimensionsTable(3, ICII.Index) = 15.0
        dblDimensionsTable(4, ICII.Index) = 31.2
        dblDimensionsTable(5, ICII.Index) = 42.4
        dblDimensionsTable(6, ICII.Index) = 27.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 9
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 20.0
        dblDimensionsTable(2, ICII.Index) = 52.0
        ' This row matches the one above in bore, outside diameter, E, F, D1 and both radii. Only
        ' the width changes, from 15 to 21. Once the final loop runs, that also moves column 9
        ' from 10.5 to 14.7.
        dblDimensionsTable(3, ICII.Index) = 21.0
        dblDimensionsTable(4, ICII.Index) = 31.2
        dblDimensionsTable(5, ICII.Index) = 42.4
        dblDimensionsTable(6, ICII.Index) = 27.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 10
        ICII.Increment()
        ' The bore steps up to 25 while the outside diameter drops from 52 back to 47. Column 2
        ' never falls within one bore, but it does fall at bore changes like this one. Column 2 is
        ' therefore not sorted over the whole table. The radial section here is (47 - 25) / 2 =
        ' 11.
        dblDimensionsTable(1, ICII.Index) = 25.0
        dblDimensionsTable(2, ICII.Index) = 47.0
        dblDimensionsTable(3, ICII.Index) = 12.0
        dblDimensionsTable(4, ICII.Index) = 31.3
        dblDimensionsTable(5, ICII.Index) = 38.8
        ' D1 of 30.5 lies between the bore of 25 and E of 31.3, and F of 38.8 lies below the
        ' outside diameter of 47. The gaps between these columns come straight from the literals.
        ' Nothing in this method keeps any fixed spacing between them.
        dblDimensionsTable(6, ICII.Index) = 30.5
        dblDimensionsTable(7, ICII.Index) = 0.6
        dblDimensionsTable(8, ICII.Index) = 0.3

        'Boundary Increment 11
        ICII.Increment()
        ' Bore 25 with outside diameter 52 leaves a radial section of 13.5, the same as the 15 by
        ' 42 row. Every other column differs, so rows cannot be matched on radial section alone.
        dblDimensionsTable(1, ICII.Index) = 25.0
        dblDimensionsTable(2, ICII.Index) = 52.0
        dblDimensionsTable(3, ICII.Index) = 15.0
        dblDimensionsTable(4, ICII.Index) = 34.7
        dblDimensionsTable(5, ICII.Index) = 43.8
        dblDimensionsTable(6, ICII.Index) = 31.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 12
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 15 to
        ' 18.
        dblDimensionsTable(1, ICII.Index) = 25.0
        dblDimensionsTable(2, ICII.Index) = 52.0
        dblDimensionsTable(3, ICII.Index) = 18.0
        dblDimensionsTable(4, ICII.Index) = 34.7
        dblDimensionsTable(5, ICII.Index) = 43.8
        dblDimensionsTable(6, ICII.Index) = 31.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 13
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 25.0
        dblDimensionsTable(2, ICII.Index) = 62.0
        dblDimensionsTable(3, ICII.Index) = 17.0
        ' Outside diameter 62 on bore 25 gives (62 - 25) / 2 = 18.5. This is the first row in the
        ' table where columns 7 and 8 are equal, both 1.1.
        dblDimensionsTable(4, ICII.Index) = 38.1
        dblDimensionsTable(5, ICII.Index) = 50.7
        dblDimensionsTable(6, ICII.Index) = 34.0
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 14
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 17 to
        ' 24.
        dblDimensionsTable(1, ICII.Index) = 25.0
        dblDimensionsTable(2, ICII.Index) = 62.0
        ' Width 24 gives column 9 a value of 24 * 0.7 = 16.8, against 17 * 0.7 = 11.9 for the
        ' narrower row above. The other columns of the two rows match.
        dblDimensionsTable(3, ICII.Index) = 24.0
        dblDimensionsTable(4, ICII.Index) = 38.1
        dblDimensionsTable(5, ICII.Index) = 50.7
        dblDimensionsTable(6, ICII.Index) = 34.0
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 15
        ICII.Increment()
        ' Bore 30 starts here with the smallest outside diameter of its group, 55. That leaves a
        ' radial section of 12.5 with a width of 13. In this row D1 of 36.5 is below E of 37.4,
        ' and E is below F of 45.6.
        dblDimensionsTable(1, ICII.Index) = 30.0
        dblDimensionsTable(2, ICII.Index) = 55.0
        dblDimensionsTable(3, ICII.Index) = 13.0
        dblDimensionsTable(4, ICII.Index) = 37.4
        dblDimensionsTable(5, ICII.Index) = 45.6
        dblDimensionsTable(6, ICII.Index) = 36.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 16
        ICII.Increment()
        ' Raising the outside diameter to 62 on the same bore gives a radial section of (62 - 30)
        ' / 2 = 16. This row and the next share every column except width, which is 16 here and
        ' gives column 9 a value of 11.2.
        dblDimensionsTable(1, ICII.Index) = 30.0
        dblDimensionsTable(2, ICII.Index) = 62.0
        dblDimensionsTable(3, ICII.Index) = 16.0
        dblDimensionsTable(4, ICII.Index) = 41.2
        dblDimensionsTable(5, ICII.Index) = 52.5
        dblDimensionsTable(6, ICII.Index) = 37.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 17
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 16 to
        ' 20.
        dblDimensionsTable(1, ICII.Index) = 30.0
        dblDimensionsTable(2, ICII.Index) = 62.0
        dblDimensionsTable(3, ICII.Index) = 20.0
        dblDimensionsTable(4, ICII.Index) = 41.2
        dblDimensionsTable(5, ICII.Index) = 52.5
        dblDimensionsTable(6, ICII.Index) = 37.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 18
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 30.0
        ' Outside diameter 72 on bore 30 gives a radial section of 21. Both radii return to the
        ' equal 1.1 and 1.1 seen on the 25 by 62 rows.
        dblDimensionsTable(2, ICII.Index) = 72.0
        dblDimensionsTable(3, ICII.Index) = 19.0
        dblDimensionsTable(4, ICII.Index) = 45.0
        dblDimensionsTable(5, ICII.Index) = 58.9
        dblDimensionsTable(6, ICII.Index) = 40.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 19
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 19 to
        ' 27.
        dblDimensionsTable(1, ICII.Index) = 30.0
        dblDimensionsTable(2, ICII.Index) = 72.0
        ' Width 27 on the 30 by 72 size makes column 9 equal to 27 * 0.7 = 18.9, against 13.3 for
        ' the width 19 row above.
        dblDimensionsTable(3, ICII.Index) = 27.0
        dblDimensionsTable(4, ICII.Index) = 45.0
        dblDimensionsTable(5, ICII.Index) = 58.9
        dblDimensionsTable(6, ICII.Index) = 40.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 20
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 30.0
        dblDimensionsTable(2, ICII.Index) = 72.0
        dblDimensionsTable(3, ICII.Index) = 27.0
        dblDimensionsTable(4, ICII.Index) = 45.0
        dblDimensionsTable(5, ICII.Index) = 58.9
        dblDimensionsTable(6, ICII.Index) = 40.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 21
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 30.0
        ' Outside diameter 90 is the largest for bore 30. It leaves (90 - 30) / 2 = 30 of radial
        ' section, and both radii rise to 1.5. This row closes the run of seven bore 30 rows.
        dblDimensionsTable(2, ICII.Index) = 90.0
        dblDimensionsTable(3, ICII.Index) = 23.0
        dblDimensionsTable(4, ICII.Index) = 50.5
        dblDimensionsTable(5, ICII.Index) = 66.6
        dblDimensionsTable(6, ICII.Index) = 45.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 22
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 35.0
        ' Bore 35 with outside diameter 62 carries radii of 1.5 and 1.5. The next row has the
        ' larger outside diameter of 72 but radii of only 1.1 and 0.6. Corner radii are not
        ' derived from size anywhere in this method, so each row's columns 7 and 8 must be entered
        ' value by value.
        dblDimensionsTable(2, ICII.Index) = 62.0
        dblDimensionsTable(3, ICII.Index) = 14.0
        dblDimensionsTable(4, ICII.Index) = 45.2
        dblDimensionsTable(5, ICII.Index) = 54.5
        dblDimensionsTable(6, ICII.Index) = 42.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 23
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 35.0
        dblDimensionsTable(2, ICII.Index) = 72.0
        dblDimensionsTable(3, ICII.Index) = 17.0
        ' E of 48.1 and F of 60.7 leave 12.6 between them. That gap fits inside a radial section
        ' of (72 - 35) / 2 = 18.5.
        dblDimensionsTable(4, ICII.Index) = 48.1
        dblDimensionsTable(5, ICII.Index) = 60.7
        dblDimensionsTable(6, ICII.Index) = 44.0
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 24
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 17 to
        ' 23.
        dblDimensionsTable(1, ICII.Index) = 35.0
        dblDimensionsTable(2, ICII.Index) = 72.0
        ' Width 23 gives this 35 by 72 row a column 9 value of 16.1, against 11.9 for the width 17
        ' row above.
        dblDimensionsTable(3, ICII.Index) = 23.0
        dblDimensionsTable(4, ICII.Index) = 48.1
        dblDimensionsTable(5, ICII.Index) = 60.7
        dblDimensionsTable(6, ICII.Index) = 44.0
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 25
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 35.0
        ' Outside diameter 80 on bore 35 gives a radial section of 22.5. Column 7 is 1.5 and
        ' column 8 is 1.1, another pairing not used by the rows before it.
        dblDimensionsTable(2, ICII.Index) = 80.0
        dblDimensionsTable(3, ICII.Index) = 21.0
        dblDimensionsTable(4, ICII.Index) = 51.0
        dblDimensionsTable(5, ICII.Index) = 66.3
        dblDimensionsTable(6, ICII.Index) = 46.2
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 26
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 21 to
        ' 31.
        dblDimensionsTable(1, ICII.Index) = 35.0
        dblDimensionsTable(2, ICII.Index) = 80.0
        dblDimensionsTable(3, ICII.Index) = 31.0
        dblDimensionsTable(4, ICII.Index) = 51.0
        dblDimensionsTable(5, ICII.Index) = 66.3
        dblDimensionsTable(6, ICII.Index) = 46.2
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 27
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 35.0
        ' Bore 35 ends with outside diameter 100 and width 25. That leaves (100 - 35) / 2 = 32.5
        ' of radial section, and this row gets 17.5 in column 9.
        dblDimensionsTable(2, ICII.Index) = 100.0
        dblDimensionsTable(3, ICII.Index) = 25.0
        dblDimensionsTable(4, ICII.Index) = 59.0
        dblDimensionsTable(5, ICII.Index) = 76.1
        dblDimensionsTable(6, ICII.Index) = 53.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 28
        ICII.Increment()
        ' Bore 40 begins at outside diameter 68, well below the 100 of the row above, so column 2
        ' drops again at the bore change. In this narrow size F of 57.6 is only 7.1 above E of
        ' 50.5.
        dblDimensionsTable(1, ICII.Index) = 40.0
        dblDimensionsTable(2, ICII.Index) = 68.0
        dblDimensionsTable(3, ICII.Index) = 15.0
        dblDimensionsTable(4, ICII.Index) = 50.5
        dblDimensionsTable(5, ICII.Index) = 57.6
        dblDimensionsTable(6, ICII.Index) = 47.0
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 29
        ICII.Increment()
        ' Outside diameter 80 on bore 40 gives a radial section of 20, with both radii at 1.1. The
        ' next block keeps these values and widens from 18 to 23, which moves column 9 from 12.6
        ' to 16.1.
        dblDimensionsTable(1, ICII.Index) = 40.0
        dblDimensionsTable(2, ICII.Index) = 80.0
        dblDimensionsTable(3, ICII.Index) = 18.0
        dblDimensionsTable(4, ICII.Index) = 54.0
        dblDimensionsTable(5, ICII.Index) = 67.9
        dblDimensionsTable(6, ICII.Index) = 49.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 30
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 18 to
        ' 23.
        dblDimensionsTable(1, ICII.Index) = 40.0
        dblDimensionsTable(2, ICII.Index) = 80.0
        dblDimensionsTable(3, ICII.Index) = 23.0
        dblDimensionsTable(4, ICII.Index) = 54.0
        dblDimensionsTable(5, ICII.Index) = 67.9
        dblDimensionsTable(6, ICII.Index) = 49.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 31
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 40.0
        ' Outside diameter 90 on bore 40 gives a radial section of 25, with E of 57.5 and F of
        ' 75.6. The next block keeps all of these and only widens from 23 to 33, so column 9 goes
        ' from 16.1 to 23.1.
        dblDimensionsTable(2, ICII.Index) = 90.0
        dblDimensionsTable(3, ICII.Index) = 23.0
        dblDimensionsTable(4, ICII.Index) = 57.5
        dblDimensionsTable(5, ICII.Index) = 75.6
        dblDimensionsTable(6, ICII.Index) = 52.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 32
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 23 to
        ' 33.
        dblDimensionsTable(1, ICII.Index) = 40.0
        dblDimensionsTable(2, ICII.Index) = 90.0
        dblDimensionsTable(3, ICII.Index) = 33.0
        dblDimensionsTable(4, ICII.Index) = 57.5
        dblDimensionsTable(5, ICII.Index) = 75.6
        dblDimensionsTable(6, ICII.Index) = 52.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 33
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 40.0
        ' The bore 40 group ends at outside diameter 110. This is the first row in the table with
        ' 2.0 in columns 7 and 8. The radial section is (110 - 40) / 2 = 35.
        dblDimensionsTable(2, ICII.Index) = 110.0
        dblDimensionsTable(3, ICII.Index) = 27.0
        dblDimensionsTable(4, ICII.Index) = 64.8
        dblDimensionsTable(5, ICII.Index) = 84.2
        dblDimensionsTable(6, ICII.Index) = 58.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 34
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 45.0
        ' Bore 45 starts at outside diameter 75, with a radial section of 15. Width 16 gives
        ' column 9 a value of 11.2, the same as the 17 by 40 by 16 row, because column 9 depends
        ' on width only.
        dblDimensionsTable(2, ICII.Index) = 75.0
        dblDimensionsTable(3, ICII.Index) = 16.0
        dblDimensionsTable(4, ICII.Index) = 53.6
        dblDimensionsTable(5, ICII.Index) = 65.3
        dblDimensionsTable(6, ICII.Index) = 52.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 35
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 45.0
        ' Outside diameter 85 on bore 45 gives a radial section of 20. Width 19 becomes 13.3 in
        ' column 9, and the next block raises width to 23 and column 9 to 16.1.
        dblDimensionsTable(2, ICII.Index) = 85.0
        dblDimensionsTable(3, ICII.Index) = 19.0
        dblDimensionsTable(4, ICII.Index) = 59.0
        dblDimensionsTable(5, ICII.Index) = 73.0
        dblDimensionsTable(6, ICII.Index) = 54.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 36
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 19 to
        ' 23.
        dblDimensionsTable(1, ICII.Index) = 45.0
        dblDimensionsTable(2, ICII.Index) = 85.0
        dblDimensionsTable(3, ICII.Index) = 23.0
        dblDimensionsTable(4, ICII.Index) = 59.0
        dblDimensionsTable(5, ICII.Index) = 73.0
        dblDimensionsTable(6, ICII.Index) = 54.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 37
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 45.0
        ' Outside diameter 100 on bore 45 leaves 27.5 of radial section, with both radii at 1.5.
        ' The following block widens this size from 25 to 36, which takes column 9 from 17.5 to
        ' 25.2.
        dblDimensionsTable(2, ICII.Index) = 100.0
        dblDimensionsTable(3, ICII.Index) = 25.0
        dblDimensionsTable(4, ICII.Index) = 64.4
        dblDimensionsTable(5, ICII.Index) = 83.8
        dblDimensionsTable(6, ICII.Index) = 58.5
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 38
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 25 to
        ' 36.
        dblDimensionsTable(1, ICII.Index) = 45.0
        dblDimensionsTable(2, ICII.Index) = 100.0
        dblDimensionsTable(3, ICII.Index) = 36.0
        dblDimensionsTable(4, ICII.Index) = 64.4
        dblDimensionsTable(5, ICII.Index) = 83.8
        dblDimensionsTable(6, ICII.Index) = 58.5
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 39
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 45.0
        ' The last bore 45 row, with outside diameter 120, has a radial section of 37.5 and radii
        ' of 2.0. Width 29 gives 20.3 in column 9.
        dblDimensionsTable(2, ICII.Index) = 120.0
        dblDimensionsTable(3, ICII.Index) = 29.0
        dblDimensionsTable(4, ICII.Index) = 71.8
        dblDimensionsTable(5, ICII.Index) = 92.2
        dblDimensionsTable(6, ICII.Index) = 64.5
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 40
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 50.0
        ' Bore 50 begins at outside diameter 80. E here is 64.0, the same value as in the next
        ' row, whose outside diameter is 90. A shared E does not mean the rows share other
        ' columns: F goes from 68.9 to 78.0.
        dblDimensionsTable(2, ICII.Index) = 80.0
        dblDimensionsTable(3, ICII.Index) = 16.0
        dblDimensionsTable(4, ICII.Index) = 64.0
        dblDimensionsTable(5, ICII.Index) = 68.9
        dblDimensionsTable(6, ICII.Index) = 57.5
        dblDimensionsTable(7, ICII.Index) = 1.0
        dblDimensionsTable(8, ICII.Index) = 0.6

        'Boundary Increment 41
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 50.0
        dblDimensionsTable(2, ICII.Index) = 90.0
        dblDimensionsTable(3, ICII.Index) = 20.0
        dblDimensionsTable(4, ICII.Index) = 64.0
        dblDimensionsTable(5, ICII.Index) = 78.0
        dblDimensionsTable(6, ICII.Index) = 59.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 42
        ICII.Increment()
        ' This row has the same bore and outside diameter as the row above and repeats its F of
        ' 78.0 and D1 of 59.5. Width goes from 20 to 23, and E changes from 64.0 to 56.8. It is
        ' not a width-only copy of the row above, so E has to be edited as its own value.
        dblDimensionsTable(1, ICII.Index) = 50.0
        dblDimensionsTable(2, ICII.Index) = 90.0
        dblDimensionsTable(3, ICII.Index) = 23.0
        dblDimensionsTable(4, ICII.Index) = 56.8
        dblDimensionsTable(5, ICII.Index) = 78.0
        dblDimensionsTable(6, ICII.Index) = 59.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 43
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 50.0
        ' Outside diameter 110 on bore 50 leaves a radial section of 30, with both radii at 2.0.
        ' The next block widens the same size from 27 to 40, which takes column 9 from 18.9 to 28.
        dblDimensionsTable(2, ICII.Index) = 110.0
        dblDimensionsTable(3, ICII.Index) = 27.0
        dblDimensionsTable(4, ICII.Index) = 71.2
        dblDimensionsTable(5, ICII.Index) = 92.1
        dblDimensionsTable(6, ICII.Index) = 65.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 44
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 27 to
        ' 40.
        dblDimensionsTable(1, ICII.Index) = 50.0
        dblDimensionsTable(2, ICII.Index) = 110.0
        dblDimensionsTable(3, ICII.Index) = 40.0
        dblDimensionsTable(4, ICII.Index) = 71.2
        dblDimensionsTable(5, ICII.Index) = 92.1
        dblDimensionsTable(6, ICII.Index) = 65.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 45
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 50.0
        ' Outside diameter 130 on bore 50 gives a radial section of 40. This is the first row with
        ' 2.1 in columns 7 and 8. Width 31 gives 21.7 in column 9.
        dblDimensionsTable(2, ICII.Index) = 130.0
        dblDimensionsTable(3, ICII.Index) = 31.0
        dblDimensionsTable(4, ICII.Index) = 78.8
        dblDimensionsTable(5, ICII.Index) = 102.0
        dblDimensionsTable(6, ICII.Index) = 70.8
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 46
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 55.0
        ' Bore 55 starts at outside diameter 90, with radii of 1.1 and 1.0. This is the first row
        ' with 1.0 in column 8, another sign that the radii are typed in per row.
        dblDimensionsTable(2, ICII.Index) = 90.0
        dblDimensionsTable(3, ICII.Index) = 18.0
        dblDimensionsTable(4, ICII.Index) = 64.1
        dblDimensionsTable(5, ICII.Index) = 79.0
        dblDimensionsTable(6, ICII.Index) = 64.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.0

        'Boundary Increment 47
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 55.0
        ' Outside diameter 100 on bore 55 gives a radial section of 22.5, with radii of 1.5 and
        ' 1.1. The next block keeps these and widens from 21 to 25, so column 9 moves from 14.7 to
        ' 17.5.
        dblDimensionsTable(2, ICII.Index) = 100.0
        dblDimensionsTable(3, ICII.Index) = 21.0
        dblDimensionsTable(4, ICII.Index) = 70.8
        dblDimensionsTable(5, ICII.Index) = 86.3
        dblDimensionsTable(6, ICII.Index) = 66.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 48
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 21 to
        ' 25.
        dblDimensionsTable(1, ICII.Index) = 55.0
        dblDimensionsTable(2, ICII.Index) = 100.0
        dblDimensionsTable(3, ICII.Index) = 25.0
        dblDimensionsTable(4, ICII.Index) = 70.8
        dblDimensionsTable(5, ICII.Index) = 86.3
        dblDimensionsTable(6, ICII.Index) = 66.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 49
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 55.0
        ' Outside diameter 120 on bore 55 leaves 32.5 of radial section. The next block widens the
        ' size from 29 to 43, which takes column 9 from 20.3 to 30.1.
        dblDimensionsTable(2, ICII.Index) = 120.0
        dblDimensionsTable(3, ICII.Index) = 29.0
        dblDimensionsTable(4, ICII.Index) = 77.5
        dblDimensionsTable(5, ICII.Index) = 101.0
        dblDimensionsTable(6, ICII.Index) = 70.5
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 50
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 29 to
        ' 43.
        dblDimensionsTable(1, ICII.Index) = 55.0
        dblDimensionsTable(2, ICII.Index) = 120.0
        dblDimensionsTable(3, ICII.Index) = 43.0
        dblDimensionsTable(4, ICII.Index) = 77.5
        dblDimensionsTable(5, ICII.Index) = 101.0
        dblDimensionsTable(6, ICII.Index) = 70.5
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 51
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 55.0
        ' The last bore 55 row, with outside diameter 140, has a radial section of 42.5 and F of
        ' 108.0. Width 33 gives 23.1 in column 9.
        dblDimensionsTable(2, ICII.Index) = 140.0
        dblDimensionsTable(3, ICII.Index) = 33.0
        dblDimensionsTable(4, ICII.Index) = 85.2
        dblDimensionsTable(5, ICII.Index) = 108.0
        dblDimensionsTable(6, ICII.Index) = 77.2
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 52
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 60.0
        ' Bore 60 starts at outside diameter 95, with a radial section of 17.5. Width 18 gives
        ' 12.6 in column 9.
        dblDimensionsTable(2, ICII.Index) = 95.0
        dblDimensionsTable(3, ICII.Index) = 18.0
        dblDimensionsTable(4, ICII.Index) = 70.7
        dblDimensionsTable(5, ICII.Index) = 81.6
        dblDimensionsTable(6, ICII.Index) = 69.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.0

        'Boundary Increment 53
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 60.0
        ' Outside diameter 110 on bore 60 gives a radial section of 25, with both radii at 1.5.
        ' The next block widens this size from 22 to 28, which moves column 9 from 15.4 to 19.6.
        dblDimensionsTable(2, ICII.Index) = 110.0
        dblDimensionsTable(3, ICII.Index) = 22.0
        dblDimensionsTable(4, ICII.Index) = 77.5
        dblDimensionsTable(5, ICII.Index) = 95.7
        dblDimensionsTable(6, ICII.Index) = 72.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 54
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 22 to
        ' 28.
        dblDimensionsTable(1, ICII.Index) = 60.0
        dblDimensionsTable(2, ICII.Index) = 110.0
        dblDimensionsTable(3, ICII.Index) = 28.0
        dblDimensionsTable(4, ICII.Index) = 77.5
        dblDimensionsTable(5, ICII.Index) = 95.7
        dblDimensionsTable(6, ICII.Index) = 72.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 55
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 60.0
        ' Outside diameter 130 on bore 60 gives a radial section of 35. The following block keeps
        ' every column except width, 31 to 46, so column 9 goes from 21.7 to 32.2.
        dblDimensionsTable(2, ICII.Index) = 130.0
        dblDimensionsTable(3, ICII.Index) = 31.0
        dblDimensionsTable(4, ICII.Index) = 84.3
        dblDimensionsTable(5, ICII.Index) = 110.0
        dblDimensionsTable(6, ICII.Index) = 77.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 56
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 31 to
        ' 46.
        dblDimensionsTable(1, ICII.Index) = 60.0
        dblDimensionsTable(2, ICII.Index) = 130.0
        dblDimensionsTable(3, ICII.Index) = 46.0
        dblDimensionsTable(4, ICII.Index) = 84.3
        dblDimensionsTable(5, ICII.Index) = 110.0
        dblDimensionsTable(6, ICII.Index) = 77.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 57
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 60.0
        ' Outside diameter 150 closes bore 60 with a radial section of 45. Width 35 gives 24.5 in
        ' column 9.
        dblDimensionsTable(2, ICII.Index) = 150.0
        dblDimensionsTable(3, ICII.Index) = 35.0
        dblDimensionsTable(4, ICII.Index) = 91.8
        dblDimensionsTable(5, ICII.Index) = 117.0
        dblDimensionsTable(6, ICII.Index) = 83.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 58
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 65.0
        ' Bore 65 with outside diameter 100 leaves 17.5 of radial section, the same as the 60 by
        ' 95 row, though E, F and D1 all differ.
        dblDimensionsTable(2, ICII.Index) = 100.0
        dblDimensionsTable(3, ICII.Index) = 18.0
        dblDimensionsTable(4, ICII.Index) = 78.3
        dblDimensionsTable(5, ICII.Index) = 86.6
        dblDimensionsTable(6, ICII.Index) = 74.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.0

        'Boundary Increment 59
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 65.0
        ' Outside diameter 120 on bore 65 gives a radial section of 27.5. The next block raises
        ' width from 23 to 31, so column 9 moves from 16.1 to 21.7.
        dblDimensionsTable(2, ICII.Index) = 120.0
        dblDimensionsTable(3, ICII.Index) = 23.0
        dblDimensionsTable(4, ICII.Index) = 84.4
        dblDimensionsTable(5, ICII.Index) = 104.0
        dblDimensionsTable(6, ICII.Index) = 78.5
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 60
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 23 to
        ' 31.
        dblDimensionsTable(1, ICII.Index) = 65.0
        dblDimensionsTable(2, ICII.Index) = 120.0
        dblDimensionsTable(3, ICII.Index) = 31.0
        dblDimensionsTable(4, ICII.Index) = 84.4
        dblDimensionsTable(5, ICII.Index) = 104.0
        dblDimensionsTable(6, ICII.Index) = 78.5
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 61
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 65.0
        ' Outside diameter 140 on bore 65 gives 37.5 of radial section. The next block widens it
        ' from 33 to 48, taking column 9 from 23.1 to 33.6.
        dblDimensionsTable(2, ICII.Index) = 140.0
        dblDimensionsTable(3, ICII.Index) = 33.0
        dblDimensionsTable(4, ICII.Index) = 90.5
        dblDimensionsTable(5, ICII.Index) = 119.0
        dblDimensionsTable(6, ICII.Index) = 82.5
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 62
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 33 to
        ' 48.
        dblDimensionsTable(1, ICII.Index) = 65.0
        dblDimensionsTable(2, ICII.Index) = 140.0
        dblDimensionsTable(3, ICII.Index) = 48.0
        dblDimensionsTable(4, ICII.Index) = 90.5
        dblDimensionsTable(5, ICII.Index) = 119.0
        dblDimensionsTable(6, ICII.Index) = 82.5
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 63
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 65.0
        ' The last bore 65 row has outside diameter 160, a radial section of 47.5 and D1 of 89.3.
        ' Width 37 gives 25.9 in column 9.
        dblDimensionsTable(2, ICII.Index) = 160.0
        dblDimensionsTable(3, ICII.Index) = 37.0
        dblDimensionsTable(4, ICII.Index) = 98.5
        dblDimensionsTable(5, ICII.Index) = 125.0
        dblDimensionsTable(6, ICII.Index) = 89.3
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 64
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 70.0
        dblDimensionsTable(2, ICII.Index) = 110.0
        dblDimensionsTable(3, ICII.Index) = 20.0
        dblDimensionsTable(4, ICII.Index) = 81.5
        dblDimensionsTable(5, ICII.Index) = 109.0
        dblDimensionsTable(6, ICII.Index) = 83.5
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 65
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 70.0
        dblDimensionsTable(2, ICII.Index) = 125.0
        dblDimensionsTable(3, ICII.Index) = 24.0
        dblDimensionsTable(4, ICII.Index) = 89.4
        dblDimensionsTable(5, ICII.Index) = 109.0
        dblDimensionsTable(6, ICII.Index) = 83.5
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 66
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 24 to
        ' 31.
        dblDimensionsTable(1, ICII.Index) = 70.0
        dblDimensionsTable(2, ICII.Index) = 125.0
        dblDimensionsTable(3, ICII.Index) = 31.0
        dblDimensionsTable(4, ICII.Index) = 89.4
        dblDimensionsTable(5, ICII.Index) = 109.0
        dblDimensionsTable(6, ICII.Index) = 83.5
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 67
        ICII.Increment()
        ' Outside diameter 150 on bore 70 gives a radial section of 40. The following block widens
        ' the size from 35 to 51, moving column 9 from 24.5 to 35.7.
        dblDimensionsTable(1, ICII.Index) = 70.0
        dblDimensionsTable(2, ICII.Index) = 150.0
        dblDimensionsTable(3, ICII.Index) = 35.0
        dblDimensionsTable(4, ICII.Index) = 97.3
        dblDimensionsTable(5, ICII.Index) = 127.0
        dblDimensionsTable(6, ICII.Index) = 89.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 68
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 35 to
        ' 51.
        dblDimensionsTable(1, ICII.Index) = 70.0
        dblDimensionsTable(2, ICII.Index) = 150.0
        dblDimensionsTable(3, ICII.Index) = 51.0
        dblDimensionsTable(4, ICII.Index) = 97.3
        dblDimensionsTable(5, ICII.Index) = 127.0
        dblDimensionsTable(6, ICII.Index) = 89.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 69
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 70.0
        ' The bore 70 group ends at outside diameter 180. This is the first row with 3.0 in both
        ' radius columns, and the radial section is (180 - 70) / 2 = 55.
        dblDimensionsTable(2, ICII.Index) = 180.0
        dblDimensionsTable(3, ICII.Index) = 42.0
        dblDimensionsTable(4, ICII.Index) = 110.0
        dblDimensionsTable(5, ICII.Index) = 140.0
        dblDimensionsTable(6, ICII.Index) = 100.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 70
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 75.0
        ' Bore 75 starts at outside diameter 115, with a radial section of 20 and radii of 1.1 and
        ' 1.0. Width 20 gives 14 in column 9.
        dblDimensionsTable(2, ICII.Index) = 115.0
        dblDimensionsTable(3, ICII.Index) = 20.0
        dblDimensionsTable(4, ICII.Index) = 84.6
        dblDimensionsTable(5, ICII.Index) = 101.0
        dblDimensionsTable(6, ICII.Index) = 85.0
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.0

        'Boundary Increment 71
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 75.0
        dblDimensionsTable(2, ICII.Index) = 130.0
        dblDimensionsTable(3, ICII.Index) = 25.0
        dblDimensionsTable(4, ICII.Index) = 94.3
        dblDimensionsTable(5, ICII.Index) = 114.0
        dblDimensionsTable(6, ICII.Index) = 88.5
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 72
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 75.0
        dblDimensionsTable(2, ICII.Index) = 130.0
        dblDimensionsTable(3, ICII.Index) = 31.0
        dblDimensionsTable(4, ICII.Index) = 94.3
        dblDimensionsTable(5, ICII.Index) = 114.0
        dblDimensionsTable(6, ICII.Index) = 88.5
        ' This row keeps bore, outside diameter, E, F and D1 from the row above and widens from 25
        ' to 31. Its radii are 1.1 and 1.0 instead of 1.5 and 1.5. It is not a width-only repeat,
        ' so columns 7 and 8 must be checked separately whenever either row changes.
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.0

        'Boundary Increment 73
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 75.0
        ' Outside diameter 160 on bore 75 gives a radial section of 42.5. The next block widens it
        ' from 37 to 55, so column 9 goes from 25.9 to 38.5.
        dblDimensionsTable(2, ICII.Index) = 160.0
        dblDimensionsTable(3, ICII.Index) = 37.0
        dblDimensionsTable(4, ICII.Index) = 104.0
        dblDimensionsTable(5, ICII.Index) = 136.0
        dblDimensionsTable(6, ICII.Index) = 95.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 74
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 37 to
        ' 55.
        dblDimensionsTable(1, ICII.Index) = 75.0
        dblDimensionsTable(2, ICII.Index) = 160.0
        dblDimensionsTable(3, ICII.Index) = 55.0
        dblDimensionsTable(4, ICII.Index) = 104.0
        dblDimensionsTable(5, ICII.Index) = 136.0
        dblDimensionsTable(6, ICII.Index) = 95.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 75
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 75.0
        ' Outside diameter 190 closes bore 75, with a radial section of 57.5 and radii of 3.0.
        ' Width 45 gives 31.5 in column 9.
        dblDimensionsTable(2, ICII.Index) = 190.0
        dblDimensionsTable(3, ICII.Index) = 45.0
        dblDimensionsTable(4, ICII.Index) = 116.0
        dblDimensionsTable(5, ICII.Index) = 148.0
        dblDimensionsTable(6, ICII.Index) = 104.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 76
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 80.0
        ' Bore 80 starts at outside diameter 125, with a radial section of 22.5. E of 101.0
        ' appears again in the next two rows, whose outside diameter is 140, while F moves from
        ' 109.0 to 123.0.
        dblDimensionsTable(2, ICII.Index) = 125.0
        dblDimensionsTable(3, ICII.Index) = 22.0
        dblDimensionsTable(4, ICII.Index) = 101.0
        dblDimensionsTable(5, ICII.Index) = 109.0
        dblDimensionsTable(6, ICII.Index) = 91.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.0

        'Boundary Increment 77
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 80.0
        dblDimensionsTable(2, ICII.Index) = 140.0
        dblDimensionsTable(3, ICII.Index) = 26.0
        dblDimensionsTable(4, ICII.Index) = 101.0
        dblDimensionsTable(5, ICII.Index) = 123.0
        dblDimensionsTable(6, ICII.Index) = 95.3
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 78
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 26 to
        ' 33.
        dblDimensionsTable(1, ICII.Index) = 80.0
        dblDimensionsTable(2, ICII.Index) = 140.0
        dblDimensionsTable(3, ICII.Index) = 33.0
        dblDimensionsTable(4, ICII.Index) = 101.0
        dblDimensionsTable(5, ICII.Index) = 123.0
        dblDimensionsTable(6, ICII.Index) = 95.3
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 79
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 80.0
        ' Outside diameter 170 on bore 80 gives a radial section of 45. The next block widens it
        ' from 39 to 58, taking column 9 from 27.3 to 40.6.
        dblDimensionsTable(2, ICII.Index) = 170.0
        dblDimensionsTable(3, ICII.Index) = 39.0
        dblDimensionsTable(4, ICII.Index) = 110.0
        dblDimensionsTable(5, ICII.Index) = 144.0
        dblDimensionsTable(6, ICII.Index) = 101.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 80
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 39 to
        ' 58.
        dblDimensionsTable(1, ICII.Index) = 80.0
        dblDimensionsTable(2, ICII.Index) = 170.0
        dblDimensionsTable(3, ICII.Index) = 58.0
        dblDimensionsTable(4, ICII.Index) = 110.0
        dblDimensionsTable(5, ICII.Index) = 144.0
        dblDimensionsTable(6, ICII.Index) = 101.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 81
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 80.0
        ' The largest bore 80 row, with outside diameter 200, leaves 60 of radial section and has
        ' radii of 3.0. Width 48 gives 33.6 in column 9.
        dblDimensionsTable(2, ICII.Index) = 200.0
        dblDimensionsTable(3, ICII.Index) = 48.0
        dblDimensionsTable(4, ICII.Index) = 122.0
        dblDimensionsTable(5, ICII.Index) = 157.0
        dblDimensionsTable(6, ICII.Index) = 110.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 82
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 85.0
        ' Bore 85 starts at outside diameter 130, with a radial section of 22.5. Width 22 gives
        ' 15.4 in column 9.
        dblDimensionsTable(2, ICII.Index) = 130.0
        dblDimensionsTable(3, ICII.Index) = 22.0
        dblDimensionsTable(4, ICII.Index) = 97.0
        dblDimensionsTable(5, ICII.Index) = 114.0
        dblDimensionsTable(6, ICII.Index) = 96.5
        dblDimensionsTable(7, ICII.Index) = 1.1
        dblDimensionsTable(8, ICII.Index) = 1.0

        'Boundary Increment 83
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 85.0
        ' Outside diameter 150 on bore 85 gives 32.5 of radial section. The next block raises
        ' width from 28 to 36, so column 9 goes from 19.6 to 25.2.
        dblDimensionsTable(2, ICII.Index) = 150.0
        dblDimensionsTable(3, ICII.Index) = 28.0
        dblDimensionsTable(4, ICII.Index) = 107.0
        dblDimensionsTable(5, ICII.Index) = 131.0
        dblDimensionsTable(6, ICII.Index) = 100.5
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 84
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 28 to
        ' 36.
        dblDimensionsTable(1, ICII.Index) = 85.0
        dblDimensionsTable(2, ICII.Index) = 150.0
        dblDimensionsTable(3, ICII.Index) = 36.0
        dblDimensionsTable(4, ICII.Index) = 107.0
        dblDimensionsTable(5, ICII.Index) = 131.0
        dblDimensionsTable(6, ICII.Index) = 100.5
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 85
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 85.0
        ' Outside diameter 180 on bore 85 gives a radial section of 47.5, with radii of 3.0. Width
        ' 41 gives 28.7 in column 9.
        dblDimensionsTable(2, ICII.Index) = 180.0
        dblDimensionsTable(3, ICII.Index) = 41.0
        dblDimensionsTable(4, ICII.Index) = 117.0
        dblDimensionsTable(5, ICII.Index) = 153.0
        dblDimensionsTable(6, ICII.Index) = 108.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 86
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 85.0
        ' Outside diameter 210 on bore 85 comes with the widest width of its group, 52. This is
        ' the first row with 4.0 in both radius columns. Column 9 will hold 52 * 0.7 = 36.4.
        dblDimensionsTable(2, ICII.Index) = 210.0
        dblDimensionsTable(3, ICII.Index) = 52.0
        dblDimensionsTable(4, ICII.Index) = 126.0
        dblDimensionsTable(5, ICII.Index) = 163.0
        dblDimensionsTable(6, ICII.Index) = 113.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 87
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 90.0
        ' Bore 90 starts at outside diameter 140, with a radial section of 25 and radii of 1.5 and
        ' 1.1. Width 24 gives 16.8 in column 9.
        dblDimensionsTable(2, ICII.Index) = 140.0
        dblDimensionsTable(3, ICII.Index) = 24.0
        dblDimensionsTable(4, ICII.Index) = 104.0
        dblDimensionsTable(5, ICII.Index) = 122.0
        dblDimensionsTable(6, ICII.Index) = 103.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 88
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 90.0
        ' Outside diameter 160 on bore 90 gives a radial section of 35. The next block keeps
        ' everything but width, 30 to 40, so column 9 moves from 21 to 28.
        dblDimensionsTable(2, ICII.Index) = 160.0
        dblDimensionsTable(3, ICII.Index) = 30.0
        dblDimensionsTable(4, ICII.Index) = 114.0
        dblDimensionsTable(5, ICII.Index) = 140.0
        dblDimensionsTable(6, ICII.Index) = 107.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 89
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 30 to
        ' 40.
        dblDimensionsTable(1, ICII.Index) = 90.0
        dblDimensionsTable(2, ICII.Index) = 160.0
        dblDimensionsTable(3, ICII.Index) = 40.0
        dblDimensionsTable(4, ICII.Index) = 114.0
        dblDimensionsTable(5, ICII.Index) = 140.0
        dblDimensionsTable(6, ICII.Index) = 107.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 2.0

        'Boundary Increment 90
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 90.0
        ' Outside diameter 190 on bore 90 gives 50 of radial section. The next block widens it
        ' from 43 to 64, taking column 9 from 30.1 to 44.8.
        dblDimensionsTable(2, ICII.Index) = 190.0
        dblDimensionsTable(3, ICII.Index) = 43.0
        dblDimensionsTable(4, ICII.Index) = 124.0
        dblDimensionsTable(5, ICII.Index) = 162.0
        dblDimensionsTable(6, ICII.Index) = 113.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 91
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 43 to
        ' 64.
        dblDimensionsTable(1, ICII.Index) = 90.0
        dblDimensionsTable(2, ICII.Index) = 190.0
        dblDimensionsTable(3, ICII.Index) = 64.0
        dblDimensionsTable(4, ICII.Index) = 124.0
        dblDimensionsTable(5, ICII.Index) = 162.0
        dblDimensionsTable(6, ICII.Index) = 113.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 92
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 90.0
        ' The bore 90 group ends at outside diameter 225, with a radial section of 67.5 and radii
        ' of 4.0. Width 54 gives 37.8 in column 9.
        dblDimensionsTable(2, ICII.Index) = 225.0
        dblDimensionsTable(3, ICII.Index) = 54.0
        dblDimensionsTable(4, ICII.Index) = 137.0
        dblDimensionsTable(5, ICII.Index) = 176.0
        dblDimensionsTable(6, ICII.Index) = 123.5
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 93
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 95.0
        ' Bore 95 starts at outside diameter 145, with a radial section of 25. In this row columns
        ' 4 and 6 hold the same value, 108.0, so neither column can be used to tell this size
        ' apart from the other.
        dblDimensionsTable(2, ICII.Index) = 145.0
        dblDimensionsTable(3, ICII.Index) = 24.0
        dblDimensionsTable(4, ICII.Index) = 108.0
        dblDimensionsTable(5, ICII.Index) = 127.0
        dblDimensionsTable(6, ICII.Index) = 108.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 94
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 95.0
        ' Outside diameter 170 on bore 95 gives 37.5 of radial section. The next block widens it
        ' from 32 to 43, moving column 9 from 22.4 to 30.1.
        dblDimensionsTable(2, ICII.Index) = 170.0
        dblDimensionsTable(3, ICII.Index) = 32.0
        dblDimensionsTable(4, ICII.Index) = 120.0
        dblDimensionsTable(5, ICII.Index) = 149.0
        dblDimensionsTable(6, ICII.Index) = 112.5
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 95
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 32 to
        ' 43.
        dblDimensionsTable(1, ICII.Index) = 95.0
        dblDimensionsTable(2, ICII.Index) = 170.0
        dblDimensionsTable(3, ICII.Index) = 43.0
        dblDimensionsTable(4, ICII.Index) = 120.0
        dblDimensionsTable(5, ICII.Index) = 149.0
        dblDimensionsTable(6, ICII.Index) = 112.5
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 96
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 95.0
        ' Outside diameter 200 on bore 95 gives a radial section of 52.5. The next block raises
        ' width from 45 to 67, so column 9 goes from 31.5 to 46.9.
        dblDimensionsTable(2, ICII.Index) = 200.0
        dblDimensionsTable(3, ICII.Index) = 45.0
        dblDimensionsTable(4, ICII.Index) = 132.0
        dblDimensionsTable(5, ICII.Index) = 170.0
        dblDimensionsTable(6, ICII.Index) = 121.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 97
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 45 to
        ' 67.
        dblDimensionsTable(1, ICII.Index) = 95.0
        dblDimensionsTable(2, ICII.Index) = 200.0
        dblDimensionsTable(3, ICII.Index) = 67.0
        dblDimensionsTable(4, ICII.Index) = 132.0
        dblDimensionsTable(5, ICII.Index) = 170.0
        dblDimensionsTable(6, ICII.Index) = 121.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 98
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 95.0
        ' The last bore 95 row, with outside diameter 240, leaves 72.5 of radial section. Width 55
        ' gives 38.5 in column 9.
        dblDimensionsTable(2, ICII.Index) = 240.0
        dblDimensionsTable(3, ICII.Index) = 55.0
        dblDimensionsTable(4, ICII.Index) = 147.0
        dblDimensionsTable(5, ICII.Index) = 186.0
        dblDimensionsTable(6, ICII.Index) = 133.5
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 99
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 100.0
        ' Bore 100 starts at outside diameter 150, with a radial section of 25 and radii of 1.5
        ' and 1.1. Width 24 gives 16.8 in column 9.
        dblDimensionsTable(2, ICII.Index) = 150.0
        dblDimensionsTable(3, ICII.Index) = 24.0
        dblDimensionsTable(4, ICII.Index) = 115.0
        dblDimensionsTable(5, ICII.Index) = 132.0
        dblDimensionsTable(6, ICII.Index) = 113.0
        dblDimensionsTable(7, ICII.Index) = 1.5
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 100
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 100.0
        ' Outside diameter 180 on bore 100 gives 40 of radial section. The next block widens it
        ' from 34 to 46, taking column 9 from 23.8 to 32.2.
        dblDimensionsTable(2, ICII.Index) = 180.0
        dblDimensionsTable(3, ICII.Index) = 34.0
        dblDimensionsTable(4, ICII.Index) = 127.0
        dblDimensionsTable(5, ICII.Index) = 157.0
        dblDimensionsTable(6, ICII.Index) = 119.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 101
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 34 to
        ' 46.
        dblDimensionsTable(1, ICII.Index) = 100.0
        dblDimensionsTable(2, ICII.Index) = 180.0
        dblDimensionsTable(3, ICII.Index) = 46.0
        dblDimensionsTable(4, ICII.Index) = 127.0
        dblDimensionsTable(5, ICII.Index) = 157.0
        dblDimensionsTable(6, ICII.Index) = 119.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 102
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 100.0
        dblDimensionsTable(2, ICII.Index) = 215.0
        dblDimensionsTable(3, ICII.Index) = 47.0
        dblDimensionsTable(4, ICII.Index) = 139.0
        dblDimensionsTable(5, ICII.Index) = 182.0
        dblDimensionsTable(6, ICII.Index) = 127.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 2.9

        'Boundary Increment 103
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 100.0
        dblDimensionsTable(2, ICII.Index) = 215.0
        ' Width 73 on the 100 by 215 size gives column 9 a value of 73 * 0.7 = 51.1, against 32.9
        ' for the width 47 row above.
        dblDimensionsTable(3, ICII.Index) = 73.0
        dblDimensionsTable(4, ICII.Index) = 139.0
        dblDimensionsTable(5, ICII.Index) = 182.0
        dblDimensionsTable(6, ICII.Index) = 127.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 104
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 100.0
        ' The last bore 100 row, with outside diameter 250, has a radial section of 75 and radii
        ' of 4.0. Width 58 gives 40.6 in column 9.
        dblDimensionsTable(2, ICII.Index) = 250.0
        dblDimensionsTable(3, ICII.Index) = 58.0
        dblDimensionsTable(4, ICII.Index) = 153.0
        dblDimensionsTable(5, ICII.Index) = 195.0
        dblDimensionsTable(6, ICII.Index) = 139.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 105
        ICII.Increment()
        ' Bore 105 starts at outside diameter 160, with a radial section of 27.5. Column 7 is 2.0
        ' and column 8 is 1.1, a pairing the bore 110 to 140 groups also open with.
        dblDimensionsTable(1, ICII.Index) = 105.0
        dblDimensionsTable(2, ICII.Index) = 160.0
        dblDimensionsTable(3, ICII.Index) = 26.0
        dblDimensionsTable(4, ICII.Index) = 123.0
        dblDimensionsTable(5, ICII.Index) = 140.0
        dblDimensionsTable(6, ICII.Index) = 119.5
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 106
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 105.0
        ' Outside diameter 190 on bore 105 gives a radial section of 42.5. Width 36 gives 25.2 in
        ' column 9.
        dblDimensionsTable(2, ICII.Index) = 190.0
        dblDimensionsTable(3, ICII.Index) = 36.0
        dblDimensionsTable(4, ICII.Index) = 134.0
        dblDimensionsTable(5, ICII.Index) = 164.0
        dblDimensionsTable(6, ICII.Index) = 125.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 107
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 105.0
        ' Outside diameter 225 on bore 105 gives 60 of radial section, with radii of 3.0. Width 49
        ' gives 34.3 in column 9.
        dblDimensionsTable(2, ICII.Index) = 225.0
        dblDimensionsTable(3, ICII.Index) = 49.0
        dblDimensionsTable(4, ICII.Index) = 145.0
        dblDimensionsTable(5, ICII.Index) = 190.0
        dblDimensionsTable(6, ICII.Index) = 133.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 108
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 105.0
        ' Outside diameter 260 closes bore 105 with a radial section of 77.5. Width 60 gives 42 in
        ' column 9.
        dblDimensionsTable(2, ICII.Index) = 260.0
        dblDimensionsTable(3, ICII.Index) = 60.0
        dblDimensionsTable(4, ICII.Index) = 159.0
        dblDimensionsTable(5, ICII.Index) = 203.0
        dblDimensionsTable(6, ICII.Index) = 144.5
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 109
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 110.0
        dblDimensionsTable(2, ICII.Index) = 170.0
        dblDimensionsTable(3, ICII.Index) = 28.0
        dblDimensionsTable(4, ICII.Index) = 127.0
        dblDimensionsTable(5, ICII.Index) = 149.0
        dblDimensionsTable(6, ICII.Index) = 125.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 110
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 110.0
        dblDimensionsTable(2, ICII.Index) = 200.0
        dblDimensionsTable(3, ICII.Index) = 38.0
        dblDimensionsTable(4, ICII.Index) = 141.0
        dblDimensionsTable(5, ICII.Index) = 149.0
        dblDimensionsTable(6, ICII.Index) = 125.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 111
        ICII.Increment()
        ' Outside diameter 200 on bore 110 gives a radial section of 45. Width 53 gives 37.1 in
        ' column 9.
        dblDimensionsTable(1, ICII.Index) = 110.0
        dblDimensionsTable(2, ICII.Index) = 200.0
        dblDimensionsTable(3, ICII.Index) = 53.0
        dblDimensionsTable(4, ICII.Index) = 141.0
        dblDimensionsTable(5, ICII.Index) = 174.0
        dblDimensionsTable(6, ICII.Index) = 132.5
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 112
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 110.0
        ' Outside diameter 240 on bore 110 gives 65 of radial section. The next block widens it
        ' from 50 to 80, taking column 9 from 35 to 56.
        dblDimensionsTable(2, ICII.Index) = 240.0
        dblDimensionsTable(3, ICII.Index) = 50.0
        dblDimensionsTable(4, ICII.Index) = 155.0
        dblDimensionsTable(5, ICII.Index) = 201.0
        dblDimensionsTable(6, ICII.Index) = 143.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 113
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 50 to
        ' 80.
        dblDimensionsTable(1, ICII.Index) = 110.0
        dblDimensionsTable(2, ICII.Index) = 240.0
        dblDimensionsTable(3, ICII.Index) = 80.0
        dblDimensionsTable(4, ICII.Index) = 155.0
        dblDimensionsTable(5, ICII.Index) = 201.0
        dblDimensionsTable(6, ICII.Index) = 143.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 114
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 110.0
        ' The last bore 110 row, with outside diameter 280, has a radial section of 85. Width 65
        ' gives 45.5 in column 9.
        dblDimensionsTable(2, ICII.Index) = 280.0
        dblDimensionsTable(3, ICII.Index) = 65.0
        dblDimensionsTable(4, ICII.Index) = 171.0
        dblDimensionsTable(5, ICII.Index) = 217.0
        dblDimensionsTable(6, ICII.Index) = 155.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 115
        ICII.Increment()
        ' The bore jumps from 110 to 120. From 100 up to 110 the bore steps by 5, from 110 up to
        ' 200 by 10, and from 200 up to 500 by 20. This row leaves (180 - 120) / 2 = 30 of radial
        ' section.
        dblDimensionsTable(1, ICII.Index) = 120.0
        dblDimensionsTable(2, ICII.Index) = 180.0
        dblDimensionsTable(3, ICII.Index) = 28.0
        dblDimensionsTable(4, ICII.Index) = 138.0
        dblDimensionsTable(5, ICII.Index) = 159.0
        dblDimensionsTable(6, ICII.Index) = 135.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 116
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 120.0
        ' Outside diameter 215 on bore 120 gives a radial section of 47.5. The next block widens
        ' it from 40 to 58, so column 9 goes from 28 to 40.6.
        dblDimensionsTable(2, ICII.Index) = 215.0
        dblDimensionsTable(3, ICII.Index) = 40.0
        dblDimensionsTable(4, ICII.Index) = 153.0
        dblDimensionsTable(5, ICII.Index) = 188.0
        dblDimensionsTable(6, ICII.Index) = 143.5
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 117
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 40 to
        ' 58.
        dblDimensionsTable(1, ICII.Index) = 120.0
        dblDimensionsTable(2, ICII.Index) = 215.0
        dblDimensionsTable(3, ICII.Index) = 58.0
        dblDimensionsTable(4, ICII.Index) = 153.0
        dblDimensionsTable(5, ICII.Index) = 188.0
        dblDimensionsTable(6, ICII.Index) = 143.5
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 118
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 120.0
        ' Outside diameter 260 on bore 120 gives 70 of radial section. The next block raises width
        ' from 55 to 86, moving column 9 from 38.5 to 60.2.
        dblDimensionsTable(2, ICII.Index) = 260.0
        dblDimensionsTable(3, ICII.Index) = 55.0
        dblDimensionsTable(4, ICII.Index) = 168.0
        dblDimensionsTable(5, ICII.Index) = 219.0
        dblDimensionsTable(6, ICII.Index) = 154.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 119
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 55 to
        ' 86.
        dblDimensionsTable(1, ICII.Index) = 120.0
        dblDimensionsTable(2, ICII.Index) = 260.0
        dblDimensionsTable(3, ICII.Index) = 86.0
        dblDimensionsTable(4, ICII.Index) = 168.0
        dblDimensionsTable(5, ICII.Index) = 219.0
        dblDimensionsTable(6, ICII.Index) = 154.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 120
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 120.0
        ' Outside diameter 310 closes bore 120. This is the first row with 5.0 in both radius
        ' columns, and it has a radial section of 95.
        dblDimensionsTable(2, ICII.Index) = 310.0
        dblDimensionsTable(3, ICII.Index) = 72.0
        dblDimensionsTable(4, ICII.Index) = 188.0
        dblDimensionsTable(5, ICII.Index) = 240.0
        dblDimensionsTable(6, ICII.Index) = 170.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 121
        ICII.Increment()
        ' Bore 130 starts at outside diameter 200, with a radial section of 35. Width 33 gives
        ' 23.1 in column 9.
        dblDimensionsTable(1, ICII.Index) = 130.0
        dblDimensionsTable(2, ICII.Index) = 200.0
        dblDimensionsTable(3, ICII.Index) = 33.0
        dblDimensionsTable(4, ICII.Index) = 147.0
        dblDimensionsTable(5, ICII.Index) = 175.0
        dblDimensionsTable(6, ICII.Index) = 148.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 122
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 130.0
        ' Outside diameter 230 on bore 130 gives 50 of radial section. The next block widens it
        ' from 40 to 64, so column 9 goes from 28 to 44.8.
        dblDimensionsTable(2, ICII.Index) = 230.0
        dblDimensionsTable(3, ICII.Index) = 40.0
        dblDimensionsTable(4, ICII.Index) = 164.0
        dblDimensionsTable(5, ICII.Index) = 202.0
        dblDimensionsTable(6, ICII.Index) = 153.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 123
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 40 to
        ' 64.
        dblDimensionsTable(1, ICII.Index) = 130.0
        dblDimensionsTable(2, ICII.Index) = 230.0
        dblDimensionsTable(3, ICII.Index) = 64.0
        dblDimensionsTable(4, ICII.Index) = 164.0
        dblDimensionsTable(5, ICII.Index) = 202.0
        dblDimensionsTable(6, ICII.Index) = 153.5
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 124
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 130.0
        ' Outside diameter 280 on bore 130 gives a radial section of 75. The following block
        ' widens it from 58 to 93, taking column 9 from 40.6 to 65.1.
        dblDimensionsTable(2, ICII.Index) = 280.0
        dblDimensionsTable(3, ICII.Index) = 58.0
        dblDimensionsTable(4, ICII.Index) = 181.0
        dblDimensionsTable(5, ICII.Index) = 236.0
        dblDimensionsTable(6, ICII.Index) = 167.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 125
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 58 to
        ' 93.
        dblDimensionsTable(1, ICII.Index) = 130.0
        dblDimensionsTable(2, ICII.Index) = 280.0
        dblDimensionsTable(3, ICII.Index) = 93.0
        dblDimensionsTable(4, ICII.Index) = 181.0
        dblDimensionsTable(5, ICII.Index) = 236.0
        dblDimensionsTable(6, ICII.Index) = 167.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 126
        ICII.Increment()
        ' Bore 140 starts at outside diameter 210, with a radial section of 35 and radii of 2.0
        ' and 1.1. Width 33 gives 23.1 in column 9.
        dblDimensionsTable(1, ICII.Index) = 140.0
        dblDimensionsTable(2, ICII.Index) = 210.0
        dblDimensionsTable(3, ICII.Index) = 33.0
        dblDimensionsTable(4, ICII.Index) = 163.0
        dblDimensionsTable(5, ICII.Index) = 185.0
        dblDimensionsTable(6, ICII.Index) = 158.0
        dblDimensionsTable(7, ICII.Index) = 2.0
        dblDimensionsTable(8, ICII.Index) = 1.1

        'Boundary Increment 127
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 140.0
        ' Outside diameter 250 on bore 140 gives 55 of radial section. The next block widens it
        ' from 42 to 68, moving column 9 from 29.4 to 47.6.
        dblDimensionsTable(2, ICII.Index) = 250.0
        dblDimensionsTable(3, ICII.Index) = 42.0
        dblDimensionsTable(4, ICII.Index) = 179.0
        dblDimensionsTable(5, ICII.Index) = 217.0
        dblDimensionsTable(6, ICII.Index) = 169.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 128
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 42 to
        ' 68.
        dblDimensionsTable(1, ICII.Index) = 140.0
        dblDimensionsTable(2, ICII.Index) = 250.0
        dblDimensionsTable(3, ICII.Index) = 68.0
        dblDimensionsTable(4, ICII.Index) = 179.0
        dblDimensionsTable(5, ICII.Index) = 217.0
        dblDimensionsTable(6, ICII.Index) = 169.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 129
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 140.0
        ' Outside diameter 300 on bore 140 gives a radial section of 80. The next block raises
        ' width from 62 to 102, so column 9 goes from 43.4 to 71.4.
        dblDimensionsTable(2, ICII.Index) = 300.0
        dblDimensionsTable(3, ICII.Index) = 62.0
        dblDimensionsTable(4, ICII.Index) = 195.0
        dblDimensionsTable(5, ICII.Index) = 252.0
        dblDimensionsTable(6, ICII.Index) = 180.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 130
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 62 to
        ' 102.
        dblDimensionsTable(1, ICII.Index) = 140.0
        dblDimensionsTable(2, ICII.Index) = 300.0
        dblDimensionsTable(3, ICII.Index) = 102.0
        dblDimensionsTable(4, ICII.Index) = 195.0
        dblDimensionsTable(5, ICII.Index) = 252.0
        dblDimensionsTable(6, ICII.Index) = 180.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 131
        ICII.Increment()
        ' Bore 150 starts at outside diameter 225, with a radial section of 37.5. Column 7 is 2.1
        ' and column 8 is 1.5.
        dblDimensionsTable(1, ICII.Index) = 150.0
        dblDimensionsTable(2, ICII.Index) = 225.0
        dblDimensionsTable(3, ICII.Index) = 35.0
        dblDimensionsTable(4, ICII.Index) = 179.0
        dblDimensionsTable(5, ICII.Index) = 198.0
        dblDimensionsTable(6, ICII.Index) = 169.5
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 132
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 150.0
        ' Outside diameter 270 on bore 150 gives 60 of radial section. The next block widens it
        ' from 45 to 73, taking column 9 from 31.5 to 51.1.
        dblDimensionsTable(2, ICII.Index) = 270.0
        dblDimensionsTable(3, ICII.Index) = 45.0
        dblDimensionsTable(4, ICII.Index) = 193.0
        dblDimensionsTable(5, ICII.Index) = 234.0
        dblDimensionsTable(6, ICII.Index) = 182.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 133
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 45 to
        ' 73.
        dblDimensionsTable(1, ICII.Index) = 150.0
        dblDimensionsTable(2, ICII.Index) = 270.0
        dblDimensionsTable(3, ICII.Index) = 73.0
        dblDimensionsTable(4, ICII.Index) = 193.0
        dblDimensionsTable(5, ICII.Index) = 234.0
        dblDimensionsTable(6, ICII.Index) = 182.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 134
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 150.0
        ' Outside diameter 320 on bore 150 gives a radial section of 85. The next block widens it
        ' from 65 to 108, moving column 9 from 45.5 to 75.6.
        dblDimensionsTable(2, ICII.Index) = 320.0
        dblDimensionsTable(3, ICII.Index) = 65.0
        dblDimensionsTable(4, ICII.Index) = 209.0
        dblDimensionsTable(5, ICII.Index) = 270.0
        dblDimensionsTable(6, ICII.Index) = 193.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 135
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 65 to
        ' 108.
        dblDimensionsTable(1, ICII.Index) = 150.0
        dblDimensionsTable(2, ICII.Index) = 320.0
        dblDimensionsTable(3, ICII.Index) = 108.0
        dblDimensionsTable(4, ICII.Index) = 209.0
        dblDimensionsTable(5, ICII.Index) = 270.0
        dblDimensionsTable(6, ICII.Index) = 193.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 136
        ICII.Increment()
        ' Bore 160 starts at outside diameter 240, with a radial section of 40. Width 38 gives
        ' 26.6 in column 9.
        dblDimensionsTable(1, ICII.Index) = 160.0
        dblDimensionsTable(2, ICII.Index) = 240.0
        dblDimensionsTable(3, ICII.Index) = 38.0
        dblDimensionsTable(4, ICII.Index) = 191.0
        dblDimensionsTable(5, ICII.Index) = 211.0
        dblDimensionsTable(6, ICII.Index) = 180.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 1.5

        'Boundary Increment 137
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 160.0
        ' Outside diameter 290 on bore 160 gives 65 of radial section. Width 48 gives 33.6 in
        ' column 9, and the width 80 row that follows gets 56.
        dblDimensionsTable(2, ICII.Index) = 290.0
        dblDimensionsTable(3, ICII.Index) = 48.0
        dblDimensionsTable(4, ICII.Index) = 206.0
        dblDimensionsTable(5, ICII.Index) = 250.0
        dblDimensionsTable(6, ICII.Index) = 195.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 138
        ICII.Increment()
        ' This size has the same bore and outside diameter as the block above but its own E, F and
        ' D1 values (205, 252, 193 against 206, 250, 195). Those columns cannot be copied from the
        ' narrower size.
        dblDimensionsTable(1, ICII.Index) = 160.0
        dblDimensionsTable(2, ICII.Index) = 290.0
        dblDimensionsTable(3, ICII.Index) = 80.0
        dblDimensionsTable(4, ICII.Index) = 205.0
        dblDimensionsTable(5, ICII.Index) = 252.0
        dblDimensionsTable(6, ICII.Index) = 193.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 139
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 160.0
        dblDimensionsTable(2, ICII.Index) = 340.0
        dblDimensionsTable(3, ICII.Index) = 68.0
        dblDimensionsTable(4, ICII.Index) = 221.0
        dblDimensionsTable(5, ICII.Index) = 286.0
        dblDimensionsTable(6, ICII.Index) = 204.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 140
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 160.0
        dblDimensionsTable(2, ICII.Index) = 340.0
        ' This row has the same bore, outside diameter, E, F and D1 as the row above. Width rises
        ' from 68 to 114 and both radii from 3.0 to 4.0, so it is not a width-only repeat. Column
        ' 9 becomes 79.8.
        dblDimensionsTable(3, ICII.Index) = 114.0
        dblDimensionsTable(4, ICII.Index) = 221.0
        dblDimensionsTable(5, ICII.Index) = 286.0
        dblDimensionsTable(6, ICII.Index) = 204.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 141
        ICII.Increment()
        ' Bore 170 starts at outside diameter 260, with a radial section of 45. Width 42 gives
        ' 29.4 in column 9.
        dblDimensionsTable(1, ICII.Index) = 170.0
        dblDimensionsTable(2, ICII.Index) = 260.0
        dblDimensionsTable(3, ICII.Index) = 42.0
        dblDimensionsTable(4, ICII.Index) = 201.0
        dblDimensionsTable(5, ICII.Index) = 227.0
        dblDimensionsTable(6, ICII.Index) = 193.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 142
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 170.0
        dblDimensionsTable(2, ICII.Index) = 310.0
        dblDimensionsTable(3, ICII.Index) = 52.0
        dblDimensionsTable(4, ICII.Index) = 220.0
        dblDimensionsTable(5, ICII.Index) = 269.0
        dblDimensionsTable(6, ICII.Index) = 207.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 143
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 170.0
        dblDimensionsTable(2, ICII.Index) = 310.0
        ' Width 86 on the 170 by 310 size comes with its own E, F and D1: 219, 270 and 205,
        ' against 220, 269 and 207 in the row above. The wider row cannot be made by copying the
        ' narrower one and changing column 3.
        dblDimensionsTable(3, ICII.Index) = 86.0
        dblDimensionsTable(4, ICII.Index) = 219.0
        dblDimensionsTable(5, ICII.Index) = 270.0
        dblDimensionsTable(6, ICII.Index) = 205.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 144
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 170.0
        ' Outside diameter 360 on bore 170 gives a radial section of 95. The next block widens it
        ' from 72 to 120, so column 9 goes from 50.4 to 84.
        dblDimensionsTable(2, ICII.Index) = 360.0
        dblDimensionsTable(3, ICII.Index) = 72.0
        dblDimensionsTable(4, ICII.Index) = 238.0
        dblDimensionsTable(5, ICII.Index) = 290.0
        dblDimensionsTable(6, ICII.Index) = 220.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 145
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 72 to
        ' 120.
        dblDimensionsTable(1, ICII.Index) = 170.0
        dblDimensionsTable(2, ICII.Index) = 360.0
        dblDimensionsTable(3, ICII.Index) = 120.0
        dblDimensionsTable(4, ICII.Index) = 238.0
        dblDimensionsTable(5, ICII.Index) = 290.0
        dblDimensionsTable(6, ICII.Index) = 220.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 146
        ICII.Increment()
        ' Bore 180 starts at outside diameter 280, with a radial section of 50. Width 46 gives
        ' 32.2 in column 9.
        dblDimensionsTable(1, ICII.Index) = 180.0
        dblDimensionsTable(2, ICII.Index) = 280.0
        dblDimensionsTable(3, ICII.Index) = 46.0
        dblDimensionsTable(4, ICII.Index) = 215.0
        dblDimensionsTable(5, ICII.Index) = 244.0
        dblDimensionsTable(6, ICII.Index) = 205.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 147
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 180.0
        dblDimensionsTable(2, ICII.Index) = 320.0
        dblDimensionsTable(3, ICII.Index) = 52.0
        dblDimensionsTable(4, ICII.Index) = 230.0
        dblDimensionsTable(5, ICII.Index) = 279.0
        dblDimensionsTable(6, ICII.Index) = 217.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 148
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 180.0
        dblDimensionsTable(2, ICII.Index) = 320.0
        dblDimensionsTable(3, ICII.Index) = 86.0
        ' Here E, F and D1 are 229, 280 and 215, against 230, 279 and 217 for width 52 above. As
        ' with the 170 by 310 pair, each width carries its own values in these columns.
        dblDimensionsTable(4, ICII.Index) = 229.0
        dblDimensionsTable(5, ICII.Index) = 280.0
        dblDimensionsTable(6, ICII.Index) = 215.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 149
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 180.0
        ' Outside diameter 380 on bore 180 gives 100 of radial section. The next block widens it
        ' from 75 to 126, taking column 9 from 52.5 to 88.2.
        dblDimensionsTable(2, ICII.Index) = 380.0
        dblDimensionsTable(3, ICII.Index) = 75.0
        dblDimensionsTable(4, ICII.Index) = 252.0
        dblDimensionsTable(5, ICII.Index) = 306.0
        dblDimensionsTable(6, ICII.Index) = 232.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 150
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 75 to
        ' 126.
        dblDimensionsTable(1, ICII.Index) = 180.0
        dblDimensionsTable(2, ICII.Index) = 380.0
        dblDimensionsTable(3, ICII.Index) = 126.0
        dblDimensionsTable(4, ICII.Index) = 252.0
        dblDimensionsTable(5, ICII.Index) = 306.0
        dblDimensionsTable(6, ICII.Index) = 232.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 151
        ICII.Increment()
        ' Bore 190 starts at outside diameter 290, with a radial section of 50. Width 46 gives
        ' 32.2 in column 9.
        dblDimensionsTable(1, ICII.Index) = 190.0
        dblDimensionsTable(2, ICII.Index) = 290.0
        dblDimensionsTable(3, ICII.Index) = 46.0
        dblDimensionsTable(4, ICII.Index) = 225.0
        dblDimensionsTable(5, ICII.Index) = 254.0
        dblDimensionsTable(6, ICII.Index) = 215.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 152
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 190.0
        dblDimensionsTable(2, ICII.Index) = 340.0
        dblDimensionsTable(3, ICII.Index) = 55.0
        dblDimensionsTable(4, ICII.Index) = 244.0
        dblDimensionsTable(5, ICII.Index) = 295.0
        dblDimensionsTable(6, ICII.Index) = 230.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 153
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 190.0
        dblDimensionsTable(2, ICII.Index) = 340.0
        dblDimensionsTable(3, ICII.Index) = 92.0
        ' For width 92, E, F and D1 are 242, 297 and 228, against 244, 295 and 230 for width 55
        ' above. Bore, outside diameter and both radii are shared.
        dblDimensionsTable(4, ICII.Index) = 242.0
        dblDimensionsTable(5, ICII.Index) = 297.0
        dblDimensionsTable(6, ICII.Index) = 228.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 154
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 190.0
        dblDimensionsTable(2, ICII.Index) = 400.0
        dblDimensionsTable(3, ICII.Index) = 78.0
        dblDimensionsTable(4, ICII.Index) = 264.0
        dblDimensionsTable(5, ICII.Index) = 338.0
        dblDimensionsTable(6, ICII.Index) = 245.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 155
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 190.0
        dblDimensionsTable(2, ICII.Index) = 400.0
        dblDimensionsTable(3, ICII.Index) = 132.0
        ' The wide 190 by 400 row differs from the width 78 row above in E (280 against 264), F
        ' (341 against 338) and D1 (240 against 245). Width 132 gives 92.4 in column 9.
        dblDimensionsTable(4, ICII.Index) = 280.0
        dblDimensionsTable(5, ICII.Index) = 341.0
        dblDimensionsTable(6, ICII.Index) = 240.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 156
        ICII.Increment()
        ' Bore 200 starts at outside diameter 310, with a radial section of 55. Width 51 gives
        ' 35.7 in column 9.
        dblDimensionsTable(1, ICII.Index) = 200.0
        dblDimensionsTable(2, ICII.Index) = 310.0
        dblDimensionsTable(3, ICII.Index) = 51.0
        dblDimensionsTable(4, ICII.Index) = 239.0
        dblDimensionsTable(5, ICII.Index) = 269.0
        dblDimensionsTable(6, ICII.Index) = 229.0
        dblDimensionsTable(7, ICII.Index) = 2.1
        dblDimensionsTable(8, ICII.Index) = 2.1

        'Boundary Increment 157
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 200.0
        dblDimensionsTable(2, ICII.Index) = 360.0
        dblDimensionsTable(3, ICII.Index) = 58.0
        dblDimensionsTable(4, ICII.Index) = 258.0
        dblDimensionsTable(5, ICII.Index) = 312.0
        dblDimensionsTable(6, ICII.Index) = 243.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 158
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 200.0
        dblDimensionsTable(2, ICII.Index) = 360.0
        dblDimensionsTable(3, ICII.Index) = 98.0
        ' For width 98, E, F and D1 are 256, 313 and 241, against 258, 312 and 243 for width 58
        ' above. The radii stay at 4.0.
        dblDimensionsTable(4, ICII.Index) = 256.0
        dblDimensionsTable(5, ICII.Index) = 313.0
        dblDimensionsTable(6, ICII.Index) = 241.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 159
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 200.0
        dblDimensionsTable(2, ICII.Index) = 420.0
        dblDimensionsTable(3, ICII.Index) = 80.0
        dblDimensionsTable(4, ICII.Index) = 280.0
        dblDimensionsTable(5, ICII.Index) = 337.0
        dblDimensionsTable(6, ICII.Index) = 260.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 160
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 200.0
        dblDimensionsTable(2, ICII.Index) = 420.0
        dblDimensionsTable(3, ICII.Index) = 138.0
        ' Width 138 on the 200 by 420 size comes with E 300, F 350 and D1 247, against 280, 337
        ' and 260 above. Column 9 becomes 96.6.
        dblDimensionsTable(4, ICII.Index) = 300.0
        dblDimensionsTable(5, ICII.Index) = 350.0
        dblDimensionsTable(6, ICII.Index) = 247.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 161
        ICII.Increment()
        ' Bore 220 starts at outside diameter 340, with a radial section of 60 and radii of 3.0.
        ' Width 56 gives 39.2 in column 9.
        dblDimensionsTable(1, ICII.Index) = 220.0
        dblDimensionsTable(2, ICII.Index) = 340.0
        dblDimensionsTable(3, ICII.Index) = 56.0
        dblDimensionsTable(4, ICII.Index) = 262.0
        dblDimensionsTable(5, ICII.Index) = 297.0
        dblDimensionsTable(6, ICII.Index) = 250.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 162
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 220.0
        dblDimensionsTable(2, ICII.Index) = 400.0
        dblDimensionsTable(3, ICII.Index) = 65.0
        dblDimensionsTable(4, ICII.Index) = 286.0
        dblDimensionsTable(5, ICII.Index) = 332.0
        dblDimensionsTable(6, ICII.Index) = 270.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 163
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 220.0
        dblDimensionsTable(2, ICII.Index) = 400.0
        dblDimensionsTable(3, ICII.Index) = 108.0
        ' Width 108 on the 220 by 400 size brings E 279, F 349 and D1 259, against 286, 332 and
        ' 270 for width 65 above.
        dblDimensionsTable(4, ICII.Index) = 279.0
        dblDimensionsTable(5, ICII.Index) = 349.0
        dblDimensionsTable(6, ICII.Index) = 259.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 164
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 220.0
        dblDimensionsTable(2, ICII.Index) = 460.0
        dblDimensionsTable(3, ICII.Index) = 88.0
        dblDimensionsTable(4, ICII.Index) = 307.0
        dblDimensionsTable(5, ICII.Index) = 371.0
        dblDimensionsTable(6, ICII.Index) = 284.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 165
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 220.0
        dblDimensionsTable(2, ICII.Index) = 460.0
        dblDimensionsTable(3, ICII.Index) = 145.0
        ' Width 145 on the 220 by 460 size has E 301, F 384 and D1 275, against 307, 371 and 284
        ' above. Column 9 becomes 101.5.
        dblDimensionsTable(4, ICII.Index) = 301.0
        dblDimensionsTable(5, ICII.Index) = 384.0
        dblDimensionsTable(6, ICII.Index) = 275.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 166
        ICII.Increment()
        ' Bore 240 starts at outside diameter 360, with a radial section of 60. Width 56 gives
        ' 39.2 in column 9.
        dblDimensionsTable(1, ICII.Index) = 240.0
        dblDimensionsTable(2, ICII.Index) = 360.0
        dblDimensionsTable(3, ICII.Index) = 56.0
        dblDimensionsTable(4, ICII.Index) = 282.0
        dblDimensionsTable(5, ICII.Index) = 317.0
        dblDimensionsTable(6, ICII.Index) = 270.0
        dblDimensionsTable(7, ICII.Index) = 3.0
        dblDimensionsTable(8, ICII.Index) = 3.0

        'Boundary Increment 167
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 240.0
        ' Outside diameter 440 on bore 240 gives 100 of radial section. The next block widens it
        ' from 72 to 120, taking column 9 from 50.4 to 84.
        dblDimensionsTable(2, ICII.Index) = 440.0
        dblDimensionsTable(3, ICII.Index) = 72.0
        dblDimensionsTable(4, ICII.Index) = 313.0
        dblDimensionsTable(5, ICII.Index) = 365.0
        dblDimensionsTable(6, ICII.Index) = 295.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 168
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 72 to
        ' 120.
        dblDimensionsTable(1, ICII.Index) = 240.0
        dblDimensionsTable(2, ICII.Index) = 440.0
        dblDimensionsTable(3, ICII.Index) = 120.0
        dblDimensionsTable(4, ICII.Index) = 313.0
        dblDimensionsTable(5, ICII.Index) = 365.0
        dblDimensionsTable(6, ICII.Index) = 295.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 169
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 240.0
        ' Outside diameter 500 on bore 240 gives a radial section of 130. The next block raises
        ' width from 95 to 155, so column 9 goes from 66.5 to 108.5.
        dblDimensionsTable(2, ICII.Index) = 500.0
        dblDimensionsTable(3, ICII.Index) = 95.0
        dblDimensionsTable(4, ICII.Index) = 335.0
        dblDimensionsTable(5, ICII.Index) = 403.0
        dblDimensionsTable(6, ICII.Index) = 310.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 170
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 95 to
        ' 155.
        dblDimensionsTable(1, ICII.Index) = 240.0
        dblDimensionsTable(2, ICII.Index) = 500.0
        dblDimensionsTable(3, ICII.Index) = 155.0
        dblDimensionsTable(4, ICII.Index) = 335.0
        dblDimensionsTable(5, ICII.Index) = 403.0
        dblDimensionsTable(6, ICII.Index) = 310.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 171
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 260.0
        dblDimensionsTable(2, ICII.Index) = 400.0
        dblDimensionsTable(3, ICII.Index) = 65.0
        dblDimensionsTable(4, ICII.Index) = 260.0
        dblDimensionsTable(5, ICII.Index) = 309.0
        dblDimensionsTable(6, ICII.Index) = 349.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 172
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 260.0
        ' Outside diameter 480 on bore 260 gives 110 of radial section. The next block widens it
        ' from 80 to 130, moving column 9 from 56 to 91.
        dblDimensionsTable(2, ICII.Index) = 480.0
        dblDimensionsTable(3, ICII.Index) = 80.0
        dblDimensionsTable(4, ICII.Index) = 340.0
        dblDimensionsTable(5, ICII.Index) = 397.0
        dblDimensionsTable(6, ICII.Index) = 320.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 173
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 80 to
        ' 130.
        dblDimensionsTable(1, ICII.Index) = 260.0
        dblDimensionsTable(2, ICII.Index) = 480.0
        dblDimensionsTable(3, ICII.Index) = 130.0
        dblDimensionsTable(4, ICII.Index) = 340.0
        dblDimensionsTable(5, ICII.Index) = 397.0
        dblDimensionsTable(6, ICII.Index) = 320.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 174
        ICII.Increment()
        ' Bore 280 starts at outside diameter 420, with a radial section of 70. Width 65 gives
        ' 45.5 in column 9.
        dblDimensionsTable(1, ICII.Index) = 280.0
        dblDimensionsTable(2, ICII.Index) = 420.0
        dblDimensionsTable(3, ICII.Index) = 65.0
        dblDimensionsTable(4, ICII.Index) = 329.0
        dblDimensionsTable(5, ICII.Index) = 369.0
        dblDimensionsTable(6, ICII.Index) = 316.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 175
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 280.0
        dblDimensionsTable(2, ICII.Index) = 500.0
        dblDimensionsTable(3, ICII.Index) = 80.0
        dblDimensionsTable(4, ICII.Index) = 360.0
        dblDimensionsTable(5, ICII.Index) = 417.0
        dblDimensionsTable(6, ICII.Index) = 340.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 176
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 280.0
        dblDimensionsTable(2, ICII.Index) = 500.0
        dblDimensionsTable(3, ICII.Index) = 130.0
        ' Width 130 on the 280 by 500 size comes with E 350, F 433 and D1 327, against 360, 417
        ' and 340 for width 80 above. Columns 4 to 6 must be edited per row.
        dblDimensionsTable(4, ICII.Index) = 350.0
        dblDimensionsTable(5, ICII.Index) = 433.0
        dblDimensionsTable(6, ICII.Index) = 327.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 177
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 280.0
        ' Outside diameter 580 closes bore 280. This is the first row with 6.0 in both radius
        ' columns. The radial section is 150, and width 175 gives 122.5 in column 9.
        dblDimensionsTable(2, ICII.Index) = 580.0
        dblDimensionsTable(3, ICII.Index) = 175.0
        dblDimensionsTable(4, ICII.Index) = 390.0
        dblDimensionsTable(5, ICII.Index) = 467.0
        dblDimensionsTable(6, ICII.Index) = 362.0
        dblDimensionsTable(7, ICII.Index) = 6.0
        dblDimensionsTable(8, ICII.Index) = 6.0

        'Boundary Increment 178
        ICII.Increment()
        ' Bore 300 starts at outside diameter 460, with a radial section of 80. Width 74 gives
        ' 51.8 in column 9.
        dblDimensionsTable(1, ICII.Index) = 300.0
        dblDimensionsTable(2, ICII.Index) = 460.0
        dblDimensionsTable(3, ICII.Index) = 74.0
        dblDimensionsTable(4, ICII.Index) = 356.0
        dblDimensionsTable(5, ICII.Index) = 402.0
        dblDimensionsTable(6, ICII.Index) = 340.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 179
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 300.0
        ' Outside diameter 540 on bore 300 gives a radial section of 120. Width 85 gives 59.5 in
        ' column 9.
        dblDimensionsTable(2, ICII.Index) = 540.0
        dblDimensionsTable(3, ICII.Index) = 85.0
        dblDimensionsTable(4, ICII.Index) = 387.0
        dblDimensionsTable(5, ICII.Index) = 451.0
        dblDimensionsTable(6, ICII.Index) = 364.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 180
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 300.0
        dblDimensionsTable(2, ICII.Index) = 540.0
        dblDimensionsTable(3, ICII.Index) = 85.0
        dblDimensionsTable(4, ICII.Index) = 387.0
        dblDimensionsTable(5, ICII.Index) = 451.0
        dblDimensionsTable(6, ICII.Index) = 364.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 181
        ICII.Increment()
        ' Bore 320 starts at outside diameter 480, with a radial section of 80. Width 74 gives
        ' 51.8 in column 9.
        dblDimensionsTable(1, ICII.Index) = 320.0
        dblDimensionsTable(2, ICII.Index) = 480.0
        dblDimensionsTable(3, ICII.Index) = 74.0
        dblDimensionsTable(4, ICII.Index) = 376.0
        dblDimensionsTable(5, ICII.Index) = 422.0
        dblDimensionsTable(6, ICII.Index) = 360.0
        dblDimensionsTable(7, ICII.Index) = 4.0
        dblDimensionsTable(8, ICII.Index) = 4.0

        'Boundary Increment 182
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 320.0
        ' Outside diameter 580 on bore 320 gives 130 of radial section. The next block widens it
        ' from 92 to 150, taking column 9 from 64.4 to 105.
        dblDimensionsTable(2, ICII.Index) = 580.0
        dblDimensionsTable(3, ICII.Index) = 92.0
        dblDimensionsTable(4, ICII.Index) = 415.0
        dblDimensionsTable(5, ICII.Index) = 485.0
        dblDimensionsTable(6, ICII.Index) = 390.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 183
        ICII.Increment()
        ' This size repeats the block above in every column except width, which goes from 92 to
        ' 150.
        dblDimensionsTable(1, ICII.Index) = 320.0
        dblDimensionsTable(2, ICII.Index) = 580.0
        dblDimensionsTable(3, ICII.Index) = 150.0
        dblDimensionsTable(4, ICII.Index) = 415.0
        dblDimensionsTable(5, ICII.Index) = 485.0
        dblDimensionsTable(6, ICII.Index) = 390.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 184
        ICII.Increment()
        ' Bore 340 starts at outside diameter 520, with a radial section of 90. Width 82 gives
        ' 57.4 in column 9.
        dblDimensionsTable(1, ICII.Index) = 340.0
        dblDimensionsTable(2, ICII.Index) = 520.0
        dblDimensionsTable(3, ICII.Index) = 82.0
        dblDimensionsTable(4, ICII.Index) = 403.0
        dblDimensionsTable(5, ICII.Index) = 455.0
        dblDimensionsTable(6, ICII.Index) = 385.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 185
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 340.0
        ' Outside diameter 620 on bore 340 gives a radial section of 140, with radii of 6.0. Width
        ' 165 gives 115.5 in column 9.
        dblDimensionsTable(2, ICII.Index) = 620.0
        dblDimensionsTable(3, ICII.Index) = 165.0
        dblDimensionsTable(4, ICII.Index) = 415.0
        dblDimensionsTable(5, ICII.Index) = 515.0
        dblDimensionsTable(6, ICII.Index) = 416.0
        dblDimensionsTable(7, ICII.Index) = 6.0
        dblDimensionsTable(8, ICII.Index) = 6.0

        'Boundary Increment 186
        ICII.Increment()
        ' Bore 360 starts at outside diameter 540, with a radial section of 90 and radii of 5.0.
        ' Width 82 gives 57.4 in column 9.
        dblDimensionsTable(1, ICII.Index) = 360.0
        dblDimensionsTable(2, ICII.Index) = 540.0
        dblDimensionsTable(3, ICII.Index) = 82.0
        dblDimensionsTable(4, ICII.Index) = 423.0
        dblDimensionsTable(5, ICII.Index) = 475.0
        dblDimensionsTable(6, ICII.Index) = 405.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 187
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 360.0
        ' Outside diameter 650 on bore 360 gives 145 of radial section. Width 170 gives 119 in
        ' column 9.
        dblDimensionsTable(2, ICII.Index) = 650.0
        dblDimensionsTable(3, ICII.Index) = 170.0
        dblDimensionsTable(4, ICII.Index) = 430.0
        dblDimensionsTable(5, ICII.Index) = 542.0
        dblDimensionsTable(6, ICII.Index) = 437.0
        dblDimensionsTable(7, ICII.Index) = 6.0
        dblDimensionsTable(8, ICII.Index) = 6.0

        'Boundary Increment 188
        ICII.Increment()
        ' Bore 380 starts at outside diameter 560, with a radial section of 90. Width 82 gives
        ' 57.4 in column 9.
        dblDimensionsTable(1, ICII.Index) = 380.0
        dblDimensionsTable(2, ICII.Index) = 560.0
        dblDimensionsTable(3, ICII.Index) = 82.0
        dblDimensionsTable(4, ICII.Index) = 443.0
        dblDimensionsTable(5, ICII.Index) = 495.0
        dblDimensionsTable(6, ICII.Index) = 425.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 189
        ICII.Increment()
        dblDimensionsTable(1, ICII.Index) = 380.0
        ' Outside diameter 680 on bore 380 gives a radial section of 150. Width 175 gives 122.5 in
        ' column 9.
        dblDimensionsTable(2, ICII.Index) = 680.0
        dblDimensionsTable(3, ICII.Index) = 175.0
        dblDimensionsTable(4, ICII.Index) = 450.0
        dblDimensionsTable(5, ICII.Index) = 567.0
        dblDimensionsTable(6, ICII.Index) = 462.0
        dblDimensionsTable(7, ICII.Index) = 6.0
        dblDimensionsTable(8, ICII.Index) = 6.0

        'Boundary Increment 190
        ICII.Increment()
        ' From this row to the end each bore has a single row: 400, 420, 440, 460, 480 and 500.
        ' This row leaves (600 - 400) / 2 = 100 of radial section.
        dblDimensionsTable(1, ICII.Index) = 400.0
        dblDimensionsTable(2, ICII.Index) = 600.0
        dblDimensionsTable(3, ICII.Index) = 90.0
        dblDimensionsTable(4, ICII.Index) = 470.0
        dblDimensionsTable(5, ICII.Index) = 527.0
        dblDimensionsTable(6, ICII.Index) = 450.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 191
        ICII.Increment()
        ' Bore 420 with outside diameter 620 gives a radial section of 100. Width 90 gives 63 in
        ' column 9.
        dblDimensionsTable(1, ICII.Index) = 420.0
        dblDimensionsTable(2, ICII.Index) = 620.0
        dblDimensionsTable(3, ICII.Index) = 90.0
        dblDimensionsTable(4, ICII.Index) = 490.0
        dblDimensionsTable(5, ICII.Index) = 547.0
        dblDimensionsTable(6, ICII.Index) = 470.0
        dblDimensionsTable(7, ICII.Index) = 5.0
        dblDimensionsTable(8, ICII.Index) = 5.0

        'Boundary Increment 192
        ICII.Increment()
        ' From this row to the last one, both radius columns hold 6.0. Bore 440 with outside
        ' diameter 650 leaves 105 of radial section.
        dblDimensionsTable(1, ICII.Index) = 440.0
        dblDimensionsTable(2, ICII.Index) = 650.0
        dblDimensionsTable(3, ICII.Index) = 94.0
        dblDimensionsTable(4, ICII.Index) = 513.0
        dblDimensionsTable(5, ICII.Index) = 574.0
        dblDimensionsTable(6, ICII.Index) = 493.0
        dblDimensionsTable(7, ICII.Index) = 6.0
        dblDimensionsTable(8, ICII.Index) = 6.0

        'Boundary Increment 193
        ICII.Increment()
        ' Bore 460 with outside diameter 680 gives a radial section of 110. Width 100 gives 70 in
        ' column 9.
        dblDimensionsTable(1, ICII.Index) = 460.0
        dblDimensionsTable(2, ICII.Index) = 680.0
        dblDimensionsTable(3, ICII.Index) = 100.0
        dblDimensionsTable(4, ICII.Index) = 537.0
        dblDimensionsTable(5, ICII.Index) = 600.0
        dblDimensionsTable(6, ICII.Index) = 516.0
        dblDimensionsTable(7, ICII.Index) = 6.0
        dblDimensionsTable(8, ICII.Index) = 6.0

        'Boundary Increment 194
        ICII.Increment()
        ' Bore 480 with outside diameter 700 gives 110 of radial section. Its width of 100 matches
        ' the rows on either side.
        dblDimensionsTable(1, ICII.Index) = 480.0
        dblDimensionsTable(2, ICII.Index) = 700.0
        dblDimensionsTable(3, ICII.Index) = 100.0
        dblDimensionsTable(4, ICII.Index) = 557.0
        dblDimensionsTable(5, ICII.Index) = 620.0
        dblDimensionsTable(6, ICII.Index) = 536.0
        dblDimensionsTable(7, ICII.Index) = 6.0
        dblDimensionsTable(8, ICII.Index) = 6.0

        'Boundary Increment 195
        ICII.Increment()
        ' This is the last size. The loop below reads ICII.Index after this block, so any size
        ' added after this point is still covered by the column 9 pass.
        dblDimensionsTable(1, ICII.Index) = 500.0
        ' The ReDim bound is 195, the same as the number of blocks. A write to a row above 195
        ' throws IndexOutOfRangeException, so a size added after this one also needs that bound
        ' raised. This row leaves (720 - 500) / 2 = 110 of radial section.
        dblDimensionsTable(2, ICII.Index) = 720.0
        dblDimensionsTable(3, ICII.Index) = 100.0
        dblDimensionsTable(4, ICII.Index) = 577.0
        dblDimensionsTable(5, ICII.Index) = 640.0
        dblDimensionsTable(6, ICII.Index) = 556.0
        dblDimensionsTable(7, ICII.Index) = 6.0
        dblDimensionsTable(8, ICII.Index) = 6.0

        'Set d2, the roller height (column 9), to .7 of the width
        For lngCount = 1 To ICII.Index
            ' Each row's column 9 is column 3 times 0.7, so the first row, width 11, gets 7.7 and
            ' the last, width 100, gets 70. Column 9 is set only here, after every block, so a
            ' width changed in any block flows into column 9 with no second edit. A column 9 value
            ' written inside a block would be overwritten by this pass. The loop starts at 1, so
            ' row 0 is left at zero.
            dblDimensionsTable(9, lngCount) = dblDimensionsTable(3, lngCount) * 0.7
        Next

        ' The loop above is the last reader of ICII.Index, so the reference is released only after
        ' that pass has finished.
        ICII = Nothing

    End Sub

End Module
