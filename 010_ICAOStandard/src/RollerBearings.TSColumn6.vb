Partial Module RollerBearings

    ''' <summary>
    ''' Fills column 6 (R3R4, socket radii) of the TS table, one value per row for the same 500
    ''' rows as the other columns. The catalogue gives one corner radius per size, so the socket
    ''' radii take the fillet radii of column 4 row by row, as the cylindrical table does for sizes
    ''' whose two radii are equal. SetTSColumn4 must run first.
    ''' </summary>
    Private Sub SetTSColumn6()
        For lngCount = 1 To 500
            dblDimensionsTable(6, lngCount) = dblDimensionsTable(4, lngCount)
        Next lngCount
    End Sub

End Module
