Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic.Compatibility
Imports DordaTra
Imports CXAOICAOCommon

Partial Module Rings

    'create e ring with a circular bottom to top aligned with global x-axis
    Public Sub CreateERing(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, _
                           ByVal dblThickness As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
        Dim shapeERing As Object
        Dim extrude As Object
        Dim EyeSolid As Object
        Dim EyeLoop1 As Object, EyeProfile1 As Object
        Dim EyeLine1 As Object

        '-----------------------------------------------------------------------------
        ' Create the E Ring Shape
        '-----------------------------------------------------------------------------
        shapeERing = Shapes.Extrude(objParent)
        shapeERing.Name = My.Resources.IDS_SN_INTERNAL_RING

        '-----------------------------------------------------------------------------
        ' Create Extrusion tool and view preview
        '-----------------------------------------------------------------------------
        If shapeERing.Components(CType(5, EyeShapeComponentTypes)).Count = 0 Then
            ' An existing component is reused, so a shape that already has one doesn't get a
            ' second.
            extrude = shapeERing.Components(CType(5, EyeShapeComponentTypes)).Add()
        Else
            extrude = shapeERing.Components(CType(5, EyeShapeComponentTypes)).Item(1)
        End If
        extrude.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = 0
        extrude.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = 0
        extrude.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = 0

        '-----------------------------------------------------------------------------
        ' Add a solid component if no component exists. If a solid component does
        ' exist, retrieve the component. You will use it to add Cuts
        '-----------------------------------------------------------------------------
        If shapeERing.Components(CType(14, EyeShapeComponentTypes)).Count = 0 Then
            EyeSolid = shapeERing.Components(CType(14, EyeShapeComponentTypes)).Add()
        Else
            EyeSolid = shapeERing.Components(CType(14, EyeShapeComponentTypes)).Item(1)
        End If
        'set thickness
        EyeSolid.Variable(CType(55, EyeSolidComponentVariables)).Value = dblThickness

        '-----------------------------------------------------------------------------
        ' Add a profile component if no component exists. If a profile component does
        ' exist, retrieve the component. You will use it to add EyeLine and EyeArc objects
        '-----------------------------------------------------------------------------
        If shapeERing.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
            EyeProfile1 = shapeERing.Components(CType(15, EyeShapeComponentTypes)).Add()
        Else
            EyeProfile1 = shapeERing.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If

        '---now create loops for the shape
        EyeLoop1 = EyeProfile1.Profile

        'position shape with current work plane as base
        Shapes.SetPosition(shapeERing, tPosition)

        Dim angleOpen As Double = 35 'angle that the ring makes at the open end
        Dim angleSide As Double = 45 'angle that the ring makes with the horizontal at the outside
        Dim angleInsideRadius As Double = 30 'angle spanned by the inside radius arc

        'convert all angles to radians
        angleOpen = angleOpen * 0.017453292519943278
        angleSide = angleSide * 0.017453292519943278
        angleInsideRadius = angleInsideRadius * 0.017453292519943278

        'get the points that define an ellipse
        Dim dblThicknessInitial As Double
        Dim dblWidth1 As Double
        Dim dblXStart As Double, dblYStart As Double
        Dim dblX1 As Double, dblY1 As Double
        Dim dblX2 As Double, dblY2 As Double
        Dim dblX3 As Double, dblY3 As Double
        Dim dblX4 As Double, dblY4 As Double
        Dim dblArcMiddle As Double
        Dim ellipticalRatio As Double
        Dim eccentricity As Double
        Dim eccentricityInside As Double

        ' This is the full diameter difference, twice the radial width. With inside 10 and outside
        ' 16 it is 6, so dblWidth1 is 1.2.
        dblThicknessInitial = dblOutsideDiameter - dblInsideDiameter
        dblWidth1 = dblThicknessInitial / 5.0

        dblXStart = -(dblInsideDiameter / 2.0)
        dblYStart = 0.0
        'tight and on the open end
        dblX1 = -(dblInsideDiameter / 2.0 * Math.Cos(angleOpen))
        dblY1 = -(dblInsideDiameter / 2.0 * Math.Sin(angleOpen))
        'center and at horizontal axis of the ring
        ellipticalRatio = Heads.GetEllipticalRatio(dblInsideDiameter / 2.0 + dblX1, -dblY1)

        'arc top of ring
        dblX2 = -dblOutsideDiameter / 2.0 * Math.Cos(angleSide)
        dblY2 = -dblOutsideDiameter / 2.0 * Math.Sin(angleSide)
        'center of arc at the top is the mid point of the arc times a scale factor
        dblArcMiddle = (dblOutsideDiameter / 2.0 + Math.Abs(dblY2)) / (2.0 * dblX2)

        'start of internal arc at the top of the ring at lip
        dblX3 = -(dblOutsideDiameter / 2.0 - dblWidth1) * Math.Sin(angleInsideRadius / 2.0)
        dblY3 = (dblOutsideDiameter / 2.0 - dblWidth1) * Math.Cos(angleInsideRadius / 2.0)

        'end of internal arc at inside radius
        dblX4 = -dblInsideDiameter / 2.0 * Math.Sin(angleInsideRadius / 2.0)
        dblY4 = dblInsideDiameter / 2.0 * Math.Cos(angleInsideRadius / 2.0)
        ' First argument is the arc's share of a full turn: (90° − 15°) / 360° ≈ 0.208 for the 30°
        ' default.
        eccentricity = GetEccentricityFromCurve((1.570796326794895 - angleInsideRadius / 2.0) / 6.28318530717958, dblOutsideDiameter / 2.0 - dblWidth1)
        ' Share of a full turn for the inside arc: 30° / 360° ≈ 0.083.
        eccentricityInside = GetEccentricityFromCurve(angleInsideRadius / 6.28318530717958, dblInsideDiameter / 2.0)

        'create entities and set eccentricity
        EyeLine1 = EyeLoop1.Components(CType(3, EyeShapeComponentTypes)).Add()
        ' The loop is drawn in mirrored pairs about the Y axis: each left-side point (x, y) has a
        ' matching right-side point (−x, y). Changing one side's coordinate without its mirror
        ' makes the ring asymmetric.
        EyeLine1.SetStartPoint(dblXStart, dblYStart)
        EyeLine1.AddArcTo(dblX1, dblY1, -ellipticalRatio)
        ' A flat step of length dblWidth1 at height Y2, inboard of the outer corner.
        EyeLine1.AddLineTo(dblX2 + dblWidth1, dblY2)
        EyeLine1.AddLineTo(dblX2, dblY2)
        EyeLine1.AddArcTo(-dblX2, dblY2, -dblArcMiddle)
        EyeLine1.AddLineTo(-dblX2 - dblWidth1, dblY2)
        EyeLine1.AddLineTo(-dblX1, dblY1)
        EyeLine1.AddArcTo(-dblXStart, dblYStart, -ellipticalRatio)
        ' Runs along the X axis to the outside radius less dblWidth1, where the inner lip arc
        ' begins.
        EyeLine1.AddLineTo(dblOutsideDiameter / 2.0 - dblWidth1, dblYStart)
        EyeLine1.AddArcTo(-dblX3, dblY3, -eccentricity)
        EyeLine1.AddLineTo(-dblX4, dblY4)
        EyeLine1.AddArcTo(dblX4, dblY4, -eccentricityInside)
        EyeLine1.AddLineTo(dblX3, dblY3)
        EyeLine1.AddArcTo(-(dblOutsideDiameter / 2.0 - dblWidth1), dblYStart, -eccentricity)
        ' Returns to the start point so the profile loop ends where it began.
        EyeLine1.AddLineTo(dblXStart, dblYStart)

        '---update preview and new box
        shapeERing.Update()
        shapeERing.ResetSizeBox()
    End Sub

End Module
