Imports Xunit

''' <summary>The PRO Active Manager's jobs behind the licence check (the licence stand-in refuses, so
''' the dialog is opened as DraraRen opens it, on the scene data/pump.scene).</summary>
Public Class ManagerJobTests
    Implements IDisposable

    Private m_dialog As DraraRen.dlgPROActiveMgr

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_dialog IsNot Nothing Then m_dialog.Close()
    End Sub

    <Fact>
    Public Sub Load_SceneTree_HoldsTheTopLevelShapes()
        Dim app As New CadHost.Application()
        Dim page = CadHost.SceneFile.Load(app, "data/pump.scene")
        m_dialog = New DraraRen.dlgPROActiveMgr With {.ICApplication = app, .LicenseIsActive = True}
        m_dialog.Show()

        Dim tree = DirectCast(m_dialog.Controls.Find("TreeScene", True)(0), Infragistics.Win.UltraWinTree.UltraTree)
        Assert.NotNull(tree.GetNodeByKey(page.FindShape("Housing").TSID.ToString))
        Assert.NotNull(tree.GetNodeByKey(page.FindShape("Motor").TSID.ToString))
    End Sub

End Class
