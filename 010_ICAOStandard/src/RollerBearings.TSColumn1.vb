Partial Module RollerBearings
    ''' <summary>
    ''' Fills column 1 (bore diameter, mm) of the bearing size table with one row per bearing, 500
    ''' rows in all, in rising order of bore from 15 to 360. The other columns of the table describe
    ''' the same bearings, so each row here must stay matched with the same row in those columns.
    ''' </summary>
    Private Sub SetTSColumn1()

        ' The counter lives only inside this With block. No row number is written anywhere below,
        ' so a line's position in this list decides which row it fills.
        With New ICIncrement
            ' The counter starts at 0 for this column. If the other columns start from a different
            ' value, every bore lands on the wrong bearing, even though each value on its own is
            ' correct.
            .Index = 0

            'Column 1 = ID
            dblDimensionsTable(1, .Increment) = 15           'D02A-15, STY02A-15
            ' One row can stand for more than one catalogued part, as the comment lists. Merging
            ' or splitting such a row changes the row count and must be done in every column at
            ' once.
            dblDimensionsTable(1, .Increment) = 17           'D02A-17, STY02A-17, D02B-17, STY02B-17, DS04-17, STYS04-17
            ' The three 17 mm rows have identical values here. They are still separate rows
            ' because they differ in the other columns, so they must not be collapsed into one.
            dblDimensionsTable(1, .Increment) = 17           'D03A-17, STY03A-17
            dblDimensionsTable(1, .Increment) = 17           'D03-17, STY03-17
            ' Nine rows share the 20 mm bore. Inside a group of equal bores the order still
            ' matters, because the other columns tell the rows apart.
            dblDimensionsTable(1, .Increment) = 20           'D02A-20, STY02A-20
            dblDimensionsTable(1, .Increment) = 20           'D02B-20, STY02B-20
            dblDimensionsTable(1, .Increment) = 20           'D03A-20, STY03A-20
            dblDimensionsTable(1, .Increment) = 20           'D03C-20, STY03C-20
            dblDimensionsTable(1, .Increment) = 20           'DS04-20, STYS04-20
            dblDimensionsTable(1, .Increment) = 20           'D05-20, STY05-20
            dblDimensionsTable(1, .Increment) = 20           'DU06A-20, STYU06A-20
            dblDimensionsTable(1, .Increment) = 20           'DU06-20, STYU06-20
            dblDimensionsTable(1, .Increment) = 20           'D08A-20, STY08A-20
            dblDimensionsTable(1, .Increment) = 22           'D02A-22, STY02A-22
            dblDimensionsTable(1, .Increment) = 22           'D02B-22, STY02B-22
            dblDimensionsTable(1, .Increment) = 22           'D03-22, STY03-22
            dblDimensionsTable(1, .Increment) = 22           'D03C-22, STY03C-22
            dblDimensionsTable(1, .Increment) = 22           'D05-22, STY05-22
            ' Twelve rows share the 25 mm bore. Their order has to match the order of the same
            ' bearings in the other columns.
            dblDimensionsTable(1, .Increment) = 25           'D02B-25, STY02B-25
            dblDimensionsTable(1, .Increment) = 25           'D03B-25, STY03B-25
            dblDimensionsTable(1, .Increment) = 25           'D03C-25, STY03C-25
            dblDimensionsTable(1, .Increment) = 25           'D03-25, STY03-25
            dblDimensionsTable(1, .Increment) = 25           'D05B-25, STY05B-25
            dblDimensionsTable(1, .Increment) = 25           'D05C-25, STY05C-25
            dblDimensionsTable(1, .Increment) = 25           'D05-25, STY05-25
            dblDimensionsTable(1, .Increment) = 25           'DU06A-25, STYU06A-25
            dblDimensionsTable(1, .Increment) = 25           'DU06-25, STYU06-25
            dblDimensionsTable(1, .Increment) = 25           'D08A-25, STY08A-25
            dblDimensionsTable(1, .Increment) = 25           'D08-25, STY08-25
            dblDimensionsTable(1, .Increment) = 25           'D010A-25, STY010A-25
            dblDimensionsTable(1, .Increment) = 28           'D02B-28, STY02B-28
            dblDimensionsTable(1, .Increment) = 28           'D03B-28, STY03B-28
            dblDimensionsTable(1, .Increment) = 28           'D03-28, STY03-28
            dblDimensionsTable(1, .Increment) = 28           'D05B-28, STY05B-28
            dblDimensionsTable(1, .Increment) = 28           'D05C-28, STY05C-28
            dblDimensionsTable(1, .Increment) = 28           'D05-28, STY05-28
            ' The 30 mm group has thirteen rows. Dropping one of them would shift the 32 mm rows
            ' and everything after them.
            dblDimensionsTable(1, .Increment) = 30           'D02B-30, STY02B-30
            dblDimensionsTable(1, .Increment) = 30           'D03A-30, STY03A-30
            dblDimensionsTable(1, .Increment) = 30           'D03B-30, STY03B-30
            dblDimensionsTable(1, .Increment) = 30           'D03C-30, STY03C-30
            dblDimensionsTable(1, .Increment) = 30           'D03-30, STY03-30
            dblDimensionsTable(1, .Increment) = 30           'D04A-30, STY04A-30
            dblDimensionsTable(1, .Increment) = 30           'D04B-30, STY04B-30
            dblDimensionsTable(1, .Increment) = 30           'D04-30, STY04-30
            dblDimensionsTable(1, .Increment) = 30           'D05B-30, STY05B-30
            dblDimensionsTable(1, .Increment) = 30           'D05C-30, STY05C-30
            dblDimensionsTable(1, .Increment) = 30           'D05-30, STY05-30
            dblDimensionsTable(1, .Increment) = 30           'DU06A-30, STYU06A-30
            dblDimensionsTable(1, .Increment) = 30           'DU06-30, STYU06-30
            dblDimensionsTable(1, .Increment) = 32           'D02B-32, STY02B-32
            dblDimensionsTable(1, .Increment) = 32           'D03B-32, STY03B-32
            dblDimensionsTable(1, .Increment) = 32           'D03C-32, STY03C-32
            dblDimensionsTable(1, .Increment) = 32           'D03-32, STY03-32
            dblDimensionsTable(1, .Increment) = 32           'D04B-32, STY04B-32
            dblDimensionsTable(1, .Increment) = 32           'D05B-32, STY05B-32
            dblDimensionsTable(1, .Increment) = 32           'D05C-32, STY05C-32
            dblDimensionsTable(1, .Increment) = 32           'D05-32, STY05-32
            ' The 35 mm group runs to fourteen rows. This is also the first bore group that
            ' includes the D06 and D06B entries.
            dblDimensionsTable(1, .Increment) = 35           'D02B-35, STY02B-35
            dblDimensionsTable(1, .Increment) = 35           'D03A-35, STY03A-35
            dblDimensionsTable(1, .Increment) = 35           'D03B-35, STY03B-35
            dblDimensionsTable(1, .Increment) = 35           'D03C-35, STY03C-35
            dblDimensionsTable(1, .Increment) = 35           'D03-35, STY03-35
            dblDimensionsTable(1, .Increment) = 35           'D04A-35, STY04A-35
            dblDimensionsTable(1, .Increment) = 35           'D04B-35, STY04B-35
            dblDimensionsTable(1, .Increment) = 35           'D04-35, STY04-35
            dblDimensionsTable(1, .Increment) = 35           'D05B-35, STY05B-35
            dblDimensionsTable(1, .Increment) = 35           'D05C-35, STY05C-35
            dblDimensionsTable(1, .Increment) = 35           'D05-35, STY05-35
            dblDimensionsTable(1, .Increment) = 35           'D06B-35, STY06B-35
            dblDimensionsTable(1, .Increment) = 35           'D06-35, STY06-35
            dblDimensionsTable(1, .Increment) = 35           'DU06A-35, STYU06A-35
            dblDimensionsTable(1, .Increment) = 40           'D02B-40, STY02B-40
            dblDimensionsTable(1, .Increment) = 40           'D03B-40, STY03B-40
            dblDimensionsTable(1, .Increment) = 40           'D03C-40, STY03C-40
            dblDimensionsTable(1, .Increment) = 40           'D04B-40, STY04B-40
            dblDimensionsTable(1, .Increment) = 40           'D05B-40, STY05B-40
            dblDimensionsTable(1, .Increment) = 40           'D05C-40, STY05C-40
            dblDimensionsTable(1, .Increment) = 40           'D05-40, STY05-40
            dblDimensionsTable(1, .Increment) = 40           'D06A-40, STY06A-40
            dblDimensionsTable(1, .Increment) = 40           'D06B-40, STY06B-40
            dblDimensionsTable(1, .Increment) = 40           'D06-40, STY06-40
            dblDimensionsTable(1, .Increment) = 40           'DU08A-40, STYU08A-40
            dblDimensionsTable(1, .Increment) = 40           'D08A-40, STY08A-40
            dblDimensionsTable(1, .Increment) = 40           'D08-40, STY08-40
            dblDimensionsTable(1, .Increment) = 40           'D010A-40, STY010A-40
            dblDimensionsTable(1, .Increment) = 40           'D010-40, STY010-40
            dblDimensionsTable(1, .Increment) = 45           'D03A-45, STY03A-45
            dblDimensionsTable(1, .Increment) = 45           'D03B-45, STY03B-45
            dblDimensionsTable(1, .Increment) = 45           'D03C-45, STY03C-45
            dblDimensionsTable(1, .Increment) = 45           'D03-45, STY03-45
            dblDimensionsTable(1, .Increment) = 45           'D04A-45, STY04A-45
            dblDimensionsTable(1, .Increment) = 45           'D04B-45, STY04B-45
            dblDimensionsTable(1, .Increment) = 45           'D04C-45, STY04C-45
            dblDimensionsTable(1, .Increment) = 45           'D04-45, STY04-45
            dblDimensionsTable(1, .Increment) = 45           'D05B-45, STY05B-45
            dblDimensionsTable(1, .Increment) = 45           'D05C-45, STY05C-45
            dblDimensionsTable(1, .Increment) = 45           'D05-45, STY05-45
            dblDimensionsTable(1, .Increment) = 45           'D06B-45, STY06B-45
            dblDimensionsTable(1, .Increment) = 45           'D06-45, STY06-45
            dblDimensionsTable(1, .Increment) = 45           'D07-45, STY07-45
            dblDimensionsTable(1, .Increment) = 45           'DU08A-45, STYU08A-45
            dblDimensionsTable(1, .Increment) = 45           'D08A-45, STY08A-45
            dblDimensionsTable(1, .Increment) = 45           'D08-45, STY08-45
            ' The 50 mm group is one of the largest, with twenty-three rows including the two
            ' without part numbers at its end.
            dblDimensionsTable(1, .Increment) = 50           'D03B-50, STY03B-50
            dblDimensionsTable(1, .Increment) = 50           'D03C-50, STY03C-50
            dblDimensionsTable(1, .Increment) = 50           'D03-50, STY03-50
            dblDimensionsTable(1, .Increment) = 50           'D04A-50, STY04A-50
            dblDimensionsTable(1, .Increment) = 50           'D04B-50, STY04B-50
            dblDimensionsTable(1, .Increment) = 50           'D04-50, STY04-50
            dblDimensionsTable(1, .Increment) = 50           'D05B-50, STY05B-50
            dblDimensionsTable(1, .Increment) = 50           'D05C-50, STY05C-50
            dblDimensionsTable(1, .Increment) = 50           'D05-50, STY05-50
            dblDimensionsTable(1, .Increment) = 50           'D06B-50, STY06B-50
            dblDimensionsTable(1, .Increment) = 50           'D06-50, STY06-50
            dblDimensionsTable(1, .Increment) = 50           'D07-50, STY07-50
            dblDimensionsTable(1, .Increment) = 50           'DU08-50, STYU08-50
            dblDimensionsTable(1, .Increment) = 50           'D08A-50, STY08A-50
            dblDimensionsTable(1, .Increment) = 50           'D08-50, STY08-50
            dblDimensionsTable(1, .Increment) = 50           'D010A-50, STY010A-50
            dblDimensionsTable(1, .Increment) = 50           'D010-50, STY010-50
            dblDimensionsTable(1, .Increment) = 50           'D011A-50, STY011A-50
            dblDimensionsTable(1, .Increment) = 50           'D011-50, STY011-50
            dblDimensionsTable(1, .Increment) = 50           'D014-50, STY014-50
            dblDimensionsTable(1, .Increment) = 50           'D016-50, STY016-50
            ' This row and the next carry no part number in their comment, but they still take a
            ' row each. Removing them would move every row from 55 mm onward.
            dblDimensionsTable(1, .Increment) = 50
            dblDimensionsTable(1, .Increment) = 50
            dblDimensionsTable(1, .Increment) = 55           'D03B-55, STY03B-55
            dblDimensionsTable(1, .Increment) = 55           'D03C-55, STY03C-55
            dblDimensionsTable(1, .Increment) = 55           'D04B-55, STY04B-55
            dblDimensionsTable(1, .Increment) = 55           'D04C-55, STY04C-55
            dblDimensionsTable(1, .Increment) = 55           'D04-55, STY04-55
            dblDimensionsTable(1, .Increment) = 55           'D05B-55, STY05B-55
            dblDimensionsTable(1, .Increment) = 55           'D05C-55, STY05C-55
            dblDimensionsTable(1, .Increment) = 55           'D05-55, STY05-55
            dblDimensionsTable(1, .Increment) = 55           'D06A-55, STY06A-55
            dblDimensionsTable(1, .Increment) = 55           'D06B-55, STY06B-55
            dblDimensionsTable(1, .Increment) = 55           'D06-55, STY06-55
            dblDimensionsTable(1, .Increment) = 55           'D07-55, STY07-55
            dblDimensionsTable(1, .Increment) = 55           'DU08A-55, STYU08A-55
            dblDimensionsTable(1, .Increment) = 55           'D08A-55, STY08A-55
            dblDimensionsTable(1, .Increment) = 55           'D08-55, STY08-55
            dblDimensionsTable(1, .Increment) = 55           'D010A-55, STY010A-55
            dblDimensionsTable(1, .Increment) = 55           'D010-55, STY010-55
            dblDimensionsTable(1, .Increment) = 55           'D011A-55, STY011A-55
            dblDimensionsTable(1, .Increment) = 55           'D011-55, STY011-55
            ' These four rows have no part number in their comment. They still occupy rows and
            ' must stay in place to keep the 60 mm group aligned.
            dblDimensionsTable(1, .Increment) = 55
            dblDimensionsTable(1, .Increment) = 55
            dblDimensionsTable(1, .Increment) = 55
            dblDimensionsTable(1, .Increment) = 55
            dblDimensionsTable(1, .Increment) = 60           'D04B-60, STY04B-60
            dblDimensionsTable(1, .Increment) = 60           'D04C-60, STY04C-60
            dblDimensionsTable(1, .Increment) = 60           'D04-60, STY04-60
            dblDimensionsTable(1, .Increment) = 60           'D05B-60, STY05B-60
            dblDimensionsTable(1, .Increment) = 60           'D05C-60, STY05C-60
            dblDimensionsTable(1, .Increment) = 60           'D05-60, STY05-60
            dblDimensionsTable(1, .Increment) = 60           'D06A-60, STY06A-60
            dblDimensionsTable(1, .Increment) = 60           'D06B-60, STY06B-60
            dblDimensionsTable(1, .Increment) = 60           'D06-60, STY06-60
            dblDimensionsTable(1, .Increment) = 60           'D07-60, STY07-60
            dblDimensionsTable(1, .Increment) = 60           'DU08-60, STYU08-60
            dblDimensionsTable(1, .Increment) = 60           'D08A-60, STY08A-60
            dblDimensionsTable(1, .Increment) = 60           'D08-60, STY08-60
            dblDimensionsTable(1, .Increment) = 60           'D09A-60, STY09A-60
            dblDimensionsTable(1, .Increment) = 60           'D09-60, STY09-60
            dblDimensionsTable(1, .Increment) = 60           'D010-60, STY010-60
            dblDimensionsTable(1, .Increment) = 60           'D011A-60, STY011A-60
            dblDimensionsTable(1, .Increment) = 60           'D011-60, STY011-60
            dblDimensionsTable(1, .Increment) = 60           'D013-60, STY013-60
            dblDimensionsTable(1, .Increment) = 60           'D014-60, STY014-60
            dblDimensionsTable(1, .Increment) = 65           'D04B-65, STY04B-65
            dblDimensionsTable(1, .Increment) = 65           'D04C-65, STY04C-65
            dblDimensionsTable(1, .Increment) = 65           'D04-65, STY04-65
            dblDimensionsTable(1, .Increment) = 65           'D05B-65, STY05B-65
            dblDimensionsTable(1, .Increment) = 65           'D05C-65, STY05C-65
            dblDimensionsTable(1, .Increment) = 65           'D05-65, STY05-65
            dblDimensionsTable(1, .Increment) = 65           'D06B-65, STY06B-65
            dblDimensionsTable(1, .Increment) = 65           'D06-65, STY06-65
            dblDimensionsTable(1, .Increment) = 65           'DU08B-65, STYU08B-65
            dblDimensionsTable(1, .Increment) = 65           'D08A-65, STY08A-65
            dblDimensionsTable(1, .Increment) = 65           'D08-65, STY08-65
            dblDimensionsTable(1, .Increment) = 65           'D09A-65, STY09A-65
            dblDimensionsTable(1, .Increment) = 65           'D09-65, STY09-65
            dblDimensionsTable(1, .Increment) = 65           'D010A-65, STY010A-65
            dblDimensionsTable(1, .Increment) = 65           'D010-65, STY010-65
            dblDimensionsTable(1, .Increment) = 65           'D012-65, STY012-65
            dblDimensionsTable(1, .Increment) = 65           'D014-65, STY014-65
            dblDimensionsTable(1, .Increment) = 65           'D015-65, STY015-65
            dblDimensionsTable(1, .Increment) = 65           'D016-65, STY016-65
            dblDimensionsTable(1, .Increment) = 65           'D017-65, STY017-65
            ' These three rows have no part number in their comment but count as rows. The 70 mm
            ' group begins right after them.
            dblDimensionsTable(1, .Increment) = 65
            dblDimensionsTable(1, .Increment) = 65
            dblDimensionsTable(1, .Increment) = 65
            dblDimensionsTable(1, .Increment) = 70           'D04B-70, STY04B-70
            dblDimensionsTable(1, .Increment) = 70           'D04C-70, STY04C-70
            dblDimensionsTable(1, .Increment) = 70           'D04-70, STY04-70
            dblDimensionsTable(1, .Increment) = 70           'D05B-70, STY05B-70
            dblDimensionsTable(1, .Increment) = 70           'D05C-70, STY05C-70
            dblDimensionsTable(1, .Increment) = 70           'D05-70, STY05-70
            dblDimensionsTable(1, .Increment) = 70           'D06A-70, STY06A-70
            dblDimensionsTable(1, .Increment) = 70           'D06B-70, STY06B-70
            dblDimensionsTable(1, .Increment) = 70           'D06-70, STY06-70
            dblDimensionsTable(1, .Increment) = 70           'D07-70, STY07-70
            dblDimensionsTable(1, .Increment) = 70           'D08A-70, STY08A-70
            dblDimensionsTable(1, .Increment) = 70           'D08-70, STY08-70
            dblDimensionsTable(1, .Increment) = 70           'D09A-70, STY09A-70
            dblDimensionsTable(1, .Increment) = 70           'D09-70, STY09-70
            dblDimensionsTable(1, .Increment) = 70           'D010A-70, STY010A-70
            dblDimensionsTable(1, .Increment) = 70           'D010-70, STY010-70
            dblDimensionsTable(1, .Increment) = 70           'D012-70, STY012-70
            dblDimensionsTable(1, .Increment) = 70           'D014-70, STY014-70
            dblDimensionsTable(1, .Increment) = 70           'DU014-70, STYU014-70
            dblDimensionsTable(1, .Increment) = 70           'DU016-70, STYU016-70
            dblDimensionsTable(1, .Increment) = 70           'D017-70, STY017-70
            ' This row has no part number in its comment. It still takes a row, so it must not be
            ' dropped.
            dblDimensionsTable(1, .Increment) = 70
            dblDimensionsTable(1, .Increment) = 75           'D04B-75, STY04B-75
            dblDimensionsTable(1, .Increment) = 75           'D04C-75, STY04C-75
            dblDimensionsTable(1, .Increment) = 75           'D04-75, STY04-75
            dblDimensionsTable(1, .Increment) = 75           'D05B-75, STY05B-75
            dblDimensionsTable(1, .Increment) = 75           'D05-75, STY05-75
            dblDimensionsTable(1, .Increment) = 75           'D06B-75, STY06B-75
            dblDimensionsTable(1, .Increment) = 75           'D06-75, STY06-75
            dblDimensionsTable(1, .Increment) = 75           'D07B-75, STY07B-75
            dblDimensionsTable(1, .Increment) = 75           'DU08-75, STYU08-75
            dblDimensionsTable(1, .Increment) = 75           'D08A-75, STY08A-75
            dblDimensionsTable(1, .Increment) = 75           'D08-75, STY08-75
            dblDimensionsTable(1, .Increment) = 75           'D09A-75, STY09A-75
            dblDimensionsTable(1, .Increment) = 75           'D09-75, STY09-75
            dblDimensionsTable(1, .Increment) = 75           'D010A-75, STY010A-75
            dblDimensionsTable(1, .Increment) = 75           'D010-75, STY010-75
            dblDimensionsTable(1, .Increment) = 75           'D012B-75, STY012B-75
            dblDimensionsTable(1, .Increment) = 75           'D014-75, STY014-75
            dblDimensionsTable(1, .Increment) = 75           'D016-75, STY016-75
            dblDimensionsTable(1, .Increment) = 75           'D017-75, STY017-75
            ' These four rows have no part number in their comment. They keep their rows so that
            ' the 80 mm group stays aligned.
            dblDimensionsTable(1, .Increment) = 75
            dblDimensionsTable(1, .Increment) = 75
            dblDimensionsTable(1, .Increment) = 75
            dblDimensionsTable(1, .Increment) = 75
            dblDimensionsTable(1, .Increment) = 80           'D04B-80, STY04B-80
            dblDimensionsTable(1, .Increment) = 80           'D04C-80, STY04C-80
            dblDimensionsTable(1, .Increment) = 80           'D04-80, STY04-80
            dblDimensionsTable(1, .Increment) = 80           'D05B-80, STY05B-80
            dblDimensionsTable(1, .Increment) = 80           'D05C-80, STY05C-80
            dblDimensionsTable(1, .Increment) = 80           'D05-80, STY05-80
            dblDimensionsTable(1, .Increment) = 80           'D06A-80, STY06A-80
            dblDimensionsTable(1, .Increment) = 80           'D06B-80, STY06B-80
            dblDimensionsTable(1, .Increment) = 80           'D06-80, STY06-80
            dblDimensionsTable(1, .Increment) = 80           'D07B-80, STY07B-80
            dblDimensionsTable(1, .Increment) = 80           'D08A-80, STY08A-80
            dblDimensionsTable(1, .Increment) = 80           'D08-80, STY08-80
            dblDimensionsTable(1, .Increment) = 80           'D09A-80, STY09A-80
            dblDimensionsTable(1, .Increment) = 80           'D09-80, STY09-80
            dblDimensionsTable(1, .Increment) = 80           'D012B-80, STY012B-80
            dblDimensionsTable(1, .Increment) = 80           'D014-80, STY014-80
            dblDimensionsTable(1, .Increment) = 80           'DU014-80, STYU014-80
            dblDimensionsTable(1, .Increment) = 80           'D016-80, STY016-80
            dblDimensionsTable(1, .Increment) = 80           'D017-80, STY017-80
            ' This row has no part number in its comment but still takes a row before the 85 mm
            ' group.
            dblDimensionsTable(1, .Increment) = 80
            dblDimensionsTable(1, .Increment) = 85           'D04B-85, STY04B-85
            dblDimensionsTable(1, .Increment) = 85           'D04C-85, STY04C-85
            dblDimensionsTable(1, .Increment) = 85           'D04-85, STY04-85
            dblDimensionsTable(1, .Increment) = 85           'D05B-85, STY05B-85
            dblDimensionsTable(1, .Increment) = 85           'D05C-85, STY05C-85
            dblDimensionsTable(1, .Increment) = 85           'D05-85, STY05-85
            dblDimensionsTable(1, .Increment) = 85           'D06A-85, STY06A-85
            dblDimensionsTable(1, .Increment) = 85           'D06B-85, STY06B-85
            dblDimensionsTable(1, .Increment) = 85           'D06-85, STY06-85
            dblDimensionsTable(1, .Increment) = 85           'DU08B-85, STYU08B-85
            dblDimensionsTable(1, .Increment) = 85           'D08-85, STY08-85
            dblDimensionsTable(1, .Increment) = 85           'D09A-85, STY09A-85
            dblDimensionsTable(1, .Increment) = 85           'D09-85, STY09-85
            dblDimensionsTable(1, .Increment) = 85           'D010-85, STY010-85
            dblDimensionsTable(1, .Increment) = 85           'D012B-85, STY012B-85
            dblDimensionsTable(1, .Increment) = 85           'D014-85, STY014-85
            dblDimensionsTable(1, .Increment) = 85           'D016-85, STY016-85
            dblDimensionsTable(1, .Increment) = 85           'D017-85, STY017-85
            ' These four rows have no part number in their comment. Each one still advances the
            ' row counter.
            dblDimensionsTable(1, .Increment) = 85
            dblDimensionsTable(1, .Increment) = 85
            dblDimensionsTable(1, .Increment) = 85
            dblDimensionsTable(1, .Increment) = 85
            dblDimensionsTable(1, .Increment) = 90           'D05B-90, STY05B-90
            dblDimensionsTable(1, .Increment) = 90           'D05C-90, STY05C-90
            dblDimensionsTable(1, .Increment) = 90           'D05-90, STY05-90
            dblDimensionsTable(1, .Increment) = 90           'D06A-90, STY06A-90
            dblDimensionsTable(1, .Increment) = 90           'D06B-90, STY06B-90
            dblDimensionsTable(1, .Increment) = 90           'D06-90, STY06-90
            dblDimensionsTable(1, .Increment) = 90           'D07B-90, STY07B-90
            dblDimensionsTable(1, .Increment) = 90           'D07-90, STY07-90
            dblDimensionsTable(1, .Increment) = 90           'D08A-90, STY08A-90
            dblDimensionsTable(1, .Increment) = 90           'D08-90, STY08-90
            dblDimensionsTable(1, .Increment) = 90           'D09A-90, STY09A-90
            dblDimensionsTable(1, .Increment) = 90           'D09-90, STY09-90
            dblDimensionsTable(1, .Increment) = 90           'D010A-90, STY010A-90
            dblDimensionsTable(1, .Increment) = 90           'D010-90, STY010-90
            dblDimensionsTable(1, .Increment) = 90           'D012B-90, STY012B-90
            dblDimensionsTable(1, .Increment) = 90           'D014-90, STY014-90
            dblDimensionsTable(1, .Increment) = 90           'D016-90, STY016-90
            dblDimensionsTable(1, .Increment) = 90           'D017-90, STY017-90
            ' These five rows have no part number in their comment. They all still count toward
            ' the row position of the 95 mm group.
            dblDimensionsTable(1, .Increment) = 90
            dblDimensionsTable(1, .Increment) = 90
            dblDimensionsTable(1, .Increment) = 90
            dblDimensionsTable(1, .Increment) = 90
            dblDimensionsTable(1, .Increment) = 90
            dblDimensionsTable(1, .Increment) = 95           'D05B-95, STY05B-95
            dblDimensionsTable(1, .Increment) = 95           'D05C-95, STY05C-95
            dblDimensionsTable(1, .Increment) = 95           'D05-95, STY05-95
            dblDimensionsTable(1, .Increment) = 95           'D06A-95, STY06A-95
            dblDimensionsTable(1, .Increment) = 95           'D06B-95, STY06B-95
            dblDimensionsTable(1, .Increment) = 95           'D06-95, STY06-95
            dblDimensionsTable(1, .Increment) = 95           'D07B-95, STY07B-95
            dblDimensionsTable(1, .Increment) = 95           'D07-95, STY07-95
            dblDimensionsTable(1, .Increment) = 95           'D08A-95, STY08A-95
            dblDimensionsTable(1, .Increment) = 95           'D08-95, STY08-95
            dblDimensionsTable(1, .Increment) = 95           'D08B-95, STY08B-95
            dblDimensionsTable(1, .Increment) = 95           'D09A-95, STY09A-95
            dblDimensionsTable(1, .Increment) = 95           'D09-95, STY09-95
            dblDimensionsTable(1, .Increment) = 95           'D010A-95, STY010A-95
            dblDimensionsTable(1, .Increment) = 95           'D010-95, STY010-95
            dblDimensionsTable(1, .Increment) = 95           'D014-95, STY014-95
            dblDimensionsTable(1, .Increment) = 95           'D015-95, STY015-95
            dblDimensionsTable(1, .Increment) = 95           'D017-95, STY017-95
            ' These two rows have no part number in their comment but keep their rows ahead of the
            ' 100 mm group.
            dblDimensionsTable(1, .Increment) = 95
            dblDimensionsTable(1, .Increment) = 95
            dblDimensionsTable(1, .Increment) = 100          'D05B-100, STY05B-100
            dblDimensionsTable(1, .Increment) = 100          'D05C-100, STY05C-100
            dblDimensionsTable(1, .Increment) = 100          'D05-100, STY05-100
            dblDimensionsTable(1, .Increment) = 100          'D06A-100, STY06A-100
            dblDimensionsTable(1, .Increment) = 100          'D06B-100, STY06B-100
            dblDimensionsTable(1, .Increment) = 100          'D06-100, STY06-100
            dblDimensionsTable(1, .Increment) = 100          'D07B-100, STY07B-100
            dblDimensionsTable(1, .Increment) = 100          'D07-100, STY07-100
            dblDimensionsTable(1, .Increment) = 100          'DU08B-100, STYU08B-100
            dblDimensionsTable(1, .Increment) = 100          'D08A-100, STY08A-100
            dblDimensionsTable(1, .Increment) = 100          'D08-100, STY08-100
            dblDimensionsTable(1, .Increment) = 100          'D09A-100, STY09A-100
            dblDimensionsTable(1, .Increment) = 100          'D09-100, STY09-100
            dblDimensionsTable(1, .Increment) = 100          'D010A-100, STY010A-100
            dblDimensionsTable(1, .Increment) = 100          'D010-100, STY010-100
            dblDimensionsTable(1, .Increment) = 100          'D012-100, STY012-100
            dblDimensionsTable(1, .Increment) = 100          'D014-100, STY014-100
            dblDimensionsTable(1, .Increment) = 100          'DU014-100, STYU014-100
            dblDimensionsTable(1, .Increment) = 100          'D015-100, STY015-100
            dblDimensionsTable(1, .Increment) = 100          'D016-100, STY016-100
            dblDimensionsTable(1, .Increment) = 100          'D017-100, STY017-100
            dblDimensionsTable(1, .Increment) = 105          'D05B-105, STY05B-105
            dblDimensionsTable(1, .Increment) = 105          'D05C-105, STY05C-105
            dblDimensionsTable(1, .Increment) = 105          'D05-105, STY05-105
            dblDimensionsTable(1, .Increment) = 105          'D06B-105, STY06B-105
            dblDimensionsTable(1, .Increment) = 105          'D06-105, STY06-105
            dblDimensionsTable(1, .Increment) = 105          'D07B-105, STY07B-105
            dblDimensionsTable(1, .Increment) = 105          'D07-105, STY07-105
            dblDimensionsTable(1, .Increment) = 105          'DU08B-105, STYU08B-105
            dblDimensionsTable(1, .Increment) = 105          'D08-105, STY08-105
            dblDimensionsTable(1, .Increment) = 105          'D09A-105, STY09A-105
            dblDimensionsTable(1, .Increment) = 105          'D09-105, STY09-105
            dblDimensionsTable(1, .Increment) = 105          'D010-105, STY010-105
            dblDimensionsTable(1, .Increment) = 105          'D011A-105, STY011A-105
            dblDimensionsTable(1, .Increment) = 105          'D012-105, STY012-105
            dblDimensionsTable(1, .Increment) = 105          'D014-105, STY014-105
            dblDimensionsTable(1, .Increment) = 105          'DU014-105, STYU014-105
            ' From 110 mm upward the groups get shorter. Even so, every line is still exactly one
            ' row.
            dblDimensionsTable(1, .Increment) = 110          'D06A-110, STY06A-110
            dblDimensionsTable(1, .Increment) = 110          'D06B-110, STY06B-110
            dblDimensionsTable(1, .Increment) = 110          'D06-110, STY06-110
            dblDimensionsTable(1, .Increment) = 110          'D07B-110, STY07B-110
            dblDimensionsTable(1, .Increment) = 110          'D07-110, STY07-110
            dblDimensionsTable(1, .Increment) = 110          'D08-110, STY08-110
            ' 115 mm has a single row, and it must sit between the 110 and 120 groups to keep the
            ' bores in rising order.
            dblDimensionsTable(1, .Increment) = 115          'D06B-115, STY06B-115
            dblDimensionsTable(1, .Increment) = 120          'D06-120, STY06-120
            dblDimensionsTable(1, .Increment) = 120          'D07B-120, STY07B-120
            dblDimensionsTable(1, .Increment) = 120          'D07-120, STY07-120
            dblDimensionsTable(1, .Increment) = 120          'DU08B-120, STYU08B-120
            dblDimensionsTable(1, .Increment) = 120          'D08-120, STY08-120
            dblDimensionsTable(1, .Increment) = 120          'D09A-120, STY09A-120
            dblDimensionsTable(1, .Increment) = 120          'D09-120, STY09-120
            dblDimensionsTable(1, .Increment) = 120          'D010-120, STY010-120
            dblDimensionsTable(1, .Increment) = 120          'D011-120, STY011-120
            dblDimensionsTable(1, .Increment) = 120          'D013-120, STY013-120
            dblDimensionsTable(1, .Increment) = 120          'D014-120, STY014-120
            dblDimensionsTable(1, .Increment) = 120          'D016-120, STY016-120
            dblDimensionsTable(1, .Increment) = 120          'D017-120, STY017-120
            dblDimensionsTable(1, .Increment) = 120          'D018-120, STY018-120
            ' This row has no part number in its comment. It still takes a row before the 130 mm
            ' group.
            dblDimensionsTable(1, .Increment) = 120
            dblDimensionsTable(1, .Increment) = 130          'D06B-135, STY06B-135
            dblDimensionsTable(1, .Increment) = 130          'D07B-130, STY07B-130
            dblDimensionsTable(1, .Increment) = 130          'D08-130, STY08-130
            dblDimensionsTable(1, .Increment) = 130          'D09A-130, STY09A-130
            dblDimensionsTable(1, .Increment) = 130          'D09-130, STY09-130
            dblDimensionsTable(1, .Increment) = 130          'D010-130, STY010-130
            dblDimensionsTable(1, .Increment) = 130          'D011A-130, STY011A-130
            dblDimensionsTable(1, .Increment) = 130          'D011-130, STY011-130
            dblDimensionsTable(1, .Increment) = 130          'D012-130, STY012-130
            dblDimensionsTable(1, .Increment) = 130          'D014-130, STY014-130
            dblDimensionsTable(1, .Increment) = 130          'D015-130, STY015-130
            dblDimensionsTable(1, .Increment) = 130          'D016-130, STY016-130
            dblDimensionsTable(1, .Increment) = 130          'D017-130, STY017-130
            dblDimensionsTable(1, .Increment) = 140          'D07B-140, STY07B-140
            dblDimensionsTable(1, .Increment) = 140          'D08-140, STY08-140
            dblDimensionsTable(1, .Increment) = 140          'D09-140, STY09-140
            dblDimensionsTable(1, .Increment) = 140          'DU010-140, STYU010-140
            dblDimensionsTable(1, .Increment) = 140          'D010-140, STY010-140
            dblDimensionsTable(1, .Increment) = 140          'D011-140, STY011-140
            dblDimensionsTable(1, .Increment) = 140          'D012-140, STY012-140
            dblDimensionsTable(1, .Increment) = 140          'D014-140, STY014-140
            dblDimensionsTable(1, .Increment) = 140          'D015-140, STY015-140
            dblDimensionsTable(1, .Increment) = 140          'D016-140, STY016-140
            dblDimensionsTable(1, .Increment) = 140          'D017-140, STY017-140
            dblDimensionsTable(1, .Increment) = 140          'D018-140, STY018-140
            ' This row has no part number in its comment but still takes a row before the 150 mm
            ' group.
            dblDimensionsTable(1, .Increment) = 140
            dblDimensionsTable(1, .Increment) = 150          'D08-150, STY08-150
            dblDimensionsTable(1, .Increment) = 150          'D09A-150, STY09A-150
            dblDimensionsTable(1, .Increment) = 150          'D09-150, STY09-150
            dblDimensionsTable(1, .Increment) = 150          'D010-150, STY010-150
            dblDimensionsTable(1, .Increment) = 150          'D011A-150, STY011A-150
            dblDimensionsTable(1, .Increment) = 150          'D011-150, STY011-150
            dblDimensionsTable(1, .Increment) = 150          'D012-150, STY012-150
            dblDimensionsTable(1, .Increment) = 150          'D013-150, STY013-150
            dblDimensionsTable(1, .Increment) = 150          'D014-150, STY014-150
            dblDimensionsTable(1, .Increment) = 150          'DU014-150, STYU014-150
            dblDimensionsTable(1, .Increment) = 150          'D016-150, STY016-150
            ' This row has no part number in its comment. It still takes a row before the 160 mm
            ' group.
            dblDimensionsTable(1, .Increment) = 150
            dblDimensionsTable(1, .Increment) = 160          'D09A-160, STY09A-160
            dblDimensionsTable(1, .Increment) = 160          'D09-160, STY09-160
            dblDimensionsTable(1, .Increment) = 160          'D011A-160, STY011A-160
            dblDimensionsTable(1, .Increment) = 160          'D011-160, STY011-160
            dblDimensionsTable(1, .Increment) = 160          'D012A-160, STY012A-160
            dblDimensionsTable(1, .Increment) = 160          'D012-160, STY012-160
            dblDimensionsTable(1, .Increment) = 160          'D013-160, STY013-160
            dblDimensionsTable(1, .Increment) = 160          'D014-160, STY014-160
            dblDimensionsTable(1, .Increment) = 160          'D015-160, STY015-160
            dblDimensionsTable(1, .Increment) = 160          'D016-160, STY016-160
            dblDimensionsTable(1, .Increment) = 170          'D010A-170, STY010A-170
            dblDimensionsTable(1, .Increment) = 170          'D010-170, STY010-170
            dblDimensionsTable(1, .Increment) = 170          'D011A-170, STY011A-170
            dblDimensionsTable(1, .Increment) = 170          'D011-170, STY011-170
            dblDimensionsTable(1, .Increment) = 170          'D012A-170, STY012A-170
            dblDimensionsTable(1, .Increment) = 170          'D012-170, STY012-170
            dblDimensionsTable(1, .Increment) = 170          'D013-170, STY013-170
            dblDimensionsTable(1, .Increment) = 170          'D014-170, STY014-170
            dblDimensionsTable(1, .Increment) = 170          'DU014-170, STYU014-170
            dblDimensionsTable(1, .Increment) = 170          'D016-170, STY016-170
            dblDimensionsTable(1, .Increment) = 170          'D017-170, STY017-170
            dblDimensionsTable(1, .Increment) = 180          'D011A-180, STY011A-180
            dblDimensionsTable(1, .Increment) = 180          'D011-180, STY011-180
            dblDimensionsTable(1, .Increment) = 180          'D012A-180, STY012A-180
            dblDimensionsTable(1, .Increment) = 180          'D012-180, STY012-180
            dblDimensionsTable(1, .Increment) = 180          'D013-180, STY013-180
            dblDimensionsTable(1, .Increment) = 180          'D014-180, STY014-180
            dblDimensionsTable(1, .Increment) = 180          'DU014-180, STYU014-180
            dblDimensionsTable(1, .Increment) = 180          'D015-180, STY015-180
            dblDimensionsTable(1, .Increment) = 180          'D017-180, STY017-180
            ' This row has no part number in its comment but keeps its row before the 190 mm
            ' group.
            dblDimensionsTable(1, .Increment) = 180
            dblDimensionsTable(1, .Increment) = 190          'D011A-190, STY011A-190
            dblDimensionsTable(1, .Increment) = 190          'D011-190, STY011-190
            dblDimensionsTable(1, .Increment) = 190          'D012A-190, STY012A-190
            dblDimensionsTable(1, .Increment) = 190          'D012-190, STY012-190
            dblDimensionsTable(1, .Increment) = 190          'D013-190, STY013-190
            dblDimensionsTable(1, .Increment) = 190          'D014-190, STY014-190
            dblDimensionsTable(1, .Increment) = 190          'D016-190, STY016-190
            dblDimensionsTable(1, .Increment) = 190          'D017-190, STY017-190
            dblDimensionsTable(1, .Increment) = 190          'D018-190, STY018-190
            ' This row has no part number in its comment. It still takes a row before the 200 mm
            ' group.
            dblDimensionsTable(1, .Increment) = 190
            dblDimensionsTable(1, .Increment) = 200          'D014-200, STY014-200
            dblDimensionsTable(1, .Increment) = 200          'DU014-200, STYU014-200
            dblDimensionsTable(1, .Increment) = 200          'D015-200, STY015-200
            dblDimensionsTable(1, .Increment) = 200          'D016-200, STY016-200
            dblDimensionsTable(1, .Increment) = 200          'D017-200, STY017-200
            dblDimensionsTable(1, .Increment) = 200          'D018-200, STY018-200
            ' These four rows have no part number in their comment. They still take rows ahead of
            ' the 220 mm group.
            dblDimensionsTable(1, .Increment) = 200
            dblDimensionsTable(1, .Increment) = 200
            dblDimensionsTable(1, .Increment) = 200
            dblDimensionsTable(1, .Increment) = 200
            ' From here on the bore steps by 20 mm per group, from 220 up to 360, and each line
            ' remains a single row.
            dblDimensionsTable(1, .Increment) = 220          'D01322, D019-220, STY019-220
            dblDimensionsTable(1, .Increment) = 220          'D01621, STY013-220
            dblDimensionsTable(1, .Increment) = 220          'D01622, STY016-220
            dblDimensionsTable(1, .Increment) = 220          'D019-220, STY019-220
            dblDimensionsTable(1, .Increment) = 220          'D02023, D020-220, STY020-220
            dblDimensionsTable(1, .Increment) = 220          'D02621, STY026-220
            dblDimensionsTable(1, .Increment) = 240          'D01323, D013-240, STY013-240
            dblDimensionsTable(1, .Increment) = 240          'D01622, STY016-240
            dblDimensionsTable(1, .Increment) = 240          'D01623, STY016-240
            dblDimensionsTable(1, .Increment) = 240          'D018-240, D019-240, STY019-240
            dblDimensionsTable(1, .Increment) = 240          'D020-240, STY020-240
            dblDimensionsTable(1, .Increment) = 240          'D02622, D026-240, STY026-240
            dblDimensionsTable(1, .Increment) = 260          'D01824, D018-260, STY018-260
            dblDimensionsTable(1, .Increment) = 260          'D02022, STY020-260
            dblDimensionsTable(1, .Increment) = 260          'D02023, D020-260, STY020-260
            dblDimensionsTable(1, .Increment) = 260          'D02022, STY026-260
            dblDimensionsTable(1, .Increment) = 260          'D02023, STY026-260
            dblDimensionsTable(1, .Increment) = 260          'D026-260, STY026-260
            dblDimensionsTable(1, .Increment) = 280          'D02022, STY020-280
            dblDimensionsTable(1, .Increment) = 280          'D02023, D020-280, STY020-280
            dblDimensionsTable(1, .Increment) = 280          'D02022, STY026-280
            dblDimensionsTable(1, .Increment) = 280          'D02023, STY026-280
            dblDimensionsTable(1, .Increment) = 300          'D02022, STY020-300
            dblDimensionsTable(1, .Increment) = 300          'D02023, D020-300, STY020-300
            dblDimensionsTable(1, .Increment) = 300          'D02023, STY026-300
            dblDimensionsTable(1, .Increment) = 320          'D02022, STY020-320
            dblDimensionsTable(1, .Increment) = 320          'D02023, D020-320, STY020-320
            dblDimensionsTable(1, .Increment) = 320          'D02023, STY026-320
            dblDimensionsTable(1, .Increment) = 340          'D02023, D020-340, STY020-340
            ' This is the last and largest bore, and the 500th write. The table has to hold that
            ' many rows in column 1 beyond the starting index.
            dblDimensionsTable(1, .Increment) = 360          'D02023, D020-360, STY020-360
        End With

    End Sub


End Module
