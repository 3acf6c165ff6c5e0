Imports Xunit

''' <summary>The rib job as the host runs it: the catalog item lies on a part (tests/data/walls.scene:
''' a plate with two walls 50 mm apart, the item halfway between them), Drop opens the dialog, a
''' timer fills it in as a person does and presses OK.</summary>
Public Class RibJobTests

    Private ReadOnly m_app As New CadHost.Application()
    Private ReadOnly m_page As CadHost.Page = CadHost.SceneFile.Load(m_app, IO.Path.Combine(AppContext.BaseDirectory, "data", "walls.scene"))

    ''' <summary>Drops the rib item; fill runs on the open dialog, then OK is pressed. Returns the
    ''' captions of the message boxes shown.</summary>
    Private Function DropRib(fill As Action(Of Form)) As List(Of String)
        Dim messages As New List(Of String)
        Dim shownBeside = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "UIForm")
                               If box IsNot Nothing Then
                                   messages.Add(box.Text)
                                   box.Close()
                               ElseIf dialog IsNot Nothing AndAlso t.Tag Is Nothing Then
                                   t.Tag = dialog
                                   shownBeside = m_page.Shape.Shapes().Count - 1
                                   fill(dialog)
                                   ' pressed after this tick, so that later ticks serve the message boxes it opens
                                   dialog.BeginInvoke(New Action(AddressOf DirectCast(dialog.Controls("cmdOK"), Button).PerformClick))
                               End If
                           End Sub
        t.Start()
        Dim ctx As New CadHost.EventContext(m_app) With {.Shape = m_page.FindShape("Body\ExtrudeRib")}
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("ICAORib.ExtrudeRib"), "Drop", ctx)
        t.Stop()
        Assert.NotNull(t.Tag)
        Assert.Equal(1, shownBeside)                         ' the direction arrow, beside the part while the dialog is open
        Assert.Equal(1, m_page.Shape.Shapes().Count)        ' the arrow is gone
        Assert.Null(m_page.FindShape("Body\ExtrudeRib"))     ' the item made way for the rib
        Return messages
    End Function

    ''' <summary>Types into a field and tabs on, so the field is evaluated as it loses the focus.</summary>
    Private Shared Sub Type(dialog As Form, field As String, text As String)
        Dim box = dialog.Controls.Find(field, True)(0)
        box.Focus()
        box.Text = text
        dialog.SelectNextControl(box, True, True, True, True)
    End Sub

    <Fact>
    Public Sub ATaperedRibIsExtrudedBothWaysUpToTheWalls()
        Dim messages = DropRib(Sub(dialog)
                                   DirectCast(dialog.Controls("optWidth"), RadioButton).Checked = True
                                   Type(dialog, "txtThickness", "4")
                                   Type(dialog, "txtHeight", "t*5")     ' five times the thickness
                                   DirectCast(dialog.Controls.Find("chkTaper", True)(0), CheckBox).Checked = True
                                   Type(dialog, "txtTaperAngle", "5")
                               End Sub)

        Assert.Empty(messages)
        Dim rib As CadHost.Shape = m_page.FindShape("Body\Rib")
        Assert.Equal(23, rib.Holder)                         ' in the part's history
        Assert.Equal(4.0, rib.Components(1)(1).Variable(1).Value)
        Assert.Equal(20.0, rib.Components(1)(1).Variable(2).Value)
        ' from y = 30 forward to Wall2's face at y = 55 and back to Wall1's at y = 5
        Assert.Equal(25.0, CDbl(rib.Components(14)(1).Variable(55).Value), 9)
        Assert.Equal(25.0, CDbl(rib.Components(14)(1).Variable(56).Value), 9)
        ' the profile: base 4 wide, its top corners drawn in by 20 * tan 5 degrees
        Dim path = rib.Components(15)(1).Profile.Components(3)(1)
        Assert.Equal(2.0, CDbl(path.Variable(1, 1).Value), 9)
        Assert.Equal(2 - 20 * Math.Tan(5 * Math.PI / 180), CDbl(path.Variable(1, 2).Value), 9)
        Assert.Equal(20.0, CDbl(path.Variable(2, 2).Value), 9)
        Assert.Equal(-2 + 20 * Math.Tan(5 * Math.PI / 180), CDbl(path.Variable(1, 3).Value), 9)
    End Sub

    <Fact>
    Public Sub ARibWhoseEndsReachNoFaceIsRefused()
        ' along the length the rib runs parallel to the walls, and its probes meet nothing
        Dim messages = DropRib(Sub(dialog) DirectCast(dialog.Controls("optLength"), RadioButton).Checked = True)

        Dim caption = New Resources.ResourceManager("ICAORib.Resources", GetType(ICAORib.ExtrudeRib).Assembly).GetString("IDS_MB_FAILED_TITLE")
        Assert.Equal({caption}, messages)
        Assert.Null(m_page.FindShape("Body\Rib"))
    End Sub

End Class
