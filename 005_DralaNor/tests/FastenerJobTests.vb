Imports Xunit

''' <summary>The fastener jobs as the host runs them: the catalog item is dropped on an empty scene
''' (or a bolt is double-clicked), the dialogs open and a timer fills them in as a person does. The
''' size tables are the plain ones the build puts in the host's data folder (005_DralaNor/data).</summary>
Public Class FastenerJobTests

    Private ReadOnly m_app As New CadHost.Application()
    Private ReadOnly m_page As CadHost.Page = m_app.ActivePage

    ''' <summary>Calls the event; each step runs, in turn, once the dialog it names is on top;
    ''' message boxes are closed and their texts returned.</summary>
    Private Function RunEvent(progId As String, eventName As String, shape As CadHost.Shape, ParamArray steps() As Tuple(Of String, Action(Of Form))) As List(Of String)
        Dim messages As New List(Of String)
        Dim done = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim forms = Application.OpenForms.Cast(Of Form)().ToList()
                               Dim box = forms.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box IsNot Nothing Then
                                   messages.Add(box.Controls.Cast(Of Control)().Select(Function(c) c.Text).FirstOrDefault(Function(s) s <> "" AndAlso s <> "OK"))
                                   box.Close()
                                   Return
                               End If
                               Dim top = forms.LastOrDefault(Function(f) f.Visible)
                               If done < steps.Length AndAlso top IsNot Nothing AndAlso top.GetType().Name = steps(done).Item1 Then
                                   Dim stepToRun = steps(done).Item2
                                   done += 1
                                   ' posted, so that the ticks go on while the step opens a dialog
                                   top.BeginInvoke(New Action(Sub() stepToRun(top)))
                               End If
                           End Sub
        t.Start()
        Dim ctx As New CadHost.EventContext(m_app) With {.ProgId = progId}
        If shape IsNot Nothing Then ctx.Shape = shape
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(progId), eventName, ctx)
        t.Stop()
        Assert.Equal(steps.Length, done)
        Return messages
    End Function

    Private Shared Function [Step](form As String, action As Action(Of Form)) As Tuple(Of String, Action(Of Form))
        Return Tuple.Create(form, action)
    End Function

    Private Shared Function Find(Of T As Control)(dialog As Form, name As String) As T
        Return DirectCast(dialog.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>A left click on a cell as the window system gives it to the grid: the button's
    ''' down and up messages at the cell's middle, so the grid raises its events in its own order.</summary>
    Private Shared Sub ClickCell(grid As DataGridView, column As Integer, row As Integer)
        Dim cell = grid.GetCellDisplayRectangle(column, row, False)
        Dim at As New IntPtr((cell.Top + cell.Height \ 2) << 16 Or (cell.Left + cell.Width \ 2))
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        wndProc.Invoke(grid, {Message.Create(grid.Handle, &H201, New IntPtr(1), at)})   ' WM_LBUTTONDOWN, MK_LBUTTON
        wndProc.Invoke(grid, {Message.Create(grid.Handle, &H202, IntPtr.Zero, at)})     ' WM_LBUTTONUP
    End Sub

    ''' <summary>In the size table: the row of a size, then a length from the list the length cell
    ''' opens, then OK.</summary>
    Private Shared Function PickSize(row As Integer, lengthIndex As Integer) As Tuple(Of String, Action(Of Form))
        Return [Step]("MySndDlg", Sub(d)
                                      Dim grid = Find(Of DataGridView)(d, "DataGrid1")
                                      Dim lengthColumn = grid.Columns("L").Index
                                      ClickCell(grid, lengthColumn, row)
                                      Dim list = Find(Of ListBox)(d, "ListMenu")
                                      If list.Visible Then list.SelectedIndex = lengthIndex   ' a person picks from the list shown
                                      Find(Of Button)(d, "OKButton").PerformClick()
                                  End Sub)
    End Function

    Private Function Bolts() As List(Of CadHost.Shape)
        Return m_page.AllShapes().Where(Function(s) s.Components(26).Count > 0 AndAlso
            CStr(s.Components(26)(1).Variable(1).Value) = "{FB3AE601-1AF9-462e-8A49-A3A7CD6F2E7B}").ToList()
    End Function

    Private Sub InsertBolt(row As Integer, lengthIndex As Integer, ParamArray more() As Tuple(Of String, Action(Of Form)))
        RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing,
                 {PickKind(0)}.Concat(more).Concat({PickSize(row, lengthIndex)}).ToArray())
    End Sub

    Private Function ShapesOf(classId As String) As List(Of CadHost.Shape)
        Return m_page.AllShapes().Where(Function(s) s.Components(26).Count > 0 AndAlso CStr(s.Components(26)(1).Variable(1).Value) = classId).ToList()
    End Function

    ''' <summary>The first dialog on a kind (its index in the kinds list), then Next.</summary>
    Private Shared Function PickKind(kind As Integer) As Tuple(Of String, Action(Of Form))
        Return [Step]("MyFstDlg", Sub(d)
                                      Find(Of ComboBox)(d, "MajorType").SelectedIndex = kind
                                      Find(Of Button)(d, "NextButton").PerformClick()
                                  End Sub)
    End Function

    <Fact>
    Public Sub InsertsTheHexBoltPickedInTheDialogs()
        InsertBolt(1, 2)                                      ' M10, the third length offered: 55

        Dim bolt = Assert.Single(Bolts())
        Assert.EndsWith("M10x55", bolt.Name)
        Assert.Equal({"Bolt Body", "Hex Head", "Head Reshaping"}, bolt.Components(23)(1).Shapes().Cast(Of CadHost.Shape)().Select(Function(s) s.Name).ToArray())
        Assert.Equal(10 / 25.4, CDbl(bolt.Components(34)(1).Variable(1, 6).Value), 6)
        Assert.Equal(55 / 25.4, CDbl(bolt.Components(34)(1).Variable(1, 7).Value), 6)
    End Sub

    <Fact>
    Public Sub EditingABoltRebuildsItWithTheNewSize()
        InsertBolt(1, 2)
        Dim bolt = Bolts().Single()

        RunEvent("DralaNor.Bolt", "DblClick", bolt, PickSize(2, 0))   ' M12, 50 long

        Dim edited = Assert.Single(Bolts())
        Assert.EndsWith("M12x50", edited.Name)
        Assert.Null(bolt.Parent)
    End Sub

    ''' <summary>In the size table: the row of a size, then OK.</summary>
    Private Shared Function PickRow(row As Integer) As Tuple(Of String, Action(Of Form))
        Return [Step]("MySndDlg", Sub(d)
                                      Dim grid = Find(Of DataGridView)(d, "DataGrid1")
                                      grid.CurrentCell = grid(0, row)
                                      Find(Of Button)(d, "OKButton").PerformClick()
                                  End Sub)
    End Function

    ''' <summary>The points of a path: its start, then the end of each curve ("x,y" each).</summary>
    Private Shared Function Points(path As CadHost.Component) As String
        Return String.Join(" ", Enumerable.Range(0, path.Curves.Count + 1).Select(Function(i) FormattableString.Invariant($"{path.Variable(1, i).Value},{path.Variable(2, i).Value}")))
    End Function

    <Fact>
    Public Sub InsertsARingFromItsSizeTable()
        RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(4), PickRow(1))   ' 12: d1 11, d2 13.8, H 1

        Dim ring = Assert.Single(ShapesOf(New DralaNor.Ring().ClassID))
        Assert.Equal(CInt(DralaNor.Fastener.RingTypes.ForAxile), CInt(ring.Components(25)(1).Variable(1, 1).Value))
        Dim spin = m_page.AllShapes().Single(Function(s) s.Type = 6)
        Assert.Equal("5.5,0 6.9,0 6.9,1 5.5,1 5.5,0", Points(spin.Components(15)(1).Profile.Components(3)(1)))   ' the ring's section
    End Sub

    <Fact>
    Public Sub AWashersSizeTextIsItsRowsSizeAndThickness()
        RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(3), PickRow(1))   ' M10, H 2

        Dim washer = Assert.Single(ShapesOf(New DralaNor.Washer().ClassID))
        Assert.Equal("M10x2", CStr(washer.Components(DordaTra.EyeShapeComponentTypes.eyeCompUserData)(1).Variable(2, 8).Value))   ' its thread info
    End Sub

    <Fact>
    Public Sub InsertsAPinSizedOnTheFastenerForm()
        Dim shownSizes As String = Nothing
        RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(5),
                 [Step]("UIForm", Sub(d)
                                      Dim size = Find(Of ComboBox)(d, "cboPSizeNSize"), length = Find(Of ComboBox)(d, "cboPSizeLength")
                                      shownSizes = size.Text & " " & length.Text
                                      Find(Of RadioButton)(d, "optMetric").Checked = True
                                      Find(Of RadioButton)(d, "optPTypesTaper").Checked = True
                                      size.Focus() : size.Text = "6"                      ' typed, then on to the length
                                      length.Focus() : length.Text = "30"
                                      Dim ok = Find(Of Button)(d, "cmdOK")
                                      ok.Focus() : ok.PerformClick()                      ' a click moves the focus to OK
                                  End Sub))

        Assert.Equal("0.25 1", shownSizes)                                        ' the pin's defaults
        Dim pin = Assert.Single(ShapesOf(New DralaNor.Pin().ClassID))
        Assert.Equal(CInt(DralaNor.Fastener.PinTypes.Taper), CInt(pin.Components(DordaTra.EyeShapeComponentTypes.eyeDataComp)(1).Variable(1, 1).Value))
        Assert.EndsWith("M6x30", pin.Name)
    End Sub

    <Fact>
    Public Sub InsertsACotterPin()
        RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(5),
                 [Step]("UIForm", Sub(d)
                                      Find(Of RadioButton)(d, "optPTypesCotter").Checked = True
                                      Find(Of Button)(d, "cmdOK").PerformClick()
                                  End Sub))

        Dim sweep = m_page.AllShapes().Single(Function(s) s.Type = 4)
        Assert.Equal(3, sweep.Components(DordaTra.EyeShapeComponentTypes.IC_SWEEP_COMPONENT)(1).Profile.Components(3)(1).Curves.Count)   ' the legs and the eye
    End Sub

    <Fact>
    Public Sub ASpringPinsWallIsItsStockThickness()
        RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(5),
                 [Step]("UIForm", Sub(d)
                                      Find(Of RadioButton)(d, "optPTypesSpring").Checked = True
                                      Find(Of Button)(d, "cmdOK").PerformClick()
                                  End Sub))

        Dim spin = m_page.AllShapes().Single(Function(s) s.Type = 6)
        Dim section = spin.Components(15)(1).Profile.Components(3)(1)
        ' the 1/4 in pin's outer wall (point 1) less its inner wall (point 4): the table's stock, 0.048 in
        Assert.Equal(0.048 * 25.4, CDbl(section.Variable(1, 1).Value) - CDbl(section.Variable(1, 4).Value), 6)
    End Sub

    ''' <summary>Inserts a fastener of each row of a size table of its own: the table (the column
    ''' names, then a row a line) of one standard of the kind's first subtype, put in the host's data
    ''' folder with that subtype's preview for the inserts (a row with its length, where the table has one).</summary>
    Private Sub InsertFromSizeTable(kind As Integer, kindFolder As String, pictures As String, subType As String, standard As String, columns As String, ParamArray rows() As String)
        Dim data = IO.Path.Combine(IO.Path.GetTempPath(), "DralaNorTestsData")
        Dim folder = IO.Path.Combine(data, "CadHost", "Fasteners", kindFolder)
        Dim images = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "CadHost", "Fasteners", kindFolder, pictures, "Second")
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, pictures, "Second"))
        IO.File.Copy(IO.Path.Combine(images, "Images0.jpg"), IO.Path.Combine(folder, pictures, "Second", "Images0.jpg"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "SubType.txt"), subType & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(folder, "SubTypeList.txt"), "#" & subType & vbLf & standard & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(folder, "Data0.txt"), columns & vbLf & "#" & standard & "," & rows.Length & vbLf & String.Join(vbLf, rows) & vbLf)
        Dim saved = Environment.GetEnvironmentVariable("XDG_DATA_HOME")   ' the local application data folder
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", data)
        Try
            For row = 0 To rows.Length - 1
                RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(kind), If(columns.Split("|"c).Contains("L"), PickSize(row, 0), PickRow(row)))
            Next
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", saved)
            IO.Directory.Delete(data, True)
        End Try
    End Sub

    <Fact>
    Public Sub AScrewsSlotIsCutFromTheTopOfItsHead()
        ' A size table of three screws, heads 15 (oval), 12 (fillister) and 26 (plain with shoulder).
        InsertFromSizeTable(1, "Screws", "Cruciform Slot", "Slotted", "ISO 2010",
                            "Size|HeadDia|HeadHeight|HoleLen|ChamferLen1|Dia|L|HeadType|SlotWidth|SlotDepth|SlotLength",
                            "M5|9.3|2.5|1|0|5|15|1.2|1|9.3 / 10", "M6|10|3|2|0|6|12|1.6|1|10 / 10", "M8|12|2|0|0.5|8|26|2|1|12 / 10")

        ' The slot (1 deep) reaches down from the head's top: 2.5, 3 and 0.5 + 2 + the 0.065 band.
        Dim slots = m_page.AllShapes().Where(Function(s) s.Name = "Recess").Select(Function(s) CDbl(s.Components(4)(1).Variable(3).Value) + 1)
        Assert.Equal({2.5, 3, 2.565}, slots.Select(Function(z) Math.Round(z, 6)).ToArray())
    End Sub

    <Fact>
    Public Sub ABoltsWasherTakesTheWasherTableRowOfItsSize()
        InsertBolt(1, 2, [Step]("MySndDlg", Sub(d) Find(Of CheckBox)(d, "WasherCheckBox").Checked = True))

        Dim washer = Assert.Single(ShapesOf(New DralaNor.Washer().ClassID))
        Assert.EndsWith("M10x2", washer.Name)                  ' the M10 row of the washer table: H 2
    End Sub

    <Fact>
    Public Sub RefusesAPageNotInMillimetres()
        m_page.UnitsEx(DordaTra.EyeUnitTypes.eyUnitLength) = DordaTra.EyeUnits.eyInches

        Dim messages = RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing)

        Assert.Single(messages)
        Assert.Empty(Bolts())
        Assert.Empty(m_page.Shape.Shapes().Cast(Of Object)())
    End Sub

    <Fact>
    Public Sub ADrawingGetsTheThreadAndCalloutOfABuiltBoltAndScrew()
        InsertBolt(1, 2)                                                          ' M10x55
        RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(1), PickSize(1, 2))  ' M5x10
        For Each expected In {Tuple.Create("DralaNor.Bolt", 10.0, "M10"), Tuple.Create("DralaNor.Screw", 5.0, "M5")}
            Dim fastener As Object = CadHost.Hosted.CreateObject(expected.Item1)
            Dim inner, outer, taper, length, offset, vx, vy, vz As Double
            Dim isHole, taperProjection As Boolean

            Assert.True(fastener.IC2DProjectedThreads_GetProjectedThreadInformation(ShapesOf(fastener.ClassID).Single(), inner, outer, taper, length, offset, vx, vy, vz, isHole, taperProjection))

            Assert.Equal(expected.Item2, outer, 6)                                ' page units: mm
            Assert.Equal(expected.Item2 * 0.85, inner, 6)
            Assert.StartsWith(expected.Item3, CStr(fastener.IC2DProjectedThreads_Callout))
        Next
    End Sub

    <Fact>
    Public Sub ANutsCalloutIsItsSizeAndHeightAsItsName()
        RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(2), PickRow(0))   ' M8, 6.8 high
        Dim nut As Object = CadHost.Hosted.CreateObject("DralaNor.Nut")
        Dim shape = ShapesOf(nut.ClassID).Single()

        Assert.True(nut.IC2DProjectedThreads_Initialize(shape))

        Assert.EndsWith("M8x6.8", shape.Name)
        Assert.Equal("M8x6.8", CStr(nut.IC2DProjectedThreads_Callout))
    End Sub

    <Fact>
    Public Sub ThePinFormTakesItsSizesAndMaterialsFromTheDefaultsFileAndTheSizePopup()
        Dim config = IO.Path.Combine(IO.Path.GetTempPath(), "DralaNorTests")
        Dim folder = IO.Path.Combine(config, "IronCAD", "Common", "8.0", "FastenerData")
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "fastener.txt"), "//nominalsizesenglish" & vbLf & "0.1" & vbTab & "0.2" & vbTab & "0.3" & vbTab & "0.4" & vbLf &
                                                                     "//materials" & vbLf & "Steel" & vbTab & "Carbon Steel" & vbTab & "Nickel" & vbLf)
        Dim saved = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")   ' the application data folder
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        Try
            RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing, PickKind(5),
                     [Step]("UIForm", Sub(d) Find(Of Button)(d, "cmdPParamNSizes").PerformClick()),
                     [Step]("PopupMenuForm", Sub(d) CType(d, Object).mnuNumber4.PerformClick()),
                     [Step]("UIForm", Sub(d) Find(Of Button)(d, "cmdOK").PerformClick()))
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", saved)
            IO.Directory.Delete(config, True)
        End Try

        Dim pin = Assert.Single(ShapesOf(New DralaNor.Pin().ClassID))
        Assert.EndsWith("0.4x1", pin.Name)                                        ' the file's fourth size
        Assert.Equal("Nickel", pin.Components(DordaTra.EyeShapeComponentTypes.eyeDataComp)(1).Variable(2, 12).Value)
    End Sub

    <Fact>
    Public Sub AHexHeadsCornersAreCutByItsReshaping()
        InsertBolt(1, 2)

        Dim reshaping = m_page.AllShapes().Single(Function(s) s.Name = "Head Reshaping")
        Assert.Equal(CInt(DordaTra.EyeShapeOperationTypes.eyeShapeCut), CInt(reshaping.Components(14)(1).Variable(1).Value))
    End Sub

    <Fact>
    Public Sub CountersunkHeadsWithNibsTakeTheirConeAngleAndTrimTheNibsToTheHead()
        ' A size table of two bolts: heads 27 (countersunk with a nib) and 37 (countersunk with two nibs).
        InsertFromSizeTable(0, "Bolts", "Hexagon Head", "Hexagon Head", "NAS 6602",
                            "Size|HeadDia|HeadHeight|L|Dia|LenFst|Flag1|Flag2|Flag3|HeadType|DiaMid|HoleLen|HoleDia",
                            "M10|20|6|10|26|1|0|-1|27|16|3|4 / 40", "M10|20|6|10|26|1|0|-1|37|4|3|4 / 40")

        ' Head 20 wide and 6 high on a bottom of 8.5 (0.85 of M10): a 90 degree cone reaches full width at 5.75.
        For Each cone In m_page.AllShapes().Where(Function(s) s.Name = "Counter Sunk2 Shape")
            Assert.Equal(5.75, CDbl(cone.Components(15)(1).Profile.Components(3)(1).Variable(2, 2).Value), 6)
        Next
        Dim nib = m_page.AllShapes().Single(Function(s) s.Name = "One Nib Shape").Components(15)(1).Profile.Components(3)(1)
        Assert.Equal(5.75, CDbl(nib.Variable(2, 3).Value), 6)
        ' The two nibs' ends outside the head are cut by a ring 2 in wide outside its flat width.
        Dim ring = m_page.AllShapes().Single(Function(s) s.Name = "Twonibs Reshape")
        Assert.Equal(CInt(DordaTra.EyeShapeOperationTypes.eyeShapeCut), CInt(ring.Components(14)(1).Variable(1).Value))
        Assert.Equal(10 + 2 * 25.4, CDbl(ring.Components(15)(1).Profile.Components(3)(1).Variable(1, 1).Value), 6)
    End Sub

    <Fact>
    Public Sub AHemiRoundHeadsNibStandsOnTheBodysEndDiameter()
        ' Head type 32 (hemi round with nib): the body's end section is 8 across, so the nib's base runs out to 4.
        InsertFromSizeTable(0, "Bolts", "Hexagon Head", "Hexagon Head", "NAS 6604",
                            "Size|HeadDia|HeadHeight|L|Dia|LenFst|Flag1|Flag2|Flag3|HeadType|DiaMid|HoleLen|HoleDia|DiaEnd|LenEnd",
                            "M10|20|6|10|26|1|0|-1|32|16|3|4|8|5 / 40")

        Dim nib = m_page.AllShapes().Single(Function(s) s.Name = "Nib Second Shape").Components(15)(1).Profile.Components(3)(1)
        Assert.Equal("0,0 4,0", String.Join(" ", Points(nib).Split(" "c).Take(2)))
    End Sub

    <Fact>
    Public Sub ALargePlainScrewsLengthLosesItsHeadHeightOnce()
        ' Head type 29 (large plain), heads 2.5 and 3 high, 20 long; both thread lengths follow the length.
        ' Two rows: the head type the length rule reads is the one the last OK kept.
        InsertFromSizeTable(1, "Screws", "Cruciform Slot", "Plain", "ISO 1",
                            "Size|HeadDia|HeadHeight|LenFst|LenEnd|Dia|L|HeadType",
                            "M5|9.3|2.5|L|L|5|29 / 20", "M6|10|3|L|L|6|29 / 20")

        Assert.EndsWith("M6x17", ShapesOf(New DralaNor.Screw().ClassID).Last().Name)   ' 20 less the head, 3, once
    End Sub

    <Fact>
    Public Sub ABoltsThreadLengthRuleTakesItsBandAtAWholeNumberLimit()
        ' Thread lengths by rule: b15 changes past 125 long, b22 also past 200. Lengths 125 and
        ' 201, picked from the list, fall in the band up to 125 and in the band past 200.
        InsertFromSizeTable(0, "Bolts", "Hexagon Head", "Hexagon Head", "GB/T 5782",
                            "Size|HeadDia|HeadHeight|L|Dia|LenFst|Flag1|Flag2|Flag3|HeadType",
                            "M8|13|5.3|8|b15|1|0|-1|1 / 125", "M5|8|3.5|5|b22|1|0|-1|1 / 201")

        ' The stored fastener data ends with the first and the last section's lengths.
        Dim lengths = Bolts().Select(Function(b) CStr(b.Components(DordaTra.EyeShapeComponentTypes.eyeScmVariables)(1).Variable(2, 14).Value).Split("|"c)(4))
        Assert.Equal({"16", "35"}, lengths.ToArray())        ' 22 - 6, and 16 + 6 + 13
    End Sub

    <Fact>
    Public Sub ANutsDrilledHoleIsCutFromItsBody()
        ' Nut type 18 (drilled hole in one face B): its threaded hole, m_H 3 across, is drilled into the side.
        InsertFromSizeTable(2, "Nuts", "Hexagon", "Hexagon", "GB 1", "Size|DiaOfNut|Height|A|N|W|H|S|Type", "M8|16|6|4|2|1.5|3|2|18")

        Dim hole = m_page.AllShapes().Single(Function(s) s.Name = "Nut Drilledholeinonefaceb")
        Assert.Equal(CInt(DordaTra.EyeShapeOperationTypes.eyeShapeCut), CInt(hole.Components(14)(1).Variable(1).Value))
    End Sub

End Class
