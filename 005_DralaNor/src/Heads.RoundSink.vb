Option Strict Off
Option Explicit On

Imports ICAOCommon.clsmod_Globals
Imports ShapeComponentTypes = DordaTra.EyeShapeComponentTypes
Imports PositionAndAnchorComponentVariables = DordaTra.EyePositionAndAnchorComponentVariables
Imports SolidComponentVariables = DordaTra.EyeSolidComponentVariables
Imports ShapeOperationTypes = DordaTra.EyeShapeOperationTypes
Partial Module Heads
	
    '=========================================================================
    '
    '   Function:   CreateRoundSink
    '
    '   Inputs:     objParent = handle to a part document
    '               dblFlatWidth = flat width of the fastener head
    '               dblHeadHeight = height of the fastener head
    '               dblSinkHeight = height of the countersink
    '               tPosition = position
    '
    '   Purpose:    This function will create a round sink head shape.
    '               For large and small MS27039 that we do not have data on.
    '
    '=========================================================================
    Public Function CreateRoundSink(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblSinkHeight As Double, ByRef tPosition As typShapeOrientation)

        Dim objShape As Object
        Dim objComponent As Object
        Dim objSolidComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As Object
        Dim objCircleProfile As Object
        Dim tOrientation As typShapeOrientation
        Dim dblCircleRadius As Double

        objShape = Extrude(objParent)
        objShape.Name = My.Resources.Resources.IDS_SN_ROUND_SUNK_SHAPE
        ' An existing component is reused before a new one is added, so the shape never holds two.
        ' COM collections here are 1-based, hence Item(1).
        If objShape.Components(ShapeComponentTypes.sdPositionAndAnchorComponent).Count = 0 Then
            objComponent = objShape.Components(ShapeComponentTypes.sdPositionAndAnchorComponent).Add
        Else
            objComponent = objShape.Components(ShapeComponentTypes.sdPositionAndAnchorComponent).Item(1)
        End If
        objComponent.Variable(PositionAndAnchorComponentVariables.sdXPosition).Value = 0
        objComponent.Variable(PositionAndAnchorComponentVariables.sdYPosition).Value = 0
        objComponent.Variable(PositionAndAnchorComponentVariables.sdZPosition).Value = 0

        If objShape.Components(ShapeComponentTypes.sdSolidComponent).Count = 0 Then
            objSolidComponent = objShape.Components(ShapeComponentTypes.sdSolidComponent).Add
        Else
            objSolidComponent = objShape.Components(ShapeComponentTypes.sdSolidComponent).Item(1)
        End If
        ' The extrusion cuts material away, so the recess is removed from existing solid rather
        ' than added.
        objSolidComponent.Variable(SolidComponentVariables.sdShapeOperation).Value = ShapeOperationTypes.sdRemoveMaterial
        objSolidComponent.Variable(SolidComponentVariables.sdExtrudeDistance).Value = dblSinkHeight

        If objShape.Components(ShapeComponentTypes.sdProfileComponent).Count = 0 Then
            objProfileComponent = objShape.Components(ShapeComponentTypes.sdProfileComponent).Add
        Else
            objProfileComponent = objShape.Components(ShapeComponentTypes.sdProfileComponent).Item(1)
        End If
        objProfile = objProfileComponent.Profile

        '-- set the position to which ever side the user wishes. Then update the profile location if female tapped hole or clearance
        Shapes.SetPosition(objShape, tPosition)

        objCircleProfile = objProfile.Components(ShapeComponentTypes.sdPathComponent).Add

        objCircleProfile.SetStartPoint(0, 0)

        ' The recess circle is 90 percent of the flat width. A flat width of 0.5 gives a radius of
        ' 0.225.
        dblCircleRadius = 0.9 * dblFlatWidth / 2
        objCircleProfile.AddEllipse(0, 0, dblCircleRadius)

        SetPositionsEqual(tOrientation, tPosition)
        ' Lifts the recess from the base of the head by the head height less the sink depth. For a
        ' head height of 0.2 and a sink of 0.05, Z rises by 0.15.
        tOrientation.dblZpos = tOrientation.dblZpos + dblHeadHeight - dblSinkHeight
        Shapes.SetPosition(objShape, tOrientation)

        ' Update has to run before ResetSizeBox so the size box matches the new geometry.
        objShape.Update()
        objShape.ResetSizeBox()

    End Function

    '=========================================================================
    '
    '   Function:   CreatePlainWithShoulder
    '
    '   Inputs:     objParent = handle to a part document
    '               dblHeight = length of the head
    '               dblBodyDiameter = length of the clearance diameter
    '               dblAngle = angle of the lead in line
    '               tPosition = position
    '               dblHeadDia = head diameter
    '               dblShoulderHeight = height of the shoulder
    '
    '   Purpose:    This function will create a plain head shape
    '               with a shoulder. This could be a collar
    '
    '=========================================================================
    Public Function CreatePlainWithShoulder(ByVal objParent As Object, ByVal dblHeight As Double, ByVal dblBodyDiameter As Double, ByVal dblAngle As Double, ByRef tPosition As typShapeOrientation, ByVal dblHeadDia As Double, ByVal dblShoulderHeight As Double) As typHeadData

        Dim objShape As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim objPath As Object
        Dim tOrientation As typShapeOrientation
        Dim dblR As Double
        Dim dblRadius As Double
        Dim tHead As typHeadData

        objShape = Shapes.Spin(objParent)
        objShape.Name = My.Resources.Resources.IDS_SN_PLAINWITHSHOULDER_HEAD

        '-- attach a spin component to the solid component of the shape
        If objShape.Components(ShapeComponentTypes.sdProfileComponent).Count = 0 Then
            objComponent = objShape.Components(ShapeComponentTypes.sdProfileComponent).Add
        Else
            objComponent = objShape.Components(ShapeComponentTypes.sdProfileComponent).Item(1)
        End If
        objProfile = objComponent.Profile

        '-- set the position of the spin component to whatever the user chooses
        SetPositionsEqual(tOrientation, tPosition)
        '-- move the pos to the bottom of the shoulder
        tOrientation.dblZpos = tPosition.dblZpos
        Shapes.SetPosition(objShape, tOrientation)

        objPath = objProfile.Components(ShapeComponentTypes.sdPathComponent).Add

        '-- get the radius for the head based on the height of the head and the angle
        '-- associated with that height
        dblRadius = GetRadiusOfOval(dblHeadDia / 2, dblHeight)

        '-- set the start point
        objPath.SetStartPoint(0, 0)

        '-- draw the head
        objPath.AddLineTo(dblRadius, 0)
        ' Rises vertically at the oval radius to form the shoulder.
        objPath.AddLineTo(dblRadius, dblShoulderHeight)
        ' Tapers out to the head radius over dblHeight, measured above the shoulder.
        objPath.AddLineTo(dblHeadDia / 2, dblHeight + dblShoulderHeight)
        ' Adds a fixed 0.065 straight band above the taper.
        objPath.AddLineTo(dblHeadDia / 2, dblHeight + dblShoulderHeight + 0.065)
        objPath.AddLineTo(0, dblHeight + dblShoulderHeight + 0.065)
        ' Returns to the start point so the profile is a closed outline about the axis.
        objPath.AddLineTo(0, 0)

        '-- update the shape so that the size box will be correct
        objShape.Update()
        objShape.ResetSizeBox()

        tHead.dblHeadDiameter = dblHeadDia
        '-- set the position to the top of the head
        tPosition.dblZpos = tPosition.dblZpos + dblShoulderHeight + dblHeight
        ' tPosition is raised by the shoulder and head height, and it is passed ByRef, so the
        ' caller's position moves too: for Z = 1.0, a shoulder of 0.1 and a head of 0.2, both become
        ' 1.3. The caller (Screw.CreateHead) adds the 0.065 band on top.
        SetPositionsEqual(tHead.tPositionAtTop, tPosition)

        CreatePlainWithShoulder = tHead

    End Function

    '=========================================================================
    '
    '   Function:   CreateLargePlain
    '
    '   Inputs:     objParent = handle to a part document
    '               dblHeight = length of the head
    '               dblBodyDiameter = length of the clearance diameter
    '               dblAngle = angle of the lead in line
    '               tPosition = position
    '               dblHeadDia = head diameter
    '
    '   Purpose:    This function will create a large plain head shape
    '               used by this spec for all dash numbers.
    '
    '=========================================================================
    Public Function CreateLargePlain(ByVal objParent As Object, ByVal dblHeight As Double, ByVal dblBodyDiameter As Double, ByVal dblAngle As Double, ByRef tPosition As typShapeOrientation, ByVal dblHeadDia As Double) As typHeadData

        Dim objShape As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim objPath As Object
        Dim tOrientation As typShapeOrientation
        Dim dblR As Double
        Dim tHead As typHeadData

        objShape = Shapes.Spin(objParent)
        objShape.Name = My.Resources.Resources.IDS_SN_PLAIN_HEAD

        '-- attach a spin component to the solid component of the shape
        If objShape.Components(ShapeComponentTypes.sdProfileComponent).Count = 0 Then
            objComponent = objShape.Components(ShapeComponentTypes.sdProfileComponent).Add
        Else
            objComponent = objShape.Components(ShapeComponentTypes.sdProfileComponent).Item(1)
        End If
        objProfile = objComponent.Profile

        '-- set the position of the spin component to whatever the user chooses
        SetPositionsEqual(tOrientation, tPosition)
        tOrientation.dblZpos = tPosition.dblZpos
        Shapes.SetPosition(objShape, tOrientation)

        objPath = objProfile.Components(ShapeComponentTypes.sdPathComponent).Add

        '-- set the start point
        objPath.SetStartPoint(0, 0)

        '-- draw the head
        objPath.AddLineTo(dblBodyDiameter / 2, 0)
        ' Tapers from the body radius at the base to the head radius at dblHeight.
        objPath.AddLineTo(dblHeadDia / 2, dblHeight)
        ' Adds the same fixed 0.065 band used by the shouldered head.
        objPath.AddLineTo(dblHeadDia / 2, dblHeight + 0.065)
        objPath.AddLineTo(0, dblHeight + 0.065)
        objPath.AddLineTo(0, 0)

        '-- update the shape so that the size box will be correct
        objShape.Update()
        objShape.ResetSizeBox()

        '-- set head data
        tHead.dblHeadDiameter = dblHeadDia
        ' tPosition is not changed here; the returned position is raised to the top of the band.
        tOrientation.dblZpos = tPosition.dblZpos + dblHeight + 0.065
        SetPositionsEqual(tHead.tPositionAtTop, tOrientation)

        CreateLargePlain = tHead

    End Function

    '=========================================================================
    '
    '   Function:   CreateSlottedCapstanTypeC
    '
    '   Inputs:     objParent = handle to a part document
    '               dblHeadHeight = length of the head
    '               dblHeadDia = diameter of the head
    '               dblRadiusOfHeadSlot = radius of the cutter
    '               dblDiaOfHole = diameter of the hole (cutter width)
    '               dblZPositionOfHole = Z position of hole
    '               tPosition = position of the cut (center of the head)
    '
    '   Purpose:    This procedure will cut an elliptical hole into
    '               the head to make it into a slotted type head.
    '
    '=========================================================================
    Public Function CreateSlottedCapstanTypeC(ByVal objParent As Object, ByVal dblHeadHeight As Double, ByVal dblHeadDia As Double, ByVal dblRadiusOfHeadSlot As Double, ByVal dblDiaOfHole As Double, ByVal dblZPositionOfHole As Double, ByRef tPosition As typShapeOrientation) As typHeadData

        Dim objShape As Object
        Dim objSpinComponent As Object
        Dim objProfile As Object
        Dim objPath As Object
        Dim tOrientation As typShapeOrientation
        Dim tHead As typHeadData
        Dim dblY As Double, dblAngle As Double, dblRatio As Double
        Dim tHoleOrientation As typShapeOrientation
        Dim utUnitUtility As New ICAOCommon.UnitUtils

        '-- Spin the head of the screw
        objShape = Spin(objParent)
        objShape.Name = My.Resources.Resources.IDS_SN_SLOTTEDCAPSTAN_HEAD

        '-- attach a spin component to the solid component of the shape
        If objShape.Components(ShapeComponentTypes.sdProfileComponent).Count = 0 Then
            objSpinComponent = objShape.Components(ShapeComponentTypes.sdProfileComponent).Add
        Else
            objSpinComponent = objShape.Components(ShapeComponentTypes.sdProfileComponent).Item(1)
        End If
        objProfile = objSpinComponent.Profile

        '-- set the position of the spin component to whatever the user chooses
        SetPositionsEqual(tOrientation, tPosition)
        ' The shape origin is placed at the top of the head, so the profile below is drawn
        ' downward with negative Y values.
        tOrientation.dblZpos = tPosition.dblZpos + dblHeadHeight
        Shapes.SetPosition(objShape, tOrientation)

        objPath = objProfile.Components(ShapeComponentTypes.sdPathComponent).Add

        '-- get the start angle and y position of the arc
        dblY = dblRadiusOfHeadSlot - ((4 * dblRadiusOfHeadSlot ^ 2 - dblHeadDia ^ 2) ^ 0.5) / 2
        ' Half the angle the arc spans, since sin = (D/2)/R. For R = 0.5 and D = 0.6 this is
        ' atan(0.6/0.8), about 36.87 degrees. When D equals 2R the divisor is zero and the angle
        ' becomes 90 degrees.
        dblAngle = Math.Atan(dblHeadDia / ((4 * dblRadiusOfHeadSlot ^ 2 - dblHeadDia ^ 2) ^ 0.5))
        dblAngle = dblAngle * 180 / 3.1415926
        ' The ratio lookup takes the angle in degrees, so the conversion on the line above must
        ' come first.
        dblRatio = GetEllipticalRatioFromAngle(dblAngle, dblRadiusOfHeadSlot)

        '-- set the start point
        objPath.SetStartPoint(0, 0)

        '-- start drawing the head
        objPath.AddArcTo(dblHeadDia / 2, -dblY, dblRatio)
        objPath.AddLineTo(dblHeadDia / 2, -dblHeadHeight)
        objPath.AddLineTo(0, -dblHeadHeight)
        objPath.AddLineTo(0, 0)

        '-- update the shape so that the size box will be correct
        objShape.Update()
        objShape.ResetSizeBox()

        '-- make the added hole component the same as the orientation of the screw
        SetPositionsEqual(tHoleOrientation, tOrientation)
        ' The hole's start point is moved one full head diameter off the screw axis in Y.
        tHoleOrientation.dblYPos = tHoleOrientation.dblYPos - dblHeadDia
        tHoleOrientation.dblXRot = 1
        ' Brings the hole back from the head top to the head base, then up by dblZPositionOfHole.
        ' For a top at 1.2 and a head height of 0.2, the base is 1.0, so a hole offset of 0.05
        ' puts the hole at 1.05.
        tHoleOrientation.dblZpos = tHoleOrientation.dblZpos - dblHeadHeight + dblZPositionOfHole
        ' The rotation angle is stored in radians, converted from -90 degrees through the active
        ' page's unit utility.
        tHoleOrientation.dblRotAngle = utUnitUtility.ConvertUnits(Globals_Renamed.objPage, -90, ICAOCommon.UnitUtils.ICUnit.ICunDegrees, ICAOCommon.UnitUtils.ICUnit.ICunRadians)

        Call Heads.CreateSlottedCapstanHole(objParent, _
                                      dblDiaOfHole, _
                                      dblHeadHeight, _
                                      0, _
                                      tHoleOrientation)

        ' tOrientation already includes the head height, so this is the top of the head.
        SetPositionsEqual(tHead.tPositionAtTop, tOrientation)

        ' Releases this function's reference to the unit helper.
        utUnitUtility = Nothing

        CreateSlottedCapstanTypeC = tHead

    End Function
End Module
