Imports Xunit

''' <summary>The pattern's jobs as the host runs them (tests/data/plate.scene: a 10 x 5 block at
''' (20, 10); ring.scene: a pattern of two blocks and a cylinder to drop on it): the event is called
''' on the class made by its ProgId, and a timer works the dialogs it opens as a person does, one
''' step a tick.</summary>
Public Class PatternJobTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own host
    ''' application and no two tests share pages or shapes.
    ''' </summary>
    Private ReadOnly m_app As New CadHost.Application()
    ''' <summary>
    ''' Set only by Load, and read by Patterns, DropOnBlock's shape lookup and the assertions, so
    ''' each test must load a scene before it uses any of them.
    ''' </summary>
    Private m_page As CadHost.Page

    Private Function Load(scene As String) As CadHost.Page
        ' The scene is read from a data folder beside the test binaries, so the .scene files have
        ' to be copied to the output directory.
        m_page = CadHost.SceneFile.Load(m_app, IO.Path.Combine(AppContext.BaseDirectory, "data", scene))
        Return m_page
    End Function

    ''' <summary>Calls the event; each step runs in turn on the open pattern dialog, and a message
    ''' box is answered with its button named answer. Returns the message boxes' texts.</summary>
    Private Function Run(eventName As String, ctx As CadHost.EventContext, steps As Action(Of Form)(), Optional answer As String = Nothing) As List(Of String)
        ' The steps are used in order, one per tick. Any step still queued when the event call
        ' returns fails the Assert.Empty below.
        Dim queue As New Queue(Of Action(Of Form))(steps)
        Dim messages As New List(Of String)
        ' A box stays open until the posted click or close has run, so a later tick can find it
        ' again. This set keeps each box from being recorded and answered twice.
        Dim answered As New HashSet(Of Form)
        ' A timer with Tick and Interval ticks through the thread's message loop. Its handler
        ' therefore runs while the event call below is blocked inside a modal dialog or message
        ' box.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Message boxes are looked for first, so dialog steps wait until
                               ' any open box has been answered.
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "UIForm" AndAlso f.Visible)
                               If box IsNot Nothing Then
                                   If answered.Add(box) Then
                                       ' The recorded text is the text of every control on the box
                                       ' joined with spaces, button captions included.
                                       messages.Add(String.Join(" ", box.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                       ' When answer is left Nothing, no button matches and the
                                       ' box is just closed.
                                       Dim button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = answer)
                                       ' Posting the answer lets the tick handler return first. A
                                       ' click that opens another modal window would otherwise run
                                       ' that window's loop inside the handler.
                                       box.BeginInvoke(New Action(Sub() If button Is Nothing Then box.Close() Else button.PerformClick()))
                                   End If
                               ElseIf dialog IsNot Nothing AndAlso queue.Count > 0 Then
                                   Dim nextStep = queue.Dequeue()
                                   dialog.BeginInvoke(New Action(Sub() nextStep(dialog)))
                               End If
                           End Sub
        t.Start()
        ' Returns only after the event handler finishes, which includes the closing of every
        ' dialog it opened.
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("ICAORectPattern.RPattern"), eventName, ctx)
        t.Stop()
        ' Every scripted step must have run. A dialog that closed early or never opened leaves
        ' steps in the queue.
        Assert.Empty(queue)
        Return messages
    End Function

    Private Shared Sub Type(dialog As Form, field As String, text As String)
        ' Searches nested containers too. A wrong field name throws on the (0) index.
        Dim box = dialog.Controls.Find(field, True)(0)
        box.Focus()
        box.Text = text
        ' Moving focus on, as a user's Tab does, lets the field's leave and validation handlers
        ' see the new text.
        dialog.SelectNextControl(box, True, True, True, True)
    End Sub

    Private Shared Sub Press(dialog As Form, button As String)
        ' Only the form's direct children are searched, unlike Type. A button inside a container
        ' gives Nothing and fails on the click.
        DirectCast(dialog.Controls(button), Button).PerformClick()
    End Sub

    ''' <summary>Rows 2, columns 3, row spacing 8 and column spacing 15 (mm).</summary>
    Private Shared ReadOnly Fill3x2 As Action(Of Form) = Sub(d)
                                                            Type(d, "txtRowNum", "2")
                                                            Type(d, "txtColNum", "3")
                                                            Type(d, "txtRowSpacing", "8")
                                                            Type(d, "txtColSpacing", "15")
                                                        End Sub

    ''' <summary>The pattern catalog item dropped onto the block, the dialog worked by steps.</summary>
    Private Function DropOnBlock(ParamArray steps As Action(Of Form)()) As List(Of String)
        ' plate.scene holds the one shape named Block that the drop hits.
        Load("plate.scene")
        Return Run("OnDragDrop", New CadHost.EventContext(m_app) With {.HitShape = m_page.FindShape("Block")}, steps)
    End Function

    Private Function Patterns() As List(Of CadHost.Shape)
        ' Only shapes of the pattern type in the page's collection are returned.
        Return m_page.Shape.Shapes(DordaTra.EyeShapeTypes.EyeShapePattern).Cast(Of CadHost.Shape)().ToList()
    End Function

    Private Shared Function Members(pattern As CadHost.Shape) As List(Of CadHost.Shape)
        Return pattern.Components(23)(1).Shapes().Cast(Of CadHost.Shape)().ToList()
    End Function

    Private Shared Function Places(pattern As CadHost.Shape) As String
        ' Each position is rounded to 9 decimals to drop floating-point noise, and the strings are
        ' sorted as text so member order doesn't matter. Expected strings must follow that text
        ' order, e.g. "20,10", "20,18", "35,10".
        Return String.Join(" ", Members(pattern).Select(Function(m) Math.Round(CDbl(m.Components(4)(1).Variable(1).Value), 9) & "," & Math.Round(CDbl(m.Components(4)(1).Variable(2).Value), 9)).OrderBy(Function(s) s))
    End Function

    Private Shared Function PatternVariable(pattern As CadHost.Shape, index As Integer) As Double
        Return CDbl(pattern.Components(34)(1).Variable(1, index).Value)
    End Function

    <Fact>
    Public Sub AnInsertedPatternArrangesCopiesOfTheBlockInRowsAndColumns()
        ' Three columns 15 apart from x 20 and two rows 8 apart from y 10 give x 20, 35, 50 and y
        ' 10, 18.
        Dim messages = DropOnBlock(Fill3x2, Sub(d) Press(d, "cmdOK"))

        Assert.Empty(messages)
        Dim pattern = Assert.Single(Patterns())
        Assert.Null(m_page.Shape.Shapes().Cast(Of CadHost.Shape)().FirstOrDefault(Function(s) s.Name = "Block"))   ' the block made way for the pattern
        Assert.Equal("20,10 20,18 35,10 35,18 50,10 50,18", Places(pattern))
        ' The typed spacings come back divided by ten, 8 as 0.8 and 15 as 1.5, after 2 rows and 3
        ' columns.
        Assert.Equal({2.0, 3.0, 0.8, 1.5}, {PatternVariable(pattern, 0), PatternVariable(pattern, 1), PatternVariable(pattern, 2), PatternVariable(pattern, 3)})
        ' 40 is 2 × 15 of column spacing plus the block's length of 10. The 13 below is 8 of row
        ' spacing plus the block's 5.
        Assert.Equal(40.0, CDbl(pattern.Components(1)(1).Variable(1).Value), 9)   ' the size box fits the members
        Assert.Equal(13.0, CDbl(pattern.Components(1)(1).Variable(2).Value), 9)
        Assert.Equal("ICAORectPattern.RPattern", pattern.Components(26)(1).Variable(1).Value)
    End Sub

    <Fact>
    Public Sub CancelAfterAPreviewRemovesTheInsertedPattern()
        ' The six preview members are checked while the dialog is still open, so the Cancel that
        ' follows must remove a pattern that already exists.
        DropOnBlock(Fill3x2, Sub(d) Press(d, "cmdPreview"),
                    Sub(d)
                        Assert.Equal(6, Members(Assert.Single(Patterns())).Count)
                        Press(d, "cmdCancel")
                    End Sub)

        Assert.Empty(Patterns())
        ' Cancel also brings back the block that made way for the pattern.
        Assert.NotNull(m_page.FindShape("Block"))
    End Sub

    <Fact>
    Public Sub ClosingTheInsertDialogWithTheXBoxRollsBackAsCancelDoes()
        ' Form.Close is what the X box does; the pattern's own Close (OK, Cancel) marks a close from code
        DropOnBlock(Fill3x2, Sub(d) d.Close())

        Assert.Empty(Patterns())
        Assert.NotNull(m_page.FindShape("Block"))
    End Sub

    <Fact>
    Public Sub CancelInEditModeRestoresThePatternAPreviewChanged()
        ' OK inserts the 3 x 2 pattern first, so the double-click below edits an existing pattern.
        DropOnBlock(Fill3x2, Sub(d) Press(d, "cmdOK"))
        Dim pattern = Patterns()(0)

        ' DblClick reopens the dialog with the pattern's current values. A fourth column previewed
        ' gives 2 × 4 = 8 members before Cancel.
        Run("DblClick", New CadHost.EventContext(m_app) With {.Shape = pattern},
            {Sub(d)
                 Assert.Equal("3", d.Controls.Find("txtColNum", True)(0).Text)
                 Type(d, "txtColNum", "4")
             End Sub,
             Sub(d) Press(d, "cmdPreview"),
             Sub(d)
                 Assert.Equal(8, Members(pattern).Count)
                 Press(d, "cmdCancel")
             End Sub})

        ' After Cancel, both the members' places and the stored column count are back at the
        ' three-column values.
        Assert.Equal("20,10 20,18 35,10 35,18 50,10 50,18", Places(pattern))
        Assert.Equal(3.0, PatternVariable(pattern, 1))
    End Sub

    <Fact>
    Public Sub DraggingTheSizeBoxLongerFillsItWithMoreColumns()
        DropOnBlock(Fill3x2, Sub(d) Press(d, "cmdOK"))
        Dim pattern = Patterns()(0)

        ' the far end of the box dragged from 40 to 70: (70 - 10) / 15 + 1 = 5 columns
        pattern.Components(1)(1).Variable(1).Value = 70.0
        m_page.SelectItem(pattern)
        ' No steps are scripted, so no dialog is expected. Any message box would be closed
        ' unanswered.
        Run("Update", New CadHost.EventContext(m_app) With {.Shape = pattern}, {})

        ' Columns at 20 + 15 × c for c = 0 to 4 reach x 80, and the dragged length of 70 is kept
        ' rather than refitted.
        Assert.Equal("20,10 20,18 35,10 35,18 50,10 50,18 65,10 65,18 80,10 80,18", Places(pattern))
        Assert.Equal(5.0, PatternVariable(pattern, 1))
        Assert.Equal(70.0, CDbl(pattern.Components(1)(1).Variable(1).Value), 9)
    End Sub

    <Fact>
    Public Sub AnEditedMemberRefitsThePatternsSizeBox()
        DropOnBlock(Fill3x2, Sub(d) Press(d, "cmdOK"))
        Dim pattern = Patterns()(0)
        ' The one member with x above 49 is in the last column, at x 50.
        Dim member = Members(pattern).First(Function(m) CDbl(m.Components(4)(1).Variable(1).Value) > 49)

        ' a member of the last column made 4 longer, then selected: the host calls the pattern's Update
        member.Components(1)(1).Variable(1).Value = 14.0
        m_page.SelectItem(member)
        Run("Update", New CadHost.EventContext(m_app) With {.Shape = pattern}, {})

        ' The box refits to the longer member: 2 × 15 + 14 = 44.
        Assert.Equal(44.0, CDbl(pattern.Components(1)(1).Variable(1).Value), 9)
        ' Stored divided by ten like the spacings, 44 as 4.4. No columns are added, so the count
        ' stays 6.
        Assert.Equal(4.4, PatternVariable(pattern, PV_SB_LENGTH), 9)
        Assert.Equal(6, Members(pattern).Count)
    End Sub

    ''' <summary>
    ''' The pattern variable index read by the edited-member test.
    ''' </summary>
    Private Const PV_SB_LENGTH As Integer = 7

    <Fact>
    Public Sub AShapeDroppedOnThePatternReplacesEveryMember()
        Load("ring.scene")
        Dim pattern = m_page.FindShape("Ring\Pattern")

        ' With answer Yes, the message box raised by the drop is accepted through its Yes button.
        Dim messages = Run("DroppedOn", New CadHost.EventContext(m_app) With {.Shape = pattern, .HitShape = m_page.FindShape("Hole")}, {}, "Yes")

        Assert.Single(messages)
        Assert.Equal(1, m_page.Shape.Shapes().Count)                                   ' the dropped cylinder is used up
        ' The two members stand where the two blocks stood, 15 apart on x.
        Assert.Equal("0,0 15,0", Places(pattern))                                       ' at the blocks' places
        Assert.All(Members(pattern), Sub(m)
                                          Assert.Equal(CInt(DordaTra.EyeShapeTypes.eCylinderShape), m.Type)
                                          Assert.Equal(1, m.Components(14)(1).Variable(1).Value)    ' each adds,
                                      End Sub)
        Assert.Equal(2, pattern.Components(14)(1).Variable(1).Value)                    ' the pattern cuts
    End Sub

    <Fact>
    Public Sub APartDroppedOnThePatternLeavesTheMembersAsTheyWere()
        Load("ring.scene")
        Dim pattern = m_page.FindShape("Ring\Pattern")
        ' The part is added to the page's component 2 collection, so that it exists as a shape to
        ' drop.
        Dim part = m_page.Shape.Components(2)(1).Shapes().Add(DordaTra.EyeShapeTypes.igPart)    ' not a solid primitive

        ' The box is answered Yes here too, so only the kind of the dropped shape decides that the
        ' members stay.
        Dim messages = Run("DroppedOn", New CadHost.EventContext(m_app) With {.Shape = pattern, .HitShape = part}, {}, "Yes")

        Assert.Single(messages)
        Assert.Equal("0,0 15,0", Places(pattern))
        Assert.All(Members(pattern), Sub(m) Assert.Equal("Block", m.Name))
        Assert.Equal(2.0, PatternVariable(pattern, 11))                                ' set back as the pattern had it
    End Sub

End Class
