Option Strict Off
Imports System.Windows.Forms
Imports Xunit

' Jobs of 020 run as the host runs them: a scene from the CadHost stand-in, the class made by its
' ProgId, the event called; the real dialog is filled by a WinForms timer and OK is pressed.
Public Class GearJobTests
    Private Shared ReadOnly Messages As New List(Of String)

    ' Fills the dialog once it shows: selects the tab, types each value into its box, presses OK.
    Private Shared Function FillAndOk(ByVal tab As Integer, ByVal values As Dictionary(Of String, String)) As Timer
        Dim t As New Timer With {.Interval = 300}
        Dim filled As Boolean = False
        Dim busy As Boolean = False
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType().Name = "UIForm" AndAlso o.Visible)
                               ' A message box the dialog shows is noted and closed; after a few, the
                               ' dialog is closed too, so that a failing test does not hang.
                               Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType().Name.Contains("MessageBox"))
                               If box IsNot Nothing Then
                                   Messages.Add(box.Text)
                                   box.BeginInvoke(New Action(AddressOf box.Close))
                                   If Messages.Count > 3 AndAlso f IsNot Nothing Then CloseUnvalidated(f)
                                   Exit Sub
                               End If
                               If f Is Nothing OrElse busy Then Exit Sub
                               ' A dialog that OK did not close fails the test.
                               If filled Then Messages.Add("still open") : CloseUnvalidated(f) : Exit Sub
                               filled = True
                               busy = True
                               ' Posted, so that the timer still ticks (and closes message boxes) while
                               ' the fields are validated and OK runs.
                               f.BeginInvoke(New Action(Sub()
                                                            Try
                                                                CType(f.Controls.Find("ctlTab", True)(0), TabControl).SelectedIndex = tab
                                                                For Each kv In values
                                                                    Dim c As Control = f.Controls.Find(kv.Key, True)(0)
                                                                    c.Focus()
                                                                    c.Text = kv.Value
                                                                    ' Leaving the box validates it, as the user leaving it does.
                                                                    f.Controls.Find("ctlTab", True)(0).Focus()
                                                                Next
                                                                CType(f.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                                            Finally
                                                                busy = False
                                                            End Try
                                                        End Sub))
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Sub CloseUnvalidated(ByVal f As Form)
        f.BeginInvoke(New Action(Sub()
                                     NoValidation(f)
                                     f.Close()
                                 End Sub))
    End Sub

    Private Shared Sub NoValidation(ByVal c As Control)
        c.CausesValidation = False
        For Each k As Control In c.Controls
            NoValidation(k)
        Next
    End Sub

    ' The gears: shapes with a behaviour add-on (26).
    Private Shared Function GearShapes(ByVal page As Object) As List(Of Object)
        Dim list As New List(Of Object)
        For Each s In page.AllShapes()
            If s.Components(26).Count > 0 Then list.Add(s)
        Next
        Return list
    End Function

    <Theory>
    <InlineData(0, "txtSpurNumberTeeth", 34, 6, 30)>
    <InlineData(1, "txtHelicalNumberTeeth", 34, 7, 18)>
    <InlineData(2, "txtBevelNumberTeeth", 26, 6, 20)>
    <InlineData(3, "txtWormNumberCoils", 34, 5, 2)>
    <InlineData(4, "txtRackNumberTeeth", 276, 3, 14)>
    Public Sub DropBuildsTheChosenGear(ByVal tab As Integer, ByVal teethBox As String, ByVal dataComponent As Integer, ByVal teethVar As Short, ByVal teeth As Integer)
        Messages.Clear()
        Dim app As New CadHost.Application()
        Dim page = app.ActivePage
        Dim shape As Object = CadHost.EventContext.DropShape(page.Shape, "DalleRo.Gear")
        Dim t = FillAndOk(tab, New Dictionary(Of String, String) From {{teethBox, CStr(teeth)}})
        CadHost.Hosted.CreateObject("DalleRo.Gear").Drop(shape, 0, 0)
        t.Dispose()

        Assert.Empty(Messages)
        Dim gears = GearShapes(page)
        Assert.Single(gears)
        Assert.Equal(CDbl(teeth), CDbl(gears(0).Components(dataComponent).Item(1).Variable(1, teethVar).Value))
    End Sub

    ' Drops a spur gear of the dialog's defaults and returns it.
    Private Shared Function DropSpurGear(ByVal app As CadHost.Application) As Object
        Dim shape As Object = CadHost.EventContext.DropShape(app.ActivePage.Shape, "DalleRo.Gear")
        Dim t = FillAndOk(0, New Dictionary(Of String, String))
        CadHost.Hosted.CreateObject("DalleRo.Gear").Drop(shape, 0, 0)
        t.Dispose()
        Return GearShapes(app.ActivePage).Single()
    End Function

    <Fact>
    Public Sub EditThicknessOnly_ChangesTheSameGear()
        Messages.Clear()
        Dim app As New CadHost.Application()
        Dim gear = DropSpurGear(app)
        Dim body = gear.Shapes()(1)
        Dim t = FillAndOk(0, New Dictionary(Of String, String) From {{"txtSpurThickness", "12"}})
        CadHost.Hosted.CreateObject("DalleRo.SpurGear").DblClick(gear, 0, 0)
        t.Dispose()

        Assert.Empty(Messages)
        Assert.Same(gear, GearShapes(app.ActivePage).Single())
        Assert.Same(body, gear.Shapes()(1))
        Assert.Equal(12.0, CDbl(body.Components(14).Item(1).Variable(55).Value))
        ' The stored thickness is the expression Shape1\SizeBox\Height: it follows the body (meters).
        Assert.Equal(0.012, CDbl(gear.Components(34).Item(1).Variable(1, 1).Value), 9)
    End Sub

    <Fact>
    Public Sub EditTeeth_RebuildsTheGear()
        Messages.Clear()
        Dim app As New CadHost.Application()
        Dim gear = DropSpurGear(app)
        Dim thickness = CDbl(gear.Components(34).Item(1).Variable(1, 1).Value)
        Dim pitchRadius = CDbl(gear.Components(34).Item(1).Variable(1, 4).Value)
        ' The bore is read from the body's sketch (Shape1\Shape1\Path4\LengthA[1]).
        Dim bore = CDbl(gear.Components(34).Item(1).Variable(1, 2).Value)
        Assert.True(bore > 0)
        Dim t = FillAndOk(0, New Dictionary(Of String, String) From {{"txtSpurNumberTeeth", "40"}})
        CadHost.Hosted.CreateObject("DalleRo.SpurGear").DblClick(gear, 0, 0)
        t.Dispose()

        Assert.Empty(Messages)
        Dim rebuilt = GearShapes(app.ActivePage).Single()
        Assert.NotSame(gear, rebuilt)
        Assert.Null(gear.Parent)
        Dim data = rebuilt.Components(34).Item(1)
        Assert.Equal(40.0, CDbl(data.Variable(1, 6).Value))
        Assert.Equal(thickness, CDbl(data.Variable(1, 1).Value))
        Assert.Equal(pitchRadius, CDbl(data.Variable(1, 4).Value))
        Assert.Equal(bore, CDbl(data.Variable(1, 2).Value))
    End Sub

    ' A worm (coils), a rack, helical or bevel gear (teeth) edited through its own class: the rebuilt
    ' one keeps the sizes read back from the old one (worm: Shape1 and Shape4 of its shapes; rack:
    ' stored meters; bevel: bore and pitch from the add-on component, apart from the class id; its
    ' height follows the teeth).
    <Theory>
    <InlineData(1, "txtHelicalNumberTeeth", 18, 20, "DalleRo.HelicalGear", 34, 7, New Short() {2, 3, 5})>
    <InlineData(2, "txtBevelNumberTeeth", 20, 24, "DalleRo.BevelGear", 26, 6, New Short() {2, 4})>
    <InlineData(3, "txtWormNumberCoils", 2, 3, "DalleRo.Worm", 34, 5, New Short() {0, 1, 3})>
    <InlineData(4, "txtRackNumberTeeth", 14, 16, "DalleRo.RackGear", 276, 3, New Short() {0, 1, 2})>
    Public Sub EditCount_RebuildsWithTheSameSizes(ByVal tab As Integer, ByVal box As String, ByVal count As Integer, ByVal newCount As Integer,
                                                  ByVal progId As String, ByVal dataComponent As Integer, ByVal countVar As Short, ByVal sizeVars As Short())
        Messages.Clear()
        Dim app As New CadHost.Application()
        Dim shape As Object = CadHost.EventContext.DropShape(app.ActivePage.Shape, "DalleRo.Gear")
        Dim t = FillAndOk(tab, New Dictionary(Of String, String) From {{box, CStr(count)}})
        CadHost.Hosted.CreateObject("DalleRo.Gear").Drop(shape, 0, 0)
        t.Dispose()
        Dim gear = GearShapes(app.ActivePage).Single()
        Dim sizes = sizeVars.Select(Function(v) CDbl(gear.Components(dataComponent).Item(1).Variable(1, v).Value)).ToList()
        Assert.All(sizes, Sub(v) Assert.True(v > 0))

        t = FillAndOk(tab, New Dictionary(Of String, String) From {{box, CStr(newCount)}})
        CadHost.Hosted.CreateObject(progId).DblClick(gear, 0, 0)
        t.Dispose()

        Assert.Empty(Messages)
        Dim rebuilt = GearShapes(app.ActivePage).Single()
        Assert.NotSame(gear, rebuilt)
        Dim data = rebuilt.Components(dataComponent).Item(1)
        Assert.Equal(CDbl(newCount), CDbl(data.Variable(1, countVar).Value))
        Assert.Equal(sizes, sizeVars.Select(Function(v) CDbl(data.Variable(1, v).Value)).ToList())
    End Sub

    <Fact>
    Public Sub ThicknessNotAboveZero_IsRefusedAndNotTaken()
        Messages.Clear()
        Dim app As New CadHost.Application()
        Dim shape As Object = CadHost.EventContext.DropShape(app.ActivePage.Shape, "DalleRo.Gear")
        Dim t = FillAndOk(0, New Dictionary(Of String, String) From {{"txtSpurThickness", "0"}})
        CadHost.Hosted.CreateObject("DalleRo.Gear").Drop(shape, 0, 0)
        t.Dispose()

        ' IsValueOK says why; the gear OK builds keeps the thickness the dialog offered (0.8 cm).
        Assert.Equal("Invalid input title", Messages.First())
        Assert.Equal(0.008, CDbl(GearShapes(app.ActivePage).Single().Components(34).Item(1).Variable(1, 1).Value), 9)
    End Sub


    <Fact>
    Public Sub EditRackThicknessOnly_ChangesTheSameRack()
        Messages.Clear()
        Dim app As New CadHost.Application()
        Dim shape As Object = CadHost.EventContext.DropShape(app.ActivePage.Shape, "DalleRo.Gear")
        Dim t = FillAndOk(4, New Dictionary(Of String, String))
        CadHost.Hosted.CreateObject("DalleRo.Gear").Drop(shape, 0, 0)
        t.Dispose()
        Dim rack = GearShapes(app.ActivePage).Single()
        t = FillAndOk(4, New Dictionary(Of String, String) From {{"txtRackThickness", "17"}})
        CadHost.Hosted.CreateObject("DalleRo.RackGear").DblClick(rack, 0, 0)
        t.Dispose()

        Assert.Empty(Messages)
        Assert.Same(rack, GearShapes(app.ActivePage).Single())
        ' The stored thickness is an expression on the rack body's size box: it follows the body (meters).
        Assert.Equal(0.017, CDbl(rack.Components(276).Item(1).Variable(1, 0).Value), 9)
    End Sub
End Class
