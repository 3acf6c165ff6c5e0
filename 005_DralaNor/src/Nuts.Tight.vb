' Builds a hexagonal nut under objParent from two extrusions plus six extra pieces, all placed
' from the same orientation tPosition. The first extrusion is a full-height hexagon sized by
' dblFlatWidth, with a round hole of diameter dblNominalSize, and the surface finish is applied
' after it. The second extrusion uses a narrower hexagon, with the flat width reduced by twice
' dNutData2, and a height of dblHeight minus dNutData1. CreateTightShape is then called once for
' each of six points spaced evenly on the nominal circle. Because dblFlatWidth is passed ByRef and
' reduced along the way, the caller's variable ends up holding the narrower width.
Option Strict Off
Option Explicit On

Imports System.Math
Imports ICAO = FendaLor
Imports FendaLor

Partial Module Nuts
#Region "Create Tight Nut"

    ''' <summary>
    ''' The steps run in a fixed order: base extrusion, finish, second extrusion, then the loop. The
    ''' loop reads dblNominalSize, dblHeight and dNutData2 after dblFlatWidth has already been
    ''' changed.
    ''' </summary>
    Public Sub CreateTight(ByRef objParent As Object, _
                           ByRef dblFlatWidth As Double, _
                           ByRef dblHeight As Double, _
                           ByRef dblNominalSize As Double, _
                           ByRef dNutData1 As Double, _
                           ByRef dNutData2 As Double, _
                           ByRef dblThreadsPerInch As Double, _
                           ByRef tPosition As Globals_Renamed.typShapeOrientation, _
                           Optional ByRef intFinish As Short = 0)

        '-------------------------------------------------
        'PURPOSE
        '   Creates a hexagonal tight style nut.
        '
        'ASSUMPTIONS
        '   dblFlatWidth, dblHeight, dblNominalSize, dblThreadsPerInch are inputs.
        'EFFECTS
        '   Calls various routines as needed.
        '-------------------------------------------------

        Const pi As Double = 3.14159265358979

        Dim objExtrude As Object
        Dim objBaseBlock As Object
        Dim objBasePrism As Object
        Dim objBaseProfile As Object
        Dim objProfile As Object
        Dim objBaseCircle As Object
        ' Used only to convert the rotation angle in the loop below.
        Dim objUnitUtil As New ICAOCommon.UnitUtils

        Dim dblAcrossPointWidth As Double

        '------------------------------------------------------------------------
        '   Model the Tight nut
        '------------------------------------------------------------------------
        'Hexagonal prism for base
        objExtrude = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_STANDARD_NUT

        'Add or just get the first prism
        If objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            ' Each component follows the same pattern: add one when the collection is empty,
            ' otherwise reuse Item(1). A shape that already has components is updated rather than
            ' given duplicates.
            objBasePrism = objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objBasePrism = objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If

        'Set the prism position
        objBasePrism.Variable(CType(1, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0
        objBasePrism.Variable(CType(2, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0
        objBasePrism.Variable(CType(3, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0

        'Add or just get the first solid base block
        If objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objBaseBlock = objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objBaseBlock = objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If
        ' The base takes the full nut height. The second extrusion below uses a shorter height.
        objBaseBlock.Variable(CType(55, DordaTra.EyeSolidComponentVariables)).Value = dblHeight
        'Add or just get the first profile
        If objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objBaseProfile = objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objBaseProfile = objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If
        objProfile = objBaseProfile.Profile
        'Update the position.
        Shapes.SetPosition(objExtrude, tPosition)

        'Setup the hexagonal prism based on a circle
        objBaseCircle = objProfile.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()
        ' This is the corner radius, half the flat width divided by cos 30°. With a flat width of
        ' 1, it is 0.5 / 0.8660 = 0.5774.
        dblAcrossPointWidth = 1 / Cos(pi / 6) * (dblFlatWidth / 2)
        ' The six points start at the top corner and run clockwise. The two side flats fall at x =
        ' ±R·cos30°, which is ±half the flat width (±0.5 in the example). The path closes by
        ' returning to (0, R).
        objBaseCircle.SetStartPoint(0, dblAcrossPointWidth)
        objBaseCircle.AddLineTo(dblAcrossPointWidth * Cos(pi / 6), dblAcrossPointWidth * Sin(pi / 6))
        objBaseCircle.AddLineTo(dblAcrossPointWidth * Cos(pi / 6), -dblAcrossPointWidth * Sin(pi / 6))
        objBaseCircle.AddLineTo(0, -dblAcrossPointWidth)
        objBaseCircle.AddLineTo(-dblAcrossPointWidth * Cos(pi / 6), -dblAcrossPointWidth * Sin(pi / 6))
        objBaseCircle.AddLineTo(-dblAcrossPointWidth * Cos(pi / 6), dblAcrossPointWidth * Sin(pi / 6))
        objBaseCircle.AddLineTo(0, dblAcrossPointWidth)

        'Make the Nominal hole
        objBaseCircle = objProfile.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()
        ' A second component in the same profile holds a circle of radius dblNominalSize / 2 at
        ' the origin, centred inside the hexagon.
        objBaseCircle.SetStartPoint(0, 0)
        objBaseCircle.AddEllipse(0, 0, dblNominalSize / 2)

        'Set the surface finish
        Utils.SetSurfaceFinish(objParent, intFinish)
        ' Flat width and corner radius are passed as halves. The height is also halved.
        SetSurfaceFinish(objExtrude, dblThreadsPerInch, dblNominalSize, _
                        dblFlatWidth / 2, dblAcrossPointWidth / 2, dblHeight / 2)

        'Create the top part
        'Hexagonal prism for top stuff
        objExtrude = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_TIGHT_NUT
        'Add or just get the first prism
        If objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objBasePrism = objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objBasePrism = objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If
        'Set the prism position
        objBasePrism.Variable(CType(1, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0
        objBasePrism.Variable(CType(2, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0
        objBasePrism.Variable(CType(3, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0

        'Add or just get the first solid base block
        If objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objBaseBlock = objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objBaseBlock = objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If
        objBaseBlock.Variable(CType(1, DordaTra.EyeSolidComponentVariables)).Value = CType(1, DordaTra.EyeShapeOperationTypes)
        ' The height is positive only while dNutData1 is less than dblHeight.
        objBaseBlock.Variable(CType(55, DordaTra.EyeSolidComponentVariables)).Value = dblHeight - dNutData1

        'Add or just get the first profile
        If objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objBaseProfile = objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objBaseProfile = objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If
        objProfile = objBaseProfile.Profile
        'Update the position.
        Shapes.SetPosition(objExtrude, tPosition)
        ' objBasePrism is reused here to hold the new profile component. The prism reference
        ' fetched above is no longer held after this line.
        objBasePrism = objProfile.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()

        'Setup the smaller hexagonal prism based on a circle
        dblFlatWidth = dblFlatWidth - 2 * dNutData2

        dblAcrossPointWidth = 1 / Cos(pi / 6) * (dblFlatWidth / 2)
        objBasePrism.SetStartPoint(0, dblAcrossPointWidth)
        objBasePrism.AddLineTo(dblAcrossPointWidth * Cos(pi / 6), dblAcrossPointWidth * Sin(pi / 6))
        objBasePrism.AddLineTo(dblAcrossPointWidth * Cos(pi / 6), -dblAcrossPointWidth * Sin(pi / 6))
        objBasePrism.AddLineTo(0, -dblAcrossPointWidth)
        objBasePrism.AddLineTo(-dblAcrossPointWidth * Cos(pi / 6), -dblAcrossPointWidth * Sin(pi / 6))
        objBasePrism.AddLineTo(-dblAcrossPointWidth * Cos(pi / 6), dblAcrossPointWidth * Sin(pi / 6))
        objBasePrism.AddLineTo(0, dblAcrossPointWidth)

        Dim i As Short
        Dim iNumSides As Short
        Dim tCurPos As New Globals_Renamed.typShapeOrientation
        iNumSides = 6
        ' Each pass first calls SetPositionsEqual with tPosition, then applies its own offsets to
        ' tCurPos.
        For i = 0 To iNumSides - 1
            Shapes.SetPositionsEqual(tCurPos, tPosition)
            ' dblZRot receives the loop index, 0 through 5, not an angle.
            tCurPos.dblZRot = i
            ' This places the point at angle i·60° on a circle of radius dblNominalSize / 2. For a
            ' nominal size of 0.5 and i = 1, the X offset is cos 60°·0.25 = 0.125 and the Y offset
            ' is sin 60°·0.25 = 0.2165.
            tCurPos.dblXPos = tCurPos.dblXPos + Cos(i * 2 * pi / iNumSides) * (dblNominalSize / 2)
            tCurPos.dblYPos = tCurPos.dblYPos + Sin(i * 2 * pi / iNumSides) * (dblNominalSize / 2)
            ' The "/" operator is floating division, so i = 1 gives 60 and i = 5 gives 300. That
            ' value is then converted between the two units given by the casts.
            tCurPos.dblRotAngle = objUnitUtil.ConvertUnits(Globals_Renamed.objPage, i * 360 / iNumSides, _
                                                           CType(9, ICAOCommon.UnitUtils.ICUnit), _
                                                           CType(8, ICAOCommon.UnitUtils.ICUnit))
            ' Each of the six pieces gets the full nut height and dNutData2, placed at the point
            ' and rotation computed above.
            CreateTightShape(objParent, dblHeight, dNutData2, tCurPos)
        Next i
    End Sub

#End Region


End Module
