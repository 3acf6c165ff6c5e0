Imports Xunit

''' <summary>The groove job as the host runs it: the catalog item is dropped on a cylinder of
''' tests/data/shaft.scene (a shaft 25 mm across with a bore 10 mm across), the drag-drop hook opens
''' dlgGroove, a timer fills it in as a person does and presses its buttons.</summary>
Public Class GrooveJobTests

    Private ReadOnly m_app As New CadHost.Application()
    Private ReadOnly m_page As CadHost.Page = CadHost.SceneFile.Load(m_app, IO.Path.Combine(AppContext.BaseDirectory, "data", "shaft.scene"))

    Public Sub New()
        ' A new groove starts from the last saved form: DIN 509 form E.
        SaveSetting("IronPROXT-Groove", "Groove", "StandardID", "1")
    End Sub

    ''' <summary>Drops the item on a shape near z; use runs on the open dialog, and closes it.</summary>
    Private Sub DropOn(hook As String, shape As String, z As Double, use As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "dlgGroove")
                               If dialog Is Nothing OrElse t.Tag IsNot Nothing Then Exit Sub
                               t.Tag = dialog
                               use(dialog)
                           End Sub
        t.Start()
        Dim ctx As New CadHost.EventContext(m_app) With {.HitShape = m_page.FindShape(shape), .Point = {0, 0, z}}
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("IPROGrooves.GrooveHook"), hook, ctx)
        t.Stop()
        Assert.NotNull(t.Tag)
    End Sub

    Private Shared Function Find(Of T As Control)(dialog As Form, name As String) As T
        Return DirectCast(dialog.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Value(dialog As Form, field As String) As Double
        Return Val(Find(Of TextBox)(dialog, field).Text.Replace(",", "."))
    End Function

    Private Shared Sub Press(dialog As Form, button As String)
        Find(Of Button)(dialog, button).PerformClick()
    End Sub

    <Fact>
    Public Sub AGrooveIsLookedUpCreatedAndUpdated()
        Dim shown As Double() = Nothing
        DropOn("OnDragDropGroove", "Cylinder", 55, Sub(dialog)
                                                       shown = {Value(dialog, "txtD1"), Value(dialog, "txtR"), Value(dialog, "txtT"), Value(dialog, "txtB")}
                                                       Press(dialog, "btnApply")
                                                       Find(Of TextBox)(dialog, "txtB").Text = "3"
                                                       Press(dialog, "btnOk")
                                                   End Sub)

        ' DIN 509 form E for a diameter over 18 up to 80: r 0.6, t 0.3, b 2.5
        Assert.Equal({25.0, 0.6, 0.3, 2.5}, shown)
        Dim grooves = m_page.AllShapes().Where(Function(s) s.Type = 6).ToList()
        Assert.Equal(1, grooves.Count)                       ' Apply made it, OK updated it
        Dim groove As CadHost.Shape = grooves(0)
        Assert.Equal("Form E", groove.Name)
        Assert.Same(m_page.FindShape("Shaft"), groove.Parent)
        Assert.Equal(23, groove.Holder)
        Assert.Equal(3.0, groove.Components(34)(1).Variable(2, 4).Value)      ' b
        Assert.Equal(2, groove.Components(14)(1).Variable(1).Value)           ' removes material
        Assert.Equal(60.0, groove.Components(4)(1).Variable(3).Value)         ' at the end nearer z = 55
        ' the section: from the surface 0.3 deep and 3 wide into the cylinder, the bottom corner rounded by r
        Dim path = groove.Components(15)(1).Profile.Components(3)(1)
        Assert.Equal(12.5, CDbl(path.Variable(1, 0).Value), 9)
        Assert.Equal(12.2, CDbl(path.Variable(1, 1).Value), 9)
        Assert.Equal(0.6, CDbl(path.Variable(3, 2).Value), 9)             ' the fillet at (12.2, 0)
        Assert.Equal(12.2, CDbl(path.Variable(1, 3).Value), 9)
        Assert.Equal(-3.0, CDbl(path.Variable(2, 3).Value), 9)
        Assert.True(path.Closed)
    End Sub

    <Fact>
    Public Sub AFormWithNoRowForTheDiameterShowsTheWarning()
        Dim warned, okEnabled As Boolean
        DropOn("OnDragDropGroove", "Cylinder", 0, Sub(dialog)
                                                      ' DIN 509 form G is tabled only over 3 up to 18
                                                      Find(Of ComboBox)(dialog, "ComboType").SelectedIndex = 2
                                                      warned = Find(Of Panel)(dialog, "PanelNotValidParam").Visible AndAlso Not Find(Of Panel)(dialog, "PanelParams").Visible
                                                      okEnabled = Find(Of Button)(dialog, "btnOk").Enabled OrElse Find(Of Button)(dialog, "btnApply").Enabled
                                                      Press(dialog, "btnCancel")
                                                  End Sub)

        Assert.True(warned)
        Assert.False(okEnabled)
        Assert.DoesNotContain(m_page.AllShapes(), Function(s) s.Type = 6)
    End Sub

    <Fact>
    Public Sub AThreadUndercutInABoreTakesTheInnerRowAndHalfTheDifference()
        Dim shown As Double() = Nothing
        DropOn("OnDragDropGroove", "Bore", 0, Sub(dialog)
                                                  Find(Of ComboBox)(dialog, "ComboNormative").SelectedIndex = 1     ' DIN 76, form A
                                                  shown = {Value(dialog, "txtD1"), Value(dialog, "txtT"), Value(dialog, "txtB"), Value(dialog, "txtPitch")}
                                                  Press(dialog, "btnOk")
                                              End Sub)

        ' M10 inner thread: the undercut is 0.5 wider across than the thread, so 0.25 deep
        Assert.Equal({10.0, 0.25, 7.8, 1.5}, shown)
        Dim groove = m_page.AllShapes().Single(Function(s) s.Type = 6)
        Dim path = groove.Components(15)(1).Profile.Components(3)(1)
        Assert.Equal(5.25, CDbl(path.Variable(1, 1).Value), 9)              ' outward from the bore's 5
        Assert.Equal(7.8, CDbl(path.Variable(2, 3).Value), 9)               ' from the bore's end at z = 0 up
    End Sub

    <Fact>
    Public Sub APitchTypedForAThreadUndercutIsKept()
        DropOn("OnDragDropGroove", "Bore", 0, Sub(dialog)
                                                  Find(Of ComboBox)(dialog, "ComboNormative").SelectedIndex = 1     ' DIN 76, form A: pitch 1.5
                                                  Find(Of TextBox)(dialog, "txtPitch").Text = "1.25"
                                                  Press(dialog, "btnOk")
                                              End Sub)

        Dim groove = m_page.AllShapes().Single(Function(s) s.Type = 6)
        Assert.Equal(1.25, groove.Components(34)(1).Variable(2, 10).Value)    ' Pitch
    End Sub

End Class
