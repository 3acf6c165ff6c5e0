' Builds a standard hexagon nut as an extruded solid under a parent shape. The body's anchor,
' depth and profile components are fetched or created, the body is positioned, and a hexagon
' outline and a central hole outline are drawn into one profile. Surface finish is then applied to
' the parent and to the body. Finally two head-reshaping cuts with the same dimensions are added:
' one at the top face and one at the bottom face, turned 180 degrees.
Imports System.Math
Imports DordaTra
Imports ICAOCommon.UnitUtils.ICUnit

Partial Module Nuts

    ''' <summary>
    ''' dblFlatWidth is the distance across flats and dblHeight becomes the extrusion depth;
    ''' intFinish defaults to no finish adjustment.
    ''' </summary>
    Public Sub CreateStandard(ByVal objParent As Object, _
                              ByVal dblFlatWidth As Double, _
                              ByVal dblHeight As Double, _
                              ByVal dblNominalSize As Double, _
                              ByVal dblThreadsPerInch As Double, _
                              ByRef tPosition As typShapeOrientation, _
                     Optional ByVal intFinish As Short = FinishAdjust.icFinishNoAdjust)

        Dim ICUtils As New ICAOCommon.UnitUtils
        Dim tmpBody As Object
        Dim tmpBoss As Object
        Dim tmpLoft As Object
        Dim tmpLine As Object
        Dim tmpProfile As Object
        Dim tmpHex As Object
        Dim tmpHole As Object
        Dim tmpTop As typShapeOrientation
        Dim tmpBottom As typShapeOrientation

        ' Distance from the hexagon's centre to each corner, derived from the across-flats width.
        Dim dblHexCord As Double

        'Create the body
        tmpBody = Shapes.Extrude(objParent)
        tmpBody.Name = My.Resources.IDS_SN_STANDARD_NUT

        ' Get-or-create: if the body already has this component, the first item (index 1) is
        ' reused, so an existing extrusion does not gain duplicates; the profile blocks below
        ' follow the same rule.
        If tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidPositionAndAnchor).Count = 0 Then
            tmpBoss = tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidPositionAndAnchor).Add
        Else
            tmpBoss = tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidPositionAndAnchor).Item(1)
        End If

        ' Anchor location and both offsets are forced to 0, overriding any values a reused
        ' component held.
        tmpBoss.Variable(EyePositionAndAnchorComponentVariables.eyeCmpPositionAnchor_AnchorLocation).Value = 0
        tmpBoss.Variable(EyePositionAndAnchorComponentVariables.eyeCmpPositionAnchor_XOffset).Value = 0
        tmpBoss.Variable(EyePositionAndAnchorComponentVariables.eyeCmpPositionAnchor_YOffset).Value = 0

        If tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidProfile).Count = 0 Then
            tmpLoft = tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidProfile).Add
        Else
            tmpLoft = tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidProfile).Item(1)
        End If

        ' The extrusion depth is the nut height.
        tmpLoft.Variable(EyeSolidComponentVariables.eyeCmpSolidProfile_Depth).Value = dblHeight

        If tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidComplexProfile).Count = 0 Then
            tmpLine = tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidComplexProfile).Add
        Else
            tmpLine = tmpBody.Components(EyeShapeComponentTypes.eyeCmpSolidComplexProfile).Item(1)
        End If

        'Access the profile
        tmpProfile = tmpLine.Profile

        'Position the shape
        Call Shapes.SetPosition(tmpBody, tPosition)

        'Add the edges to the hex
        tmpHex = tmpProfile.Components(EyeShapeComponentTypes.eyeCmpShapeWireframe).Add

        'Set the cord
        dblHexCord = (1 / Cos(0.5235987755982984)) * (dblFlatWidth / 2)

        'Start draw the hex
        Call tmpHex.SetStartPoint(0, dblHexCord)
        ' The angle is pi/6 radians (30 degrees), so x = cord·cos30 = half the flat width. For
        ' dblFlatWidth 1.0 the cord is about 0.5774 and the corners run (0, 0.5774), (0.5,
        ' 0.2887), (0.5, -0.2887), (0, -0.5774), (-0.5, -0.2887), (-0.5, 0.2887) and close at the
        ' start, giving vertical flats 1.0 apart.
        Call tmpHex.AddLineTo((dblHexCord) * Cos(0.5235987755982984), (dblHexCord) * Sin(0.5235987755982984))
        Call tmpHex.AddLineTo((dblHexCord) * Cos(0.5235987755982984), -((dblHexCord) * Sin(0.5235987755982984)))
        Call tmpHex.AddLineTo(0, -(dblHexCord))
        Call tmpHex.AddLineTo(-((dblHexCord) * Cos(0.5235987755982984)), -((dblHexCord) * Sin(0.5235987755982984)))
        Call tmpHex.AddLineTo(-((dblHexCord) * Cos(0.5235987755982984)), (dblHexCord) * Sin(0.5235987755982984))
        Call tmpHex.AddLineTo(0, dblHexCord)

        'Add the hole
        tmpHole = tmpProfile.Components(EyeShapeComponentTypes.eyeCmpShapeWireframe).Add

        'Draw the hole
        Call tmpHole.SetStartPoint(0, 0)
        ' The hole shares the hexagon's centre and is given half the nominal size.
        Call tmpHole.AddEllipse(0, 0, (dblNominalSize / 2))

        'Set the surface finish on the part
        Call Utils.SetSurfaceFinish(objParent, intFinish)

        ' The module's own overload receives half the flat width, half the corner distance and
        ' half the height.
        Call SetSurfaceFinish(tmpBody, dblThreadsPerInch, _
                              dblNominalSize, dblFlatWidth / 2, _
                              (dblHexCord / 2), (dblHeight / 2))

        'Get the surface position
        Call Shapes.SetPositionsEqual(tmpTop, tPosition)

        'Set the top surface position
        tmpTop.dblZpos = tmpTop.dblZpos + dblHeight

        ' The top cutter sits at the nut position raised by dblHeight and spans the across-corners
        ' width (twice the cord).
        Call Heads.CreateHeadReshaping(objParent, _
                                       dblFlatWidth, _
                                       (dblHexCord * 2), _
                                       30, _
                                       tmpTop)

        'Set the bottom position equal to the nut position
        Call Shapes.SetPositionsEqual(tmpBottom, tPosition)

        'Rotate the bottom cutter 180 degrees
        tmpBottom.dblXRot = 1
        ' dblXRot = 1 picks the X axis, and 180 degrees is converted to radians, so the bottom
        ' cutter faces the underside.
        tmpBottom.dblRotAngle = ICUtils.ConvertUnits(objPage, 180, _icDegrees, _icRadians)

        ' The same dimensions as the top cut keep both faces shaped alike.
        Call Heads.CreateHeadReshaping(objParent, _
                                       dblFlatWidth, _
                                       (dblHexCord * 2), _
                                       30, _
                                       tmpBottom)

    End Sub

End Module
