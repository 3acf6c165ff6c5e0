Option Strict Off
Option Explicit On

Imports System.Math

Partial Module RollerBearings
    '
#Region "Set Table Dimensions"
    '
    ''' <summary>
    ''' This sub fills the dimensions table with
    ''' the Standard Roller Bearing dimensions.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetTSDimensions()
        ' ReDim without Preserve discards earlier contents, so it must precede the column fills;
        ' inclusive bounds give 10 by 501 slots.
        ReDim dblDimensionsTable(9, 500)
        SetTSColumn1()
        SetTSColumn2()
        SetTSColumn3()
        SetTSColumn4()
        SetTSColumn5()
        SetTSColumn6()
        SetTSColumn7()
        SetTSColumn8()
        SetTSColumn9()
    End Sub
    '
#End Region
    '
End Module
