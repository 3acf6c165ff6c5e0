Partial Module Heads
    Public Function CreateStrengthHemiRound(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblRadius As Double, ByVal dblNeckHeight As Double, ByVal dblNeckWidth As Double, ByVal dblSize As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation) As typHeadData
        Dim objShape, objSweep, objProfile, objRoot, objVertex, objCircle, objEllipse As Object
        Dim fltArcAngle2, fltArcAngle, fltWidth1, fltHeight1 As Double
        Dim fltRatio, fltRatio2, fltRatio3, fltHeight, fltWidth As Double
        Dim tNewPosition As Globals_Renamed.typShapeOrientation
        Dim fltAngle1, fltAngle2 As Double
        Dim fltWidth2, fltHeight2 As Double
        Dim fltX1, fltY1 As Double
        Dim fltDistanceToCenter, fltNewHeight As Double

        Dim fltChamferRadius As Double
        Dim fltPlateHeight1, fltPlateHeight2 As Double
        Dim fltCChamferMajor, fltStrengthMinor1 As Double
        Dim fltStrengthMajor, fltStrengthMinor2 As Double

        ' Bands are checked in order with inclusive upper bounds, so size 7 takes the "<= 8"
        ' values: major 13.5, chamfer radius 0.3, strength major 5.
        If dblSize <= 6# Then
            fltCChamferMajor = 10#
            fltChamferRadius = 0.3
            fltStrengthMajor = 4.5
            fltStrengthMinor2 = 0.3
        ElseIf dblSize <= 8 Then
            fltCChamferMajor = 13.5
            fltChamferRadius = 0.3
            fltStrengthMajor = 5
            fltStrengthMinor2 = 0.3
        ElseIf dblSize <= 10 Then
            fltCChamferMajor = 16.5
            fltChamferRadius = 0.3
            fltStrengthMajor = 7
            fltStrengthMinor2 = 0.3
        ElseIf dblSize <= 12 Then
            fltCChamferMajor = 20
            fltChamferRadius = 0.5
            fltStrengthMajor = 9
            fltStrengthMinor2 = 0.5
        ElseIf dblSize <= 14 Then
            fltCChamferMajor = 23
            fltChamferRadius = 0.5
            fltStrengthMajor = 10
            fltStrengthMinor2 = 0.5
        ElseIf dblSize <= 16 Then
            fltCChamferMajor = 34
            fltChamferRadius = 0.5
            fltStrengthMajor = 10.5
            fltStrengthMinor2 = 0.5
        ElseIf dblSize <= 20 Then
            fltCChamferMajor = 32
            fltChamferRadius = 0.5
            fltStrengthMajor = 14
            fltStrengthMinor2 = 0.5
        End If


        '/* Create the shape */
        objShape = Shapes.Spin(objParent)
        objShape.Name = My.Resources.IDS_SN_STRENGTH_HEMI_ROUND_SHAPE

        '/* The first component is a cylinder. We need to get the root first. */
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileSpinComponent).Count = 0 Then
            objRoot = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileSpinComponent).Add
        Else
            objRoot = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileSpinComponent).Item(1)
        End If

        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeArcComponent).Count = 0 Then
            objCircle = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeArcComponent).Add
        Else
            objCircle = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeArcComponent).Item(1)
        End If

        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeEllipseComponent).Count = 0 Then
            objEllipse = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeEllipseComponent).Add
        Else
            objEllipse = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeEllipseComponent).Item(1)
        End If
        objProfile = objEllipse.Profile
        Shapes.SetPosition(objShape, tPosition)

        '/* I was creating this profile by drawing the line segments corresponding */
        '/* to each of the arcs. I was then adding arcs, but I was calculating */
        '/* the center points. Instead, let's calculate the center point so that */
        '/* it forms a tangent line. The one thing is that eventually I will need */
        '/* a start point, so I will need to create line segments to connect between */
        '/* arc segments */
        objVertex = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeVertexComponent).Add

        '/* Create the elliptical chamfer arc */
        If fltChamferRadius = fltStrengthMinor2 Then
            ' With equal radii the chamfer arc is a plain quarter arc, so its angle is 90 degrees
            ' and the Atan form below is not needed.
            fltAngle2 = 90
        Else
            '/* This formula comes from the pythagorean theorem */
            fltAngle2 = _
                System.Math.Atan(System.Math.Sqrt((fltStrengthMinor2 * fltStrengthMinor2) - ((fltStrengthMinor2 - fltChamferRadius) * (fltStrengthMinor2 - fltChamferRadius))) / (fltStrengthMinor2 - fltChamferRadius)) * 180 / Math.PI
        End If
        fltRatio = Washers.GetEllipticalRatioFromAngle(fltAngle2, fltStrengthMinor2)

        '/* This will be used to calculate the create the second elliptical arc */
        '/* which corresponds to the circular fillet */
        Dim fltB As Double = dblHeadHeight + dblNeckHeight - dblRadius

        '/* This will be used to calculate the straight line which is used to */
        '/* calculate the center point of the fillet arc which will be used to */
        '/* calculate where the slope of the plane will be most likely != 0 */
        Dim fltTangentPointStraightLineLength As Double = (dblFlatWidth * dblRadius) / (dblRadius - fltStrengthMajor) / 2
        Dim fltStraightLineB As Double = -(((fltB * fltStrengthMajor) / dblRadius) - dblNeckHeight) * dblRadius / (dblRadius - fltStrengthMajor)

        Dim fltFilletArcCenterB As Double = (dblRadius * fltStrengthMajor) / (dblRadius - fltStrengthMajor)


        '/* Do the math for the intersect */
        Dim fltSumX, fltSumY As Double

        ' The line is written as x = A * y + C so that substituting it into the sphere x^2 + (y -
        ' fltB)^2 = dblRadius^2 gives a quadratic in y.
        Dim fltCenterA As Double = (-fltStraightLineB + fltB) / fltTangentPointStraightLineLength
        Dim fltCenterC As Double = ((fltTangentPointStraightLineLength * fltTangentPointStraightLineLength) + _
            (fltStraightLineB * fltStraightLineB) - _
            (fltFilletArcCenterB * fltFilletArcCenterB) + _
            (dblRadius * dblRadius) - _
                (fltB * fltB)) / fltTangentPointStraightLineLength / 2

        ' This is the quadratic's discriminant; if the line misses the sphere it is negative,
        ' Math.Sqrt returns NaN and every point after it becomes NaN.
        Dim fltD As Double = Math.Sqrt((4 * ((fltCenterA * fltCenterC) - fltB) * ((fltCenterA * fltCenterC) - fltB)) - _
            (4 * ((fltCenterA * fltCenterA) + 1) * ((fltCenterC * fltCenterC) + (fltB * fltB) - (dblRadius * dblRadius))))

        ' Only the "+" root is taken, which is the upper of the two intersections.
        fltY1 = ((2 * fltB) - (2 * fltCenterA * fltCenterC) + fltD) / (1 + (fltCenterA * fltCenterA)) / 2
        fltDistanceToCenter = (fltCenterA * fltY1) + fltCenterC

        ' The intersection is moved fltStrengthMajor toward the sphere center (0, fltB) along its
        ' radius, giving the fillet arc's center, which must lie that far inside the crown for the
        ' fillet to be tangent to it.
        fltX1 = (fltDistanceToCenter * (dblRadius - fltStrengthMajor)) / dblRadius
        fltNewHeight = (fltY1 * (dblRadius - fltStrengthMajor) / dblRadius) + ((fltB * fltStrengthMajor) / dblRadius)

        Dim fltCircularFilletArcAngle As Double = ((Math.Atan((fltY1 - fltB) / fltDistanceToCenter) * 180) / Math.PI)

        Dim fltStraightLineAngle As Double = ((System.Math.Atan(((fltNewHeight * -1) + dblNeckHeight) / ((dblFlatWidth / 2) - fltX1)) * 180) / Math.PI)
        ' The fillet sweeps from the line toward the corner up to the sphere's radius, so its
        ' angle is the difference of the two directions.
        fltArcAngle2 = fltCircularFilletArcAngle - fltStraightLineAngle
        fltRatio2 = -Washers.GetEllipticalRatioFromAngle(fltArcAngle2, fltStrengthMajor)

        '/* Create the second elliptical arc */
        fltArcAngle = 90 - fltCircularFilletArcAngle
        ' The crown arc covers what remains of 90 degrees from the tangent point up to the axis.
        fltRatio3 = -Washers.GetEllipticalRatioFromAngle(fltArcAngle, dblRadius)

        '/* now that we've got the start point, let's add a line segment between the */
        '/* start point and the next arc segment (the ellipse) */
        Call objVertex.SetStartPoint(0, (dblNeckHeight + fltChamferRadius))

        '/* Add the fillet */
        Call objVertex.AddLineTo((fltCChamferMajor / 2) - System.Math.Sqrt((fltStrengthMinor2 * fltStrengthMinor2) - _
                ((fltStrengthMinor2 - fltChamferRadius) * (fltStrengthMinor2 - fltChamferRadius))), (dblNeckHeight + fltChamferRadius))

        Call objVertex.AddArcTo(fltCChamferMajor / 2, dblNeckHeight, -fltRatio)

        '/* Add the opposite fillet */
        Call objVertex.AddLineTo(dblFlatWidth / 2, dblNeckHeight)

        '/* Add the circular arc */
        '/* Add the second elliptical arc */
        '/* Add the other side */
        Call objVertex.AddArcTo(fltDistanceToCenter, fltY1, fltRatio2)

        '/* Add the circular fillet because SmartAssembly requires closed profiles */
        Call objVertex.AddArcTo(0, dblNeckHeight + dblHeadHeight, fltRatio3)
        ' This returns to the exact start point, closing the profile.
        Call objVertex.AddLineTo(0, dblNeckHeight + fltChamferRadius)

        ' The position is applied again after the profile exists, through the local tNewPosition
        ' rather than the ByRef tPosition.
        Call Shapes.SetPositionsEqual(tNewPosition, tPosition)
        Call Shapes.SetPosition(objShape, tNewPosition)

        ' Update comes before ResetSizeBox so the size box fits the rebuilt geometry.
        objShape.Update()
        objShape.ResetSizeBox()

        ' The head's top is its apex, dblNeckHeight + dblHeadHeight above the given position.
        Dim tHeadData As typHeadData
        tHeadData.dblHeadDiameter = dblFlatWidth
        Shapes.SetPositionsEqual(tHeadData.tPositionAtTop, tNewPosition)
        tHeadData.tPositionAtTop.dblZpos = tHeadData.tPositionAtTop.dblZpos + dblNeckHeight + dblHeadHeight
        Return tHeadData
    End Function


    Public Function CreateOrthogonalEyelet(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation) As typHeadData
        ' The diameter comes from shared bolt data, not a parameter, so m_BoltData must be filled
        ' before this is called.
        Dim dblDiameter As Double = UIHelper.m_BoltData.m_DiaEnd
        CreateOrthogonalCylinder(objParent, dblFlatWidth, dblHeadHeight, dblDiameter, tPosition)
    End Function

    Public Function CreateOrthogonalCylinder(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, _
            ByVal dblDiameter As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation) _
                As Object
        Dim objShape, objSweep, objProfile, objRoot, objVertex, objPosition As Object
        Dim objGroup, objChild, objPda As Object

        objShape = Shapes.Sweep(objParent)
        objShape.Name = My.Resources.IDS_SN_ORTHOGONAL_CYLINDER

        '/* The first component is a cylinder. We need to get the root first. */
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeArcComponent).Count = 0 Then
            objRoot = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeArcComponent).Add
        Else
            objRoot = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeArcComponent).Item(1)
        End If

        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeEllipseComponent).Count = 0 Then
            objSweep = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeEllipseComponent).Add
        Else
            objSweep = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeEllipseComponent).Item(1)
        End If

        Dim dblX As Double
        Dim dblY As Double
        Dim dblZ As Double

        ' The position is written as zero and then read back, and the values read are what the
        ' sweep profiles are aligned to.
        With objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileSpinComponent).Item(1)
            .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnX).Value = 0
            .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnY).Value = 0
            .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnZ).Value = 0
            dblX = .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnX).Value
            dblY = .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnY).Value
            dblZ = .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnZ).Value
        End With

        objProfile = objSweep.Profile
        objGroup = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeVertexComponent)
        objVertex = objGroup.Add
        Call Utils.setPosition(objProfile, dblX, dblY, dblZ, 0, 0)

        '/* Create the top of the eyelet cylinder */
        Call objVertex.SetStartPoint(0, 0)
        ' The sweep cross-section is a circle of radius dblDiameter / 2 at the profile origin.
        Call objVertex.AddEllipse(0, 0, dblDiameter / 2)

        objChild = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeSweepComponent)
        objPda = objChild.Item(1)
        objProfile = objPda.Profile
        ' The anchor is copied only when the path profile has one; otherwise it keeps its default
        ' position.
        If objProfile.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchorComponent).Count > 0 Then
            With objProfile.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchorComponent).Item(1)
                .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnX).Value = dblX
                .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnY).Value = dblY
                .Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePnACompPosnZ).Value = dblZ
            End With
        Else
        End If

        objGroup = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeVertexComponent)
        objVertex = objGroup.Add

        ' The path turns through a quarter arc of radius dblHeadHeight + dblDiameter / 2, e.g.
        ' head 4, diameter 6 gives 7, ending at (7, 7).
        Dim dblXEndAngle As Double = Washers.GetEllipticalRatioFromAngle(90, dblHeadHeight + (dblDiameter / 2))
        ' With flat width 20 and diameter 6 the straight run ends at x = 17.
        Dim dblFlatWidth1 As Double = dblFlatWidth - (dblDiameter / 2)

        '/* Let's take a look at the original fastener to validate these points */
        Call objVertex.SetStartPoint(0, 0)

        Call objVertex.AddArcTo((dblHeadHeight + (dblDiameter / 2)), (dblHeadHeight + (dblDiameter / 2)), dblXEndAngle)

        Call objVertex.AddLineTo(dblFlatWidth1, dblHeadHeight + (dblDiameter / 2))

        Call Shapes.SetPosition(objShape, tPosition)
        Call objShape.Update()
        Call objShape.ResetSizeBox()
    End Function

    Public Function CreateEyelet(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation) As typHeadData
        Dim dblDiameter As Double = UIHelper.m_BoltData.m_Dia
        ' Both cylinders get the same size and the same tPosition.
        CreateEyeletCylinder1(objParent, dblFlatWidth, dblHeadHeight, dblDiameter, tPosition)
        CreateEyeletCylinder2(objParent, dblFlatWidth, dblHeadHeight, dblDiameter, tPosition)
    End Function



End Module
