Imports System.IO
Imports Xunit
Imports interop.ValvaVik
Imports Infragistics.Win.UltraWinGrid

''' <summary>The extension data objects as the host stand-in calls them: attached to an element of
''' data/bracket.scene (a plate with a feature, a bolt with a drill, a bracket whose parameters read
''' workbooks), their callbacks called by name. A timer answers message boxes (noting their text)
''' and fills the Excel parameters dialog, one step a tick.</summary>
Public Class ExtensionObjectTests
    Implements IDisposable

    ''' <summary>
    ''' Every timer that Script creates, kept so that Dispose can stop them after the test.
    ''' </summary>
    Private ReadOnly m_timers As New List(Of Timer)
    ''' <summary>
    ''' Text of each message box the timers closed, in the order the boxes appeared; tests compare
    ''' the whole list.
    ''' </summary>
    Private ReadOnly m_messages As New List(Of String)
    Private ReadOnly m_files As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance per test and disposes it afterwards, so timers and temporary
    ''' files do not outlive one test; File.Delete does not fail on a path that was never written.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_timers.ForEach(Sub(t) t.Dispose())
        m_files.ForEach(Sub(f) File.Delete(f))
    End Sub

    ''' <summary>
    ''' Each call loads a fresh application and scene, so tests share no state; the context carries
    ''' the ProgId and the named shape that the callbacks act on.
    ''' </summary>
    Private Shared Function Start(shapeName As String, progId As String) As CadHost.EventContext
        Dim app As New CadHost.Application()
        CadHost.SceneFile.Load(app, "data/bracket.scene")
        Return New CadHost.EventContext(app) With {.ProgId = progId, .Shape = app.ActivePage.FindShape(shapeName)}
    End Function

    Private Shared Function Find(Of T As Control)(form As Control, name As String) As T
        ' Searches nested controls and takes the first match; a name with no match throws.
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Private Function TempWorkbook() As String
        ' Returns only a unique name; the file is created by whatever writes to it, and some tests
        ' use it for a scene rather than a workbook.
        Dim file = Path.Combine(Path.GetTempPath(), "norvenix-" & Guid.NewGuid().ToString("N") & ".xlsx")
        m_files.Add(file)
        Return file
    End Function

    ''' <summary>Message boxes are noted and closed; once the form of that name is open, a step runs each tick.</summary>
    Private Sub Script(formName As String, ParamArray steps() As Action(Of Form))
        ' Counts the steps already run; the tick handler captures it, so it persists across ticks.
        Dim i = 0
        Dim t As New Timer With {.Interval = 100}
        m_timers.Add(t)
        AddHandler t.Tick, Sub()
                               ' Message boxes come first: while one is open no step runs, and the
                               ' box is recognised by the type name of the runtime's message box
                               ' form.
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box IsNot Nothing Then
                                   Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   ' The private msgbox_text field holds the message; when that
                                   ' field is absent, the caption is noted instead.
                                   m_messages.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))))
                                   box.Close()
                                   Return
                               End If
                               Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = formName)
                               ' A form name that never opens, such as none, makes the timer do
                               ' nothing but close message boxes.
                               If form Is Nothing OrElse i >= steps.Length Then Return
                               ' The index advances before the step runs, so a step that opens a
                               ' modal box and lets the timer tick again does not run twice.
                               i += 1
                               steps(i - 1)(form)
                           End Sub
        t.Start()
    End Sub

    Private Shared Function Parameter(shape As CadHost.Shape, name As String) As IZParameter
        Return CType(shape.Element, IZSceneElement).ParameterMgr.GetParameterByName(name)
    End Function

    <Fact>
    Public Sub OpenExcelFiles_EachWorkbookNamedInTheExpressionsIsOpenedOnce()
        Dim ctx = Start("Bracket", "IPROActivePart.EDOUpdateByExcel")
        Dim edo = CadHost.Hosted.CreateObject(ctx.ProgId)
        CadHost.Hosted.Call(edo, "OnPopupMenu", ctx)
        ' The popup menu offers the commands 100 and 200, in that order.
        Assert.Equal({100, 200}, CadHost.ExtensionObjects.LastMenu.Entries.Select(Function(m) m.Id))

        ' Neither workbook exists here: each is reported by name.
        Script("none")
        ctx.X = 100
        CadHost.Hosted.Call(edo, "OnMenuCommand", ctx)
        ' One box is expected per workbook named in the bracket's expressions, in exactly this
        ' order.
        Assert.Equal({"File Not Found !" & vbCrLf & "bracket.xlsx", "File Not Found !" & vbCrLf & "sheet-metal.xlsx"}, m_messages)
    End Sub

    <Fact>
    Public Sub OpenExcelFiles_ElementWithoutWorkbooks_LosesTheObject()
        Dim ctx = Start("Plate", "IPROActivePart.EDOUpdateByExcel")
        ctx.X = 100
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "OnMenuCommand", ctx)
        ' After the command the element no longer holds the object; passing False only looks it up
        ' and does not attach one.
        Assert.Null(CType(ctx.Shape.Element, IZExtensibility).GetExtensionObject(ctx.ProgId, False))
    End Sub

    <Fact>
    Public Sub ExcelParamsDialog_ParametersReadTheActiveRowOfTheWorkbook()
        Dim ctx = Start("Bracket", "IPROActivePart.EDOExcelParams")
        Dim file = TempWorkbook()
        Script("dlgSetData",
               Sub(f)
                   ' First tick: the temp path has no file, so the table starts with one row of
                   ' present values, and the inserted row becomes row 1.
                   Find(Of TextBox)(f, "txtSearchFolders").Text = file
                   Find(Of Button)(f, "btnInsertRow").PerformClick()
               End Sub,
               Sub(f)
                   ' Second tick: row 1 is filled and made active, so OK binds the parameters to
                   ' sheet row 3.
                   Dim grid = Find(Of UltraGrid)(f, "ultraGridData")
                   For Each pair In {("L", 150.0), ("H", 60.0), ("T", 6.0), ("Hole", 10.0)}
                       grid.Rows(1).Cells(pair.Item1).Value = pair.Item2
                   Next
                   grid.ActiveRow = grid.Rows(1)
               End Sub,
               Sub(f) Find(Of Button)(f, "btnOk").PerformClick())
        ctx.X = 100
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "OnMenuCommand", ctx)

        ' Grid row 1 plus the header row gives sheet row 3; L is column A and Hole is column D.
        Assert.Equal("excel(""" & file & """, ""A3"")", Parameter(ctx.Shape, "L").Expression)
        Assert.Equal("excel(""" & file & """, ""D3"")", Parameter(ctx.Shape, "Hole").Expression)
        ' The values come back from the workbook through the element's new Excel command.
        Dim update = CType(ctx.Shape.Element, IZExtensibility).GetExtensionObject("IPROActivePart.EDOUpdateByExcel", False)
        ' Command 200 reads the workbook back into the parameters.
        CType(update, IZEDOInteractionCallback).OnMenuCommand(ctx.Shape.Element, 200)
        Assert.Equal({150.0, 60.0, 6.0, 10.0}, {"L", "H", "T", "Hole"}.Select(Function(n) Parameter(ctx.Shape, n).Value))
    End Sub

    <Fact>
    Public Sub UpdateParamsUsingKey_TheRowOfTheKeyGivesTheOtherParameters()
        Dim ctx = Start("Bracket", "")
        Dim file = TempWorkbook()
        Dim book As New Infragistics.Documents.Excel.Workbook(Infragistics.Documents.Excel.WorkbookFormat.Excel2007)
        Dim sheet = book.Worksheets.Add("Sheet1")
        ' A header row followed by two rows of L, H and T.
        Dim table = {New Object() {"L", "H", "T"}, New Object() {100.0, 30.0, 4.0}, New Object() {150.0, 45.0, 6.0}}
        For r = 0 To 2
            For c = 0 To 2
                sheet.Rows(r).Cells(c).Value = table(r)(c)
            Next
        Next
        book.Save(file)
        Dim numbers = ctx.Shape.Components(34).Item(1)
        numbers.Variable(2, 1).Expression = "excel(""" & file & """, ""A2"")"
        numbers.Variable(2, 1).Value = 150.0   ' the key, as 042 sets it

        Dim activePart As New NorveNix.IPROActivePart()
        ' Sheet row 2 holds L = 100, but the key's value is 150, so the row chosen is the one
        ' whose L column holds 150, which is sheet row 3.
        activePart.UpdateParamsUsingKey(ctx.Shape)

        Assert.Equal({150.0, 45.0, 6.0}, {"L", "H", "T"}.Select(Function(n) Parameter(ctx.Shape, n).Value))
        ' The other parameters are rebound to the chosen row, for example T to C3.
        Assert.Equal("excel(""" & file & """, ""C3"")", Parameter(ctx.Shape, "T").Expression)
    End Sub

    <Fact>
    Public Sub SavedScene_KeepsTheObjectThroughItsStream()
        Dim ctx = Start("Bracket", "IPROActivePart.EDOUpdateByExcel")
        ' The object is created and called before the save; after the scene is reloaded into a new
        ' application, it must come back as EDOUpdateByExcel.
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "OnPopupMenu", ctx)
        Dim file = TempWorkbook()
        CadHost.SceneFile.Save(ctx.Page, file)
        Dim reloaded = CadHost.SceneFile.Load(New CadHost.Application(), file)
        Dim edo = CType(reloaded.FindShape("Bracket").Element, IZExtensibility).GetExtensionObject(ctx.ProgId, False)
        Assert.IsType(Of NorveNix.EDOUpdateByExcel)(edo)
    End Sub

    <Fact>
    Public Sub TriballCopy_OfADroppedBolt_CutsASecondHole()
        Dim ctx = Start("Bolt", "IPROActivePart.EDOMoveCopy")
        ctx.HitShape = ctx.Page.FindShape("Block")
        ctx.Point = {50.0, 0.0, 0.0}
        Dim edo = CadHost.Hosted.CreateObject(ctx.ProgId)
        CadHost.Hosted.Call(edo, "OnDrop", ctx)
        CadHost.Hosted.Call(edo, "OnPostTriballCopy", ctx)

        Dim holes = ctx.Page.FindShape("Plate").Shapes().Cast(Of CadHost.Shape)().Where(Function(s) s.Name.StartsWith("HOLE_")).ToList()
        ' Values are rounded to six places so that small floating-point errors do not change the
        ' joined text; the two holes differ by 50 in their first value.
        Assert.Equal({"40 30 5", "90 30 5"}, holes.Select(Function(h) String.Join(" ", {1, 2, 3}.Select(Function(v) Math.Round(CDbl(h.Components(4).Item(1).Variable(v).Value), 6)))))
        Assert.All(holes, Sub(h) Assert.False(h.Suppressed))
    End Sub

    <Fact>
    Public Sub TriballMove_OfADroppedBoltAfterSaveAndReopen_MovesItsHole()
        Dim ctx = Start("Bolt", "IPROActivePart.EDOMoveCopy")
        ctx.HitShape = ctx.Page.FindShape("Block")
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "OnDrop", ctx)
        Dim file = TempWorkbook()
        CadHost.SceneFile.Save(ctx.Page, file)
        Dim page = CadHost.SceneFile.Load(New CadHost.Application(), file)
        Dim moved As New CadHost.EventContext(page.Application) With {.ProgId = ctx.ProgId, .Shape = page.FindShape("Bolt"), .HitShape = page.FindShape("Block"), .Point = {10.0, 0.0, 0.0}}
        ' A new object handles the move after the reload, so whatever ties the bolt to its hole
        ' must come from the saved scene.
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "OnPostTriballMove", moved)

        Dim holes = page.FindShape("Plate").Shapes().Cast(Of CadHost.Shape)().Where(Function(s) s.Name.StartsWith("HOLE_"))
        ' One hole remains, moved to 50 in its first value.
        Assert.Equal({"50 30 5"}, holes.Select(Function(h) String.Join(" ", {1, 2, 3}.Select(Function(v) Math.Round(CDbl(h.Components(4).Item(1).Variable(v).Value), 6)))))
    End Sub

End Class
