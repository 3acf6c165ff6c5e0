Imports Xunit

''' <summary>The explode tool's jobs as the host runs them on tests/data/gearbox.scene (the assembly
''' Gearbox holding Housing, Cover and Bolt; meters): Drop is called on Housing, and a timer works the
''' dialog as a person does, one step a tick, then presses OK and answers the warning with Yes.
''' A move is HeightSize in the page's units (1.5 x the cube root of the box volume, the box being in
''' page units), handed to the host's Shift in centimetres: Cover (1.5) moves 1.5 m, Bolt (3) 3 m.
''' Housing, the first part of the assembly, stays.</summary>
Public Class ExplodeJobTests

    Private ReadOnly m_app As New CadHost.Application()
    Private m_page As CadHost.Page = Load("gearbox.scene")
    Private m_drop As String = "Housing"

    Private Function Load(scene As String) As CadHost.Page
        Return CadHost.SceneFile.Load(m_app, IO.Path.Combine(AppContext.BaseDirectory, "data", scene))
    End Function

    ''' <summary>Drops the tool on m_drop (Housing); each step runs in turn on the open dialog, then OK is
    ''' pressed; a message box is answered with Yes (or closed when it has none). Returns the message
    ''' boxes' captions. After 30 s every window is disposed and the test fails, so none hangs.</summary>
    Private Function Run(ParamArray steps As Action(Of Form)()) As List(Of String)
        Dim queue As New Queue(Of Action(Of Form))(steps)
        queue.Enqueue(Sub(d) DirectCast(d.Controls("cmdExplode"), Button).PerformClick())
        Dim captions As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim deadline = Date.Now.AddSeconds(30)
        Dim timedOut = False
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim forms = Application.OpenForms.Cast(Of Form)().ToList()
                               If Date.Now > deadline Then
                                   timedOut = True
                                   t.Stop()
                                   forms.ForEach(Sub(f) f.Dispose())
                                   Return
                               End If
                               Dim box = forms.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               Dim dialog = forms.FirstOrDefault(Function(f) f.Name = "UIForm" AndAlso f.Visible)
                               If box IsNot Nothing Then
                                   If answered.Add(box) Then
                                       captions.Add(box.Text)
                                       Dim yes = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                       box.BeginInvoke(New Action(Sub() If yes Is Nothing Then box.Close() Else yes.PerformClick()))
                                   End If
                               ElseIf dialog IsNot Nothing AndAlso queue.Count > 0 Then
                                   Dim nextStep = queue.Dequeue()
                                   dialog.BeginInvoke(New Action(Sub() nextStep(dialog)))
                               End If
                           End Sub
        t.Start()
        Dim ctx As New CadHost.EventContext(m_app) With {.Shape = m_page.FindShape(m_drop)}
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("ICAOExplode.ICAssembly"), "Drop", ctx)
        t.Stop()
        Assert.False(timedOut, "the dialog was still open after 30 s")
        Assert.Empty(queue)
        Return captions
    End Function

    Private Shared Sub Check(dialog As Form, name As String)
        Dim c = dialog.Controls.Find(name, True)(0)
        ' A click sets a check box's CheckState (under Mono only that raises CheckStateChanged).
        If TypeOf c Is RadioButton Then DirectCast(c, RadioButton).Checked = True Else DirectCast(c, CheckBox).CheckState = CheckState.Checked
    End Sub

    ''' <summary>Types into a field and leaves it, so that it is validated.</summary>
    Private Shared Sub Type(dialog As Form, field As String, text As String)
        Dim box = dialog.Controls.Find(field, True)(0)
        box.Focus()
        box.Text = text
        dialog.SelectNextControl(box, True, True, True, True)
    End Sub

    Private Function Z(name As String) As Double
        Return CDbl(m_page.FindShape(name).Components(4)(1).Variable(3).Value)
    End Function

    ''' <summary>Each part but the first moves 1.5 x the cube root of its box volume, in the scene's
    ''' unit: gearbox.scene in metres, pump.scene in millimetres (Shaft 4.5, Lid 6, Screw 1.5).</summary>
    <Theory>
    <InlineData("gearbox.scene", "Housing", "Housing=0 Cover=6 Bolt=1")>
    <InlineData("pump.scene", "Base", "Base=0 Shaft=6.5 Lid=35 Screw=34.5")>
    Public Sub ExplodedView_ShiftsEachPartAlongZ(scene As String, drop As String, heights As String)
        m_page = Load(scene)
        m_drop = drop
        Dim captions = Run(Sub(d) Check(d, "optExplodeView"))

        Assert.Equal({"Explode"}, captions)                  ' the warning, answered Yes
        For Each part In heights.Split(" "c)
            Assert.Equal(Double.Parse(part.Split("="c)(1), Globalization.CultureInfo.InvariantCulture), Z(part.Split("="c)(0)), 9)
        Next
    End Sub

    ''' <summary>The view and the animations are two radio groups: the option chosen last is built.</summary>
    <Fact>
    Public Sub ExplodedView_ChosenAfterAnAnimation_IsBuilt()
        Run(Sub(d) Check(d, "optExplodeView"), Sub(d) Check(d, "optExplodeAnim"), Sub(d) Check(d, "optExplodeView"))

        Assert.Empty(m_page.Animation.Segments)
        Assert.Equal(4.5 + 1.5, Z("Cover"), 9)
    End Sub

    <Fact>
    Public Sub AssembledToExploded_AddsASegmentPerMovingPart_AndSpinsTheBolt()
        Run(Sub(d) Check(d, "optExplodeAnim"), Sub(d) Type(d, "txtTime", "2"))

        Dim anim = m_page.Animation
        Assert.Equal({"Cover", "Bolt"}, anim.Segments.Select(Function(s) s.Shape.Name))
        Assert.Equal(4.0, anim.TotalTime)                    ' 2 s for each of the two levels
        Dim bolt = anim.Segments(1)
        Assert.Equal({"Object", "Bolt", "Bolt rotation"}, bolt.Tracks.Select(Function(tr) tr.Name))
        Assert.Equal(3.0, bolt.Tracks(1).Keys(1).Z, 9)       ' to where the explode moves it
        Assert.Equal(-360.0, bolt.Tracks(2).Keys(1).PanAngle)
        Assert.Equal(-2.0, Z("Bolt"), 9)                     ' an animation moves nothing
    End Sub

    <Fact>
    Public Sub ExplodedToAssembled_MovesTheParts_AndAnimatesThemBack()
        Run(Sub(d) Check(d, "optExplodeAssy"), Sub(d) Type(d, "txtTime", "2"))

        Assert.Equal(-2.0 + 3.0, Z("Bolt"), 9)
        Dim bolt = m_page.Animation.Segments.Single(Function(s) s.Shape.Name = "Bolt")
        Assert.Equal(-3.0, bolt.Tracks(1).Keys(1).Z, 9)
        Assert.Equal(360.0, bolt.Tracks(2).Keys(1).PanAngle)
    End Sub

    <Fact>
    Public Sub MaximumDistance_ClampsTheShift()
        Run(Sub(d) Check(d, "optExplodeView"), Sub(d) Check(d, "chkSpecifyDistance"), Sub(d) Type(d, "txtMaxDist", "2"))

        Assert.Equal(4.5 + 1.5, Z("Cover"), 9)               ' 1.5, under the maximum
        Assert.Equal(-2.0 + 2.0, Z("Bolt"), 9)               ' 3, clamped to 2
    End Sub

    <Fact>
    Public Sub MinimumAboveTheMaximum_IsRefused_AndNotApplied()
        ' The refused field keeps the focus until it is mended: here set back to unlimited.
        Dim captions = Run(Sub(d) Check(d, "optExplodeView"), Sub(d) Check(d, "chkSpecifyDistance"),
                           Sub(d) Type(d, "txtMaxDist", "2"), Sub(d) Type(d, "txtMinDist", "2.5"),
                           Sub(d) Type(d, "txtMinDist", "unlimited"))

        Assert.Equal({"Invalid value", "Explode"}, captions)
        Assert.Equal(4.5 + 1.5, Z("Cover"), 9)               ' 1.5: no minimum of 2.5
        Assert.Equal(-2.0 + 2.0, Z("Bolt"), 9)               ' the maximum holds
    End Sub
End Class
