' Computes positions on a circle divided into eight equal steps, turns a helix angle into a twist
' angle across a gear's thickness, and releases module-level object references. GetXPos and
' GetZPos share the same 45-degree step per position, so calling both with one position and radius
' gives one point.
Option Strict Off
Option Explicit On

Imports ICADComInterop 'Using the new CoCreatable wrapper method
Imports CX_ICAOCommon
Imports CX_ICAOExpression

Module GearMod


    Private intNumTimes As Short
    Public Function GetXPos(ByVal intPos As Integer, ByVal dblRadius As Double) As Double

        Dim dblAngle As Double
        Dim dblXPos As Double
        Dim dblCos As Double

        ' Position 1 maps to 0 degrees and each later position adds 45, so position 3 gives 90.
        dblAngle = (intPos - 1) / 8 * 360

        dblCos = System.Math.Cos(dblAngle * System.Math.PI / 180)

        ' X is measured from position 1's point, so it runs from 0 there to twice the radius at
        ' position 5.
        dblXPos = (1 - dblCos) * dblRadius

        GetXPos = dblXPos

    End Function
    Public Function GetZPos(ByVal intPos As Integer, ByVal dblRadius As Double) As Double

        Dim dblAngle As Double
        Dim dblZPos As Double
        Dim dblSin As Double

        dblAngle = (intPos - 1) / 8 * 360

        dblSin = System.Math.Sin(dblAngle * System.Math.PI / 180)

        dblZPos = dblSin * dblRadius

        GetZPos = dblZPos

    End Function
    Public Sub CleanupObjects()

        objApp = Nothing
        objPage = Nothing
        objControl = Nothing
        objDropParent = Nothing
        objEditShape = Nothing
        objOldGear = Nothing
        cGearPosition = Nothing
        m_objForm = Nothing

        ' Forces a collection so the objects just released are reclaimed now rather than later.
        System.GC.Collect()

    End Sub
    Public Sub ResetNumTimes()
        intNumTimes = 0
    End Sub
    Public Function GetRotationAngleFromHelixAngle(ByVal dblHelixAngle As Double, ByVal dblGearThickness As Double, ByVal dblPitchRadius As Double) As Double

        Dim dblRotationAngle As Double
        Dim dblRadAngle As Double

        If dblHelixAngle = 0 Or dblGearThickness = 0 Or dblPitchRadius = 0 Then

            dblRotationAngle = 0

        Else

            dblRadAngle = dblHelixAngle * System.Math.PI / 180

            ' For a 45-degree helix, thickness 10 and pitch radius 10: Asin(0.5) is 30 degrees,
            ' giving 60. Asin yields NaN once thickness times the tangent exceeds twice the
            ' radius.
            dblRotationAngle = 2 * System.Math.Asin((dblGearThickness * System.Math.Tan(dblRadAngle)) / (2 * dblPitchRadius)) * 180 / System.Math.PI

        End If


        GetRotationAngleFromHelixAngle = dblRotationAngle


    End Function
End Module
