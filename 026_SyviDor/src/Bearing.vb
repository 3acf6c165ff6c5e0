Imports System.Runtime.InteropServices

<Guid("9E52F287-FC2B-429F-B520-3E01AE77D8E8"), ClassInterface(ClassInterfaceType.None), ProgId("SyviDor.Bearing")> _
Public Class Bearing

    ' OnDrop
    ' Purpose   : Handles OnDrop Events
    ' Output    : None
    Public Sub Drop(ByRef objTempShape As Object, ByVal X As Integer, ByVal Y As Integer)
        ' Disptach OnDrop process
        Call OnDrop(objTempShape)

        ' Cleanup
        Call CleanupObjects()
    End Sub

End Class
