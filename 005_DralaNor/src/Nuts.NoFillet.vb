Option Strict Off
Option Explicit On

Imports ICAOCommon
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports DralaNor.Globals_Renamed
Imports ComponentType = DordaTra.EyeShapeComponentTypes
Imports ModifierStartVariable = DordaTra.EyePositionAndAnchorComponentVariables
Imports DefineValueVariable = DordaTra.EyeSolidComponentVariables

Partial Module Nuts

#Region "Standard Nut"

    ''' <summary>
    ''' Builds a plain hexagonal nut as one extrusion of height dblHeight. The outline is a hexagon
    ''' with a hole, placed at tPosition, then given a finish.
    ''' </summary>
    Public Sub CreateNoFillet(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeight As Double, ByVal dblNominalSize As Double, ByVal dblThreadsPerInch As Double, ByRef tPosition As typShapeOrientation, Optional ByVal intFinish As Short = 0)


        Dim oUtils As UnitUtils
        'UPGRADE_NOTE: Object e may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim e As Object
        'UPGRADE_NOTE: Object i may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim i As Object
        'UPGRADE_NOTE: Object j may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim j As Object
        'UPGRADE_NOTE: Object m may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim m As Object
        'UPGRADE_NOTE: Object n may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim n As Object
        'UPGRADE_NOTE: Object o may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim o As Object
        'UPGRADE_NOTE: Object p may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim p As Object
        Dim dblActualSize As Double

        oUtils = New UnitUtils

        e = Shapes.Extrude(objParent)
        e.Name = My.Resources.IDS_SN_STANDARD_NUT
        ' Uses the first existing start component if there is one, and adds one only when none
        ' exist, so repeated setup never stacks a second one.
        If e.Components(ComponentType.ModifierStart).Count = 0 Then
            p = e.Components(ComponentType.ModifierStart).Add
        Else
            p = e.Components(ComponentType.ModifierStart).Item(1)
        End If
        ' Sets the start offset to zero so the extrusion begins at the sketch plane, and tPosition
        ' alone places the nut.
        p.Variable(ModifierStartVariable.X).Value = 0
        p.Variable(ModifierStartVariable.Y).Value = 0
        p.Variable(ModifierStartVariable.Z).Value = 0


        If e.Components(ComponentType.DefineValue).Count = 0 Then
            i = e.Components(ComponentType.DefineValue).Add
        Else
            i = e.Components(ComponentType.DefineValue).Item(1)
        End If
        ' The extrusion depth is the nut height.
        i.Variable(DefineValueVariable.dblHEIGHT).Value = dblHeight

        If e.Components(ComponentType.Sketch).Count = 0 Then
            j = e.Components(ComponentType.Sketch).Add
        Else
            j = e.Components(ComponentType.Sketch).Item(1)
        End If
        m = j.Profile

        Shapes.SetPosition(e, tPosition)

        n = m.Components(ComponentType.Line).Add
        ' Circumradius of the hexagon: the distance across flats is halved to get the apothem,
        ' then divided by cos 30°. For example, a flat width of 0.75 gives 0.375 / 0.8660 ≈
        ' 0.4330.
        dblActualSize = 1 / Cos(30 / 360 * (2 * PI)) * (dblFlatWidth / 2)
        ' The hexagon starts at the top corner and is traced clockwise. The x coordinate R·cos 30°
        ' equals dblFlatWidth / 2, so the two flats are vertical at ±dblFlatWidth / 2.
        n.SetStartPoint(0, dblActualSize)
        n.AddLineTo(dblActualSize * Cos(30 / 360 * (2 * PI)), dblActualSize * Sin(30 / 360 * (2 * PI)))
        n.AddLineTo(dblActualSize * Cos(30 / 360 * (2 * PI)), -(dblActualSize * Sin(30 / 360 * (2 * PI))))
        n.AddLineTo(0, -dblActualSize)
        n.AddLineTo(-(dblActualSize * Cos(30 / 360 * (2 * PI))), -(dblActualSize * Sin(30 / 360 * (2 * PI))))
        n.AddLineTo(-(dblActualSize * Cos(30 / 360 * (2 * PI))), dblActualSize * Sin(30 / 360 * (2 * PI)))
        ' Returning to the start point closes the outline so the profile can be extruded.
        n.AddLineTo(0, dblActualSize)

        ' This second contour sits inside the hexagon and forms the hole. Its radius is
        ' dblNominalSize / 2, so it must stay below dblFlatWidth / 2 or it will cut through the
        ' flats.
        o = m.Components(ComponentType.Line).Add
        o.SetStartPoint(0, 0)
        o.AddEllipse(0, 0, dblNominalSize / 2)

        Utils.SetSurfaceFinish(objParent, intFinish)
        ' Passes half of the nominal size, flat width, circumradius and height, not the full
        ' values.
        SetSurfaceFinish(e, dblThreadsPerInch, dblNominalSize, dblFlatWidth / 2, dblActualSize / 2, dblHeight / 2)
    End Sub

    ''' <summary>
    ''' Builds the same hexagonal nut as CreateNoFillet, then reshapes its top and adds a flange
    ''' below it.
    ''' </summary>
    Public Sub CreateFlange(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeight As Double, ByVal dblWrenchingWidth As Double, ByVal dblWrenchingHeight As Double, ByVal dblNominalSize As Double, ByVal dblThreadsPerInch As Double, ByRef tPosition As typShapeOrientation, Optional ByVal intFinish As Short = 0)

        Dim oUtils As UnitUtils
        'UPGRADE_NOTE: Object e may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim e As Object
        'UPGRADE_NOTE: Object i may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim i As Object
        'UPGRADE_NOTE: Object j may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim j As Object
        'UPGRADE_NOTE: Object m may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim m As Object
        'UPGRADE_NOTE: Object n may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim n As Object
        'UPGRADE_NOTE: Object o may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim o As Object
        'UPGRADE_NOTE: Object p may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        Dim p As Object
        Dim dblActualSize As Double
        Dim tTempPosition As typShapeOrientation
        Dim tNutPosition As typShapeOrientation

        oUtils = New UnitUtils

        e = Shapes.Extrude(objParent)
        e.Name = My.Resources.IDS_SN_STANDARD_NUT
        If e.Components(ComponentType.ModifierStart).Count = 0 Then
            p = e.Components(ComponentType.ModifierStart).Add
        Else
            p = e.Components(ComponentType.ModifierStart).Item(1)
        End If
        p.Variable(ModifierStartVariable.X).Value = 0
        p.Variable(ModifierStartVariable.Y).Value = 0
        p.Variable(ModifierStartVariable.Z).Value = 0


        If e.Components(ComponentType.DefineValue).Count = 0 Then
            i = e.Components(ComponentType.DefineValue).Add
        Else
            i = e.Components(ComponentType.DefineValue).Item(1)
        End If
        i.Variable(DefineValueVariable.dblHEIGHT).Value = dblHeight

        If e.Components(ComponentType.Sketch).Count = 0 Then
            j = e.Components(ComponentType.Sketch).Add
        Else
            j = e.Components(ComponentType.Sketch).Item(1)
        End If
        m = j.Profile

        Shapes.SetPosition(e, tPosition)

        n = m.Components(ComponentType.Line).Add
        ' Same circumradius as in CreateNoFillet. It is reused below, doubled, as the
        ' across-corners width for the reshaping.
        dblActualSize = 1 / Cos(30 / 360 * (2 * PI)) * (dblFlatWidth / 2)
        n.SetStartPoint(0, dblActualSize)
        n.AddLineTo(dblActualSize * Cos(30 / 360 * (2 * PI)), dblActualSize * Sin(30 / 360 * (2 * PI)))
        n.AddLineTo(dblActualSize * Cos(30 / 360 * (2 * PI)), -(dblActualSize * Sin(30 / 360 * (2 * PI))))
        n.AddLineTo(0, -dblActualSize)
        n.AddLineTo(-(dblActualSize * Cos(30 / 360 * (2 * PI))), -(dblActualSize * Sin(30 / 360 * (2 * PI))))
        n.AddLineTo(-(dblActualSize * Cos(30 / 360 * (2 * PI))), dblActualSize * Sin(30 / 360 * (2 * PI)))
        n.AddLineTo(0, dblActualSize)

        o = m.Components(ComponentType.Line).Add
        o.SetStartPoint(0, 0)
        o.AddEllipse(0, 0, dblNominalSize / 2)

        Utils.SetSurfaceFinish(objParent, intFinish)
        SetSurfaceFinish(e, dblThreadsPerInch, dblNominalSize, dblFlatWidth / 2, dblActualSize / 2, dblHeight / 2)

        'Position nut
        Call Shapes.SetPositionsEqual(tTempPosition, tPosition)
        ' The height offset goes on the copy tTempPosition, not on tPosition, because tPosition is
        ' reused below for the flange.
        tTempPosition.dblZpos = tTempPosition.dblZpos + dblHeight

        'Reshape nut to create top portion of flange
        Call CreateHeadReshaping(objParent, dblFlatWidth, dblActualSize * 2, 30, tTempPosition)

        'Build bottom portion of flange
        Call Shapes.SetPositionsEqual(tNutPosition, tPosition)
        ' A 180° turn about the X axis flips the orientation, so the flange is built facing the
        ' other way from the nut. 180° converts to π ≈ 3.1416 radians.
        tNutPosition.dblXRot = 1
        tNutPosition.dblRotAngle = oUtils.ConvertUnits(objPage, 180, UnitUtils.ICUnit.icDegree, UnitUtils.ICUnit.icRadian)
        AddFlange(objParent, dblFlatWidth, dblHeight, dblWrenchingWidth, dblWrenchingHeight, tNutPosition)

    End Sub

#End Region

End Module
