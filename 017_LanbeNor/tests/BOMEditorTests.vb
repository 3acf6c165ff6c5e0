Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>The BOM and properties editor as the host runs it: the scene data/frame.scene is saved
''' to a folder of its own and loaded, the class is created by its ProgId and its drag-drop hook is
''' called; a timer started before does what a person does in the dialog and closes it.</summary>
Public Class BOMEditorTests
    Implements IDisposable

    ''' <summary>The folder of a test's files, removed after it.</summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "LanbeNor." & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(m_folder, True)
    End Sub

    Private Shared Function OpenForm(name As String) As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Name = name OrElse f.GetType().Name = name)
    End Function

    ''' <summary>Runs action on each tick until it returns True.</summary>
    Private Shared Sub Script(action As Func(Of Boolean))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If action() Then t.Stop()
                           End Sub
        t.Start()
    End Sub

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>A click of a person on a tree node: the tree's own mouse handling raises NodeMouseClick,
    ''' then selects the node.</summary>
    Private Shared Sub ClickNode(form As Form, text As String)
        Dim tree = Find(Of TreeView)(form, "AssemblyTree")
        Dim node = AllNodes(tree.Nodes).First(Function(n) n.Text = text)
        node.EnsureVisible()
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, node.Bounds.X + 2, node.Bounds.Y + node.Bounds.Height \ 2, 0)
        For Each handler In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, {e})
        Next
    End Sub

    Private Shared Function AllNodes(nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    ''' <summary>A click on the button at index of a tool strip (separators count); a disabled
    ''' button takes no click (Mono's PerformClick would run it).</summary>
    Private Shared Sub ClickTool(form As Form, strip As String, index As Integer)
        Dim item = Find(Of ToolStrip)(form, strip).Items(index)
        If item.Enabled Then item.PerformClick()
    End Sub

    ''' <summary>A right click on the BOM list, then a click on an item of its menu.</summary>
    Private Shared Sub MenuClick(form As Form, item As String)
        Dim grid = Find(Of DataGridView)(form, "GridBomList")
        grid.ContextMenuStrip.Show(grid, New Drawing.Point(10, 10))
        grid.ContextMenuStrip.Items(item).PerformClick()
    End Sub

    ''' <summary>The rows of the BOM list, each as its cells joined by tabs.</summary>
    Private Shared Function BomList(form As Form) As String()
        Dim grid = Find(Of DataGridView)(form, "GridBomList")
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(vbTab, r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToArray()
    End Function

    ''' <summary>Copies the scene files to the test's folder, saves the scene (frame.scene unless named)
    ''' there as Frame.ics (so the page has a file, as a saved page has) and opens the editor on it with
    ''' drive.</summary>
    Private Function RunEditor(drive As Action(Of Form, CadHost.Page), Optional scene As String = "frame.scene", Optional prepare As Action(Of CadHost.Page) = Nothing) As CadHost.Page
        Directory.CreateDirectory(m_folder)
        For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
            File.Copy(f, Path.Combine(m_folder, Path.GetFileName(f)))
        Next
        Dim app As New CadHost.Application()
        Dim page = CadHost.SceneFile.Load(app, Path.Combine(m_folder, scene))
        If scene = "frame.scene" Then page.FindShape("Bracket").ExternalLink = Path.Combine(m_folder, "bracket.scene")
        If prepare IsNot Nothing Then prepare(page)
        page.FullName = Path.Combine(m_folder, "Frame.ics")
        CadHost.SceneFile.Save(page, page.FullName)

        Script(Function()
                   Dim form = OpenForm("DialogBOM")
                   If form Is Nothing OrElse Not form.Visible Then Return False
                   drive(form, page)
                   form.Close()
                   Return True
               End Function)
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("LanbeNor.BOMEditor"), "OnDragDropStartApplication", New CadHost.EventContext(app))
        Return page
    End Function

    Private Shared Function Props(list As CadHost.CustomProperties) As String()
        Return Enumerable.Range(0, list.Count).Select(Function(i)
                                                          Dim name As String = Nothing, value As Object = Nothing
                                                          list.GetAt(i, name, value)
                                                          Return name & "=" & Convert.ToString(value)
                                                      End Function).ToArray()
    End Function

    <Fact>
    Public Sub EditPartNumberDescriptionAndCustomData_WritesThemToTheShape()
        Dim selected As Object = Nothing
        Dim shownPartNumber As String = Nothing
        Dim page = RunEditor(Sub(form, scene)
                                 ClickNode(form, "Base")
                                 selected = scene.SelectedItems().Item(1)
                                 Dim grid = Find(Of DataGridView)(form, "GridBOM")
                                 shownPartNumber = Convert.ToString(grid(1, 0).Value)
                                 Dim txt = Find(Of TextBox)(form, "TxtBOM")
                                 grid.CurrentCell = grid(1, 0)
                                 txt.Text = "P-101"
                                 grid.CurrentCell = grid(1, 1)
                                 txt.Text = "Base plate, 20 mm"
                                 Dim custom = Find(Of DataGridView)(form, "GridCustomData")
                                 custom.CurrentCell = custom(1, 1)
                                 Find(Of TextBox)(form, "TxtCustom").Text = "Galvanized"
                             End Sub)
        Dim base = page.FindShape("Base")
        Assert.Same(base, selected)
        Assert.Equal("P-100", shownPartNumber)
        Assert.Equal("P-101", base.BOMPartNo)
        Assert.Equal("Base plate, 20 mm", base.BOMDescription)
        Assert.Equal({"Material=S235", "Finish=Galvanized"}, Props(base.CustomProperties))
    End Sub

    ''' <summary>Unchecking "In BOM" disables "User qty"; checking it again enables it, so that a
    ''' quantity can be set.</summary>
    <Fact>
    Public Sub IncludeInBOMOffAndOn_ThenUserQuantity_IsSaved()
        Dim page = RunEditor(Sub(form, scene)
                                 ClickNode(form, "Column A")
                                 ClickTool(form, "ToolbarBOM", 5)
                                 ClickTool(form, "ToolbarBOM", 5)
                                 ClickTool(form, "ToolbarBOM", 6)
                                 Find(Of TextBox)(form, "TxtBOM").Text = "3"
                             End Sub)
        Dim column = page.FindShape("Column A")
        Assert.True(column.IncludedInBOM)
        Assert.True(column.UseUserSetBOMQuantity)
        Assert.Equal(3.0, column.UserSetBOMQuantity)
    End Sub

    ''' <summary>A click on the quantity row while "User qty" is off hides the editor that stood over
    ''' another row.</summary>
    <Fact>
    Public Sub ClickOnTheQuantityRowWithoutUserQuantity_HidesTheEditor()
        Dim visible As Boolean
        RunEditor(Sub(form, scene)
                      ClickNode(form, "Base")
                      Dim grid = Find(Of DataGridView)(form, "GridBOM")
                      grid.CurrentCell = grid(1, 0)
                      grid.CurrentCell = grid(1, 2)
                      visible = Find(Of TextBox)(form, "TxtBOM").Visible
                  End Sub)
        Assert.False(visible)
    End Sub

    ''' <summary>The document properties of a linked part's file are saved to that file when another
    ''' node is chosen.</summary>
    <Fact>
    Public Sub EditDocPropertiesOfALinkedPage_SavesItsFile()
        RunEditor(Sub(form, scene)
                      ClickNode(form, Path.Combine(m_folder, "bracket.scene"))
                      Dim grid = Find(Of DataGridView)(form, "GridDocProperty")
                      Dim txt = Find(Of TextBox)(form, "TxtDocProperty")
                      grid.CurrentCell = grid(1, 0)
                      txt.Text = "C"
                      grid.CurrentCell = grid(0, 1)
                      txt.Text = "Checked by"
                      grid.CurrentCell = grid(1, 1)
                      txt.Text = "A. Rossi"
                      ClickNode(form, "Frame")
                  End Sub)
        Dim linked = CadHost.SceneFile.Load(New CadHost.Application(), Path.Combine(m_folder, "bracket.scene"))
        Assert.Equal({"Revision=C", "Checked by=A. Rossi"}, Props(linked.CustomProperties))
    End Sub

    ''' <summary>A document property edited just before the editor is closed is kept.</summary>
    <Fact>
    Public Sub EditDocPropertyThenClose_KeepsTheEdit()
        Dim page = RunEditor(Sub(form, scene)
                                 ClickNode(form, "Frame")
                                 Dim grid = Find(Of DataGridView)(form, "GridDocProperty")
                                 grid.CurrentCell = grid(1, 0)
                                 Find(Of TextBox)(form, "TxtDocProperty").Text = "J. Smith Jr."
                             End Sub)
        Assert.Equal({"Author=J. Smith Jr."}, Props(page.CustomProperties))
    End Sub

    <Fact>
    Public Sub IndentedBOMList_CountsEachPartNumberPerLevel_WithTotals()
        Dim rows As String() = Nothing
        RunEditor(Sub(form, scene)
                      ClickNode(form, "Frame")
                      ClickTool(form, "ToolbarCMD", 6)      ' indented list
                      ClickTool(form, "ToolbarCMD", 2)      ' show the BOM list
                      MenuClick(form, "MenuSumColumn")
                      rows = BomList(form)
                  End Sub)
        Assert.Equal({"Part number" & vbTab & "Part number" & vbTab & "Qty" & vbTab & "Description",
                      "P-100" & vbTab & vbTab & "1" & vbTab & "Base plate",
                      "P-200" & vbTab & vbTab & "2" & vbTab & "Column",
                      "A-300" & vbTab & vbTab & "1" & vbTab & "Head",
                      vbTab & "P-310" & vbTab & "1" & vbTab & "Beam",
                      vbTab & "P-320" & vbTab & "2" & vbTab & "Bolt M8",
                      "P-500" & vbTab & vbTab & "1" & vbTab & "Bracket",
                      vbTab & vbTab & "8" & vbTab}, rows)
    End Sub

    <Fact>
    Public Sub ExportPartsOnlyWithCustomData_WritesTabSeparatedLines()
        RunEditor(Sub(form, scene)
                      ClickNode(form, "Frame")
                      ClickTool(form, "ToolbarCMD", 5)      ' parts only: the assembly Head is expanded
                      ClickTool(form, "ToolbarCMD", 8)      ' custom data columns
                      ClickTool(form, "ToolbarCMD", 2)      ' show the BOM list
                      Script(Function()
                                 Dim dlg = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Text = "Save As" AndAlso f.Visible)
                                 If dlg Is Nothing Then Return False
                                 dlg.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                 Return True
                             End Function)
                      ClickTool(form, "ToolbarCMD", 10)     ' export, to the name offered: FrameBOM.xls
                  End Sub)
        Dim lines = File.ReadAllLines(Path.Combine(m_folder, "FrameBOM.xls"))
        Assert.Equal({"Part number" & vbTab & "Qty" & vbTab & "Description" & vbTab & "Material" & vbTab & "Finish" & vbTab,
                      "P-100" & vbTab & "1" & vbTab & "Base plate" & vbTab & "S235" & vbTab & "Painted" & vbTab,
                      "P-200" & vbTab & "2" & vbTab & "Column" & vbTab & vbTab & vbTab,
                      "P-310" & vbTab & "1" & vbTab & "Beam" & vbTab & vbTab & vbTab,
                      "P-320" & vbTab & "2" & vbTab & "Bolt M8" & vbTab & vbTab & vbTab,
                      "P-500" & vbTab & "1" & vbTab & "Bracket" & vbTab & vbTab & vbTab,
                      vbTab & vbTab & vbTab & vbTab & vbTab}, lines)
    End Sub

    ''' <summary>The field names of the grids and the BOM list's header row are on the button face, the
    ''' BOM grid on the window colour while the shape is in the BOM, as the VB6 colours name them.</summary>
    <Fact>
    Public Sub FieldNamesAndHeaderRow_AreOnTheSystemColours()
        Dim colours As New List(Of Drawing.Color)
        RunEditor(Sub(form, scene)
                      ClickNode(form, "Frame")
                      colours.Add(Find(Of DataGridView)(form, "GridDocProperty").Columns(0).DefaultCellStyle.BackColor)
                      ClickTool(form, "ToolbarCMD", 2)      ' show the BOM list
                      colours.Add(Find(Of DataGridView)(form, "GridBomList").Rows(0).DefaultCellStyle.BackColor)
                      ClickNode(form, "Base")
                      Dim grid = Find(Of DataGridView)(form, "GridBOM")
                      colours.AddRange({grid.Columns(0).DefaultCellStyle.BackColor, Find(Of DataGridView)(form, "GridCustomData").Columns(0).DefaultCellStyle.BackColor, grid.BackColor})
                      ClickTool(form, "ToolbarBOM", 5)      ' out of the BOM
                      colours.Add(grid.BackColor)
                  End Sub)
        Dim face = Drawing.SystemColors.Control
        Assert.Equal({face, face, face, face, Drawing.SystemColors.Window, face}, colours)
    End Sub

    <Fact>
    Public Sub NextPartLikeThis_ReachesTheLastNode()
        Dim selected As String = Nothing
        RunEditor(Sub(form, scene)
                      ClickNode(form, "Leg 2")
                      ClickTool(form, "ToolbarBOM", 3)      ' next with this part number
                      selected = Find(Of TreeView)(form, "AssemblyTree").SelectedNode.Text
                  End Sub, "table.scene")
        Assert.Equal("Leg 3", selected)
    End Sub

    <Fact>
    Public Sub BOMList_ShowsTheNodeClicked()
        Dim title As String = Nothing
        Dim rows As String() = Nothing
        RunEditor(Sub(form, scene)
                      ClickNode(form, "Frame")
                      ClickTool(form, "ToolbarCMD", 2)      ' show the BOM list
                      ClickNode(form, "Head")
                      title = Find(Of GroupBox)(form, "FrmBOMList").Text
                      rows = BomList(form)
                  End Sub)
        Assert.Equal("BOM of: Head", title)
        Assert.Equal("P-310" & vbTab & "1" & vbTab & "Beam", rows(1))
    End Sub

    ''' <summary>A rename of a part in the tree given up with Esc leaves the part its name.</summary>
    <Fact>
    Public Sub RenameCancelled_KeepsThePartsName()
        Dim page = RunEditor(Sub(form, scene)
                                 ClickNode(form, "Base")
                                 Dim tree = Find(Of TreeView)(form, "AssemblyTree")
                                 tree.SelectedNode.BeginEdit()
                                 Dim box = tree.Controls.OfType(Of TextBox)().First()
                                 GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Escape)})
                             End Sub)
        Assert.NotNull(page.FindShape("Base"))
    End Sub

    ''' <summary>The node of a linked part's file opens no edit of its label, so the part is not
    ''' renamed to what is typed there.</summary>
    <Fact>
    Public Sub RenameTheLinkedFileNode_IsRefused()
        Dim page = RunEditor(Sub(form, scene)
                                 ClickNode(form, Path.Combine(m_folder, "bracket.scene"))
                                 Dim tree = Find(Of TreeView)(form, "AssemblyTree")
                                 tree.SelectedNode.BeginEdit()
                                 For Each box In tree.Controls.OfType(Of TextBox)().Where(Function(b) b.Visible).ToArray()
                                     box.Text = "Renamed"
                                     GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
                                 Next
                             End Sub)
        Assert.NotNull(page.FindShape("Bracket"))
    End Sub

    ''' <summary>Isolating a part and closing the editor gives every shape its suppression from the
    ''' start again, also a part after an assembly's children.</summary>
    <Fact>
    Public Sub IsolateAPartThenClose_RestoresEachShapesSuppression()
        Dim page = RunEditor(Sub(form, scene)
                                 ClickNode(form, "Base")
                                 ClickTool(form, "ToolbarCMD", 0)      ' suppress all others
                             End Sub, prepare:=Sub(p) p.FindShape("Cover").Suppressed = True)
        Assert.Equal({"Cover"}, page.AllShapes().Where(Function(s) s.Suppressed).Select(Function(s) s.Name))
    End Sub

End Class
