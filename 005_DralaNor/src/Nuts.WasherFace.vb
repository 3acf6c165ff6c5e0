Option Strict Off
Option Explicit On

Imports CX_ICAOCommon.Globals
Imports DordaTra
Imports Microsoft.VisualBasic.compatibility
Partial Module Nuts

    '**********************************************************************
    'Description:   Creates the bearing face (extruded washer) on the
    '               bottom face of the nut.
    'Returns:       none
    'Inputs:        dblFlatWidth    - Width across the flats
    '               dblHeight       - Half of dblFlatWidth
    '               dblNominalSize  - Nominal size of the fastener
    '               dblThreadsPerInch - Threads per inch
    '               dblWasherHeight - Washer height
    'Side Effects:  None
    '**********************************************************************
    Public Sub CreateWasherFace(objParent As Object, dblFlatWidth As Double,
                                dblHeight As Double, dblNominalSize As Double, dblThreadsPerInch As Double,
                                dblWasherHeight As Double, ByRef tPosition As typShapeOrientation,
                                Optional intFinish As Short = 0)

        ' Core Washer
        Dim objWasher = Shapes.Extrude(objParent)
        objWasher.Name(My.Resources.IDS_SN_NUT_FACE)   'Extrude the washer
        Dim objShapeExtComp
        ' Reuse the component if the new shape already has one, otherwise add it, so Item(1) is
        ' always the one being set.
        If objWasher.Components(EyeShapeComponentTypes.eShapeExtComponent).Count = 0 Then
            objShapeExtComp = objWasher.Components(EyeShapeComponentTypes.eShapeExtComponent).Add()
        Else
            objShapeExtComp = objWasher.Components(EyeShapeComponentTypes.eShapeExtComponent).Item(1)
        End If
        ' The centre anchor is zeroed so the circles below, drawn about (0, 0), stay on the nut
        ' axis once SetPosition places the shape.
        objShapeExtComp.Variable(EyePositionAndAnchorComponentVariables.eShapeCenterX_Variable).Value = 0
        objShapeExtComp.Variable(EyePositionAndAnchorComponentVariables.eShapeCenterY_Variable).Value = 0
        objShapeExtComp.Variable(EyePositionAndAnchorComponentVariables.eShapeCenterZ_Variable).Value = 0

        Dim objSolidComp
        If objWasher.Components(EyeShapeComponentTypes.eSolidComponent).Count = 0 Then
            objSolidComp = objWasher.Components(EyeShapeComponentTypes.eSolidComponent).Add
        Else
            objSolidComp = objWasher.Components(EyeShapeComponentTypes.eSolidComponent).Item(1)
        End If
        objSolidComp.Variable(EyeSolidComponentVariables.eSolidHeight_Variable).Value = dblWasherHeight

        Dim objProfComp
        If objWasher.Components(EyeShapeComponentTypes.eProfileComponent).Count = 0 Then
            objProfComp = objWasher.Components(EyeShapeComponentTypes.eProfileComponent).Add
        Else
            objProfComp = objWasher.Components(EyeShapeComponentTypes.eProfileComponent).Item(1)
        End If

        Dim objProfile = objProfComp.Profile
        Dim objOuter
        Dim objInner


        'Put shape in IronCAD part relative position and orientation based on
        'Position object
        Shapes.SetPosition(objWasher, tPosition)

        '// *** Inner Profile
        'Add a primitive to form the inner area
        objInner = objProfile.Components(EyeShapeComponentTypes.eSketchComponent).Add
        objInner.SetStartPoint(0, 0)
        ' The inner circle is the bore, at half the nominal size. For a nominal size of 0.5 it has
        ' a radius of 0.25.
        objInner.AddEllipse(0, 0, dblNominalSize / 2)

        '// *** Outer Profile
        'Add a primitive to form the bearing face area
        objOuter = objProfile.Components(EyeShapeComponentTypes.eSketchComponent).Add
        objOuter.SetStartPoint(0, 0)
        ' The outer circle has a radius of half the flat width. This keeps the bearing face inside
        ' the hex flats; a flat width of 0.75 gives a radius of 0.375.
        objOuter.AddEllipse(0, 0, dblFlatWidth / 2)

        Utils.SetSurfaceFinish(objParent, intFinish)      'Handle heat treat

        '// ** Render the bearing face threads
        SetSurfaceFinish(objWasher, dblThreadsPerInch, dblNominalSize,
            dblFlatWidth / 2, dblFlatWidth / 2, dblWasherHeight / 2)

        '// ** Use the position object to build the standard shape
        Dim tNextPosition As New typShapeOrientation
        SetPositionsEqual(tNextPosition, tPosition)
        ' The standard body starts at the top of the washer. For example, Zpos 0 and a washer
        ' height of 0.1 give 0.1. Only the copy is raised, and tPosition is not assigned here.
        tNextPosition.dblZpos = tPosition.dblZpos + dblWasherHeight

        'Create the standard shape at that location
        CreateStandard(objParent, dblFlatWidth, dblHeight,
                       dblNominalSize, dblThreadsPerInch, tNextPosition, intFinish)

    End Sub       '    CreateWasherFace(Object,dblFlatWidth,dblHeight)

    '**********************************************************************
    'Description:   Creates the insert locking() nut that processes a self
    '               locking device near the bearing face.
    'Returns:       none
    'Inputs:        dblFlatWidth    - Width across the flats
    '               dblHeight       - Half of dblFlatWidth
    'Side Effects:  None
    '**********************************************************************
    Public Sub CreateInsertLocking(objParent As Object, dblFlatWidth As Double,
                                   dblHeight As Double, dblNominalSize As Double, dblThreadsPerInch As Double,
                                   dblInsertHeight As Double, ByRef tPosition As typShapeOrientation,
                                   Optional intFinish As Short = 0)

        '// *** Self-Locking Device
        Dim objSpin = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_COUNTERSUNK_HEAD
        Dim objProfComp
        ' Reuse the spin's existing profile component if there is one, otherwise add it.
        If objSpin.Components(EyeShapeComponentTypes.eProfileComponent).Count = 0 Then
            objProfComp = objSpin.Components(EyeShapeComponentTypes.eProfileComponent).Add
        Else
            objProfComp = objSpin.Components(EyeShapeComponentTypes.eProfileComponent).Item(1)
        End If

        Dim objProfile = objProfComp.Profile

        'Put shape in IronCAD part relative position and orientation based on
        'Position object
        Shapes.SetPosition(objSpin, tPosition)

        '// *** Top Section of shape;
        ' Add a primitive of the same diameter as the outer shape
        Dim objOuter As Object
        objOuter = objProfile.Components(EyeShapeComponentTypes.eSketchComponent).Add
        ' The arc below drops the insert height both across and down, so both ratio arguments are
        ' the insert height.
        Dim dblRatio As Double = Heads.GetEllipticalRatio(dblInsertHeight, dblInsertHeight)
        ' The profile starts at the bore radius and rises by the insert height, then runs out by
        ' the insert height. The arc then closes it back to the start. For a nominal size of 0.5
        ' and an insert of 0.1 the points are (0.25, 0), (0.25, 0.1), (0.35, 0.1), and the arc
        ' back to (0.25, 0).
        objOuter.SetStartPoint(dblNominalSize / 2, 0)
        objOuter.AddLineTo(dblNominalSize / 2, dblInsertHeight)
        objOuter.AddLineTo(dblNominalSize / 2 + dblInsertHeight,
                           dblInsertHeight)
        objOuter.AddArcTo(dblNominalSize / 2,
                               0, dblRatio)

        Utils.SetSurfaceFinish(objParent, intFinish)      'Handle heat treat

        ' ** Render the bearing face threads
        SetSurfaceFinish(objSpin, dblThreadsPerInch, dblNominalSize,
            dblNominalSize / 2 + dblInsertHeight, dblNominalSize / 2 + dblInsertHeight,
            dblInsertHeight / 2)

        '// ** Use the position object to build the standard shape
        Dim tNextPosition As New typShapeOrientation
        SetPositionsEqual(tNextPosition, tPosition)
        ' The standard body sits on top of the insert, and only the copy's Z is raised.
        tNextPosition.dblZpos = tPosition.dblZpos + dblInsertHeight

        'Create the standard shape at that location
        CreateStandard(objParent, dblFlatWidth, dblHeight,
                       dblNominalSize, dblThreadsPerInch, tNextPosition, intFinish)

    End Sub   '   CreateInsertLocking(Object,dblFlatWidth,dblHeight)

    '**********************************************************************
    'Description:   Creates the slots that provide for the self-locking device 
    '               near the bearing face.
    'Returns:       none
    'Inputs:        dblFlatWidth    - Width across the flats
    '               dblHeight       - Half of dblFlatWidth
    '               dblLockingHeight - Locking height
    '               dblSlotThickness - Slot Thickness
    'Side Effects:  None
    '**********************************************************************
    Public Sub CreateSelfLocking(objParent As Object, dblFlatWidth As Double,
                                 dblHeight As Double, dblNominalSize As Double, dblThreadsPerInch As Double,
                                 dblLockingHeight As Double, dblSlotThickness As Double,
                                 ByRef tPosition As typShapeOrientation, Optional intFinish As Short = 0)

        '// *** Bearing Face Section
        'Create a WasherFace since the slots are placed on the bearing face
        CreateWasherFace(objParent, dblFlatWidth, dblHeight, dblNominalSize,
                         dblThreadsPerInch,
                         dblLockingHeight, tPosition, intFinish)

        ' The cutter is built after CreateWasherFace has made the bearing face and the standard
        ' body above it. It uses the same tPosition and dblLockingHeight as the face, so the cut
        ' spans the face's full thickness and stops where the standard body starts.
        Dim objSlotCutter = Shapes.Extrude(objParent)
        objSlotCutter.Name = My.Resources.IDS_SN_SELF_LOCKING_SLOTS
        Dim objShapeExtComp
        If objSlotCutter.Components(EyeShapeComponentTypes.eShapeExtComponent).Count = 0 Then
            objShapeExtComp = objSlotCutter.Components(EyeShapeComponentTypes.eShapeExtComponent).Add()
        Else
            objShapeExtComp = objSlotCutter.Components(EyeShapeComponentTypes.eShapeExtComponent).Item(1)
        End If
        ' The anchor is zeroed so the cross below is centred on the nut axis.
        objShapeExtComp.Variable(EyePositionAndAnchorComponentVariables.eShapeCenterX_Variable).Value = 0
        objShapeExtComp.Variable(EyePositionAndAnchorComponentVariables.eShapeCenterY_Variable).Value = 0
        objShapeExtComp.Variable(EyePositionAndAnchorComponentVariables.eShapeCenterZ_Variable).Value = 0

        Dim objSolidComp
        If objSlotCutter.Components(EyeShapeComponentTypes.eSolidComponent).Count = 0 Then
            objSolidComp = objSlotCutter.Components(EyeShapeComponentTypes.eSolidComponent).Add
        Else
            objSolidComp = objSlotCutter.Components(EyeShapeComponentTypes.eSolidComponent).Item(1)
        End If
        objSolidComp.Variable(EyeSolidComponentVariables.eSolidHeight_Variable).Value = dblLockingHeight
        ' With eCut the extrusion removes material from the bearing face instead of adding a
        ' solid.
        objSolidComp.Variable(EyeSolidComponentVariables.eSolidOperation_Variable).Value =
            EyeShapeOperationTypes.eCut

        Dim objProfComp
        If objSlotCutter.Components(EyeShapeComponentTypes.eProfileComponent).Count = 0 Then
            objProfComp = objSlotCutter.Components(EyeShapeComponentTypes.eProfileComponent).Add
        Else
            objProfComp = objSlotCutter.Components(EyeShapeComponentTypes.eProfileComponent).Item(1)
        End If

        Dim objProfile = objProfComp.Profile
        Dim objSketch
        'Put shape in IronCAD part relative position and orientation based on 
        'Position object
        Shapes.SetPosition(objSlotCutter, tPosition)

        '// *** Slot Profile
        ' Add a primitive to form the cross-shaped slot area
        objSketch = objProfile.Components(EyeShapeComponentTypes.eSketchComponent).Add
        ' Twelve corners trace a plus sign centred on the axis. Each arm is dblSlotThickness wide
        ' and reaches dblFlatWidth / 2 from the centre. With a flat width of 1.0 and a thickness
        ' of 0.2, the arms run from -0.5 to 0.5 and are 0.2 wide. The path starts at the right
        ' edge of the top arm.
        objSketch.SetStartPoint((dblSlotThickness) / 2, dblFlatWidth / 2)
        objSketch.AddLineTo(dblSlotThickness / 2, dblSlotThickness / 2)
        objSketch.AddLineTo(dblFlatWidth / 2, dblSlotThickness / 2)
        objSketch.AddLineTo(dblFlatWidth / 2, -(dblSlotThickness / 2))
        objSketch.AddLineTo(dblSlotThickness / 2, -(dblSlotThickness / 2))
        objSketch.AddLineTo(dblSlotThickness / 2, -(dblFlatWidth / 2))
        objSketch.AddLineTo(-(dblSlotThickness / 2), -(dblFlatWidth / 2))
        objSketch.AddLineTo(-(dblSlotThickness / 2), -(dblSlotThickness / 2))
        objSketch.AddLineTo(-(dblFlatWidth / 2), -(dblSlotThickness / 2))
        objSketch.AddLineTo(-(dblFlatWidth / 2), dblSlotThickness / 2)
        objSketch.AddLineTo(-(dblSlotThickness / 2), dblSlotThickness / 2)
        objSketch.AddLineTo(-(dblSlotThickness / 2), dblFlatWidth / 2)
        ' This line returns to the start point, which closes the outline. Without it the sketch
        ' would stay open.
        objSketch.AddLineTo(dblSlotThickness / 2, dblFlatWidth / 2)

        ' The cutter is rebuilt once its profile is complete, and its size box is then reset to
        ' match the new geometry.
        objSlotCutter.Update()
        objSlotCutter.ResetSizeBox()
    End Sub
End Module
