Imports Xunit
Imports Infragistics.Win.UltraWinTree

''' <summary>The PRO Active Manager's jobs behind the licence check (the licence stand-in refuses, so
''' the dialog is opened as DraraRen opens it, on the scene data/pump.scene). The tests select in its
''' tree and press its buttons; a timer answers the modal dialogs they open.</summary>
Public Class ManagerJobTests
    Implements IDisposable

    ''' <summary>
    ''' Set by Open and closed in Dispose; Find searches this dialog's controls, so every helper
    ''' below needs Open to have run first.
    ''' </summary>
    Private m_dialog As DraraRen.dlgPROActiveMgr
    ''' <summary>
    ''' The scene that Open loaded; tests look up shapes in it by name and reach their tree nodes
    ''' through the TSID, which is the node key as a string.
    ''' </summary>
    Private m_page As CadHost.Page
    ''' <summary>
    ''' Every Answer timer is kept here so that Dispose can dispose it, including one that never
    ''' found a dialog and is still ticking.
    ''' </summary>
    Private ReadOnly m_timers As New List(Of Timer)
    ''' <summary>
    ''' Created with each test instance. Its Dispose runs last in Dispose, so a dialog it had to
    ''' close makes the test throw only after the rest of the cleanup has run.
    ''' </summary>
    Private ReadOnly m_guard As New ModalGuard
    ''' <summary>
    ''' The GUID makes the folder unique to this instance, so saved searches from one test never
    ''' reach another; Dispose deletes it with its contents.
    ''' </summary>
    Private ReadOnly m_strPrefs As String = IO.Path.Combine(IO.Path.GetTempPath(), "DraraRenManager_" & Guid.NewGuid.ToString("N"))

    ''' <summary>The preferences folder (saved searches) is a new temporary folder, as in BOMJobTests.</summary>
    Public Sub New()
        ' The folder exists before the registry value points at it, and both are in place before
        ' any test calls Open.
        IO.Directory.CreateDirectory(m_strPrefs)
        Using cKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\Prirevo\\IronPROXT\\")
            cKey.SetValue("PrefsDir", m_strPrefs)
            cKey.Flush()
        End Using
    End Sub

    ''' <summary>
    ''' Timers go first so that no Tick answers a dialog while the manager closes; the folder is
    ''' removed after the dialog, and the guard last because its Dispose may throw.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_timers.ForEach(Sub(t) t.Dispose())
        If m_dialog IsNot Nothing Then m_dialog.Close()
        IO.Directory.Delete(m_strPrefs, True)
        m_guard.Dispose()
    End Sub

    Private Function Open() As DraraRen.dlgPROActiveMgr
        ' A new application and scene for each call, so state changed by one test does not carry
        ' into the next.
        Dim app As New CadHost.Application()
        m_page = CadHost.SceneFile.Load(app, "data/pump.scene")
        ' LicenseIsActive is set in the initializer, before Show loads the dialog.
        m_dialog = New DraraRen.dlgPROActiveMgr With {.ICApplication = app, .LicenseIsActive = True}
        ' Show rather than ShowDialog keeps the test thread free. A button that opens a modal
        ' dialog then blocks inside PerformClick until that dialog closes, which is why Answer
        ' exists.
        m_dialog.Show()
        Return m_dialog
    End Function

    Private Function Find(Of T As Control)(name As String) As T
        ' Searches all descendants. A missing name fails at index 0, and a control of another type
        ' fails in DirectCast.
        Return DirectCast(m_dialog.Controls.Find(name, True)(0), T)
    End Function

    Private Sub Click(strip As String, item As String)
        Find(Of ToolStrip)(strip).Items(item).PerformClick()
    End Sub

    ''' <summary>Shows a page of the properties, as a click on its tab does.</summary>
    Private Sub ShowPage(index As Integer)
        Dim tabs = Find(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)("TabProperties")
        ' The index is zero-based: ShowPage(4) shows the fifth tab.
        tabs.SelectedTab = tabs.Tabs(index)
    End Sub

    Private Function Tree() As UltraTree
        Return Find(Of UltraTree)("TreeScene")
    End Function

    ''' <summary>Selects the shapes' nodes in the scene tree (loading the assemblies above them).</summary>
    Private Sub SelectShapes(ParamArray names() As String)
        ' Clearing first makes the tree selection exactly the shapes named.
        Tree().SelectedNodes.Clear()
        For Each name In names
            Dim shape = m_page.FindShape(name)
            ' A child's node is looked up only after its parent's node is expanded. Only the
            ' direct parent is expanded here; a top-level shape needs nothing.
            If shape.Parent IsNot m_page.Shape Then Tree().GetNodeByKey(shape.Parent.TSID.ToString).Expanded = True
            Tree().GetNodeByKey(shape.TSID.ToString).Selected = True
        Next
    End Sub

    ''' <summary>Answers the next modal dialog (an input box, dlgNewRevision, a message box): the
    ''' step fills it, then its OK is pressed.</summary>
    Private Sub Answer(fill As Action(Of Form))
        ' The Tick runs through the message loop, which the modal dialog's own loop keeps pumping.
        ' The handler therefore runs while the click that opened the dialog is still blocked,
        ' provided Answer is called before that click.
        Dim t As New Timer With {.Interval = 100}
        m_timers.Add(t)
        AddHandler t.Tick, Sub()
                               ' Any visible modal form other than the manager counts, so one
                               ' Answer serves input boxes, message boxes and file dialogs alike.
                               Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f IsNot DraraRen.dlgPROActiveMgr AndAlso f.Visible AndAlso f.Modal)
                               If form Is Nothing Then Return
                               ' The timer stops at the first dialog found, so each Answer answers
                               ' exactly one dialog.
                               t.Stop()
                               fill(form)
                               Dim ok = form.Controls.Find("btnOk", True).OfType(Of Button).FirstOrDefault()
                               ' Without a btnOk, the first button whose text, with the & of its
                               ' access key removed, is "OK" or "Open" is used. First throws if
                               ' there is none.
                               If ok Is Nothing Then ok = AllControls(form).OfType(Of Button)().First(Function(b) {"OK", "Open"}.Contains(b.Text.Replace("&", "")))
                               ok.PerformClick()
                           End Sub
        t.Start()
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        ' Depth-first: each control is followed by all of its descendants.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared Sub Type(form As Form, text As String)
        ' Fills the first TextBox in that depth-first order, which is enough for the single-field
        ' input dialogs used here.
        AllControls(form).OfType(Of TextBox)().First().Text = text
    End Sub

    <Fact>
    Public Sub Load_SceneTree_HoldsTheTopLevelShapes()
        Open()
        ' Top-level shapes have nodes as soon as the dialog is shown, with no expanding.
        Assert.NotNull(Tree().GetNodeByKey(m_page.FindShape("Housing").TSID.ToString))
        Assert.NotNull(Tree().GetNodeByKey(m_page.FindShape("Motor").TSID.ToString))
    End Sub

    <Fact>
    Public Sub Selection_FollowsTheTreeAndTheScene()
        Open()
        SelectShapes("Housing")
        Assert.Equal({"Housing"}, m_page.SelectedItems().Cast(Of CadHost.Shape)().Select(Function(s) s.Name))
        ' Row 0, cell 1 of the element info grid holds the selected element's name.
        Assert.Equal("Housing", Find(Of DataGridView)("GridElementInfo").Rows(0).Cells(1).Value)

        ' Selected in the scene: the dialog, activated, loads the motor's children and shows the rotor.
        Dim doc As interop.ValvaVik.IZSceneDoc = m_page
        ' Clearing the scene selection first leaves the rotor as its only element.
        doc.SelectionMgr.RemoveAllFromSelection()
        doc.SelectionMgr.AddElementToSelection(m_page.FindShape("Rotor").Element, True)
        ' OnActivated is protected, so it is invoked by reflection. This runs the dialog's
        ' activation handling without giving the window focus.
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_dialog, {EventArgs.Empty})
        Assert.True(Tree().GetNodeByKey(m_page.FindShape("Rotor").TSID.ToString).Selected)
        Assert.Equal("Rotor", Find(Of DataGridView)("GridElementInfo").Rows(0).Cells(1).Value)
    End Sub

    <Fact>
    Public Sub PartNameFromPartNumber_RenamesElementAndNode_ButNotWithoutNumber()
        Open()
        SelectShapes("Housing", "Rotor")
        ' The housing has part number H-100, so it is afterwards found under that name and its
        ' node text follows. The rotor is in the same selection but is not renamed.
        Click("ToolStripNaming", "tsSetPartNameAsPartNumber")
        Dim housing = m_page.FindShape("H-100")
        Assert.NotNull(housing)
        Assert.Equal("H-100", Tree().GetNodeByKey(housing.TSID.ToString).Text)
        Assert.NotNull(m_page.FindShape("Rotor"))      ' no part number: the name stays
    End Sub

    <Fact>
    Public Sub CustomValue_Edited_IsWrittenToEachSelectedElement()
        Open()
        SelectShapes("Stator", "Housing")
        Dim grid = Find(Of DataGridView)("GridCustomData")
        ' First throws if the grid has no Category row.
        Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "Category")
        ' Setting the cell value is enough; the asserts show the edit reaching both selected
        ' elements.
        row.Cells(1).Value = "Machined"
        Assert.Equal("Machined", m_page.FindShape("Housing").Element.CustomPropertiesMgr(True).GetValueByName("Category"))
        Assert.Equal("Machined", m_page.FindShape("Stator").Element.CustomPropertiesMgr(True).GetValueByName("Category"))
    End Sub

    <Fact>
    Public Sub AddNewRevision_MarksTheNodesOfBothLinkedBolts()
        Open()
        ' The scene holds two shapes named Bolt. Only the first is selected, yet both must be
        ' marked.
        Dim bolts = m_page.AllShapes().Where(Function(s) s.Name = "Bolt").ToList()
        Tree().GetNodeByKey(bolts(0).TSID.ToString).Selected = True
        ' Answer comes before the click because the click blocks in dlgNewRevision until txtDescr
        ' is filled and OK is pressed.
        Answer(Sub(f) AllControls(f).OfType(Of TextBox)().First(Function(c) c.Name = "txtDescr").Text = "First")
        Click("ToolStripRevision", "tsAddNewRevision")
        For Each bolt In bolts
            Dim images = Tree().GetNodeByKey(bolt.TSID.ToString).LeftImages
            ' The revision marker is recognised among a node's left images by the Tag "Revision".
            Assert.Contains("Revision", Enumerable.Range(0, images.Count).Select(Function(i) CStr(CType(images(i), Drawing.Image).Tag)))
        Next
        Assert.Equal(1, Find(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)("TabRevision").Tabs.Count)
    End Sub

    ''' <summary>The main number dlgMainNumber saved is offered again, its OK numbers the motor's parts from it.</summary>
    <Fact>
    Public Sub Numbering_StartsAtTheSavedMainNumber()
        ' With main number 500 and an increment of 10, the rotor gets 500 and the stator 500 + 10
        ' = 510.
        SaveSetting("IronPROXT-PROActiveManager", "IronPROXT-PROActiveManager", "MainNumber", "500")
        Using cKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\Prirevo\\IronPROXT\\")
            cKey.SetValue("AutoIncrementalValue", 10)
            cKey.Flush()
        End Using
        Open()
        SelectShapes("Motor")
        ' Nothing is filled, so OK accepts the offered main number unchanged.
        Answer(Sub(f) Return)
        Click("ToolStripNaming", "tsBtnNumbering")
        Assert.Equal("500", m_page.FindShape("Rotor").BOMPartNo)
        Assert.Equal("510", m_page.FindShape("Stator").BOMPartNo)
    End Sub

    <Fact>
    Public Sub MainNumberTyped_ThenCancelled_KeepsTheSavedOne()
        SaveSetting("IronPROXT-PROActiveManager", "IronPROXT-PROActiveManager", "MainNumber", "500")
        Open()
        SelectShapes("Motor")
        ' A timer of its own rather than Answer, because this dialog must be left with Cancel
        ' instead of OK.
        Dim t As New Timer With {.Interval = 100}
        m_timers.Add(t)
        AddHandler t.Tick, Sub()
                               Dim form = Application.OpenForms.OfType(Of DraraRen.dlgMainNumber)().FirstOrDefault()
                               If form Is Nothing Then Return
                               t.Stop()
                               Type(form, "700")
                               form.Controls.Find("btnCancel", True).OfType(Of Button)().First().PerformClick()
                           End Sub
        t.Start()
        Click("ToolStripNaming", "tsBtnNumbering")
        ' The default "0" is returned only if no main number is stored at all.
        Assert.Equal("500", GetSetting("IronPROXT-PROActiveManager", "IronPROXT-PROActiveManager", "MainNumber", "0"))
    End Sub

    ''' <summary>Name starts with "Bo" or part number is H-100: the two bolts and the housing.</summary>
    Private Sub EnterTwoConditions()
        ' The field and condition combos are read when tsAddCondition adds a row; the value goes
        ' into cell 3 of that row afterwards.
        Find(Of ComboBox)("ComboSearchField").SelectedIndex = 0
        Find(Of ComboBox)("ComboSearchCondition").SelectedIndex = 4
        Click("ToolStripSearchOptions", "tsAddCondition")
        Find(Of DataGridView)("GridSearch").Rows(0).Cells(3).Value = "bo"
        ' The joining condition is chosen before the second row is added.
        Find(Of ComboBox)("ComboCondition").SelectedIndex = 1
        Find(Of ComboBox)("ComboSearchField").SelectedIndex = 1
        Find(Of ComboBox)("ComboSearchCondition").SelectedIndex = 0
        Click("ToolStripSearchOptions", "tsAddCondition")
        Find(Of DataGridView)("GridSearch").Rows(1).Cells(3).Value = "H-100"
    End Sub

    Private Function Found() As String()
        ' Sorted so the tree's order does not matter; duplicates stay, which is why two "Bolt"
        ' entries appear.
        Return Find(Of UltraTree)("TreeSearch").Nodes.Cast(Of UltraTreeNode)().Select(Function(n) n.Text).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub Search_TwoConditionsJoinedByOr()
        Open()
        EnterTwoConditions()
        Click("ToolStripSearchOptions", "btnSearch")
        Assert.Equal({"Bolt", "Bolt", "Housing"}, Found())

        ' Case-sensitive, "bo" no longer starts a name.
        Click("ToolStripSearchOptions", "tsOptCaseSensitive")
        Click("ToolStripSearchOptions", "btnSearch")
        Assert.Equal({"Housing"}, Found())
    End Sub

    <Fact>
    Public Sub SavedSearch_IsReadBackIntoTheConditions()
        Open()
        EnterTwoConditions()
        ' The GUID keeps the name from matching any other saved search.
        Dim name = "test " & Guid.NewGuid.ToString("N")
        Answer(Sub(f) Type(f, name))
        Click("ToolStripSearchOptions", "btnSaveSearch")
        ' With the conditions cleared, the later result can come only from the applied saved
        ' search.
        Click("ToolStripSearchOptions", "tsClearConditions")

        Dim combo = DirectCast(Find(Of ToolStrip)("ToolStripSearchOptions").Items("ComboSavedSearch"), ToolStripComboBox)
        ' Single fails if the save produced no entry or more than one.
        Dim saved = combo.Items.Cast(Of DraraRen.SettingInfo)().Single(Function(s) s.Name = name)
        Try
            Assert.Same(saved, combo.SelectedItem)
            Click("ToolStripSearchOptions", "btnApplySettingSearch")
            Assert.Equal({"Bolt", "Bolt", "Housing"}, Found())
        Finally
            Click("ToolStripSearchOptions", "btnDeleteSearch")
        End Try
        Assert.DoesNotContain(name, combo.Items.Cast(Of DraraRen.SettingInfo)().Select(Function(s) s.Name))
    End Sub

    <Fact>
    Public Sub Configuration_CreatedUpdatedAndApplied_RestoresTheSuppression()
        Open()
        Dim rotor = m_page.FindShape("Rotor")
        SelectShapes("Rotor")
        ShowPage(4)
        Click("ToolStripTree", "btnSuppressSelection")
        Assert.True(rotor.Suppressed)

        ' "Light" records the rotor suppressed and "Full" records it unsuppressed.
        Find(Of TextBox)("txtConfigName").Text = "Light"
        Find(Of Button)("btnNewConfig").PerformClick()
        Click("ToolStripTree", "btnUnsuppressSelection")
        Find(Of TextBox)("txtConfigName").Text = "Full"
        Find(Of Button)("btnNewConfig").PerformClick()
        Assert.Equal({"Light", "Full"}, Find(Of ListBox)("LstConfig").Items.Cast(Of String)())

        ' "Light" updated while the stator is suppressed too, then applied from "Full".
        SelectShapes("Rotor", "Stator")
        Click("ToolStripTree", "btnSuppressSelection")
        ' The configuration page is shown again before its list is used.
        ShowPage(4)
        Find(Of ListBox)("LstConfig").SelectedItem = "Light"
        Find(Of Button)("btnUpdateConfig").PerformClick()
        Find(Of ListBox)("LstConfig").SelectedItem = "Full"
        Find(Of Button)("btnApplyConfig").PerformClick()
        Assert.False(rotor.Suppressed)
        Find(Of ListBox)("LstConfig").SelectedItem = "Light"
        Find(Of Button)("btnApplyConfig").PerformClick()
        Assert.True(rotor.Suppressed)
        Assert.True(m_page.FindShape("Stator").Suppressed)
        Assert.Equal("Light", Find(Of Label)("lblActiveConfig").Text)
    End Sub

    <Fact>
    Public Sub Attachment_AddedExtractedAndRemoved()
        Open()
        SelectShapes("Housing")
        ShowPage(3)
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim file = IO.Path.Combine(folder, "drawing.txt")
        ' Ten characters, so the size column must read "10".
        IO.File.WriteAllText(file, "0123456789")
        ' The file chosen in the open dialog.
        Answer(Sub(f)
                   ' The file dialog is found by its "File name:" label; the combo box nearest to
                   ' it vertically receives the path, and Answer's fallback then presses "Open".
                   Dim label = AllControls(f).OfType(Of Label)().First(Function(l) l.Text = "File name:")
                   AllControls(f).OfType(Of ComboBox)().OrderBy(Function(c) Math.Abs(c.Top - label.Top)).First().Text = file
               End Sub)
        Find(Of Button)("btnAttachAdd").PerformClick()
        ' Deleting the source means the extracted file can only come from the copy stored with the
        ' element.
        IO.File.Delete(file)

        Dim list = Find(Of ListView)("lvAttachments")
        Assert.Equal("drawing.txt", list.Items(0).Text)
        Assert.Equal("10", list.Items(0).SubItems(1).Text)
        list.Items(0).Selected = True

        ' The folder chosen in the folder dialog.
        Answer(Sub(f) f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                   Select(Function(fi) TryCast(fi.GetValue(f), FolderBrowserDialog)).First(Function(d) d IsNot Nothing).SelectedPath = folder)
        Find(Of Button)("btnAttachExtract").PerformClick()
        Assert.Equal("0123456789", IO.File.ReadAllText(file))
        IO.Directory.Delete(folder, True)

        ' The item selected before the extraction is still selected, so it is the one removed.
        Find(Of Button)("btnAttachRemove").PerformClick()
        Assert.Equal(0, list.Items.Count)
        ' Removing the only attachment also removes the element's IPRO_Attachments attribute set.
        Assert.Null(m_page.FindShape("Housing").Element.AttributeMgr.GetAttributeSet("IPRO_Attachments"))
    End Sub

    <Fact>
    Public Sub Transparency_OnAndOff_GivesThePartItsFinishBack()
        Open()
        SelectShapes("Housing")
        Dim finish = m_page.FindShape("Housing").Component(7, True).SurfaceFinish
        ' Starting from 0.2 rather than 0 shows that the second toggle restores the earlier value
        ' instead of a fixed one: 0.2 becomes 0.7 and then 0.2 again.
        finish.Transparency = 0.2
        Click("ToolStripTree", "tsToggleTransparency")
        Assert.Equal(0.7, finish.Transparency)
        Click("ToolStripTree", "tsToggleTransparency")
        Assert.Equal(0.2, finish.Transparency)
    End Sub

End Class
