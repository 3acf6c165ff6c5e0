''' <summary>
''' Builds each pin as a spin or sweep shape under objParent, draws its profile in inches, then
''' updates the shape and resets its size box.
''' </summary>
Module Pins
    ' Create a parallel pin (with or without a chamfer).
    '
    '   objParent          = Parent object for the pin (TMData or shape).
    '   dblNominalSize     = Nominal size of the pin (inches).
    '   dblLength          = Length of the pin (inches).
    '   dblChamferLength   = Length of the chamfer (inches).
    '   dblChamferAngle    = Angle of the chamfer (degrees).
    '   tPosition          = Position to place the pin parallel to.
    Public Sub CreateParallel(ByVal objParent As Object, ByVal dblNominalSize As Double, _
        ByVal dblLength As Double, ByVal dblChamferLength As Double, ByVal dblChamferAngle As Double, _
        ByRef tPosition As typShapeOrientation)
        Dim objShape As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim dblChamferProngLength As Double
        Dim dblRatio As Double

        ' Create the pin shape.
        objShape = Shapes.Spin(objParent)
        objShape.Name = My.Resources.IDS_SN_PARALLEL_PIN
        ' Reuse the first lathe component if Spin already made one, so a second one is never
        ' added.
        If objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Count = 0 Then
            objComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Add
        Else
            objComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Item(1)
        End If

        ' Get the profile for the lathe component.
        objProfile = objComponent.Profile

        ' Set the position of the pin.
        Shapes.SetPosition(objShape, tPosition)

        ' Add an arc to the pin.
        objComponent = objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_ARC_PROFILE_COMPONENT).Add

        ' Calculate the ratio of the elliptical head.
        dblRatio = Heads.GetEllipticalRatio(dblChamferLength, dblNominalSize / 2)
        ' The chamfer takes its length times the tangent of half the given angle off the radius. A
        ' 0.05 chamfer at 90 degrees gives tan(45) = 1, so a 0.25 pin ends at radius 0.075. The
        ' domed end adds dblChamferLength above zero, so the profile spans dblLength +
        ' dblChamferLength in all.
        dblChamferProngLength = dblChamferLength * Math.Tan(dblChamferAngle / 2 * (3.14159265358979 / 180))

        ' Define the sections of the pin. Start at the first point (0, dblChamferLength).
        objComponent.SetStartPoint(0, dblChamferLength)

        ' Create the arc to the outside edge of the pin.
        objComponent.AddArcTo(dblNominalSize / 2, 0, dblRatio)

        ' Create a line to the start of the chamfer, then the chamfer itself.
        objComponent.AddLineTo(dblNominalSize / 2, -(dblLength - dblChamferLength))
        objComponent.AddLineTo((dblNominalSize / 2) - dblChamferProngLength, -dblLength)

        ' Create the ending point of the chamfer.
        objComponent.AddLineTo(0, -dblLength)

        ' Return to the starting point.
        objComponent.AddLineTo(0, dblChamferLength)

        ' Update the parent.
        objShape.Update()
        objShape.ResetSizeBox()
    End Sub

    ' Create a cotter pin and update with the given information.
    '
    '   objParent             = Parent object for the pin.
    '   dblNominalSize        = Nominal size of the pin (inches).
    '   dblHeadDiameter       = Diameter of the head of the pin.
    '   dblLength             = Length of the pin.
    '   dblProngLength        = Length of the prong (inches).
    '   tPosition             = Position to place the pin parallel to.
    Public Sub CreateCotter(ByVal objParent As Object, ByVal dblNominalSize As Double, _
        ByVal dblHeadDiameter As Double, ByVal dblLength As Double, ByVal dblProngLength As Double, _
        ByRef tPosition As typShapeOrientation)
        Dim objUserData As Object
        Dim objShape As Object
        Dim objConstraint As Object
        Dim objPosition As Object
        Dim objProfile As Object
        Dim objSegments As Object
        Dim objComponent As Object
        Dim objLathe As Object
        Dim objLatheComp As Object
        Dim dblXPos As Double
        Dim dblYPos As Double
        Dim dblZPos As Double
        Dim objAnchor As Object

        ' Create the pin body.
        objShape = Shapes.Sweep(objParent)
        objShape.Name = My.Resources.IDS_SN_COTTER_PIN
        If objShape.Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Count = 0 Then
            objConstraint = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Add
        Else
            objConstraint = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Item(1)
        End If
        If objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Count = 0 Then
            objPosition = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Add
        Else
            objPosition = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Item(1)
        End If

        ' Set the default position for the shape.
        objUserData = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_TRANSFORMATION_COMPONENT).Item(1)
        ' The transform is zeroed first and then read back. Both the section profile and the path
        ' anchor below take whatever it reports at its origin.
        objUserData.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_X).Value = 0
        objUserData.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Y).Value = 0
        objUserData.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Z).Value = 0

        ' Get the position data.
        dblXPos = objUserData.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_X).Value
        dblYPos = objUserData.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Y).Value
        dblZPos = objUserData.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Z).Value

        ' Get the profile for the component.
        objProfile = objPosition.Profile
        objSegments = objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_ARC_PROFILE_COMPONENT)
        objComponent = objSegments.Add

        ' Set the position of the profile.
        Call Utils.setPosition(objProfile, dblXPos, dblYPos, dblZPos, 0.0#, 0.0#)

        ' Draw the body of the pin.
        objComponent.SetStartPoint(0, -(dblNominalSize / 2))
        ' The line and the arc join the same two points, and Closed makes them one section for the
        ' sweep.
        objComponent.AddLineTo(0, dblNominalSize / 2)
        objComponent.AddArcTo(0, -(dblNominalSize / 2), 0.5)
        objComponent.Closed = DordaTra.EyeScalarATypes.IC_SCALAR_A_TRUE

        ' Find the path profile and reset its position.
        objLathe = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_SWEEP_COMPONENT)
        ' Unlike the components above, the sweep component is not added when missing, so
        ' Shapes.Sweep must supply one.
        objLatheComp = objLathe.Item(1)
        objProfile = objLatheComp.Profile
        ' The path anchor is moved only when the path profile already has a position component;
        ' otherwise it is left as it is.
        If objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_POSITION_PROFILE_COMPONENT).Count > 0 Then
            objAnchor = _
                objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_POSITION_PROFILE_COMPONENT). _
                    Item(1)
            objAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_X).Value = _
                dblXPos
            objAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Y).Value = _
                dblYPos
            objAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Z).Value = _
                dblZPos
            objAnchor = Nothing
        End If

        ' Add components for the path of the pin.
        objSegments = objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_ARC_PROFILE_COMPONENT)
        objComponent = objSegments.Add

        ' Draw the cotter pin.
        objComponent.SetStartPoint(dblNominalSize / 2, 0)
        ' One leg rises dblLength + dblProngLength and the other returns only to dblProngLength.
        ' For a length of 1 and a prong of 0.25 the legs are 1.25 and 1.0 long.
        objComponent.AddLineTo(dblNominalSize / 2, dblLength + dblProngLength)
        ' The arc ratio is the head diameter over the nominal size, negated; a 0.2 head on a 0.1
        ' pin gives -2.
        objComponent.AddArcTo(-(dblNominalSize / 2), dblLength + dblProngLength, -(dblHeadDiameter / dblNominalSize))
        objComponent.AddLineTo((-dblNominalSize / 2), dblProngLength)

        ' Set the position of the shape, then update its Z position.
        Shapes.SetPosition(objShape, tPosition)
        objUserData.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Z).Value = tPosition.dblZpos + dblLength + _
            dblProngLength

        ' Update the shape.
        objShape.Update()
        objShape.ResetSizeBox()
    End Sub

    ' Create a tapered pin.
    '
    '   objParent          = Parent object for the pin.
    '   dblNominalSize     = Nominal size of the pin (inches).
    '   dblLength          = Length of the pin (inches).
    '   dblMajorDiameter   = Major diameter of the pin.
    '   dblCrownRadius     = Radius of the crown of the pin.
    '   tPosition          = Position to place the pin parallel to.
    Public Sub CreateTaper(ByVal objParent As Object, ByVal dblNominalSize As Double, _
        ByVal dblLength As Double, ByVal dblMajorDiameter As Double, ByVal dblCrownRadius As Double, _
        ByRef tPosition As typShapeOrientation)
        Dim objShape As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim dblAngle As Double
        Dim dblSideLength As Double
        Dim dblCrownedNominalHeight As Double
        Dim dblCrownedNominalRatio As Double
        Dim dblCrownedMajorHeight As Double
        Dim dblCrownedMajorRatio As Double

        ' Create the pin shape.
        objShape = Shapes.Spin(objParent)
        objShape.Name = My.Resources.IDS_SN_PARALLEL_PIN
        If objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Count = 0 Then
            objComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Add
        Else
            objComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Item(1)
        End If

        ' Get the profile for the lathe component.
        objProfile = objComponent.Profile

        ' Set the position of the pin.
        Shapes.SetPosition(objShape, tPosition)

        ' Add an arc to the pin.
        objComponent = objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_ARC_PROFILE_COMPONENT).Add

        ' Calculate the heights and ratios of the crowned ends.
        dblSideLength = (dblCrownRadius ^ 2 - (dblNominalSize / 2) ^ 2) ^ 0.5
        dblAngle = Math.Atan((dblNominalSize / 2) / dblSideLength)
        dblCrownedNominalHeight = dblCrownRadius - dblCrownRadius * Math.Cos(dblAngle)
        ' Ratio of crown height to radius at the small end; the next three lines repeat this for
        ' the major diameter.
        dblCrownedNominalRatio = Heads.GetEllipticalRatio(dblCrownedNominalHeight, dblNominalSize / 2)
        dblSideLength = (dblCrownRadius ^ 2 - (dblMajorDiameter / 2) ^ 2) ^ 0.5
        dblAngle = Math.Atan((dblMajorDiameter / 2) / dblSideLength)
        dblCrownedMajorHeight = dblCrownRadius - dblCrownRadius * Math.Cos(dblAngle)
        dblCrownedMajorRatio = Heads.GetEllipticalRatio(dblCrownedMajorHeight, dblMajorDiameter / 2)

        ' Define the sections of the pin. Start at the first point (0, crownedMajorHeight).
        objComponent.SetStartPoint(0, dblCrownedMajorHeight)

        ' Create the arc to the outside edge of the pin.
        objComponent.AddArcTo(dblMajorDiameter / 2, 0, dblCrownedMajorRatio)

        ' Create the tapered side of the pin.
        objComponent.AddLineTo(dblNominalSize / 2, -dblLength)

        ' Create the crown at the small end.
        objComponent.AddArcTo(0, -(dblLength + dblCrownedNominalHeight), dblCrownedNominalRatio)

        ' Return to the starting point.
        objComponent.AddLineTo(0, dblCrownedMajorHeight)

        ' Update the parent.
        objShape.Update()
        objShape.ResetSizeBox()
    End Sub

    ' Create a spring pin and update with the given information.
    '
    '   objParent             = Parent object for the pin.
    '   dblNominalSize        = Nominal size of the pin (inches).
    '   dblChamferDiameter    = Diameter of the chamfer.
    '   dblChamferLength      = Length of the chamfer.
    '   dblStockThickness     = Stock thickness.
    '   dblLength             = Length of pin.
    '   tPosition             = Position to place the pin parallel to.
    Public Sub CreateSpring(ByVal objParent As Object, ByVal dblNominalSize As Double, _
        ByVal dblChamferDiameter As Double, ByVal dblChamferLength As Double, ByVal dblStockThickness As Double, _
        ByVal dblLength As Double, ByRef tPosition As typShapeOrientation)
        Dim objShape As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim objConstraint As Object
        Dim dblBumpHeight As Double
        Dim objUnit As New ICAOCommon.UnitUtils

        ' Create the pin shape.
        objShape = Shapes.Spin(objParent)
        objShape.Name = My.Resources.IDS_SN_SPRING_PIN
        If objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Count = 0 Then
            objComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Add
        Else
            objComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Item(1)
        End If
        If objShape.Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Count = 0 Then
            objConstraint = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Add
        Else
            objConstraint = objShape.Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Item(1)
        End If

        ' Set the constraint.
        objConstraint.Variable(DordaTra.EyeSolidComponentVariables.IC_MAT_COMPONENT_SIZE_CSNUMBER).Value = _
            objUnit.ConvertUnits(objPage, 330, ICAOCommon.UnitUtils.ICUnit.ICUNIT_INCH, _
                ICAOCommon.UnitUtils.ICUnit.ICUNIT_GENERAL)

        ' Get the profile for the lathe component.
        objProfile = objComponent.Profile

        ' Set the position of the pin.
        Shapes.SetPosition(objShape, tPosition)

        ' Add an arc to the pin.
        objComponent = objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_ARC_PROFILE_COMPONENT).Add

        ' Calculate the height of the chamfer step.
        dblBumpHeight = (dblChamferDiameter - dblNominalSize) / 2 + dblStockThickness

        ' Define the sections of the pin. Start at the first point (dblChamferDiameter / 2, 0).
        objComponent.SetStartPoint(dblChamferDiameter / 2, 0)

        ' Create the chamfer to the outside edge of the pin.
        objComponent.AddLineTo(dblNominalSize / 2, -dblChamferLength)

        ' Create the outside edge and the chamfer at the other end.
        objComponent.AddLineTo(dblNominalSize / 2, -(dblLength - dblChamferLength))
        ' The inner wall radius is dblChamferDiameter / 2 - dblBumpHeight, which equals
        ' dblNominalSize / 2 - dblStockThickness. The wall is therefore dblStockThickness
        ' thick. For 0.25 and a stock of 0.03 the outer radius is 0.125, the inner 0.095
        ' and the wall 0.03. The inner wall stays off the axis only while dblStockThickness is
        ' less than half the nominal size.
        objComponent.AddLineTo(dblChamferDiameter / 2, -dblLength)
        objComponent.AddLineTo((dblChamferDiameter / 2) - dblBumpHeight, -(dblLength - dblChamferLength))

        ' Create the inside edge of the pin.
        objComponent.AddLineTo((dblChamferDiameter / 2) - dblBumpHeight, -dblChamferLength)

        ' Return to the starting point.
        objComponent.AddLineTo(dblChamferDiameter / 2, 0)

        ' Update the parent.
        objShape.Update()
        objShape.ResetSizeBox()
    End Sub

    ' Create a grooved pin.
    '
    '   objParent             = Parent object for the shape.
    '   dblNominalSize        = Nominal size of the pin (inches).
    '   dblPinDiameter        = Pin diameter (inches).
    '   dblChamferLength      = Chamfer length (inches).
    '   dblPilotLength        = Pilot length (inches).
    '   dblLength             = Length of the pin (inches).
    '   tPosition             = Position of the pin.
    Public Sub CreateGrooved(ByVal objParent As Object, ByVal dblNominalSize As Double, _
        ByVal dblPinDiameter As Double, ByVal dblChamferLength As Double, ByVal dblPilotLength As Double, _
        ByVal dblLength As Double, ByRef tPosition As typShapeOrientation)
        Dim objGroove As Object
        Dim objGrooved As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim objPosition As Object
        Dim objConstraint As Object
        Dim dblDelta As Double
        Dim tGrooveLoc As New typShapeOrientation
        ' Elements 1 to 3 hold the three grooves; element 0 is never used.
        Dim varArray(3) As Object

        ' Create the pin shape.
        objGrooved = Shapes.Spin(objParent)
        objGrooved.Name = My.Resources.IDS_SN_GROOVED_PIN
        If objGrooved.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Count = 0 Then
            objComponent = objGrooved.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Add
        Else
            objComponent = objGrooved.Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Item(1)
        End If

        ' Get the profile for the lathe component.
        objProfile = objComponent.Profile

        ' Set the position of the pin.
        Shapes.SetPosition(objGrooved, tPosition)

        ' Add an arc to the pin.
        objPosition = objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_ARC_PROFILE_COMPONENT).Add

        ' Calculate the delta for the pin diameter.
        If dblChamferLength = 0.0# Then
            dblDelta = dblPinDiameter
        Else
            ' Each chamfer takes its length times tan(30 degrees) off the radius. A 0.2 pin
            ' diameter with 0.02 chamfers gives 0.2 - 2 * 0.01155 = 0.1769.
            dblDelta = dblPinDiameter - (2 * (dblChamferLength * Math.Tan(30 * (3.14159265358979 / 180))))
        End If

        ' Define the points of the pin.
        objPosition.SetStartPoint(0, 0)
        ' The profile runs down the axis as pilot, chamfer, bearing, chamfer, pilot. With a 1 inch
        ' length, 0.1 pilots and 0.02 chamfers, the bearing surface runs from -0.14 to -0.86.
        ' dblLength must therefore exceed 2 * (dblPilotLength + 2 * dblChamferLength).
        objPosition.AddLineTo(dblDelta / 2, 0)
        ' Create the chamfer.
        objPosition.AddLineTo(dblPinDiameter / 2, -dblChamferLength)
        ' Create the pin diameter.
        objPosition.AddLineTo(dblPinDiameter / 2, -(dblPilotLength + dblChamferLength))
        ' Create the chamfer.
        objPosition.AddLineTo(dblNominalSize / 2, -(dblPilotLength + (2 * dblChamferLength)))
        ' Create the bearing surface.
        objPosition.AddLineTo(dblNominalSize / 2, -(dblLength - (dblPilotLength + (2 * dblChamferLength))))
        ' Create the chamfer.
        objPosition.AddLineTo(dblPinDiameter / 2, -(dblLength - (dblPilotLength + dblChamferLength)))
        ' Create the pin diameter.
        objPosition.AddLineTo(dblPinDiameter / 2, -(dblLength - dblChamferLength))
        ' Create the chamfer.
        objPosition.AddLineTo(dblDelta / 2, -(dblLength))
        ' Create one side of the pin.
        objPosition.AddLineTo(0, -dblLength)
        ' Create a line back to the first point.
        objPosition.AddLineTo(0, 0)

        ' Update the pin shape and reset the size box.
        objGrooved.Update()
        objGrooved.ResetSizeBox()

        ' Add a groove to the pin.
        varArray(1) = Shapes.Extrude(objParent)
        varArray(1).Name(My.Resources.IDS_SN_GROOVE)
        If varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_TRANSFORMATION_COMPONENT).Count = 0 Then
            objGroove = varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_TRANSFORMATION_COMPONENT).Add
        Else
            objGroove = varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_TRANSFORMATION_COMPONENT).Item(1)
        End If

        ' Reset the position.
        objGroove.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_X).Value = 0
        objGroove.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Y).Value = 0
        objGroove.Variable(DordaTra.EyePositionAndAnchorComponentVariables.IC_TRANS_POINT_Z).Value = 0

        If varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Count = 0 Then
            objConstraint = varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Add
        Else
            objConstraint = varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Item(1)
        End If
        ' Marks the groove extrude as a removal, so it cuts material rather than adding it.
        varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_MAT_COMPONENT).Item(1).Variable( _
            DordaTra.EyeSolidComponentVariables.IC_MAT_COMPONENT_OPERATION).Value = _
            DordaTra.EyeShapeOperationTypes.IC_SHAPE_OPERATION_REMOVE
        ' The cut length is dblLength less both pilots and both pilot chamfers. A 1 inch pin with
        ' 0.1 pilots and 0.02 chamfers gives 1 - 0.2 - 0.04 = 0.76. That is the span between the
        ' two pin-diameter steps, from -0.12 to -0.88, which is where the Z offset below places
        ' the grooves.
        objConstraint.Variable(DordaTra.EyeSolidComponentVariables.IC_MAT_COMPONENT_LENGTH).Value = _
            (dblLength - ((2 * dblPilotLength) + (2 * dblChamferLength)))

        ' Get the profile for the lathe component.
        If varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Count = 0 Then
            objComponent = varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Add
        Else
            objComponent = varArray(1).Components(DordaTra.EyeShapeComponentTypes.IC_LATHE_COMPONENT).Item(1)
        End If
        objProfile = objComponent.Profile

        ' Set the position of the groove.
        Shapes.SetPosition(varArray(1), tPosition)

        objPosition = objProfile.Components(DordaTra.EyeShapeComponentTypes.IC_ARC_PROFILE_COMPONENT).Add
        objPosition.SetStartPoint(0, 0)
        ' The groove section size is the nominal size less the pin diameter; 0.25 and 0.2 give
        ' 0.05.
        objPosition.AddEllipse(0, 0, (dblNominalSize - dblPinDiameter))

        ' Update the groove shape and reset the size box.
        varArray(1).Update()
        varArray(1).ResetSizeBox()

        ' The copies are made after Update, so they carry the finished section, length and removal
        ' setting; only their positions are set below.
        varArray(2) = varArray(1).Copy(True)
        varArray(3) = varArray(1).Copy(True)

        ' Each groove position is rebuilt from tPosition first, so one groove's offsets never
        ' carry over to the next.
        Call Shapes.SetPositionsEqual(tGrooveLoc, tPosition)
        tGrooveLoc.dblZpos = tGrooveLoc.dblZpos - (dblLength - (dblPilotLength + dblChamferLength))
        ' The three grooves sit at radius dblNominalSize / 2, at 90, -30 and 210 degrees, so they
        ' are 120 degrees apart. For a 0.25 pin the X, Y offsets are (0, 0.125), (0.108, -0.0625)
        ' and (-0.108, -0.0625).
        tGrooveLoc.dblYPos = tGrooveLoc.dblYPos + (dblNominalSize / 2)
        Call Shapes.SetPosition(varArray(1), tGrooveLoc)

        Call Shapes.SetPositionsEqual(tGrooveLoc, tPosition)
        tGrooveLoc.dblZpos = tGrooveLoc.dblZpos - (dblLength - (dblPilotLength + dblChamferLength))
        tGrooveLoc.dblXPos = tGrooveLoc.dblXPos + ((dblNominalSize / 2) * Math.Cos(30 * (3.14159265358979 / 180)))
        tGrooveLoc.dblYPos = tGrooveLoc.dblYPos - ((dblNominalSize / 2) * Math.Sin(30 * (3.14159265358979 / 180)))
        Call Shapes.SetPosition(varArray(2), tGrooveLoc)

        Call Shapes.SetPositionsEqual(tGrooveLoc, tPosition)
        tGrooveLoc.dblZpos = tGrooveLoc.dblZpos - (dblLength - (dblPilotLength + dblChamferLength))
        tGrooveLoc.dblXPos = tGrooveLoc.dblXPos - ((dblNominalSize / 2) * Math.Cos(30 * (3.14159265358979 / 180)))
        tGrooveLoc.dblYPos = tGrooveLoc.dblYPos - ((dblNominalSize / 2) * Math.Sin(30 * (3.14159265358979 / 180)))
        Call Shapes.SetPosition(varArray(3), tGrooveLoc)
    End Sub

End Module
