' Builds a lifting nut under objParent as three solids: a swept lifting eye, a spun stepped base
' and a spun thread shape. The eye is built first: a circle of diameter dNutData3 is swept along a
' line-arc-line path, and the arc's tangent angle is computed from the dNutData values. The two
' spun shapes are then placed from the caller's tPosition. Each is shifted along X and turned 90
' degrees, using tShapePosition, which is rebuilt before each placement. Surface finish is applied
' last, to the parent and to the thread shape.
Imports System.Math
Imports DralaNor.Globals_Renamed
Imports ICAOCommon.UnitUtils

Partial Module Nuts
    ''' <summary>
    ''' All geometry is in the caller's units; the shapes are added to objParent and nothing is
    ''' returned.
    ''' </summary>
    Public Sub CreateLifting2(ByRef objParent As Object, ByRef dblFlatWidth As Double, _
                             ByRef dblHeight As Double, ByRef dblNominalSize As Double, _
                             ByRef dNutData1 As Double, ByRef dNutData2 As Double, _
                             ByRef dNutData3 As Double, ByRef dNutData4 As Double, _
                             ByRef dNutData5 As Double, ByRef dblThreadsPerInch As Double, _
                             ByRef tPosition As typShapeOrientation, _
                             Optional ByRef intFinish As Short = 0)
        '
        'creates a lifting nut
        '
        Dim objShape As Object
        Dim objNutBody As Object
        Dim objNutBase As Object
        Dim objProfile As Object
        Dim objEllipses As Object
        Dim objChild As Object
        Dim objRect As Object
        Dim objBasePos As Object

        'setup the Unit System
        Dim vbICConv As New ICAOCommon.UnitUtils
        Dim tShapePosition As typShapeOrientation

        Dim objPos As Object
        Dim dblX, dblY, dblZ As Double

        Dim dHypotenuse As Double
        Dim dDist As Double
        Dim dPhimax As Double
        Dim dXMax As Double
        Dim dPhi0 As Double
        Dim dPhi1 As Double
        Dim dXPos0 As Double
        Dim dXPos1 As Double
        Dim dXPos2 As Double

        Dim dPX1 As Double

        'CREATES THE BODY.
        objShape = Shapes.Sweep(objParent)
        objShape.Name = My.Resources.IDS_SN_LIFTING_NUT

        'Creation phase
        If objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSolidComponent).Count = 0 Then
            objProfile = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSolidComponent).Add
        Else
            objProfile = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSolidComponent).Item(1)
        End If

        If objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Count = 0 Then
            objNutBase = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Add
        Else
            objNutBase = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Item(1)
        End If


        'reset the base position
        objBasePos = objShape.Components(DordaTra.EyeShapeComponentTypes.EyePositionAndAnchorComponent).Item(1)
        ' The base position is zeroed and then read back, so the sweep profile and the path
        ' profile below share the same base point.
        objBasePos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionX).Value = 0
        objBasePos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionY).Value = 0
        objBasePos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionZ).Value = 0

        dblX = objBasePos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionX).Value
        dblY = objBasePos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionY).Value
        dblZ = objBasePos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionZ).Value

        'get the profile
        objProfile = objNutBase.Profile

        objEllipses = objProfile.Components(DordaTra.EyeShapeComponentTypes.EyeEllipseComponent)
        objRect = objEllipses.Add

        ' The sweep component's profile holds the cross-section: one circle of radius dNutData3/2
        ' centred on the profile origin.
        Utils.setPosition(objProfile, dblX, dblY, dblZ, 0, 0)

        objRect.SetStartPoint(0, 0)
        objRect.AddEllipse(0, 0, dNutData3 / 2)

        'get the child shape
        objChild = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeChildFeatureComponent)
        ' The first child feature's profile is the path the circle is swept along; it gets the
        ' same base point when it has a position component.
        objNutBody = objChild.Item(1)
        objProfile = objNutBody.Profile

        'setup the position
        If objProfile.Components(DordaTra.EyeShapeComponentTypes.EyePositionAndAnchorComponent).Count > 0 Then
            objPos = objProfile.Components(DordaTra.EyeShapeComponentTypes.EyePositionAndAnchorComponent).Item(1)
            objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionX).Value = dblX
            objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionY).Value = dblY
            objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyeBasePositionZ).Value = dblZ
            objPos = Nothing
        End If

        'HERE WE CALCULATE THE ANGLE OF THE HELPER LINE
        dDist = ((dNutData2 - dblHeight) - (dNutData3 / 2) - dNutData5) ^ 2 _
        + ((dNutData1 / 2) - dNutData3 - dNutData5 - (dNutData4 / 2)) ^ 2 'distance between centerpoint
        'of
        'large circle and point in center to rounding
        dHypotenuse = Math.Sqrt(dDist - (dNutData5 + (dNutData3 / 2)) ^ 2)
        ' Above, dDist is a² + b², a squared distance, with a = dNutData2 - dblHeight -
        ' dNutData3/2 - dNutData5 and b = dNutData1/2 - dNutData3 - dNutData5 - dNutData4/2.
        ' dHypotenuse = sqrt(dDist - r²), with r = dNutData5 + dNutData3/2, is the tangent length
        ' L to a circle of radius r; dDist below r² makes it NaN. dPhimax is a/b, the tangent of
        ' the centre line's angle.
        dPhimax = (dNutData2 - dblHeight - dNutData3 / 2 - dNutData5) _
             / (dNutData1 / 2 - dNutData3 - dNutData5 - dNutData4 / 2)
        dXMax = (dNutData5 + (dNutData3 / 2)) / dHypotenuse
        ' dPhi0 subtracts the tangent's offset angle atan(r/L) from the centre-line angle.
        ' Example: dNutData1 = 40, dNutData2 = 30, dblHeight = 5, dNutData3 = 4, dNutData4 = 8,
        ' dNutData5 = 3 give a = 20, b = 9, r = 5 and L = sqrt(481 - 25) ≈ 21.35. Then atan(2.222)
        ' ≈ 1.148 and atan(0.234) ≈ 0.230, so dPhi0 ≈ 0.918 rad (about 52.6°) and dPhi1 ≈ 2.224
        ' rad (about 127.4°).
        dPhi0 = Math.Atan(dPhimax) - Math.Atan(dXMax)
        dPhi1 = 3.14159265358979 - dPhi0 'used for arc in ellipse

        ' The arc ends L along direction dPhi0 from the offsets dblHeight and dNutData4/2. With
        ' the example, dXPos0 ≈ 30 - (16.97 + 5) ≈ 8.03 and dXPos1 ≈ 12.97 + 4 ≈ 16.97.
        dXPos0 = dNutData2 - (dHypotenuse * Math.Sin(dPhi0) + dblHeight)
        dXPos1 = dHypotenuse * Math.Cos(dPhi0) + dNutData4 / 2

        ' dXPos2 matches the X offset dNutData2 - dNutData3/2 later added to the thread shape's
        ' position.
        dXPos2 = dNutData2 - dNutData3 / 2
        ' The last segment runs Δx = dXPos2 - dXPos0 = L·sin(dPhi0) + dblHeight - dNutData3/2 in X
        ' and Δx/tan(dPhi0) in Y, so it keeps the direction set by dPhi0 up to x = dXPos2.
        dPX1 = dXPos1 - (dHypotenuse * Math.Sin(dPhi0) + dblHeight - dNutData3 / 2) / Math.Tan(dPhi0)

        objEllipses = objProfile.Components(DordaTra.EyeShapeComponentTypes.EyeEllipseComponent)
        Dim dblRatio As Double
        ' The arc angle is passed in degrees (dPhi1 converted from radians) with radius r, and the
        ' returned ratio is negated when the arc is added.
        dblRatio = GetEllipticalRatioFromAngle(dPhi1 * 180 / 3.14159265358979, dNutData5 + (dNutData3 / 2))
        objRect = objEllipses.Add

        ' The path is drawn on the negative Y side. It runs straight down by dNutData1/2 -
        ' dNutData3 - dNutData5, arcs to (dXPos0, -dXPos1), then follows the tangent line to
        ' (dXPos2, -dPX1).
        objRect.SetStartPoint(0, 0)
        objRect.AddLineTo(0, -(dNutData1 / 2 - dNutData3 - dNutData5))
        objRect.AddArcTo(dXPos0, -dXPos1, -dblRatio)
        objRect.AddLineTo(dXPos2, -dPX1)

        ' Update rebuilds the swept solid from the finished path, and then its size box is reset.
        ' The spun shapes below are separate shapes on objParent.
        objShape.Update()
        objShape.ResetSizeBox()

        'create the child of the revolve shape
        objShape = Shapes.Spin(objParent)
        ' The base solid is set to add material to the part rather than cut it.
        objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSolidComponent).Item(1).Variable( _
             DordaTra.EyeSolidComponentVariables.EyeShapeOperationType).Value = _
             DordaTra.EyeShapeOperationTypes.EyeAddShape

        If objShape.Components(DordaTra.EyeShapeComponentTypes.EyeExtrusionComponent).Count = 0 Then
            objNutBody = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeExtrusionComponent).Add
        Else
            objNutBody = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeExtrusionComponent).Item(1)
        End If

        If objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Count = 0 Then
            objNutBase = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Add
        Else
            objNutBase = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Item(1)
        End If

        'bring the base down to its parent
        objProfile = objNutBase.Profile
        ' The base starts from the caller's placement, shifted along X by dNutData2 - dblHeight -
        ' dNutData3/2. That is dblHeight short of the thread shape's shift below.
        SetPositionsEqual(tShapePosition, tPosition)
        tShapePosition.dblYRot = 1
        tShapePosition.dblXPos = tShapePosition.dblXPos + dNutData2 - dblHeight - dNutData3 / 2
        tShapePosition.dblRotAngle = vbICConv.ConvertUnits(objPage, 90, ICUnit.icuDegree, ICUnit.icuRadian)
        Shapes.SetPosition(objShape, tShapePosition)

        objRect = objProfile.Components(DordaTra.EyeShapeComponentTypes.EyeEllipseComponent).Add

        ' Closed stepped profile. Example: dblNominalSize 20, dblFlatWidth 30, dblHeight 5 give
        ' (0,0) → (11,0) → (11,5) → (15,5) → (15,10) → (0,10) → (0,0). The first dblHeight is 1
        ' unit wider than the nominal radius, and the second is at half the flat width.
        objRect.SetStartPoint(0, 0)
        objRect.AddLineTo(dblNominalSize / 2 + 1, 0)
        objRect.AddLineTo(dblNominalSize / 2 + 1, dblHeight)
        objRect.AddLineTo(dblFlatWidth / 2, dblHeight)
        objRect.AddLineTo(dblFlatWidth / 2, 2 * dblHeight)
        objRect.AddLineTo(0, 2 * dblHeight)
        objRect.AddLineTo(0, 0)

        '*************************  CREATE THE THREAD SHAPE *************************
        objShape = Shapes.Spin(objParent)

        If objShape.Components(DordaTra.EyeShapeComponentTypes.EyeExtrusionComponent).Count = 0 Then
            objNutBody = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeExtrusionComponent).Add
        Else
            objNutBody = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeExtrusionComponent).Item(1)
        End If

        If objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Count = 0 Then
            objNutBase = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Add
        Else
            objNutBase = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSweepComponent).Item(1)
        End If

        'get the profile
        objProfile = objNutBase.Profile

        'bring the base down to its parent
        SetPositionsEqual(tShapePosition, tPosition)
        ' tShapePosition is rebuilt from tPosition, so the base's X shift is not carried over; the
        ' thread shape is shifted by dNutData2 - dNutData3/2 instead.
        tShapePosition.dblYRot = 1
        tShapePosition.dblXPos = tShapePosition.dblXPos + dNutData2 - dNutData3 / 2
        tShapePosition.dblRotAngle = vbICConv.ConvertUnits(objPage, 90, ICUnit.icuDegree, ICUnit.icuRadian)
        Shapes.SetPosition(objShape, tShapePosition)

        objChild = objProfile.Components(DordaTra.EyeShapeComponentTypes.EyeEllipseComponent).Add

        ' Closed four-sided profile: from the nominal radius out to half the flat width at Y = 0,
        ' then to dNutData4/2 and back to the nominal radius at Y = -dblHeight.
        objChild.SetStartPoint(dblNominalSize / 2, 0)
        objChild.AddLineTo(dblFlatWidth / 2, 0)
        objChild.AddLineTo(dNutData4 / 2, -(dblHeight))
        objChild.AddLineTo(dblNominalSize / 2, -(dblHeight))
        objChild.AddLineTo(dblNominalSize / 2, 0)  'Close the profile
        '*************************  END OF CREATE THE THREAD SHAPE *************************
        Utils.SetSurfaceFinish(objParent, intFinish)
        ' The parent gets intFinish (0 when omitted) through Utils.SetSurfaceFinish. The thread
        ' shape, the last one created, gets the unqualified SetSurfaceFinish with threads per
        ' inch, nominal size, half the flat width twice and half the height.
        SetSurfaceFinish(objShape, dblThreadsPerInch, dblNominalSize, dblFlatWidth / 2, dblFlatWidth / 2, dblHeight / 2)

    End Sub


End Module
