' Tracks the page's length units as module codes and converts values between page units and
' centimetres through ICAOCommon.UnitUtils. GetPageUnits must run before DisplayUnits, which reads
' intUnits to build the status text. When there is no page, both conversions return their input
' unchanged.
Option Explicit On


Module Units

    Public intUnits As Short

    Public Const UNIT_CM As Short = 1
    Public Const UNIT_FT As Short = 2
    Public Const UNIT_IN As Short = 3
    Public Const UNIT_MM As Short = 4
    Public Const UNIT_YD As Short = 5
    Public Const UNIT_M As Short = 6


    ' Determines the length units of the current page
    Function GetPageUnits() As Short

        ' The result is stored in intUnits, and the function itself returns 0. UnitUtils codes are
        ' remapped: for example, 2 gives UNIT_CM (1) and 4 gives UNIT_IN (3). An unmatched code or
        ' a missing page leaves intUnits as it was.
        Dim objUtils As New ICAOCommon.UnitUtils

        If Not (tIronCAD.objPage Is Nothing) Then
            objUtils.Page = tIronCAD.objPage
            Select Case objUtils.GetPageLengthUnits(tIronCAD.objPage)
                Case 2
                    intUnits = UNIT_CM
                Case 5
                    intUnits = UNIT_FT
                Case 4
                    intUnits = UNIT_IN
                Case 1
                    intUnits = UNIT_MM
                Case 6
                    intUnits = UNIT_YD
                Case 3
                    intUnits = UNIT_M
            End Select
        End If
        objUtils = Nothing
    End Function

    Function Convert_PageToCm(ByRef dblValue As Double) As Double

        Dim objUtils As New ICAOCommon.UnitUtils
        If Not (tIronCAD.objPage Is Nothing) Then
            Convert_PageToCm = objUtils.ConvertUnits(tIronCAD.objPage, dblValue, ICAOCommon.UnitUtils.ICUnit.igPageUnits, ICAOCommon.UnitUtils.ICUnit.igCentimeters)
        Else
            ' Without a page the value is returned as is, so callers get the unconverted number
            ' rather than an error.
            Convert_PageToCm = dblValue
        End If
        objUtils = Nothing
    End Function

    Function Convert_CmToPage(ByRef dblValue As Double) As Double
        Dim objUtils As New ICAOCommon.UnitUtils
        If Not (tIronCAD.objPage Is Nothing) Then
            Convert_CmToPage = objUtils.ConvertUnits(tIronCAD.objPage, dblValue, ICAOCommon.UnitUtils.ICUnit.igCentimeters, ICAOCommon.UnitUtils.ICUnit.igPageUnits)
        Else
            Convert_CmToPage = dblValue
        End If
        objUtils = Nothing
    End Function

    Sub DisplayUnits()
        Dim strUnits As String = String.Empty

        ' An unmatched intUnits leaves strUnits empty, so only the units label is shown. This text
        ' goes to status field 2.
        Select Case intUnits
            Case UNIT_CM
                strUnits = My.Resources.IDS_SB_UNIT_CM
            Case UNIT_FT
                strUnits = My.Resources.IDS_SB_UNIT_FT
            Case UNIT_IN
                strUnits = My.Resources.IDS_SB_UNIT_IN
            Case UNIT_MM
                strUnits = My.Resources.IDS_SB_UNIT_MM
            Case UNIT_YD
                strUnits = My.Resources.IDS_SB_UNIT_YD
            Case UNIT_M
                strUnits = My.Resources.IDS_SB_UNIT_M
        End Select

        Call GlobalUtils.SetDisplayText(My.Resources.IDS_SB_UNITS & strUnits, 2)

    End Sub

End Module
