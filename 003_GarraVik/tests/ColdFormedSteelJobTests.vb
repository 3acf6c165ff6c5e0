Imports System.IO
Imports Xunit

''' <summary>The GB cold-formed steel member's jobs as the host runs them: the catalog item dropped
''' (Drop: section list, then size grid and length), a member double-clicked (DblClick: the grid
''' preselected). A timer started before the event fills the dialogs in, one step a tick; the clicks
''' that open the next dialog are posted, so the timer keeps ticking in that dialog's loop.</summary>
Public Class ColdFormedSteelJobTests
    Implements IDisposable

    Private Const ProgId As String = "GarraVik.ColdFormedSteel"
    Private ReadOnly m_messages As New List(Of String)
    Private ReadOnly m_timers As New List(Of Timer)

    ' The host's data folder (SysAppDataDir) is the tests' own copy of the part's data files.
    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hostdata"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timers.ForEach(Sub(t) t.Dispose())
    End Sub

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Click(form As Form, button As String)
        form.BeginInvoke(New Action(Sub() Find(Of Button)(form, button).PerformClick()))
    End Sub

    ''' <summary>Runs each step, a tick apart, once its form is shown; message boxes are noted and closed.</summary>
    Private Sub Script(ParamArray steps() As Tuple(Of String, Action(Of Form)))
        Dim i = 0
        Dim t As New Timer With {.Interval = 100}
        m_timers.Add(t)
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box IsNot Nothing Then
                                   Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   m_messages.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))))
                                   box.Close()
                                   Return
                               End If
                               If i >= steps.Length Then Return
                               Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = steps(i).Item1 AndAlso f.Visible)
                               If form Is Nothing Then Return
                               i += 1
                               steps(i - 1).Item2.Invoke(form)
                           End Sub
        t.Start()
    End Sub

    Private Shared Function [Step](form As String, action As Action(Of Form)) As Tuple(Of String, Action(Of Form))
        Return Tuple.Create(form, action)
    End Function

    ''' <summary>The steps that pick a section in the list and press OK.</summary>
    Private Shared Function PickSection(index As Integer) As Tuple(Of String, Action(Of Form))()
        Return {[Step]("GbColdSteelbarForm1", Sub(f) Find(Of ListBox)(f, "List1").SelectedIndex = index),
                [Step]("GbColdSteelbarForm1", Sub(f) Click(f, "GBFirCommand1"))}
    End Function

    ''' <summary>The steps that pick a row of the size grid, type the length and press OK.</summary>
    Private Shared Function PickSize(row As Integer, length As String) As Tuple(Of String, Action(Of Form))()
        Return {[Step]("GbColdSteelbarForm2", Sub(f)
                                                  Dim grid = Find(Of DataGridView)(f, "DataGrid1")
                                                  grid.CurrentCell = grid(0, row)
                                                  Find(Of TextBox)(f, "txtLength").Focus()
                                                  Find(Of TextBox)(f, "txtLength").Text = length
                                              End Sub),
                [Step]("GbColdSteelbarForm2", Sub(f) Find(Of Button)(f, "OKButton").Focus()),
                [Step]("GbColdSteelbarForm2", Sub(f) Click(f, "OKButton"))}
    End Function

    Private Shared Function RunEvent(eventName As String, Optional scene As String = Nothing, Optional shapeName As String = Nothing, Optional prepare As Action(Of CadHost.Page) = Nothing) As CadHost.Page
        Dim app As New CadHost.Application()
        Dim page = If(scene Is Nothing, app.ActivePage, CadHost.SceneFile.Load(app, scene))
        If prepare IsNot Nothing Then prepare(page)
        Dim ctx As New CadHost.EventContext(app) With {.ProgId = ProgId}
        If shapeName IsNot Nothing Then ctx.Shape = page.FindShape(shapeName)
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ProgId), eventName, ctx)
        Return page
    End Function

    Private Shared Function Members(page As CadHost.Page) As List(Of Object)
        Return page.Shape.Shapes().Cast(Of Object)().ToList()
    End Function

    <Fact>
    Public Sub Drop_Channel_BuildsTheChosenSizeAtTheLengthTyped()
        Script(PickSection(2).Concat(PickSize(1, "800")).ToArray())
        Dim page = RunEvent("Drop")

        ' The dropped item is gone; the member is a part named after the size, with its standard.
        Dim member As Object = Members(page).Single()
        Assert.Equal("C100x50x3", member.Name)
        Assert.Equal("GB/T6723-2008", member.BOMPartNo)
        Assert.Equal("{4A8C424D-451B-445D-80D4-324BA7927ACC}", member.Components(26).Item(1).Variable(1).Value)
        ' Stored for the edit: type (C without lips), H, B, t, the section's name and its grid row.
        Dim data = member.Components(231).Item(1)
        Assert.Equal(2, data.Variable(1, 1).Value)
        Assert.Equal({100.0, 50.0, 3.0}, {CDbl(data.Variable(1, 3).Value), CDbl(data.Variable(1, 4).Value), CDbl(data.Variable(1, 5).Value)})
        Assert.Equal("Channel (GB/T6723-2008)", data.Variable(2, 7).Value)
        Assert.Equal(1S, data.Variable(1, 8).Value)
        ' The section extruded 800 mm: web 100 high on x = 0, flanges 50 wide, 3 thick, 4 fillets.
        Dim extrude = member.Shapes(5)(1)
        Assert.Equal(800.0, CDbl(extrude.Components(14).Item(1).Variable(55).Value), 9)
        Dim outline = extrude.Components(15).Item(1).Profile.Components(3).Item(1)
        Assert.Equal(13, outline.Curves.Count)
        Assert.Equal(-1.5, CDbl(outline.Variable(1, 0).Value), 9)
        Assert.Equal(-50.0, CDbl(outline.Variable(2, 1).Value), 9)
        Assert.Equal(48.5, CDbl(outline.Variable(1, 3).Value), 9)
        Assert.Equal(7.2, CDbl(outline.Variable(3, 2).Value), 9)      ' outer fillet: 1.4 t + t
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_LengthOnly_ResizesTheMemberInPlace()
        Script([Step]("GbColdSteelbarForm2", Sub(f)
                                                 Find(Of TextBox)(f, "txtLength").Focus()
                                                 Find(Of TextBox)(f, "txtLength").Text = "1200"
                                             End Sub),
               [Step]("GbColdSteelbarForm2", Sub(f) Find(Of Button)(f, "OKButton").Focus()),
               [Step]("GbColdSteelbarForm2", Sub(f) Click(f, "OKButton")))
        Dim member As Object = Nothing
        Dim extrude As Object = Nothing
        Dim page = RunEvent("DblClick", "data/channel.scene", "C100x50x3", Sub(p)
                                                                             member = p.FindShape("C100x50x3")
                                                                             extrude = member.Shapes(5)(1)
                                                                         End Sub)

        ' The same part and extrude, now 1200 long.
        Assert.Same(member, Members(page).Single())
        Assert.Same(extrude, member.Shapes(5)(1))
        Assert.Equal(1200.0, CDbl(extrude.Components(14).Item(1).Variable(55).Value), 9)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_ShowsTheLengthTheMemberWasBuiltAt()
        Dim shown As String = Nothing
        Script([Step]("GbColdSteelbarForm2", Sub(f) shown = Find(Of TextBox)(f, "txtLength").Text),
               [Step]("GbColdSteelbarForm2", Sub(f) Click(f, "OKButton")))
        RunEvent("DblClick", "data/channel.scene", "C100x50x3")

        Assert.Equal(800.0, CDbl(shown), 3)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_BackToAnotherSection_ReplacesTheMember()
        Script({[Step]("GbColdSteelbarForm2", Sub(f) Click(f, "LastBtn"))}.Concat(PickSection(7)).Concat(PickSize(0, "600")).ToArray())
        Dim page = RunEvent("DblClick", "data/channel.scene", "C100x50x3")

        ' The channel is gone; a square hollow section 40 x 2 takes its place, 600 long.
        Dim member As Object = Members(page).Single()
        Assert.Equal("40x40x2", member.Name)
        Assert.Equal("GB/T6728-2002", member.BOMPartNo)
        Assert.Equal(100.0, CDbl(member.Components(4).Item(1).Variable(1).Value), 9)
        Dim data = member.Components(231).Item(1)
        Assert.Equal(8, data.Variable(1, 1).Value)
        Assert.Equal({40.0, 40.0, 2.0}, {CDbl(data.Variable(1, 3).Value), CDbl(data.Variable(1, 4).Value), CDbl(data.Variable(1, 5).Value)})
        Dim extrude = member.Shapes(5)(1)
        Assert.Equal("Box-Type Section", extrude.Name)
        Assert.Equal(600.0, CDbl(extrude.Components(14).Item(1).Variable(55).Value), 9)
        ' Outer and inner square: 40 and 36 wide.
        Dim paths = extrude.Components(15).Item(1).Profile.Components(3)
        Assert.Equal({-20.0, -18.0}, {Math.Round(CDbl(paths.Item(1).Variable(1, 0).Value), 9), Math.Round(CDbl(paths.Item(2).Variable(1, 0).Value), 9)})
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_SectionNotInTheList_SaysSoAndLeavesTheMember()
        Dim opened = False
        Script([Step]("GbColdSteelbarForm2", Sub(f)
                                                 opened = True
                                                 f.Close()
                                             End Sub))
        Dim page = RunEvent("DblClick", "data/channel.scene", "C100x50x3",
                            Sub(p) p.FindShape("C100x50x3").Components(231).Item(1).Variable(2, 7).Value = "Channel (GB 707-88)")

        Assert.False(opened)
        Assert.Equal({"The section stored on this member is not in the list of sections."}, m_messages)
        Assert.Equal(800.0, CDbl(page.FindShape("C100x50x3").Shapes(5)(1).Components(14).Item(1).Variable(55).Value), 9)
    End Sub

End Class
