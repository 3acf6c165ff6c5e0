Imports Xunit

''' <summary>The cut-tube dialog's library tab: the tree lists the folders of the user library and
''' loads a folder's models when the folder is clicked.</summary>
<Collection("MelneTo")>
Public Class CutTubeLibraryTests

    <Fact>
    Public Sub LibraryTree_ClickOnAFolder_ListsItsModels()
        ' The library PipeJobTests names, with a folder of models in its user library. The key is
        ' named as MelneTo reads it (with the closing "\"): Mono keeps "X" and "X\" apart.
        Dim strLib As String = IO.Path.GetFullPath("Library") & "/"
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Prirevo\IronPROXT\").SetValue("LibraryDir", strLib)
        IO.Directory.CreateDirectory(strLib & "_Models/Library/Valves")
        IO.File.WriteAllText(strLib & "_Models/Library/Valves/gate.ics", "")
        Try
            RunLibraryTree()
        Finally
            IO.Directory.Delete(strLib & "_Models/Library", True)
        End Try
    End Sub

    Private Shared Sub RunLibraryTree()
        Using dlg As New MelneTo.dlgCutTube()
            dlg.Show()
            Dim tabs = DirectCast(PipeJobTests.Ctl(dlg, "TabElements"), Infragistics.Win.UltraWinTabControl.UltraTabControl)
            tabs.SelectedTab = tabs.Tabs(2)
            Application.DoEvents()
            Dim tree = DirectCast(PipeJobTests.Ctl(dlg, "TreeFolders"), Infragistics.Win.UltraWinTree.UltraTree)
            Dim folder = tree.Nodes(0).Nodes(0)
            Assert.Equal("Valves", folder.Text)

            Dim pt As Drawing.Point = folder.Bounds.Location + New Drawing.Size(2, 2)
            PipeJobTests.Run(dlg, "TreeFolders_MouseUp", tree, New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0))

            Assert.Equal(1, folder.Nodes.Count)
            Assert.Equal("gate.ics", folder.Nodes(0).Text)
        End Using
    End Sub

End Class
