Imports Xunit

''' <summary>The bearing jobs as the host runs them: the catalog item drops (Drop) or a bearing is
''' double-clicked (DblClick), the dialog opens, a timer fills it in as a person does and presses a
''' button; message boxes are closed and their captions kept.</summary>
Public Class BearingJobTests

    Private ReadOnly m_app As New CadHost.Application()
    Private ReadOnly m_page As CadHost.Page = m_app.ActivePage
    Private ReadOnly m_strings As New Resources.ResourceManager("SyviDor.Resources", GetType(SyviDor.Bearing).Assembly)

    ''' <summary>Raises the event on shape; fill runs on the open dialog, then button is pressed;
    ''' if the dialog stays open, afterwards runs on it.</summary>
    Private Function RunDialog(progId As String, [event] As String, shape As CadHost.Shape, fill As Action(Of Form), button As String,
                               Optional afterwards As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "UIForm")
                               If box IsNot Nothing Then
                                   messages.Add(box.Text)
                                   box.Close()
                               ElseIf dialog IsNot Nothing AndAlso t.Tag Is Nothing Then
                                   t.Tag = dialog
                                   ' posted, so that later ticks serve the message boxes the steps open
                                   dialog.BeginInvoke(New Action(Sub()
                                                                     fill(dialog)
                                                                     dialog.BeginInvoke(New Action(Sub()
                                                                                                       DirectCast(dialog.Controls(button), Button).PerformClick()
                                                                                                       If dialog.Visible Then afterwards(dialog)
                                                                                                   End Sub))
                                                                 End Sub))
                               End If
                           End Sub
        t.Start()
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(progId), [event], New CadHost.EventContext(m_app) With {.Shape = shape})
        t.Stop()
        Assert.NotNull(t.Tag)
        Return messages
    End Function

    ''' <summary>The item the catalog drops, 100 mm along X.</summary>
    Private Function DroppedItem() As CadHost.Shape
        Dim item = CadHost.EventContext.DropShape(m_page.Shape, "SyviDor.Bearing")
        item.Component(4, True).Variable(1).Value = 100.0
        Return item
    End Function

    Private Shared Function Find(Of T As Control)(dialog As Form, name As String) As T
        Return DirectCast(dialog.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Types into a field and tabs on, so the field is evaluated as it loses the focus.</summary>
    Private Shared Sub Type(dialog As Form, field As String, text As String)
        Dim box = Find(Of TextBox)(dialog, field)
        box.Focus()
        box.Text = text
        dialog.SelectNextControl(box, True, True, True, True)
    End Sub

    ''' <summary>The largest radius of the outlines spun into rings (the spin features of the
    ''' parts directly in the bearing).</summary>
    Private Function OutsideRadius(bearing As CadHost.Shape) As Double
        Dim radii = From s In m_page.AllShapes() Where s.Type = 6 AndAlso s.Parent.Type = 13 AndAlso s.Parent.Parent Is bearing
                    From path In s.Component(15).Profile.Components(3).Cast(Of CadHost.Component)()
                    From i In Enumerable.Range(0, path.Curves.Count + 1)
                    Select CDbl(If(path.Variable(1, i).Value, 0.0))
        Return radii.Max()
    End Function

    <Theory>
    <InlineData(0, "_optBallBearing_0", "25", "25BC Bearing", 1, "{3318A08E-8257-4F84-BAE9-E7F6DE779012}", 37.0)>
    <InlineData(1, "_optRollerBearing_0", "25", "25RU Bearing", 1, "{E2FBE418-45BE-42BD-9DF4-08E7FC436E69}", 47.0)>
    <InlineData(2, "_optThrustBearing_3", "60", "60TS Bearing", 4, "{608ABECA-C710-45E8-B7BD-725D9DDF32D8}", 130.0)>
    Public Sub ABearingIsBuiltFromTheTableWhereTheItemWasDropped(tab As Integer, [option] As String, bore As String, name As String, stored As Integer, classId As String, outside As Double)
        Dim shownOutside As String = Nothing
        Dim messages = RunDialog("SyviDor.Bearing", "Drop", DroppedItem(),
                                 Sub(dialog)
                                     Find(Of TabControl)(dialog, "tabBearingTypes").SelectedIndex = tab
                                     Find(Of RadioButton)(dialog, [option]).Checked = True
                                     Type(dialog, "txtBoreDiameter", bore)
                                     shownOutside = Find(Of TextBox)(dialog, "txtOutsideDiameter").Text
                                 End Sub, "cmdOK")

        Assert.Empty(messages)
        Assert.Equal(outside.ToString(), shownOutside)
        Dim bearing = Assert.Single(m_page.Shape.Shapes().Cast(Of CadHost.Shape)())
        Assert.Equal(name, bearing.Name)
        Assert.Equal(100.0, CDbl(bearing.Component(4).Variable(1).Value), 9)
        Dim data = bearing.Component(34)
        Assert.Equal(stored, CInt(data.Variable(1, 1).Value))
        Assert.Equal(CDbl(bore), CDbl(data.Variable(1, 2).Value))
        Assert.Equal(5, CInt(bearing.Component(25).Variable(1).Value))      ' opens for edit
        Assert.Equal(classId, bearing.Component(26).Variable(1).Value)
        Assert.Equal(outside / 2, OutsideRadius(bearing), 9)
    End Sub

    ''' <summary>The outline spun into the ring named ring of the bearing named bearing.</summary>
    Private Function RingPath(bearing As String, ring As String) As CadHost.Component
        Dim part = m_page.AllShapes().First(Function(s) s.Name = ring AndAlso s.Parent.Name = bearing)
        Return m_page.AllShapes().First(Function(s) s.Parent Is part).Component(15).Profile.Components(3).Cast(Of CadHost.Component)().First()
    End Function

    ''' <summary>The radius of the first arc of a path: its chord from the point before, its depth S1 x chord.</summary>
    ' The slope in degrees of a raceway path, from its first point to its last.
    Private Shared Function RaceAngle(race As CadHost.Component) As Double
        Dim n = race.Curves.Count - 1
        Return Math.Atan((CDbl(race.Variable(1, n).Value) - CDbl(race.Variable(1, 0).Value)) / (CDbl(race.Variable(2, 0).Value) - CDbl(race.Variable(2, n).Value))) * 180 / Math.PI
    End Function

    Private Shared Function GrooveRadius(path As CadHost.Component) As Double
        Dim i = Enumerable.Range(1, path.Curves.Count).First(Function(n) path.Curves(n).Type = 2)
        Dim a = Math.Abs(CDbl(path.Variable(1, i).Value) - CDbl(path.Variable(1, i - 1).Value)) / 2
        Dim h = CDbl(path.Variable(9, i).Value) * 2 * a
        Return (a * a + h * h) / (2 * h)
    End Function

    ''' <summary>The balls and rollers fit their rings: a 30BK (width 20, balls 7.7) has its two rows
    ''' one gap (20 - 2 x 7.7) / 3 from the bottom and from the top; a 60TDA's middle ring has grooves
    ''' of the balls' radius, as its top ring has; a 25TS's outer raceway slopes at the table's contact
    ''' angle, 12 degrees from the axis.</summary>
    <Fact>
    Public Sub TheRingsFitTheBallsAndRollers()
        For Each item In {(0, "_optBallBearing_4", "30"), (2, "_optThrustBearing_1", "60"), (1, "_optRollerBearing_5", "25")}
            Assert.Empty(RunDialog("SyviDor.Bearing", "Drop", DroppedItem(),
                                   Sub(dialog)
                                       Find(Of TabControl)(dialog, "tabBearingTypes").SelectedIndex = item.Item1
                                       Find(Of RadioButton)(dialog, item.Item2).Checked = True
                                       Type(dialog, "txtBoreDiameter", item.Item3)
                                   End Sub, "cmdOK"))
        Next

        Dim gap = (20 - 2 * 7.7) / 3
        Dim ball = m_page.AllShapes().First(Function(s) s.Name = "Ball" AndAlso s.Parent.Parent.Name = "30BK Bearing")
        Assert.Equal(gap, CDbl(ball.Component(4).Variable(3).Value), 9)
        Assert.Equal(gap + 7.7, m_page.AllShapes().Where(Function(s) s.Parent Is ball).Max(Function(s) CDbl(s.Component(4).Variable(3).Value)), 9)
        Assert.Equal(GrooveRadius(RingPath("60TDA Bearing", "Top Ring")), GrooveRadius(RingPath("60TDA Bearing", "Middle Ring")), 9)
        Assert.Equal(12.0, RaceAngle(RingPath("25TS Bearing", "Outside Ring")), 9)
    End Sub

    ''' <summary>In an inch scene a 25TS's outer raceway still slopes at 12 degrees: the contact angle is no length.</summary>
    <Fact>
    Public Sub TheContactAngleIsNotScaledToTheSceneUnits()
        m_page.SetUnitsScale(DordaTra.EyeUnitTypes.eyeUTLength, 0.0254)
        Assert.Empty(RunDialog("SyviDor.Bearing", "Drop", DroppedItem(),
                               Sub(dialog)
                                   Find(Of TabControl)(dialog, "tabBearingTypes").SelectedIndex = 1
                                   Find(Of RadioButton)(dialog, "_optRollerBearing_5").Checked = True
                                   Type(dialog, "txtBoreDiameter", "25")
                               End Sub, "cmdOK"))

        Assert.Equal(12.0, RaceAngle(RingPath("25TS Bearing", "Outside Ring")), 9)
    End Sub

    <Fact>
    Public Sub EditingABearingRebuildsItAsTheNewType()
        Dim old As New SyviDor.BallBearing With {.BearingType = SyviDor.BallBearing.BallBearings.BL, .BoreDiameter = 30, .PosX = 20}
        Dim shape As CadHost.Shape = old.Create(m_page.Shape)
        Dim preset As String = Nothing

        Dim messages = RunDialog("SyviDor.BallBearing", "DblClick", shape,
                                 Sub(dialog)
                                     preset = Find(Of TextBox)(dialog, "txtBoreDiameter").Text & " " & Find(Of RadioButton)(dialog, "_optBallBearing_1").Checked
                                     Find(Of RadioButton)(dialog, "_optBallBearing_4").Checked = True
                                 End Sub, "cmdOK")

        Assert.Empty(messages)
        Assert.Equal("30 True", preset)
        Dim bearing = Assert.Single(m_page.Shape.Shapes().Cast(Of CadHost.Shape)())
        Assert.NotSame(shape, bearing)
        Assert.Equal("30BK Bearing", bearing.Name)
        Assert.Equal(4, CInt(bearing.Component(34).Variable(1, 1).Value))
        Assert.Equal(20.0, CDbl(bearing.Component(4).Variable(1).Value), 9)
    End Sub

    <Fact>
    Public Sub ABoreNotBelowTheOutsideDiameterSetIsRefused()
        Dim refused As String = Nothing
        Dim messages = RunDialog("SyviDor.Bearing", "Drop", DroppedItem(),
                                 Sub(dialog)
                                     Find(Of CheckBox)(dialog, "chkSetOutsideDiameter").CheckState = CheckState.Checked   ' as a click does (Checked raises no CheckStateChanged under Mono)
                                     Type(dialog, "txtBoreDiameter", "125")  ' the outside diameter from the table
                                     refused = dialog.ActiveControl.Name   ' the field keeps the focus
                                     Type(dialog, "txtBoreDiameter", "40")
                                     Type(dialog, "txtOutsideDiameter", "60")
                                 End Sub, "cmdOK")

        Assert.Equal({m_strings.GetString("IDS_MB_ERROR_TITLE")}, messages)
        Assert.Equal("txtBoreDiameter", refused)
        Dim bearing = Assert.Single(m_page.Shape.Shapes().Cast(Of CadHost.Shape)())
        Assert.Equal("40BC Bearing", bearing.Name)
        Assert.Equal(60.0, CDbl(bearing.Component(34).Variable(1, 3).Value))
        Assert.Equal(30.0, OutsideRadius(bearing), 9)
    End Sub

    <Fact>
    Public Sub AZeroBoreIsRefused()
        Dim refused As String = Nothing
        Dim messages = RunDialog("SyviDor.Bearing", "Drop", DroppedItem(),
                                 Sub(dialog)
                                     Type(dialog, "txtBoreDiameter", "0")
                                     refused = dialog.ActiveControl.Name   ' the field keeps the focus
                                     Type(dialog, "txtBoreDiameter", "25")
                                 End Sub, "cmdCancel")

        Assert.Equal({m_strings.GetString("IDS_MB_ERROR_TITLE")}, messages)
        Assert.Equal("txtBoreDiameter", refused)
        Assert.Empty(m_page.Shape.Shapes().Cast(Of CadHost.Shape)())
    End Sub

End Class
