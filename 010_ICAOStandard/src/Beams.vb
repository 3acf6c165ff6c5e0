Partial Module Beams
    ''' <summary>
    ''' Row indices into the first dimension of Dimensions.dblDimensionsTable, 1-based to match how
    ''' SetDimensionsFromFileData fills it. The values overlap (8–10 here, 1–3 below), so which
    ''' constant set applies depends on the table being read.
    ''' </summary>
    Public Const B_TBL_FILLET_RADIUS As Short = 1         'radius
    Public Const B_TBL_DEPTH As Short = 2           'depth
    Public Const B_TBL_WEB_THICKNESS As Short = 3         'web thickness
    Public Const B_TBL_FLANGE_WIDTH As Short = 4         'flange width
    Public Const B_TBL_FLANGE_THICKNESS As Short = 5         'flange thickness
    Public Const B_TBL_GRIP As Short = 6         'grip
    Public Const B_TBL_COMBO_FILLET_RADIUS As Short = 7       'radius
    Public Const B_TBL_COMBO_DEPTH As Short = 8         'depth
    Public Const B_TBL_COMBO_WEB_THICKNESS As Short = 9         'web thickness
    Public Const B_TBL_COMBO_FLANGE_WIDTH As Short = 10        'flange width
    Public Const B_TBL_COMBO_FLANGE_THICKNESS As Short = 11       'flange thickness
    Public Const B_TBL_COMBO_GRIP As Short = 12      'grip


    Public Const B_TBL_HEIGHT As Short = 8         'height
    Public Const B_TBL_WIDTH As Short = 9         'width
    Public Const B_TBL_THICKNESS As Short = 10        'thickness

    Public Const B_TBL_OUTSIDE_DIAMETER As Short = 1         'Outside Diameter
    Public Const B_TBL_INSIDE_DIAMETER As Short = 2         'Inside Diameter
    Public Const B_TBL_PIPE_THICKNESS As Short = 3          'Pipe Thickness
    Public Const PI As Double = 3.14159265358979

    '=============================================================================
    ' sets the values in the dimension table from the values in the file
    '=============================================================================
    Public Sub SetDimensionsFromFileData(ByVal beamList As FileDataList)
        Dim fileItem As FileData
        Dim i As Integer, j As Integer, nNumberOfDimensions As Integer = 0
        Dim nNumberOfColumns As Integer = 0, splitName() As String
        Dim designation As Dimensions.tBeamDesignation
        ' An empty list returns at once and leaves the existing global tables as they were.
        If beamList.Count > 0 Then
            fileItem = beamList.List(0)
            nNumberOfColumns = beamList.Count

            ' Only the first item sets the row count, so every later item must carry at least that
            ' many values in Data.
            nNumberOfDimensions = fileItem.Data.Count
            '-- Reallocate the global dimension tbl
            ReDim Dimensions.tBeamDesignationArray(nNumberOfColumns)

            If nNumberOfDimensions > 0 Then
                ' The table is indexed (dimension, column), both from 1. For example, 3 items with
                ' 5 values each give a 6×4 array whose row 0 and column 0 stay unused.
                ReDim Dimensions.dblDimensionsTable(nNumberOfDimensions, nNumberOfColumns)
            Else
                ' The table is still reallocated with no values, so stale data from an earlier
                ' file is dropped.
                ReDim Dimensions.dblDimensionsTable(0, 0)
            End If

            For i = 1 To nNumberOfColumns
                fileItem = beamList.List(i - 1)
                ' The name is trimmed by RemoveLetterTillNumber and split on "x". For example, a
                ' trimmed "12x26" gives First=12 and Second=26, while Third keeps its default.
                splitName = ICAOCommon.StringUtils.RemoveLetterTillNumber(fileItem.Name).Split("x"c)
                designation = New Dimensions.tBeamDesignation()

                If splitName.Length > 0 Then
                    designation.First = ICAOCommon.StringUtils.StringToDouble(splitName(0))
                End If
                If splitName.Length > 1 Then
                    designation.Second_Renamed = ICAOCommon.StringUtils.StringToDouble(splitName(1))
                End If
                If splitName.Length > 2 Then
                    designation.Third = ICAOCommon.StringUtils.StringToDouble(splitName(2))
                End If

                Dimensions.tBeamDesignationArray(i) = designation

                ' now set the values in the value table
                If nNumberOfDimensions > 0 Then
                    For j = 1 To nNumberOfDimensions
                        ' Data is zero-based, so value j-1 goes into table row j.
                        Dimensions.dblDimensionsTable(j, i) = fileItem.Data(j - 1)
                    Next
                End If
            Next
        End If
    End Sub

End Module
