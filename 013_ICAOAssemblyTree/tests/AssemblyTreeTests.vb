Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>The assembly tree written to a text file, as the host runs it: the scene data/pump.scene
''' (three levels) is loaded, the class is created by its ProgId and CreateTree is called; a timer
''' started before does what a person does in the dialog, presses OK and then Cancel.</summary>
Public Class AssemblyTreeTests

    ''' <summary>The default output file, as the dialog makes it: Personal\product version\Assembly.txt.</summary>
    Private Shared ReadOnly OutputFile As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" &
        New DordaTra.AppFrameworkClass().ProductName & " " & New DordaTra.AppFrameworkClass().HumanRedableVersion & "\Assembly.txt"

    Private Shared Function OpenForm(name As String) As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Name = name OrElse f.GetType().Name = name)
    End Function

    ''' <summary>Runs action on each tick until it returns True; the timer keeps ticking inside the
    ''' modal loops that an action opens.</summary>
    Private Shared Sub Script(action As Func(Of Boolean))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If action() Then t.Stop()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>A click of a person: a check box toggles, then its Click handler runs.</summary>
    Private Shared Sub Click(form As Form, name As String)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Controls.Find(name, True)(0), {EventArgs.Empty})
    End Sub

    ''' <summary>Opens the dialog from the host on the pump scene, lets drive work it, presses Cancel;
    ''' returns the lines written to the default output file (Nothing when none was written). The
    ''' output folder is removed first, as on the machine of a new user.</summary>
    Private Shared Function RunTree(drive As Action(Of Form)) As String()
        Dim folder = Path.GetDirectoryName(OutputFile)
        If File.Exists(OutputFile) Then File.Delete(OutputFile)
        If Directory.Exists(folder) AndAlso Not Directory.EnumerateFileSystemEntries(folder).Any() Then Directory.Delete(folder)

        Dim app As New CadHost.Application()
        CadHost.SceneFile.Load(app, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "pump.scene"))
        Script(Function()
                   Dim form = OpenForm("UIForm")
                   If form Is Nothing OrElse Not form.Visible Then Return False
                   drive(form)
                   DirectCast(form.Controls("m_btnCancel"), Button).PerformClick()
                   Return True
               End Function)
        Dim closed = False
        Script(Function()
                   OpenForm("MessageBoxForm")?.Close()      ' an error message is closed, as a person would
                   Return closed
               End Function)
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("ICAOAssemblyTree.AssemblyTree"), "CreateTree", New CadHost.EventContext(app))
        closed = True

        If Not File.Exists(OutputFile) Then Return Nothing
        Dim lines = File.ReadAllLines(OutputFile)
        File.Delete(OutputFile)
        If Not Directory.EnumerateFileSystemEntries(folder).Any() Then Directory.Delete(folder)
        Return lines
    End Function

    Private Shared Sub PressOK(form As Form)
        DirectCast(form.Controls("m_btnOK"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub CreateTree_WritesIndentedPartsToTheDepthLimit_WithTheTotal()
        Dim lines = RunTree(Sub(form)
                                form.Controls.Find("m_txtLevels", True)(0).Text = "2"
                                Click(form, "m_chkLimitDepth")
                                Click(form, "m_chkDisplayPaths")      ' indented paths
                                Click(form, "m_chkListPartNum")
                                Click(form, "m_chkViewOutput")        ' no viewer
                                PressOK(form)
                            End Sub)

        Assert.Contains("C:\models\Pump.ics", lines(0))
        ' Housing is listed without its features; Shaft and Impeller (level 3) are past the limit
        ' but counted; the explode line is neither.
        Assert.Equal({"Unit\Housing", "     Cover", "Base", "", "", "Statistics", "Total parts: 5"}, lines.Skip(1))
    End Sub

    <Fact>
    Public Sub StatisticsLine_CountsThePartsOfOneRun_WhenOKIsPressedAgain()
        Dim lines = RunTree(Sub(form)
                                Click(form, "m_chkListPartNum")
                                Click(form, "m_chkViewOutput")
                                PressOK(form)
                                PressOK(form)
                            End Sub)

        Assert.Equal({"Unit\Housing", "Unit\Rotor\Shaft", "Unit\Rotor\Impeller", "Unit\Cover", "Base", "", "", "Statistics", "Total parts: 5"}, lines.Skip(1))
    End Sub

    <Fact>
    Public Sub FullAnalysis_OpensTheSceneAnalysis_AndTheNextDialogWritesTheFileAgain()
        Dim analyses = 0, done = False
        Script(Function()
                   Dim scene = OpenForm("frmScene")
                   If scene IsNot Nothing Then
                       analyses += 1
                       scene.Close()
                   End If
                   Return done
               End Function)
        Dim lines = RunTree(Sub(form)
                                form.Controls.Find("m_txtLevels", True)(0).Text = "full-analysis"
                                Click(form, "m_chkLimitDepth")
                                PressOK(form)
                            End Sub)
        Assert.Equal(1, analyses)
        Assert.Null(lines)

        lines = RunTree(Sub(form)
                            Click(form, "m_chkViewOutput")
                            PressOK(form)
                        End Sub)
        done = True
        Assert.Equal(1, analyses)
        Assert.Equal(5, lines.Length - 1)
    End Sub

    <Fact>
    Public Sub TheDialogOpensWhereItWasLastClosed()
        Dim closedAt As New Point(20 + Environment.TickCount Mod 100, 30)
        Dim openedAt As Point
        RunTree(Sub(form) form.Location = closedAt)
        RunTree(Sub(form) openedAt = form.Location)
        Assert.Equal(closedAt, openedAt)
    End Sub

End Class
