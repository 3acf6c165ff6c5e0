Imports Xunit

''' <summary>The custom hole's jobs as the host runs them: the catalog item lies on the top face of a
''' box (tests/data/block.scene: a metric simple hole 10 mm across, 20 mm deep, 1.2 in of box below
''' it), the event opens the dialog and a timer fills it in as a person does.</summary>
Public Class HoleJobTests

    ''' <summary>
    ''' Runs the custom hole's host events against a fresh copy of block.scene and checks what each
    ''' event wrote into the hole's stored variables. xUnit builds a new instance for each test, so
    ''' these three fields reload the scene and no edit carries over between tests. RunEvent drives
    ''' the dialogs by script and collects message box captions. The Update, PostUpdate and
    ''' IC2DProjectedThreads tests skip the dialog: they set the stored variables directly and then
    ''' call the event or the object.
    ''' </summary>
    Private ReadOnly m_app As New CadHost.Application()
    Private ReadOnly m_page As CadHost.Page = CadHost.SceneFile.Load(m_app, IO.Path.Combine(AppContext.BaseDirectory, "data", "block.scene"))
    Private ReadOnly m_hole As CadHost.Shape = m_page.FindShape("Block\Hole")

    ''' <summary>
    ''' Reads column i of row 1 in the first item of component 34. The asserts treat 11 as the shape
    ''' type, 3 and 2 as counterbore diameter and depth, 18 and 0 as the hole's diameter and depth,
    ''' 14 as the unit flag, 15 as the thread index and 20 as threads per inch, all lengths in cm.
    ''' </summary>
    Private ReadOnly Property Var(i As Integer) As Double
        Get
            Return CDbl(m_hole.Components(34)(1).Variable(1, i).Value)
        End Get
    End Property

    ''' <summary>Calls the event on the hole. Each step runs, in turn, once the dialog it names
    ''' (UIForm or SettingsForm) is on top; message boxes are closed and their captions returned.</summary>
    Private Function RunEvent(eventName As String, ParamArray steps() As Tuple(Of String, Action(Of Form))) As List(Of String)
        Dim messages As New List(Of String)
        ' Counts the steps handed out; the assert after the call fails the test when any named
        ' dialog never reached the top.
        Dim done = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' A message box is handled before any step, so the pending step
                               ' waits at least one more tick.
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box IsNot Nothing Then
                                   messages.Add(box.Text)
                                   box.Close()
                                   Return
                               End If
                               ' LastOrDefault takes the most recently opened of the two dialogs.
                               ' While SettingsForm is open over UIForm, a step that names UIForm
                               ' waits until SettingsForm closes.
                               Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso (f.Name = "UIForm" OrElse f.Name = "SettingsForm"))
                               If done < steps.Length AndAlso top IsNot Nothing AndAlso top.Name = steps(done).Item1 Then
                                   Dim stepToRun = steps(done).Item2
                                   ' Advanced before the step is posted, so a later tick cannot
                                   ' hand out the same step while it still sits in the queue.
                                   done += 1
                                   ' posted, so that the ticks go on while the step opens a dialog
                                   top.BeginInvoke(New Action(Sub() stepToRun(top)))
                               End If
                           End Sub
        t.Start()
        Dim ctx As New CadHost.EventContext(m_app) With {.Shape = m_hole}
        ' The steps run while this call is in progress. The timer is stopped once the call
        ' returns, so steps that never ran stay uncounted.
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("ValtaZo.Hole"), eventName, ctx)
        t.Stop()
        Assert.Equal(steps.Length, done)
        Return messages
    End Function

    Private Shared Function [Step](form As String, action As Action(Of Form)) As Tuple(Of String, Action(Of Form))
        Return Tuple.Create(form, action)
    End Function

    Private Shared Function Find(dialog As Form, name As String) As Control
        Return dialog.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Types into a box and tabs on, so that the box is read as it loses the focus.</summary>
    Private Shared Sub Type(dialog As Form, field As String, text As String)
        Dim box = Find(dialog, field)
        box.Focus()
        box.Text = text
        ' Arguments: forward, tab stops only, nested controls, wrap. Moving the focus away makes
        ' the box's leave handling read the typed text.
        dialog.SelectNextControl(box, True, True, True, True)
    End Sub

    Private Shared Sub Click(dialog As Form, name As String)
        Dim c = Find(dialog, name)
        If TypeOf c Is Button Then
            DirectCast(c, Button).PerformClick()
        Else
            ' PerformClick exists only on buttons, so other controls, such as the pctCBored
            ' picture, get their protected OnClick through reflection.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        End If
    End Sub

    ''' <summary>
    ''' Typed in mm because the scene's hole is metric. Var(3) and Var(2) then read 1.8 and 0.6 cm.
    ''' </summary>
    Private Shared Function Counterbore18By6() As Tuple(Of String, Action(Of Form))
        Return [Step]("UIForm", Sub(d)
                                    Click(d, "pctCBored")
                                    Type(d, "cboCBDiameter", "18")
                                    Type(d, "cboCBDepth", "6")
                                End Sub)
    End Function

    <Fact>
    Public Sub ADroppedHoleMadeACounterboreIsWrittenOntoTheShape()
        Dim messages = RunEvent("Drop", Counterbore18By6(), [Step]("UIForm", Sub(d) Click(d, "cmdOK")))

        Assert.Empty(messages)
        Assert.Equal(2.0, Var(11))                       ' counterbore
        Assert.Equal(1.8, Var(3), 9)                     ' 18 mm, kept in cm
        Assert.Equal(0.6, Var(2), 9)
        Assert.Equal(1.0, Var(18), 9)                    ' the diameter and depth as they were
        Assert.Equal(2.0, Var(0), 9)
        Assert.Equal(1.0, Var(14))                       ' metric
        Assert.Equal(-1.0, Var(15))                      ' no thread
        Assert.EndsWith("10_Hole", m_hole.Name)
        Assert.Equal(3, CInt(m_hole.Components(25)(1).Variable(7).Value))   ' regeneration: complete
        Assert.Empty(m_hole.Components(7))               ' no thread finish
    End Sub

    <Fact>
    Public Sub ACounterboreChosenForTheSimpleHoleIsWiderThanTheHole()
        RunEvent("Drop", [Step]("UIForm", Sub(d) Click(d, "pctCBored")), [Step]("UIForm", Sub(d) Click(d, "cmdOK")))

        Assert.Equal(2.0, Var(11))                       ' counterbore
        Assert.Equal(2.0, Var(3), 9)                     ' twice the 10 mm hole, not the hole's own diameter
    End Sub

    <Theory>
    <InlineData("cmdCancel")>
    <InlineData("close box")>
    Public Sub AnEditCancelledLeavesTheHoleAsItWas(closeBy As String)
        ' Var(3) is sampled after the 12 is typed, while the dialog is still open, to show that
        ' the counterbore's 1.8 is already on the shape before the dialog is closed.
        Dim whileOpen = 0.0
        RunEvent("DblClick", Counterbore18By6(), [Step]("UIForm", Sub(d)
                                                                      Type(d, "cboHDiameter", "12")
                                                                      whileOpen = Var(3)
                                                                      If closeBy = "cmdCancel" Then Click(d, "cmdCancel") Else d.Close()
                                                                  End Sub))

        Assert.Equal(1.8, whileOpen, 9)                  ' the dialog edits the shape as it goes
        Assert.Equal(1.0, Var(3), 9)
        Assert.Equal(0.0, Var(2), 9)
        Assert.Equal(1.0, Var(11))
        Assert.Equal(1.0, Var(18), 9)                    ' the diameter typed is not kept
    End Sub

    <Fact>
    Public Sub AThroughAllHoleIsAsDeepAsTheShapesBeforeIt()
        ' Extent 1 rather than holeFinite (0) selects through all, and Update is called without
        ' any dialog.
        m_hole.Components(34)(1).Variable(1, 13).Value = 1            ' extent: through all
        ' a thicker box after the hole in the part does not count
        Dim later = m_page.FindShape("Block").Components(249)(1).Shapes().Add(22)
        later.Components(1).Add().Variable(3).Value = 5.0

        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("ValtaZo.Hole"), "Update", New CadHost.EventContext(m_app) With {.Shape = m_hole})

        ' the box's 1.2 in, and 0.0001 in past its far face, in cm
        Assert.Equal(1.2001 * 2.54, Var(0), 9)
    End Sub

    <Fact>
    Public Sub AThreadedHoleGetsItsThreadTextureAfterAnUpdate()
        m_hole.Components(34)(1).Variable(1, 15).Value = 0            ' threaded
        m_hole.Components(34)(1).Variable(1, 20).Value = 20.0         ' threads per inch
        ' The same temp path is both loaded and saved by the child process, so the reload below
        ' sees what PostUpdate wrote.
        Dim scene = IO.Path.GetTempFileName()
        CadHost.SceneFile.Save(m_page, scene)

        ' run from the start, as the texture is looked for beside the program (CadHost.exe here)
        Dim start As New ProcessStartInfo("mono", "CadHost.exe --scene """ & scene & """ --save """ & scene & """ --shape ""Block\Hole"" ValtaZo.Hole PostUpdate") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = AppContext.BaseDirectory}
        Using p = Process.Start(start)
            ' Reading stdout to the end before WaitForExit keeps the child from blocking on a full
            ' output pipe.
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        End Using
        Dim hole = CadHost.SceneFile.Load(New CadHost.Application(), scene).FindShape("Block\Hole")
        IO.File.Delete(scene)

        Dim finishes = hole.Components(7).Cast(Of CadHost.Component)().ToList()
        ' Curve IDs 3 and 4 are the ones SetThreadImage loops over.
        Assert.Equal({3, 4}, finishes.Select(Function(f) CInt(f.Setting("CurveID"))))
        Assert.All(finishes, Sub(f)
                                 ' 6.25 × 2.54 / 20 = 0.79375 cm per image height.
                                 Assert.Equal(6.25 * 2.54 / 20, f.ProjectionHeight, 9)   ' 6.25 threads, in cm
                                 ' Var(18) is 1.0 cm, so one wrap measures π × 1.0 ≈ 3.1416 cm.
                                 Assert.Equal(Math.PI * 1.0, f.ProjectionWidth, 9)       ' once around 10 mm
                             End Sub)
    End Sub

    <Theory>
    <InlineData(5, 1, "IDS_TAPER_THREAD_PREFIX", "Rc 1/4")>     ' the second row of CustomHole.txt's taper threads
    <InlineData(1, 0, Nothing, "M10 x 1.5")>                    ' from the metric standard, by the 10 mm diameter
    Public Sub TheCalloutNamesTheThread(shapeType As Integer, threadType As Integer, prefix As String, designation As String)
        m_hole.Components(34)(1).Variable(1, 11).Value = shapeType
        m_hole.Components(34)(1).Variable(1, 15).Value = threadType
        ' Built directly rather than through Hosted, so Initialize alone reads the shape's stored
        ' type and thread index.
        Dim hole As New ValtaZo.Hole()

        Assert.True(hole.IC2DProjectedThreads_Initialize(m_hole))

        ' The taper row's callout is the resource prefix followed by the designation. The metric
        ' row has no prefix, so the expected text is the designation alone.
        Dim text = If(prefix Is Nothing, "", New Resources.ResourceManager("ValtaZo.Resources", GetType(ValtaZo.Hole).Assembly).GetString(prefix))
        Assert.Equal(text & designation, hole.IC2DProjectedThreads_Callout)
    End Sub

    <Fact>
    Public Sub ASavedPresetIsReadBackAndAppliedToAnotherHole()
        Dim file = IO.Path.Combine(New ICAOCommon.AppUtils().UserAppDataPath.TrimEnd("\"c), "Choles.chf")
        Dim before = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        ' The user's presets are saved first and put back in Finally, so the test leaves the file
        ' as it found it. File.Delete does nothing when the file is missing.
        IO.File.Delete(file)
        Try
            Dim saved = Counterbore18By6()
            ' The counterbore is saved as a preset and the dialog is then cancelled, so the hole
            ' stays simple (Var(11) = 1) while the preset is still written to the file.
            RunEvent("Drop", saved, [Step]("UIForm", Sub(d) Click(d, "cmdSaveSettings")),
                     [Step]("SettingsForm", Sub(s)
                                                Find(s, "txtSettingName").Text = "M10 cbore"
                                                Click(s, "cmdOK")
                                            End Sub),
                     [Step]("UIForm", Sub(d) Click(d, "cmdCancel")))
            Assert.Equal(1.0, Var(11))
            Assert.Contains("//SETTINGARRAY M10 cbore DD1 10 ", IO.File.ReadAllText(file))

            Dim names As String() = Nothing
            ' A second Drop lists only the new preset, applies it and presses OK, so the
            ' counterbore values now come from the file rather than from typing.
            RunEvent("Drop", [Step]("UIForm", Sub(d)
                                                  Dim list = DirectCast(Find(d, "cboSettingsSaved"), ComboBox)
                                                  names = list.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
                                                  list.SelectedIndex = 0
                                                  Click(d, "cmdSettingsApply")
                                                  Click(d, "cmdOK")
                                              End Sub))
            Assert.Equal({"M10 cbore"}, names)
            Assert.Equal(2.0, Var(11))
            Assert.Equal(1.8, Var(3), 9)
            Assert.Equal(0.6, Var(2), 9)
        Finally
            If before Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, before)
        End Try
    End Sub

    <Fact>
    Public Sub ACounterboreWithoutDepthIsRefused()
        Dim okEnabled = True
        ' A depth of 0 must raise one error box, whose caption RunEvent records, and must leave OK
        ' disabled. The later Cancel keeps the hole simple.
        Dim messages = RunEvent("Drop", [Step]("UIForm", Sub(d)
                                                             Click(d, "pctCBored")
                                                             Type(d, "cboCBDepth", "0")
                                                         End Sub),
                                [Step]("UIForm", Sub(d)
                                                     okEnabled = Find(d, "cmdOK").Enabled
                                                     Click(d, "cmdCancel")
                                                 End Sub))

        Dim caption = New Resources.ResourceManager("ValtaZo.Resources", GetType(ValtaZo.Hole).Assembly).GetString("IDS_MB_ERROR_TITLE")
        Assert.Equal({caption}, messages)
        Assert.False(okEnabled)
        Assert.Equal(1.0, Var(11))
    End Sub

    <Fact>
    Public Sub AMetricThreadIsStoredAsThreadsPerInch()
        RunEvent("Drop", [Step]("UIForm", Sub(d)
                                              DirectCast(Find(d, "chkThread"), CheckBox).Checked = True
                                              Dim types = DirectCast(Find(d, "cboThreadType"), ComboBox)
                                              types.SelectedIndex = types.Items.IndexOf("M10 x 1.5")
                                          End Sub),
                 [Step]("UIForm", Sub(d) Click(d, "cmdOK")))

        Assert.Equal(0.0, Var(15))                       ' the first thread of a 10 mm hole
        ' 25.4 / 1.5 ≈ 16.933 threads per inch.
        Assert.Equal(25.4 / 1.5, Var(20), 9)             ' a 1.5 mm pitch: 16.93 threads per inch
    End Sub

    <Theory>
    <InlineData(2, ValtaZo.HoleProjectionFlags.HoleHasCounterbore)>
    <InlineData(3, ValtaZo.HoleProjectionFlags.HoleHasCountersink)>
    Public Sub TheDrawingIsToldOfACounterboreOrCountersink(shapeType As Integer, flag As Integer)
        m_hole.Components(34)(1).Variable(1, 11).Value = shapeType
        Dim hole As New ValtaZo.Hole()

        Assert.True(hole.IC2DProjectedThreads_Initialize(m_hole))
        ' The And keeps only the bit under test: type 2 must set &H8 (counterbore) and type 3 must
        ' set &H4 (countersink), whatever other flags are set.
        Assert.Equal(flag, hole.IC2DProjectedThreads_HoleInformationFlags And flag)
    End Sub

End Class
