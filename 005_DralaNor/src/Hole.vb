Option Strict Off
Option Explicit On
Imports ICAOCommon
Imports DordaTra
''' <summary>
''' Each builder adds a new extrude or spin under objParent, sets it to cut, draws a closed profile,
''' places it from tPosition and calls Update. No argument is range-checked, so zero or negative
''' sizes pass straight to the shape.
''' </summary>
Module Hole
    '----------------------------------------------------------------------------------------------------------------
    'Name:          CreateHole
    'Purpose:       Create Hole for Body
    '
    'Parameters:    objParent   =       Track Bar or Plate
    '               dblDiameter =       Pin Diameter
    '               dblHeight   =       Height of Body/Plate (This is the depth of the hole)
    '               tPosition   =       Location to place Track Bar
    'Notes:
    '
    '----------------------------------------------------------------------------------------------------------------
    Public Sub CreateHole(ByRef objParent As Object, _
                          ByRef dblDiameter As Double, _
                          ByRef dblHeight As Double, _
                          ByRef tPosition As typShapeOrientation)


        Dim tHolePos As typShapeOrientation
        Dim objShapeHole As Object
        Dim objParComponent As Object
        Dim objHoleShapeProfile As Object
        Dim objRect As Object
        Dim objSolidComponent As Object

        Dim objExtrude As Object
        Dim objUnitUtils As New UnitUtils

        '---------------------------------------------------
        objExtrude = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_BODY_HOLE_SHAPE

        'Create the parent shape's length variable.
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Count = 0 Then
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Add
        Else
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Item(1)
        End If

        'Set its anchor values.
        With objParComponent
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorXVar).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorYVar).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorZVar).Value = 0
        End With

        'Create a solid component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Count = 0 Then

            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Add

        Else
            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Item(1)

        End If

        'Set op type to CUT
        With objSolidComponent
            .Variable(EyeSolidComponentVariables.eyeCompSolidOpTypeVar).Value = EyeShapeOperationTypes.eyeShapeCut
            ' The cut is 8 longer than the body's height so that it can pass out of both faces.
            ' The matching +4 start offset is set below.
            .Variable(EyeSolidComponentVariables.eyeCompSolidHeightVar).Value = dblHeight + 8
        End With
        'Create Shape Component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Count = 0 Then

            objHoleShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Add

        Else
            objHoleShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).item(1)

        End If

        objShapeHole = objHoleShapeProfile.Profile

        'Define the Hole
        '----------------------
        SetPositionsEqual(tHolePos, tPosition)

        'Create a Hole from the pin
        objRect = objShapeHole.Components(EyeShapeComponentTypes.eyeShapeComponentEllipse).Add

        objRect.SetStartPoint(0, 0)
        ' This is a circle centred on the profile origin with radius dblDiameter / 2; dblDiameter
        ' = 8 gives radius 4.
        objRect.AddEllipse(0, 0, dblDiameter / 2)

        'SetPosition for Extrude Component
        '----------------------------------
        SetPositionsEqual(tHolePos, tPosition)

        ' The start offset here is paired with the cut length set above: it is half of dblHeight +
        ' 8. With dblHeight = 20, the cut starts 14 from tPosition and is 28 long. A cut running
        ' back through tPosition therefore spans −14 to +14 and clears each face of the body by 4.
        ' Change the 4 here and the 8 above together.
        tHolePos.dblXPos = tHolePos.dblXPos + dblHeight / 2 + 4
        tHolePos.dblYPos = tHolePos.dblYPos
        tHolePos.dblZpos = tHolePos.dblZpos
        ' Only dblYRot is set. X and Z rotation values copied from tPosition are left unchanged,
        ' so a rotated tPosition changes the hole's axis.
        tHolePos.dblYRot = 1 'ZCOS
        ' dblRotAngle is taken in radians; converting from degrees keeps the -90 readable.
        tHolePos.dblRotAngle = objUnitUtils.ConvertUnits(objPage, -90, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        'Set the position and size of the child shape.
        Call Shapes.SetPosition(objExtrude, tHolePos)

        'Update() will tell the shape that calculations are completed
        '   so the shape can record the current information
        Call objExtrude.Update()
        objExtrude.ResetSizeBox()


    End Sub
    ''----------------------------------------------------------------------------------------------------------------
    ''Name:          CreateTwoHoleOnHead
    ''Purpose:       Create two holes through the Head.
    ''
    ''Parameters:    objParent   =       General Shape, Shape to attach too
    ''               tPosition   =       Location to place General Shape
    ''Notes:
    ''
    ''----------------------------------------------------------------------------------------------------------------
    Public Sub CreateTwoHoleOnHead(ByRef objParent As Object, _
                          ByRef tPosition As typShapeOrientation)

        Dim tHolePos As typShapeOrientation
        Dim tHolePos2 As typShapeOrientation
        Dim objShapeHole As Object
        Dim objParComponent As Object
        Dim objRect As Object
        Dim objHoleShapeProfile As Object
        Dim objSolidComponent As Object
        Dim objHole2 As Object

        Dim objExtrude As Object
        Dim objUnitUtils As New UnitUtils

        '---------------------------------------------------
        objExtrude = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_HEAD_HOLE1_SHAPE

        'Create the parent shape's length variable.
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Count = 0 Then
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Add
        Else
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Item(1)
        End If

        'Set its anchor values.
        With objParComponent
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorXVar).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorYVar).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorZVar).Value = 0
        End With
        'Create a solid component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Count = 0 Then

            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Add

        Else
            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Item(1)

        End If

        'Set op type to CUT
        With objSolidComponent
            .Variable(EyeSolidComponentVariables.eyeCompSolidOpTypeVar).Value = EyeShapeOperationTypes.eyeShapeCut
            ' The depth equals the head diameter, so a cut starting at the rim (X + m_HeadDia / 2,
            ' set below) can cross the whole head. Both holes read UIHelper.m_BoltData, which must
            ' be filled before this call. A zero m_HeadDia or m_HoleDia gives a zero-depth or
            ' zero-radius cut.
            .Variable(EyeSolidComponentVariables.eyeCompSolidHeightVar).Value = UIHelper.m_BoltData.m_HeadDia
        End With

        'Create Shape Component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Count = 0 Then

            objHoleShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Add

        Else
            objHoleShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Item(1)

        End If

        objShapeHole = objHoleShapeProfile.Profile

        'Define the Hole Slot
        '----------------------
        SetPositionsEqual(tHolePos, tPosition)

        'Create a Hole from the head
        objRect = objShapeHole.Components(EyeShapeComponentTypes.eyeShapeComponentEllipse).Add

        objRect.SetStartPoint(0, 0)
        objRect.AddEllipse(0, 0, (UIHelper.m_BoltData.m_HoleDia / 2))

        'Update() will tell the shape that calculations are completed
        '   so the shape can record the current information
        Call objExtrude.Update()
        objExtrude.ResetSizeBox()

        'Create another extrude for the second hole
        objHole2 = objExtrude.Copy(True)
        ' The copy gets its own name so the two head holes can be told apart.
        objHole2.Name = My.Resources.IDS_SN_HEAD_HOLE2_SHAPE

        'SetPosition for first Extrude Component
        '----------------------------------
        SetPositionsEqual(tHolePos, tPosition)
        tHolePos.dblXPos = tHolePos.dblXPos + UIHelper.m_BoltData.m_HeadDia / 2
        ' Both holes take the same m_HoleLen lift along Z, so they lie at one level across the
        ' head.
        tHolePos.dblZpos = tHolePos.dblZpos + UIHelper.m_BoltData.m_HoleLen
        tHolePos.dblYRot = 1 'ZCOS
        tHolePos.dblRotAngle = objUnitUtils.ConvertUnits(objPage, -90, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        'Set the position and size of the first child shape.
        Call Shapes.SetPosition(objExtrude, tHolePos)

        'SetPosition for second Extrude Component
        '----------------------------------
        SetPositionsEqual(tHolePos2, tPosition)
        ' The second hole sits on the head's rim circle, 60° round from the first. With m_HeadDia
        ' = 10 the radius is 5, so this hole gets X + 2.5 and Y + about 4.33, while the first gets
        ' X + 5 and Y + 0.
        tHolePos2.dblXPos = tHolePos2.dblXPos + Math.Cos(60 * Math.PI / 180) * (UIHelper.m_BoltData.m_HeadDia / 2)
        tHolePos2.dblYPos = tHolePos2.dblYPos + Math.Sin(60 * Math.PI / 180) * (UIHelper.m_BoltData.m_HeadDia / 2)
        tHolePos2.dblZpos = tHolePos2.dblZpos + UIHelper.m_BoltData.m_HoleLen
        tHolePos2.dblZRot = 1 'zsin
        ' This 60° is the same angle used for the X and Y placement just above. Change the three
        ' together, or the hole stops lining up with its position on the rim.
        tHolePos2.dblRotAngle = objUnitUtils.ConvertUnits(objPage, 60, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        'Set the position and size of the child shape.
        Call Shapes.SetPosition(objHole2, tHolePos2)
        ' Rotate extrude hole
        objHole2.Rotate(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorYVar, -(Math.PI / 2))
        objHole2.Update()


    End Sub

    '----------------------------------------------------------------------------------------------------------------
    'Name:          CreateScrewHole
    'Purpose:       Create a spun Hole for a Screw.
    '
    'Parameters:    objParent   =       General Shape, Shape to attach too
    '               dblDiameter =       Screw Diameter
    '               dblHeight   =       Depth of the Hole
    '               tPosition   =       Location to place General Shape
    'Notes:
    '
    '----------------------------------------------------------------------------------------------------------------
    Public Function CreateScrewHole(ByRef objParent As Object, _
                          ByRef dblDiameter As Double, _
                          ByRef dblHeight As Double, _
                          ByRef tPosition As typShapeOrientation) As Object

        Dim tHolePos As typShapeOrientation
        Dim objShapeHole As Object
        Dim objParComponent As Object
        Dim objHoleShapeProfile As Object
        Dim objRect As Object
        Dim objSolidComponent As Object

        Dim objExtrude As Object
        Dim objUnitUtils As New UnitUtils


        '---------------------------------------------------
        objExtrude = Shapes.Spin(objParent)
        objExtrude.Name = My.Resources.IDS_SN_TSHAPE_BODY_SCREW_HOLE_SHAPE

        'Create the parent shape's length variable.
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Count = 0 Then
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Add
        Else
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Item(1)
        End If

        'Create a solid component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Count = 0 Then

            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Add

        Else
            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Item(1)

        End If

        'Set op type to CUT
        With objSolidComponent
            .Variable(EyeSolidComponentVariables.eyeCompSolidOpTypeVar).Value = EyeShapeOperationTypes.eyeShapeCut
        End With

        'Create Shape Component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Count = 0 Then

            objHoleShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Add

        Else
            objHoleShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Item(1)

        End If

        objShapeHole = objHoleShapeProfile.Profile

        'Define the Hole
        '----------------------
        SetPositionsEqual(tHolePos, tPosition)


        'Create a Hole from the pin
        objRect = objShapeHole.Components(EyeShapeComponentTypes.eyeShapeComponentEllipse).Add

        objRect.SetStartPoint(0, 0)
        ' Straight lines, not an ellipse, go into this ellipse-type component. The profile ends
        ' back at its start point so it is closed.
        objRect.AddLineTo((dblDiameter / 2), 0)
        objRect.AddLineTo((dblDiameter / 2), dblHeight)

        ' Face of screw head
        objRect.AddLineTo((dblDiameter / 2), dblHeight + 3)

        ' This is the half-section that gets spun. With dblDiameter = 6 and dblHeight = 10 the
        ' points are (0,0), (3,0), (3,10), (3,13), (0,16). The last rise equals the radius, which
        ' gives a 45° slope back to the line x = 0. The total length is dblHeight + 3 +
        ' dblDiameter / 2.
        objRect.AddLineTo(0, dblHeight + 3 + (dblDiameter / 2))
        objRect.AddLineTo(0, 0)

        'SetPosition for Extrude Component
        '----------------------------------
        'Set the position and size of the child shape.
        Call Shapes.SetPosition(objExtrude, tHolePos)

        'Update() will tell the shape that calculations are completed
        '   so the shape can record the current information
        Call objExtrude.Update()
        objExtrude.ResetSizeBox()

        ' The spin is returned to the caller. The other builders in this module return nothing.
        Return objExtrude
    End Function

    ''----------------------------------------------------------------------------------------------------------------
    ''Name:          CreateBondA
    ''Purpose:       Create Bond cut for Body.
    ''
    ''Parameters:    objParent   =       General Shape, Shape to attach too
    ''               dblDiameter =       Pin Diameter
    ''               dblLen      =       Bond Length
    ''               dblDepth    =       Bond Depth
    ''               dblWidth    =       Bond Width
    ''               tPosition   =       Location to place General Shape
    ''Notes:
    ''
    ''----------------------------------------------------------------------------------------------------------------
    Public Sub CreateBondA(ByRef objParent As Object, _
                           ByRef dblDiameter As Double, _
                           ByRef dblLen As Double, _
                           ByRef dblDepth As Double, _
                           ByRef dblWidth As Double, _
                           ByRef tPosition As typShapeOrientation)

        Dim tBodyPos As typShapeOrientation
        Dim objShapeBody As Object
        Dim objBodyShapeProfile As Object
        Dim objParComponent As Object
        Dim objSectionCircle As Object
        Dim objSolidComponent As Object
        Dim objExtrude As Object
        Dim objUnitUtils As New UnitUtils


        '---------------------------------------------------
        objExtrude = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_BODY_GRID_JOINT_BOND_A

        'Create the parent shape's length variable.
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Count = 0 Then
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Add
        Else
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Item(1)
        End If

        'Set its anchor values.
        With objParComponent
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorXVar).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorYVar).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorZVar).Value = 0
        End With

        'Create a solid component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Count = 0 Then

            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Add

        Else
            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Item(1)

        End If

        'Set op type to CUT
        With objSolidComponent
            .Variable(EyeSolidComponentVariables.eyeCompSolidOpTypeVar).Value = EyeShapeOperationTypes.eyeShapeCut
            ' The bond is cut dblDepth deep. A zero depth leaves the slot with no cut.
            .Variable(EyeSolidComponentVariables.eyeCompSolidHeightVar).Value = dblDepth
        End With

        'Create Shape Component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Count = 0 Then

            objBodyShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Add

        Else
            objBodyShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Item(1)

        End If

        objShapeBody = objBodyShapeProfile.Profile

        SetPositionsEqual(tBodyPos, tPosition)

        'Create the bond profile with rounded ends
        objSectionCircle = objShapeBody.Components(EyeShapeComponentTypes.eyeShapeComponentEllipse).Add

        objSectionCircle.SetStartPoint(dblWidth / 2, 0)
        ' With dblWidth = 4 and dblLen = 10, the sides run at x = ±2 from y = 0 to y = -10, and
        ' the two arcs close the ends.
        objSectionCircle.AddLineTo(dblWidth / 2, -dblLen)
        objSectionCircle.AddArcTo(-dblWidth / 2, -dblLen, 0.5)
        objSectionCircle.AddLineTo(-dblWidth / 2, 0)
        objSectionCircle.AddArcTo(dblWidth / 2, 0, 0.5)

        'SetPosition for Extrude Component
        '----------------------------------
        SetPositionsEqual(tBodyPos, tPosition)
        tBodyPos.dblXPos = tBodyPos.dblXPos
        ' The slot starts dblDiameter / 2 from tPosition in Y, which is the pin's surface when
        ' tPosition lies on the pin axis.
        tBodyPos.dblYPos = tBodyPos.dblYPos + dblDiameter / 2
        tBodyPos.dblZpos = tBodyPos.dblZpos
        ' Only dblXRot is set here. Any Y or Z rotation values taken from tPosition stay as they
        ' were.
        tBodyPos.dblXRot = 1 'ZCOS
        tBodyPos.dblRotAngle = objUnitUtils.ConvertUnits(objPage, 90, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        'Set the position and size of the child shape.
        Call Shapes.SetPosition(objExtrude, tBodyPos)
        'Update() will tell the shape that calculations are completed
        '   so the shape can record the current information
        objExtrude.Update()
        objExtrude.ResetSizeBox()

    End Sub
    '----------------------------------------------------------------------------------------------------------------
    'Name:          CreateBondB
    'Purpose:       Create Bond cut for Body.
    '
    'Parameters:    objParent   =       General Shape, Shape to attach too
    '               dblDiameter =       Pin Diameter
    '               dblLen1     =       First Bond Length
    '               dblLen2     =       Second Bond Length
    '               dblDepth    =       Bond Depth
    '               dblWidth    =       Bond Width
    '               tPosition   =       Location to place General Shape
    'Notes:
    '
    '----------------------------------------------------------------------------------------------------------------
    Public Sub CreateBondB(ByRef objParent As Object, _
                           ByRef dblDiameter As Double, _
                           ByRef dblLen1 As Double, _
                           ByRef dblLen2 As Double, _
                           ByRef dblDepth As Double, _
                           ByRef dblWidth As Double, _
                           ByRef tPosition As typShapeOrientation)

        Dim tBodyPos As typShapeOrientation
        Dim objShapeBody As Object
        Dim objBodyShapeProfile As Object
        Dim objParComponent As Object
        Dim objSectionCircle As Object
        Dim objSolidComponent As Object
        Dim objExtrude As Object
        Dim objUnitUtils As New UnitUtils


        '---------------------------------------------------
        objExtrude = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_BODY_GRID_JOINT_BOND_B

        'Create the parent shape's length variable.
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Count = 0 Then
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Add
        Else
            objParComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentParent).Item(1)
        End If

        'Set its anchor values.
        With objParComponent
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorXVar).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorYVar).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyeCompPositionAnchorZVar).Value = 0
        End With

        'Create a solid component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Count = 0 Then

            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Add

        Else
            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Item(1)

        End If
        'Set op type to CUT
        With objSolidComponent
            .Variable(EyeSolidComponentVariables.eyeCompSolidOpTypeVar).Value = EyeShapeOperationTypes.eyeShapeCut
            .Variable(EyeSolidComponentVariables.eyeCompSolidHeightVar).Value = dblDepth
        End With

        'Create Shape Component
        '-------------------------------------------------
        If objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Count = 0 Then

            objBodyShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Add

        Else
            objBodyShapeProfile = objExtrude.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Item(1)

        End If

        objShapeBody = objBodyShapeProfile.Profile

        SetPositionsEqual(tBodyPos, tPosition)

        'Create the bond profile with rounded ends
        objSectionCircle = objShapeBody.Components(EyeShapeComponentTypes.eyeShapeComponentEllipse).Add

        objSectionCircle.SetStartPoint(dblWidth / 2, 0)
        ' The straight sides are dblLen1 - dblLen2 long; for example, 15 and 5 give sides from y =
        ' 0 to y = -10. If dblLen2 is equal to or greater than dblLen1, the sides have zero length
        ' or run toward +Y.
        objSectionCircle.AddLineTo(dblWidth / 2, -(dblLen1 - dblLen2))
        objSectionCircle.AddArcTo(-dblWidth / 2, -(dblLen1 - dblLen2), 0.5)
        objSectionCircle.AddLineTo(-dblWidth / 2, 0)
        objSectionCircle.AddArcTo(dblWidth / 2, 0, 0.5)

        'SetPosition for Extrude Component
        '----------------------------------
        SetPositionsEqual(tBodyPos, tPosition)
        tBodyPos.dblXPos = tBodyPos.dblXPos
        ' The offset is the same as in CreateBondA: the slot starts dblDiameter / 2 from tPosition
        ' in Y.
        tBodyPos.dblYPos = tBodyPos.dblYPos + dblDiameter / 2
        tBodyPos.dblZpos = tBodyPos.dblZpos
        tBodyPos.dblXRot = 1 'ZCOS
        tBodyPos.dblRotAngle = objUnitUtils.ConvertUnits(objPage, 90, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        'Set the position and size of the child shape.
        Call Shapes.SetPosition(objExtrude, tBodyPos)

        'Update() will tell the shape that calculations are completed
        '   so the shape can record the current information
        objExtrude.Update()
        objExtrude.ResetSizeBox()

    End Sub
End Module
