' Builds a hex weld nut as several solid shapes under objParent. CreateHexWeld extrudes a regular
' hexagon with a circle of the nominal size in its profile and applies surface finishes. It then
' adds a spun ring below the hex and three weld projections spaced evenly around it, and reshapes
' the top and bottom faces through CreateHeadReshaping. Each child shape is placed from its own
' copy of tPosition taken with SetPositionsEqual, so offsets made for one part never carry into
' the next.
Imports System.Math
Imports DordaTra
Imports DralaNor.Globals_Renamed

Partial Module Nuts
    ''' <summary>
    ''' dNutData1 is the inner diameter of the spun ring and dNutData2 its depth. dNutData4 widens
    ''' the ring past the hex corners and is also passed to CreateWeldShape. dNutData3 is subtracted
    ''' from dNutData2 to set the weld height, and intFinish defaults to 0.
    ''' </summary>
    Public Sub CreateHexWeld(ByRef objParent As Object, ByRef dblFlatWidth As Double, ByRef dblHeight As Double, _
                            ByRef dblNominalSize As Double, ByRef dNutData1 As Double, ByRef dNutData2 As Double, _
                            ByRef dNutData3 As Double, ByRef dNutData4 As Double, ByRef dblThreadsPerInch As Double, _
                            ByRef tPosition As typShapeOrientation, _
                            Optional ByRef intFinish As Short = 0)

        Dim objExtrude As Object
        Dim objRadialAnalogComponent As Object
        Dim objRadialAnalog As Object
        Dim objProfile As Object
        Dim objCirclearc As Object
        Dim objCircle As Object
        Dim objExtrudeComponent As Object
        Dim dblOuterDiameter As Double
        Dim tPosSpin As typShapeOrientation
        Dim tThreadPosition As typShapeOrientation
        Dim tRotate As typShapeOrientation
        Dim objUtility As New ICAOCommon.UnitUtils
        Dim objSpin As Object
        Dim objSpinComponent As Object
        Dim objSupportShape As Object
        Dim intCounter As Short
        Dim intWeldCount As Short

        ' CREATE HEX BODY
        objExtrude = Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_HEXWELD_NUT

        ' This check and the similar ones below reuse the first existing component of that type
        ' and add one only when the shape has none.
        If objExtrude.Components(EyeShapeComponentTypes.eyePositionAndAnchorComponent).Count = 0 Then
            objExtrudeComponent = objExtrude.Components(EyeShapeComponentTypes.eyePositionAndAnchorComponent).Add
        Else
            objExtrudeComponent = objExtrude.Components(EyeShapeComponentTypes.eyePositionAndAnchorComponent).Item(1)
        End If

        ' The anchor stays at the local origin; the actual placement comes from Shapes.SetPosition
        ' with tPosition.
        objExtrudeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAnchorXPosition).Value = 0
        objExtrudeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAnchorYPosition).Value = 0
        objExtrudeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAnchorZPosition).Value = 0

        If objExtrude.Components(EyeShapeComponentTypes.eyeSolidComponent).Count = 0 Then
            objRadialAnalogComponent = objExtrude.Components(EyeShapeComponentTypes.eyeSolidComponent).Add
        Else
            objRadialAnalogComponent = objExtrude.Components(EyeShapeComponentTypes.eyeSolidComponent).Item(1)
        End If

        ' The extrusion is dblHeight long, which is why the top reshaping below is offset by
        ' dblHeight in Z.
        objRadialAnalogComponent.Variable(EyeSolidComponentVariables.eyeSolidExtrudedLength).Value = dblHeight

        If objExtrude.Components(EyeShapeComponentTypes.eyeProfileComponent).Count = 0 Then
            objRadialAnalog = objExtrude.Components(EyeShapeComponentTypes.eyeProfileComponent).Add
        Else
            objRadialAnalog = objExtrude.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1)
        End If

        objProfile = objRadialAnalog.Profile

        Shapes.SetPosition(objExtrude, tPosition)

        objCirclearc = objProfile.Components(EyeShapeComponentTypes.eyeSketchComponent).Add
        ' This value is the distance from the centre to a hexagon corner, (flat width / 2) / cos
        ' 30°. For example, a flat width of 10 gives 5 / 0.866 ≈ 5.774.
        dblOuterDiameter = 1 / Cos(3.14159265358979 / 180 * 30) * (dblFlatWidth / 2)
        objCirclearc.SetStartPoint(dblOuterDiameter, 0)
        ' The corners are taken every 60°. With x = R·sin30° = R/2 and y = R·cos30°, which equals
        ' half the flat width (5 in the example), the flats lie parallel to the X axis and two
        ' corners sit on it.
        objCirclearc.AddLineTo(dblOuterDiameter * Sin(3.14159265358979 / 180 * 30), (dblOuterDiameter * Cos(3.14159265358979 / 180 * 30)))
        objCirclearc.AddLineTo(-(dblOuterDiameter * Sin(3.14159265358979 / 180 * 30)), (dblOuterDiameter * Cos(3.14159265358979 / 180 * 30)))
        objCirclearc.AddLineTo(-(dblOuterDiameter), 0)
        objCirclearc.AddLineTo(-(dblOuterDiameter * Sin(3.14159265358979 / 180 * 30)), -(dblOuterDiameter * Cos(3.14159265358979 / 180 * 30)))
        objCirclearc.AddLineTo((dblOuterDiameter * Sin(3.14159265358979 / 180 * 30)), -(dblOuterDiameter * Cos(3.14159265358979 / 180 * 30)))
        objCirclearc.AddLineTo(dblOuterDiameter, 0)

        objCircle = objProfile.Components(EyeShapeComponentTypes.eyeSketchComponent).Add
        objCircle.SetStartPoint(0, 0)
        ' A circle of radius dblNominalSize/2, centred at the origin, is added as a second loop in
        ' the same profile.
        objCircle.AddEllipse(0, 0, dblNominalSize / 2)

        ' PAINT SURFACES OF HEX NUT
        Utils.SetSurfaceFinish(objParent, intFinish)
        ' The module's own SetSurfaceFinish is applied to the extrusion using thread and size
        ' values, after the parent finish set through Utils.
        SetSurfaceFinish(objExtrude, dblThreadsPerInch, dblNominalSize, (dblFlatWidth / 2), (dblOuterDiameter / 2), (dblHeight / 2))

        ' CREATE SPUN BASE PROFILE
        objSpin = Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_HEXWELD_NUT
        ' The spun solid is set to the union operation.
        objSpin.Components(EyeShapeComponentTypes.eyeSolidComponent).Item(1).Variable(EyeSolidComponentVariables.eyeSolidLibAvailOperation).Value = EyeShapeOperationTypes.eyeShapeUnion

        If objSpin.Components(EyeShapeComponentTypes.eyePositionAndAnchorComponent).Count = 0 Then
            objSpinComponent = objSpin.Components(EyeShapeComponentTypes.eyePositionAndAnchorComponent).Add
        Else
            objSpinComponent = objSpin.Components(EyeShapeComponentTypes.eyePositionAndAnchorComponent).Item(1)
        End If

        If objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Count = 0 Then
            objRadialAnalog = objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Add
        Else
            objRadialAnalog = objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1)
        End If

        objProfile = objRadialAnalog.Profile

        SetPositionsEqual(tPosSpin, tPosition)
        tPosSpin.dblXRot = 1
        ' The 180 passes through ConvertUnits against objPage, together with the X rotation flag
        ' set above.
        tPosSpin.dblRotAngle = objUtility.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.siUnitCodeDegre, ICAOCommon.UnitUtils.ICUnit.siUnitCodeMilliMeter)
        Shapes.SetPosition(objSpin, tPosSpin)

        objSupportShape = objProfile.Components(EyeShapeComponentTypes.eyeSketchComponent).Add
        ' The rectangle runs from radius dNutData1/2 out to the corner distance plus dNutData4,
        ' down to -dNutData2. For example, with 8, 1, 5.774 and 0.5, it spans radius 4 to 6.274
        ' and is 1 deep.
        objSupportShape.SetStartPoint(dNutData1 / 2, 0)
        objSupportShape.AddLineTo(dNutData1 / 2, -dNutData2)
        objSupportShape.AddLineTo(dblOuterDiameter + dNutData4, -dNutData2)
        objSupportShape.AddLineTo(dblOuterDiameter + dNutData4, 0)
        objSupportShape.AddLineTo(dNutData1 / 2, 0)

        ' RESHAPE TOP OF HEX
        SetPositionsEqual(tThreadPosition, tPosition)
        tThreadPosition.dblZpos = tThreadPosition.dblZpos + dblHeight
        CreateHeadReshaping(objParent, dblFlatWidth, (dblOuterDiameter * 2), 30, tThreadPosition)

        ' CREATE WELD PROJECTIONS
        intWeldCount = 3
        ' The counter runs 0..2, giving angles of 0°, 120° and 240°. At counter 1, X moves by
        ' cos120°·R = -0.5R and Y moves by sin120°·R ≈ 0.866R.
        For intCounter = 0 To intWeldCount - 1
            ' Resetting from tPosition on each pass stops the X, Y and Z offsets from accumulating
            ' across iterations.
            SetPositionsEqual(tThreadPosition, tPosition)
            tThreadPosition.dblZRot = intCounter
            tThreadPosition.dblXPos = (tThreadPosition.dblXPos + (Cos(intCounter * 2 * 3.14159265358979 / intWeldCount) * dblOuterDiameter))
            tThreadPosition.dblYPos = (tThreadPosition.dblYPos + (Sin(intCounter * 2 * 3.14159265358979 / intWeldCount) * dblOuterDiameter))
            ' Each weld is raised by dNutData2 - dNutData3 from the base Z.
            tThreadPosition.dblZpos = (tThreadPosition.dblZpos + (dNutData2 - dNutData3))
            tThreadPosition.dblRotAngle = objUtility.ConvertUnits(objPage, ((intCounter * 360) / intWeldCount), ICAOCommon.UnitUtils.ICUnit.siUnitCodeDegre, ICAOCommon.UnitUtils.ICUnit.siUnitCodeMilliMeter)
            CreateWeldShape(objParent, dNutData3, dNutData4, tThreadPosition)
        Next

        ' RESHAPE BOTTOM OF HEX
        SetPositionsEqual(tRotate, tPosition)
        ' The bottom reshaping reuses the top call's sizes at the base Z, flipped with the same
        ' 180 rotation about X.
        tRotate.dblXRot = 1
        tRotate.dblRotAngle = objUtility.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.siUnitCodeDegre, ICAOCommon.UnitUtils.ICUnit.siUnitCodeMilliMeter)
        CreateHeadReshaping(objParent, dblFlatWidth, (dblOuterDiameter * 2), 30, tRotate)

    End Sub

End Module
