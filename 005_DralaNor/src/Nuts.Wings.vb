' Builds the 3D shapes of a wing nut under a parent shape. A base profile is placed on a Spin
' shape. A wing outline is placed on one Extrude, and circular wing tips go on a second Extrude,
' with optional larger tips on a third. All three extrudes get the same position (half the wing
' thickness up in Y, turned 90 degrees) so their profiles line up. The straight wing edges are
' laid out as tangents to the tip circle, so the outline and the tip extrude meet smoothly.
Imports DordaTra
Imports ICAOCommon
Imports System.Math

Partial Module Nuts
    ''' <summary>
    ''' Adds one Spin and two or three Extrude shapes to objParent, sized from the nut dimensions
    ''' and placed at tPosition. dNutData1 is used as the tip circle radius. dNutData2 is used as a
    ''' diameter for extra tips and is skipped when it is zero or less. Each wing corner must lie
    ''' farther from the tip centre than dNutData1, or Sqrt gets a negative value and the outline
    ''' points become NaN.
    ''' </summary>
    Public Sub CreateWings(ByRef objParent As Object, ByRef dblWingSpread As Double, ByRef dblWingHeight As Double, ByRef dblWingThickness As Double, _
                          ByRef dblBetweenWings As Double, ByRef dblBossDiameter As Double, ByRef dblBossHeight As Double, _
                          ByRef dblNominalSize As Double, ByRef dblThreadsPerInch As Double, ByRef dNutData1 As Double, _
                          ByRef dNutData2 As Double, ByRef tPosition As typShapeOrientation, Optional ByRef intFinish As Int16 = 0)
        Dim objWing1Spin As Object
        Dim objWing1Extrude As Object
        Dim objWing2Extrude As Object
        Dim objWing3Extrude As Object
        Dim objWing1Equivalence As Object
        Dim objWing1Extrude_Line As Object
        Dim objWing1Spin_Line As Object
        Dim objWing2Equivalence As Object
        Dim objWing3Equivalence As Object
        Dim objWing1Profile As Object
        Dim objSpinLine As Object
        Dim objWing2Line As Object
        Dim objWing1Line As Object
        Dim objTip2Line As Object
        Dim objTip1Line As Object
        Dim objTip4Line As Object
        Dim objTip3Line As Object
        Dim tWingPos1 As typShapeOrientation, tWingPos2 As typShapeOrientation, tWingPos3 As typShapeOrientation
        ' Used only to turn the 90-degree angle into radians for the three extrude rotations.
        Dim objUnit As New UnitUtils
        ' dR1 and dR2 are tangent lengths from the two inner wing corners to the tip circle, and
        ' dAngleW1 and dAngleW2 are the directions of those tangents. dSlope, dDistSq and dTangent
        ' are scratch values reused for both edges.
        Dim dR1 As Double, dR2 As Double, dAngleW1 As Double, dAngleW2 As Double, dSlope As Double, dDistSq As Double, dTangent As Double
        ' WR is the point where the upper wing edge touches the tip circle and FR is where the
        ' lower edge touches it. Both are mirrored in X for the second wing.
        Dim dOuterWR_X As Double, dOuterWR_Y As Double, dOuterFR_X As Double, dOuterFR_Y As Double

        '---------------------
        'create the base
        '---------------------
        objWing1Spin = Spin(objParent)
        objWing1Spin.Name = My.Resources.IDS_SN_WING_NUT_BASE
        ' Reuses a profile component the new shape already has instead of adding a second one. The
        ' same Count = 0 test guards every component fetched below.
        If objWing1Spin.Components(EyeShapeComponentTypes.eyeProfileComponentType).Count = 0 Then
            objWing1Spin_Line = objWing1Spin.Components(EyeShapeComponentTypes.eyeProfileComponentType).Add
        Else
            objWing1Spin_Line = objWing1Spin.Components(EyeShapeComponentTypes.eyeProfileComponentType).Item(1)
        End If
        objWing1Profile = objWing1Spin_Line.Profile
        Shapes.SetPosition(objWing1Spin, tPosition)

        ' A closed quadrilateral on the positive-X side. It runs from the nut radius out to the
        ' boss radius along y = 0, slopes to half the between-wings width at boss height, and then
        ' returns to the nut radius.
        objSpinLine = objWing1Profile.Components(EyeShapeComponentTypes.eyeLineComponentType).Add
        objSpinLine.SetStartPoint((dblNominalSize / 2), 0)
        objSpinLine.AddLineTo((dblBossDiameter / 2), 0)
        objSpinLine.AddLineTo((dblBetweenWings / 2), dblBossHeight)
        objSpinLine.AddLineTo((dblNominalSize / 2), dblBossHeight)
        objSpinLine.AddLineTo((dblNominalSize / 2), 0)

        'Surface Finish
        Utils.SetSurfaceFinish(objParent, intFinish)

        ' The parent gets the intFinish value above, while the base shape gets its own finish call
        ' from the thread count, nominal size, boss radius and half the boss height.
        SetSurfaceFinish(objWing1Spin, dblThreadsPerInch, dblNominalSize, (dblBossDiameter / 2), (dblBossDiameter / 2), (dblBossHeight / 2))

        '---------------------
        'create the wings
        '---------------------
        objWing1Extrude = Extrude(objParent)
        objWing1Extrude.Name = My.Resources.IDS_SN_WING_NUT_WINGS
        If objWing1Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Count = 0 Then
            objWing1Extrude_Line = objWing1Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Add
        Else
            objWing1Extrude_Line = objWing1Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Item(1)
        End If
        ' Zeroes the loft component's X, Y and Z position. Each tip extrude does the same, so all
        ' extrudes share one origin.
        With objWing1Extrude_Line
            .Variable(EyePositionAndAnchorComponentVariables.eyeVarXPositionAndAnchorComponentPosition).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeVarYPositionAndAnchorComponentPosition).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeVarZPositionAndAnchorComponentPosition).Value = 0
        End With

        If objWing1Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Count = 0 Then
            objWing1Equivalence = objWing1Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Add
        Else
            objWing1Equivalence = objWing1Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Item(1)
        End If
        ' The solid height is the extrusion depth, so each wing is dblWingThickness thick.
        objWing1Equivalence.Variable(EyeSolidComponentVariables.eyeVarSolidHeight).Value = dblWingThickness

        If objWing1Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Count = 0 Then
            objWing1Spin_Line = objWing1Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Add
        Else
            objWing1Spin_Line = objWing1Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Item(1)
        End If
        ' objWing1Spin_Line and objWing1Profile now refer to the wing extrude, and they are
        ' reassigned again for each tip extrude. Profile lines are added to whichever extrude was
        ' assigned last, so keep this order.
        objWing1Profile = objWing1Spin_Line.Profile
        SetPositionsEqual(tWingPos1, tPosition)
        ' Copies tPosition, raises Y by half the wing thickness, and turns by 90 degrees with
        ' dblXRot set to 1. The tip extrudes repeat these exact steps so every profile lands in
        ' the same plane.
        tWingPos1.dblYPos = tWingPos1.dblYPos + CDbl(dblWingThickness / 2)
        tWingPos1.dblXRot = 1
        tWingPos1.dblRotAngle = objUnit.ConvertUnits(objPage, 90, UnitUtils.ICUnit.icDegrees Or UnitUtils.ICUnit.icAngle, UnitUtils.ICUnit.icRadians Or UnitUtils.ICUnit.icAngle)
        Shapes.SetPosition(objWing1Extrude, tWingPos1)

        ' The tip circle centre is (spread/2 - r, height - r). The upper edge starts at
        ' (betweenWings/2, bossHeight). Example: r = 0.1, spread = 2, betweenWings = 0.6,
        ' bossHeight = 0.3, height = 1 gives dx = dy = 0.6, dDistSq = 0.72 and dR1 = sqrt(0.71) ≈
        ' 0.843.
        dDistSq = (dblWingHeight - dblBossHeight - dNutData1) ^ 2 + ((dblWingSpread - dblBetweenWings) / 2 - dNutData1) ^ 2
        dR1 = Sqrt(dDistSq - dNutData1 ^ 2)
        dSlope = (dblWingHeight - dblBossHeight - dNutData1) / ((dblWingSpread - dblBetweenWings) / 2 - dNutData1)
        ' Atan(r / tangent length) is the angle between the line to the centre and the tangent
        ' line.
        dTangent = dNutData1 / dR1
        ' Adding the offset picks the tangent on the upper side of the circle. In the example, 45°
        ' + 6.8° ≈ 51.8°, which puts WR at about (0.821, 0.962), exactly 0.1 from the centre (0.9,
        ' 0.9).
        dAngleW1 = Atan(dSlope) + Atan(dTangent)

        ' Same construction for the lower edge, which starts at (bossDiameter/2, 0), so dy uses
        ' the full wing height.
        dDistSq = (dblWingHeight - dNutData1) ^ 2 + ((dblWingSpread - dblBossDiameter) / 2 - dNutData1) ^ 2
        dR2 = Sqrt(dDistSq - dNutData1 ^ 2)
        dSlope = (dblWingHeight - dNutData1) / ((dblWingSpread - dblBossDiameter) / 2 - dNutData1)
        dTangent = dNutData1 / dR2
        ' Subtracting the offset picks the tangent on the lower, outer side of the circle.
        dAngleW2 = Atan(dSlope) - Atan(dTangent)

        dOuterWR_X = (dR1 * Cos(dAngleW1)) + (dblBetweenWings / 2)
        dOuterWR_Y = (dR1 * Sin(dAngleW1)) + dblBossHeight

        dOuterFR_X = (dR2 * Cos(dAngleW2)) + (dblBossDiameter / 2)
        dOuterFR_Y = (dR2 * Sin(dAngleW2))

        'first wing
        objWing1Line = objWing1Profile.Components(EyeShapeComponentTypes.eyeLineComponentType).Add
        ' The outline runs up the nut radius and across to the between-wings corner. It goes out
        ' along the upper tangent, across to the lower tangent point, and back down to the boss
        ' radius on y = 0. The open side of the outline is closed by the tip circle.
        objWing1Line.SetStartPoint((dblNominalSize / 2), 0)
        objWing1Line.AddLineTo((dblNominalSize / 2), dblBossHeight)
        objWing1Line.AddLineTo((dblBetweenWings / 2), dblBossHeight)
        objWing1Line.AddLineTo(dOuterWR_X, dOuterWR_Y)
        objWing1Line.AddLineTo(dOuterFR_X, dOuterFR_Y)
        objWing1Line.AddLineTo((dblBossDiameter / 2), 0)
        objWing1Line.AddLineTo((dblNominalSize / 2), 0)

        '-----------------------------
        'second wing - mirrored side
        '-----------------------------
        objWing2Line = objWing1Profile.Components(EyeShapeComponentTypes.eyeLineComponentType).Add
        ' Same outline with every X negated, placed in the same profile, which gives the opposite
        ' wing.
        objWing2Line.SetStartPoint(-(dblNominalSize / 2), 0)
        objWing2Line.AddLineTo(-(dblNominalSize / 2), dblBossHeight)
        objWing2Line.AddLineTo(-(dblBetweenWings / 2), dblBossHeight)
        objWing2Line.AddLineTo((-dOuterWR_X), dOuterWR_Y)
        objWing2Line.AddLineTo((-dOuterFR_X), dOuterFR_Y)
        objWing2Line.AddLineTo(-(dblBossDiameter / 2), 0)
        objWing2Line.AddLineTo(-(dblNominalSize / 2), 0)

        '-----------------------------
        'wing tips
        '-----------------------------
        objWing2Extrude = Extrude(objParent)
        ' This extrude holds the rounded tips. It is set up like the wing extrude but is given no
        ' name.
        If objWing2Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Count = 0 Then
            objWing1Extrude_Line = objWing2Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Add
        Else
            objWing1Extrude_Line = objWing2Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Item(1)
        End If
        With objWing1Extrude_Line
            .Variable(EyePositionAndAnchorComponentVariables.eyeVarXPositionAndAnchorComponentPosition).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeVarYPositionAndAnchorComponentPosition).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeVarZPositionAndAnchorComponentPosition).Value = 0
        End With

        If objWing2Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Count = 0 Then
            objWing2Equivalence = objWing2Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Add
        Else
            objWing2Equivalence = objWing2Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Item(1)
        End If
        objWing2Equivalence.Variable(EyeSolidComponentVariables.eyeVarSolidHeight).Value = dblWingThickness

        If objWing2Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Count = 0 Then
            objWing1Spin_Line = objWing2Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Add
        Else
            objWing1Spin_Line = objWing2Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Item(1)
        End If
        ' From here on, objWing1Profile is the tip extrude's profile, so the circles below go
        ' there and not on the wing outline.
        objWing1Profile = objWing1Spin_Line.Profile
        SetPositionsEqual(tWingPos2, tPosition)
        tWingPos2.dblYPos = tWingPos2.dblYPos + CDbl(dblWingThickness / 2)
        tWingPos2.dblXRot = 1
        tWingPos2.dblRotAngle = objUnit.ConvertUnits(objPage, 90, UnitUtils.ICUnit.icDegrees Or UnitUtils.ICUnit.icAngle, UnitUtils.ICUnit.icRadians Or UnitUtils.ICUnit.icAngle)
        Shapes.SetPosition(objWing2Extrude, tWingPos2)

        objTip1Line = objWing1Profile.Components(EyeShapeComponentTypes.eyeLineComponentType).Add
        ' The start point is the tip centre used in the tangent math, so a circle of radius
        ' dNutData1 here touches both wing edges.
        objTip1Line.SetStartPoint((CDbl(dblWingSpread / 2) - dNutData1), (dblWingHeight - dNutData1))
        objTip1Line.AddEllipse(0, 0, dNutData1)

        'Add in a second tip that is mirrored for symmetry
        objTip2Line = objWing1Profile.Components(EyeShapeComponentTypes.eyeLineComponentType).Add
        objTip2Line.SetStartPoint(-(CDbl(dblWingSpread / 2) - dNutData1), (dblWingHeight - dNutData1))
        objTip2Line.AddEllipse(0, 0, dNutData1)

        ' A zero or negative dNutData2 skips the third extrude completely.
        If dNutData2 > 0 Then
            '----------------------------
            'additional wing tips
            '----------------------------
            objWing3Extrude = Extrude(objParent)
            If objWing3Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Count = 0 Then
                objWing1Extrude_Line = objWing3Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Add
            Else
                objWing1Extrude_Line = objWing3Extrude.Components(EyeShapeComponentTypes.eyeLoftComponentType).Item(1)
            End If
            With objWing1Extrude_Line
                .Variable(EyePositionAndAnchorComponentVariables.eyeVarXPositionAndAnchorComponentPosition).Value = 0
                .Variable(EyePositionAndAnchorComponentVariables.eyeVarYPositionAndAnchorComponentPosition).Value = 0
                .Variable(EyePositionAndAnchorComponentVariables.eyeVarZPositionAndAnchorComponentPosition).Value = 0
            End With

            If objWing3Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Count = 0 Then
                objWing3Equivalence = objWing3Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Add
            Else
                objWing3Equivalence = objWing3Extrude.Components(EyeShapeComponentTypes.eyeSolidComponentType).Item(1)
            End If
            With objWing3Equivalence
                ' Only this extrude sets its solid operation to union explicitly.
                .Variable(EyeSolidComponentVariables.eyeVarSolidOperation).Value = EyeShapeOperationTypes.eyeShapeUnion
                .Variable(EyeSolidComponentVariables.eyeVarSolidHeight).Value = dblWingThickness
            End With

            If objWing3Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Count = 0 Then
                objWing1Spin_Line = objWing3Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Add
            Else
                objWing1Spin_Line = objWing3Extrude.Components(EyeShapeComponentTypes.eyeProfileComponentType).Item(1)
            End If
            objWing1Profile = objWing1Spin_Line.Profile
            SetPositionsEqual(tWingPos3, tPosition)
            tWingPos3.dblYPos = tWingPos3.dblYPos + CDbl(dblWingThickness / 2)
            tWingPos3.dblXRot = 1
            tWingPos3.dblRotAngle = objUnit.ConvertUnits(objPage, 90, UnitUtils.ICUnit.icDegrees Or UnitUtils.ICUnit.icAngle, UnitUtils.ICUnit.icRadians Or UnitUtils.ICUnit.icAngle)
            Shapes.SetPosition(objWing3Extrude, tWingPos3)

            objTip3Line = objWing1Profile.Components(EyeShapeComponentTypes.eyeLineComponentType).Add
            objTip3Line.SetStartPoint((CDbl(dblWingSpread / 2) - dNutData1), (dblWingHeight - dNutData1))
            ' dNutData2 is halved here, so it is treated as a diameter. The centre is still the
            ' dNutData1-based tip centre.
            objTip3Line.AddEllipse(0, 0, dNutData2 / 2)

            objTip4Line = objWing1Profile.Components(EyeShapeComponentTypes.eyeLineComponentType).Add
            objTip4Line.SetStartPoint(-(CDbl(dblWingSpread / 2) - dNutData1), (dblWingHeight - dNutData1))
            objTip4Line.AddEllipse(0, 0, (dNutData2 / 2))

        End If
        ' Refreshes the tip extrude after its circles are added and resets its size box.
        objWing2Extrude.Update()
        objWing2Extrude.ResetSizeBox()

    End Sub

End Module
