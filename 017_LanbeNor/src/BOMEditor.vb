Imports System.Runtime.InteropServices

''' <summary>
''' What the CAD host creates by ProgId: its catalog drag-drop hook opens the BOM and properties
''' editor (DialogBOM) on the active page of the application.
''' </summary>
<Guid("8218289A-C27E-43D3-BC1F-9C6DA41C3AD9")>
<ClassInterface(ClassInterfaceType.None)>
<ProgId("LanbeNor.BOMEditor")>
Public Class BOMEditor

    Public Sub New()
    End Sub

    Public Sub OnDragDropStartApplication(ByVal pDragDropHook As Object)
        GlobalUtils.objIronCADApplication = pDragDropHook.Application
        GlobalUtils.objPage = pDragDropHook.Page
        GlobalUtils.objDialogBOM = New DialogBOM
        GlobalUtils.objDialogBOM.ShowDialog()
        GlobalUtils.objDialogBOM.Dispose()
    End Sub

End Class
