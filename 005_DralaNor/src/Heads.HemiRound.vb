' Builds bolt-head solids inside a parent shape: one nib and hemispherical round heads, some
' followed by a square neck. Every builder creates its shape with Shapes.Extrude or Shapes.Spin,
' then gets or adds its position, solid and cross-section components. It then draws a closed line
' profile on the cross-section sketch and finishes with Update and ResetSizeBox. Hole diameter,
' hole length and mid diameter come from the shared UIHelper.m_BoltData. The square-neck wrappers
' build the head first and the neck second, both with the same tPosition.
Imports DordaTra
Imports ICAOCommon
Imports VB = Microsoft.VisualBasic

Partial Module Heads


#Region "Nib"

    ''' <summary>
    ''' Extrudes a closed five-point profile, rotates it 90 degrees about X and raises it by half
    ''' the hole diameter. dInDia sets the width of the bottom edge and dFinHeight the length of the
    ''' slanted edge. dblAngle is the included angle in degrees.
    ''' </summary>
    Public Function CreateOneNib(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblAngle As Double, _
                ByRef dInDia As Double, ByRef dFinHeight As Double, ByVal tPosition As Globals_Renamed.typShapeOrientation) As Object

        Dim oneNibShape As Object
        Dim anchorComp As Object
        Dim shpComp As Object
        Dim csComp As Object
        Dim sktProfile As Object
        Dim sktComp As Object
        Dim oUnits As New UnitUtils

        Dim tExtShapePosiiton As Globals_Renamed.typShapeOrientation
        'Extrude the nib shape onto the parent shape'
        oneNibShape = Shapes.Extrude(objParent)
        oneNibShape.Name = My.Resources.IDS_SN_ONE_NIB_SHAPE

        'Get or add a position component
        If oneNibShape.Components(EyeShapeComponentTypes.PositionAndAnchorComponent).Count() = 0 Then
            anchorComp = oneNibShape.Components(EyeShapeComponentTypes.PositionAndAnchorComponent).Add()
        Else
            anchorComp = oneNibShape.Components(EyeShapeComponentTypes.PositionAndAnchorComponent).Item(1) 'there can be only one'
        End If

        'Reset the position
        anchorComp.Variable(EyePositionAndAnchorComponentVariables.XPos).Value = 0
        anchorComp.Variable(EyePositionAndAnchorComponentVariables.YPos).Value = 0
        anchorComp.Variable(EyePositionAndAnchorComponentVariables.ZPos).Value = 0

        'Get or add an extrusion component
        If oneNibShape.Components(EyeShapeComponentTypes.SolidComponent).Count = 0 Then
            shpComp = oneNibShape.Components(EyeShapeComponentTypes.SolidComponent).Add()
        Else
            shpComp = oneNibShape.Components(EyeShapeComponentTypes.SolidComponent).Item(1)
        End If

        ' The extrusion depth equals the hole diameter, so the nib is exactly as thick as the hole
        ' is wide.
        shpComp.Variable(EyeSolidComponentVariables.ExtrudeLengthVariable).Value = UIHelper.m_BoltData.m_HoleDia

        'Get or add a cross section component'
        If oneNibShape.Components(EyeShapeComponentTypes.CrossSectionComponent).Count = 0 Then
            csComp = oneNibShape.Components(EyeShapeComponentTypes.CrossSectionComponent).Add()
        Else
            csComp = oneNibShape.Components(EyeShapeComponentTypes.CrossSectionComponent).Item(1)
        End If

        sktProfile = csComp.Profile

        ' The shape is positioned with the caller's orientation before the profile is drawn; it is
        ' repositioned with the rotated copy at the end.
        Shapes.SetPosition(oneNibShape, tPosition)

        'Draw the line component'
        sktComp = sktProfile.Components(EyeShapeComponentTypes.LineComponent).Add()

        Dim dblR As Double
        Dim dblX As Double
        Dim dblY As Double
        Dim dblAngleOfExtrusion As Double

        ' The slant angle in radians is 80 degrees minus half of dblAngle. For dblAngle 90 it is
        ' 35 degrees. At dblAngle 160 it is zero, so the sine divisor below is zero and the Double
        ' results become infinite.
        dblAngleOfExtrusion = (80 * 3.14159265358979 / 180) - (dblAngle * (3.14159265358979 / 180) / 2)
        ' dFinHeight / sin(slant) is the slant length, split by a fixed 10 degree tilt. With
        ' dFinHeight 1 and dblAngle 90, the length is 1.743. That gives dblR ≈ 1.717 horizontally
        ' and dblX ≈ 0.303 vertically.
        dblR = dFinHeight / Math.Sin(dblAngleOfExtrusion) * Math.Cos(10 * 3.14159265358979 / 180)
        dblX = dFinHeight / Math.Sin(dblAngleOfExtrusion) * Math.Sin(10 * 3.14159265358979 / 180)

        ' Height of the top edge: half the width difference divided by tan(dblAngle/2). With
        ' dblFlatWidth 10, dInDia 4 and dblAngle 90, it is 3 / tan 45° = 3. At dblAngle 0 the
        ' tangent is zero and the Double result is infinite, or NaN when the widths are equal.
        dblY = (dblFlatWidth - dInDia) / 2 / Math.Tan(dblAngle * (3.14159265358979 / 180) / 2)

        ' The profile runs from the origin to the inner-diameter edge, up the slanted fin to C,
        ' out to the flat width at D, back to the axis at E and closed at A.
        sktComp.SetStartPoint(0, 0)
        sktComp.AddLineTo(dInDia / 2, 0)
        sktComp.AddLineTo((dInDia / 2) + dblR, dblX) 'C
        sktComp.AddLineTo(dblFlatWidth / 2, dblY) 'D
        sktComp.AddLineTo(0, dblY) 'E
        sktComp.AddLineTo(0, 0) 'A

        'Rotate the shape 90 about X and offset it by half the hole diameter'
        Shapes.SetPositionsEqual(tExtShapePosiiton, tPosition)
        tExtShapePosiiton.dblXRot = 1
        ' The rotation angle is given in degrees and converted to radians against the current
        ' page's units.
        tExtShapePosiiton.dblRotAngle = oUnits.ConvertUnits(Globals_Renamed.objPage, 90, UnitUtils.ICUnit.icDegrees, UnitUtils.ICUnit.icRadians)
        ' The rotation axis is set to X only. The Y offset is half the extrusion depth set above.
        tExtShapePosiiton.dblYPos = tExtShapePosiiton.dblYPos + (UIHelper.m_BoltData.m_HoleDia / 2)
        Shapes.SetPosition(oneNibShape, tExtShapePosiiton)

        oneNibShape.Update()
        oneNibShape.ResetSizeBox()

    End Function

#End Region

#Region "    Hemi Round"
    ''' <summary>
    ''' Builds a hemispherical head with m_DiaMid as the sphere radius and m_HoleDia as the
    ''' profile's base height. It then adds a square neck sized by m_HoleLen and m_HoleDia.
    ''' </summary>
    Public Function CreateHemiRoundSquareNeck(ByVal objParent As Object, ByVal dblFlatWidth As Double, _
                            ByVal dblHeadHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
        Dim dblHeight1 As Double
        Dim dblRad As Double
        Dim dblRad2 As Double


        dblHeight1 = UIHelper.m_BoltData.m_DiaMid
        dblRad = UIHelper.m_BoltData.m_HoleDia
        dblRad2 = UIHelper.m_BoltData.m_HoleLen
        ' The head is built first and then the neck, both placed by the same tPosition.
        Call CreateHemiRound(objParent, dblFlatWidth, dblHeadHeight, dblHeight1, dblRad, tPosition)
        Call CreateSquareNeck(objParent, dblRad2, dblRad, tPosition)

    End Function
    ''' <summary>
    ''' Spins a profile into a spherical cap of height dblHeadHeight cut from a sphere of radius
    ''' dblRadius. The profile sits dInDistance above the sketch origin.
    ''' </summary>
    Public Function CreateHemiRound(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, _
                             ByVal dblRadius As Double, ByVal dInDistance As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)


        Dim hemiShape As Object
        Dim anchorComp As Object
        Dim shpComp As Object
        Dim csComp As Object
        Dim sktProfile As Object
        Dim sktComp As Object
        Dim tHemiShapePosition As Globals_Renamed.typShapeOrientation

        Dim dxEndOfLine1 As Double
        Dim dblRadiusYAxis As Double
        Dim dblRadiusAngle As Double


        hemiShape = Shapes.Spin(objParent)
        hemiShape.Name = My.Resources.IDS_SN_HEMI_ROUND_SHAPE
        'Get or add a position component'
        If hemiShape.Components(EyeShapeComponentTypes.PositionAndAnchorComponent).Count = 0 Then
            anchorComp = hemiShape.Components(EyeShapeComponentTypes.PositionAndAnchorComponent).Add()
        Else
            anchorComp = hemiShape.Components(EyeShapeComponentTypes.PositionAndAnchorComponent).Item(1)
        End If

        'Get or add a solid component
        If hemiShape.Components(EyeShapeComponentTypes.SolidComponent).Count = 0 Then
            shpComp = hemiShape.Components(EyeShapeComponentTypes.SolidComponent).Add()
        Else
            shpComp = hemiShape.Components(EyeShapeComponentTypes.SolidComponent).Item(1)
        End If

        'Get or add a cross section component
        If hemiShape.Components(EyeShapeComponentTypes.CrossSectionComponent).Count = 0 Then
            csComp = hemiShape.Components(EyeShapeComponentTypes.CrossSectionComponent).Add()
        Else
            csComp = hemiShape.Components(EyeShapeComponentTypes.CrossSectionComponent).Item(1)
        End If

        sktProfile = csComp.Profile

        '1'  Position the profile using a local parent shape.
        Shapes.SetPosition(hemiShape, tPosition)

        'Add a Line component to the profile.
        sktComp = sktProfile.Components(EyeShapeComponentTypes.LineComponent).Add()

        '2'  Taking the sketch plane as reference level, construct the shape
        dxEndOfLine1 = Math.Sqrt((dblRadius * dblRadius) - ((dblRadius - dblHeadHeight) * (dblRadius - dblHeadHeight)))
        ' dxEndOfLine1 is the cap's base half-width, sqrt(r² − (r − h)²). With r 10 and h 4 it is
        ' sqrt(100 − 36) = 8, and the angle here is atan(8/6) ≈ 53.13 degrees. When h equals r the
        ' divisor is zero and Atan of +Infinity gives 90 degrees. When h exceeds 2r the square
        ' root is NaN.
        dblRadiusAngle = ((Math.Atan((dxEndOfLine1) / (dblRadius - dblHeadHeight))) * 180) / (3.14159265358979)
        ' The angle in degrees and the radius are passed in; the result is negated and used as the
        ' third argument of AddArcTo.
        dblRadiusYAxis = Washers.GetEllipticalRatioFromAngle(dblRadiusAngle, dblRadius)

        ' The profile is a closed region: a base line along the sketch X axis, an arc up to the
        ' spin axis at height h + dInDistance, and a line back down the axis.
        sktComp.SetStartPoint(0, dInDistance)
        sktComp.AddLineTo(dxEndOfLine1, dInDistance)
        sktComp.AddArcTo(0, dblHeadHeight + dInDistance, -dblRadiusYAxis)
        sktComp.AddLineTo(0, dInDistance)

        'Reposition the shape
        Shapes.SetPositionsEqual(tHemiShapePosition, tPosition)
        Shapes.SetPosition(hemiShape, tHemiShapePosition)

        hemiShape.Update()
        hemiShape.ResetSizeBox()

    End Function

    ''' <summary>
    ''' Like CreateHemiRoundSquareNeck, except the head comes from CreateLargeHemiRound, which gets
    ''' a derived height and True.
    ''' </summary>
    Public Function CreateLargeHemiRoundSquareNeck(ByVal objParent As Object, ByVal dblFlatWidth As Double, _
                           ByVal dblHeadHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
        Dim dblHeight1 As Double
        Dim dblRad As Double
        Dim dblRad2 As Double


        dblRad = UIHelper.m_BoltData.m_HoleDia
        dblRad2 = UIHelper.m_BoltData.m_HoleLen
        ' The fourth argument is a tenth of the head height, so a dblHeadHeight of 5 passes 0.5.
        dblHeight1 = 0.1 * dblHeadHeight
        Call CreateLargeHemiRound(objParent, dblFlatWidth, dblHeadHeight, dblHeight1, dblRad, tPosition, True)
        Call CreateSquareNeck(objParent, dblRad2, dblRad, tPosition)
    End Function

#End Region


End Module
