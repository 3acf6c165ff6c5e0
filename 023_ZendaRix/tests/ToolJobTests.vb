Option Strict Off
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' Jobs of 023 run as the host runs them: a scene from the CadHost stand-in (tests/data), the tool
' made by its ProgId, its ISMExtrude/ISMForm event called through the stand-in; the real dialog is
' filled by a WinForms timer and OK is pressed.
Public Class ToolJobTests
    Private Shared ReadOnly Messages As New List(Of String)

    ' Once the dialog shows: fill runs on it, then OK is pressed (posted, so the timer still ticks).
    Private Shared Function FillAndOk(ByVal formName As String, ByVal fill As Action(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 300}
        Dim filled As Boolean = False
        AddHandler t.Tick, Sub()
                               Dim f As Form = Nothing
                               For Each o As Form In Application.OpenForms
                                   If o.GetType().Name = formName AndAlso o.Visible Then f = o
                                   If o.GetType().Name.Contains("MessageBox") Then Messages.Add(o.Text) : o.Close() : Exit Sub
                               Next
                               If f Is Nothing OrElse filled Then Exit Sub
                               filled = True
                               fill(f)
                               Dim ok = CType(f.Controls.Find("cmdOK", True)(0), Button)
                               f.BeginInvoke(New Action(AddressOf ok.PerformClick))
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Control(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ' Calls a tool's event on a shape of the scene as the start does.
    Private Shared Function Run(ByVal app As CadHost.Application, ByVal progId As String, ByVal shapeName As String, ByVal eventName As String) As Object
        Dim ctx As New CadHost.EventContext(app) With {.ProgId = progId, .Shape = app.ActivePage.FindShape(shapeName)}
        Return CadHost.Hosted.Call(CadHost.Hosted.CreateObject(progId), eventName, ctx)
    End Function

    Private Shared Function Scene(ByVal name As String) As CadHost.Application
        Dim app As New CadHost.Application()
        CadHost.SceneFile.Load(app, Path.Combine(CadHost.Hosted.Folder, "data", name))
        Return app
    End Function

    ' The profile's paths of a shape's profile component (15).
    Private Shared Function Paths(ByVal shape As Object) As Object
        Return shape.Components(15).Item(1).Profile.Components(3)
    End Function

    <Fact>
    Public Sub PunchEditToCustomDiameter_RegeneratesTheProfileAndKeepsItOnUpdate()
        Messages.Clear()
        Dim app = Scene("round.scene")
        Dim round As Object = app.ActivePage.FindShape("Round")
        Dim t = FillAndOk("UIForm", Sub(f)
                                        Control(Of RadioButton)(f, "optCustom").Checked = True
                                        Dim box = Control(Of TextBox)(f, "_txtFields_0")
                                        box.Focus()
                                        box.Text = "12"
                                        ' Leaving the box evaluates it, as the user leaving it does.
                                        Control(Of RadioButton)(f, "optCustom").Focus()
                                    End Sub)
        Dim result = Run(app, "ZendaRix.CRound", "Round", "ISMExtrude_OnEdit")
        t.Dispose()

        Assert.Empty(Messages)
        Assert.Equal(0, CInt(result))
        Dim sm As Object = round.Components(63).Item(1)
        Assert.False(sm.TableUsed)
        Assert.Equal(0.012, sm.CurrentToolParams.GetValue(1, 1), 9)

        ' The host's update rebuilds the profile from what the edit stored: still one circle.
        Run(app, "ZendaRix.CRound", "Round", "ISMExtrude_OnUpdate")
        Assert.Equal(1, Paths(round).Count)
        Assert.Equal(6.0, CDbl(Paths(round).Item(1).Variable(3, 1).Value), 9)
    End Sub

    <Fact>
    Public Sub PunchEditOfAShapeWithoutItsComponent_ReportsAndReturnsOne()
        Messages.Clear()
        Dim app As New CadHost.Application()
        Dim t = FillAndOk("UIForm", Sub(f)
                                    End Sub)
        Dim ctx As New CadHost.EventContext(app) With {.ProgId = "ZendaRix.CRound"}
        Dim result = CadHost.Hosted.Call(CadHost.Hosted.CreateObject("ZendaRix.CRound"), "ISMExtrude_OnEdit", ctx)
        t.Dispose()

        ' A dropped plain part has no sheet-metal extrude component: no dialog, the error shown.
        Assert.Equal(1, CInt(result))
        Assert.Single(Messages)
    End Sub

    <Fact>
    Public Sub ClusterPunchUpdate_PunchesOneHolePerRowAndColumn()
        Messages.Clear()
        Dim app = Scene("cluster.scene")

        Run(app, "ZendaRix.CClusterRound", "Holes", "ISMExtrude_OnUpdate")

        Assert.Empty(Messages)
        ' 2 rows of 3, 10 mm apart, centred; the second row is indented 5 mm.
        Dim holes = Paths(app.ActivePage.FindShape("Holes"))
        Assert.Equal(6, holes.Count)
        Assert.Equal(-5.0, CDbl(holes.Item(4).Variable(1, 0).Value), 9)
        Assert.Equal(5.0, CDbl(holes.Item(4).Variable(2, 0).Value), 9)
    End Sub

    <Fact>
    Public Sub FormEditToAStandard_RegeneratesTheFormingShapes()
        Messages.Clear()
        Dim app = Scene("dimple.scene")
        Dim t = FillAndOk("frmForming", Sub(f)
                                            Control(Of RadioButton)(f, "optStandard").Checked = True
                                            Dim list = Control(Of ListView)(f, "lvwStandards")
                                            list.Items(1).Selected = True
                                            list.FocusedItem = list.Items(1)
                                        End Sub)
        Dim result = Run(app, "ZendaRix.CDimple", "Dimple", "ISMForm_OnEdit")
        t.Dispose()

        Assert.Empty(Messages)
        Assert.Equal(0, CInt(result))
        Dim form As Object = app.ActivePage.FindShape("Dimple").Components(64).Item(1)
        Assert.True(form.TableUsed)
        Assert.Equal(1, form.RowIndex)
        ' Standard 2: diameter 10, depth 3, angle 90: the disc cut has radius (10 + 2 * 3) / 2.
        Dim disc As Object = app.ActivePage.FindShape("Disc")
        Assert.Equal(1, Paths(disc).Count)
        Assert.Equal(8.0, CDbl(Paths(disc).Item(1).Variable(3, 1).Value), 9)
    End Sub

    <Fact>
    Public Sub FormOnANewSheetThickness_DeepensTheCutAndLowersTheWall()
        Messages.Clear()
        Dim app = Scene("dimple.scene")
        app.ActivePage.FindShape("Dimple").Components(64).Item(1).SheetThickness = 0.002

        Run(app, "ZendaRix.CDimple", "Dimple", "ISMForm_OnUpdateThickness")

        Assert.Empty(Messages)
        Assert.Equal(0.002, CDbl(app.ActivePage.FindShape("Disc").Components(14).Item(1).Variable(55).Value), 9)
        Assert.Equal(-0.002, CDbl(app.ActivePage.FindShape("Wall").Components(4).Item(1).Variable(3).Value), 9)
    End Sub

    <Fact>
    Public Sub CreateCustomEmboss_BuildsTheFormingShapeAndItsCatalogEntry()
        Messages.Clear()
        Dim app As New CadHost.Application()
        CadHost.Hosted.CreateObject("ZendaRix.CCreator").CreateCustomEmboss(app)

        Assert.Empty(Messages)
        Dim emboss As Object = app.ActivePage.FindShape("Custom Emboss")
        Assert.Equal(2, emboss.Components(23).Item(1).Shapes.Count)
        Assert.Equal(1, CInt(app.ActivePage.FindShape("Interior").Components(14).Item(1).Variable(1).Value))
        Assert.Equal(GetType(ZendaRix.CCustomEmboss), CadHost.Hosted.Find(emboss.Components(26).Item(1).Variable(1).Value))
        Assert.Equal(1043, emboss.Components(64).Item(1).TableID)
        Dim entry = app.Catalogs.Item(1).Entries.Item(1)
        Assert.Equal("Custom Emboss", entry.Label)
        Assert.Same(emboss, entry.Shape)
    End Sub

    <Fact>
    Public Sub CustomEmbossUpdate_SetsWallsAndBlendsAndCopiesTheOutlineToTheInterior()
        Messages.Clear()
        Dim app As New CadHost.Application()
        CadHost.Hosted.CreateObject("ZendaRix.CCreator").CreateCustomEmboss(app)
        Dim emboss As Object = app.ActivePage.FindShape("Custom Emboss")
        ' Custom dimensions as an edit stores them (meters, radians): H 0.2 in, A 60 degrees,
        ' R1 0.01 in, R2 0.03 in, then the maximum and minimum sheet thickness; a sheet 0.05 thick.
        Dim dims As New SelroRo.CDimensionTable
        dims.SetTableDimensions(1, 6, False)
        Dim values = {0.00508, Math.PI / 3, 0.000254, 0.000762, -1.0, -1.0}
        For c = 1 To 6 : dims.SetValue(1, c, values(c - 1)) : Next
        emboss.Components(64).Item(1).CurrentToolParams = dims
        emboss.Components(64).Item(1).SheetThickness = 0.05
        ' The exterior's outline gets a hole; the update carries it to the interior.
        Paths(app.ActivePage.FindShape("Exterior")).Add().AddEllipse(0, 0, 0.1)

        Run(app, "ZendaRix.CCustomEmboss", "Custom Emboss", "ISMForm_OnUpdate")

        Assert.Empty(Messages)
        Assert.Equal(0.03, CDbl(emboss.Components(278).Item(1).Variable(92).Value), 9)
        For Each name In {"Exterior", "Interior"}
            Dim s As Object = app.ActivePage.FindShape(name)
            Assert.Equal(0.2, CDbl(s.Components(14).Item(1).Variable(55).Value), 9)
            Assert.Equal(-60.0, CDbl(s.Components(277).Item(1).Variable(90).Value), 9)
            Assert.Equal(0.01, CDbl(s.Components(277).Item(1).Variable(91).Value), 9)
            Assert.Equal(2, Paths(s).Count)
            Assert.Equal(0.1, CDbl(Paths(s).Item(2).Variable(3, 1).Value), 9)
        Next
        Assert.Equal(-0.05, CDbl(app.ActivePage.FindShape("Interior").Components(4).Item(1).Variable(3).Value), 9)
    End Sub

    <Fact>
    Public Sub EditKeepingTheStandardInUse_KeepsIt()
        Messages.Clear()
        ' A punch and a form each use their standard 2, which shows selected; the user presses OK
        ' without touching the list: nothing changes.
        Dim app = Scene("round.scene")
        Dim t = FillAndOk("UIForm", Sub(f)
                                    End Sub)
        Dim result = Run(app, "ZendaRix.CRound", "Round", "ISMExtrude_OnEdit")
        t.Dispose()
        Assert.Equal(1, CInt(result))
        Assert.Equal(1, app.ActivePage.FindShape("Round").Components(63).Item(1).RowIndex)

        app = Scene("dimple.scene")
        Dim form As Object = app.ActivePage.FindShape("Dimple").Components(64).Item(1)
        form.TableUsed = True
        form.RowIndex = 1
        t = FillAndOk("frmForming", Sub(f)
                                    End Sub)
        result = Run(app, "ZendaRix.CDimple", "Dimple", "ISMForm_OnEdit")
        t.Dispose()
        Assert.Equal(1, CInt(result))
        Assert.Equal(1, form.RowIndex)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub TrapezoidPunchUpdate_RoundsTheCornersAndSlopesTheSidesInPageUnits()
        Messages.Clear()
        Dim app = Scene("round.scene")
        Dim round As Object = app.ActivePage.FindShape("Round")
        ' Custom dimensions as stored (meters, radians): length 40, height 10, radius 2 mm, 45 degrees.
        Dim dims As New SelroRo.CDimensionTable
        dims.SetTableDimensions(1, 4, False)
        Dim values = {0.04, 0.01, 0.002, Math.PI / 4}
        For c = 1 To 4 : dims.SetValue(1, c, values(c - 1)) : Next
        round.Components(63).Item(1).CurrentToolParams = dims

        Run(app, "ZendaRix.CTrapezoid", "Round", "ISMExtrude_OnUpdate")

        Assert.Empty(Messages)
        ' Each corner's fillet has radius 2 mm; the bottom edge is pulled in by 10 * tan 45 = 10.
        Dim outline As Object = Paths(round).Item(1)
        For Each i In {1, 3, 5, 7}
            Assert.Equal(2.0, CDbl(outline.Variable(3, i).Value), 9)
        Next
        Assert.Equal(10.0, CDbl(outline.Variable(1, 5).Value), 9)
    End Sub

    <Fact>
    Public Sub CountersinkDeeperThanTheSheet_KeepsItsSlope()
        Messages.Clear()
        Dim app = Scene("dimple.scene")
        ' Custom dimensions as stored: inside 6, outside 10 mm, 60 degrees, then the maximum and
        ' minimum sheet thickness; the cone (2 * tan 30 = 1.15 deep) is capped at the 1 mm sheet.
        Dim dims As New SelroRo.CDimensionTable
        dims.SetTableDimensions(1, 5, False)
        Dim values = {0.006, 0.01, Math.PI / 3, -1.0, -1.0}
        For c = 1 To 5 : dims.SetValue(1, c, values(c - 1)) : Next
        app.ActivePage.FindShape("Dimple").Components(64).Item(1).CurrentToolParams = dims

        Run(app, "ZendaRix.CCountersink", "Dimple", "ISMForm_OnUpdate")

        Assert.Empty(Messages)
        ' The rim is rebuilt on the same slope: radius 3 + 1 / tan 30 = 4.732.
        Assert.Equal(3 + 1 / Math.Tan(Math.PI / 6), CDbl(Paths(app.ActivePage.FindShape("Disc")).Item(1).Variable(1, 1).Value), 9)
    End Sub

    <Fact>
    Public Sub RectangularEmbossUpdate_CentresTheSpanOnTheMovedCut()
        Messages.Clear()
        Dim app = Scene("rectemboss.scene")
        ' The cut (the reference) has been moved 5 across the width (its Y).
        app.ActivePage.FindShape("Remove").Components(4).Item(1).Variable(2).Value = 5.0

        Run(app, "ZendaRix.CRectangularEmboss", "RectEmboss", "ISMForm_OnUpdate")

        Assert.Empty(Messages)
        ' The span follows it across, as the ribs and corners do (rib: 5 + 20 / 2 - 3).
        Assert.Equal(5.0, CDbl(app.ActivePage.FindShape("Span").Components(4).Item(1).Variable(2).Value), 9)
        Assert.Equal(12.0, CDbl(app.ActivePage.FindShape("RightRib").Components(4).Item(1).Variable(2).Value), 9)
    End Sub

    <Fact>
    Public Sub PopUpLanceUpdate_NarrowsTheFarEdgeByTheTopAngle()
        Messages.Clear()
        Dim app = Scene("dimple.scene")
        ' Length 10, width 20 mm, top angle 30, side angle 45 degrees, then the sheet limits.
        Dim dims As New SelroRo.CDimensionTable
        dims.SetTableDimensions(1, 6, False)
        Dim values = {0.01, 0.02, Math.PI / 6, Math.PI / 4, -1.0, -1.0}
        For c = 1 To 6 : dims.SetValue(1, c, values(c - 1)) : Next
        app.ActivePage.FindShape("Dimple").Components(64).Item(1).CurrentToolParams = dims

        Run(app, "ZendaRix.CPopUpLance", "Dimple", "ISMForm_OnUpdate")

        Assert.Empty(Messages)
        ' The far edge ends 10 * tan 30 in from each side: x = 10 - 5.774.
        Assert.Equal(10 - 10 * Math.Tan(Math.PI / 6), CDbl(Paths(app.ActivePage.FindShape("Disc")).Item(1).Variable(1, 2).Value), 9)
    End Sub

    <Fact>
    Public Sub PartialBridgeLanceTopAngleTooLargeForTheRealLength_IsRefused()
        Messages.Clear()
        Dim app = Scene("bridgelance.scene")
        ' A 90 degree side wall 5 high on a 1 mm sheet makes the lance 10 + 5 = 15 long, so a top
        ' angle of 40 pulls each long edge in by 15 * tan 40 = 12.6, more than half the width (10).
        Dim t = FillAndOk("frmForming", Sub(f)
                                            Dim box = Control(Of TextBox)(f, "_txtFields_3")
                                            box.Focus()
                                            box.Text = "40"
                                            Control(Of RadioButton)(f, "optCustom").Focus()
                                            ' OK refused leaves the dialog open: it is cancelled then.
                                            Dim c As New Timer With {.Interval = 1500}
                                            AddHandler c.Tick, Sub()
                                                                   c.Stop()
                                                                   If Not f.IsDisposed Then Control(Of Button)(f, "cmdCancel").PerformClick()
                                                               End Sub
                                            c.Start()
                                        End Sub)
        Run(app, "ZendaRix.CPartialBridgeLance", "Lance", "ISMForm_OnEdit")
        t.Dispose()

        Assert.Single(Messages)
        Assert.Equal(20.0, app.ActivePage.FindShape("Lance").Components(64).Item(1).CurrentToolParams.GetValue(1, 4) * 180 / Math.PI, 9)
    End Sub
End Class
