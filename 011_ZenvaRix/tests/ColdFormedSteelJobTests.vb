Imports Xunit

''' <summary>The cold-formed steel member's jobs as the host runs them: the catalog item dropped into
''' the scene (Drop) and a placed member double-clicked (DblClick). A timer started before the event
''' fills the dialog in and presses its buttons, one step a tick; message boxes are noted and closed.</summary>
Public Class ColdFormedSteelJobTests
    Implements IDisposable

    ''' <summary>
    ''' The same ProgId names the catalog item to drop and the hosted object whose events are
    ''' called.
    ''' </summary>
    Private Const PROG_ID As String = "ZenvaRix.ColdFormedSteel"
    ''' <summary>
    ''' Metres per inch: the dialog takes inches, while the member stores lengths in metres.
    ''' </summary>
    Private Const INCH As Double = 0.0254

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts with its own host and an
    ''' empty page.
    ''' </summary>
    Private ReadOnly m_app As New CadHost.Application()
    ''' <summary>
    ''' This holds the text of each message box the timer closed; tests that expect no warnings
    ''' assert it is empty.
    ''' </summary>
    Private ReadOnly m_messages As New List(Of String)
    ''' <summary>
    ''' The timer is kept in a field so that Dispose can stop it when RunEvent throws before
    ''' disposing it itself.
    ''' </summary>
    Private m_timer As Timer

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer?.Dispose()
    End Sub

    ''' <summary>
    ''' Controls.Find with True also searches nested containers; index 0 throws when no control has
    ''' the name, which fails the test.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Calls the event with the dialog driven by steps, each posted to the dialog in turn.</summary>
    Private Sub RunEvent(eventName As String, shape As Object, ParamArray steps() As Action(Of Form))
        ' i counts the steps already posted and is shared with the tick handler through the
        ' closure.
        Dim i = 0
        m_timer = New Timer With {.Interval = 150}
        AddHandler m_timer.Tick,
            Sub()
                ' Message boxes are checked first on each tick. Closing one uses up no step, so
                ' the dialog's steps resume on later ticks.
                Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If box IsNot Nothing Then
                    ' Mono's message box keeps its text in a field of its own.
                    Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    m_messages.Add(CStr(text.GetValue(box)))
                    box.Close()
                    Return
                End If
                ' Ticks do nothing until the dialog is visible, and they go idle again once every
                ' step has been posted.
                Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "UIForm" AndAlso f.Visible)
                If form Is Nothing OrElse i >= steps.Length Then Return
                Dim [step] = steps(i)
                i += 1
                ' BeginInvoke queues the step to run on the form's thread after this tick handler
                ' returns, not inside it.
                form.BeginInvoke([step], form)
            End Sub
        m_timer.Start()
        Dim ctx As New CadHost.EventContext(m_app) With {.ProgId = PROG_ID, .Shape = shape}
        ' The call blocks while the modal dialog is open; the Windows Forms timer keeps ticking
        ' through the dialog's message loop.
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(PROG_ID), eventName, ctx)
        ' The timer is disposed as soon as the event returns, so no tick can act on a dialog
        ' opened later.
        m_timer.Dispose()
        m_timer = Nothing
    End Sub

    ''' <summary>The steps that pick a section type and a designation, type the length and press OK.</summary>
    Private Shared Function Choose(typeButton As String, designation As Integer, length As String) As Action(Of Form)()
        ' Three steps, one per tick: fill in the form, move focus to OK, then click it. Callers
        ' may reuse the first two steps and swap the third.
        Return {Sub(f)
                    Find(Of RadioButton)(f, typeButton).Checked = True
                    Find(Of ComboBox)(f, "cboDesignation").SelectedIndex = designation
                    Find(Of TextBox)(f, "txtLength").Focus()
                    Find(Of TextBox)(f, "txtLength").Text = length
                End Sub,
                Sub(f) Find(Of Button)(f, "cmdOK").Focus(),
                Sub(f) Find(Of Button)(f, "cmdOK").PerformClick()}
    End Function

    ''' <summary>Drops the catalog item at (0.1, 0.2, 0.05) and places the member chosen in the dialog.</summary>
    Private Function Place(typeButton As String, designation As Integer, length As String) As CadHost.Shape
        Dim item = CadHost.EventContext.DropShape(m_app.ActivePage.Shape, PROG_ID)
        ' A position entry is added to the dropped item, and the test later reads the same three
        ' values back from the placed member.
        Dim position = item.Components(4).Add()
        position.Variable(1).Value = 0.1
        position.Variable(2).Value = 0.2
        position.Variable(3).Value = 0.05
        RunEvent("Drop", item, Choose(typeButton, designation, length))
        ' Single throws unless the page holds exactly one placed member, which also confirms that
        ' the dropped item is gone.
        Return m_app.ActivePage.Shape.Shapes(5).Cast(Of CadHost.Shape)().Single()
    End Function

    Private Shared Function Stored(member As CadHost.Shape, slot As Integer) As Object
        ' Each test reads the same slots: 1 the type, 2 the length in metres, and 3 to 5 the
        ' designation's height, width and thickness.
        Return member.Components(220)(1).Variable(1, slot).Value
    End Function

    <Fact>
    Public Sub Drop_ZSectionWithLips_WritesTheChosenMemberWhereTheItemWasDropped()
        Dim member = Place("optZSectionsWithLips", 1, "8")

        ' The dropped item gives way to the member, named after its designation, at its place.
        Assert.Single(m_app.ActivePage.Shape.Shapes().Cast(Of Object)())
        Assert.Equal("12ZS    3.25 x 105", member.Name)
        Dim position = member.Components(4)(1)
        Assert.Equal({0.1, 0.2, 0.05}, {CDbl(position.Variable(1).Value), CDbl(position.Variable(2).Value), CDbl(position.Variable(3).Value)})
        ' Type, designation (height, width, thickness) and length, the last read from the solid.
        Assert.Equal(3, CInt(Stored(member, 1)))
        Assert.Equal({12.0, 3.25, 0.105}, {CDbl(Stored(member, 3)), CDbl(Stored(member, 4)), CDbl(Stored(member, 5))})
        ' 8 × 0.0254 = 0.2032 m, compared to 12 decimal places.
        Assert.Equal(8 * INCH, CDbl(Stored(member, 2)), 12)
        Assert.Equal("{4A8C4246-451B-445A-80D4-324BA7927ACC}", CStr(member.Components(26)(1).Variable(2).Value))

        ' The section: an extrusion of the Z profile with its 50 degree lips, in page units (millimetres).
        Dim pageInch = 25.4
        Dim section = member.Shapes().Cast(Of CadHost.Shape)().Single()
        Assert.Equal("Z-Section With Lips", section.Name)
        ' The extrusion length is in page millimetres: 8 × 25.4 = 203.2.
        Assert.Equal(8 * pageInch, CDbl(section.Components(14)(1).Variable(55).Value), 9)
        Dim path = section.Components(15)(1).Profile.Components(3)(1)
        Assert.Equal(17, path.Curves.Count)
        Dim t = 0.105 * pageInch
        Assert.Equal(-t / 2, CDbl(path.Variable(1, 0).Value), 9)
        Assert.Equal(0.1875 * pageInch, CDbl(path.Variable(3, 2).Value), 9)              ' web fillet
        Dim angle = 50 * Math.PI / 180
        ' The lip end lies a 0.75 in lip at 50 degrees beyond the flange edge: x = −(82.55 −
        ' 1.3335) − 19.05·cos 50°, with t = 0.105 × 25.4 = 2.667.
        Assert.Equal(-(3.25 * pageInch - t / 2) - 0.75 * pageInch * Math.Cos(angle), CDbl(path.Variable(1, 5).Value), 9)
        ' y starts at half the 12 in height, −152.4, and rises by 19.05·sin 50°.
        Assert.Equal(-6 * pageInch + 0.75 * pageInch * Math.Sin(angle), CDbl(path.Variable(2, 5).Value), 9)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_OtherDesignation_ReplacesTheMemberAtItsPlaceKeepingItsLength()
        Dim member = Place("optCSectionsWithoutLips", 2, "6")
        Dim preset As String() = Nothing

        RunEvent("DblClick", member,
                 Sub(f)
                     ' The dialog's preset values are captured inside the step. The length goes
                     ' through CDbl and back, so "6" and "6.0" compare the same.
                     preset = {CStr(Find(Of RadioButton)(f, "optCSectionsWithoutLips").Checked),
                               Find(Of ComboBox)(f, "cboDesignation").Text,
                               CStr(CDbl(Find(Of TextBox)(f, "txtLength").Text))}
                     Find(Of ComboBox)(f, "cboDesignation").SelectedIndex = 0
                 End Sub,
                 Sub(f) Find(Of Button)(f, "cmdOK").Focus(),
                 Sub(f) Find(Of Button)(f, "cmdOK").PerformClick())

        Assert.Equal({"True", "10CU    1.25 x 071", "6"}, preset)
        Dim edited = m_app.ActivePage.Shape.Shapes(5).Cast(Of CadHost.Shape)().Single()
        ' A new designation replaces the member with a new shape, and the old one is detached, so
        ' its Parent is Nothing.
        Assert.NotSame(member, edited)
        Assert.Null(member.Parent)
        Assert.Equal("12CU    1.25 x 071", edited.Name)
        Assert.Equal({2.0, 12.0, 1.25, 0.071}, {CDbl(Stored(edited, 1)), CDbl(Stored(edited, 3)), CDbl(Stored(edited, 4)), CDbl(Stored(edited, 5))})
        Assert.Equal(6 * INCH, CDbl(Stored(edited, 2)), 12)
        ' The Y coordinate from the drop survives the replacement.
        Assert.Equal(0.2, CDbl(edited.Components(4)(1).Variable(2).Value))
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_LengthOnly_ResizesTheSectionInPlace()
        Dim member = Place("optBoxTypeSections", 0, "6")
        Dim section = member.Shapes().Cast(Of CadHost.Shape)().Single()

        RunEvent("DblClick", member,
                 Sub(f)
                     Find(Of TextBox)(f, "txtLength").Focus()
                     Find(Of TextBox)(f, "txtLength").Text = "10"
                 End Sub,
                 Sub(f) Find(Of Button)(f, "cmdOK").Focus(),
                 Sub(f) Find(Of Button)(f, "cmdOK").PerformClick())

        ' A change of length alone keeps both the member and its section as the same objects, so
        ' only the extrusion and stored length change.
        Assert.Same(member, m_app.ActivePage.Shape.Shapes(5)(1))
        Assert.Same(section, member.Shapes()(1))
        Assert.Equal(254.0, CDbl(section.Components(14)(1).Variable(55).Value), 9)   ' page units (millimetres)
        Assert.Equal(10 * INCH, CDbl(Stored(member, 2)), 12)                           ' the host's (meters)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub DblClick_DesignationNotInTheTable_SaysSoAndOffersTheFirst()
        Dim member = Place("optHatSectionsWithoutLips", 1, "6")
        ' Writing 13.0 into the height slot leaves a stored designation that no row matches, which
        ' is the case this test covers.
        member.Components(220)(1).Variable(1, 3).Value = 13.0
        Dim offered As String = Nothing

        RunEvent("DblClick", member,
                 Sub(f)
                     offered = Find(Of ComboBox)(f, "cboDesignation").SelectedIndex & " " & Find(Of ComboBox)(f, "cboDesignation").Items.Count
                     ' Cancel closes the dialog, and the last assertion shows the member is left
                     ' in place.
                     Find(Of Button)(f, "cmdCancel").PerformClick()
                 End Sub)

        Assert.Equal({"The designation stored on this member is not in the table. The first designation is selected."}, m_messages)
        Assert.StartsWith("0 ", offered)
        Assert.Same(member, m_app.ActivePage.Shape.Shapes(5)(1))
    End Sub

    <Fact>
    Public Sub Drop_LengthNotAboveZero_IsRefusedAndNothingIsPlaced()
        Dim item = CadHost.EventContext.DropShape(m_app.ActivePage.Shape, PROG_ID)
        Dim steps = Choose("optEqualLegAnglesWithoutLips", 0, "0")
        ' The third step presses Cancel instead of OK; the test expects only the length message
        ' and a page with nothing on it, not even the dropped item.
        RunEvent("Drop", item, steps(0), steps(1), Sub(f) Find(Of Button)(f, "cmdCancel").PerformClick())

        Assert.Equal({"The length must be greater than zero."}, m_messages)
        Assert.Empty(m_app.ActivePage.Shape.Shapes().Cast(Of Object)())
    End Sub

End Class
