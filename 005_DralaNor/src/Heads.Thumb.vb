' Builds a thumb-style head under objParent from three shapes and returns its width and top
' position. An extruded body gets a lens-like outline dblLength long and dblMaxThickness thick,
' extruded dblThumbWidth deep and turned 90 degrees. A second extruded shape, set to remove
' material, carries a waisted cut-out outline. A spun profile forms the round shoulder below. The
' thumb height is split into shoulder and grip parts, and each Z offset below is built from those
' parts above tPosition.
Option Strict Off
Option Explicit On

Imports DordaTra

Partial Module Heads

    ''' <summary>
    ''' Thumb head
    ''' </summary>
    Public Function CreateThumb(objParent As Object, dblThumbHeight As Double, dblThumbWidth As Double, dblMaxThickness As Double, dblMinThickness As Double, dblShoulderDiam As Double, ByRef tPosition As typShapeOrientation) As typHeadData

        Dim dblArrowHeight As Double
        Dim dblLength As Double

        Dim objShape As Object
        Dim objComp As Object
        Dim objSolidComp As Object
        Dim objSProfile As Object
        Dim objSProfileComp As Object
        Dim objCircleComp As Object
        Dim objCircleComp2 As Object
        Dim objCircleComp3 As Object
        Dim objShape2 As Object
        Dim objSolidComp2 As Object
        Dim objSProfile2 As Object
        Dim objSProfileComp2 As Object
        Dim objShape3 As Object
        Dim objSProfile3 As Object
        Dim objSProfileComp3 As Object

        Dim tNewPos As typShapeOrientation
        Dim dblAngle90 As Double
        Dim tHeadData As typHeadData

        Dim objUnitUtils As ICAOCommon.UnitUtils = New ICAOCommon.UnitUtils

        '############ Thumb body ############

        objShape = Shapes.Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_THUMB_HEAD
        ' If the new shape already has a component of this kind, the first one is reused
        ' (collections here are one-based, Item(1)); otherwise one is added. The same pattern
        ' repeats for every component below.
        If (objShape.Components(EyeShapeComponentTypes.ePosition).Count = 0) Then
            objComp = objShape.Components(EyeShapeComponentTypes.ePosition).Add
        Else
            objComp = objShape.Components(EyeShapeComponentTypes.ePosition).Item(1)
        End If
        objComp.Variable(EyePositionAndAnchorComponentVariables.eXPosition).Value = 0
        objComp.Variable(EyePositionAndAnchorComponentVariables.eYPosition).Value = 0
        objComp.Variable(EyePositionAndAnchorComponentVariables.eZPosition).Value = 0

        If (objShape.Components(EyeShapeComponentTypes.eSolid).Count = 0) Then
            objSolidComp = objShape.Components(EyeShapeComponentTypes.eSolid).Add
        Else
            objSolidComp = objShape.Components(EyeShapeComponentTypes.eSolid).Item(1)
        End If
        ' The extrusion depth is the thumb width; the outline drawn below sets only the length and
        ' thickness.
        objSolidComp.Variable(EyeSolidComponentVariables.eExtrudeHeight).Value = dblThumbWidth

        If (objShape.Components(EyeShapeComponentTypes.eProfile).Count = 0) Then
            objSProfileComp = objShape.Components(EyeShapeComponentTypes.eProfile).Add
        Else
            objSProfileComp = objShape.Components(EyeShapeComponentTypes.eProfile).Item(1)
        End If
        objSProfile = objSProfileComp.Profile

        ' The shape is placed at tPosition while its profile is drawn and is positioned again with
        ' the rotated tNewPos once it is built.
        Shapes.SetPosition(objShape, tPosition)

        objCircleComp = objSProfile.Components(EyeShapeComponentTypes.eCurve).Add

        ' Grip and shoulder always sum to dblThumbHeight; for example, height 10 gives a grip of
        ' 8.2 and a shoulder of 1.8.
        dblLength = dblThumbHeight * 0.82
        dblArrowHeight = dblThumbHeight * 0.18

        ' Half the thickness difference per unit of grip length; for example, max 6, min 4 and
        ' length 8.2 give 1 / 8.2 ≈ 0.122.
        Dim elliptical_ratio As Double = (dblMaxThickness - dblMinThickness) / 2 / dblLength

        ' Closed outline centred on the origin: arcs run along the bottom and top edges at y =
        ' ∓dblMaxThickness / 2, and straight ends join them at x = ±dblLength / 2.
        objCircleComp.SetStartPoint(-(dblLength / 2), -dblMaxThickness / 2)
        objCircleComp.AddArcTo(dblLength / 2, -dblMaxThickness / 2, elliptical_ratio)
        objCircleComp.AddLineTo(dblLength / 2, dblMaxThickness / 2)
        objCircleComp.AddArcTo(-(dblLength / 2), dblMaxThickness / 2, elliptical_ratio)
        objCircleComp.AddLineTo(-(dblLength / 2), -dblMaxThickness / 2)

        objShape.Update()
        objShape.ResetSizeBox()

        Shapes.SetPositionsEqual(tNewPos, tPosition)
        ' Raises the body's centre to the middle of the grip, above the shoulder: with the numbers
        ' above, 4.1 + 1.8 = 5.9 over tPosition. X moves back by half the extrusion depth.
        tNewPos.dblZpos = tNewPos.dblZpos + dblLength / 2 + dblArrowHeight
        tNewPos.dblXPos = tNewPos.dblXPos - dblThumbWidth / 2
        ' 90 degrees is converted to radians and added to the existing rotation angle, with the Y
        ' rotation field set to 1.
        dblAngle90 = objUnitUtils.ConvertUnits(objPage, 90.0#, ICAOCommon.UnitUtils.ICUnit.eDegrees, ICAOCommon.UnitUtils.ICUnit.eRadians)
        tNewPos.dblYRot = 1
        tNewPos.dblRotAngle = tNewPos.dblRotAngle + dblAngle90
        Shapes.SetPosition(objShape, tNewPos)

        '############ Thumb reshaping ############
        objShape2 = Shapes.Extrude(objParent)
        objShape2.Name = My.Resources.IDS_SN_THUMB_RESHAPING

        If (objShape2.Components(EyeShapeComponentTypes.ePosition).Count = 0) Then
            objComp = objShape2.Components(EyeShapeComponentTypes.ePosition).Add
        Else
            objComp = objShape2.Components(EyeShapeComponentTypes.ePosition).Item(1)
        End If
        ' The solid is marked as a remove operation, so its volume is taken away rather than
        ' added.
        objShape2.Components(EyeShapeComponentTypes.eSolid).Item(1).Variable(EyeSolidComponentVariables.eShapeOperation).Value = EyeShapeOperationTypes.eOperationRemove

        objComp.Variable(EyePositionAndAnchorComponentVariables.eXPosition).Value = 0
        objComp.Variable(EyePositionAndAnchorComponentVariables.eYPosition).Value = 0
        objComp.Variable(EyePositionAndAnchorComponentVariables.eZPosition).Value = 0

        If (objShape2.Components(EyeShapeComponentTypes.eSolid).Count = 0) Then
            objSolidComp2 = objShape2.Components(EyeShapeComponentTypes.eSolid).Add
        Else
            objSolidComp2 = objShape2.Components(EyeShapeComponentTypes.eSolid).Item(1)
        End If
        objSolidComp2.Variable(EyeSolidComponentVariables.eExtrudeHeight).Value = dblMaxThickness

        If (objShape2.Components(EyeShapeComponentTypes.eProfile).Count = 0) Then
            objSProfileComp2 = objShape2.Components(EyeShapeComponentTypes.eProfile).Add
        Else
            objSProfileComp2 = objShape2.Components(EyeShapeComponentTypes.eProfile).Item(1)
        End If
        objSProfile2 = objSProfileComp2.Profile

        Shapes.SetPosition(objShape2, tPosition)

        objCircleComp2 = objSProfile2.Components(EyeShapeComponentTypes.eCurve).Add

        ' A frame of half-width dblThumbWidth / 1.5 and height 1.5 × dblLength surrounds a waisted
        ' opening that arcs out from the shoulder radius to half the thumb width at mid-grip and
        ' back in at the top. The area between the opening and the frame is what gets removed. For
        ' example, width 12, shoulder 6 and length 8.2 give an opening of ±3 at y = 0 and 8.2 and
        ' ±6 at 4.1, inside a frame of ±8 that reaches 12.3.
        objCircleComp2.SetStartPoint(-dblShoulderDiam / 2, 0)
        ' elliptical_ratio is reused here with a different value, which is why the shoulder step
        ' recomputes it.
        elliptical_ratio = GetEllipticalRatio(dblLength / 2, (dblThumbWidth - dblShoulderDiam) / 2)
        objCircleComp2.AddArcTo(-dblThumbWidth / 2, dblLength / 2, elliptical_ratio)
        objCircleComp2.AddArcTo(-dblShoulderDiam / 2, dblLength, elliptical_ratio)
        objCircleComp2.AddLineTo(dblShoulderDiam / 2, dblLength)
        objCircleComp2.AddArcTo(dblThumbWidth / 2, dblLength / 2, elliptical_ratio)
        objCircleComp2.AddArcTo(dblShoulderDiam / 2, 0, elliptical_ratio)
        objCircleComp2.AddLineTo(dblThumbWidth / 1.5, 0)
        objCircleComp2.AddLineTo(dblThumbWidth / 1.5, dblLength * 1.5)
        objCircleComp2.AddLineTo(-dblThumbWidth / 1.5, dblLength * 1.5)
        objCircleComp2.AddLineTo(-dblThumbWidth / 1.5, 0)
        objCircleComp2.AddLineTo(-dblShoulderDiam / 2, 0)

        ' tNewPos is seeded again from tPosition before this shape's own offsets are added.
        Shapes.SetPositionsEqual(tNewPos, tPosition)
        ' The cut-out begins at the top of the shoulder, dblArrowHeight above tPosition, is moved
        ' half the extrusion depth along Y, and is rotated 90 degrees with the X rotation field
        ' set to 1.
        tNewPos.dblZpos = tNewPos.dblZpos + dblArrowHeight
        tNewPos.dblYPos = tNewPos.dblYPos + dblMaxThickness / 2
        dblAngle90 = objUnitUtils.ConvertUnits(objPage, 90.0#, ICAOCommon.UnitUtils.ICUnit.eDegrees, ICAOCommon.UnitUtils.ICUnit.eRadians)
        tNewPos.dblXRot = 1
        tNewPos.dblRotAngle = tNewPos.dblRotAngle + dblAngle90
        Shapes.SetPosition(objShape2, tNewPos)

        objShape2.Update()
        objShape2.ResetSizeBox()

        '############ Thumb shoulder ############
        objShape3 = Shapes.Spin(objParent)
        ' The shoulder is a Spin shape, so only its profile is set here; no position or solid
        ' component is adjusted.
        objShape3.Name = My.Resources.IDS_SN_THUMB_SHOULDER

        If (objShape3.Components(EyeShapeComponentTypes.eProfile).Count = 0) Then
            objSProfileComp3 = objShape3.Components(EyeShapeComponentTypes.eProfile).Add
        Else
            objSProfileComp3 = objShape3.Components(EyeShapeComponentTypes.eProfile).Item(1)
        End If
        objSProfile3 = objSProfileComp3.Profile

        Shapes.SetPosition(objShape3, tPosition)

        objCircleComp3 = objSProfile3.Components(EyeShapeComponentTypes.eCurve).Add

        ' Same ratio as the body's outline, recomputed because the cut-out step overwrote
        ' elliptical_ratio.
        elliptical_ratio = (dblMaxThickness - dblMinThickness) / 2 / dblLength
        ' Half-section drawn from the axis: out to the shoulder radius, up the shoulder height,
        ' arcing in to half the minimum thickness at mid-grip, then back to the axis. With the
        ' numbers above, it is 3 out from 0 to 1.8 and narrows to 2 at 5.9.
        objCircleComp3.SetStartPoint(0, 0)
        objCircleComp3.AddLineTo(dblShoulderDiam / 2, 0)
        objCircleComp3.AddLineTo(dblShoulderDiam / 2, dblArrowHeight)
        objCircleComp3.AddArcTo(dblMinThickness / 2, dblArrowHeight + dblLength / 2, elliptical_ratio)
        objCircleComp3.AddLineTo(0, dblArrowHeight + dblLength / 2)
        objCircleComp3.AddLineTo(0, 0)

        objShape3.Update()
        objShape3.ResetSizeBox()

        ' The head is the thumb width across, and its top is the shoulder plus the grip above the
        ' given position.
        With tHeadData
            .dblHeadDiameter = dblThumbWidth
            Call SetPositionsEqual(.tPositionAtTop, tPosition)
            ' With height 10 this is 1.8 + 8.2, the body's top edge, since the body's centre sits
            ' at 5.9 and it reaches 4.1 either way along Z.
            .tPositionAtTop.dblZpos = .tPositionAtTop.dblZpos + dblThumbHeight
        End With
        Return tHeadData
    End Function

End Module
