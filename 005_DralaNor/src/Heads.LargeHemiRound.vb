' Builds bolt-head solids under a parent object from the given dimensions and from the shared
' UIHelper.m_BoltData. The hemi-round and nib builders follow the same order: obtain a shape,
' fetch or add its components, position it, draw a closed half-section profile, then call Update
' and ResetSizeBox. Composite heads are built by calling other builders with copies of the
' caller's orientation, each shifted along one axis. The eye head combines a sphere with one
' central hole and two side holes.
Option Strict Off
Option Explicit On

Imports System.Math
Imports DordaTra

Partial Module Heads

    ''' <summary>
    ''' Returns the flat width as the head diameter and the apex position, so the caller can stack
    ''' the next part on top.
    ''' </summary>
    Public Function CreateLargeHemiRound(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dCylinderHeight As Double, ByVal dInDistance As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, ByVal bLarge As Boolean) As Heads.typHeadData

        Dim spin
        Dim i
        Dim j
        Dim k
        Dim ExtendedBoss
        Dim ExtendProfile
        Dim dblHalfAngle As Double
        Dim dblHalfHeight As Double

        spin = Shapes.Spin(objParent)
        If bLarge = True Then
            spin.Name = My.Resources.IDS_SN_LARGE_HEMI_ROUND_SHAPE
        Else
            spin.Name = My.Resources.IDS_SN_SMALL_HEMI_ROUND_SHAPE
        End If

        ' Each of the three component types reuses its first existing component or adds one, so a
        ' shape that already has them gets no duplicates.
        If spin.Components(CType(5, EyeShapeComponentTypes)).Count = 0 Then
            i = spin.Components(CType(5, EyeShapeComponentTypes)).Add
        Else
            i = spin.Components(CType(5, EyeShapeComponentTypes)).Item(1)
        End If

        If spin.Components(CType(14, EyeShapeComponentTypes)).Count = 0 Then
            j = spin.Components(CType(14, EyeShapeComponentTypes)).Add
        Else
            j = spin.Components(CType(14, EyeShapeComponentTypes)).Item(1)
        End If

        If spin.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
            k = spin.Components(CType(15, EyeShapeComponentTypes)).Add
        Else
            k = spin.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If

        ExtendedBoss = k.Profile
        Shapes.SetPosition(spin, tPosition)
        ' The profile must be added to the profile of the third component before any points are
        ' drawn into it.
        ExtendProfile = ExtendedBoss.Components(CType(3, EyeShapeComponentTypes)).Add

        Dim tworientation As Globals_Renamed.typShapeOrientation, typreturnData As Heads.typHeadData

        ' The dome of height h = dblHeadHeight - dCylinderHeight over half-width w lies on a
        ' circle of radius R = (w² + h²) / (2h), whose centre is R - h below the chord. The result
        ' is atan(w / (R - h)) in degrees. Example: width 10, head 4, cylinder 1 gives w = 5, h =
        ' 3, R ≈ 5.667 and angle ≈ 61.9°. h must be non-zero.
        dblHalfAngle = Atan((dblFlatWidth / 2) / ((((dblFlatWidth * dblFlatWidth / 4) + ((dblHeadHeight - dCylinderHeight) * (dblHeadHeight - dCylinderHeight))) / (dblHeadHeight - dCylinderHeight) / 2) - dblHeadHeight + dCylinderHeight)) * 180 / 3.14159265358979

        ' The same radius R is passed with the half-angle, and the result becomes the arc
        ' parameter below.
        dblHalfHeight = Washers.GetEllipticalRatioFromAngle(dblHalfAngle, (dblFlatWidth * dblFlatWidth / 4 + ((dblHeadHeight - dCylinderHeight) * (dblHeadHeight - dCylinderHeight))) / (dblHeadHeight - dCylinderHeight) / 2)

        ' The closed outline runs out along the base at dInDistance, up the cylindrical side, arcs
        ' back to x = 0 at the apex, then down the x = 0 edge.
        ExtendProfile.SetStartPoint(0, dInDistance)
        ExtendProfile.AddLineTo(dblFlatWidth / 2, dInDistance)
        ExtendProfile.AddLineTo(dblFlatWidth / 2, dInDistance + dCylinderHeight)
        ' The sign of the arc parameter is negated.
        ExtendProfile.AddArcTo(0, dblHeadHeight + dInDistance, -dblHalfHeight)
        ExtendProfile.AddLineTo(0, dInDistance)

        ' The orientation is applied again through a copy, and that copy also seeds the returned
        ' top position.
        Shapes.SetPositionsEqual(tworientation, tPosition)
        Shapes.SetPosition(spin, tworientation)

        spin.Update()
        spin.ResetSizeBox()

        ' The head's top is its apex, dInDistance + dblHeadHeight above the given position.
        typreturnData.dblHeadDiameter = dblFlatWidth
        Shapes.SetPositionsEqual(typreturnData.tPositionAtTop, tworientation)
        typreturnData.tPositionAtTop.dblZpos = typreturnData.tPositionAtTop.dblZpos + dInDistance + dblHeadHeight
        Return typreturnData

    End Function

    Public Function CreateHemiRoundWithNib(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
        Dim dblDia As Double
        Dim dblBaseHeight As Double
        Dim dblHoleDia As Double
        Dim dblHoleLen As Double
        Dim dblNibWidth As Double
        Dim tNibPosition As Globals_Renamed.typShapeOrientation
        Dim tHoleNibPosition As Globals_Renamed.typShapeOrientation
        Dim dblNibHeight As Double

        dblDia = UIHelper.m_BoltData.m_DiaMid
        dblHoleLen = UIHelper.m_BoltData.m_HoleLen
        dblHoleDia = UIHelper.m_BoltData.m_HoleDia
        dblBaseHeight = UIHelper.m_BoltData.m_LenEnd

        ' Chord of a circle of radius D cut at distance D - h from its centre. Example: D = 10, h
        ' = 4 gives 2·√(100 - 36) = 16.
        dblNibWidth = 2 * Math.Sqrt(dblDia * dblDia - (dblDia - dblHeadHeight) * (dblDia - dblHeadHeight))

        ' The head is dropped by m_LenEnd and the nib by m_HoleLen below the given position. All
        ' other orientation fields are copied unchanged.
        tNibPosition.dblRotAngle = tPosition.dblRotAngle
        tNibPosition.dblXPos = tPosition.dblXPos
        tNibPosition.dblXRot = tPosition.dblXRot
        tNibPosition.dblYPos = tPosition.dblYPos
        tNibPosition.dblYRot = tPosition.dblYRot
        tNibPosition.dblZpos = tPosition.dblZpos - dblBaseHeight
        tNibPosition.dblZRot = tPosition.dblZRot

        tHoleNibPosition.dblRotAngle = tPosition.dblRotAngle
        tHoleNibPosition.dblXPos = tPosition.dblXPos
        tHoleNibPosition.dblXRot = tPosition.dblXRot
        tHoleNibPosition.dblYPos = tPosition.dblYPos
        tHoleNibPosition.dblYRot = tPosition.dblYRot
        tHoleNibPosition.dblZpos = tPosition.dblZpos - dblHoleLen
        tHoleNibPosition.dblZRot = tPosition.dblZRot

        CreateHemiRound(objParent, dblFlatWidth, dblHeadHeight, dblDia, dblBaseHeight, tNibPosition)
        ' The computed nib width becomes the flat width here, m_HoleLen becomes the nib height,
        ' and m_HoleDia arrives as dblNibWidth.
        CreateNibSecond(objParent, dblNibWidth, dblHeadHeight, dblHoleLen, dblHoleDia, UIHelper.m_BoltData.m_DiaEnd, tHoleNibPosition)

    End Function

    Public Function CreateNibSecond(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblNibHeigth As Double, ByVal dblNibWidth As Double, ByVal dblEndDia As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)

        Dim extrude
        Dim i
        Dim j
        Dim k
        Dim ExtendedBoss
        Dim ExtendProfile
        Dim tNibPosition As Globals_Renamed.typShapeOrientation
        Dim objUnitUtils As New ICAOCommon.UnitUtils


        extrude = Shapes.Extrude(objParent)
        extrude.Name = My.Resources.IDS_SN_NIB_SECOND_SHAPE

        If extrude.Components(CType(5, EyeShapeComponentTypes)).Count = 0 Then
            i = extrude.Components(CType(5, EyeShapeComponentTypes)).Add
        Else
            i = extrude.Components(CType(5, EyeShapeComponentTypes)).Item(1)
        End If
        i.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = 0
        i.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = 0
        i.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = 0

        If extrude.Components(CType(14, EyeShapeComponentTypes)).Count = 0 Then
            j = extrude.Components(CType(14, EyeShapeComponentTypes)).Add
        Else
            j = extrude.Components(CType(14, EyeShapeComponentTypes)).Item(1)
        End If
        ' The value received as dblNibWidth is written to variable 55 of the second component, and
        ' half of it later shifts the shape along Y.
        j.Variable(CType(55, EyeSolidComponentVariables)).Value = dblNibWidth

        If extrude.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
            k = extrude.Components(CType(15, EyeShapeComponentTypes)).Add
        Else
            k = extrude.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If

        ExtendedBoss = k.Profile
        Shapes.SetPosition(extrude, tPosition)
        ExtendProfile = ExtendedBoss.Components(CType(3, EyeShapeComponentTypes)).Add

        ' Trapezoidal half-section from the end radius at the base to half the flat width less 0.5
        ' at the top. Example: end diameter 8, flat width 16, height 5 gives (0,0), (4,0),
        ' (7.5,5), (0,5).
        ExtendProfile.SetStartPoint(0, 0)
        ExtendProfile.AddLineTo(dblEndDia / 2, 0)
        ExtendProfile.AddLineTo(((dblFlatWidth / 2) - 0.5), dblNibHeigth)
        ExtendProfile.AddLineTo(0, dblNibHeigth)
        ExtendProfile.AddLineTo(0, 0)


        ' Re-orients the finished profile by a 90° rotation about X, converted to radians for the
        ' page, and moves it along Y before the update.
        Shapes.SetPositionsEqual(tNibPosition, tPosition)
        tNibPosition.dblXRot = 1
        tNibPosition.dblRotAngle = objUnitUtils.ConvertUnits(Globals_Renamed.objPage, 90, ICAOCommon.UnitUtils.ICUnit.icArcDegrees, ICAOCommon.UnitUtils.ICUnit.icRadians)
        tNibPosition.dblYPos += dblNibWidth / 2
        Shapes.SetPosition(extrude, tNibPosition)

        extrude.Update()
        extrude.ResetSizeBox()

    End Function

    Public Function CreateEyeHead(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)

        Dim dblDia As Double, dblLen As Double
        Dim dblHoleDia As Double
        Dim tLeftPosition As Globals_Renamed.typShapeOrientation
        Dim tRightPosition As Globals_Renamed.typShapeOrientation

        ' The sphere and the central hole both take the given position. The hole uses m_DiaMid as
        ' its diameter and the flat width as its length.
        CreateSphere(objParent, dblFlatWidth, tPosition)
        dblDia = UIHelper.m_BoltData.m_DiaMid


        Hole.CreateHole(objParent, dblDia, dblFlatWidth, tPosition)
        ' Side holes take diameter √(W² - H²) and length W/2 - H/2, which requires W ≥ H. Example:
        ' W = 20, H = 12 gives diameter 16 and length 4.
        dblHoleDia = Sqrt(dblFlatWidth * dblFlatWidth - dblHeadHeight * dblHeadHeight)
        dblLen = (dblFlatWidth / 2) - (dblHeadHeight / 2)

        tLeftPosition.dblRotAngle = tPosition.dblRotAngle
        ' Each side hole is centred len/2 + H/2 + 4 from the centre along X, mirrored left and
        ' right. With the values above this is 12.
        tLeftPosition.dblXPos = tPosition.dblXPos - dblLen / 2 - dblHeadHeight / 2 - 4
        tLeftPosition.dblXRot = tPosition.dblXRot
        tLeftPosition.dblYPos = tPosition.dblYPos
        tLeftPosition.dblYRot = tPosition.dblYRot
        tLeftPosition.dblZpos = tPosition.dblZpos
        tLeftPosition.dblZRot = tPosition.dblZRot

        Hole.CreateHole(objParent, dblHoleDia, dblLen, tLeftPosition)

        tRightPosition.dblRotAngle = tPosition.dblRotAngle
        tRightPosition.dblXPos = tPosition.dblXPos + dblLen / 2 + dblHeadHeight / 2 + 4
        tRightPosition.dblXRot = tPosition.dblXRot
        tRightPosition.dblYPos = tPosition.dblYPos
        tRightPosition.dblYRot = tPosition.dblYRot
        tRightPosition.dblZpos = tPosition.dblZpos
        tRightPosition.dblZRot = tPosition.dblZRot


        Hole.CreateHole(objParent, dblHoleDia, dblLen, tRightPosition)

    End Function

End Module
