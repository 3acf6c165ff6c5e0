Imports System.Runtime.InteropServices

''' <summary>
''' What the CAD host creates by ProgId: its catalog drag-drop hooks open the groove dialog on the
''' cylinder the item is dropped on, for a groove or for the counterpart's chamfer.
''' </summary>
<Guid("3C8F5A27-9D14-4B6E-A2F0-7E51C4D98B36")>
<ClassInterface(ClassInterfaceType.None)>
<ProgId("IPROGrooves.GrooveHook")>
Public Class GrooveHook

    Public Sub New()
    End Sub

    Public Sub OnDragDropGroove(ByVal pDragDropHook As Object)
        ShowGroove(pDragDropHook, False)
    End Sub

    Public Sub OnDragDropCounterPart(ByVal pDragDropHook As Object)
        ShowGroove(pDragDropHook, True)
    End Sub

    Private Sub ShowGroove(ByVal pDragDropHook As Object, ByVal bOnCounterPart As Boolean)
        If pDragDropHook.Shape Is Nothing Then Exit Sub

        Dim cGroove As New Grooves
        cGroove.Page = pDragDropHook.Page
        cGroove.IZBaseApp = pDragDropHook.Application.ZInovateApp
        cGroove.Precision = pDragDropHook.Application.DialogPrecision
        cGroove.OnCounterPart = bOnCounterPart
        cGroove.SetTarget(pDragDropHook.Shape, pDragDropHook.HitPointZ(1))

        Dim dlg As New dlgGroove
        dlg.Groove = cGroove
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

End Class
