Option Strict On
Option Explicit On
Option Infer Off

''' <summary>
''' Holds the attribute numbers for the shared dimension table and the routines that fill it. The
''' first index of the table selects an attribute through the CFS_TBL_* constants; the second
''' selects a catalogue size. Every Set routine reallocates the whole table, so it holds one section
''' family at a time, and whichever routine ran last decides what a lookup returns.
''' </summary>
Module ColdFormedSteels

#Region "Variables"

    ''' <summary>
    ''' Attribute numbers start at 1, and no routine here writes index 0 of the first dimension.
    ''' This slot holds height for C, Z and box sections. It holds leg A in the angle tables and the
    ''' flange width in the hat table, so its meaning depends on which family was loaded.
    ''' </summary>
    Public Const CFS_TBL_HEIGHT As Short = 1S
    ''' <summary>
    ''' Holds leg B in the angle tables and the stiff width in the hat table. For angles it always
    ''' equals the value in the height slot.
    ''' </summary>
    Public Const CFS_TBL_WIDTH As Short = 2S
    ''' <summary>
    ''' Thickness is usually what separates sizes that share height and width. Sizes 1 to 4 of the
    ''' lipped C table are all 16 by 3.75 and differ only in running 0.135, 0.105, 0.09, 0.075.
    ''' </summary>
    Public Const CFS_TBL_THICKNESS As Short = 3S
    ''' <summary>
    ''' Slots 1 to 4 are written by every built-in routine. These four are the only attributes that
    ''' exist whichever built-in family is loaded.
    ''' </summary>
    Public Const CFS_TBL_FILLET_RADIUS As Short = 4S
    ''' <summary>
    ''' Only routines that pass a first bound of at least 5 have this slot: C with lips, Z with
    ''' lips, angles with lips and hat sections. After C or Z without lips, angles without lips, or
    ''' box sections the first bound is 4, so reading this index raises IndexOutOfRangeException.
    ''' Callers have to know which family is loaded before reading it. In the hat table this slot
    ''' carries the lip width.
    ''' </summary>
    Public Const CFS_TBL_LIP_LENGTH As Short = 5S
    ''' <summary>
    ''' Only SetZSectionsWithLipsDimensions allocates a sixth attribute. This index is valid after
    ''' that routine, or after file data whose first entry has at least six values. After any other
    ''' built-in routine the first bound is 5 or 4, and using this index raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Const CFS_TBL_LIP_ANGLE As Short = 6S

#End Region

#Region "Methods"

    ''' <summary>
    ''' Replaces the shared table with sizes taken from file data, one list entry per size. The
    ''' layout matches the built-in routines: attribute first, size second, both counted from 1. A
    ''' list of 20 entries of five values each gives the same shape as
    ''' SetEqualLegAnglesWithLipsDimensions.
    ''' </summary>
    Public Sub SetDimensionsFromFileData(ByVal beamList As FileDataList)

        ' fileData has two jobs. Before the loops it points at entry 0 so the attribute count can
        ' be read from it. Inside the outer loop it is pointed at each entry in turn, so on the
        ' first pass it points at entry 0 a second time. Only the Data of the entry it currently
        ' refers to is read, and nothing is written back to the list.
        Dim fileData As FileData
        ' It is declared without a value, so it is 0 until the If block assigns it, and an empty
        ' list leaves it unused. Inside the block it is both the second ReDim bound and the last
        ' value of the outer loop, which is why the last entry lands exactly on the top index of
        ' the second dimension. Example: 12 entries give a bound of 12, and the last pass of the
        ' loop writes size 12.
        Dim fileDataRow As Integer
        ' This is also 0 until assigned. Inside the block it has three uses: the first ReDim
        ' bound, the guard that skips writing when the first entry has no values, and the last
        ' value of the inner loop. Because all three read this one variable, the table has exactly
        ' one attribute row per value read, and a later entry with more values cannot widen the
        ' table. Example: a first entry of four values gives rows 1 to 4, the same shape the
        ' unlipped built-in routines produce.
        Dim fileDataColumn As Integer

        ' An empty list returns without reallocating. The family loaded last stays in the table
        ' unchanged, not cleared.
        If beamList.Count > 0 Then
            ' Only the first entry decides how many attributes every size gets. Each later entry
            ' must carry at least that many values, because the inner loop reads exactly that many
            ' from every entry. Any values past that count, in any entry, are never read.
            fileData = beamList.List(0)
            ' This is the number of list entries, so it becomes the number of sizes (the second
            ' bound), whatever the variable name suggests.
            fileDataRow = beamList.Count
            ' This is the number of values in the first entry, so it becomes the number of
            ' attributes (the first bound).
            fileDataColumn = fileData.Data.Count
            ' ReDim without Preserve throws away whatever family was loaded before. It then sizes
            ' the table from the file: the first bound is the number of values in the first entry,
            ' and the second bound is the number of entries. For three entries of five values each
            ' the bounds are (5, 3). Index 0 in both dimensions stays at its default, because both
            ' loops below start at 1.
            ReDim dblDimensionsTable(fileDataColumn, fileDataRow)
            ' tableColumn walks the list entries and fills the second index, which is the size.
            ' tableRow walks each entry's values and fills the first index, which is the
            ' attribute. The list is read from position 0 while sizes are stored from 1, hence the
            ' minus one. Example: with four entries, list item 3 becomes size 4.
            For tableColumn As Integer = 1 To fileDataRow
                ' Both loop limits were fixed before the loops began, so the shape of the table is
                ' already settled. This line only picks which entry supplies the values for the
                ' size being written. With three entries, passes 1, 2 and 3 read List(0), List(1)
                ' and List(2). Reordering the list therefore renumbers the sizes, and a size index
                ' kept from an earlier load would then point at a different entry.
                fileData = beamList.List(tableColumn - 1)
                ' If the first entry has no values, the table is still reallocated, to bounds (0,
                ' n), and nothing is written. Every CFS_TBL_* constant is then above the first
                ' bound, so no attribute can be read until another routine reloads the table.
                If fileDataColumn > 0 Then
                    ' For each size, the attributes are written in ascending order, from (1, n) up
                    ' to (fileDataColumn, n), before the next size starts. With five values per
                    ' entry and 20 entries the body runs 100 times, one write per cell from (1, 1)
                    ' to (5, 20). The outer loop goes by size and this inner loop by attribute,
                    ' the reverse of how the built-in routines fill the table one attribute block
                    ' at a time. The finished layout is the same either way.
                    For tableRow As Integer = 1 To fileDataColumn
                        ' Value k of an entry's Data, counted from 0, lands in attribute slot k +
                        ' 1. So the file must list its values in the order of the CFS_TBL_*
                        ' constants: height, width, thickness, fillet radius, lip length, lip
                        ' angle. Example: the fourth value of the second entry goes to (4, 2),
                        ' which is the fillet radius of size 2.
                        dblDimensionsTable(tableRow, tableColumn) = fileData.Data.Item(tableRow - 1)
                    Next
                End If
            Next
        End If

    End Sub

    'Sets the C-sections with lips 
    Public Sub SetCSectionsWithLipsDimensions()
        ' The counter supplies the size index for every assignment below. Each attribute block
        ' sets Index back to 0 first, so the nth value in one block belongs to the same size as
        ' the nth value in every other block.
        Dim increment As New ICIncrement
        ' A first bound of 5 makes room for the lip length but not the lip angle, so
        ' CFS_TBL_LIP_ANGLE cannot be read after this routine. The second bound of 73 matches the
        ' 73 heights written below. Adding or removing a size means editing each attribute block
        ' and this bound together.
        ReDim dblDimensionsTable(5, 73)
        ' Starting from 0 here, and again before each later block, keeps the blocks aligned.
        ' Leaving out a reset would make that block continue from where the previous one stopped,
        ' instead of starting again at the first size.
        increment.Index = 0
        'Height
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 16
        ' Size 2. By the numbering used throughout this module, the unlabelled assignment just
        ' above writes size 1, and each later assignment in the block writes the next size. So the
        ' nth assignment of every attribute block is size n. Sizes 1 to 4 form the 16-high group,
        ' the only height in this table with four heavy gauges rather than five.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 16
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 16
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 16
        ' Size 5 starts the 14-high group, sizes 5 to 9. Here the heavy gauges run to five values
        ' by adding 0.06, and every later heavy run in this table has that same length. Each of
        ' the five sizes pairs with width 3.75, radius 0.25 and lip 0.5. Size 9, for example,
        ' reads height 14, width 3.75, thickness 0.06, radius 0.25 and lip 0.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        ' Size 10 starts the seven 12-high sizes, 10 to 16. A search by height alone returns all
        ' seven, so width or thickness has to narrow it. Sizes 10 to 14 carry the heavy gauges
        ' 0.135 to 0.06, and sizes 15 and 16 carry the light gauges 0.102 and 0.071.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        ' Sizes 17 to 21 are 11 high. Like the 14-high group, this height has only the five heavy
        ' gauges and a single width of 3.75, with no narrow companions, so height and thickness
        ' together pick out one size. Size 17 reads height 11, width 3.75, thickness 0.135, radius
        ' 0.25 and lip 0.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        ' Size 22 starts the eight 10-high sizes, 22 to 29. Sizes 22 to 26 are 3 wide, with the
        ' heavy gauges and radius 0.25. Sizes 27 to 29 are 1.625 wide, with gauges 0.102, 0.071
        ' and 0.057 and radii 0.194, 0.136 and 0.108. Size 27 reads height 10, width 1.625,
        ' thickness 0.102, radius 0.194 and lip 0.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        ' Sizes 30 to 34 are 9 high. All five are 3 wide, with the heavy gauges, radius 0.25 and
        ' lip 0.5, so within this group only thickness changes from size to size.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        ' Sizes 35 to 38 are 8 high. All four are narrow, 1.625 wide, with gauges 0.102 down to
        ' 0.045 and radii 0.194, 0.136, 0.108 and 0.0938. This is the first group with no
        ' heavy-gauge member. Size 36 reads height 8, width 1.625, thickness 0.071, radius 0.136
        ' and lip 0.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        ' Sizes 39 to 43 are 5.5 high and again all 1.625 wide. Their five gauges run from 0.102
        ' to 0.035. Size 43 is the first to reach 0.035, the thinnest gauge in this table, and its
        ' radius, 0.0938, is the same as that of the 0.045 size just before it.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        ' Size 44 starts the 4-high group: nine sizes, 44 to 52, as many as the 3-high group.
        ' Sizes 44 to 48 are 4 wide with heavy gauges. Sizes 49 to 52 are 1.625 wide with gauges
        ' 0.071 to 0.035, radius 0.1875 and the shorter 0.375 lip. Size 50 reads height 4, width
        ' 1.625, thickness 0.057, radius 0.1875 and lip 0.375.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Sizes 53 to 56 are 3.5 high. They share width 1.625 and gauges 0.071 to 0.035 with sizes
        ' 49 to 52, yet they take radii 0.136, 0.108, 0.0938 and 0.0938 and a lip of 0.5. The two
        ' groups therefore cannot be treated as one pattern. Size 53 reads height 3.5, width
        ' 1.625, thickness 0.071, radius 0.136 and lip 0.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        ' Size 57 starts the 3-high group, sizes 57 to 65, which splits the same way as the 4-high
        ' group. Sizes 57 to 61 are 3 wide with heavy gauges, and sizes 62 to 65 are 1.625 wide
        ' with gauges 0.071 to 0.035. Size 62 is also where the final run of 0.375 lips begins, so
        ' it reads height 3, width 1.625, thickness 0.071, radius 0.136 and lip 0.375.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        ' Sizes 66 to 69 are 2.5 high, with width 1.625, gauges 0.071 to 0.035, radii 0.136,
        ' 0.108, 0.0938 and 0.0938, and lip 0.375. These are the same four rows as sizes 62 to 65
        ' in every attribute except height.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        ' The last four sizes, 70 to 73, are 1.5 high. The block has to end on size 73 because
        ' that is the second ReDim bound. One more assignment would try index 74 and raise
        ' IndexOutOfRangeException. One fewer would leave size 73 at the default value of the
        ' table.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        'Width
        increment.Index = 0
        ' Width is paired with height by position only and does not follow it. Inside the 12
        ' group, sizes 15 and 16 are 1.625 while sizes 10 to 14 are 3.75. The 10 group splits into
        ' 3 for sizes 22 to 26 and 1.625 for sizes 27 to 29. A size is identified by its index,
        ' not by its height and width.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        ' Size 2. Sizes 1 to 14 are all 3.75 wide, which covers the 16-high and 14-high groups and
        ' the first five 12-high sizes.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        ' Size 15 is the first 1.625 value. Size 16 follows at the same width, and size 17 returns
        ' to 3.75. Because width rises again after falling, a search over this block cannot stop
        ' at the first value smaller than the one sought.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        ' Sizes 17 to 21, the five 11-high sizes, are all 3.75 wide.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        ' Sizes 22 to 26 are the first sizes at width 3, the heavy half of the 10-high group.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        ' Sizes 27 to 29 are at 1.625, the light half of the 10-high group. The next value, 3,
        ' belongs to size 30 and the 9-high group.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        ' Sizes 30 to 34 make up the whole 9-high group, at width 3.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        ' Nine sizes, 35 to 43, are at 1.625, spanning both the 8-high and the 5.5-high groups.
        ' None of these sizes has a heavy gauge.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        ' Sizes 44 to 48 are the only ones at width 4, the widest value in this table. Size 44
        ' reads height 4, width 4, thickness 0.135, radius 0.25 and lip 0.5.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        ' Sizes 49 to 56 at 1.625 cover the narrow half of the 4-high group and all four 3.5-high
        ' sizes.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        ' Sizes 57 to 61 at width 3 are the heavy half of the 3-high group, and they are the last
        ' sizes in the table wider than 1.625.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        ' Sizes 62 to 73 are twelve sizes in a row at 1.625. The block ends on size 73, as the
        ' height block does.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        'Thickness
        increment.Index = 0
        ' The blank lines split the thicknesses into runs that line up with the height groups. The
        ' first run of four is sizes 1 to 4 at height 16, the next five are sizes 5 to 9 at height
        ' 14, and the two-value run 0.102, 0.071 is sizes 15 and 16. Adding up the run lengths
        ' gives the size numbers, ending at 73.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        ' Size 2. Each run lists its gauges from thickest to thinnest, so within a run a higher
        ' size index means a thinner wall. The first run has four values, one for each 16-high
        ' size.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075

        ' Size 5 starts the 14-high run. With 0.06 added, this run has five gauges, and each later
        ' heavy run has that same length.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06

        ' Sizes 10 to 14 are the heavy part of the 12-high group and repeat the five gauges of the
        ' run before.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06

        ' Runs that start at 0.135 belong to sizes of width 3, 3.75 or 4. Runs made of 0.102,
        ' 0.071 and thinner belong to sizes of width 1.625. This pair (sizes 15 and 16) is the
        ' first of those runs, and the same split holds through size 73.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.102
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071

        ' Sizes 17 to 21, the 11-high group, again take the five heavy gauges.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06

        ' Sizes 22 to 26 are the heavy half of the 10-high group.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06

        ' Sizes 27 to 29. Light runs have two to five gauges, so their lengths, not a fixed
        ' stride, decide where each height group ends. No Mod formula gives the gauge of a size in
        ' this table, unlike the angle and Z tables.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.102
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057

        ' Sizes 30 to 34 are the 9-high group.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06

        ' Sizes 35 to 38 are the 8-high group, and 0.045 appears here for the first time.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.102
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045

        ' Sizes 39 to 43 are the 5.5-high group, and size 43 is the first 0.035.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.102
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035

        ' Sizes 44 to 48 are the heavy half of the 4-high group.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06

        ' Sizes 49 to 52. From here on, each light run is the same four gauges, 0.071 to 0.035,
        ' and 0.102 does not appear again.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035

        ' Sizes 53 to 56 are 3.5 high.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035

        ' Sizes 57 to 61 are the last heavy run in this table.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06

        ' Sizes 62 to 65 are the light half of the 3-high group.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035

        ' Sizes 66 to 69 are the 2.5-high group.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035

        ' Sizes 70 to 73. Size 73 reads height 1.5, width 1.625, thickness 0.035, radius 0.0938
        ' and lip 0.375.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035

        'Fillet Radius
        increment.Index = 0
        ' Within the first run of sixteen, radius 0.25 goes with the 0.135 to 0.06 gauges of sizes
        ' 1 to 14. Sizes 15 and 16 pair thickness 0.102 with radius 0.194 and thickness 0.071 with
        ' radius 0.136. The radius therefore depends on gauge, not on height.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        ' Size 2. The 0.25 run continues through size 14 and covers every heavy-gauge size of the
        ' 16, 14 and 12-high groups. Across the whole block, every size with a gauge from 0.135 to
        ' 0.06 has radius 0.25.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        ' Size 15 has thickness 0.102. Each of the four 0.102 sizes in this table, 15, 27, 35 and
        ' 39, takes 0.194.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.194
        ' Size 16 has thickness 0.071. Outside sizes 49 to 52, every 0.071 size takes 0.136, every
        ' 0.057 size takes 0.108, and every 0.045 or 0.035 size takes 0.0938.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136

        ' Sizes 17 to 26 are ten heavy-gauge sizes from the 11 and 10-high groups, all at 0.25.
        ' The blank lines in this block group sizes by pattern, not by height.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25

        ' Sizes 27 to 29 take 0.194, 0.136 and 0.108. The 0.25 values that follow are sizes 30 to
        ' 34.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.194
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25

        ' Sizes 35 to 38, the 8-high group.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.194
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938

        ' Sizes 39 to 43. The 0.25 values later in this paragraph are sizes 44 to 48.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.194
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25

        ' Sizes 49 to 52 hold the only 0.1875 values in this block. They break the gauge-to-radius
        ' pairing that holds for every other light size, so for these four the radius cannot be
        ' worked out from the thickness.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Sizes 53 to 56 go back to the usual pairing, although they have the same width and
        ' gauges as sizes 49 to 52.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938

        ' Sizes 57 to 61 are at 0.25, followed in the same paragraph by sizes 62 to 65.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938

        ' Sizes 66 to 73. The eighth value here writes index 73, so every size already has a
        ' radius before the counter is moved back.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        ' The last four radii repeat sizes 70 to 73 and are written over them again.
        increment.Index = 69
        ' Index 69 makes the next write go to size 70, by the same numbering that puts the first
        ' write after a reset to 0 on size 1. Each of these four values equals what sizes 70 to 73
        ' already hold, so the stored radii end the same as without them. If the two copies ever
        ' differ, these later values are the ones that remain.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938

        'Lip length
        increment.Index = 0
        ' The lip is 0.5 for most sizes. The first 0.375 falls at size 49: height 4, width 1.625,
        ' thickness 0.071. Sizes 49 to 52 and 62 to 73 carry 0.375. As a full-row example, size 15
        ' reads height 12, width 1.625, thickness 0.102, fillet radius 0.194 and lip 0.5.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        ' Size 2. The 0.5 run covers sizes 1 to 48 without a break. The blank lines only group the
        ' list and do not change the numbering.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5

        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5

        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5

        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5

        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        ' Sizes 49 to 52 are at 0.375. They are also the only sizes with radius 0.1875, so this
        ' group differs from its neighbours in two attributes.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375

        ' Sizes 53 to 61 are back at 0.5, even though sizes 53 to 56 share width and gauges with
        ' sizes 49 to 52. The lip has to be read per size; it cannot be derived from the other
        ' attributes.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5

        ' Sizes 62 to 73 are at 0.375. These are the last twelve sizes, and they match the final
        ' 1.625 run of the width block.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.375
        ' Only the local counter is released; the table keeps the 73 sizes until another routine
        ' reallocates it.
        increment = Nothing

    End Sub

    'Sets the C-sections without lips 
    Public Sub SetCSectionsWithoutLipsDimensions()
        ' Fills 33 unlipped C sections with four attributes each. The table that was loaded before
        ' is discarded.
        Dim increment As New ICIncrement
        ' A first bound of 4 leaves no lip slot, so CFS_TBL_LIP_LENGTH and CFS_TBL_LIP_ANGLE are
        ' both outside the array after this routine. The second bound of 33 matches the 33
        ' assignments in each block.
        ReDim dblDimensionsTable(4, 33)
        ' Each block in this routine is preceded by the same reset, so every block is numbered
        ' from size 1 on its own and none depends on where the one before stopped.
        increment.Index = 0
        'Height
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        ' Size 2. Heights fall into groups: 12 for sizes 1 and 2, 10 for sizes 3 to 5, then four
        ' sizes each for 8, 5.5, 4, 3.5, 3, 2.5 and 1.5. That gives 2 + 3 + 7 × 4 = 33, the second
        ' bound.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        ' Size 3 is the first of the three 10-high sizes. These take the three thickest of this
        ' table's four gauges. Size 3 reads height 10, width 1.25, thickness 0.071 and radius
        ' 0.1875.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        ' Sizes 6 to 9 are the first group of four. From here on, each height has one size per
        ' gauge, from 0.071 down to 0.035.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        ' Sizes 10 to 13, height 5.5, gauges 0.071 to 0.035.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        ' Sizes 14 to 17, height 4.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Sizes 18 to 21, height 3.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        ' Sizes 22 to 25, height 3.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        ' Sizes 26 to 29, height 2.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        ' Sizes 30 to 33. Size 33 is the last index the ReDim allows.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        'Width
        increment.Index = 0
        ' Every size has width 1.25, so width never tells two sizes apart in this family.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        ' Size 2. With width fixed, height and thickness together pick out exactly one size,
        ' because no height repeats a gauge. Size 20, for example, is the only 3.5-high size at
        ' 0.045.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        'Thickness
        increment.Index = 0
        ' Thickness restarts at 0.071 with each new height: two values for 12, three for 10, then
        ' 0.071, 0.057, 0.045, 0.035 for every group of four. Size 3, the first 10-high section,
        ' is 0.071.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        ' Size 2. The 12-high pair takes only the two thickest gauges, 0.071 and 0.057, and no
        ' 12-high size is thinner.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        ' Sizes 6 to 9 are the first full set of four gauges. Each later group repeats 0.071,
        ' 0.057, 0.045 and 0.035 in that order, so for n from 6 to 33 the gauge position is ((n -
        ' 6) Mod 4) + 1. Size 33 gives (27 Mod 4) + 1 = 4, which is 0.035.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        ' Sizes 30 to 33. Size 33 reads height 1.5, width 1.25, thickness 0.035 and radius 0.1875.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        'Fillet Radius
        increment.Index = 0
        ' One radius for all 33 sizes, with no per-gauge variation as in the lipped C table.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Size 2. With one radius everywhere, only height and thickness vary within this table.
        ' Reading width or radius gives the same value for every size from 1 to 33.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Size 33 is the final assignment and lands exactly on the second bound.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Only the local counter is released; the table keeps the values just written until
        ' another routine reallocates it.
        increment = Nothing
    End Sub

    'Sets the Z-sections with lips
    Public Sub SetZSectionsWithLipsDimensions()
        ' Fills 50 lipped Z sections with six attributes each. This is the only built-in family
        ' that stores a lip angle.
        Dim increment As New ICIncrement
        ' A first bound of 6 is needed because the last block writes CFS_TBL_LIP_ANGLE. The second
        ' bound of 50 matches the fifty assignments in each of the six blocks.
        ReDim dblDimensionsTable(6, 50)
        ' This puts the first height on size 1. Each of the six blocks below starts from the same
        ' reset, which keeps all six aligned on the same fifty sizes.
        increment.Index = 0
        'Height
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        ' Size 2. Heights come in groups of five, except the 8-high group, which has ten. The nine
        ' heights 12, 10, 9, 8, 7, 6, 5, 4 and 3 give 8 × 5 + 10 = 50 sizes.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        ' Sizes 6 to 10, height 10, width 3, heavy gauges 0.135 to 0.06.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        ' Sizes 11 to 15, height 9, with the same width and gauges as the 10-high group.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        ' Sizes 16 to 25 are ten sizes at height 8. Neither height nor thickness can separate
        ' them, because the 0.105 to 0.048 run appears twice. Width 2.5 or 2 decides which half a
        ' size belongs to.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        ' Sizes 26 to 30, height 7.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 7
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 7
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 7
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 7
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 7
        ' Sizes 31 to 35, height 6, the last group that uses the 0.105 to 0.048 gauges.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        ' Sizes 36 to 40, height 5, where the gauges drop to the 0.09 to 0.036 run. Size 36 reads
        ' height 5, width 2, thickness 0.09, radius 0.1875, lip 0.75 and lip angle 50.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5
        ' Sizes 41 to 45, height 4.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Sizes 46 to 50 are the last group, and size 50 is the second bound.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        'Width
        increment.Index = 0
        ' The ten 8-high sizes split by width: sizes 16 to 20 are 2.5 and sizes 21 to 25 are 2.
        ' Width 3 covers both the 10 and 9 groups (sizes 6 to 15), width 2 runs on through the 7,
        ' 6, 5 and 4 groups to size 45, and 1.75 belongs only to the 3-high sizes 46 to 50.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.25
        ' Size 2. Sizes 1 to 5, the 12-high group, are the only ones 3.25 wide, and 3.25 is the
        ' widest value in this table.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.25
        ' Sizes 6 to 15 are at width 3: ten sizes across the 10 and 9-high groups.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        ' Sizes 16 to 20 are at 2.5, the only 2.5 values in this table.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        ' Sizes 21 to 45 are at width 2. That is twenty-five sizes in a row, across the second
        ' half of the 8-high group and all of the 7, 6, 5 and 4-high groups.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        ' Sizes 46 to 50 are at 1.75, the narrowest width in this table.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.75
        'Thickness
        increment.Index = 0
        ' Runs of five gauges. Sizes 1 to 15 run 0.135 to 0.06, sizes 16 to 35 run 0.105 to 0.048,
        ' and sizes 36 to 50 run 0.09 to 0.036. Example: size 16 is height 8, width 2.5, thickness
        ' 0.105, and size 21 is height 8, width 2, thickness 0.105. The two differ only in width.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        ' Size 2. Every group here is five long and starts on size 1, 6, 11 and so on, so size n
        ' takes gauge number ((n - 1) Mod 5) + 1 of its run. Size 23 gives (22 Mod 5) + 1 = 3, the
        ' third gauge of its run, which is 0.075.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        ' Sizes 6 to 10, the second of three runs from 0.135 to 0.06.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        ' Size 16 starts the first of four runs from 0.105 to 0.048, which together cover sizes 16
        ' to 35.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        ' Size 36 starts the first of three runs from 0.09 to 0.036, one each for heights 5, 4 and
        ' 3.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.036
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.036
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.036
        'Fillet Radius
        increment.Index = 0
        ' One radius of 0.1875 for all fifty sizes.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Size 2. Because every value is 0.1875, reading the radius slot for any size from 1 to 50
        ' gives the same number. Changing it for one size still means editing the assignment at
        ' that size's position.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        'Lip Length
        increment.Index = 0
        ' One lip length of 0.75 for all fifty sizes, unlike the per-size lip widths of the hat
        ' table.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        ' Size 2. As a full row, size 50 reads height 3, width 1.75, thickness 0.036, radius
        ' 0.1875, lip length 0.75 and lip angle 50.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        ' Back to 0 so the angle for size n is stored at (6, n). This is the block that requires
        ' the first bound of 6 above.
        increment.Index = 0
        ' The same value, 50, for every size. A change for one size means editing the line at that
        ' size's position.
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        ' Size 2. Reading (CFS_TBL_LIP_ANGLE, n) gives 50 for every n from 1 to 50.
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50
        ' Size 50 is the last cell of the sixth attribute row. Together with the first bound of 6,
        ' it is the top corner (6, 50) of the table.
        dblDimensionsTable(CFS_TBL_LIP_ANGLE, increment.Increment) = 50

        ' Only the local counter is released; the table keeps all six attributes for the fifty
        ' sizes.
        increment = Nothing
    End Sub

    ''' <summary>
    ''' Fills 30 unlipped Z sections. The first bound is 4, so the lip slots do not exist after this
    ''' routine.
    ''' </summary>
    Public Sub SetZSectionsWithoutLipsDimensions()
        ' A new counter is made on each call, so no position carries over from an earlier routine.
        Dim increment As New ICIncrement
        ' The second bound of 30 matches the thirty assignments in each of the four blocks.
        ReDim dblDimensionsTable(4, 30)
        ' The first height therefore lands on size 1, as does the first value of each later block
        ' after its own reset.
        increment.Index = 0
        'Height
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        ' Size 2. Six height groups of five, at 8, 6, 4, 3.625, 2.5 and 1.5, make up the thirty
        ' sizes.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        ' Sizes 6 to 10, height 6, still on the 0.105 to 0.048 gauges.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        ' Sizes 11 to 15, height 4, where the lighter 0.09 to 0.036 gauges begin.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Sizes 16 to 20 are at 3.625, the only height here that is not a whole or half number.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.625
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.625
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.625
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.625
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.625
        ' Sizes 21 to 25, height 2.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        ' Sizes 26 to 30. Size 30 is the second bound.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        'Width
        increment.Index = 0
        ' Every size has width 1.25, as in the unlipped C table.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        ' Size 2. Size 11, for instance, reads height 4, width 1.25, thickness 0.09 and radius
        ' 0.1875. Size 30 reads 1.5, 1.25, 0.036 and 0.1875.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.25
        'Thickness
        increment.Index = 0
        ' Sizes 1 to 10 (heights 8 and 6) run 0.105 to 0.048, and sizes 11 to 30 run 0.09 to
        ' 0.036. Example: size 11 is height 4 with thickness 0.09.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        ' Size 2. Each group is five long and starts on size 1, 6, 11 and so on, so size n sits at
        ' place ((n - 1) Mod 5) + 1 of its run. Size 23 is third, which is 0.06.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        ' Size 11. From here to size 30, the run drops 0.105 and adds 0.036.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.036
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.036
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.036
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.036
        'Fillet Radius
        increment.Index = 0
        ' One radius of 0.1875 for all thirty sizes.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Size 2. This block has thirty values, matching the second bound. Fewer values would
        ' leave the last sizes at the default value of the table, and more would raise
        ' IndexOutOfRangeException on index 31.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Only the local counter is released; the four attributes stay in the table.
        increment = Nothing
    End Sub

    ''' <summary>
    ''' Fills 20 equal-leg angles with a lip: four leg lengths, each with five gauges.
    ''' </summary>
    Public Sub SetEqualLegAnglesWithLipsDimensions()
        ' A new counter is made on each call, so numbering restarts from the reset below
        ' regardless of any routine run before.
        Dim increment As New ICIncrement

        ' A first bound of 5 makes room for the lip length; there is no lip angle slot. The second
        ' bound of 20 matches the twenty assignments in each block.
        ReDim dblDimensionsTable(5, 20)
        ' The first leg length lands on size 1. The same reset comes before each of the five
        ' blocks.
        increment.Index = 0
        'Leg-A
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Size 2. Four leg lengths, 4, 3, 2.5 and 2, each repeated five times, give the twenty
        ' sizes.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Sizes 6 to 10, leg 3.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        ' Sizes 11 to 15, leg 2.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        ' Sizes 16 to 20, leg 2. Size 20 is the second bound.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        'Leg-B
        increment.Index = 0
        ' Leg B repeats leg A for every size, which is what makes each angle equal-legged. Reading
        ' either slot gives the same length. Changing a value in one block without the matching
        ' one in the other would make that size unequal.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        ' Size 2. Both legs are stored, so either slot can be read. For size 13, (1, 13) and (2,
        ' 13) both hold 2.5.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        'Thickness
        increment.Index = 0
        ' The same five gauges, 0.135 down to 0.06, repeat for each leg length. Size n therefore
        ' takes gauge number ((n - 1) Mod 5) + 1 of that list. Example: size 8 has leg 3 and
        ' thickness 0.09.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        ' Size 2. Size 14, for example, has leg 2.5 at gauge ((14 - 1) Mod 5) + 1 = 4, which is
        ' 0.075.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        'Fillet Radius
        increment.Index = 0
        ' One radius of 0.1875 for every angle size.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Size 2. The radius does not follow gauge here: 0.1875 sits beside 0.135 and 0.06 alike.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        'Lip Length
        increment.Index = 0
        ' One lip length of 0.5 for all twenty sizes.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        ' Size 2. As full rows, size 1 reads legs 4 and 4, thickness 0.135, radius 0.1875 and lip
        ' 0.5. Size 20 reads legs 2 and 2, thickness 0.06, radius 0.1875 and lip 0.5.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.5

        ' Only the local counter is released; the five attributes stay in the table.
        increment = Nothing
    End Sub

    ''' <summary>
    ''' Same legs, gauges and radius as the lipped angle table, but with a first bound of 4, so the
    ''' lip slot does not exist after this routine.
    ''' </summary>
    Public Sub SetEqualLegAnglesWithoutLipsDimensions()
        Dim increment As New ICIncrement
        ' The second bound of 20 matches the twenty assignments in each of the four blocks.
        ReDim dblDimensionsTable(4, 20)
        ' The first leg length lands on size 1, and each of the four blocks has its own reset.
        increment.Index = 0
        'Leg-A
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Size 2. Size n here holds the same leg, gauge and radius as size n of the lipped angle
        ' table. A size index chosen in one family therefore points at the same angle in the
        ' other, apart from the lip.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Sizes 6 to 10, leg 3.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        ' Sizes 11 to 15, leg 2.5.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        ' Sizes 16 to 20, leg 2.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2
        'Leg-B
        increment.Index = 0
        ' Leg B repeats leg A size for size. Both blocks must change together to keep the angle
        ' equal-legged.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        ' Size 2. For size 7, both leg slots read 3.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        'Thickness
        increment.Index = 0
        ' Gauge number ((n - 1) Mod 5) + 1 of 0.135, 0.105, 0.09, 0.075, 0.06 gives size n.
        ' Example: size 20 is leg 2 at 0.06.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        ' Size 2. Size 9 has leg 3 at gauge ((9 - 1) Mod 5) + 1 = 4, which is 0.075.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        'Fillet Radius
        increment.Index = 0
        ' One radius of 0.1875 for every size.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Size 2. Size 20 is the last write, at the top corner (4, 20) of the table.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875

        ' Only the local counter is released; the four attributes stay in the table.
        increment = Nothing
    End Sub

    ''' <summary>
    ''' Fills 25 hat sections with a first bound of 5. The fifth slot is written for every size,
    ''' with values that vary from size to size, unlike the constant lip lengths of the other lipped
    ''' families.
    ''' </summary>
    Public Sub SetHatSectionsWithoutLipsDimensions()
        ' A new counter is made on each call, and the five resets below number each block from
        ' size 1.
        Dim increment As New ICIncrement
        ' The first bound of 5 makes room for the lip width written in the last block. The second
        ' bound of 25 matches the number of assignments in each of the five blocks, so adding a
        ' size means touching every block and this bound together.
        ReDim dblDimensionsTable(5, 25)
        increment.Index = 0
        'Flange Width
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        ' Sizes 2 to 7 have flange 8, and size 1 is the only flange-10 size. Within a flange
        ' group, stiff width and thickness both step down, and both jump back up when the next
        ' group starts. Only flange gives an order across the whole table.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        ' Sizes 8 to 14 have flange 6. That is seven sizes, as many as the flange-4 group that
        ' follows. Size 8 reads flange 6, stiff width 9, thickness 0.135, radius 0.1875 and lip
        ' width 1.67.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 6
        ' Sizes 15 to 21, flange 4.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        ' Sizes 22 to 25, flange 3. Size 25 is the second bound.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        ' Back to 0 so the first stiff width lands on the same size as the first flange width,
        ' size 1.
        increment.Index = 0
        'Stiff width
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 5
        ' Size 2. Stiff widths mostly come in pairs within a group, for example 12, 12 then 8, 8
        ' then 4, 4 for sizes 2 to 7. No two sizes with the same flange and stiff width share a
        ' thickness, so those three attributes together pick out one size.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        ' Sizes 8 and 9 open the flange-6 group at stiff width 9. They are followed by 6, 6 and
        ' then 3 for sizes 12 to 14.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        ' Sizes 15 and 16 have flange 4 with stiff width 6. As at size 2, the stiff width can be
        ' larger than the flange.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 6
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        ' Sizes 19 to 21 are at stiff width 2, the smallest in this table.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 2
        ' Sizes 22 and 23 have flange 3 with stiff width 4.5, the only stiff width that is not a
        ' whole number. Size 22 reads flange 3, stiff width 4.5, thickness 0.135 and lip width
        ' 1.67.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4.5
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        ' Back to 0 so the thickness for size n is written beside its flange and stiff width.
        increment.Index = 0
        'Thickness
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        ' Size 2. Each flange group after size 1 starts at 0.135 and steps down, and 0.105 appears
        ' twice in a row in each of these groups.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        ' Size 8 starts flange 6. This group and the flange-4 group both end at 0.048, the
        ' thinnest gauge in the hat table.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        ' Size 15 starts flange 4 and repeats the gauge pattern of sizes 8 to 14.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.048
        ' Size 22. The flange-3 group stops at 0.075 after four sizes.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        ' Back to 0 before the radius block, which has one value for all 25 sizes.
        increment.Index = 0
        'Fillet Radius
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Size 2. The radius stays 0.1875 even where the lip width changes, so a lip edit never
        ' needs a matching radius edit.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        'Lip Width
        increment.Index = 0
        ' Lip width follows thickness more closely than flange width. Every 0.135 size (2, 8, 15,
        ' 22) has 1.67 and every 0.105 size has 1.34. A thickness of 0.075 gives 0.98 in the 8
        ' group, 0.915 in the 6, 4 and 3 groups, and 1.05 for size 1. A value here has to be
        ' checked against the thickness at the same position, not just the flange.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.05
        ' Size 2: thickness 0.135, flange 8, stiff width 12.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.67
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.34
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.34
        ' Sizes 5 and 6 are at 0.98. Both have thickness 0.075 but stiff widths 8 and 4, so here
        ' the lip follows gauge rather than stiff width.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.98
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.98
        ' Size 7 has thickness 0.06. The three 0.06 sizes, 7, 13 and 20, take 0.84, 0.76 and 0.75,
        ' a different value in each flange group.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.84
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.67
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.34
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.34
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.915
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.915
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.76
        ' Size 14 has thickness 0.048 and is the only 0.66. Size 21, the other 0.048 size, takes
        ' 0.618.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.66
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.67
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.34
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.34
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.915
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.915
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.75
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.618
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.67
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.34
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 1.34
        ' Size 25. As a full row: flange 3, stiff width 3, thickness 0.075, radius 0.1875 and lip
        ' width 0.915.
        dblDimensionsTable(CFS_TBL_LIP_LENGTH, increment.Increment) = 0.915
        ' Only the local counter is released; the table keeps the 25 hat sizes.
        increment = Nothing
    End Sub

    ''' <summary>
    ''' Fills 73 box sections with a first bound of 4, so no lip slot exists. Height, width and
    ''' thickness are the same values, size by size, as in SetCSectionsWithLipsDimensions. An edit
    ''' to one routine's lists is not picked up by the other, so a catalogue change affecting both
    ''' must be made twice.
    ''' </summary>
    Public Sub SetBoxTypeSectionsDimensions()
        ' A new counter is made on each call, so box numbering never depends on a counter used by
        ' another routine.
        Dim increment As New ICIncrement
        ' A first bound of 4 leaves no slot for lip length or lip angle. The second bound of 73
        ' equals the size count of the lipped C table, whose height, width and thickness lists
        ' this routine repeats.
        ReDim dblDimensionsTable(4, 73)
        increment.Index = 0
        'Height
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 16
        ' Size 2. The height list matches the lipped C routine position by position, so size n
        ' names the same height in both tables.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 16
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 16
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 16
        ' Sizes 5 to 9, 14 high.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 14
        ' Sizes 10 to 16, 12 high.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 12
        ' Sizes 17 to 21, 11 high.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 11
        ' Sizes 22 to 29, 10 high.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 10
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 9
        ' Sizes 35 to 38, 8 high.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 8
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 5.5
        ' Sizes 44 to 52, 4 high.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3.5
        ' Sizes 57 to 65, 3 high.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 2.5
        ' Sizes 70 to 73. Size 73 is the second bound.
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        dblDimensionsTable(CFS_TBL_HEIGHT, increment.Increment) = 1.5
        ' Back to 0 so the first width lands on size 1. The reset sits after the previous block
        ' here rather than under the label, which gives the same numbering.
        increment.Index = 0
        'Width
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        ' Size 2. Sizes 1 to 14 are 3.75 wide, and the 1.625 that follows is size 15.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        ' Size 15. Fourteen assignments come before this one since the reset, which fixes it as
        ' size 15.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625

        ' This is size 16. The blank line above does not affect numbering, which counts
        ' assignments only, so sizes 15 and 16 are both 1.625, as in the lipped C table.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        ' Sizes 17 to 21 return to 3.75.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3.75
        ' Sizes 22 to 26 are the first sizes at width 3.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        ' Sizes 35 to 43 are at 1.625, covering the 8 and 5.5-high groups.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        ' Sizes 44 to 48 are the only width-4 sizes, as in the lipped C table.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 4
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 3
        ' Sizes 62 to 73 are at 1.625, ending on size 73.
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        dblDimensionsTable(CFS_TBL_WIDTH, increment.Increment) = 1.625
        ' Back to 0 so the first thickness lands on size 1, beside the first height and width.
        increment.Index = 0
        'Thickness
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        ' Size 2. This block has no blank lines between runs, so the boundaries have to be found
        ' by counting. The run lengths are 4, 5, 5, 2, 5, 5, 3, 5, 4, 5, 5, 4, 4, 5, 4, 4 and 4,
        ' which add up to 73.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        ' Sizes 15 and 16 are the first light gauges and sit beside widths of 1.625.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.102
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.102
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.102
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        ' Sizes 39 to 43 are the five light gauges ending at 0.035.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.102
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        ' Sizes 49 to 52, gauges 0.071 to 0.035.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.135
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.105
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.09
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.075
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.06
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        ' Sizes 70 to 73. Size 73 is 1.5 high, 1.625 wide and 0.035 thick.
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.071
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.057
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.045
        dblDimensionsTable(CFS_TBL_THICKNESS, increment.Increment) = 0.035
        ' Back to 0 before the radius block, so radius n pairs with thickness n.
        increment.Index = 0
        'Fillet Radius
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        ' Size 2. The radius list also repeats the lipped C radii position by position, including
        ' the 0.1875 run at sizes 49 to 52. A radius change meant for both families has to be made
        ' in both routines.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        ' Size 15: thickness 0.102, radius 0.194.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.194
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136

        ' Sizes 17 to 26 are at 0.25.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25

        ' Sizes 27 to 29, followed by 0.25 for sizes 30 to 34.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.194
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25

        ' Sizes 35 to 38. The next assignment starts sizes 39 to 43.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.194
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.194
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        ' Sizes 44 to 48 are at 0.25.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25

        ' Sizes 49 to 52 are the only ones in this table at 0.1875. They are the first 4-high
        ' sizes of width 1.625, with thicknesses 0.071 down to 0.035. Everything before this line
        ' adds up to 48 sizes.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.1875
        ' Sizes 53 to 56 return to the light-gauge radii 0.136, 0.108, 0.0938 and 0.0938.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        ' Sizes 57 to 61 are at 0.25.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.25
        ' Sizes 62 to 65, 66 to 69 and 70 to 73 each take the same four radii.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.136
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.108
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        ' Size 73 is the last write, and this routine does not move the counter back afterwards.
        dblDimensionsTable(CFS_TBL_FILLET_RADIUS, increment.Increment) = 0.0938
        ' Only the local counter is released; the table keeps the 73 box sizes until another
        ' routine reallocates it.
        increment = Nothing
    End Sub

#End Region

End Module
