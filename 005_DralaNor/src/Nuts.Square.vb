' Builds square nuts and slotted castle nuts as extruded solids under a parent object.
' CreateSquare extrudes a square outline with a round hole to the nut height, applies surface
' finishes and then has Heads.CreateHeadReshaping shape the top face. CreateSlottedCastle first
' builds the standard nut body through CreateStandard, then makes one subtracting slot extrusion,
' copies it twice and places the three copies 60 degrees apart on the top face. Each shape reuses
' its existing position, solid or extrude component when one is present and zeroes its anchor
' before Shapes.SetPosition applies the caller's orientation.
Imports DordaTra
Imports ICAOCommon


Partial Module Nuts
    ''' <summary>
    ''' The square is drawn with its corners on the profile axes, so the distance between opposite
    ''' sides equals dblFlatWidth; intFinish applies to objParent, while dblThreadsPerInch feeds the
    ''' body's own finish.
    ''' </summary>
    Public Sub CreateSquare(objParent As Object, dblFlatWidth As Double, dblHeight As Double, dblNominalSize As Double, _
                            dblThreadsPerInch As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, _
                            Optional intFinish As Short = 0)

        Dim eBody As Object
        Dim eIndentComp As Object
        Dim eSolidComp As Object
        Dim eBodyComp As Object
        Dim eNutProfile As Object
        Dim eNutLine As Object
        Dim eNutCircle As Object
        Dim tNutPos As Globals_Renamed.typShapeOrientation
        Dim dblXPos As Double

        eBody = Shapes.Extrude(objParent)
        eBody.Name = My.Resources.IDS_SN_SQUARE_NUT

        ' Takes the first existing component when there is one, so calling this on a shape that
        ' already carries one does not add a second.
        If eBody.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Count = 0 Then
            eIndentComp = eBody.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Add
        Else
            eIndentComp = eBody.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Item(1)
        End If

        ' The anchor is zeroed so that the shape's placement comes only from tPosition through
        ' Shapes.SetPosition below.
        eIndentComp.Variable(EyePositionAndAnchorComponentVariables.eyePositionAnchorComponentVarXPos).Value = 0
        eIndentComp.Variable(EyePositionAndAnchorComponentVariables.eyePositionAnchorComponentVarYPos).Value = 0
        eIndentComp.Variable(EyePositionAndAnchorComponentVariables.eyePositionAnchorComponentVarZPos).Value = 0

        If eBody.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Count = 0 Then
            eSolidComp = eBody.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Add
        Else
            eSolidComp = eBody.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Item(1)
        End If

        eSolidComp.Variable(EyeSolidComponentVariables.eyeSolidComponentVarHeight).Value = dblHeight

        If eBody.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Count = 0 Then
            eBodyComp = eBody.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Add
        Else
            eBodyComp = eBody.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Item(1)
        End If

        eNutProfile = eBodyComp.Profile
        Shapes.SetPosition(eBody, tPosition)

        eNutLine = eNutProfile.Components(EyeShapeComponentTypes.eyeShapeScribeLineComponent).Add
        ' The half-diagonal of a square with side dblFlatWidth, e.g. dblFlatWidth 1 gives dblXPos
        ' ≈ 0.7071, and the four points (0, 0.7071), (0.7071, 0), (0, -0.7071), (-0.7071, 0) form
        ' a 45° square whose sides are 1 long.
        dblXPos = ((2) ^ (1 / 2)) * (dblFlatWidth / 2)
        eNutLine.SetStartPoint(0, dblXPos)
        eNutLine.AddLineTo(dblXPos, 0)
        eNutLine.AddLineTo(0, -dblXPos)
        eNutLine.AddLineTo(-dblXPos, 0)
        eNutLine.AddLineTo(0, dblXPos)
        ' A second scribe line inside the outline forms the bore, a circle of diameter
        ' dblNominalSize at the centre.
        eNutCircle = eNutProfile.Components(EyeShapeComponentTypes.eyeShapeScribeLineComponent).Add
        eNutCircle.SetStartPoint(0, 0)
        eNutCircle.AddEllipse(0, 0, dblNominalSize / 2)

        Call Utils.SetSurfaceFinish(objParent, intFinish)
        ' The corner half-diagonal is passed for both lateral extents, with half the nut height.
        Call SetSurfaceFinish(eBody, dblThreadsPerInch, dblNominalSize, dblXPos, dblXPos, dblHeight / 2)

        ' Works on a copy so that tPosition keeps the nut's base; the copy is lifted by dblHeight
        ' to the top face.
        Shapes.SetPositionsEqual(tNutPos, tPosition)
        tNutPos.dblZpos = tNutPos.dblZpos + dblHeight

        ' The full corner-to-corner width 2 * dblXPos (≈ 1.4142 for dblFlatWidth 1) is passed
        ' beside the flat width.
        Call Heads.CreateHeadReshaping(objParent, dblFlatWidth, (dblXPos * 2), 25, tNutPos)

    End Sub

    Public Sub CreateSlottedCastle(objParent As Object, dblFlatWidth As Double, dblHeight As Double, _
                                    dblNominalSize As Double, dblThreadsPerInch As Double, dblUnslottedHeight As Double, _
                                    dblSlotWidth As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, Optional intFinish As Short = 0)

        Dim eBody As Object, eSlot2 As Object, eSlot3 As Object
        Dim eBodyComp As Object, eSlotComp As Object, eSlotExtrudeComp As Object
        Dim eSlotProfile As Object, eSlotLine As Object
        Dim tSlotPos As Globals_Renamed.typShapeOrientation, tTempPos2 As Globals_Renamed.typShapeOrientation, tTempPos3 As Globals_Renamed.typShapeOrientation
        Dim dblTempHeight As Double, dblTempRadius As Double


        Dim objUnits As New ICAOCommon.UnitUtils

        ' The nut body must exist first, because the slot shapes built next are subtract
        ' operations that cut into it.
        Call CreateStandard(objParent, dblFlatWidth, dblHeight, dblNominalSize, dblThreadsPerInch, tPosition, intFinish)

        eBody = Shapes.Extrude(objParent)
        eBody.Name = My.Resources.IDS_SN_CASTLE_SLOT_1

        If eBody.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Count = 0 Then
            eBodyComp = eBody.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Add
        Else
            eBodyComp = eBody.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Item(1)
        End If

        eBodyComp.Variable(EyePositionAndAnchorComponentVariables.eyePositionAnchorComponentVarXPos).Value = 0
        eBodyComp.Variable(EyePositionAndAnchorComponentVariables.eyePositionAnchorComponentVarYPos).Value = 0
        eBodyComp.Variable(EyePositionAndAnchorComponentVariables.eyePositionAnchorComponentVarZPos).Value = 0

        If eBody.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Count = 0 Then
            eSlotComp = eBody.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Add
        Else
            eSlotComp = eBody.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Item(1)
        End If

        ' The slot is extruded dblFlatWidth deep and marked as a subtract operation, so it removes
        ' material instead of adding it.
        eSlotComp.Variable(EyeSolidComponentVariables.eyeSolidComponentVarHeight).Value = dblFlatWidth
        eSlotComp.Variable(EyeSolidComponentVariables.eyeSolidComponentVarOperation).Value = EyeShapeOperationTypes.EyeShapeSubtract

        If eBody.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Count = 0 Then
            eSlotExtrudeComp = eBody.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Add
        Else
            eSlotExtrudeComp = eBody.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Item(1)
        End If

        eSlotProfile = eSlotExtrudeComp.Profile

        Shapes.SetPosition(eBody, tPosition)


        ' The slotted depth is the nut height minus the uncut part; e.g. dblHeight 0.5,
        ' dblUnslottedHeight 0.3 and dblSlotWidth 0.1 give 0.2, and the straight part of the slot
        ' runs 0.2 - 0.05 = 0.15 before the arc.
        dblTempHeight = dblHeight - dblUnslottedHeight
        dblTempRadius = dblTempHeight - dblSlotWidth / 2

        eSlotLine = eSlotProfile.Components(EyeShapeComponentTypes.eyeShapeScribeLineComponent).Add
        eSlotLine.SetStartPoint(0, (dblSlotWidth / 2))
        eSlotLine.AddLineTo(0, -(dblSlotWidth / 2))
        eSlotLine.AddLineTo(-dblTempRadius, -(dblSlotWidth / 2))
        ' The arc joins the two long edges of the slot outline, giving it a rounded end at
        ' -dblTempRadius.
        eSlotLine.AddArcTo(-dblTempRadius, (dblSlotWidth / 2), 1 / 2)
        eSlotLine.AddLineTo(0, (dblSlotWidth / 2))

        ' The profile is updated and the size box reset before copying, so both copies carry the
        ' finished slot outline.
        eBody.Update()
        eBody.ResetSizeBox()

        eSlot2 = eBody.Copy(True)
        eSlot2.Name = My.Resources.IDS_SN_CASTLE_SLOT_2

        eSlot3 = eBody.Copy(True)
        eSlot3.Name = My.Resources.IDS_SN_CASTLE_SLOT_3

        ' The first slot sits on the top face at the +X flat centre, half the flat width from the
        ' axis, and is turned -90° about Y.
        Shapes.SetPositionsEqual(tSlotPos, tPosition)
        tSlotPos.dblXPos = tSlotPos.dblXPos + dblFlatWidth / 2
        tSlotPos.dblZpos = tSlotPos.dblZpos + dblHeight
        tSlotPos.dblYRot = 1
        tSlotPos.dblRotAngle = objUnits.ConvertUnits(Globals_Renamed.objPage, -90, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        Shapes.SetPosition(eBody, tSlotPos)


        Shapes.SetPositionsEqual(tTempPos2, tPosition)
        ' dblFlatWidth / 2 is the distance from the axis to the flat centre; at 60° with
        ' dblFlatWidth 1 the offset is (0.25, ≈0.433).
        tTempPos2.dblXPos = tTempPos2.dblXPos + Math.Cos(pi / 3) * (dblFlatWidth / 2)
        tTempPos2.dblYPos = tTempPos2.dblYPos + Math.Sin(pi / 3) * (dblFlatWidth / 2)
        tTempPos2.dblZpos = tTempPos2.dblZpos + dblHeight
        tTempPos2.dblZRot = 1
        tTempPos2.dblRotAngle = objUnits.ConvertUnits(Globals_Renamed.objPage, 60, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        Shapes.SetPosition(eSlot2, tTempPos2)

        ' This copy's orientation carries only the 60° turn about Z, so a further quarter-turn is
        ' applied through Rotate to match the first slot's tilt.
        eSlot2.Rotate(EyePositionAndAnchorComponentVariables.eyePositionAnchorComponentVarYPos, -pi / 2)
        eSlot2.Update()


        ' Mirror image of the second slot across the X axis: the Y offset and the rotation angle
        ' change sign, to -60°.
        Shapes.SetPositionsEqual(tTempPos3, tPosition)
        tTempPos3.dblXPos = tTempPos3.dblXPos + Math.Cos(pi / 3) * (dblFlatWidth / 2)
        tTempPos3.dblYPos = tTempPos3.dblYPos - Math.Sin(pi / 3) * (dblFlatWidth / 2)
        tTempPos3.dblZpos = tTempPos3.dblZpos + dblHeight
        tTempPos3.dblZRot = 1
        tTempPos3.dblRotAngle = objUnits.ConvertUnits(Globals_Renamed.objPage, -60, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        Shapes.SetPosition(eSlot3, tTempPos3)

        eSlot3.Rotate(EyePositionAndAnchorComponentVariables.eyePositionAnchorComponentVarYPos, -pi / 2)
        eSlot3.Update()

    End Sub

End Module
