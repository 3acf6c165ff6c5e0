' Defines column indices into a two-dimensional bearing dimension table and sizes that table for
' the BC layout. Columns 1 to 3 hold the same measurements in every layout, while columns from 4
' upward differ per layout, so each layout has its own constant group. SetBCDimensions sizes the
' shared array first and then calls two helper routines in turn.
Imports CX_ICAOCommon.Common

Partial Module BallBearings

    Public Const BEARING_TBL_BORE_DIAM As Short = 1
    Public Const BEARING_TBL_OUTSIDE_DIAM As Short = 2
    Public Const BEARING_TBL_THICKNESS As Short = 3

    ''' <summary>
    ''' The BC layout ends at column 7, which matches the first bound used when the table is sized
    ''' below.
    ''' </summary>
    Public Const BEARING_TBL_BC_IROD As Short = 4
    Public Const BEARING_TBL_BC_ORID As Short = 5
    Public Const BEARING_TBL_BC_R1R2 As Short = 6
    Public Const BEARING_TBL_BC_BALLDIAMETER As Short = 7

    Public Const BEARING_TBL_BL_IROD As Short = 4
    Public Const BEARING_TBL_BL_ORID As Short = 5
    Public Const BEARING_TBL_BL_R1R2 As Short = 6
    Public Const BEARING_TBL_BL_FSD As Short = 7
    Public Const BEARING_TBL_BL_BALLDIAMETER As Short = 8

    Public Const BEARING_TBL_BZ_IROD As Short = 4
    Public Const BEARING_TBL_BZ_ORID As Short = 5
    Public Const BEARING_TBL_BZ_R1R2 As Short = 6
    Public Const BEARING_TBL_BZ_A As Short = 7
    Public Const BEARING_TBL_BZ_BALLDIAMETER As Short = 8

    Public Const BEARING_TBL_BK_IROD As Short = 4
    Public Const BEARING_TBL_BK_ORID As Short = 5
    Public Const BEARING_TBL_BK_R1R2 As Short = 6
    Public Const BEARING_TBL_BK_BALLDIAMETER As Short = 7

    Public Const BEARING_TBL_BG_IROD As Short = 4
    Public Const BEARING_TBL_BG_ORID As Short = 5
    Public Const BEARING_TBL_BG_R1R2 As Short = 6
    Public Const BEARING_TBL_BG_A As Short = 7
    Public Const BEARING_TBL_BG_BALLDIAMETER As Short = 8

    Public Const BEARING_TBL_BS_IROD As Short = 4
    Public Const BEARING_TBL_BS_ORID As Short = 5
    Public Const BEARING_TBL_BS_R1R2 As Short = 6
    Public Const BEARING_TBL_BS_BALLDIAMETER As Short = 7

    ''' <summary>
    ''' BA reaches column 9, the widest layout here.
    ''' </summary>
    Public Const BEARING_TBL_BA_IROD As Short = 4
    Public Const BEARING_TBL_BA_ORID As Short = 5
    Public Const BEARING_TBL_BA_R1R2 As Short = 6
    Public Const BEARING_TBL_BA_R3R4 As Short = 7
    Public Const BEARING_TBL_BA_A As Short = 8
    Public Const BEARING_TBL_BA_BALLDIAMETER As Short = 9

    Dim lngCount As Integer

    Public Sub SetBCDimensions()

        ' ReDim without Preserve discards any earlier contents and gives columns 0 to 7 and rows 0
        ' to 310, so both following calls see a fresh array of that size.
        ReDim dblDimensionsTable(7, 310)

        SetBCDimensions1()
        SetBCDimensions2()

    End Sub

End Module
