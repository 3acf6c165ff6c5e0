' Builds an extruded ring shape under a parent: a flat profile drawn around the origin is given a
' solid depth equal to the thickness. UIHelper.m_RingData.m_Flag (1 to 4) picks the outline. Each
' branch places points on the inner and outer circles and on helper circles taken from the ring
' data, then draws a closed path of lines, arcs and fillets. That path is mirrored about the
' vertical axis and lies below the centre. Except for flag 3 with m_D at most 9, two circles of
' diameter m_d3 are then added at (±x0, -y0), using the x0 and y0 left by the branch.
Imports System.Math
Imports DordaTra.EyeShapeComponentTypes
Imports DordaTra.EyePositionAndAnchorComponentVariables
Imports DordaTra.EyeSolidComponentVariables
Imports DralaNor.Common
Imports CX_ICAOStandard.CX_ICAO_Standards
Imports System.Diagnostics.CodeAnalysis


Partial Module Rings

#Region "Functions-Create 3D Ring"

    ''' <summary>
    ''' Both diameters are halved wherever they serve as radii, and dblThickness becomes the
    ''' extrusion depth.
    ''' </summary>
    Public Sub CreateIn_External(ByRef objParent As Object, ByRef dblInsideDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblThickness As Double, ByRef dblHoleRadius As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)

        Dim objShape As Object
        Dim objSolidComp As Object
        Dim objSketchComp As Object
        Dim oPosAnchComp As Object
        Dim objPrf As Object
        Dim objPrfcomp As Object
        Dim u0, v0, x0, y0, v1, w1, v2, w2, v3, w3, v4, w4, v5, w5, Ratio0, Ratio1, Ratio2 As Double
        Dim alfa, alfa2, alfa3, alfa4, RL, a, b, c, w6, v6, q, h As Double
        Dim Ratio3, Ratio4, Ratio5, Ratio6, Ratio7 As Double

        ' h is used only by flag 2, as the chord length that fixes the angle of the inner corner
        ' points.
        h = UIHelper.m_RingData.m_B + UIHelper.m_RingData.m_L

        objShape = Shapes.Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_IN_EXTERNAL_RING
        ' Each component is reused from Item(1) when the shape already has one, so a repeated
        ' build does not stack duplicate components.
        If objShape.Components(eyeShapeProfileComponent).Count = 0 Then
            oPosAnchComp = objShape.Components(eyeShapeProfileComponent).Add
        Else
            oPosAnchComp = objShape.Components(eyeShapeProfileComponent).Item(1)
        End If
        ' The anchor sits at the origin, so the ring centre is the origin of every coordinate
        ' computed below.
        oPosAnchComp.Variable(eyePositionVariableX).Value = 0
        oPosAnchComp.Variable(eyePositionVariableY).Value = 0
        oPosAnchComp.Variable(eyePositionVariableZ).Value = 0
        If objShape.Components(eyeShapeSolidComponent).Count = 0 Then
            objSolidComp = objShape.Components(eyeShapeSolidComponent).Add
        Else
            objSolidComp = objShape.Components(eyeShapeSolidComponent).Item(1)
        End If
        objSolidComp.Variable(eyeSolidDepth).Value = dblThickness

        If objShape.Components(eyeShapeSketcherComponent).Count = 0 Then
            objSketchComp = objShape.Components(eyeShapeSketcherComponent).Add
        Else
            objSketchComp = objShape.Components(eyeShapeSketcherComponent).Item(1)
        End If

        objPrf = objSketchComp.Profile
        ' This first arc component holds the outer outline; the two hole circles later get
        ' components of their own.
        objPrfcomp = objPrf.Components(eyeProfileArcComponentType).Add
        If UIHelper.m_RingData.m_Flag = 1 Then
            ' m_A * PI / 360 is half of m_A degrees in radians. With m_A = 60, r1 = 2 and Din =
            ' 80, the half angle is 0.5236, Ratio0 = 0.5236 + 10/80 = 0.6486 and Ratio1 = 0.5236 +
            ' 0.05 = 0.5736.
            Ratio0 = UIHelper.m_RingData.m_A * PI / 360 + 5 * UIHelper.m_RingData.m_r1 / dblInsideDiameter
            Ratio1 = UIHelper.m_RingData.m_A * PI / 360 + 2 * UIHelper.m_RingData.m_r1 / dblInsideDiameter
            ' With Dout = 100 and m_A = 60 this gives v0 = 25 and u0 = 43.30, so (±v0, -u0) lie on
            ' the outer circle on either side of the opening.
            v0 = dblOutsideDiameter / 2 * Math.Sin(UIHelper.m_RingData.m_A * PI / 360)
            u0 = dblOutsideDiameter / 2 * Math.Cos(UIHelper.m_RingData.m_A * PI / 360)
            Ratio4 = GetEllipticalRatioFromAngle(360 - UIHelper.m_RingData.m_A, dblOutsideDiameter / 2)
            v1 = dblInsideDiameter / 2 * Math.Sin(Ratio0)
            w1 = dblInsideDiameter / 2 * Math.Cos(Ratio0)
            Ratio5 = GetEllipticalRatioFromAngle(((2 * PI) - (2 * Ratio0)) * 180 / PI, dblInsideDiameter / 2)
            ' The radius here is Dout/2 - 1.75*(Dout - Din). With Dout = 100 and Din = 80 that is
            ' 50 - 35 = 15.
            v2 = (dblOutsideDiameter / 2 - (dblOutsideDiameter - dblInsideDiameter) * 1.75) * Math.Sin(UIHelper.m_RingData.m_A * PI / 360)
            w2 = (dblOutsideDiameter / 2 - (dblOutsideDiameter - dblInsideDiameter) * 1.75) * Math.Cos(UIHelper.m_RingData.m_A * PI / 360)

            x0 = UIHelper.m_RingData.m_R * Math.Sin(Ratio1)
            y0 = UIHelper.m_RingData.m_R * Math.Cos(Ratio1)
            objPrfcomp.SetStartPoint(v0, -u0)
            objPrfcomp.AddArcTo(-v0, -u0, -Ratio4)
            objPrfcomp.AddLineTo(-v2, -w2)

            ' The inner points are pushed down by m_c before the inner arc joins them.
            objPrfcomp.AddLineTo(-v1, -w1 - UIHelper.m_RingData.m_c)
            objPrfcomp.AddArcTo(v1, -w1 - UIHelper.m_RingData.m_c, Ratio5)
            objPrfcomp.AddLineTo(v2, -w2)
            objPrfcomp.AddLineTo(v0, -u0)

            ' These fillet indices count positions along the path just drawn, so adding or
            ' reordering a segment above changes which corners they round.
            objPrfcomp.AddFilletAt(3, UIHelper.m_RingData.m_r1)
            objPrfcomp.AddFilletAt(5, UIHelper.m_RingData.m_L)
            objPrfcomp.AddFilletAt(7, UIHelper.m_RingData.m_L)
            objPrfcomp.AddFilletAt(9, UIHelper.m_RingData.m_r1)

        ElseIf UIHelper.m_RingData.m_Flag = 2 Then

            alfa = UIHelper.m_RingData.m_M / 2 * PI / 180
            v2 = (dblOutsideDiameter / 2 - UIHelper.m_RingData.m_A) * Math.Sin(alfa)
            w2 = (dblOutsideDiameter / 2 - UIHelper.m_RingData.m_A) * Math.Cos(alfa)
            v0 = dblOutsideDiameter / 2 * Math.Sin(alfa)
            u0 = dblOutsideDiameter / 2 * Math.Cos(alfa)
            ' atan(B / sqrt(d^2 - B^2)) equals asin(B/d) with d = Dout - 2A, half the central
            ' angle of a chord B at radius d/2. With Dout = 100, A = 5 and B = 10 this gives about
            ' 0.1113 rad, so (v2,w2) and (v3,w3) are exactly B apart. If B > d, Sqrt returns NaN.
            alfa2 = Math.Atan(UIHelper.m_RingData.m_B / Sqrt((dblOutsideDiameter - 2 * UIHelper.m_RingData.m_A) ^ 2 - UIHelper.m_RingData.m_B ^ 2))
            v3 = (dblOutsideDiameter / 2 - UIHelper.m_RingData.m_A) * Math.Sin(alfa + 2 * alfa2)
            w3 = (dblOutsideDiameter / 2 - UIHelper.m_RingData.m_A) * Math.Cos(alfa + 2 * alfa2)
            ' The same chord formula with h places the inner points at angle alfa + 2*alfa3 on the
            ' inner circle.
            alfa3 = Math.Atan(h / Sqrt((dblOutsideDiameter - 2 * UIHelper.m_RingData.m_A) ^ 2 - h ^ 2))
            v1 = dblInsideDiameter / 2 * Math.Sin(alfa + 2 * alfa3)
            w1 = dblInsideDiameter / 2 * Math.Cos(alfa + 2 * alfa3)

            Ratio4 = GetEllipticalRatioFromAngle(360 - UIHelper.m_RingData.m_M, dblOutsideDiameter / 2)
            Ratio5 = GetEllipticalRatioFromAngle(360 - 2 * (alfa + 2 * alfa3) * 180 / PI, dblInsideDiameter / 2)

            ' dblMs is the straight distance from the inner point to (v3,w3). alpha4 =
            ' asin(dblMs/(2L)), so Ratio6 describes a radius-L arc over that chord, which needs
            ' dblMs <= 2L.
            Dim dblMs As Double = Math.Sqrt((v1 - v3) ^ 2 + (w1 - w3) ^ 2)

            Dim alpha4 As Double = Math.Atan(dblMs / Math.Sqrt(4 * UIHelper.m_RingData.m_L ^ 2 - dblMs ^ 2))
            Ratio6 = GetEllipticalRatioFromAngle(alpha4 * 2 * 180 / PI, UIHelper.m_RingData.m_L)

            ' Ratio8 has to be computed here, because alfa2 is overwritten on the next line for
            ' the hole positions.
            Dim Ratio8 = GetEllipticalRatioFromAngle(2 * alfa2 * 180 / PI, dblOutsideDiameter / 2 - UIHelper.m_RingData.m_A)

            ' The hole centres sit on radius m_R at angle alfa + 2*alfa2, where this alfa2 is the
            ' half angle of chord m_B1 at that radius.
            alfa2 = Math.Atan(UIHelper.m_RingData.m_B1 / Math.Sqrt(4 * UIHelper.m_RingData.m_R ^ 2 - UIHelper.m_RingData.m_B1 ^ 2))
            x0 = UIHelper.m_RingData.m_R * Math.Sin(alfa + 2 * alfa2)
            y0 = UIHelper.m_RingData.m_R * Math.Cos(alfa + 2 * alfa2)

            ' Flag 2 has no fillets; every corner transition is an explicit arc.
            objPrfcomp.SetStartPoint(v2, -w2)
            objPrfcomp.AddLineTo(v0, -u0)
            objPrfcomp.AddArcTo(-v0, -u0, -Ratio4)

            objPrfcomp.AddLineTo(-v2, -w2)
            objPrfcomp.AddArcTo(-v3, -w3, Ratio8)

            objPrfcomp.AddArcTo(-v1, -w1 - UIHelper.m_RingData.m_c, Ratio6)
            objPrfcomp.AddArcTo(v1, -w1 - UIHelper.m_RingData.m_c, Ratio5)
            objPrfcomp.AddArcTo(v3, -w3, Ratio6)
            objPrfcomp.AddArcTo(v2, -w2, Ratio8)

        ElseIf UIHelper.m_RingData.m_Flag = 3 Then

            If UIHelper.m_RingData.m_D <= 9 Then
                ' asin(B1/Din) puts (B1/2, -w1) exactly on the inner circle.
                alfa = Math.Atan(UIHelper.m_RingData.m_B1 / Math.Sqrt(dblInsideDiameter ^ 2 - UIHelper.m_RingData.m_B1 ^ 2))
                v1 = UIHelper.m_RingData.m_B1 / 2
                w1 = dblInsideDiameter / 2 * Math.Cos(alfa)
                Ratio5 = GetEllipticalRatioFromAngle(360 - 2 * alfa * 180 / PI, dblInsideDiameter / 2)
                Dim b1 = UIHelper.m_RingData.m_B1 / 2 + UIHelper.m_RingData.m_R
                ' 0.25 * Dout^2 is (Dout/2)^2, so (b1, -u0) lies on the outer circle at x = B1/2 +
                ' R.
                alfa2 = Atan(b1 / Sqrt(0.25 * dblOutsideDiameter ^ 2 - b1 ^ 2))
                v0 = b1
                u0 = dblOutsideDiameter / 2 * Cos(alfa2)
                Ratio4 = GetEllipticalRatioFromAngle(360 - 2 * alfa2 * 180 / PI, dblOutsideDiameter / 2)
                ' The 90 degree arcs of radius R turn the vertical side at x = v1 outward to x =
                ' v0.
                Ratio6 = GetEllipticalRatioFromAngle(90, UIHelper.m_RingData.m_R)
                objPrfcomp.SetStartPoint(v1, -w1)
                ' The line stops d3/2 short of depth A, and the arc on the next line spans d3
                ' across it, which forms the notch.
                objPrfcomp.AddLineTo(v1, -w1 - UIHelper.m_RingData.m_A + UIHelper.m_RingData.m_d3 / 2)
                objPrfcomp.AddArcTo(v1, -w1 - UIHelper.m_RingData.m_A - UIHelper.m_RingData.m_d3 / 2, 0.5)
                objPrfcomp.AddLineTo(v1, -w1 - UIHelper.m_RingData.m_A - UIHelper.m_RingData.m_R)
                objPrfcomp.AddArcTo(v0, -w1 - UIHelper.m_RingData.m_A, -Ratio6)
                objPrfcomp.AddLineTo(v0, -u0 + UIHelper.m_RingData.m_c)
                objPrfcomp.AddArcTo(-v0, -u0 + UIHelper.m_RingData.m_c, -Ratio4)
                objPrfcomp.AddLineTo(-v0, -w1 - UIHelper.m_RingData.m_A)
                objPrfcomp.AddArcTo(-v1, -w1 - UIHelper.m_RingData.m_A - UIHelper.m_RingData.m_R, -Ratio6)
                objPrfcomp.AddLineTo(-v1, -w1 - UIHelper.m_RingData.m_A - UIHelper.m_RingData.m_d3 / 2)
                objPrfcomp.AddArcTo(-v1, -w1 - UIHelper.m_RingData.m_A + UIHelper.m_RingData.m_d3 / 2, 0.5)
                objPrfcomp.AddLineTo(-v1, -w1)
                objPrfcomp.AddArcTo(v1, -w1, Ratio5)
                objPrfcomp.AddFilletAt(6, UIHelper.m_RingData.m_r1)
                objPrfcomp.AddFilletAt(8, UIHelper.m_RingData.m_r1)

            Else
                alfa = Math.Atan(UIHelper.m_RingData.m_B1 / Math.Sqrt(dblInsideDiameter ^ 2 - UIHelper.m_RingData.m_B1 ^ 2))
                v1 = UIHelper.m_RingData.m_B1 / 2
                w1 = dblInsideDiameter / 2 * Math.Cos(alfa)
                Ratio5 = GetEllipticalRatioFromAngle(360 - 2 * alfa * 180 / PI, dblInsideDiameter / 2)
                ' (B1/2, -w2) and (L/2, -w3) both lie on the circle of radius R. Ratio6 sweeps the
                ' angle between them, which turns negative if L < B1.
                alfa2 = Math.Atan(UIHelper.m_RingData.m_B1 / Math.Sqrt(4 * UIHelper.m_RingData.m_R ^ 2 - UIHelper.m_RingData.m_B1 ^ 2))
                w2 = UIHelper.m_RingData.m_R * Math.Cos(alfa2)
                alfa3 = Atan(UIHelper.m_RingData.m_L / Sqrt(4 * UIHelper.m_RingData.m_R ^ 2 - UIHelper.m_RingData.m_L ^ 2))
                v3 = UIHelper.m_RingData.m_L / 2
                w3 = UIHelper.m_RingData.m_R * Math.Cos(alfa3)
                Ratio6 = GetEllipticalRatioFromAngle((alfa3 - alfa2) * 180 / PI, UIHelper.m_RingData.m_R)

                alfa4 = Atan(UIHelper.m_RingData.m_L / Sqrt(dblOutsideDiameter ^ 2 - UIHelper.m_RingData.m_L ^ 2))
                v0 = UIHelper.m_RingData.m_L / 2
                u0 = dblOutsideDiameter / 2 * Cos(alfa4)
                Ratio4 = GetEllipticalRatioFromAngle(360 - 2 * alfa4 * 180 / PI, dblOutsideDiameter / 2)

                ' The hole centre lies on the circle of radius r1 at x = B/2.
                alfa2 = Math.Atan(UIHelper.m_RingData.m_B / Math.Sqrt(4 * UIHelper.m_RingData.m_r1 ^ 2 - UIHelper.m_RingData.m_B ^ 2))
                x0 = UIHelper.m_RingData.m_B / 2
                y0 = UIHelper.m_RingData.m_r1 * Math.Cos(alfa2)
                objPrfcomp.SetStartPoint(v1, -w1)
                objPrfcomp.AddLineTo(v1, -w2)
                objPrfcomp.AddArcTo(v3, -w3, -Ratio6)
                objPrfcomp.AddLineTo(v0, -u0 + UIHelper.m_RingData.m_c)
                objPrfcomp.AddArcTo(-v0, -u0 + UIHelper.m_RingData.m_c, -Ratio4)
                objPrfcomp.AddLineTo(-v3, -w3)
                objPrfcomp.AddArcTo(-v1, -w2, -Ratio6)
                objPrfcomp.AddLineTo(-v1, -w1)
                objPrfcomp.AddArcTo(v1, -w1, Ratio5)

                ' The fillet radii here come from m_M and m_A, not from r1 as in flag 1.
                objPrfcomp.AddFilletAt(3, UIHelper.m_RingData.m_M)
                objPrfcomp.AddFilletAt(5, UIHelper.m_RingData.m_A)
                objPrfcomp.AddFilletAt(7, UIHelper.m_RingData.m_A)
                objPrfcomp.AddFilletAt(9, UIHelper.m_RingData.m_M)
            End If

        ElseIf UIHelper.m_RingData.m_Flag = 4 Then

            alfa = Math.Atan(UIHelper.m_RingData.m_B1 / Math.Sqrt(dblInsideDiameter ^ 2 - UIHelper.m_RingData.m_B1 ^ 2))
            v1 = UIHelper.m_RingData.m_B1 / 2
            w1 = dblInsideDiameter / 2 * Math.Cos(alfa)
            Ratio5 = GetEllipticalRatioFromAngle(360 - 2 * alfa * 180 / PI, dblInsideDiameter / 2)

            ' Flag 4 repeats the geometry of the large flag 3 case, but its helper circle has
            ' radius a = Din/2 + A instead of m_R.
            a = dblInsideDiameter / 2 + UIHelper.m_RingData.m_A
            alfa2 = Math.Atan(UIHelper.m_RingData.m_B1 / Math.Sqrt(4 * a ^ 2 - UIHelper.m_RingData.m_B1 ^ 2))
            w2 = a * Math.Cos(alfa2)

            alfa3 = Atan(UIHelper.m_RingData.m_L / Sqrt(4 * a ^ 2 - UIHelper.m_RingData.m_L ^ 2))
            v3 = UIHelper.m_RingData.m_L / 2
            w3 = a * Math.Cos(alfa3)
            Ratio6 = GetEllipticalRatioFromAngle((alfa3 - alfa2) * 180 / PI, a)

            alfa4 = Atan(UIHelper.m_RingData.m_L / Sqrt(dblOutsideDiameter ^ 2 - UIHelper.m_RingData.m_L ^ 2))
            v0 = UIHelper.m_RingData.m_L / 2
            u0 = dblOutsideDiameter / 2 * Cos(alfa4)
            Ratio4 = GetEllipticalRatioFromAngle(360 - 2 * alfa4 * 180 / PI, dblOutsideDiameter / 2)

            alfa2 = Math.Atan(UIHelper.m_RingData.m_B / Math.Sqrt(4 * UIHelper.m_RingData.m_r1 ^ 2 - UIHelper.m_RingData.m_B ^ 2))
            x0 = UIHelper.m_RingData.m_B / 2
            y0 = UIHelper.m_RingData.m_r1 * Math.Cos(alfa2)

            objPrfcomp.SetStartPoint(v1, -w1)
            objPrfcomp.AddLineTo(v1, -w2)
            objPrfcomp.AddArcTo(v3, -w3, -Ratio6)
            objPrfcomp.AddLineTo(v0, -u0 + UIHelper.m_RingData.m_c)
            objPrfcomp.AddArcTo(-v0, -u0 + UIHelper.m_RingData.m_c, -Ratio4)
            objPrfcomp.AddLineTo(-v3, -w3)
            objPrfcomp.AddArcTo(-v1, -w2, -Ratio6)
            objPrfcomp.AddLineTo(-v1, -w1)
            objPrfcomp.AddArcTo(v1, -w1, Ratio5)

            ' Flag 4 rounds only two corners, with radius m_R.
            objPrfcomp.AddFilletAt(4, UIHelper.m_RingData.m_R)
            objPrfcomp.AddFilletAt(6, UIHelper.m_RingData.m_R)

        End If

        ' Both operands are plain Booleans, so the non-short-circuit And gives the intended test.
        If Not (UIHelper.m_RingData.m_Flag = 3 And UIHelper.m_RingData.m_D <= 9) Then

            objPrfcomp = objPrf.Components(eyeProfileArcComponentType).Add
            objPrfcomp.SetStartPoint(x0, -y0)
            objPrfcomp.AddEllipse(x0, -y0, UIHelper.m_RingData.m_d3 / 2)

            objPrfcomp = objPrf.Components(eyeProfileArcComponentType).Add
            objPrfcomp.SetStartPoint(-x0, -y0)
            objPrfcomp.AddEllipse(-x0, -y0, UIHelper.m_RingData.m_d3 / 2)

        End If
        ' Update rebuilds the solid from all the profile pieces, and ResetSizeBox then refits the
        ' bounds to the new geometry.
        objShape.Update()
        objShape.ResetSizeBox()

    End Sub

#End Region

End Module
