Option Strict Off
Option Explicit On

Partial Module Beams

    ''' <summary>
    ''' Loads 48 double-angle sections with the longer leg in First, the shorter leg in
    ''' Second_Renamed and the thickness in Third, plus a CL value in row 1 of dblDimensionsTable.
    ''' Entries are sorted by First, then Second_Renamed, then Third, each descending.
    ''' SetDoubleAngleShortDimensions uses the same index for the same section, so an entry added or
    ''' moved here must be added or moved there at the same position.
    ''' </summary>
    Public Sub SetDoubleAngleLongDimensions(ByRef intShapeType As Short)

        ' ReDim without Preserve allocates a new table, so anything the short-leg routine or
        ' another loader put here is lost, and the last loader called decides what the shared
        ' tables hold. The bounds are upper bounds on zero-based arrays, so this table is 2 by 49.
        ' Only row 1 and columns 1 to 48 are written, and row 0 and column 0 stay 0.
        ReDim dblDimensionsTable(1, 48)
        ' Slots 1 to 48 match columns 1 to 48 of dblDimensionsTable, and slot 0 keeps its default
        ' value. A section count other than 48 needs both bounds changed together.
        ReDim tBeamDesignationArray(48)

        ' With evaluates tBeamDesignationArray(1) once and the three member assignments go to that
        ' element, so it ends up the same as the indexed form used from entry 2 onward.
        With tBeamDesignationArray(1)
            ' Entry 1 is the largest section in every key (First 8, Second_Renamed 6, Third 1), so
            ' it opens the descending sort that the rest of the list follows.
            .First = 8
            .Second_Renamed = 6
            .Third = 1
        End With
        ' Entries 2 and 3 keep the legs of entry 1 and differ only in Third (0.75, then 0.5). This
        ' is the pattern for each leg pair: one pair, then its thicknesses from thickest to
        ' thinnest.
        tBeamDesignationArray(2).First = 8
        tBeamDesignationArray(2).Second_Renamed = 6
        ' In VB the / operator always divides in floating point, so 3 / 4 is 0.75 here. The
        ' integer-division operator \ would give 0.
        tBeamDesignationArray(2).Third = 3 / 4
        ' Entry 3 ends the 8 by 6 group. The next entry keeps First at 8 but drops Second_Renamed,
        ' which is the second sort key.
        tBeamDesignationArray(3).First = 8
        tBeamDesignationArray(3).Second_Renamed = 6
        tBeamDesignationArray(3).Third = 1 / 2
        ' Within First 8, Second_Renamed falls from 6 to 4 here, and Third starts again from 1.
        ' Thickness order resets at each new leg pair.
        tBeamDesignationArray(4).First = 8
        tBeamDesignationArray(4).Second_Renamed = 4
        tBeamDesignationArray(4).Third = 1
        tBeamDesignationArray(5).First = 8
        tBeamDesignationArray(5).Second_Renamed = 4
        tBeamDesignationArray(5).Third = 3 / 4
        tBeamDesignationArray(6).First = 8
        tBeamDesignationArray(6).Second_Renamed = 4
        tBeamDesignationArray(6).Third = 1 / 2
        ' First drops to 7 for entries 7 to 9. This group has only one shorter leg, 4, and its
        ' thicknesses start at 3/4 rather than 1.
        tBeamDesignationArray(7).First = 7
        tBeamDesignationArray(7).Second_Renamed = 4
        tBeamDesignationArray(7).Third = 3 / 4
        tBeamDesignationArray(8).First = 7
        tBeamDesignationArray(8).Second_Renamed = 4
        tBeamDesignationArray(8).Third = 1 / 2
        tBeamDesignationArray(9).First = 7
        tBeamDesignationArray(9).Second_Renamed = 4
        tBeamDesignationArray(9).Third = 3 / 8
        ' The 6 by 4 group (entries 10 to 13) has four thicknesses. Entry 11 holds 5/8 (0.625),
        ' which is the only 5/8 in the list.
        tBeamDesignationArray(10).First = 6
        tBeamDesignationArray(10).Second_Renamed = 4
        tBeamDesignationArray(10).Third = 3 / 4
        tBeamDesignationArray(11).First = 6
        tBeamDesignationArray(11).Second_Renamed = 4
        tBeamDesignationArray(11).Third = 5 / 8
        tBeamDesignationArray(12).First = 6
        tBeamDesignationArray(12).Second_Renamed = 4
        tBeamDesignationArray(12).Third = 1 / 2
        ' Entry 13 ends the 6 by 4 group at 3/8. Entries 14 and 15 keep First 6 but use the
        ' smaller shorter leg 3.5.
        tBeamDesignationArray(13).First = 6
        tBeamDesignationArray(13).Second_Renamed = 4
        tBeamDesignationArray(13).Third = 3 / 8
        tBeamDesignationArray(14).First = 6
        ' / binds tighter than +, so 3 + 1 / 2 is 3.5, not 2.
        tBeamDesignationArray(14).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(14).Third = 3 / 8
        ' 5/16 evaluates to 0.3125, the value that the CL constant 0.8125 for this entry is paired
        ' with below.
        tBeamDesignationArray(15).First = 6
        tBeamDesignationArray(15).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(15).Third = 5 / 16
        ' First 5 covers entries 16 to 23 in two leg pairs: 5 by 3.5 for entries 16 to 19 and 5 by
        ' 3 for entries 20 to 23.
        tBeamDesignationArray(16).First = 5
        tBeamDesignationArray(16).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(16).Third = 3 / 4
        tBeamDesignationArray(17).First = 5
        tBeamDesignationArray(17).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(17).Third = 1 / 2
        tBeamDesignationArray(18).First = 5
        tBeamDesignationArray(18).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(18).Third = 3 / 8
        ' Entry 19 closes the 5 by 3.5 group with 5/16. Entry 20 starts 5 by 3 at 1/2, so Third
        ' goes up again when the leg pair changes.
        tBeamDesignationArray(19).First = 5
        tBeamDesignationArray(19).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(19).Third = 5 / 16
        ' Entries 20 to 23 run 1/2, 3/8, 5/16, 1/4, so each one has a Third one step below the
        ' entry before it.
        tBeamDesignationArray(20).First = 5
        tBeamDesignationArray(20).Second_Renamed = 3
        tBeamDesignationArray(20).Third = 1 / 2
        tBeamDesignationArray(21).First = 5
        tBeamDesignationArray(21).Second_Renamed = 3
        tBeamDesignationArray(21).Third = 3 / 8
        tBeamDesignationArray(22).First = 5
        tBeamDesignationArray(22).Second_Renamed = 3
        tBeamDesignationArray(22).Third = 5 / 16
        ' Entry 23 has Third 1/4 and is the last entry whose CL row gives 0.5 (0.75 - 0.25). From
        ' entry 24 the CL level changes.
        tBeamDesignationArray(23).First = 5
        tBeamDesignationArray(23).Second_Renamed = 3
        tBeamDesignationArray(23).Third = 1 / 4
        ' Entry 24 starts First 4 with shorter leg 3.5. Its CL row gives 0.4375 rather than 0.5,
        ' even though Third is 1/2 as in several entries above.
        tBeamDesignationArray(24).First = 4
        tBeamDesignationArray(24).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(24).Third = 1 / 2
        tBeamDesignationArray(25).First = 4
        tBeamDesignationArray(25).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(25).Third = 3 / 8
        tBeamDesignationArray(26).First = 4
        tBeamDesignationArray(26).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(26).Third = 5 / 16
        tBeamDesignationArray(27).First = 4
        tBeamDesignationArray(27).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(27).Third = 1 / 4
        ' Entries 28 to 31 (4 by 3) repeat the thickness run of 24 to 27 (1/2 to 1/4), and their
        ' CL constants repeat as well.
        tBeamDesignationArray(28).First = 4
        tBeamDesignationArray(28).Second_Renamed = 3
        tBeamDesignationArray(28).Third = 1 / 2
        tBeamDesignationArray(29).First = 4
        tBeamDesignationArray(29).Second_Renamed = 3
        tBeamDesignationArray(29).Third = 3 / 8
        tBeamDesignationArray(30).First = 4
        tBeamDesignationArray(30).Second_Renamed = 3
        tBeamDesignationArray(30).Third = 5 / 16
        ' Entry 31 is the last entry with an integer First. Entries 32 to 37 use First 3.5.
        tBeamDesignationArray(31).First = 4
        tBeamDesignationArray(31).Second_Renamed = 3
        tBeamDesignationArray(31).Third = 1 / 4
        ' First is fractional from here on (3.5, and 2.5 later). With Option Strict Off, an
        ' integer field would take a rounded value without any error.
        tBeamDesignationArray(32).First = 3 + 1 / 2
        tBeamDesignationArray(32).Second_Renamed = 3
        tBeamDesignationArray(32).Third = 3 / 8
        ' Entries 32 to 34 (3.5 by 3) have no 1/2 thickness and start at 3/8.
        tBeamDesignationArray(33).First = 3 + 1 / 2
        tBeamDesignationArray(33).Second_Renamed = 3
        tBeamDesignationArray(33).Third = 5 / 16
        tBeamDesignationArray(34).First = 3 + 1 / 2
        tBeamDesignationArray(34).Second_Renamed = 3
        tBeamDesignationArray(34).Third = 1 / 4
        ' Entry 35 is the first with Second_Renamed 2.5. It is a new leg pair under First 3.5,
        ' with the same 3/8, 5/16, 1/4 run.
        tBeamDesignationArray(35).First = 3 + 1 / 2
        tBeamDesignationArray(35).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(35).Third = 3 / 8
        tBeamDesignationArray(36).First = 3 + 1 / 2
        tBeamDesignationArray(36).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(36).Third = 5 / 16
        tBeamDesignationArray(37).First = 3 + 1 / 2
        tBeamDesignationArray(37).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(37).Third = 1 / 4
        ' First 3 covers entries 38 to 44. Entries 38 to 40 (3 by 2.5) skip 5/16 and go from 3/8
        ' to 1/4 to 3/16.
        tBeamDesignationArray(38).First = 3
        tBeamDesignationArray(38).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(38).Third = 3 / 8
        tBeamDesignationArray(39).First = 3
        tBeamDesignationArray(39).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(39).Third = 1 / 4
        tBeamDesignationArray(40).First = 3
        tBeamDesignationArray(40).Second_Renamed = 2 + 1 / 2
        ' 3/16 (0.1875) is the smallest Third in the list. It appears at entries 40, 44 and 48,
        ' each ending its group.
        tBeamDesignationArray(40).Third = 3 / 16
        ' Entries 41 to 44 (3 by 2) use four thicknesses from 3/8 to 3/16, and their CL constants
        ' step down by 1/16 each (0.6875 to 0.5).
        tBeamDesignationArray(41).First = 3
        tBeamDesignationArray(41).Second_Renamed = 2
        tBeamDesignationArray(41).Third = 3 / 8
        tBeamDesignationArray(42).First = 3
        tBeamDesignationArray(42).Second_Renamed = 2
        tBeamDesignationArray(42).Third = 5 / 16
        tBeamDesignationArray(43).First = 3
        tBeamDesignationArray(43).Second_Renamed = 2
        tBeamDesignationArray(43).Third = 1 / 4
        tBeamDesignationArray(44).First = 3
        tBeamDesignationArray(44).Second_Renamed = 2
        tBeamDesignationArray(44).Third = 3 / 16
        ' Entries 45 to 48 (2.5 by 2) are the smallest legs and end the list. Their Third run
        ' matches entries 41 to 44.
        tBeamDesignationArray(45).First = 2 + 1 / 2
        tBeamDesignationArray(45).Second_Renamed = 2
        tBeamDesignationArray(45).Third = 3 / 8
        tBeamDesignationArray(46).First = 2 + 1 / 2
        tBeamDesignationArray(46).Second_Renamed = 2
        tBeamDesignationArray(46).Third = 5 / 16
        tBeamDesignationArray(47).First = 2 + 1 / 2
        tBeamDesignationArray(47).Second_Renamed = 2
        tBeamDesignationArray(47).Third = 1 / 4
        ' Entry 48 is the upper bound given to ReDim, so the array has no slot 49. An assignment
        ' to index 49 would throw IndexOutOfRangeException at run time.
        tBeamDesignationArray(48).First = 2 + 1 / 2
        tBeamDesignationArray(48).Second_Renamed = 2
        tBeamDesignationArray(48).Third = 3 / 16

        ' CL
        dblDimensionsTable(1, 1) = 1.5 - tBeamDesignationArray(1).Third
        ' Each constant in this block is paired with the Third of the same entry, so the CL value
        ' stays level within a group. Entry 1 gives 1.5 - 1 = 0.5, this entry gives 1.25 - 0.75 =
        ' 0.5, and entries 1 to 23 all give 0.5. Changing a Third above without changing its
        ' constant here shifts CL by the same amount.
        dblDimensionsTable(1, 2) = 1.25 - tBeamDesignationArray(2).Third
        ' Every CL assignment reads Third back from the array. This block therefore has to run
        ' after all 48 entries are set, or it would read the defaults left by ReDim.
        dblDimensionsTable(1, 3) = 1 - tBeamDesignationArray(3).Third
        ' The constants repeat every three entries for 1 to 6 (1.5, 1.25, 1) because the
        ' thicknesses also repeat (1, 3/4, 1/2) across the 8 by 6 and 8 by 4 groups.
        dblDimensionsTable(1, 4) = 1.5 - tBeamDesignationArray(4).Third
        dblDimensionsTable(1, 5) = 1.25 - tBeamDesignationArray(5).Third
        dblDimensionsTable(1, 6) = 1 - tBeamDesignationArray(6).Third
        dblDimensionsTable(1, 7) = 1.25 - tBeamDesignationArray(7).Third
        dblDimensionsTable(1, 8) = 1 - tBeamDesignationArray(8).Third
        ' 0.875 - 0.375 = 0.5. Entries 7 to 9 keep CL at 0.5 even though this group starts at 3/4
        ' instead of 1.
        dblDimensionsTable(1, 9) = 0.875 - tBeamDesignationArray(9).Third
        dblDimensionsTable(1, 10) = 1.25 - tBeamDesignationArray(10).Third
        ' 1.125 - 0.625 = 0.5. This is the only constant of 1.125, and it matches the only 5/8
        ' thickness.
        dblDimensionsTable(1, 11) = 1.125 - tBeamDesignationArray(11).Third
        dblDimensionsTable(1, 12) = 1 - tBeamDesignationArray(12).Third
        dblDimensionsTable(1, 13) = 0.875 - tBeamDesignationArray(13).Third
        dblDimensionsTable(1, 14) = 0.875 - tBeamDesignationArray(14).Third
        ' 0.8125 - 0.3125 = 0.5. Both values are sixteenths and can be held exactly in binary
        ' floating point, so the difference has no rounding residue.
        dblDimensionsTable(1, 15) = 0.8125 - tBeamDesignationArray(15).Third
        dblDimensionsTable(1, 16) = 1.25 - tBeamDesignationArray(16).Third
        dblDimensionsTable(1, 17) = 1 - tBeamDesignationArray(17).Third
        dblDimensionsTable(1, 18) = 0.875 - tBeamDesignationArray(18).Third
        dblDimensionsTable(1, 19) = 0.8125 - tBeamDesignationArray(19).Third
        dblDimensionsTable(1, 20) = 1 - tBeamDesignationArray(20).Third
        dblDimensionsTable(1, 21) = 0.875 - tBeamDesignationArray(21).Third
        dblDimensionsTable(1, 22) = 0.8125 - tBeamDesignationArray(22).Third
        ' This is the last column of the 0.5 band. The next constant, 0.9375, is 1/16 more than
        ' the 0.875 that would keep entry 24 at 0.5.
        dblDimensionsTable(1, 23) = 0.75 - tBeamDesignationArray(23).Third
        ' Entries 24 to 37 give 0.4375, for example 0.9375 - 0.5 here and 0.6875 - 0.25 for entry
        ' 27.
        dblDimensionsTable(1, 24) = 0.9375 - tBeamDesignationArray(24).Third
        ' 0.8125 - 0.375 = 0.4375. The same constant gave 0.5 for entry 15 because its Third there
        ' was 0.3125.
        dblDimensionsTable(1, 25) = 0.8125 - tBeamDesignationArray(25).Third
        dblDimensionsTable(1, 26) = 0.75 - tBeamDesignationArray(26).Third
        dblDimensionsTable(1, 27) = 0.6875 - tBeamDesignationArray(27).Third
        ' Columns 28 to 31 copy the constants of columns 24 to 27 because the two groups share the
        ' same four thicknesses.
        dblDimensionsTable(1, 28) = 0.9375 - tBeamDesignationArray(28).Third
        dblDimensionsTable(1, 29) = 0.8125 - tBeamDesignationArray(29).Third
        dblDimensionsTable(1, 30) = 0.75 - tBeamDesignationArray(30).Third
        dblDimensionsTable(1, 31) = 0.6875 - tBeamDesignationArray(31).Third
        ' Entry 32 changes First from 4 to 3.5 but stays in the 0.4375 band: 0.8125 - 0.375.
        dblDimensionsTable(1, 32) = 0.8125 - tBeamDesignationArray(32).Third
        dblDimensionsTable(1, 33) = 0.75 - tBeamDesignationArray(33).Third
        dblDimensionsTable(1, 34) = 0.6875 - tBeamDesignationArray(34).Third
        ' Entries 35 to 37 reuse the constants of 32 to 34 (0.8125, 0.75, 0.6875), and their
        ' thicknesses match entry for entry.
        dblDimensionsTable(1, 35) = 0.8125 - tBeamDesignationArray(35).Third
        dblDimensionsTable(1, 36) = 0.75 - tBeamDesignationArray(36).Third
        dblDimensionsTable(1, 37) = 0.6875 - tBeamDesignationArray(37).Third
        ' Entries 38 to 40 give 0.375: 0.75 - 0.375, then 0.625 - 0.25, then 0.5625 - 0.1875.
        dblDimensionsTable(1, 38) = 0.75 - tBeamDesignationArray(38).Third
        ' 0.625 - 0.25 = 0.375. Entry 38 to 39 steps Third down by 1/8, so the constant also drops
        ' by 1/8 to hold the level.
        dblDimensionsTable(1, 39) = 0.625 - tBeamDesignationArray(39).Third
        dblDimensionsTable(1, 40) = 0.5625 - tBeamDesignationArray(40).Third
        ' Entries 41 to 48 give 0.3125, for example 0.6875 - 0.375 here and 0.5 - 0.1875 for entry
        ' 44.
        dblDimensionsTable(1, 41) = 0.6875 - tBeamDesignationArray(41).Third
        ' 0.625 - 0.3125 = 0.3125. Within the last band each constant is 1/16 below the one before
        ' it, as is each Third.
        dblDimensionsTable(1, 42) = 0.625 - tBeamDesignationArray(42).Third
        dblDimensionsTable(1, 43) = 0.5625 - tBeamDesignationArray(43).Third
        ' 0.5 - 0.1875 = 0.3125. This is the smallest constant in the row and it sits on a 3/16
        ' entry.
        dblDimensionsTable(1, 44) = 0.5 - tBeamDesignationArray(44).Third
        ' Columns 45 to 48 repeat the constants of 41 to 44 exactly, so they also give 0.3125 for
        ' each entry.
        dblDimensionsTable(1, 45) = 0.6875 - tBeamDesignationArray(45).Third
        dblDimensionsTable(1, 46) = 0.625 - tBeamDesignationArray(46).Third
        dblDimensionsTable(1, 47) = 0.5625 - tBeamDesignationArray(47).Third
        ' Column 48 is the last one the ReDim bounds allow, and it closes the CL row with 0.5 -
        ' 0.1875 = 0.3125.
        dblDimensionsTable(1, 48) = 0.5 - tBeamDesignationArray(48).Third

    End Sub

    ''' <summary>
    ''' Holds the same 48 sections as SetDoubleAngleLongDimensions at the same indexes, with First
    ''' and Second_Renamed swapped, so index 1 is 6 by 8 here and 8 by 6 there. The order follows
    ''' the long-leg table, so First is not sorted here: entry 23 has 3 and entry 24 has 3.5.
    ''' </summary>
    Public Sub SetDoubleAngleShortDimensions(ByRef intShapeType As Short)

        ' This replaces whatever the long-leg routine loaded, so these shared tables hold only one
        ' orientation at a time.
        ReDim dblDimensionsTable(1, 48)
        ' Slot 0 stays unset as in the long-leg routine, and slots 1 to 48 line up with columns 1
        ' to 48 of the CL row below.
        ReDim tBeamDesignationArray(48)

        ' Third at each index equals the long-leg entry at the same index; only the two legs trade
        ' places.
        With tBeamDesignationArray(1)
            ' Entry 1 is stored with the shorter leg 6 in First and the longer leg 8 in
            ' Second_Renamed.
            .First = 6
            .Second_Renamed = 8
            .Third = 1
        End With
        ' As in the long-leg list, entries 2 and 3 differ from entry 1 only in Third.
        tBeamDesignationArray(2).First = 6
        tBeamDesignationArray(2).Second_Renamed = 8
        tBeamDesignationArray(2).Third = 3 / 4
        tBeamDesignationArray(3).First = 6
        tBeamDesignationArray(3).Second_Renamed = 8
        tBeamDesignationArray(3).Third = 1 / 2
        ' First drops from 6 to 4 while Second_Renamed stays 8. The order here runs by
        ' Second_Renamed descending, then First descending, then Third descending.
        tBeamDesignationArray(4).First = 4
        tBeamDesignationArray(4).Second_Renamed = 8
        tBeamDesignationArray(4).Third = 1
        tBeamDesignationArray(5).First = 4
        tBeamDesignationArray(5).Second_Renamed = 8
        tBeamDesignationArray(5).Third = 3 / 4
        tBeamDesignationArray(6).First = 4
        tBeamDesignationArray(6).Second_Renamed = 8
        tBeamDesignationArray(6).Third = 1 / 2
        ' Second_Renamed falls to 7, and First stays at 4 from entry 4 through entry 13.
        tBeamDesignationArray(7).First = 4
        tBeamDesignationArray(7).Second_Renamed = 7
        tBeamDesignationArray(7).Third = 3 / 4
        tBeamDesignationArray(8).First = 4
        tBeamDesignationArray(8).Second_Renamed = 7
        tBeamDesignationArray(8).Third = 1 / 2
        tBeamDesignationArray(9).First = 4
        tBeamDesignationArray(9).Second_Renamed = 7
        tBeamDesignationArray(9).Third = 3 / 8
        ' Entries 10 to 15 share Second_Renamed 6. First goes 4, 4, 4, 4, 3.5, 3.5 within that
        ' group.
        tBeamDesignationArray(10).First = 4
        tBeamDesignationArray(10).Second_Renamed = 6
        tBeamDesignationArray(10).Third = 3 / 4
        tBeamDesignationArray(11).First = 4
        tBeamDesignationArray(11).Second_Renamed = 6
        tBeamDesignationArray(11).Third = 5 / 8
        tBeamDesignationArray(12).First = 4
        tBeamDesignationArray(12).Second_Renamed = 6
        tBeamDesignationArray(12).Third = 1 / 2
        tBeamDesignationArray(13).First = 4
        tBeamDesignationArray(13).Second_Renamed = 6
        tBeamDesignationArray(13).Third = 3 / 8
        ' First falls to 3.5 under the same longer leg 6, so it follows the second sort key here.
        tBeamDesignationArray(14).First = 3 + 1 / 2
        tBeamDesignationArray(14).Second_Renamed = 6
        tBeamDesignationArray(14).Third = 3 / 8
        tBeamDesignationArray(15).First = 3 + 1 / 2
        tBeamDesignationArray(15).Second_Renamed = 6
        tBeamDesignationArray(15).Third = 5 / 16
        ' Second_Renamed 5 covers entries 16 to 23, with First 3.5 for four entries and then 3 for
        ' four.
        tBeamDesignationArray(16).First = 3 + 1 / 2
        tBeamDesignationArray(16).Second_Renamed = 5
        tBeamDesignationArray(16).Third = 3 / 4
        tBeamDesignationArray(17).First = 3 + 1 / 2
        tBeamDesignationArray(17).Second_Renamed = 5
        tBeamDesignationArray(17).Third = 1 / 2
        tBeamDesignationArray(18).First = 3 + 1 / 2
        tBeamDesignationArray(18).Second_Renamed = 5
        tBeamDesignationArray(18).Third = 3 / 8
        tBeamDesignationArray(19).First = 3 + 1 / 2
        tBeamDesignationArray(19).Second_Renamed = 5
        tBeamDesignationArray(19).Third = 5 / 16
        ' Entry 20 lowers First to 3 under the same Second_Renamed, and Third goes back up to 1/2
        ' for the new pair.
        tBeamDesignationArray(20).First = 3
        tBeamDesignationArray(20).Second_Renamed = 5
        tBeamDesignationArray(20).Third = 1 / 2
        tBeamDesignationArray(21).First = 3
        tBeamDesignationArray(21).Second_Renamed = 5
        tBeamDesignationArray(21).Third = 3 / 8
        tBeamDesignationArray(22).First = 3
        tBeamDesignationArray(22).Second_Renamed = 5
        tBeamDesignationArray(22).Third = 5 / 16
        tBeamDesignationArray(23).First = 3
        tBeamDesignationArray(23).Second_Renamed = 5
        tBeamDesignationArray(23).Third = 1 / 4
        ' First goes back up to 3.5 because Second_Renamed, the leading key, drops from 5 to 4 at
        ' this entry.
        tBeamDesignationArray(24).First = 3 + 1 / 2
        tBeamDesignationArray(24).Second_Renamed = 4
        tBeamDesignationArray(24).Third = 1 / 2
        tBeamDesignationArray(25).First = 3 + 1 / 2
        tBeamDesignationArray(25).Second_Renamed = 4
        tBeamDesignationArray(25).Third = 3 / 8
        tBeamDesignationArray(26).First = 3 + 1 / 2
        tBeamDesignationArray(26).Second_Renamed = 4
        tBeamDesignationArray(26).Third = 5 / 16
        tBeamDesignationArray(27).First = 3 + 1 / 2
        tBeamDesignationArray(27).Second_Renamed = 4
        tBeamDesignationArray(27).Third = 1 / 4
        ' Entries 28 to 31 keep Second_Renamed 4 with First 3, which follows the same pattern as
        ' entries 20 to 23 under 5.
        tBeamDesignationArray(28).First = 3
        tBeamDesignationArray(28).Second_Renamed = 4
        tBeamDesignationArray(28).Third = 1 / 2
        tBeamDesignationArray(29).First = 3
        tBeamDesignationArray(29).Second_Renamed = 4
        tBeamDesignationArray(29).Third = 3 / 8
        tBeamDesignationArray(30).First = 3
        tBeamDesignationArray(30).Second_Renamed = 4
        tBeamDesignationArray(30).Third = 5 / 16
        tBeamDesignationArray(31).First = 3
        tBeamDesignationArray(31).Second_Renamed = 4
        tBeamDesignationArray(31).Third = 1 / 4
        ' From here the two legs differ by only 0.5 or 1. First 3 with Second_Renamed 3.5 is the
        ' swap of long-leg entry 32.
        tBeamDesignationArray(32).First = 3
        tBeamDesignationArray(32).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(32).Third = 3 / 8
        tBeamDesignationArray(33).First = 3
        tBeamDesignationArray(33).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(33).Third = 5 / 16
        tBeamDesignationArray(34).First = 3
        tBeamDesignationArray(34).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(34).Third = 1 / 4
        ' First 2.5 first appears at entry 35, still under Second_Renamed 3.5.
        tBeamDesignationArray(35).First = 2 + 1 / 2
        tBeamDesignationArray(35).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(35).Third = 3 / 8
        tBeamDesignationArray(36).First = 2 + 1 / 2
        tBeamDesignationArray(36).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(36).Third = 5 / 16
        tBeamDesignationArray(37).First = 2 + 1 / 2
        tBeamDesignationArray(37).Second_Renamed = 3 + 1 / 2
        tBeamDesignationArray(37).Third = 1 / 4
        ' Entries 38 to 44 share Second_Renamed 3, with First 2.5 and then 2.
        tBeamDesignationArray(38).First = 2 + 1 / 2
        tBeamDesignationArray(38).Second_Renamed = 3
        tBeamDesignationArray(38).Third = 3 / 8
        tBeamDesignationArray(39).First = 2 + 1 / 2
        tBeamDesignationArray(39).Second_Renamed = 3
        tBeamDesignationArray(39).Third = 1 / 4
        tBeamDesignationArray(40).First = 2 + 1 / 2
        tBeamDesignationArray(40).Second_Renamed = 3
        tBeamDesignationArray(40).Third = 3 / 16
        ' First 2 is the smallest shorter leg and runs from entry 41 to the end.
        tBeamDesignationArray(41).First = 2
        tBeamDesignationArray(41).Second_Renamed = 3
        tBeamDesignationArray(41).Third = 3 / 8
        tBeamDesignationArray(42).First = 2
        tBeamDesignationArray(42).Second_Renamed = 3
        tBeamDesignationArray(42).Third = 5 / 16
        tBeamDesignationArray(43).First = 2
        tBeamDesignationArray(43).Second_Renamed = 3
        tBeamDesignationArray(43).Third = 1 / 4
        tBeamDesignationArray(44).First = 2
        tBeamDesignationArray(44).Second_Renamed = 3
        tBeamDesignationArray(44).Third = 3 / 16
        ' The last group has Second_Renamed 2.5, the smallest longer leg, which ends the
        ' descending leading key.
        tBeamDesignationArray(45).First = 2
        tBeamDesignationArray(45).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(45).Third = 3 / 8
        tBeamDesignationArray(46).First = 2
        tBeamDesignationArray(46).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(46).Third = 5 / 16
        tBeamDesignationArray(47).First = 2
        tBeamDesignationArray(47).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(47).Third = 1 / 4
        ' Entry 48 is the last slot the ReDim bound allows, matching the long-leg list.
        tBeamDesignationArray(48).First = 2
        tBeamDesignationArray(48).Second_Renamed = 2 + 1 / 2
        tBeamDesignationArray(48).Third = 3 / 16

        ' CL
        dblDimensionsTable(1, 1) = 1.5 - tBeamDesignationArray(1).Third
        ' This CL row matches the long-leg one because it depends only on Third, which is the same
        ' per index. It gives 0.5 for entries 1 to 23, 0.4375 for 24 to 37, 0.375 for 38 to 40 and
        ' 0.3125 for 41 to 48. A constant or thickness changed in one routine has to be changed in
        ' the other to keep both orientations equal.
        dblDimensionsTable(1, 2) = 1.25 - tBeamDesignationArray(2).Third
        ' As in the long-leg routine, these rows read Third from the array just filled. They must
        ' follow the assignments above.
        dblDimensionsTable(1, 3) = 1 - tBeamDesignationArray(3).Third
        dblDimensionsTable(1, 4) = 1.5 - tBeamDesignationArray(4).Third
        dblDimensionsTable(1, 5) = 1.25 - tBeamDesignationArray(5).Third
        dblDimensionsTable(1, 6) = 1 - tBeamDesignationArray(6).Third
        dblDimensionsTable(1, 7) = 1.25 - tBeamDesignationArray(7).Third
        dblDimensionsTable(1, 8) = 1 - tBeamDesignationArray(8).Third
        dblDimensionsTable(1, 9) = 0.875 - tBeamDesignationArray(9).Third
        dblDimensionsTable(1, 10) = 1.25 - tBeamDesignationArray(10).Third
        ' 1.125 - 0.625 = 0.5. The constant is tied to the single 5/8 entry at index 11 in both
        ' routines.
        dblDimensionsTable(1, 11) = 1.125 - tBeamDesignationArray(11).Third
        dblDimensionsTable(1, 12) = 1 - tBeamDesignationArray(12).Third
        dblDimensionsTable(1, 13) = 0.875 - tBeamDesignationArray(13).Third
        dblDimensionsTable(1, 14) = 0.875 - tBeamDesignationArray(14).Third
        ' 0.8125 - 0.3125 = 0.5. Entry 15 here is 3.5 by 6, but CL ignores both legs.
        dblDimensionsTable(1, 15) = 0.8125 - tBeamDesignationArray(15).Third
        dblDimensionsTable(1, 16) = 1.25 - tBeamDesignationArray(16).Third
        dblDimensionsTable(1, 17) = 1 - tBeamDesignationArray(17).Third
        dblDimensionsTable(1, 18) = 0.875 - tBeamDesignationArray(18).Third
        dblDimensionsTable(1, 19) = 0.8125 - tBeamDesignationArray(19).Third
        dblDimensionsTable(1, 20) = 1 - tBeamDesignationArray(20).Third
        dblDimensionsTable(1, 21) = 0.875 - tBeamDesignationArray(21).Third
        dblDimensionsTable(1, 22) = 0.8125 - tBeamDesignationArray(22).Third
        dblDimensionsTable(1, 23) = 0.75 - tBeamDesignationArray(23).Third
        ' 0.9375 - 0.5 = 0.4375 begins the second band at the same index as in the long-leg
        ' routine.
        dblDimensionsTable(1, 24) = 0.9375 - tBeamDesignationArray(24).Third
        dblDimensionsTable(1, 25) = 0.8125 - tBeamDesignationArray(25).Third
        dblDimensionsTable(1, 26) = 0.75 - tBeamDesignationArray(26).Third
        dblDimensionsTable(1, 27) = 0.6875 - tBeamDesignationArray(27).Third
        dblDimensionsTable(1, 28) = 0.9375 - tBeamDesignationArray(28).Third
        dblDimensionsTable(1, 29) = 0.8125 - tBeamDesignationArray(29).Third
        dblDimensionsTable(1, 30) = 0.75 - tBeamDesignationArray(30).Third
        dblDimensionsTable(1, 31) = 0.6875 - tBeamDesignationArray(31).Third
        dblDimensionsTable(1, 32) = 0.8125 - tBeamDesignationArray(32).Third
        dblDimensionsTable(1, 33) = 0.75 - tBeamDesignationArray(33).Third
        dblDimensionsTable(1, 34) = 0.6875 - tBeamDesignationArray(34).Third
        dblDimensionsTable(1, 35) = 0.8125 - tBeamDesignationArray(35).Third
        dblDimensionsTable(1, 36) = 0.75 - tBeamDesignationArray(36).Third
        dblDimensionsTable(1, 37) = 0.6875 - tBeamDesignationArray(37).Third
        ' 0.75 - 0.375 = 0.375 starts the three-entry band covering entries 38 to 40.
        dblDimensionsTable(1, 38) = 0.75 - tBeamDesignationArray(38).Third
        dblDimensionsTable(1, 39) = 0.625 - tBeamDesignationArray(39).Third
        dblDimensionsTable(1, 40) = 0.5625 - tBeamDesignationArray(40).Third
        ' 0.6875 - 0.375 = 0.3125 starts the last band, which runs to column 48.
        dblDimensionsTable(1, 41) = 0.6875 - tBeamDesignationArray(41).Third
        dblDimensionsTable(1, 42) = 0.625 - tBeamDesignationArray(42).Third
        dblDimensionsTable(1, 43) = 0.5625 - tBeamDesignationArray(43).Third
        dblDimensionsTable(1, 44) = 0.5 - tBeamDesignationArray(44).Third
        dblDimensionsTable(1, 45) = 0.6875 - tBeamDesignationArray(45).Third
        dblDimensionsTable(1, 46) = 0.625 - tBeamDesignationArray(46).Third
        dblDimensionsTable(1, 47) = 0.5625 - tBeamDesignationArray(47).Third
        ' The final column gives 0.5 - 0.1875 = 0.3125, the same value as column 48 of the
        ' long-leg row.
        dblDimensionsTable(1, 48) = 0.5 - tBeamDesignationArray(48).Third

    End Sub

End Module
