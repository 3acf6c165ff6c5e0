' Exposes a COM-visible selection handler for the CAD host. Double-click and update events go to
' OnDblClick and OnUpdate, and the shared objects are cleared after each one. Cancel, error and
' finish callbacks pass straight through to Selection.
Imports ICAOSelection
Imports IronCAD

<Runtime.InteropServices.Guid("194C538F-FD2C-4535-B0FF-EA55EFD39BA0")>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None)>
<Runtime.InteropServices.ProgId("SelreVex.CHelix")>
Public Class CHelix
    Implements ICSelectionInterface
    Public Sub DblClick(ByRef cShape As Object, ByRef X As Integer, ByRef Y As Integer) Implements ICSelectionInterface.DblClick
        Call OnDblClick(cShape)
        Call CleanupObjects()
    End Sub
    Public Sub Update(ByRef cShape As Object) Implements ICSelectionInterface.Update
        Call OnUpdate(cShape)
        Call CleanupObjects()
    End Sub
    Public Function OnCancel(ByRef objSelectedObjects As Object, ByRef objCallbackData As Object) As Integer Implements ICSelectionInterface.OnCancel
        ' The host receives the integer from Selection.OnCancel unchanged, and OnFinish does the
        ' same below.
        OnCancel = Selection.OnCancel(objSelectedObjects, objCallbackData)
    End Function
    Public Sub OnError(ByRef lngError As Integer) Implements ICSelectionInterface.OnError
        Selection.OnError(lngError)
    End Sub
    Public Function OnFinish(ByRef objSelectedObjects As Object, ByRef objCallbackData As Object) As Integer Implements ICSelectionInterface.OnFinish
        OnFinish = Selection.OnFinish(objSelectedObjects, objCallbackData)
    End Function
    ''' <summary>
    ''' Both edit events call this last, so it clears the module-level references their handlers use
    ''' and then forces a collection before the next event.
    ''' </summary>
    Private Sub CleanupObjects()
        cEditHelix = Nothing
        tApp = Nothing
        g_objSizebox = Nothing
        GC.Collect()
    End Sub
End Class
