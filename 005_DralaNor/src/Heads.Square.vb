Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports stdole
Imports ICAOCommon
Imports ICAOCommon.clsMathAlgorithms
Imports ICAOCommon.clsUnits
Imports ICAOCommon.modLib
Imports ICAOCommon.clsGeometry
Imports ICAOCommon.clsStructures
Imports DordaTra

Partial Module Heads

#Region "HeadFunctions"

    '=====================================================================================
    ' FUNCTION: CreateSquare
    ' Creates a Square Head but does not add it to the CPSReturnData structure. 
    '
    ' INPUTS:  objParent     The parent object for the solid
    '          dblFlatWidth  FlatWidth across the flats.
    '          dblHeadHeight Height of the head
    '          tPosition     TypShapeOrientation structure holding anchor point
    '                        and orientation.
    '
    ' OUTPUTS:  none, positions the shape all described in TypShapeOrientation.
    '=====================================================================================
    Public Function CreateSquare(ByVal objParent As Object, _
                                   ByVal dblFlatWidth As Double, _
                                   ByVal dblHeadHeight As Double, _
                                   ByRef tPosition As typShapeOrientation) As typHeadData
        Dim dblSquare As Double
        Dim objSquare As Object
        Dim objRectangle As Object
        Dim objLine As Object
        Dim objSketch As Object

        objSquare = Extrude(objParent)

        objSquare.Name = My.Resources.IDS_SN_SQUARE_HEAD

        'Create positioning component
        If objSquare.Components(EyeShapeComponentTypes.eSCTPositionAndAnchorComponent).Count = 0 Then
            ' The first existing component is reused, so at most one is added. A new one is added
            ' only when the shape has none.
            objRectangle = objSquare.Components(EyeShapeComponentTypes.eSCTPositionAndAnchorComponent).Add
        Else
            objRectangle = objSquare.Components(EyeShapeComponentTypes.eSCTPositionAndAnchorComponent).Item(1)
        End If
        'Set it to default
        objRectangle.Variable(EyePositionAndAnchorComponentVariables.eCPAdX).Value = 0
        ' Anchor offsets are zeroed so the placement comes only from the SetPosition call.
        objRectangle.Variable(EyePositionAndAnchorComponentVariables.eCPAdY).Value = 0
        objRectangle.Variable(EyePositionAndAnchorComponentVariables.eCPAdZ).Value = 0

        'Create length component
        If objSquare.Components(EyeShapeComponentTypes.eSCTSolidImageComponent).Count = 0 Then
            ' The extrusion height of this component is the head height, measured along the sketch
            ' normal.
            objLine = objSquare.Components(EyeShapeComponentTypes.eSCTSolidImageComponent).Add
        Else
            objLine = objSquare.Components(EyeShapeComponentTypes.eSCTSolidImageComponent).Item(1)
        End If
        'Set it to dimension
        objLine.Variable(EyeSolidComponentVariables.eSICExtrusionHeight).Value = dblHeadHeight

        'Place a sketch on the xy plane
        If objSquare.Components(EyeShapeComponentTypes.eSCTProfileComponent).Count = 0 Then
            objSketch = objSquare.Components(EyeShapeComponentTypes.eSCTProfileComponent).Add
        Else
            objSketch = objSquare.Components(EyeShapeComponentTypes.eSCTProfileComponent).Item(1)
        End If
        'The component returns a sketch, add profile functions to it
        Dim objProfile As Object
        objProfile = objSketch.Profile

        Call Shapes.SetPosition(objSquare, tPosition)

        'Now add the image to the sketch collection
        Dim objSketchLine As Object
        objSketchLine = objProfile.Components(CType(3, EyeShapeComponentTypes)).Add

        ' Half the diagonal of a square with side dblFlatWidth, because the profile is drawn as a
        ' diamond with its corners on the axes. For example, a flat width of 10 gives about 7.071
        ' here and a corner-to-corner span of about 14.142.
        dblSquare = (2 ^ 0.5) * (dblFlatWidth / 2)
        objSketchLine.SetStartPoint(0, dblSquare)
        objSketchLine.AddLineTo(dblSquare, 0)
        objSketchLine.AddLineTo(0, -dblSquare)
        objSketchLine.AddLineTo(-dblSquare, 0)
        ' The last point returns to the start point so the profile is closed before the extrusion
        ' is updated.
        objSketchLine.AddLineTo(0, dblSquare)

        'Update the object
        objSquare.Update()
        objSquare.ResetSizeBox()

        'Adjust tPosition
        tPosition.dblZpos = tPosition.dblZpos + dblHeadHeight

        'Create the head transitions
        Call CreateHeadReshaping(objParent, dblFlatWidth, dblSquare * 2, 25, tPosition)

    End Function

    '=====================================================================================
    ' FUNCTION: CreateTHead
    ' Extrudes a solid whose profile is the T-head section.
    '
    ' INPUTS:  objParent   The parent object for the solid
    '         dblLength    Total Length of the head
    '         dblWidth     Total Width of the head
    '         dblHeight    Total height of head from top of head to plate
    '         dblRadius    Radius of head
    '         tPosition    TypShapeOrientation structure holding anchor point
    '                       and orientation.
    '=====================================================================================
    Public Function CreateTHead(ByVal objParent As Object, _
                                ByVal dblLength As Double, _
                                ByVal dblWidth As Double, _
                                ByVal dblHeight As Double, _
                                ByVal dblRadius As Double, _
                                ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objTHead As Object
        Dim objCube As Object
        Dim objCubeSketch As Object
        Dim objPosition As Object
        Dim tmpPosition As typShapeOrientation
        Dim objLine As Object
        Dim dblRFlange As Double
        Dim objSketchLine As Object
        Dim objProfile As Object
        Dim objUnits As UnitUtils

        objUnits = New UnitUtils

        objTHead = Extrude(objParent)
        'Set its name
        objTHead.Name = My.Resources.IDS_SN_THEAD

        'Create positioning component
        If objTHead.Components(EyeShapeComponentTypes.eSCTPositionAndAnchorComponent).Count = 0 Then
            objCube = objTHead.Components(EyeShapeComponentTypes.eSCTPositionAndAnchorComponent).Add
        Else
            objCube = objTHead.Components(EyeShapeComponentTypes.eSCTPositionAndAnchorComponent).Item(1)
        End If
        'Set it to default
        objCube.Variable(EyePositionAndAnchorComponentVariables.eCPAdX).Value = 0
        objCube.Variable(EyePositionAndAnchorComponentVariables.eCPAdY).Value = 0
        objCube.Variable(EyePositionAndAnchorComponentVariables.eCPAdZ).Value = 0

        'Create length component
        If objTHead.Components(EyeShapeComponentTypes.eSCTSolidImageComponent).Count = 0 Then
            objLine = objTHead.Components(EyeShapeComponentTypes.eSCTSolidImageComponent).Add
        Else
            objLine = objTHead.Components(EyeShapeComponentTypes.eSCTSolidImageComponent).Item(1)
        End If
        'Set it to the width of the head
        objLine.Variable(EyeSolidComponentVariables.eSICExtrusionHeight).Value = dblWidth

        'Place a sketch on the xy plane
        Dim objSketch As Object
        If objTHead.Components(EyeShapeComponentTypes.eSCTProfileComponent).Count = 0 Then
            objSketch = objTHead.Components(EyeShapeComponentTypes.eSCTProfileComponent).Add
        Else
            objSketch = objTHead.Components(EyeShapeComponentTypes.eSCTProfileComponent).Item(1)
        End If
        'The component returns a sketch, add profile functions to it
        objProfile = objSketch.Profile


        'Now add the image to the sketch collection
        Call SetPositionsEqual(tmpPosition, tPosition)
        ' The section runs from x = 0 to x = dblLength, so moving the origin back by half the
        ' length centres it on the anchor in X. For example, a length of 20 and a width of 8 shift
        ' the origin by -10 in X and +4 in Y.
        tmpPosition.dblXPos = tPosition.dblXPos - dblLength / 2
        tmpPosition.dblYPos = tPosition.dblYPos + dblWidth / 2
        ' The profile is rotated 90 degrees about the X axis. The angle is converted from degrees
        ' because the rotation field takes radians.
        tmpPosition.dblXRot = 1
        tmpPosition.dblRotAngle = objUnits.ConvertUnits(objPage, 90, UnitUtils.ICUnit.eIC_DEG, UnitUtils.ICUnit.eIC_RAD)
        Call Shapes.SetPosition(objTHead, tmpPosition)
        objSketchLine = objProfile.Components(CType(3, EyeShapeComponentTypes)).Add

        'Now draw the section profile
        dblRFlange = m_BoltData.m_HoleDia
        objSketchLine.SetStartPoint(0, 0)
        ' The straight flange edge rises to the bolt's hole diameter before the arc begins.
        objSketchLine.AddLineTo(0, dblRFlange)
        ' The arc spans the full length at flange height, and its ratio comes from the height left
        ' above the flange. For example, a height of 12, a hole diameter of 5 and a length of 20
        ' give 0.35. A height at or below the hole diameter gives zero or a negative ratio.
        objSketchLine.AddArcTo(dblLength, dblRFlange, (dblHeight - dblRFlange) / dblLength)
        objSketchLine.AddLineTo(dblLength, 0)
        objSketchLine.AddLineTo(0, 0)

        'Update the object
        objTHead.Update()
        objTHead.ResetSizeBox()

    End Function

    '=====================================================================================
    ' FUNCTION: CreateRound
    ' Create round head of diameter dblHeadDiameter
    '
    ' INPUTS:
    '            objParent:
    '            dblHeadDiameter: Set to largest dimension
    '            dblHeadHeight:  Height of the head
    '            tPosition:   TypShapeOrientation structure
    '                              holding anchor point
    '                              and orientation.
    '=====================================================================================
    Public Function CreateRound(ByVal objParent As Object, _
                                ByVal dblHeadDiameter As Double, _
                                ByVal dblHeadHeight As Double, _
                                ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objRound As Object
        Dim objCircle As Object
        Dim objSketch As Object
        Dim objProfile As Object
        Dim objSketchArc As Object
        Dim dblRatio As Double
        Dim tTopPosition As typHeadData
        Dim dblRScrew As Double
        Dim objScrew As Object

        ' The head is revolved from a half cross section, so the sketch draws only one side of the
        ' dome.
        objRound = Spin(objParent)

        'Set its name
        objRound.Name = My.Resources.IDS_SN_ROUND_HEAD

        'Create a cross section profile in the xy plane
        If objRound.Components(EyeShapeComponentTypes.eSCTProfileComponent).Count = 0 Then
            objSketch = objRound.Components(EyeShapeComponentTypes.eSCTProfileComponent).Add
        Else
            objSketch = objRound.Components(EyeShapeComponentTypes.eSCTProfileComponent).Item(1)
        End If

        'The component returns a sketch, add profile functions to it
        objProfile = objSketch.Profile

        Call Shapes.SetPosition(objRound, tPosition)

        'Now add the image to the sketch collection
        objSketchArc = objProfile.Components(CType(3, EyeShapeComponentTypes)).Add

        'Draw cross section
        dblRatio = GetEllipticalRatio(dblHeadHeight, dblHeadDiameter / 2)
        ' The profile runs up the axis to the head height, arcs down to the rim at half the
        ' diameter, and closes back along the base.
        objSketchArc.SetStartPoint(0, 0)
        objSketchArc.AddLineTo(0, dblHeadHeight)
        objSketchArc.AddArcTo(dblHeadDiameter / 2, 0, dblRatio)
        objSketchArc.AddLineTo(0, 0)

        'Update the object
        objRound.Update()
        objRound.ResetSizeBox()

        'Set the return values that we need to keep track of
        tTopPosition.dblHeadDiameter = dblHeadDiameter
        ' The position at the top is a copy of tPosition raised by the head height. The caller's
        ' tPosition is left unchanged here.
        Call SetPositionsEqual(tTopPosition.tPositionAtTop, tPosition)
        tTopPosition.tPositionAtTop.dblZpos = tTopPosition.tPositionAtTop.dblZpos + dblHeadHeight

        CreateRound = tTopPosition

    End Function


#End Region

End Module
