Imports Xunit

''' <summary>The hot-rolled member's jobs as the host runs them: the catalog item dropped (Drop:
''' section list, size grid, length), a member double-clicked (DblClick). A timer started before the
''' event fills each dialog in and presses its buttons, one step a tick.</summary>
Public Class BeamJobTests
    Implements IDisposable

    Private ReadOnly m_messages As New List(Of String)
    Private ReadOnly m_timers As New List(Of Timer)

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timers.ForEach(Sub(t) t.Dispose())
    End Sub

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Runs each step on its form once that form shows, posted so that a dialog the step
    ''' opens does not hold up the timer; message boxes are noted and closed.</summary>
    Private Sub Script(ParamArray steps() As (Form As String, Act As Action(Of Form)))
        Dim i = 0
        Dim t As New Timer With {.Interval = 150}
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
                               Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = steps(i).Form AndAlso f.Visible)
                               If form Is Nothing Then Return
                               Dim act = steps(i).Act
                               i += 1
                               form.BeginInvoke(Sub()
                                                    Try
                                                        act(form)
                                                    Catch e As Exception
                                                        ' A step that fails ends the dialog rather than leaving it open.
                                                        m_messages.Add(e.Message)
                                                        form.Close()
                                                    End Try
                                                End Sub)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>The steps of the size dialog: a row of the grid (or the one shown), the length typed,
    ''' then OK.</summary>
    Private Shared Function SizeSteps(row As Integer, length As String) As (String, Action(Of Form))()
        Return {("GBHotFormedSteel2", Sub(f)
                                          Dim grid = Find(Of DataGridView)(f, "DataGrid1")
                                          If row >= 0 Then grid.CurrentCell = grid.Rows(row).Cells(0)
                                          Find(Of TextBox)(f, "txtLength").Focus()
                                          Find(Of TextBox)(f, "txtLength").Text = length
                                      End Sub),
                ("GBHotFormedSteel2", Sub(f) Find(Of Button)(f, "OKButton").Focus()),
                ("GBHotFormedSteel2", Sub(f) Find(Of Button)(f, "OKButton").PerformClick())}
    End Function

    ''' <summary>Picks a section in the list and goes on to the size dialog.</summary>
    Private Shared Function SectionStep(index As Integer) As (String, Action(Of Form))
        Return ("GBHotFormedSteel1", Sub(f)
                                         Find(Of ListBox)(f, "List1").SelectedIndex = index
                                         Find(Of Button)(f, "GBFirCommand1").PerformClick()
                                     End Sub)
    End Function

    ''' <summary>Drops the catalog item at (100, 50, 0) on an empty scene and runs the dialogs.</summary>
    Private Function Drop(app As CadHost.Application, section As Integer, row As Integer, length As String) As Object
        Script({SectionStep(section)}.Concat(SizeSteps(row, length)).ToArray())
        Dim ctx As New CadHost.EventContext(app) With {.ProgId = "AlleTra.Beam"}
        Dim position = ctx.Shape.Component(4, True)
        position.Variable(1).Value = 100.0
        position.Variable(2).Value = 50.0
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "Drop", ctx)
        Return app.ActivePage.Shape.Shapes(3)(1)
    End Function

    Private Shared Sub DblClick(app As CadHost.Application, member As Object)
        Dim ctx As New CadHost.EventContext(app) With {.ProgId = "AlleTra.Beam", .Shape = member}
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "DblClick", ctx)
    End Sub

    <Fact>
    Public Sub Drop_HSection_BuildsTheChosenSizeWhereDropped()
        Dim app As New CadHost.Application()
        Dim member As Object = Drop(app, 0, 3, "1200")

        ' The dropped placeholder is gone; the member is the scene's one part.
        Assert.Equal(1, app.ActivePage.Shape.Shapes().Count)
        Assert.Equal("HM194x150 H Steel", member.Name)
        Assert.Equal("GB/T11263", member.BOMPartNo)
        Assert.Equal({100.0, 50.0}, {CDbl(member.Components(4).Item(1).Variable(1).Value), CDbl(member.Components(4).Item(1).Variable(2).Value)})
        ' H 194, B 150, t1 6, t2 9, r 8 kept on the member; the extrusion as long as typed.
        Dim data = member.Components(34).Item(1)
        Assert.Equal({194.0, 150.0, 6.0, 9.0, 8.0}, Enumerable.Range(4, 5).Select(Function(i) CDbl(data.Variable(1, i).Value)).ToArray())
        Assert.Equal("Hot-rolled H section steel (GB/T11263)", data.Variable(2, 10).Value)
        Dim solid = member.Shapes(5)(1)
        Assert.Equal(1200.0, CDbl(solid.Components(14).Item(1).Variable(55).Value), 6)
        ' The outline: flange width across, depth up, from the lower left corner.
        Dim path = solid.Components(15).Item(1).Profile.Components(3).Item(1)
        Assert.Equal(-75.0, CDbl(path.Variable(1, 0).Value), 6)
        Assert.Equal(-97.0, CDbl(path.Variable(2, 0).Value), 6)
        Assert.Equal("{B0226CDD-5C6D-4B2D-8AFE-60395C68E2B9}", member.Components(26).Item(1).Variable(1).Value)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub Drop_DisposesBothDialogs()
        Dim shown As New List(Of Form)
        Script(("GBHotFormedSteel1", Sub(f) shown.Add(f)), ("GBHotFormedSteel2", Sub(f) shown.Add(f)))
        Drop(New CadHost.Application(), 0, 3, "1200")

        Assert.Equal(2, shown.Count)
        Assert.All(shown, Sub(f) Assert.True(f.IsDisposed, f.Name))
    End Sub

    <Fact>
    Public Sub Drop_UnequalAngle_TakesBothLegsAndTheThicknessFromTheGrid()
        Dim app As New CadHost.Application()
        Dim member As Object = Drop(app, 4, 1, "800")

        Assert.Equal("75x50x6# Angle", member.Name)
        Assert.Equal("GB/T706", member.BOMPartNo)
        Dim solid = member.Shapes(5)(1)
        Assert.Equal(800.0, CDbl(solid.Components(14).Item(1).Variable(55).Value), 6)
        ' Leg 75 up, leg 50 across, 6 thick: the heel square centred on the origin.
        Dim path = solid.Components(15).Item(1).Profile.Components(3).Item(1)
        Assert.Equal(-3.0, CDbl(path.Variable(1, 0).Value), 6)
        Assert.Equal(47.0, CDbl(path.Variable(1, 1).Value), 6)
        Assert.Equal(72.0, CDbl(path.Variable(2, 6).Value), 6)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_ShowsTheLengthEntered()
        Dim app As New CadHost.Application()
        Dim member As Object = Drop(app, 0, 3, "1200")
        Dim shown As String = Nothing

        Script(("GBHotFormedSteel2", Sub(f) shown = Find(Of TextBox)(f, "txtLength").Text),
               ("GBHotFormedSteel2", Sub(f) Find(Of Button)(f, "OKButton").PerformClick()))
        DblClick(app, member)

        Assert.Equal(1200.0, CDbl(shown), 6)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_NewLength_StretchesTheSameMember()
        Dim app As New CadHost.Application()
        Dim member As Object = Drop(app, 0, 3, "1200")

        Script(SizeSteps(-1, "2000"))
        DblClick(app, member)

        Assert.Same(member, app.ActivePage.Shape.Shapes(3)(1))
        Assert.Equal(2000.0, CDbl(member.Shapes(5)(1).Components(14).Item(1).Variable(55).Value), 6)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_OtherSize_ReplacesTheMember()
        Dim app As New CadHost.Application()
        Dim member As Object = Drop(app, 0, 3, "1200")

        Script(SizeSteps(0, "1500"))
        DblClick(app, member)

        Dim parts = app.ActivePage.Shape.Shapes(3)
        Assert.Equal(1, parts.Count)
        Assert.Equal("HW100x100 H Steel", parts(1).Name)
        Assert.Equal(1500.0, CDbl(parts(1).Shapes(5)(1).Components(14).Item(1).Variable(55).Value), 6)
        Assert.Empty(m_messages)
    End Sub
End Class
