Imports System.Reflection
Imports Xunit

''' <summary>The pipe add-in's jobs behind the licence check (the licence stand-in refuses, so the
''' code after each check is called as the entry point calls it), on the sample library
''' (src/Library: the UNI pipe table, a material file and the _Models).</summary>
<Collection("MelneTo")>
Public Class PipeJobTests
    ''' <summary>
    ''' xUnit makes a new instance of this class for each test, so each test gets its own
    ''' application and page. m_page can read m_app because field initialisers run in declaration
    ''' order.
    ''' </summary>
    Private ReadOnly m_app As New CadHost.Application()
    Private ReadOnly m_page As CadHost.Page = m_app.ActivePage

    ''' <summary>
    ''' Runs before every test and rewrites the folders and saved settings. A setting one test
    ''' changes (PNMode in the part-number test, the norm name in the placed-pipe test) is therefore
    ''' back at its default for the next test. The shared "MelneTo" collection keeps xUnit from
    ''' running these writes in parallel with CutTubeLibraryTests, which writes the same key.
    ''' </summary>
    Public Sub New()
        ' The Library folder gets a closing "/" because the paths below are built by appending
        ' straight to it.
        Dim strLib As String = IO.Path.GetFullPath("Library") & "/"
        Dim regApp = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Prirevo\IronPROXT\")
        regApp.SetValue("ApplDir", strLib)
        regApp.SetValue("LibraryDir", strLib)
        ' The norm is saved as the full path of the UNI folder. Drop falls back to this value when
        ' the hit shape names no norm.
        SaveSetting("IronPROXT-MelneTo", "Norma", "Name", strLib & "UNI")
        SaveSetting("IronPROXT-MelneTo", "Dialog", "DropBehavior", "2")
        SaveSetting("IronPROXT-MelneTo", "Dialog", "PNMode", "0")
    End Sub

    ''' <summary>A pipe as the catalogue drops it: the add-in's slots, then the parameters DN (the
    ''' key), D, T and L (mm) from variable 21 on.</summary>
    Private Function Pipe(ByVal dDN As Double, Optional ByVal strKeyNote As String = "key") As Object
        ' Drops a new shape onto the page shape under the actions class's ProgId. Slots 1 and 2 of
        ' row 1 then take the add-in name and the data file.
        Dim objShape As Object = CadHost.EventContext.DropShape(m_page.Shape, "MelneTo.MelneToActions")
        Dim objVar As Object = objShape.Components(34).Item(1)
        objVar.Variable(1, 1).Value = "MelneTo"
        objVar.Variable(1, 2).Value = "Pipes\Pipes.ini"
        Dim names() As String = {"DN", "D", "T", "L"}
        Dim values() As Double = {dDN, 1, 1, 500}
        ' Parameter i goes in slot 21 + i, its name in row 1 and its value in row 2: DN in 21, D
        ' in 22, T in 23, L in 24. D and T start at 1, so an applied table row is plain to see.
        For i As Integer = 0 To 3
            objVar.Variable(1, 21 + i).Value = names(i)
            objVar.Variable(2, 21 + i).Value = values(i)
        Next
        ' The note of DN (row 3, slot 21) marks it as the key. "key[D]" makes it match column D
        ' instead.
        objVar.Variable(3, 21).Value = strKeyNote
        Return objShape
    End Function

    Private Shared Function Param(ByVal objShape As Object, ByVal strName As String) As Double
        ' The value comes back through dValue. NaN is what is returned if the call leaves it
        ' unchanged.
        Dim dValue As Double = Double.NaN
        MelneTo.ParamUtils.GetParamInShape(objShape, strName, dValue, "", False)
        Return dValue
    End Function

    Friend Shared Function Run(ByVal obj As Object, ByVal strName As String, ByVal ParamArray args() As Object) As Object
        ' Calls a non-public instance method by name, with args as its arguments. The name must
        ' match exactly one such method, or GetMethod fails.
        Return obj.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(obj, args)
    End Function

    ''' <summary>A control of a form (the forms hold them as Friend WithEvents members).</summary>
    Friend Shared Function Ctl(ByVal frm As Form, ByVal strName As String) As Object
        ' Looks the control up as a property by name, public or non-public. It is returned
        ' untyped, so callers cast it to the control type they use.
        Return frm.GetType().GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(frm)
    End Function

    Friend Shared Sub SetField(ByVal obj As Object, ByVal strName As String, ByVal value As Object)
        ' Writes a non-public instance field directly, so no property code runs. This is how the
        ' tests give MelneToActions the state its entry points set up.
        obj.GetType().GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(obj, value)
    End Sub

    ''' <summary>DropHook after its licence check, its timer's tick included.</summary>
    Private Function Drop(ByVal objShape As Object, Optional ByVal objHit As CadHost.Shape = Nothing) As MelneTo.MelneToActions
        ' Replays DropHook step by step. The order matters, since each Run below reads fields set
        ' above it.
        Dim cActions As New MelneTo.MelneToActions()
        SetField(cActions, "m_cIZBaseApp", m_app)
        SetField(cActions, "m_objShape", objShape)
        Dim objHook As New CadHost.DragDropHook(m_app, m_page, objHit, Nothing)
        ' Only a hook that hit an element yields a hit shape. Without objHit, m_objHitShape stays
        ' unset and the norm lookup below is skipped.
        If objHook.HitElement IsNot Nothing Then SetField(cActions, "m_objHitShape", objHook.HitElement.Part(True).InstanceShape)
        cActions.AddToBOM = True
        ' The element is made from the dropped shape and must be set before it is cast to IZPart
        ' on the next line.
        SetField(cActions, "m_cIZElement", MelneTo.Utils.XformShapeToIZElement(objShape))
        DirectCast(cActions.Element, IZPart).IncludedInBOM = True
        Dim cParams As New ArrayList
        ' A one-element array (New String(0) has index 0 only) is set as the original parameters
        ' before GetOriginalParams runs, together with the parameters gathered into cParams.
        SetField(cActions, "m_strOrgParams", New String(0) {})
        MelneTo.Utils.GetParamsInShape(objShape, cParams, True)
        SetField(cActions, "m_cParamArray", cParams)
        Run(cActions, "GetOriginalParams")
        ' The norm is chosen in this order: the hit shape's own norm, then the saved Norma Name,
        ' then "UNI".
        If cActions.HitShape IsNot Nothing Then
            Run(cActions, "GetData", cActions.HitShape)
            Dim strNorma As String = CStr(Run(cActions, "GetNormativa", cActions.HitShape))
            If strNorma = "" Then strNorma = GetSetting("IronPROXT-MelneTo", "Norma", "Name", "")
            cActions.NormativeDir = If(strNorma = "", "UNI", strNorma)
        End If
        Run(cActions, "UpdateDataInfo")
        ' The timer tick is called directly with a fresh Timer as sender. The work DropHook leaves
        ' to its timer therefore runs before Drop returns, and the test can assert at once.
        Run(cActions, "OnTimedEvent", New Timer(), EventArgs.Empty)
        Return cActions
    End Function

    <Fact>
    Public Sub Drop_PipeGetsTheRowOfItsKey()
        ' DN 50 finds row P50 in the UNI pipe table, so D 60.3 and T 3.6 replace the 1 and 1 that
        ' Pipe set.
        Dim objShape As Object = Pipe(50)
        Dim cActions = Drop(objShape)

        Assert.Equal("P50", cActions.KeyCode)
        Assert.Equal(60.3, Param(objShape, "D"), 6)
        Assert.Equal(3.6, Param(objShape, "T"), 6)
        Assert.Equal(500, Param(objShape, "L"), 6)       ' a driven column keeps the part's own value
        ' The row's material reaches the element as the custom property "Material".
        Assert.Equal("S235", CStr(CType(cActions.Element, IZElement).CustomPropMgr.GetValueByName("Material")))
        Assert.True(DirectCast(cActions.Element, IZPart).IncludedInBOM)
    End Sub

    <Fact>
    Public Sub Drop_AutomaticPartNumber_IsMadeFromTheSchemas()
        ' PNMode 1 turns on the generated part number. The constructor sets it back to "0" for the
        ' next test.
        SaveSetting("IronPROXT-MelneTo", "Dialog", "PNMode", "1")
        Dim objShape As Object = Pipe(80)
        Dim cActions = Drop(objShape)

        ' For key P80 the number is "Pipe-P80-S235" and the description "Pipe 88.9x4", and the
        ' shape is renamed to the number.
        Assert.Equal("Pipe-P80-S235", DirectCast(cActions.Element, IZPart).BOMPartNumber)
        Assert.Equal("Pipe 88.9x4", DirectCast(cActions.Element, IZPart).BOMDescription)
        Assert.Equal("Pipe-P80-S235", CStr(objShape.Name))
    End Sub

    <Fact>
    Public Sub Drop_KeyInAnotherColumn_MatchesThatColumn()
        ' The parameter DN is compared with the column its note names (D, the outer diameter).
        Dim objShape As Object = Pipe(33.7, "key[D]")
        ' DN 33.7 is looked for in column D, where row P25 holds 33.7, so the key becomes P25 and
        ' T becomes 3.2.
        Dim cActions = Drop(objShape)

        Assert.Equal("P25", cActions.KeyCode)
        Assert.Equal(3.2, Param(objShape, "T"), 6)
    End Sub

    <Fact>
    Public Sub Drop_KeyWithNoRow_PutsTheOriginalParametersBack()
        ' DN 65 finds no row, so D keeps the 1 that Pipe gave it and DN keeps 65.
        Dim objShape As Object = Pipe(65)
        Drop(objShape)

        Assert.Equal(1, Param(objShape, "D"), 6)
        Assert.Equal(65, Param(objShape, "DN"), 6)
    End Sub

    <Fact>
    Public Sub Drop_OnAPlacedPipe_TakesItsNormFolder()
        ' Model copies the saved norm into the placed pipe's slot (1, 3) before the setting is
        ' changed to "/nonexistent". A NormativeDir equal to that slot can only have come from the
        ' hit pipe.
        Dim objPlaced = Model("Pipe", "P50", "Pipes\Pipes.txt")
        SaveSetting("IronPROXT-MelneTo", "Norma", "Name", "/nonexistent")
        Dim objShape As Object = Pipe(25)
        Dim cActions = Drop(objShape, objPlaced)

        Assert.Equal(CStr(objPlaced.Component(34).Variable(1, 3).Value), cActions.NormativeDir)
        Assert.Equal("P25", cActions.KeyCode)
    End Sub

    <Fact>
    Public Sub DropHook_LicenceRefused_DeletesTheDroppedShape()
        Dim objShape As Object = Pipe(50)
        ' A WinForms timer ticks inside the message loop that the message box runs. That lets it
        ' find the box by its form type name and close it; otherwise the modal box would block the
        ' call.
        Dim bRefused As Boolean = False
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                   If box IsNot Nothing Then bRefused = True : box.Close()
                               End Sub
        timer.Start()
        ' Calls the entry point itself, licence check included. After the refusal the dropped
        ' shape is gone and the page holds no shapes.
        CadHost.Hosted.Call(New MelneTo.MelneToActions(), "DropHook", New CadHost.EventContext(m_app) With {.Shape = objShape, .ProgId = "MelneTo.MelneToActions"})
        timer.Stop()

        Assert.True(bRefused)
        Assert.Equal(0, m_page.Shape.Shapes().Count)
    End Sub

    <Fact>
    Public Sub SelectComponent_OnDrop_OKAppliesTheChosenRow()
        Dim objShape As Object = Pipe(50)
        Dim cActions = Drop(objShape)
        ' OnTimedEvent's dialog, as DropBehavior 0 opens it
        Dim dlg As New MelneTo.dlgSelectComponent With {.OnEdit = False, .IPROActions = cActions}
        dlg.Show(New Win32HWNDWrapper(m_app.hwnd))
        ' Row 1 starts selected as the row of key P50. Choosing row 2 (P80) and pressing OK
        ' applies D 88.9 and T 4.
        Assert.True(Ctl(dlg, "GridData").Rows(1).Selected)          ' the row of the part's key
        Ctl(dlg, "GridData").ClearSelection()
        Ctl(dlg, "GridData").Rows(2).Selected = True
        CType(Ctl(dlg, "btnOK"), Button).PerformClick()

        Assert.Equal("P80", cActions.KeyCode)
        Assert.Equal(88.9, Param(objShape, "D"), 6)
        Assert.Equal(4, Param(objShape, "T"), 6)
    End Sub

    <Fact>
    Public Sub DblClick_EditsThePlacedPart()
        Dim objShape As Object = Pipe(50)
        Drop(objShape)
        ' DblClick after its licence check
        Dim cActions As New MelneTo.MelneToActions()
        SetField(cActions, "m_objShape", objShape)
        SetField(cActions, "m_cIZBaseApp", m_app)
        SetField(cActions, "m_bAutoredState", objShape.AuthoredState)
        SetField(cActions, "m_cIZElement", MelneTo.Utils.XformShapeToIZElement(objShape))
        Dim cParams As New ArrayList
        MelneTo.Utils.GetParamsInShape(objShape, cParams, True)
        SetField(cActions, "m_cParamArray", cParams)
        Run(cActions, "GetBOMInformation")
        Run(cActions, "GetData", objShape)
        Run(cActions, "GetCustomData", cActions.Element)
        Dim dlg As New MelneTo.dlgSelectComponent With {.OnEdit = True, .IPROActions = cActions}
        dlg.Show(New Win32HWNDWrapper(m_app.hwnd))
        Ctl(dlg, "txtDescr").Text = "Riser"
        ' Finds the row whose first cell is "L" and writes "750" as text, as typed. OK then sets L
        ' to 750.
        CType(Ctl(dlg, "GridParams"), DataGridView).Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "L").Cells(1).Value = "750"
        CType(Ctl(dlg, "btnOK"), Button).PerformClick()

        Assert.Equal(750, Param(objShape, "L"), 6)
        Assert.Equal("Riser", DirectCast(cActions.Element, IZPart).BOMDescription)
    End Sub

    <Fact>
    Public Sub Update_SizeBoxCustomPropertiesAndPostUpdate()
        Dim objShape As Object = Pipe(50)
        Dim cActions = Drop(objShape)
        ' Adds a size box component to the dropped pipe for Update to write to.
        objShape.Components(DordaTra.EyeShapeComponentTypes.triSizeBox).Add()
        Dim objVar As Object = objShape.Components(34).Item(1)
        ' A fifth parameter H in slot 25 holds 1234.4 with the expression SizeBox\Length. After
        ' Update the size box length reads 1234.0.
        objVar.Variable(1, 25).Value = "H"
        objVar.Variable(2, 25).Value = 1234.4
        objVar.Variable(2, 25).Expression = "SizeBox\Length"
        ' The part number is set before Update, and the shape's name is then expected to be
        ' "PN-1".
        DirectCast(cActions.Element, IZPart).BOMPartNumber = "PN-1"

        cActions.Update(objShape)
        ' PostUpdate runs after Update. The post-update event is then expected to be set to run
        ' the add-in.
        cActions.PostUpdate(objShape)

        Assert.Equal(1234.0, CDbl(objShape.Components(DordaTra.EyeShapeComponentTypes.triSizeBox).Item(1).Variable(DordaTra.EyeSizeboxComponentVariables.triLength).Value))
        Assert.Equal(60.3, CDbl(DirectCast(cActions.Element, IZElement).CustomPropMgr.GetValueByName("D")), 6)
        Assert.Equal(CInt(DordaTra.EyeEventActions.triExecuteAddOn), CInt(objShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Item(1).Variable(DordaTra.EyeBehaviorComponentVariables.triPostUpdateEvent).Value))
        Assert.Equal("PN-1", CStr(objShape.Name))
    End Sub

    <Fact>
    Public Sub Update_WritesNoCustomPropertyForTheAddInsOwnData()
        Dim objShape As Object = Pipe(50)
        Dim cActions = Drop(objShape)

        cActions.Update(objShape)

        Dim cProps = DirectCast(cActions.Element, IZElement).CustomPropMgr
        Assert.Equal(60.3, CDbl(cProps.GetValueByName("D")), 6)
        ' Each non-blank slot of row 1 from 1 to 20 holds the add-in's own data, such as its name
        ' and data file. None of them may appear as a custom property name, while the parameter D
        ' does (60.3).
        For i As Integer = 1 To 20
            Dim strData As String = CStr(objShape.Components(34).Item(1).Variable(1, i).Value)
            If strData <> "" Then Assert.Null(cProps.GetValueByName(strData))
        Next
    End Sub

    ''' <summary>OnDragDropModifySelection after its licence check: the modify dialog on the selected part.</summary>
    Private Function OpenModify(ByVal objShape As Object) As MelneTo.dlgModify
        ' Selects the shape so ActiveSelection holds it. GetData runs before the dialog opens so
        ' the dialog has the shape's data.
        m_page.SelectItem(objShape, 1)
        Dim cActions As New MelneTo.MelneToActions()
        SetField(cActions, "m_cIZBaseApp", m_app)
        SetField(cActions, "m_objShape", objShape)
        Run(cActions, "GetData", objShape)
        Dim dlg As New MelneTo.dlgModify With {.ActiveSelection = m_page.SelectedItems(DordaTra.EyeSelectedItemsTypes.triTreeShape), .IPROActions = cActions}
        dlg.Show(New Win32HWNDWrapper(m_app.hwnd))
        Return dlg
    End Function

    ''' <summary>A model of the library imported into the scene, with the data a placed part keeps.</summary>
    Private Function Model(ByVal strName As String, ByVal strKey As String, ByVal strDataFile As String) As CadHost.Shape
        ' Imports Library/_Models/<name>.ics. Below, slot (1, 3) gets the saved norm, (1, 14) the
        ' key and (1, 15) the data file.
        Dim cElement = DirectCast(m_page, IZSceneDoc).ImportModel(IO.Path.GetFullPath("Library") & "/_Models/" & strName & ".ics", False)
        Dim objShape = DirectCast(cElement, CadHost.Element).Shape
        Dim objVar As Object = objShape.Components(34).Item(1)
        objVar.Variable(1, 3).Value = GetSetting("IronPROXT-MelneTo", "Norma", "Name", "")
        objVar.Variable(1, 14).Value = strKey
        objVar.Variable(1, 15).Value = strDataFile
        Return objShape
    End Function

    <Fact>
    Public Sub Modify_OKGivesTheSelectedPipeTheNewKey()
        Dim objShape = Model("Pipe", "P50", "Pipes\Pipes.txt")
        Dim dlg = OpenModify(objShape)
        Dim combo = CType(Ctl(dlg, "ComboKey"), ComboBox)
        ' The combo opens on the current key P50. After OK the shape takes P80's D 88.9 and T 4,
        ' and its key slot holds P80.
        Assert.Equal("P50", CStr(combo.SelectedItem))
        combo.SelectedItem = "P80"
        CType(Ctl(dlg, "btnOK"), Button).PerformClick()

        Assert.Equal(88.9, Param(objShape, "D"), 6)
        Assert.Equal(4, Param(objShape, "T"), 6)
        Assert.Equal("P80", CStr(objShape.Component(34).Variable(1, 14).Value))
    End Sub

    <Fact>
    Public Sub Modify_LongerTee_ShortensThePipeJoinedAtItsStart()
        ' A pipe 1000 mm long ending where the tee starts (the origin).
        Dim objPipe = Model("Pipe", "P50", "Pipes\Pipes.txt")
        ' Sets the pipe's Z position to -1000, so the 1000 mm pipe ends at 0, where the tee
        ' begins.
        objPipe.Component(4).Variable(3).Value = -1000.0
        Dim objTee = Model("Tee", "T50", "Pipes\Tees.txt")
        Dim dlg = OpenModify(objTee)
        CType(Ctl(dlg, "ComboKey"), ComboBox).SelectedItem = "T80"
        CType(Ctl(dlg, "btnOK"), Button).PerformClick()

        ' The T80 tee gets L 170, and the pipe joined at its start loses 40 mm: 1000 becomes 960.
        Assert.Equal(170, Param(objTee, "L"), 6)
        Assert.Equal(960, objPipe.SizeBoxValue(3), 6)
    End Sub

    <Fact>
    Public Sub ModifySelection_LicenceFileRefused_OpensNoDialog()
        ' With a licence file of its own the add-in checks the file, which the stand-in refuses.
        Dim strLic As String = IO.Path.Combine("Library", "IronPROXT.lic")
        ' An empty licence file in the library folder. The Finally deletes it so later tests using
        ' that folder do not find it.
        IO.File.WriteAllText(strLic, "")
        Try
            ' A bare compound shape that carries only the add-in's name and data file, selected,
            ' reaches the licence check.
            Dim objShape As Object = m_page.Shape.Shapes().Add(DordaTra.EyeShapeTypes.triCompoundShape)
            objShape.Components(34).Add()
            objShape.Components(34).Item(1).Variable(1, 1).Value = "MelneTo"
            objShape.Components(34).Item(1).Variable(1, 2).Value = "Pipes\Pipes.ini"
            m_page.SelectItem(objShape, 1)
            Dim bRefused As Boolean = False
            Dim timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                       If box IsNot Nothing Then bRefused = True : box.Close()
                                   End Sub
            timer.Start()
            Call New MelneTo.MelneToActions().OnDragDropModifySelection(New CadHost.DragDropHook(m_app, m_page, Nothing, Nothing))
            timer.Stop()

            Assert.True(bRefused)
            ' After the box is closed, no modify dialog is open.
            Assert.Empty(Application.OpenForms.OfType(Of MelneTo.dlgModify)())
        Finally
            IO.File.Delete(strLic)
        End Try
    End Sub

    ''' <summary>OnDragDropPlaceTubesOnWire after its licence check, on a wire of two lines in the
    ''' scene (mm): 500 along X, then 300 along Y; it is selected. The dialog, with a bend radius of
    ''' 100 and the attach points connected.</summary>
    Private Function OpenPlaceOnWire() As MelneTo.dlgPlaceOnWire
        ' The path stores each point in column i: X in row 1, Y in row 2 and Z in row 3. The
        ' points are (0,0), (500,0) and (500,300).
        Dim objWire As Object = m_page.Shape.Shapes().Add(24)
        Dim objPath As Object = objWire.Components(3).Add()
        Dim dPoints(,) As Double = {{0, 0}, {500, 0}, {500, 300}}
        For i As Integer = 0 To 2
            objPath.Variable(1, i).Value = dPoints(i, 0) : objPath.Variable(2, i).Value = dPoints(i, 1) : objPath.Variable(3, i).Value = 0.0
        Next
        m_page.SelectItem(objWire, 1)
        ' OnDragDropPlaceTubesOnWire after its licence check
        Dim cActions As New MelneTo.MelneToActions()
        SetField(cActions, "m_cIZBaseApp", m_app)
        SetField(cActions, "m_objPage", m_page)
        ' The selected wire, made into an element, must be of wire type. setPositionOnWire on it,
        ' with a hook that hit nothing, gives m_bPlacedOnWire, which PlacementOnWire reports
        ' below.
        Dim cIZWire As IZElement = MelneTo.Utils.XFormTShapeToIZElement(DirectCast(m_app, IZBaseApp).ActiveDoc, m_page.SelectedItems(DordaTra.EyeSelectedItemsTypes.triTreeShape).Item(1))
        Assert.Equal(eZElementType.Z_ELEMENT_WIRE, cIZWire.Type)
        SetField(cActions, "m_bPlacedOnWire", Run(cActions, "setPositionOnWire", cIZWire, New CadHost.DragDropHook(m_app, m_page, Nothing, Nothing)))
        cActions.AddToBOM = True
        ' The shape is read from cActions only after setPositionOnWire has run. The BOM and
        ' parameter steps of Drop follow, without the norm lookup and the timer.
        SetField(cActions, "m_cIZElement", MelneTo.Utils.XformShapeToIZElement(cActions.Shape))
        DirectCast(cActions.Element, IZPart).IncludedInBOM = True
        Dim cParams As New ArrayList
        SetField(cActions, "m_strOrgParams", New String(0) {})
        MelneTo.Utils.GetParamsInShape(cActions.Shape, cParams, True)
        SetField(cActions, "m_cParamArray", cParams)
        Run(cActions, "GetOriginalParams")
        Run(cActions, "UpdateDataInfo")
        Assert.True(cActions.PlacementOnWire)
        Dim dlg As New MelneTo.dlgPlaceOnWire With {.IPROActions = cActions}
        dlg.Show(New Win32HWNDWrapper(m_app.hwnd))
        ' Flange option 0, bend radius 100 mm, attach points connected and no assembly. Tests may
        ' change these before OK.
        CType(Ctl(dlg, "ComboFlange"), ComboBox).SelectedIndex = 0
        CType(Ctl(dlg, "txtRadius"), TextBox).Text = "100"
        CType(Ctl(dlg, "ToggleConnectPoints"), CheckBox).Checked = True
        CType(Ctl(dlg, "ToggleAssembly"), CheckBox).Checked = False
        Return dlg
    End Function

    <Fact>
    Public Sub PlaceOnWire_LShapedWire_TwoPipesAndABend()
        Dim dlg = OpenPlaceOnWire()
        CType(Ctl(dlg, "btnOK"), Button).PerformClick()

        ' Shapes of the wire's type 24 are left out. Pipes are the shapes whose data file is
        ' Pipes\Pipes.ini.
        Dim shapes = m_page.Shape.Shapes().Cast(Of CadHost.Shape)().Where(Function(x) x.Type <> 24).ToList()
        Dim pipes = shapes.Where(Function(x) CStr(x.Component(34).Variable(1, 2).Value) = "Pipes\Pipes.ini").ToList()
        Assert.Equal(2, pipes.Count)
        Assert.Single(shapes, Function(x) CStr(x.Component(34).Variable(1, 2).Value).StartsWith("Pipes\Elbow"))
        ' Each pipe gives up the bend radius where it meets the bend: 500 - 100 = 400 along X, and
        ' 300 - 100 = 200 along Y.
        Assert.Equal(400, pipes(0).SizeBoxValue(3), 6)
        Assert.Equal(200, pipes(1).SizeBoxValue(3), 6)
        ' the bend is joined to the first pipe, the second pipe to the bend
        Dim objBend = shapes.Single(Function(x) CStr(x.Component(34).Variable(1, 2).Value).StartsWith("Pipes\Elbow"))
        ' Slot (8, 1) of component 9 holds the system id of the shape joined there: the first pipe
        ' for the bend, and the bend for the second pipe.
        Assert.Equal(pipes(0).SystemID, CInt(objBend.Component(9).Variable(8, 1).Value))
        Assert.Equal(objBend.SystemID, CInt(pipes(1).Component(9).Variable(8, 1).Value))
        ' the bend (inlet along its Z, outlet along its X) is turned to run along X and turn to Y:
        ' 120 degrees about (1, 1, 1)
        Dim rot = objBend.Component(4)
        ' A 120 degree turn about (1, 1, 1)/√3 = (0.57735, 0.57735, 0.57735) sends X to Y, Y to Z
        ' and Z to X. The inlet along Z thus runs along X and the outlet along Y; values are
        ' rounded to 5 places.
        Assert.Equal({0.57735, 0.57735, 0.57735, 120.0}, {4, 5, 6, 7}.Select(Function(v) Math.Round(CDbl(rot.Variable(v).Value), 5)).ToArray())
        Dim pos = pipes(1).Component(4)
        ' The second pipe starts where the bend ends: at X 500, 100 along the Y line from its
        ' corner.
        Assert.Equal({500.0, 100.0, 0.0}, {CDbl(pos.Variable(1).Value), CDbl(pos.Variable(2).Value), CDbl(pos.Variable(3).Value)}.Select(Function(d) Math.Round(d, 6)).ToArray())
    End Sub

    <Fact>
    Public Sub PlaceOnWire_WithFlanges_APairOnEitherSideOfTheBend()
        Dim dlg = OpenPlaceOnWire()
        ' Index 1 chooses flanges. The preview FlangeW appears before OK, at X = -20, one flange
        ' thickness before the start of the line.
        CType(Ctl(dlg, "ComboFlange"), ComboBox).SelectedIndex = 1
        ' the flange (20 mm thick) is previewed before the start of the first line, facing along it
        Dim objPreview = m_page.Shape.Shapes().Cast(Of CadHost.Shape)().Single(Function(x) x.Name = "FlangeW")
        Assert.Equal(-20, CDbl(objPreview.Component(4).Variable(1).Value), 6)
        CType(Ctl(dlg, "btnOK"), Button).PerformClick()

        Dim shapes = m_page.Shape.Shapes().Cast(Of CadHost.Shape)().Where(Function(x) x.Type <> 24).ToList()
        Dim pipes = shapes.Where(Function(x) CStr(x.Component(34).Variable(1, 2).Value) = "Pipes\Pipes.ini").ToList()
        Dim flanges = shapes.Where(Function(x) CStr(x.Component(34).Variable(1, 2).Value).StartsWith("Pipes\Flanges")).ToList()
        Assert.Equal(4, flanges.Count)
        ' Each pipe also loses 40 mm at the bend for the flange pair on its side (2 × 20): 400 -
        ' 40 = 360 and 200 - 40 = 160. Four flanges in all, two on either side of the bend.
        Assert.Equal(360, pipes(0).SizeBoxValue(3), 6)
        Assert.Equal(160, pipes(1).SizeBoxValue(3), 6)
    End Sub

    ''' <summary>OnDragDropCutTube after its licence check, on a pipe 1000 mm long along Z at the
    ''' origin whose surface the drop picks at Z = 500 (or at X, 0, Z given): the cut-tube dialog.</summary>
    Private Function OpenCutTube(Optional ByVal dPickX As Double = 30.15, Optional ByVal dPickZ As Double = 500) As MelneTo.dlgCutTube
        ' The tube is a 1000 mm P50 along Z from the origin. The default pick X of 30.15 is half
        ' its D of 60.3, a point on its surface at Z 500.
        Dim objTube = Model("Pipe", "P50", "Pipes\Pipes.txt")
        ' OnDragDropCutTube after its licence check
        Dim cCut As New MelneTo.MelneToCutTube()
        SetField(cCut, "m_objICApp", m_app)
        SetField(cCut, "m_objPage", m_page)
        SetField(cCut, "m_cIZBase", m_app)
        ' The hook hits the tube at the pick point. Its part gives the selected tube's shape and
        ' element.
        Dim objTShape As Object = New CadHost.DragDropHook(m_app, m_page, objTube, {dPickX, 0, dPickZ}).HitElement.Part(True)
        SetField(cCut, "m_objTShapeSelTube", objTShape)
        SetField(cCut, "m_cIZSelTubeElm", MelneTo.Utils.XFormTShapeToIZElement(DirectCast(m_app, IZBaseApp).ActiveDoc, objTShape))
        ' Each library slot gets its own MelneToActions on the same application.
        For Each strLib As String In {"m_cLibTee", "m_cLibFlange1", "m_cLibFlange2", "m_cLibUser"}
            SetField(cCut, strLib, New MelneTo.MelneToActions(DirectCast(m_app, IZBaseApp)))
        Next
        For Each strParam As String In {"D", "L", "T"}
            ' D, L and T of the tube go into m_dblTubeDiam, m_dblTubeLen and m_dblThickness.
            SetField(cCut, If(strParam = "D", "m_dblTubeDiam", If(strParam = "L", "m_dblTubeLen", "m_dblThickness")), Param(objTube, strParam))
        Next
        Dim ends() As Object = {objTube, New ICAOCommon.ICVector4d, New ICAOCommon.ICVector4d}
        ' ends is passed as the argument list, and its entries 1 and 2 are read back afterwards as
        ' the start and end points.
        Run(cCut, "GetFinalPoints", ends)
        SetField(cCut, "m_cPtStart", ends(1)) : SetField(cCut, "m_cPtEnd", ends(2))
        Dim cDir As New ICAOCommon.ICVector4d
        ' The tube runs along +Z.
        cDir.SetPosition(0, 0, 1)
        SetField(cCut, "m_cPtDir", cDir)
        Dim cPick As New ICAOCommon.ICVector4d
        cPick.SetPosition(dPickX, 0, dPickZ)
        ' The point CalcIntersection returns for the pick is stored as the selected point.
        SetField(cCut, "m_cPtSelelected", Run(cCut, "CalcIntersection", cPick))
        Dim dlg As New MelneTo.dlgCutTube With {.IPROActions = cCut}
        dlg.Show(New Win32HWNDWrapper(m_app.hwnd))
        Return dlg
    End Function

    ''' <summary>The pipes of the scene, in their order along Z.</summary>
    Private Function PipesAlongZ() As List(Of CadHost.Shape)
        ' ?. skips shapes without component 34, since CStr of Nothing never equals the data file.
        ' Ordering by Z position puts the pipe at the start first.
        Return m_page.Shape.Shapes().Cast(Of CadHost.Shape)().Where(Function(x) CStr(x.Component(34)?.Variable(1, 2).Value) = "Pipes\Pipes.ini").OrderBy(Function(x) CDbl(x.Component(4).Variable(3).Value)).ToList()
    End Function

    <Fact>
    Public Sub CutTube_LibraryElementLinkedAndReversed_PipesJoinItsTwoEnds()
        ' A valve of the user library, 100 mm between its ends P_N0 and P_N1.
        Dim strFolder As String = IO.Path.GetFullPath("Library") & "/_Models/Library/Valves"
        ' Valves becomes the first folder of the user library, and Valve.ics its first model; the
        ' tree selects it below.
        IO.Directory.CreateDirectory(strFolder)
        IO.File.WriteAllText(strFolder & "/Valve.ics", String.Join(vbLf, "page ""Valve""", "unitsscale 2 0.001",
            "shape 0 ""Valve"" type 1", "  component 2", "shape 1 ""Valve"" type 13 parent 0 holder 2", "  component 9",
            "    variable 1 1 double 0", "    variable 6 1 double -1", "    variable 7 1 string ""P_N0""",
            "    variable 1 2 double 0", "    variable 3 2 double 100",
            "    variable 6 2 double 1", "    variable 7 2 string ""P_N1"""))
        Try
            Dim dlg = OpenCutTube()
            Dim tabs = CType(Ctl(dlg, "TabElements"), Infragistics.Win.UltraWinTabControl.UltraTabControl)
            tabs.SelectedTab = tabs.Tabs(2)
            Dim tree = CType(Ctl(dlg, "TreeFolders"), Infragistics.Win.UltraWinTree.UltraTree)
            tree.Nodes(0).Nodes(0).Expanded = True
            tree.Nodes(0).Nodes(0).Nodes(0).Selected = True
            CType(Ctl(dlg, "ToggleLinkStatus"), CheckBox).Checked = True
            CType(Ctl(dlg, "btnReverse"), Button).PerformClick()
            CType(Ctl(dlg, "ToggleConnectPoints"), CheckBox).Checked = True
            CType(Ctl(dlg, "btnOK"), Button).PerformClick()

            Dim pipes = PipesAlongZ()
            Dim objValve = m_page.Shape.Shapes().Cast(Of CadHost.Shape)().Single(Function(x) x.Name = "Valve")
            Assert.Equal(2, pipes.Count)
            ' reversed, the valve runs back from the cut at 500 to 400, its P_N1 facing the start
            Assert.Equal(400, pipes(0).SizeBoxValue(3), 6)
            Assert.Equal(500, pipes(1).SizeBoxValue(3), 6)
            Assert.Equal(500, CDbl(pipes(1).Component(4).Variable(3).Value), 6)
            Assert.Equal(500, CDbl(objValve.Component(4).Variable(3).Value), 6)
            Assert.Equal(180, CDbl(objValve.Component(4).Variable(7).Value), 6)
            ' A linked placement keeps the valve's link to its .ics file.
            Assert.EndsWith("Valve.ics", objValve.ExternalLink)
            ' Reversed, the valve joins the first pipe at P_N1 and the second pipe at P_N0.
            Assert.Equal(pipes(0).SystemID, CInt(objValve.Component(9).Variable(8, 2).Value))
            Assert.Equal(pipes(1).SystemID, CInt(objValve.Component(9).Variable(8, 1).Value))
        Finally
            ' Deletes _Models/Library, the parent of Valves, with everything in it.
            IO.Directory.Delete(IO.Path.GetDirectoryName(strFolder), True)
        End Try
    End Sub

    <Fact>
    Public Sub CutTube_LibraryTabWithNoElement_OKLeavesTheTubeWholeAndNoPreview()
        Dim dlg = OpenCutTube()
        Dim tabs = CType(Ctl(dlg, "TabElements"), Infragistics.Win.UltraWinTabControl.UltraTabControl)
        tabs.SelectedTab = tabs.Tabs(2)
        ' With no element chosen, OK leaves a single shape, the tube, still 1000 long: no cut and
        ' no preview remain.
        CType(Ctl(dlg, "btnOK"), Button).PerformClick()

        Dim objTube = Assert.Single(m_page.Shape.Shapes().Cast(Of CadHost.Shape)())
        Assert.Equal(1000, objTube.SizeBoxValue(3), 6)
    End Sub

    <Fact>
    Public Sub CutTube_PickOnTheStartFace_TeeAtTheStart()
        ' The pick lies 20 from the start, inside the radius of 30.15.
        OpenCutTube(20, 0)

        ' The pick at X 20, Z 0 lies within the radius of 30.15 on the start face, so the tee TeeR
        ' stands at the origin. No OK is pressed; it comes from opening the dialog.
        Dim objTee = m_page.Shape.Shapes().Cast(Of CadHost.Shape)().Single(Function(x) x.Name = "TeeR")
        Assert.Equal({0.0, 0.0, 0.0}, {1, 2, 3}.Select(Function(v) CDbl(objTee.Component(4).Variable(v).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub CutTube_WithFlanges_TwoPipesAroundAFlangePair()
        Dim dlg = OpenCutTube()
        Dim tabs = CType(Ctl(dlg, "TabElements"), Infragistics.Win.UltraWinTabControl.UltraTabControl)
        tabs.SelectedTab = tabs.Tabs(1)
        CType(Ctl(dlg, "ToggleConnectPoints"), CheckBox).Checked = True
        CType(Ctl(dlg, "btnOK"), Button).PerformClick()

        Dim shapes = m_page.Shape.Shapes().Cast(Of CadHost.Shape)().ToList()
        Dim pipes = PipesAlongZ()
        Dim flanges = shapes.Where(Function(x) CStr(x.Component(34).Variable(1, 2).Value).StartsWith("Pipes\Flanges")).ToList()
        Assert.Equal(2, pipes.Count)
        Assert.Equal(2, flanges.Count)
        ' Two 20 mm flanges meet at the cut at 500, both at Z 500. The first pipe runs 0 to 480
        ' and the second 520 to 1000, each 480 long.
        Assert.Equal(480, pipes(0).SizeBoxValue(3), 6)
        Assert.Equal(480, pipes(1).SizeBoxValue(3), 6)
        Assert.Equal(520, CDbl(pipes(1).Component(4).Variable(3).Value), 6)
        Assert.All(flanges, Sub(f) Assert.Equal(500, CDbl(f.Component(4).Variable(3).Value), 6))
        ' the flanges are joined to the pipes on either side
        Assert.Equal({pipes(1).SystemID, pipes(0).SystemID}.OrderBy(Function(i) i), flanges.Select(Function(f) CInt(f.Component(9).Variable(8, 2).Value)).OrderBy(Function(i) i))
    End Sub

End Class
