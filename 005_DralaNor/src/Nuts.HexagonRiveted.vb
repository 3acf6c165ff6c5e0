' Builds a riveted flat-head hexagon nut under objParent from two shapes. The first, from Spin,
' gets a closed profile of radius-and-height lines with a chamfer and a fillet, and is placed at
' tPosition. The second, from Extrude, gets a hexagon and a circle and is placed dNutData4 higher,
' so the hexagon spans the same heights as the profile's outer step. SetSurfaceFinish runs between
' the two shapes. It adds a planar thread texture to the first shape only when
' IsThreadTextureThere reports one, and it skips the texture setup if the finish call raises an
' error.
Imports IronCAD = DordaTra
Imports ICAOCommon
Imports System.Math
Imports FendaLor

Partial Module Nuts

    ''' <summary>
    ''' Each sketch, curve or primitive component is reused when the shape already has one and added
    ''' only when the count is zero, so the code reads item 1 instead of making duplicates.
    ''' </summary>
    Sub CreateFlatHeadHexagonRiveted(ByRef objParent As Object, ByRef dblFlatWidth As Double, _
               ByRef dblHeight As Double, ByRef dblNominalSize As Double, _
               ByRef dNutData1 As Double, ByRef dNutData2 As Double, _
               ByRef dNutData3 As Double, ByRef dNutData4 As Double, _
               ByRef dNutData5 As Double, ByRef dblThreadsPerInch As Double, _
               ByRef tPosition As typShapeOrientation, Optional ByRef intFinish As Short = 0)
        ''''''''''''''''''''''''
        'Z-axis is up the threads
        ''''''''''''''''''''''''
        Dim dblRadiusAcrossFlat As Double
        ' Dividing half the flat width by cos 30° gives the hexagon's corner distance, not the
        ' flat distance: a flat width of 10 gives 5 / 0.866 = 5.774.
        dblRadiusAcrossFlat = (1 / Cos(0.5235987755982984)) * (dblFlatWidth / 2)

        Dim objNut As Object, objNutCyl As Object, objNutBase As Object
        Dim objShapeSketchs1 As Object, objShapeCurve As Object, objShapeCyl1 As Object

        objNut = Spin(objParent)
        'give object a name
        Call objNut.Name(My.Resources.IDS_SN_FLATHEADHEXAGONRIVETED_NUT)

        'Create new ShapeSketches
        If (objNut.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSketches).Count = 0) Then
            objNutBase = objNut.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSketches).Add()
        Else
            objNutBase = objNut.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSketches).Item(1)
        End If

        'Create a new ShapeSketchCurve
        If (objNut.Components(IronCAD.EyeShapeComponentTypes.eyeShapeCurves).Count = 0) Then
            objShapeSketchs1 = objNut.Components(IronCAD.EyeShapeComponentTypes.eyeShapeCurves).Add()
        Else
            objShapeSketchs1 = objNut.Components(IronCAD.EyeShapeComponentTypes.eyeShapeCurves).Item(1)
        End If
        'Get the profile for the ShapeSketchCurve
        objShapeCurve = objShapeSketchs1.Profile

        Call Shapes.SetPosition(objNut, tPosition)

        ' The profile runs up the inner wall to dNutData3, then to the nominal radius, then to the
        ' top at dblHeight + dNutData4, out to the corner radius, and down to dNutData4. It then
        ' goes in to dNutData1/2, down to 0, and ends back at the start point.
        objShapeCyl1 = objShapeCurve.Components(IronCAD.EyeShapeComponentTypes.eyeShapeLines).Add()
        Call objShapeCyl1.SetStartPoint(dNutData2 / 2, 0)
        Call objShapeCyl1.AddLineTo(dNutData2 / 2, dNutData3)
        ' tan(45°) is 1, so Z rises by the same amount as the radius shrinks: dNutData2 = 8 and
        ' nominal 6 go from (4, dNutData3) to (3, dNutData3 + 1).
        Call objShapeCyl1.AddLineTo(dblNominalSize / 2, dNutData3 + ((dNutData2 - dblNominalSize) * Tan(0.7853981633974475) / 2))
        Call objShapeCyl1.AddLineTo(dblNominalSize / 2, dblHeight + dNutData4)
        Call objShapeCyl1.AddLineTo(dblRadiusAcrossFlat, dblHeight + dNutData4)
        Call objShapeCyl1.AddLineTo(dblRadiusAcrossFlat, dNutData4)
        Call objShapeCyl1.AddLineTo(dNutData1 / 2, dNutData4)
        Call objShapeCyl1.AddLineTo(dNutData1 / 2, 0)
        Call objShapeCyl1.AddLineTo(dNutData2 / 2, 0)
        ' The fillet uses index 6 on the finished line set, so it depends on the order of the
        ' AddLineTo calls above.
        Call objShapeCyl1.AddFilletAt(6, dNutData5)

        'Apply SurfaceFinish
        Call Utils.SetSurfaceFinish(objParent, intFinish)

        'Check for Threads
        Call SetSurfaceFinish(objNut, dblThreadsPerInch, dblNominalSize, dblFlatWidth / 2, dblFlatWidth / 2, dNutData3 + (0.75 * dblNominalSize))

        Dim objNutCreated As Object, objNutSketch As Object, objCyl As Object, tPos As typShapeOrientation

        'Extrude shape in the Z direction
        objNutCreated = Extrude(objParent)

        'Create a new ShapeSketch
        If objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSketches).Count = 0 Then
            objNutSketch = objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSketches).Add()
        Else
            objNutSketch = objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSketches).Item(1)
        End If

        'Position shape at the origin
        With objNutSketch.Variable(IronCAD.EyePositionAndAnchorComponentVariables.eyeXPosition)
            .Value = 0
        End With
        With objNutSketch.Variable(IronCAD.EyePositionAndAnchorComponentVariables.eyeYPosition)
            .Value = 0
        End With
        With objNutSketch.Variable(IronCAD.EyePositionAndAnchorComponentVariables.eyeZPosition)
            .Value = 0
        End With

        'Add a cylinder
        If objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSolidPrimitives).Count = 0 Then
            objCyl = objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSolidPrimitives).Add()
        Else
            objCyl = objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeSolidPrimitives).Item(1)
        End If

        'Assign the properties
        With objCyl.Variable(IronCAD.EyeSolidComponentVariables.eyeSPHeight)
            ' The extrusion height is dblHeight, so the hexagon, which starts at dNutData4, ends
            ' at dblHeight + dNutData4, level with the top of the profile.
            .Value = dblHeight
        End With

        With objCyl.Variable(IronCAD.EyeSolidComponentVariables.eyeSPOperation)
            .Value = IronCAD.EyeShapeOperationTypes.eyeShapeUnite
        End With

        'Create new ShapeSketchCurve
        If (objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeCurves).Count = 0) Then
            objShapeSketchs1 = objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeCurves).Add()
        Else
            objShapeSketchs1 = objNutCreated.Components(IronCAD.EyeShapeComponentTypes.eyeShapeCurves).Item(1)
        End If
        'Get Profile from ShapeSketchCurve
        objShapeCurve = objShapeSketchs1.Profile

        'Position the Shape
        Call SetPositionsEqual(tPos, tPosition)
        ' tPos starts from tPosition and only its Z is raised, so the hexagon sits on top of the
        ' lower section of height dNutData4.
        tPos.dblZpos = tPos.dblZpos + dNutData4
        Call Shapes.SetPosition(objNutCreated, tPos)

        'Add a ShapeHexagon Curve to the ShapeCurve
        objShapeCyl1 = objShapeCurve.Components(IronCAD.EyeShapeComponentTypes.eyeShapeLines).Add()

        Call objShapeCyl1.SetStartPoint(dblRadiusAcrossFlat, 0)
        ' The corners lie at 60° steps. With R = 5.774, this point is (2.887, 5.0), and its Y
        ' equals half of a flat width of 10.
        Call objShapeCyl1.AddLineTo(dblRadiusAcrossFlat * Sin(0.5235987755982984), dblRadiusAcrossFlat * Cos(0.5235987755982984))
        Call objShapeCyl1.AddLineTo(-(dblRadiusAcrossFlat * Sin(0.5235987755982984)), dblRadiusAcrossFlat * Cos(0.5235987755982984))
        Call objShapeCyl1.AddLineTo(-dblRadiusAcrossFlat, 0)
        Call objShapeCyl1.AddLineTo(-(dblRadiusAcrossFlat * Sin(0.5235987755982984)), -(dblRadiusAcrossFlat * Cos(0.5235987755982984)))
        Call objShapeCyl1.AddLineTo(dblRadiusAcrossFlat * Sin(0.5235987755982984), -(dblRadiusAcrossFlat * Cos(0.5235987755982984)))
        Call objShapeCyl1.AddLineTo(dblRadiusAcrossFlat, 0)

        'Create a circle
        objNutCyl = objShapeCurve.Components(IronCAD.EyeShapeComponentTypes.eyeShapeLines).Add()
        ' A second closed loop in the same profile, centred on the origin and sized by dNutData1.
        Call objNutCyl.SetStartPoint(0, 0)
        Call objNutCyl.AddEllipse(0, 0, dNutData1)

    End Sub

    Public Sub SetSurfaceFinish(ByVal objNut As Object, ByVal dblThreadsPerInch As Double, ByVal dblNominalSize As Double, _
                                ByVal dblXPoint As Double, ByVal dblYPoint As Double, ByVal dblZPoint As Double)

        Dim objShapeSketchs1 As Object, objShapeSolidPrimitive As Object
        Dim objTex1 As Object, objAppUtils As New AppUtils()

        ' Without a thread texture, the nut is left as it is and no update is made.
        If IsThreadTextureThere() = True Then

            ' The shape is updated and its size box reset before the component and the normal are
            ' read, so that they reflect the profile just drawn.
            Call objNut.Update()

            Call objNut.ResetSizeBox()

            'Get the component that receives the surface finish
            If (objNut.Components(CType(27, IronCAD.EyeShapeComponentTypes)).Count = 0) Then
                objShapeSketchs1 = objNut.Components(CType(27, IronCAD.EyeShapeComponentTypes)).Add()
            Else
                objShapeSketchs1 = objNut.Components(CType(27, IronCAD.EyeShapeComponentTypes)).Item(1)
            End If

            Dim normX As Double, normY As Double, normZ As Double
            'Get the normal used as the texture's up direction
            Call objNut.GetNormal(normX, normY, normZ)

            'Translate from drawing coords to local coords
            Dim localX As Double, localY As Double, localZ As Double
            ' The texture point comes in as page units and is converted with PageUnitsToCent
            ' before it is passed to SurfaceFinish.
            localX = PageUnitsToCent(dblXPoint)
            localY = PageUnitsToCent(dblYPoint)
            localZ = PageUnitsToCent(dblZPoint)

            ' If SurfaceFinish raises an error, Err.Number is nonzero and all texture settings are
            ' skipped. Errors inside the If block are also resumed past until On Error GoTo 0.
            On Error Resume Next 'look for error in case surface finish is not working

            'Apply SurfaceFinish effect
            objTex1 = objShapeSketchs1.SurfaceFinish(localX, localY, localZ, 1, 1, 0)

            If Err.Number = 0 Then
                objTex1.TextureFile = GetThreadPath() & "\3iaoftt.jpg"
                objTex1.ProjectionType(1) = IronCAD.EyeTextureProjectionTypes.eyeTexPlanar
                objTex1.VerticalRatio(1) = 1
                objTex1.HorizontalRatio(1) = 1
                ' The width is the circumference of the nominal diameter: a size of 6 gives 18.85.
                objTex1.ProjectionWidth(1) = 3.14159265358979 * dblNominalSize
                ' The height is 6.25 divided by the threads per inch, in inches converted to page
                ' units: 20 threads per inch gives 0.3125 in.
                objTex1.ProjectionHeight(1) = InchesToPageUnits(6.25 / dblThreadsPerInch)

                Call objTex1.SetUpDirection(1, normX, normY, normZ)
                objTex1.Flip(1) = True
            End If
            On Error GoTo 0
            ' This runs whether or not the finish call succeeded.
            Call objNut.Update()

        End If
    End Sub


End Module
