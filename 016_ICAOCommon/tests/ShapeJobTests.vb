Imports ICAOCommon
Imports Xunit

''' <summary>The jobs of the library on a scene of the host stand-in: units, placement, shape
''' queries, math, profiles, finishes, sheet-metal features, shape helpers and preferences.</summary>
Public Class ShapeJobTests

    ''' <summary>
    ''' The page is set to the length scale that the next assertion expects to see reported as
    ''' inches, and its angles are in degrees.
    ''' </summary>
    <Fact>
    Public Sub UnitUtils_ConvertsBetweenThePageUnitsAndOtherUnits()
        Dim app As New CadHost.Application()
        app.ActivePage.SetUnitsScale(DordaTra.EyeUnitTypes.eyeUTLength, 0.0254)
        Dim units As New UnitUtils With {.Page = app.ActivePage}

        Assert.Equal(CInt(UnitUtils.ICUnit.UNIT_INCHES), units.GetPageLengthUnits(Nothing))
        ' Two inches give 2 × 25.4 = 50.8 mm, checked to nine decimal places.
        Assert.Equal(50.8, units.ConvertUnits(Nothing, 2, UnitUtils.ICUnit.UNIT_PAGEUNITS, UnitUtils.ICUnit.eyeMM), 9)
        ' 180 page angle units give π radians, which shows that the page's angle unit is the
        ' degree.
        Assert.Equal(Math.PI, units.ConvertUnits(Nothing, 180, UnitUtils.ICUnit.UNIT_PAGEANGLEUNITS, UnitUtils.ICUnit.icuRAD), 9)
    End Sub

    ''' <summary>
    ''' Position and anchor are written into the shape, then read back by a second ICPosition bound
    ''' only to the scene.
    ''' </summary>
    <Fact>
    Public Sub ICPosition_WritesPositionAndAnchor_AndReadsThemBackInMetric()
        Dim app As New CadHost.Application()
        Dim part As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim pos As New ICPosition With {.Shape = part, .PosX = 10, .PosY = 20, .PosZ = 30, .RotZ = 1, .RotAngle = 45, .AnchorPosX = 5}
        pos.SetShapePosition()
        pos.SetAnchorPosition()

        ' PosY = 20 is stored in the second variable of the first item of Components(4).
        Assert.Equal(20.0, part.Components(4).Item(1).Variable(2).Value)
        ' AnchorPosX = 5 is stored in the first variable of the first item of Components(5).
        Assert.Equal(5.0, part.Components(5).Item(1).Variable(1).Value)
        Dim back As New ICPosition With {.Scene = app.ActivePage}
        back.GetPositionFromShape(part)
        ' The first conversion returns True. It divides lengths by 10 (10 → 1.0) and turns degrees
        ' into radians (45 → π/4).
        Assert.True(back.ConvertUnitsFromSceneToMetric())
        Assert.Equal(1.0, back.PosX, 9)                     ' 10 mm
        Assert.Equal(Math.PI / 4, back.RotAngle, 9)
        ' A second call on values that are already converted returns False and leaves them as they
        ' are, so they are not scaled twice.
        Assert.False(back.ConvertUnitsFromSceneToMetric())  ' once per state
    End Sub

    ''' <summary>
    ''' The part lies 10 along X inside an assembly placed 100 along X and turned 90° about Z. Its
    ''' world position and its position relative to the assembly are then computed.
    ''' </summary>
    <Fact>
    Public Sub ICPosition_TakesAPositionUpToTheScene_AndDownIntoAnotherShape()
        Dim app As New CadHost.Application()
        Dim page = app.ActivePage
        Dim assembly As Object = page.Shape.Shapes().Add(1)
        Dim place As New ICPosition With {.Shape = assembly, .PosX = 100, .RotZ = 1, .RotAngle = 90}
        place.SetShapePosition()                           ' 100 mm along X, a quarter turn about Z
        Dim part As Object = assembly.Components(2).Add().Shapes().Add(3)
        Dim pos As New ICPosition With {.Shape = part, .Scene = page, .PosX = 10}
        pos.SetShapePosition()

        ' The conversion comes before GetWorldPosition, and the asserted world values are in
        ' metric units: 100 → 10 and 10 → 1.
        pos.ConvertUnitsFromSceneToMetric()
        pos.GetWorldPosition()
        ' The local (1, 0, 0) turned a quarter turn about Z gives (0, 1, 0). Adding the assembly's
        ' 10 along X gives (10, 1, 0).
        Assert.Equal({10.0, 1.0, 0.0}, {Math.Round(pos.PosX, 9), Math.Round(pos.PosY, 9), pos.PosZ})
        Assert.Equal(Math.PI / 2, pos.RotAngle, 9)
        ' Going back into the assembly removes its turn and offset. After conversion to scene
        ' units this leaves 10 along X with angle 0.
        pos.GetPositionFromWoldToParent(assembly)
        pos.ConvertUnitsFromMetricToScene()
        Assert.Equal({10.0, 0.0, 0.0}, {Math.Round(pos.PosX, 9), Math.Round(pos.PosY, 9), Math.Round(pos.RotAngle, 9)})

        ' Rotate takes radians and Shift takes metric lengths even though the position is now in
        ' scene units. After the turn, local X points along world Y, so a shift of 1 adds 10 scene
        ' units to Y.
        pos.Rotate(3, Math.PI / 2)                          ' about its own Z, then 1 cm along its own X
        pos.Shift(1, 0, 0)
        Assert.Equal({10.0, 10.0, 90.0}, {Math.Round(pos.PosX, 9), Math.Round(pos.PosY, 9), Math.Round(pos.RotAngle, 9)})
    End Sub

    ''' <summary>
    ''' The box sizes are 10, 20 and 30. The position sets the first variable to 5, the sixth to 1
    ''' and the seventh to 90, read here as X 5 and a quarter turn about Z.
    ''' </summary>
    <Fact>
    Public Sub ICShape_ReadsBoxParentHistoryAndPositionTransform()
        Dim app As New CadHost.Application()
        Dim part As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim box = part.Components(1).Add()
        box.Variable(1).Value = 10.0 : box.Variable(2).Value = 20.0 : box.Variable(3).Value = 30.0
        Dim position = part.Components(4).Add()
        position.Variable(1).Value = 5.0 : position.Variable(6).Value = 1.0 : position.Variable(7).Value = 90.0
        Dim feature As Object = part.Components(23).Add().Shapes().Add(5)

        Dim shape As New ICShape With {.Shape = part}
        ' 15 equals the box's first size 10 plus the position's 5.
        Assert.Equal(15.0, shape.BoundingBox(ICShape.ICBoundingBoxIndices.ICBBI_XMAX))
        ' The default indexer reads the same bounding-box values as BoundingBox, here the second
        ' box size, 20.
        Assert.Equal(20.0, shape(ICShape.ICBoundingBoxIndices.eyeBBIdxDimensionY))
        ' A shape added straight under the page's root shape has that root shape as its Parent.
        Assert.Same(app.ActivePage.Shape, shape.Parent)
        ' History returns the container whose Shapes holds what was added under Components(23).
        Assert.Same(feature, shape.History.Shapes.Item(1))
        Dim point As New ICVector4d
        point.SetPosition(1, 0, 0)
        ' (1, 0, 0) turned a quarter turn about Z becomes (0, 1, 0), and adding 5 along X gives
        ' (5, 1).
        Dim moved = shape.PositionTransform.MultiplyByPoint(point)   ' a quarter turn about Z, then X + 5
        Assert.Equal(5.0, moved.X, 9)
        Assert.Equal(1.0, moved.Y, 9)
        ' With no other offset in this scene, the size-box-to-parent transform maps the point to
        ' the same (5, 1).
        moved = shape.SizeboxToParentTransform.MultiplyByPoint(point)
        Assert.Equal({5.0, 1.0}, {Math.Round(moved.X, 9), Math.Round(moved.Y, 9)})
    End Sub

    ''' <summary>
    ''' RotateAboutLocalAxis takes degrees, unlike ICPosition.Rotate above. Starting from no
    ''' rotation, a 90° turn about axis 3 reads back as axis (0, 0, 1) with angle 90.
    ''' </summary>
    <Fact>
    Public Sub ICTransform_RotatingAboutALocalAxis_KeepsThePositionAndAddsTheTurn()
        Dim t As New ICTransform
        t.SetPosition(1, 2, 3)
        t.RotateAboutLocalAxis(3, 90)

        Dim x, y, z, degrees As Double
        t.GetRotation(x, y, z, degrees)
        Assert.Equal({0.0, 0.0, 1.0, 90.0}, {x, y, z, Math.Round(degrees, 9)})
        t.GetPosition(x, y, z)
        ' Rotating about a local axis leaves the translation (1, 2, 3) untouched.
        Assert.Equal({1.0, 2.0, 3.0}, {x, y, z})
        Assert.Equal(1.0, t.AxisVector(1).Y, 9)           ' local X now along world Y
    End Sub

    ''' <summary>
    ''' The matrix maps the origin with the Z direction onto (10, 0, 0) with the X direction.
    ''' </summary>
    <Fact>
    Public Sub ICMatrix4d_PointAndVectorToPointAndVector_AndItsInverse()
        Dim zero As New ICVector4d, axisZ As New ICVector4d, target As New ICVector4d, axisX As New ICVector4d
        zero.SetPosition(0, 0, 0) : axisZ.SetPosition(0, 0, 1)
        target.SetPosition(10, 0, 0) : axisX.SetPosition(1, 0, 0)
        Dim m As New ICMatrix4d
        m.SetRotationFromPtAndVecToPtAndVec(zero, axisZ, target, axisX)

        Dim p As New ICVector4d
        p.SetPosition(0, 0, 5)
        Dim q = m.MultiplyByPoint(p)
        ' p is 5 along the source direction, so it lands 5 along the target direction from the
        ' target: 10 + 5 = 15 on X.
        Assert.Equal({15.0, 0.0, 0.0}, {Math.Round(q.X, 9), Math.Round(q.Y, 9), Math.Round(q.Z, 9)})
        ' A determinant of 1 shows a pure rotation plus translation, with no scaling.
        Assert.Equal(1.0, m.Determinant, 9)
        m.Invert()
        Dim r = m.MultiplyByPoint(q)
        ' The inverse takes (15, 0, 0) back to the starting point (0, 0, 5).
        Assert.Equal({0.0, 0.0, 5.0}, {Math.Round(r.X, 9), Math.Round(r.Y, 9), Math.Round(r.Z, 9)})
    End Sub

    <Fact>
    Public Sub ICVector4d_AngleBetweenOppositeVectors_IsAHalfTurn()
        Dim a As New ICVector4d, b As New ICVector4d
        a.SetPosition(1, 0, 0) : b.SetPosition(-2, 0, 0)
        ' The angle depends on direction only: lengths 1 and 2, opposite directions, give exactly
        ' 180 degrees.
        Assert.Equal(180.0, a.AngleBetween(b))
    End Sub

    <Fact>
    Public Sub ICColumn_AddThenRemoveAt_KeepsTheOtherValuesInOrder()
        Dim column As New ICColumn With {.ColumnType = ICColumn.ICColumnTypes.ICColumnType_String}
        ' All stops at the first Add that returns False, so this line only adds every value when
        ' every call succeeds.
        Assert.True({"a", "b", "c"}.All(Function(v) column.Add(CObj(v))))
        ' Indexes are one-based: RemoveAt(1) removes "a", and "b" and "c" move up to positions 1
        ' and 2.
        Assert.True(column.RemoveAt(1))
        Assert.Equal({"b", "c"}, {column.GetAt(1), column.GetAt(2)})
        Assert.Equal(2, column.NumberOfElements)
    End Sub

    <Fact>
    Public Sub ICColumnSet_SortByAShapeColumn_GroupsTheRowsOfEachShape()
        Dim app As New CadHost.Application()
        Dim housing As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim cover As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim rows As New ICColumnSet
        ' The column holds shape objects, so sorting compares shapes and not text.
        Dim shapes = rows.AddColumn(ICColumn.ICColumnTypes.ICColumnType_Object)
        For Each shape In {housing, cover, housing}
            rows.AddRow()
            ' AddRow appends, so NumberOfRows is the one-based index of the row just added.
            Assert.True(shapes.SetAt(rows.NumberOfRows, shape))
        Next

        Assert.True(rows.Sort(ICColumnSet.ICColumnSetSort.ICColumnSetSort_Ascending, 1))
        ' After the ascending sort, the first row is expected to start a span of the two rows that
        ' hold housing.
        Assert.Equal(2, rows.GetSpanInformation(1).Rows)
    End Sub

    <Fact>
    Public Sub ICTreeView_ListsTheShapesOfTheSceneWithTheirDepth()
        Dim app As New CadHost.Application()
        Dim page = app.ActivePage
        ' Makes the root an assembly, so that its Components(2) can hold the group.
        page.Shape.Type = 1                                 ' the host's root: an assembly with a group
        Dim group = page.Shape.Components(2).Add()
        Dim part As Object = group.Shapes().Add(3)
        Dim feature As Object = part.Components(23).Add().Shapes().Add(5)
        group.Shapes().Add(3)

        Dim tree As New ICTreeView With {.Scene = page}
        ' Three shapes are counted below the root: two parts under the group and the feature under
        ' the first part.
        Assert.Equal(3, tree.NumberOfShapes)
        ' The overload with an argument counts only the shapes whose type is 3, the two parts.
        Assert.Equal(2, tree.NumberOfShapes(3))
        Assert.Same(feature, tree.Shape(2))
        ' The feature sits one level below its part, so it has depth 2.
        Assert.Equal(2, tree.ShapeDepth(2))
    End Sub

    <Fact>
    Public Sub ICInvoluteCurve_DrawsTheInvoluteAsAFitPointBSpline()
        Dim app As New CadHost.Application()
        Dim path As Object = app.ActivePage.Shape.Shapes().Add(9).Components(3).Add()
        Dim involute As New ICInvoluteCurve With {.CircleRadius = 10, .Points = 5}
        ' The base circle has radius 10, and 5 points are computed up to the angle 1.0.
        involute.CalculatePointsThroughAngle(1.0)
        path.SetStartPoint(10, 0)
        involute.DrawInvolute(path, True)

        Dim spline = path.Curves.Item(1)
        Assert.Equal(5, spline.FitPoints)
        Dim x, y As Double
        spline.GetFitPoint(1, x, y)
        ' An involute point at angle t lies at radius r·√(1 + t²). At t = 0 that is 10, on the
        ' base circle.
        Assert.Equal(10.0, Math.Sqrt(x * x + y * y), 9)      ' starts on the base circle
        spline.GetFitPoint(5, x, y)
        ' At t = 1.0 the radius is 10·√2, about 14.142.
        Assert.Equal(10 * Math.Sqrt(2), Math.Sqrt(x * x + y * y), 9)
    End Sub

    <Fact>
    Public Sub ICProfile_ReadsPaths_ShiftsThem_AndWritesThemToAnotherSketch()
        Dim app As New CadHost.Application()
        Dim sketch As Object = app.ActivePage.Shape.Shapes().Add(9)
        Dim path = sketch.Components(3).Add()
        path.SetStartPoint(0, 0)
        path.AddLineTo(10, 0)
        path.AddArcTo(10, 10, 0.5)
        path.AddBSplineTo(0, 0).SetDefinitionByFitPoints(3, False, True, New Double(,) {{0, 10, 10}, {0, 5, 15}, {0, 0, 0}}, Nothing, Nothing)
        path.Closed = True
        ' The fillet adds a curve between the line and the arc, so the spline becomes the fourth
        ' curve.
        path.AddFilletAt(2, 1.5)                            ' rounds the corner between line and arc

        Dim profile As New ICProfile With {.Page = app.ActivePage}
        ' The profile copies the curve data out of the paths, so shifting it later does not change
        ' the first sketch.
        profile.GetProfileFromPaths(sketch.Components(3))
        profile.ShiftProfileData(0, 5)
        Dim x, y As Double
        profile.GetOutline(1).GetCurve(4).GetFitPoint(2, x, y)
        Assert.Equal({10.0, 15.0}, {x, y})                 ' the fit point, moved 5 along X

        Dim copy As Object = app.ActivePage.Shape.Shapes().Add(9)
        ' Writing the profile to another sketch must carry over the shifted start, the fillet
        ' radius 1.5, the arc value 0.5, all four curve types and Closed.
        profile.SetProfileData(copy.Components(3))
        Dim written = copy.Components(3).Item(1)
        Assert.Equal(5.0, written.Variable(1, 0).Value)
        Assert.Equal(15.0, written.Variable(1, 1).Value)
        Assert.Equal(1.5, written.Variable(3, 2).Value)
        Assert.Equal(0.5, written.Variable(9, 3).Value)
        Assert.Equal({1, 0, 2, 5}, {written.Curves.Item(1).Type, written.Curves.Item(2).Type, written.Curves.Item(3).Type, written.Curves.Item(4).Type})
        Assert.True(written.Closed)
    End Sub

    <Fact>
    Public Sub ICSurfaceFinish_WritesAPresetToTheShape_AndReadsItBack()
        Dim app As New CadHost.Application()
        Dim part As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim finish As New ICSurfaceFinish With {.Shape = part}
        ' The Gold preset writes a metallic finish to the shape.
        finish.AssignCustomFinish(ICSurfaceFinish.ICSurfaceFinishes.lpSurfaceFinish_Gold)

        Assert.True(part.Components(7).Item(1).SurfaceFinish.Metallic)
        ' A new ICSurfaceFinish with no Shape reads the finish straight from the part passed in.
        Dim back As New ICSurfaceFinish
        back.GetFinishFromShape(part)
        ' RGB packs the colour as R + 256·G + 65536·B.
        Assert.Equal(RGB(255, 217, 96), back.SurfaceColor)
    End Sub

    <Fact>
    Public Sub ICSMBendShape_CreatesABendInANewPatternOfThePart()
        Dim app As New CadHost.Application()
        Dim part As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim bend As New ICSMBendShape With {.UserName = "Bend1", .Angle = Math.PI / 4}

        ' Create adds a new shape of type 12 under the part's Components(23) and places the bend
        ' inside it. The checks below come after Finish.
        Dim shape As Object = bend.Create(part)
        bend.Finish()
        Dim pattern = part.Components(23).Item(1).Shapes.Item(1)
        Assert.Equal(12, pattern.Type)
        Assert.True(pattern.Components(62).Item(1).Initialized)
        Assert.Same(shape, pattern.Components(23).Item(1).Shapes.Item(1))
        Assert.Equal("Bend1", shape.Name)
        ' The Angle given in radians is stored unchanged on the bend component, next to the
        ' default setting read back as 0.375.
        Assert.Equal(Math.PI / 4, bend.BendComponent.Angle)
        Assert.Equal(0.375, bend.BendComponent.Setting("StockSegmentLength0"))
        Assert.True(bend.BendComponent.Initialized)
    End Sub

    <Fact>
    Public Sub ICSMConicShape_OnAnAssembly_CreatesAPartHoldingTheConic()
        Dim app As New CadHost.Application()
        Dim assembly As Object = app.ActivePage.Shape.Shapes().Add(1)
        Dim conic As New ICSMConicShape With {.UserName = "Cone"}

        ' Given an assembly, Create first adds a part under its Components(2), exposes it as Part,
        ' and places the conic inside that part.
        Dim shape As Object = conic.Create(assembly)
        conic.Finish()
        Dim part = assembly.Components(2).Item(1).Shapes.Item(1)
        Assert.Same(part, conic.Part)
        Assert.True(part.Components(62).Item(1).Initialized)
        Assert.Same(shape, part.Components(23).Item(1).Shapes.Item(1))
        Assert.Equal(6.0, shape.Components(1).Item(1).Variable(1).Value)
        Assert.Equal(3.0, shape.Components(5).Item(1).Variable(1).Value)
        Assert.Equal(1.25, shape.Components(104).Item(1).Setting("Radius2"))
    End Sub

    <Fact>
    Public Sub ICSMConicShape_TurnsByTheAngleSetBeforeCreate()
        Dim app As New CadHost.Application()
        Dim part As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim conic As New ICSMConicShape With {.Angle = Math.PI / 2}

        Dim shape As Object = conic.Create(part)
        conic.Finish()
        ' An Angle set before Create reaches the conic's Angle200 setting unchanged, in radians.
        Assert.Equal(Math.PI / 2, shape.Components(104).Item(1).Setting("Angle200"))
    End Sub

    <Fact>
    Public Sub ICSMCurvedStockShape_OnAPart_CreatesCurvedStockWithItsReferencePath()
        Dim app As New CadHost.Application()
        Dim part As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim stock As New ICSMCurvedStockShape With {.UserName = "Stock", .Width = 3}

        ' Width 3 becomes the solid's first extrude distance, and the reference path is centred.
        Dim shape As Object = stock.Create(part)
        stock.Finish()
        Dim body = part.Components(23).Item(1).Shapes.Item(1)
        Assert.True(body.Components(53).Item(1).Initialized)
        Assert.Same(shape, body.Components(23).Item(1).Shapes.Item(1))
        Dim solid = shape.Components(105).Item(1)
        Assert.Equal(3.0, solid.GetExtrudeDistance(DordaTra.EyeSolidComponentVariables.eyeSolidVariableExtrudeDistance1))
        Assert.Equal(CInt(DordaTra.EyeCurvedStockReferencePathLocation.eyeCurvedStockReferencePathLocationCenter), solid.CurvedStockReferencePathLocation)
        ' PathComponents gives access to the reference path written by Create.
        Assert.Equal(4.0, stock.PathComponents.Item(1).Variable(1, 1).Value)
    End Sub

    <Fact>
    Public Sub ICSMCurvedStockShape_TakesThePositionGivenBeforeCreate()
        Dim app As New CadHost.Application()
        Dim part As Object = app.ActivePage.Shape.Shapes().Add(3)
        Dim stock As New ICSMCurvedStockShape With {.UserName = "Stock", .Position = New ICPosition With {.PosX = 10, .RotZ = 1, .RotAngle = 90}}

        Dim shape As Object = stock.Create(part)
        stock.Finish()
        Assert.Equal("Stock", shape.Name)
        ' The Position given before Create is left as it was given, not converted in place.
        Assert.Equal({10.0, 1.0, 90.0}, {stock.Position.PosX, stock.Position.RotZ, stock.Position.RotAngle})
    End Sub

    <Fact>
    Public Sub SceneUtils_PathParentHistoryAndDelete()
        Dim app As New CadHost.Application()
        Dim utils As New SceneUtils
        Dim assembly As Object = app.ActivePage.Shape.Shapes().Add(1)
        ' GetShapeHistory returns the container whose Shapes holds a shape's children, used here
        ' to nest part under assembly and feature under part.
        Dim part As Object = utils.GetShapeHistory(assembly).Shapes.Add(3)
        Dim feature As Object = utils.GetShapeHistory(part).Shapes.Add(5)
        assembly.Name = "Asm" : part.Name = "Part" : feature.Name = "Block"

        ' The path joins the names from the top shape down, separated by backslashes.
        Assert.Equal("Asm\Part\Block", utils.GetShapePath(feature))
        Assert.True(utils.IdenticalShapes(utils.GetShapeParent(feature), part))
        Assert.Equal(2, utils.GetShapeHistory(assembly).Type)
        utils.DeleteShape(feature)
        ' After DeleteShape, the part's history is empty.
        Assert.Equal(0, utils.GetShapeHistory(part).Shapes.Count)
    End Sub

    <Fact>
    Public Sub AppUtils_ReadsAPreferenceOfTheProductFromTheUserHive()
        Dim sys As New ICSystemUtils
        Dim prefs As New AppUtils
        ' Writes the value 6 under the product's current-user key, in the Annotations section.
        sys.SetRegistryLongValue(ICSystemUtils.ICRegistryKeys.CurrentUser, prefs.ProductInRegistryCurrentUser & "\Annotations", "DefaultTransferFlags", 6)

        Dim flags As Integer
        Assert.True(prefs.RegistryPreferenceBegin("Annotations"))
        ' Begin returns False for a missing section. The next read still finds Annotations, so the
        ' failed Begin leaves the section that is already open.
        Assert.False(prefs.RegistryPreferenceBegin("Other"))
        Assert.True(prefs.GetRegistryPreferenceLong("DefaultTransferFlags", flags))
        ' A missing value returns False and leaves flags at 6.
        Assert.False(prefs.GetRegistryPreferenceLong("NoSuchValue", flags))
        prefs.RegistryPreferenceEnd()
        Assert.Equal(6, flags)
    End Sub

    <Fact>
    Public Sub DialogUtils_KeepsStartPositions_AndFindsTheToolOfAShape()
        Dim dialogs As New DialogUtils
        dialogs.SetStartPosition(DialogUtils.ICToolDialogs.ICDiaCustomHole, 120, 80)
        Dim x, y As Integer
        ' Start positions are stored per dialog and read back unchanged.
        dialogs.GetStartPosition(DialogUtils.ICToolDialogs.ICDiaCustomHole, x, y)
        Assert.Equal({120, 80}, {x, y})

        Dim app As New CadHost.Application()
        Dim shape As Object = app.ActivePage.Shape.Shapes().Add(5)
        Dim err As Integer
        ' Stores the CLSID of the extrude behaviour on the shape, so that QueryTool can map it
        ' back to ICTOOL_EXTRUDE.
        shape.Components(26).Add().Variable(1).Value = dialogs.GetCLSID(DialogUtils.ICToolDialogs.ICExtrudeBehavior, err)
        Assert.Equal(DialogUtils.ICTools.ICTOOL_EXTRUDE, dialogs.QueryTool(shape))
        dialogs.GetCLSID(DialogUtils.ICToolDialogs.EDIT_DIALOG, err)
        ' For EDIT_DIALOG, GetCLSID sets err to 1.
        Assert.Equal(1, err)
    End Sub

End Class
