Imports System.Runtime.InteropServices
Imports interop.ValvaVik

''' <summary>
''' What the CAD host creates by ProgId: its catalog drag-drop hooks open the revision manager on the
''' scene, or the revisions of the element under the drop.
''' </summary>
<Guid("6B0E2C1D-5F3A-4E8B-9C47-2D1A0F6E8B53")>
<ClassInterface(ClassInterfaceType.None)>
<ProgId("IPRORevisionMgr.RevisionMgrHook")>
Public Class RevisionMgrHook

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Opens dlgMainRevisionMgr modeless over the host window, or brings back the one already open
    ''' (kept in the application's attribute set "IPRORevisionManager", which the dialog removes on
    ''' closing).
    ''' </summary>
    Public Sub OnDragDropStartApplication(ByVal pDragDropHook As Object)
        Dim objApp As Object = pDragDropHook.Application
        Dim ZAppBase As IZBaseApp = objApp.ZInovateApp

        Dim hlAttribSet As IZAttributeSet = ZAppBase.AttributeMgr.GetAttributeSet("IPRORevisionManager")
        If hlAttribSet IsNot Nothing Then
            Dim tmpDlg As dlgMainRevisionMgr = hlAttribSet.Item("IPRORevisionManagerDialog").AttributeValue
            tmpDlg.WindowState = FormWindowState.Normal
            tmpDlg.Activate()
            Exit Sub
        End If

        Dim dlg As New dlgMainRevisionMgr
        ZAppBase.AttributeMgr.CreateAttributeSet("IPRORevisionManager").Add("IPRORevisionManagerDialog", dlg, False)
        dlg.ICApplication = ZAppBase
        dlg.Show(New Win32HWNDWrapper(New IntPtr(ZAppBase.Frame.HWND)))
    End Sub

    ''' <summary>
    ''' Opens dlgRevisionMgr on the revisions of the element the item was dropped on.
    ''' </summary>
    Public Sub OnDragDropElementRevisions(ByVal pDragDropHook As Object)
        Dim ZAppBase As IZBaseApp = pDragDropHook.Application.ZInovateApp
        Dim cIZElement As IZElement = CType(ZAppBase.ActiveDoc, IZSceneDocUtility).GetElementById(pDragDropHook.Shape.TSID)

        Dim cRevMgr As New IPRORevisionMgr
        cRevMgr.SetElement(cIZElement)
        Dim dlg As New dlgRevisionMgr
        dlg.RevisionMgr = cRevMgr
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

End Class
