Imports Xunit

''' <summary>The helix jobs through the host stand-in: the scene of data/helix.scene (a loft helix of
''' one coil, height 10, pitch 10, and two sketches), CHelix created by its ProgId and its events
''' called as the host calls them. A timer started before the event does what a person does in the
''' dialogs.</summary>
Public Class HelixJobTests

    Private Const INCH As Double = 25.4     ' the helix stores its lengths in inches

    Private Shared Function OpenForm(name As String) As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Name = name OrElse f.GetType().Name = name)
    End Function

    ''' <summary>Runs action on each tick until it returns True.</summary>
    Private Shared Sub Script(action As Func(Of Boolean))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If action() Then t.Stop()
                           End Sub
        t.Start()
    End Sub

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Types text into a field of the dialog and leaves it, so the field is evaluated.</summary>
    Private Shared Sub Type(form As Form, name As String, text As String)
        form.ActiveControl = Find(Of TextBox)(form, name)
        form.ActiveControl.Text = text
        form.ActiveControl = Find(Of Button)(form, "cmdOK")
    End Sub

    Private Shared Function Slot(helix As Object, n As Integer) As Double
        Return CDbl(helix.Components(34).Item(1).Variable(1, n).Value)
    End Function

    Private Shared Function Sections(helix As Object) As Integer
        Return helix.Components(29).Item(1).Shapes().Count
    End Function

    Private Shared Function LoadHelix(app As CadHost.Application, Optional scene As String = "helix.scene") As CadHost.Shape
        CadHost.SceneFile.Load(app, IO.Path.Combine(CadHost.Hosted.Folder, "data", scene))
        Return app.ActivePage.FindShape("Helix")
    End Function

    Private Shared Sub CallEvent(app As CadHost.Application, helix As CadHost.Shape, name As String)
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("SelreVex.CHelix"), name, New CadHost.EventContext(app) With {.Shape = helix})
    End Sub

    <Fact>
    Public Sub DblClick_EditCoilsAndPitch_RebuildsTheLoftAndStoresTheSettings()
        Dim app As New CadHost.Application()
        Dim helix = LoadHelix(app)
        Script(Function()
                   Dim dialog = OpenForm("UIForm")
                   If dialog Is Nothing Then Return False
                   Find(Of RadioButton)(dialog, "optHeightByCoils").Checked = True
                   Type(dialog, "txtHeightCoils", "3")
                   Type(dialog, "txtPitchInitial", "5")
                   Find(Of Button)(dialog, "cmdOK").PerformClick()
                   Return True
               End Function)
        CallEvent(app, helix, "DblClick")

        Assert.Equal(1.0, Slot(helix, 0))                   ' height by coils
        Assert.Equal(3.0, Slot(helix, 2), 9)
        Assert.Equal(5 / INCH, Slot(helix, 4), 9)
        Assert.Equal(15 / INCH, Slot(helix, 1), 9)          ' 3 coils of pitch 5
        Assert.Equal(28, Sections(helix))                   ' 1080 degrees, a section every 40
        Assert.Equal(17.0, helix.Components(1).Item(1).Variable(2).Value, 9)   ' height and section
    End Sub

    <Fact>
    Public Sub Update_AutoFillSizeboxHeight_AddsCoilsAtTheSamePitch()
        Dim app As New CadHost.Application()
        Dim helix = LoadHelix(app)
        helix.Components(34).Item(1).Variable(1, 15).Value = 1.0       ' size box behaviour: auto-fill
        helix.Components(1).Item(1).Variable(2).Value = 22.0            ' the box dragged from 12 to 22
        CallEvent(app, helix, "Update")

        ' The space beyond the section (2) doubles: height 20, still pitch 10, so two coils.
        Assert.Equal(20 / INCH, Slot(helix, 1), 9)
        Assert.Equal(10 / INCH, Slot(helix, 4), 9)
        Assert.Equal(2.0, Slot(helix, 2), 9)
        Assert.Equal(0.0, Slot(helix, 0))                   ' height by value
        Assert.Equal(19, Sections(helix))
    End Sub

    <Fact>
    Public Sub CustomCrossSection_OpenProfile_IsRefusedAndTheHelixStays()
        Dim app As New CadHost.Application()
        Dim helix = LoadHelix(app)
        app.ActivePage.SelectItem(app.ActivePage.FindShape("OpenSketch"))
        Dim messages As New List(Of String)
        Script(Function()
                   Dim dialog = OpenForm("UIForm")
                   If dialog Is Nothing Then Return False
                   Find(Of ComboBox)(dialog, "cboXSecTypes").SelectedIndex = 3       ' custom
                   Find(Of Button)(dialog, "cmdOK").PerformClick()
                   Return True
               End Function)
        Script(Function()
                   Dim prompt = OpenForm("frmSelectionForm")
                   If prompt Is Nothing OrElse Not Find(Of Button)(prompt, "cmdFinish").Enabled Then Return False
                   Script(Function()                        ' the message, inside the callback
                              Dim box = OpenForm("MessageBoxForm")
                              If box Is Nothing Then Return False
                              messages.Add(box.Text & ": " & CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                              box.Close()
                              Return True
                          End Function)
                   Find(Of Button)(prompt, "cmdFinish").PerformClick()
                   Return True
               End Function)
        CallEvent(app, helix, "DblClick")
        Dim until = Now.AddSeconds(20)                      ' the prompt is modeless: serve it
        Do While OpenForm("frmSelectionForm") IsNot Nothing AndAlso Now < until
            Application.DoEvents()
            Dim prompt = OpenForm("frmSelectionForm")
            If messages.Count > 0 AndAlso prompt IsNot Nothing AndAlso prompt.Visible Then Find(Of Button)(prompt, "cmdCancel").PerformClick()
            Threading.Thread.Sleep(10)
        Loop

        Assert.Equal({"Invalid Cross-Section: The selected profile is not closed. Select a closed profile."}, messages)
        Assert.Equal(0.0, Slot(helix, 6))                   ' still circular
        Assert.Equal(10, Sections(helix))
    End Sub

    ''' <summary>data/sweep.scene: the same helix built as a sweep of one section.</summary>
    <Fact>
    Public Sub DblClick_SweepRemoveMaterialAndPitch_CutsWithTheSectionAtTheStart()
        Dim app As New CadHost.Application()
        Dim helix = LoadHelix(app, "sweep.scene")
        Script(Function()
                   Dim dialog = OpenForm("UIForm")
                   If dialog Is Nothing Then Return False
                   Find(Of CheckBox)(dialog, "chkRemoveMaterial").Checked = True
                   Type(dialog, "txtPitchInitial", "5")
                   Find(Of Button)(dialog, "cmdOK").PerformClick()
                   Return True
               End Function)
        CallEvent(app, helix, "DblClick")

        Assert.Equal(2, CInt(helix.Components(14).Item(1).Variable(1).Value))       ' the solid cuts
        Dim section = helix.Components(15).Item(1).Profile.Components(4).Item(1)
        Assert.Equal(0.0, CDbl(section.Variable(2).Value), 9)                      ' at the start, not 10 up
    End Sub

    ''' <summary>A reversed sweep takes the custom section on the same side as an unreversed one (as
    ''' its built-in sections do): only the section's turn differs.</summary>
    <Fact>
    Public Sub DblClick_SweepReversedWithCustomSection_PlacesTheSectionAsUnreversed()
        Dim app As New CadHost.Application()
        Dim helix = LoadHelix(app, "sweep.scene")
        app.ActivePage.SelectItem(app.ActivePage.FindShape("Square"))
        Script(Function()
                   Dim dialog = OpenForm("UIForm")
                   If dialog Is Nothing Then Return False
                   Find(Of CheckBox)(dialog, "chkReverseHelixDirection").Checked = True
                   Find(Of ComboBox)(dialog, "cboXSecTypes").SelectedIndex = 3       ' custom
                   Find(Of Button)(dialog, "cmdOK").PerformClick()
                   Return True
               End Function)
        Script(Function()
                   Dim prompt = OpenForm("frmSelectionForm")
                   If prompt Is Nothing OrElse Not Find(Of Button)(prompt, "cmdFinish").Enabled Then Return False
                   Find(Of Button)(prompt, "cmdFinish").PerformClick()
                   Return True
               End Function)
        CallEvent(app, helix, "DblClick")
        Dim until = Now.AddSeconds(20)                      ' the prompt is modeless: serve it
        Do While OpenForm("frmSelectionForm") IsNot Nothing AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop

        Assert.Equal(1.0, Slot(helix, 11))                  ' reversed
        Assert.Equal(3.0, Slot(helix, 6))                   ' custom
        ' As unreversed: 2 * (radius 20 + the section's far edge 5 + its width 3), the section at the middle.
        Assert.Equal(56.0, CDbl(helix.Components(1).Item(1).Variable(1).Value), 9)
        Dim section = helix.Components(15).Item(1).Profile.Components(4).Item(1)
        Assert.Equal(28.0, CDbl(section.Variable(3).Value), 9)
    End Sub

End Class
