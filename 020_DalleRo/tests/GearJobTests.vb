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
        AddHandler t.Tick, Sub()
                               Dim f As Form = Nothing
                               For Each o As Form In Application.OpenForms
                                   If o.GetType().Name = "UIForm" AndAlso o.Visible Then f = o
                                   ' A message box the dialog shows is noted and closed.
                                   If o.GetType().Name.Contains("MessageBox") Then Messages.Add(o.Text) : o.Close() : Exit Sub
                               Next
                               If f Is Nothing OrElse filled Then Exit Sub
                               filled = True
                               CType(f.Controls.Find("ctlTab", True)(0), TabControl).SelectedIndex = tab
                               For Each kv In values
                                   Dim c As Control = f.Controls.Find(kv.Key, True)(0)
                                   c.Focus()
                                   c.Text = kv.Value
                                   ' Leaving the box validates it, as the user leaving it does.
                                   f.Controls.Find("ctlTab", True)(0).Focus()
                                                                  Next
                               ' Posted, so that the timer still ticks while OK runs.
                               Dim ok = CType(f.Controls.Find("cmdOK", True)(0), Button)
                               f.BeginInvoke(New Action(AddressOf ok.PerformClick))
                           End Sub
        t.Start()
        Return t
    End Function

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

End Class
