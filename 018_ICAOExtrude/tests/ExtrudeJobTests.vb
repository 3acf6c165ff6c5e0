Imports Xunit

''' <summary>The extrude's jobs as the host runs them: the catalog item dropped on a scene with a 2D
''' profile (Drop), an extrude double-clicked (DblClick), and the build API. A timer started before
''' the event fills the dialog in and presses its buttons, one step a tick.</summary>
Public Class ExtrudeJobTests
    Implements IDisposable

    Private ReadOnly m_messages As New List(Of String)
    Private ReadOnly m_timers As New List(Of Timer)

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timers.ForEach(Sub(t) t.Dispose())
    End Sub

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Once the form is open, runs a step a tick; message boxes are noted and closed.</summary>
    Private Sub Script(formName As String, ParamArray steps() As Action(Of Form))
        Dim i = 0
        Dim t As New Timer With {.Interval = 100}
        m_timers.Add(t)
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box IsNot Nothing Then
                                   ' Mono's message box keeps its text in a field of its own.
                                   Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   m_messages.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))))
                                   box.Close()
                                   Return
                               End If
                               Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = formName)
                               If form Is Nothing OrElse i >= steps.Length Then Return
                               i += 1
                               steps(i - 1)(form)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Types text into a box, then leaves it for the button (which validates it) and clicks.</summary>
    Private Sub TypeAndClick(formName As String, box As String, text As String, button As String, Optional first As Action(Of Form) = Nothing)
        Script(formName,
               Sub(f)
                   If first IsNot Nothing Then first(f)
                   Find(Of TextBox)(f, box).Focus()
                   Find(Of TextBox)(f, box).Text = text
               End Sub,
               Sub(f) Find(Of Button)(f, button).Focus(),
               Sub(f) Find(Of Button)(f, button).PerformClick())
    End Sub

    Private Shared Function RunEvent(scene As String, eventName As String, Optional shapeName As String = Nothing) As CadHost.Page
        Dim app As New CadHost.Application()
        Dim page = CadHost.SceneFile.Load(app, scene)
        Dim ctx As New CadHost.EventContext(app) With {.ProgId = "ICAOExtrude.ICExtrude"}
        If shapeName IsNot Nothing Then ctx.Shape = page.FindShape(shapeName)
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), eventName, ctx)
        Return page
    End Function

    <Fact>
    Public Sub Drop_NewPart_ExtrudesTheProfileToTheHeightTyped()
        TypeAndClick("UIForm", "txtBlind", "12", "cmdOK")
        Dim page = RunEvent("data/profile.scene", "Drop")

        ' The preview's part is kept: at the profile's place, with the default finish.
        Dim part As Object = page.Shape.Shapes(3).Cast(Of CadHost.Shape)().Single(Function(s) s.Shapes(5).Count = 1)
        Assert.Equal({10.0, 20.0}, {part.Components(4).Item(1).Variable(1).Value, part.Components(4).Item(1).Variable(2).Value})
        Assert.Equal(0.0, part.Components(7).Item(1).SurfaceFinish.Transparency)
        Dim extrude = part.Shapes(5)(1)
        Dim solid = extrude.Components(14).Item(1)
        Assert.Equal(12.0, solid.Variable(55).Value)
        Assert.Equal(1, solid.Variable(1).Value)                  ' add
        Assert.Equal("{45DEC67B-A02B-43BB-A063-723F51B25168}", extrude.Components(26).Item(1).Variable(1).Value)
        ' The rectangle's outline, moved back by the profile's place.
        Dim path = extrude.Components(15).Item(1).Profile.Components(3).Item(1)
        Assert.True(path.Closed)
        Assert.Equal(4, path.Curves.Count)
        Assert.Equal(-10.0, CDbl(path.Variable(1, 0).Value), 9)
        Assert.Equal(-20.0, CDbl(path.Variable(2, 0).Value), 9)
        Assert.Equal(30.0, CDbl(path.Variable(1, 2).Value), 9)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub Drop_RemoveMaterial_CutsTheExtrudeIntoTheChosenPart()
        TypeAndClick("UIForm", "txtBlind", "8", "cmdOK",
                     Sub(f) Find(Of RadioButton)(f, "optRemoveMaterial").Checked = True)
        Dim page = RunEvent("data/profile.scene", "Drop")

        Dim block As Object = page.FindShape("Block")
        Dim extrude = block.Shapes(5)(1)
        Assert.Equal("2D Extrude", extrude.Name)
        Assert.Equal(2, extrude.Components(14).Item(1).Variable(1).Value)       ' cut
        Assert.Equal(8.0, extrude.Components(14).Item(1).Variable(55).Value)
        ' At the profile's place (10, 20) in the scene, so (5, 20) in the part at (5, 0).
        Dim position = extrude.Components(4).Item(1)
        Assert.Equal(5.0, CDbl(position.Variable(1).Value), 9)
        Assert.Equal(20.0, CDbl(position.Variable(2).Value), 9)
        Assert.Equal(1, extrude.Components(15).Item(1).Profile.Components(3).Count)
        ' The preview's part is gone: the scene keeps the profile, the block and the dropped item.
        Assert.Equal(3, page.Shape.Shapes().Count)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub Drop_WithNoProfileInTheScene_SaysSoAndOpensNoDialog()
        Dim opened = False
        Script("UIForm", Sub(f)
                             opened = True
                             f.Close()
                         End Sub)
        Dim page = RunEvent("data/extrude.scene", "Drop")

        Assert.False(opened)
        Assert.Equal(1, m_messages.Count)
        Assert.Contains("no 2D profile", m_messages(0))
        Assert.Equal(1, page.FindShape("Part").Shapes(5).Count)
    End Sub

    <Fact>
    Public Sub DblClick_EditsTheHeight()
        TypeAndClick("frmEdit", "txtDistance", "20", "cmdOK")
        Dim page = RunEvent("data/extrude.scene", "DblClick", "Part\2D Extrude")

        Dim solid As Object = page.FindShape("Part\2D Extrude").Components(14).Item(1)
        Assert.Equal(20.0, solid.Variable(55).Value)
        Assert.Equal(0.0, CDbl(solid.Variable(56).Value))
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_Cancel_PutsTheHeightAndMidplaneBack()
        TypeAndClick("frmEdit", "txtDistance", "20", "cmdCancel",
                     Sub(f) Find(Of CheckBox)(f, "chkExtrudeFromMidplane").Checked = True)
        Dim page = RunEvent("data/extrude.scene", "DblClick", "Part\2D Extrude")

        Dim solid As Object = page.FindShape("Part\2D Extrude").Components(14).Item(1)
        Assert.Equal(12.0, solid.Variable(55).Value)
        Assert.Equal(0.0, CDbl(solid.Variable(56).Value))
    End Sub

    <Fact>
    Public Sub Create_Reversed_TurnsTheExtrudeAndMirrorsItsProfile()
        Dim app As New CadHost.Application()
        Dim page = CadHost.SceneFile.Load(app, "data/profile.scene")
        Dim profile As New ICAOCommon.ICProfile With {.Page = page}
        profile.GetProfileFromPaths(page.FindShape("Rectangle").Components(3))
        Dim block = page.FindShape("Block")

        Dim extrude As New ICAOExtrude.ICExtrude With {.Parent = block, .Profile = profile, .Height = 10}
        extrude.ExtrudeType = ICAOExtrude.ICExtrude.ICExtrudeTypes.EXTRUDE_MIDPLANE
        extrude.ReverseExtrudeDirection = True
        Dim shape = extrude.Create()

        Assert.Same(shape, block.Shapes(5)(1))
        Dim solid = shape.Components(14).Item(1)
        Assert.Equal({5.0, 5.0}, {solid.Variable(55).Value, solid.Variable(56).Value})
        ' A half turn about X, and the outline mirrored about X so it keeps its place.
        Dim position = shape.Components(4).Item(1)
        Assert.Equal(1.0, CDbl(position.Variable(4).Value), 9)
        Assert.Equal(180.0, CDbl(position.Variable(7).Value), 6)
        Dim path = shape.Components(15).Item(1).Profile.Components(3).Item(1)
        Assert.Equal(-20.0, CDbl(path.Variable(2, 2).Value), 9)
        Assert.Equal(40.0, CDbl(path.Variable(1, 2).Value), 9)
    End Sub

End Class
