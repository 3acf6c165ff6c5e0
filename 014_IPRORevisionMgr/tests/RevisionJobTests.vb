Imports System.IO
Imports Xunit
Imports IPRORevisionMgr
Imports RevisionMgr = IPRORevisionMgr.IPRORevisionMgr

''' <summary>The revision manager's jobs as the host starts them: the catalog item's drag-drop hook
''' opens the main dialog on the scene (data/pump.scene); the tests select in its tree and press its
''' buttons. A timer started before a button that opens a modal dialog fills it in and presses OK,
''' one step a tick, and answers message boxes with Yes/OK.</summary>
Public Class RevisionJobTests
    Implements IDisposable

    ''' <summary>
    ''' Every timer made by Script is kept here so that Dispose can dispose all of them after the
    ''' test. This includes scripts whose steps never all ran, and scripts that only answer message
    ''' boxes.
    ''' </summary>
    Private ReadOnly m_timers As New List(Of Timer)
    ''' <summary>
    ''' Text of each message box that a script answered, in the order seen. Tests assert on it after
    ''' the click that raised the box has returned.
    ''' </summary>
    Private ReadOnly m_messages As New List(Of String)
    ''' <summary>
    ''' Set by Start and closed in Dispose; stays Nothing in tests that never call Start.
    ''' </summary>
    Private m_dialog As Form

    Public Sub New()
        ' The user's display settings: names, oldest first, no images.
        Dim settings As New RevisionMgr()
        ' Zero-based counting is why the first revision's name and tab text are "0" while its key
        ' is "Revision_1". xUnit builds a new instance for every test, so this runs before each
        ' one.
        settings.SetCountIndexMode(RevisionIndex.ZeroBased)
        ' False keeps the oldest revision first. The settings test turns reverse order on through
        ' the dialog, and this line sets it back to False before every test.
        settings.SetTabOrder(False)
        settings.SetExportImage(False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing stops the timers first, so no further step or message-box answer runs while
        ' the dialog closes.
        m_timers.ForEach(Sub(t) t.Dispose())
        If m_dialog IsNot Nothing Then m_dialog.Close()
    End Sub

    ''' <summary>
    ''' Searches the whole control tree and takes the first match. A missing name throws at (0), and
    ''' a control of another type throws at DirectCast, so the test fails at that point.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(form As Control, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Click(form As Form, strip As String, item As String)
        Dim button = Find(Of ToolStrip)(form, strip).Items(item)
        button.Visible = True          ' the hidden edit and remove buttons, as Shift+double-click shows them
        ' PerformClick runs the click handler synchronously. When the handler shows a modal
        ' dialog, this call returns only after a Script step has closed that dialog, so scripts
        ' must be queued before the click.
        button.PerformClick()
    End Sub

    ''' <summary>Once the form (by name or caption) is open, runs a step a tick; message boxes are noted and answered.</summary>
    Private Sub Script(formName As String, ParamArray steps() As Action(Of Form))
        ' Count of steps already run. The Tick lambda captures it, so the count carries from one
        ' tick to the next.
        Dim i = 0
        ' A Windows Forms timer ticks on the UI thread through the message loop. A modal dialog's
        ' own loop keeps pumping messages, so ticks still arrive while a PerformClick is blocked
        ' inside it.
        Dim t As New Timer With {.Interval = 100}
        m_timers.Add(t)
        AddHandler t.Tick, Sub()
                               ' A message box comes before the next step: while one is open, a
                               ' tick only answers it.
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box IsNot Nothing Then
                                   ' The message text is read from the non-public field
                                   ' msgbox_text through reflection. If that field does not exist,
                                   ' the box's caption is recorded instead.
                                   Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   m_messages.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))))
                                   ' Captions are compared with ampersands removed, so "&Yes"
                                   ' matches "Yes". A box with neither Yes nor OK is closed
                                   ' without pressing any button.
                                   Dim yes = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"Yes", "OK"}.Contains(b.Text.Replace("&", "")))
                                   If yes IsNot Nothing Then yes.PerformClick() Else box.Close()
                                   ' No step runs in the same tick as an answer; the step waits
                                   ' for a later tick.
                                   Return
                               End If
                               ' Forms are matched by Name or by caption. Designer forms such as
                               ' dlgNewRevision are named, and the XLSX save dialog is known only
                               ' by its title.
                               Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = formName OrElse f.Text = formName)
                               ' Nothing happens until the form is open. After the last step the
                               ' timer keeps ticking but only answers message boxes, which lets a
                               ' script with no steps serve as a pure Yes-answerer.
                               If form Is Nothing OrElse i >= steps.Length Then Return
                               ' Advanced before the step runs, so steps(i - 1) is the current
                               ' step.
                               i += 1
                               ' A step may open a modal dialog of its own: this script waits meanwhile.
                               t.Stop()
                               steps(i - 1)(form)
                               ' Restarted only after the step returns, so the next step runs at
                               ' least one interval later.
                               t.Start()
                           End Sub
        ' Started at once, before the click that opens the form; until the form appears, ticks
        ' just return.
        t.Start()
    End Sub

    ''' <summary>A new revision with this description and note, entered in dlgNewRevision.</summary>
    Private Sub EnterRevision(descr As String, note As String)
        ' Two steps: the first fills both boxes, and a tick later the second presses OK. Call this
        ' before the click or AddNewRevision call that opens dlgNewRevision.
        Script("dlgNewRevision",
               Sub(f)
                   Find(Of TextBox)(f, "txtDescr").Text = descr
                   Find(Of TextBox)(f, "txtNote").Text = note
               End Sub,
               Sub(f) Find(Of Button)(f, "btnOk").PerformClick())
    End Sub

    ''' <summary>The scene loaded and the hook called as the host calls it; the dialog it opens.</summary>
    Private Function Start(app As CadHost.Application) As Form
        Dim ctx As New CadHost.EventContext(app) With {.ProgId = "IPRORevisionMgr.RevisionMgrHook"}
        ' Creates the hook object from the ProgId and calls OnDragDropStartApplication on it by
        ' name, passing the context. The call returns while the main dialog stays open, so that
        ' dialog is shown modeless.
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "OnDragDropStartApplication", ctx)
        ' Single throws unless exactly one main dialog is open, so the test fails here if the hook
        ' opened none or more than one.
        m_dialog = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "dlgMainRevisionMgr")
        Return m_dialog
    End Function

    Private Shared Function Load(app As CadHost.Application) As CadHost.Page
        Return CadHost.SceneFile.Load(app, "data/pump.scene")
    End Function

    Private Shared Sub SelectNode(dlg As Form, key As String)
        ' Node keys are element TSIDs as strings, or "Scene" for the root. Selecting a node sets
        ' the element that the dialog's buttons act on and fills its grids.
        Find(Of Infragistics.Win.UltraWinTree.UltraTree)(dlg, "TreeScene").GetNodeByKey(key).Selected = True
    End Sub

    ''' <summary>
    ''' Reads the revisions straight from the element through a fresh RevisionMgr, independent of
    ''' any dialog, so assertions see what the element stores.
    ''' </summary>
    Private Shared Function Revisions(shape As CadHost.Shape) As List(Of RevisionMgr.Revision)
        Dim mgr As New RevisionMgr()
        mgr.SetElement(shape.Element)
        Return mgr.GetRevisions()
    End Function

    <Fact>
    Public Sub AddNewRevision_TwoRevisions_AreReadBackFromTheSavedScene()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        Dim dlg = Start(app)
        SelectNode(dlg, page.FindShape("Housing").TSID.ToString)

        ' Each script is queued just before its click. Click blocks until dlgNewRevision closes,
        ' so the first script has finished before the second one starts.
        EnterRevision("First cast", "Drawing A")
        Click(dlg, "ToolStripRevision", "tsAddNewRevision")
        EnterRevision("Machined", "Drawing B")
        Click(dlg, "ToolStripRevision", "tsAddNewRevision")

        Dim tabs = Find(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)(dlg, "TabRevision").Tabs
        ' Tab texts are the zero-based names "0" and "1", while the keys read back below are
        ' "Revision_1" and "Revision_2".
        Assert.Equal({"0", "1"}, tabs.Cast(Of Infragistics.Win.UltraWinTabControl.UltraTab)().Select(Function(t) t.Text))

        ' The scene is saved and then loaded into a new Application. This shows the revisions are
        ' stored in the scene file, not only in memory.
        Dim file = Path.GetTempFileName()
        CadHost.SceneFile.Save(page, file)
        Dim reloaded = CadHost.SceneFile.Load(New CadHost.Application(), file)
        IO.File.Delete(file)

        Dim revs = Revisions(reloaded.FindShape("Housing"))
        Assert.Equal({"Revision_1", "Revision_2"}, revs.Select(Function(r) r.KeyIndex))
        Assert.Equal({"0", "1"}, revs.Select(Function(r) r.Name))
        Assert.Equal({"First cast", "Machined"}, revs.Select(Function(r) r.ShortDescr))
        Assert.Equal({"Drawing A", "Drawing B"}, revs.Select(Function(r) r.LongDescr))
        Assert.All(revs, Sub(r) Assert.Equal(Environment.UserName, r.User))
        ' Validity is converted with ToLocalTime and only its date is compared with today.
        Assert.All(revs, Sub(r) Assert.Equal(Date.Today, r.Validity.ToLocalTime.Date))
        ' The element's preview, drawn when the revision was added.
        Assert.NotNull(Drawing.Image.FromStream(New MemoryStream(revs(0).ByteImage)))
    End Sub

    <Fact>
    Public Sub AddNewRevision_LinkedInstance_SharesTheRevisions()
        Dim page = Load(New CadHost.Application())
        ' The scene has two shapes named Bolt. A revision added through the first one's element is
        ' read back through the second one's element.
        Dim bolts = page.AllShapes().Where(Function(s) s.Name = "Bolt").ToList()
        Dim mgr As New RevisionMgr()
        mgr.SetElement(bolts(0).Element)

        ' AddNewRevision opens dlgNewRevision itself, so the script is queued first. The call
        ' returns True once OK has been pressed.
        EnterRevision("Longer thread", "")
        Assert.True(mgr.AddNewRevision())

        Assert.True(RevisionMgr.AreThereRevisions(bolts(1).Element))
        Assert.Equal("Longer thread", Revisions(bolts(1)).Single().ShortDescr)
    End Sub

    <Fact>
    Public Sub RemoveAllRevisions_Confirmed_LeavesTheElementWithoutRevisions()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        Dim housing = page.FindShape("Housing")
        Dim dlg = Start(app)
        SelectNode(dlg, housing.TSID.ToString)
        EnterRevision("First cast", "")
        Click(dlg, "ToolStripRevision", "tsAddNewRevision")
        Dim node = Find(Of Infragistics.Win.UltraWinTree.UltraTree)(dlg, "TreeScene").GetNodeByKey(housing.TSID.ToString)
        Assert.Equal(2, node.LeftImages.Count)                    ' the icon and the revision marker

        ' No steps are given, so this script never touches the form. Its only job is the
        ' confirmation box, whose text goes into m_messages for the check below.
        Script("dlgMainRevisionMgr")                                ' answers the question with Yes
        ' tsRemoveAllRevisions is one of the hidden buttons that Click makes visible.
        Click(dlg, "ToolStripRevision", "tsRemoveAllRevisions")

        Assert.Contains("Remove all revisions of Housing?", m_messages)
        Assert.Empty(Revisions(housing))
        Assert.False(RevisionMgr.AreThereRevisions(housing.Element))
        ' With no revisions left, the revision tabs are hidden and the node keeps only its icon.
        Assert.False(Find(Of Control)(dlg, "TabRevision").Visible)
        Assert.Equal(1, node.LeftImages.Count)
    End Sub

    <Fact>
    Public Sub Settings_IndexModeAndReverseOrder_NumberTheTabsNewestFirst()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        Dim dlg = Start(app)
        SelectNode(dlg, page.FindShape("Housing").TSID.ToString)
        EnterRevision("First cast", "")
        Click(dlg, "ToolStripRevision", "tsAddNewRevision")
        EnterRevision("Machined", "")
        Click(dlg, "ToolStripRevision", "tsAddNewRevision")

        Script("dlgSettings",
               Sub(f)
                   ' Index 1 switches numbering away from zero-based: two revisions are then named
                   ' "1" and "2". Reverse order puts Revision_2 first, so the tabs read "2", "1".
                   Find(Of ComboBox)(f, "ComboTypeNum").SelectedIndex = 1
                   Find(Of CheckBox)(f, "ToggleRevertOrder").Checked = True
               End Sub,
               Sub(f) Find(Of Button)(f, "btnOk").PerformClick())
        ' tsBtnBOMOptions opens dlgSettings. The tabs are already rebuilt when the click returns
        ' after OK.
        Click(dlg, "ToolStripTree", "tsBtnBOMOptions")

        Dim tabs = Find(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)(dlg, "TabRevision").Tabs
        Assert.Equal({"2", "1"}, tabs.Cast(Of Infragistics.Win.UltraWinTabControl.UltraTab)().Select(Function(t) t.Text))
        Assert.Equal({"Revision_2", "Revision_1"}, tabs.Cast(Of Infragistics.Win.UltraWinTabControl.UltraTab)().Select(Function(t) t.Key))
    End Sub

    <Fact>
    Public Sub Settings_ClosedOutOfView_ReopensOnTheScreen()
        Dim app As New CadHost.Application()
        Load(app)
        Dim dlg = Start(app)
        ' Dragged past the right edge of every screen, then closed with OK.
        Script("dlgSettings",
               Sub(f) f.Left = Screen.AllScreens.Sum(Function(s) s.Bounds.Width) + 100,
               Sub(f) Find(Of Button)(f, "btnOk").PerformClick())
        Click(dlg, "ToolStripTree", "tsBtnBOMOptions")

        Dim left As Integer = -1
        ' The second opening only records where the dialog appears; left stays -1 if this step
        ' never ran.
        Script("dlgSettings",
               Sub(f) left = f.Left,
               Sub(f) Find(Of Button)(f, "btnOk").PerformClick())
        Click(dlg, "ToolStripTree", "tsBtnBOMOptions")
        ' The reopened dialog's left edge must lie within the primary screen's width.
        Assert.InRange(left, 0, Screen.PrimaryScreen.Bounds.Width - 1)
    End Sub

    <Fact>
    Public Sub ExportToExcel_WholeScene_WritesASheetPerElementWithRevisions()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        ' Revisions are added through RevisionMgr without any dialog. "Motor\Rotor" is the rotor
        ' part inside the Motor assembly. The dialog is started afterwards.
        For Each name In {"Housing", "Motor\Rotor"}
            Dim mgr As New RevisionMgr()
            mgr.SetElement(page.FindShape(name).Element)
            EnterRevision(name & " changed", "See drawing")
            mgr.AddNewRevision()
        Next
        Dim dlg = Start(app)
        ' The "Scene" root key selects the whole scene for export.
        SelectNode(dlg, "Scene")

        Dim file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xlsx")
        ' The save dialog is found by its caption. Its file-name box is taken as the first control
        ' that is exactly a ComboBox and whose style allows typing.
        Script("Revision manager - Select XLSX file to save",
               Sub(f) f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = file,
               Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick())
        Click(dlg, "ToolStripTree", "tsExportToExcel")

        Using book As New ClosedXML.Excel.XLWorkbook(file)
            ' There is one sheet per element that has revisions, named by the element's own name
            ' ("Rotor", not "Motor\Rotor"). Elements without revisions get no sheet.
            Assert.Equal({"Housing", "Rotor"}, book.Worksheets.Select(Function(w) w.Name))
            Dim sheet = book.Worksheet("Rotor")
            Assert.Equal({"Revision", "Date", "User", "Description", "Note"}, Enumerable.Range(1, 5).Select(Function(c) sheet.Cell(1, c).GetString()))
            Assert.Equal({"0", Date.Today.ToShortDateString, Environment.UserName, "Motor\Rotor changed", "See drawing"}, Enumerable.Range(1, 5).Select(Function(c) sheet.Cell(2, c).GetString()))
            ' The rotor has one revision, so the header row and one data row are followed by an
            ' empty row 3.
            Assert.True(sheet.Cell(3, 1).IsEmpty())
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ExportToExcel_Assembly_ThenAddNewRevision_GoesToTheAssembly()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        Dim dlg = Start(app)
        SelectNode(dlg, page.FindShape("Motor").TSID.ToString)
        Dim file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xlsx")
        Script("Revision manager - Select XLSX file to save",
               Sub(f) f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = file,
               Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick())
        Click(dlg, "ToolStripTree", "tsExportToExcel")          ' the motor, its rotor and its stator

        ' Exporting does not change the target: the new revision goes to the selected Motor, and
        ' its stator gets none.
        EnterRevision("Rewound", "")
        Click(dlg, "ToolStripRevision", "tsAddNewRevision")

        Assert.Equal("Rewound", Revisions(page.FindShape("Motor")).Single().ShortDescr)
        Assert.Empty(Revisions(page.FindShape("Motor\Stator")))
    End Sub

    <Fact>
    Public Sub ElementRevisionsHook_OlderDialog_ShowsTheBOMFieldsAndAddsARevision()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        ' HitShape gives the hook the element it acts on, instead of a tree selection.
        Dim ctx As New CadHost.EventContext(app) With {.ProgId = "IPRORevisionMgr.RevisionMgrHook", .HitShape = page.FindShape("Housing")}
        Dim fields As String() = Nothing
        Dim tabs As String() = Nothing
        ' Queued before the hook call, because OnDragDropElementRevisions shows dlgRevisionMgr
        ' modally and returns only after OK. The fields and tabs are filled in by then.
        Script("dlgRevisionMgr",
               Sub(f)
                   fields = {"txtName", "txtPN", "txtDescr"}.Select(Function(n) Find(Of TextBox)(f, n).Text).ToArray()
                   ' A nested script queued inside the step. It fills the dlgNewRevision that the
                   ' next Click opens, while the outer timer is stopped.
                   EnterRevision("First cast", "")
                   Click(f, "ToolStripRevision", "tsAddNewRevision")
                   tabs = Find(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)(f, "TabRevision").Tabs.Cast(Of Infragistics.Win.UltraWinTabControl.UltraTab)().Select(Function(t) t.Key & "=" & t.Text).ToArray()
               End Sub,
               Sub(f) Find(Of Button)(f, "btnOk").PerformClick())
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "OnDragDropElementRevisions", ctx)

        Assert.Equal({"Housing", "H-100", "Pump housing"}, fields)
        ' In this dialog the tab key is the plain number "1", while the text is still the
        ' zero-based name "0".
        Assert.Equal({"1=0"}, tabs)
        Assert.Equal("First cast", Revisions(page.FindShape("Housing")).Single().ShortDescr)
    End Sub

    Private Shared Function Cells(grid As DataGridView) As String()
        ' Each row becomes "first cell=second cell"; a Nothing value adds an empty string to the
        ' concatenation.
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value) & "=" & CStr(r.Cells(1).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Browse_SelectedPart_ShowsBOMInfoPreviewAndLinkedDrawings()
        Dim app As New CadHost.Application()
        Dim open As Boolean
        CType(app, interop.ValvaVik.IZBaseApp).OpenFile2("data/valve.scene", False, True, open)
        Dim page = Load(app)
        Dim dlg = Start(app)
        Dim tree = Find(Of Infragistics.Win.UltraWinTree.UltraTree)(dlg, "TreeScene")
        ' The preview is turned on before selecting, so selecting draws the element into
        ' PicPreviewElm.
        Find(Of CheckBox)(dlg, "ToggleElmPreview").Checked = True
        SelectNode(dlg, page.FindShape("Housing").TSID.ToString)

        Assert.Equal({"Part Number=H-100", "Description=Pump housing", "Quantity=Computed"}, Cells(Find(Of DataGridView)(dlg, "GridBOM")))
        Assert.Equal({"Name=Housing", "Material=Steel", "Color=Blue", "Category=Cast"}, Cells(Find(Of DataGridView)(dlg, "GridElementInfo")))
        Assert.NotNull(Find(Of PictureBox)(dlg, "PicPreviewElm").Image)
        ' Selecting in the tree also selects the same shape on the scene page.
        Assert.Equal({page.FindShape("Housing")}, page.SelectedItems().Cast(Of Object)())

        ' The motor's parts are loaded when it is expanded; the linked valve lists its file and drawings.
        Dim motor = tree.GetNodeByKey(page.FindShape("Motor").TSID.ToString)
        Assert.Equal(0, motor.Nodes.Count)
        motor.Expanded = True
        Assert.Equal({"Rotor", "Stator"}, motor.Nodes.Cast(Of Infragistics.Win.UltraWinTree.UltraTreeNode)().Select(Function(n) n.Text))
        Dim valve = tree.GetNodeByKey(page.FindShape("Valve").TSID.ToString)
        Assert.Equal({"valve.scene", "valve-interface.icd"}, valve.Nodes.Cast(Of Infragistics.Win.UltraWinTree.UltraTreeNode)().Select(Function(n) n.Text))
    End Sub

    <Fact>
    Public Sub Activated_PartSelectedInTheScene_IsFoundInTheUnloadedAssembly()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        Dim dlg = Start(app)
        Dim stator = page.FindShape("Motor\Stator")
        ' The stator is selected on the scene page while the Motor node is still collapsed and has
        ' no child nodes.
        page.SelectItem(stator)

        ' The user comes back to the dialog.
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, {EventArgs.Empty})

        Dim node = Find(Of Infragistics.Win.UltraWinTree.UltraTree)(dlg, "TreeScene").GetNodeByKey(stator.TSID.ToString)
        ' The dialog has loaded the motor's parts to find the stator's node, selected it and
        ' filled the element grid.
        Assert.True(node.Selected)
        Assert.Equal("Name=Stator", Cells(Find(Of DataGridView)(dlg, "GridElementInfo"))(0))
    End Sub

    <Fact>
    Public Sub HideUnselected_PartInAnAssembly_HidesEverythingElse()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        Dim dlg = Start(app)
        ' Expanding loads Rotor and Stator into the tree, so the rotor node exists to select.
        Find(Of Infragistics.Win.UltraWinTree.UltraTree)(dlg, "TreeScene").GetNodeByKey(page.FindShape("Motor").TSID.ToString).Expanded = True
        SelectNode(dlg, page.FindShape("Motor\Rotor").TSID.ToString)

        DirectCast(Find(Of ToolStrip)(dlg, "ToolStripTree").Items("tsHideElements"), ToolStripDropDownButton).DropDownItems("tsMenuHideUnselected").PerformClick()

        ' Shapes without a parent are left out. Of the rest, only the selected rotor and the
        ' assembly holding it stay visible.
        Assert.Equal({"Motor", "Rotor"}, page.AllShapes().Where(Function(s) Not s.IsHidden AndAlso s.Parent IsNot Nothing).Select(Function(s) s.Name))
    End Sub

    <Fact>
    Public Sub ZoomOnElement_Part_PointsTheCameraAtItsCentre()
        Dim app As New CadHost.Application()
        Dim page = Load(app)
        Dim dlg = Start(app)
        SelectNode(dlg, page.FindShape("Housing").TSID.ToString)

        Click(dlg, "ToolStripTree", "tsBtnZoomOnElement")

        ' The housing's 200 x 120 x 80 mm box, seen from above: its diagonal is about 0.245 m.
        Dim camera = page.CameraMgr.ActiveCamera
        ' The box's centre in metres: half of 0.2, 0.12 and 0.08. Rounding to six places absorbs
        ' floating-point error.
        Assert.Equal({0.1, 0.06, 0.04}, CType(camera.CenterOfInterest, Double()).Select(Function(d) Math.Round(d, 6)))
        ' The camera sits five diagonals above the centre: sqrt(0.0608) ≈ 0.2466, times 5 ≈ 1.233,
        ' so z ≈ 0.04 + 1.233 = 1.273.
        Assert.Equal({0.1, 0.06, 0.04 + 5 * Math.Sqrt(0.2 ^ 2 + 0.12 ^ 2 + 0.08 ^ 2)}.Select(Function(d) Math.Round(d, 6)), CType(camera.Position, Double()).Select(Function(d) Math.Round(d, 6)))
    End Sub
End Class
