Imports System.IO
Imports ICAOCommon
Imports Xunit

''' <summary>The jobs that open a dialog: the B-spline import and the scene analysis. A timer
''' started before the dialog does what a person does: fills it in and presses its buttons.</summary>
Public Class DialogJobTests

    ''' <summary>
    ''' Returns the most recently opened form whose Name or type name matches, or Nothing when no
    ''' such form is open.
    ''' </summary>
    Private Shared Function OpenForm(name As String) As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Name = name OrElse f.GetType().Name = name)
    End Function

    ''' <summary>Runs action on each tick until it returns True; the timer keeps ticking inside the
    ''' modal loops that an action opens.</summary>
    Private Shared Function Script(action As Func(Of Boolean)) As Timer
        ' A Windows Forms timer ticks on the UI message loop, so a test can block inside a modal
        ' ShowDialog call and still be driven every 100 ms.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Once the action reports done the timer stops; callers never stop
                               ' it themselves.
                               If action() Then t.Stop()
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub ImportBSpline_AddsAFitPointBSplineToTheSelectedProfile()
        Dim file = Path.GetTempFileName()
        ' Three tab-separated points, one per line: (0,0), (10,5) and (20,0).
        IO.File.WriteAllText(file, "0" & vbTab & "0" & vbCrLf & "10" & vbTab & "5" & vbCrLf & "20" & vbTab & "0" & vbCrLf)
        Dim app As Object = New CadHost.Application()
        ' A type 9 shape is added to the page's top shape and selected, because the import writes
        ' into the selected profile.
        Dim sketch As Object = app.ActivePage.Shape.Shapes().Add(9)
        app.ActivePage.SelectItem(sketch)
        Dim messages As New List(Of String)
        ' 0 until Browse is pressed, 1 until OK is pressed, 2 afterwards.
        Dim stage = 0

        Script(Function()
                   Dim dialog = OpenForm("frmImportBSpline")
                   Dim box = OpenForm("MessageBoxForm")
                   ' A message box is closed and its caption recorded before the dialog itself is
                   ' touched, so the dialog is never driven while a box is modal over it.
                   If box IsNot Nothing Then
                       messages.Add(box.Text)
                       box.Close()
                   ElseIf stage = 0 AndAlso dialog IsNot Nothing Then
                       stage = 1
                       ' The file name is set on the dialog's open-file field through reflection,
                       ' so the chooser that Browse opens already holds it.
                       DirectCast(dialog.GetType().GetField("CommonDlgOpen").GetValue(dialog), OpenFileDialog).FileName = file
                       ' This inner script must start before PerformClick, since the click blocks
                       ' in the chooser's modal loop until the script closes it.
                       Script(Function()
                                  Dim chooser = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot dialog AndAlso f.Modal)
                                  If chooser Is Nothing Then Return False
                                  chooser.Close()            ' the file name is already chosen
                                  Return True
                              End Function)
                       DirectCast(dialog.Controls("fraFilename").Controls("cmdBrowse"), Button).PerformClick()
                   ElseIf stage = 1 AndAlso dialog IsNot Nothing Then
                       stage = 2
                       Dim ok = DirectCast(dialog.Controls("cmdOK"), Button)
                       Assert.True(ok.Enabled)                ' the file was found valid
                       ok.PerformClick()
                   End If
                   ' The script ends only after OK was pressed and at least one message box was
                   ' seen.
                   Return stage = 2 AndAlso messages.Count > 0
               End Function)
        Dim import As New ICImports
        ' Shows the dialog modally; both scripts run inside it, and the call returns once the
        ' dialog and its message box are closed.
        import.ImportBSpline(app)
        IO.File.Delete(file)

        Dim written = sketch.Components(3).Item(1)
        ' Both variables are 0, matching the file's first row.
        Assert.Equal({0.0, 0.0}, {written.Variable(1, 0).Value, written.Variable(2, 0).Value})
        Dim spline = written.Curves.Item(1)
        Assert.Equal(5, spline.Type)
        ' One fit point for each row of the file; GetFitPoint is 1-based, so index 2 is the middle
        ' row (10,5).
        Assert.Equal(3, spline.FitPoints)
        Dim x, y As Double
        spline.GetFitPoint(2, x, y)
        Assert.Equal({10.0, 5.0}, {x, y})
        Assert.False(written.Closed)
        Assert.Equal({"Import B-Spline"}, messages)          ' the message of success
    End Sub

    <Fact>
    Public Sub SceneAnalysis_ShowsTheShapesTheirProfilesAndComponents()
        Dim app As New CadHost.Application()
        Dim page = app.ActivePage
        ' The host's scene: the root is an assembly whose group holds the top-level shapes.
        page.Shape.Type = 1
        Dim part As Object = page.Shape.Components(2).Add().Shapes().Add(3)
        part.Name = "Plate"
        Dim extrude As Object = part.Components(23).Add().Shapes().Add(5)
        extrude.Name = "Block"
        ' A path with one line from (0,0) to (10,0), which the tree lists as Loop-1 and Curve-1
        ' under Profile.
        Dim path = extrude.Components(15).Add().Profile.Components(3).Add()
        path.SetStartPoint(0, 0)
        path.AddLineTo(10, 0)

        Dim nodes As New List(Of String)
        Dim shapeID = ""
        Script(Function()
                   Dim form = OpenForm("frmScene")
                   If form Is Nothing Then Return False
                   Dim tree = DirectCast(form.Controls("TreeView"), TreeView)
                   CollectNodes(tree.Nodes, nodes)
                   shapeID = form.Controls("fraShapeFrame").Controls("fraShapeInfo").Controls("lblShapeID").Text
                   DirectCast(form.Controls("cmdOK"), Button).PerformClick()
                   Return True
               End Function)
        Dim dialogs As New DialogUtils With {.Page = page}
        ' The script expects this call to open frmScene; the call itself returns an empty string
        ' for this dialog.
        Assert.Equal("", dialogs.GetCLSID(DialogUtils.ICToolDialogs.ictdFineGrid, 321))

        ' Depth-first order from CollectNodes: each node comes before its children.
        Assert.Equal({"Top Shape", "Plate", "Block", "Profile", "Loop-1", "Curve-1"}, nodes)
        ' The label shows the top shape's SystemID.
        Assert.Equal(CStr(page.Shape.SystemID), shapeID)
    End Sub

    <Fact>
    Public Sub SceneAnalysis_OpenedAgainOnAnotherScene_ShowsThatScene()
        ' Every pass uses a new host and page, so the second pass proves the dialog reads the
        ' current scene rather than the first one.
        For Each name In {"Pump", "Frame"}
            Dim app As New CadHost.Application()
            Dim page = app.ActivePage
            page.Shape.Type = 1
            page.Shape.Name = name
            page.Shape.Components(2).Add().Shapes().Add(3)              ' a part in its group
            Dim shown = ""
            Script(Function()
                       Dim form = OpenForm("frmScene")
                       If form Is Nothing Then Return False
                       shown = form.Controls("fraShapeFrame").Text      ' the top shape's name
                       DirectCast(form.Controls("cmdOK"), Button).PerformClick()
                       Return True
                   End Function)
            Dim dialogs As New DialogUtils With {.Page = page}
            dialogs.GetCLSID(DialogUtils.ICToolDialogs.ictdFineGrid, 321)
            Assert.Equal(name, shown)
        Next
    End Sub

    ''' <summary>
    ''' Pre-order walk: each node's text is added before the texts of its children.
    ''' </summary>
    Private Shared Sub CollectNodes(nodes As TreeNodeCollection, texts As List(Of String))
        For Each node As TreeNode In nodes
            texts.Add(node.Text)
            CollectNodes(node.Nodes, texts)
        Next
    End Sub

End Class
