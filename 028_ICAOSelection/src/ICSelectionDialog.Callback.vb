Option Strict Off
Option Explicit On

Partial Public Class ICSelectionDialog

    ''' <summary>
    ''' Creates the class named in CallbackObject (its ProgId, which is its full name) from the
    ''' assemblies already loaded, the caller's among them, and tells it why it is called: OnFinish
    ''' or OnCancel with the selected items and CallbackData (their return value is returned),
    ''' OnError with the error number.
    ''' </summary>
    Private Function InvokeCallback(ByVal lngCallbackType As Integer, ByVal lngParam As Integer) As Integer
        Dim tCallback As Type
        Dim objCallback As ICSelectionInterface

        tCallback = (From asmLoaded In AppDomain.CurrentDomain.GetAssemblies()
                     Select asmLoaded.GetType(m_strCallbackClass, False, True)).FirstOrDefault(Function(t) t IsNot Nothing)
        If tCallback Is Nothing Then Err.Raise(429, , "ActiveX component can't create object: " & m_strCallbackClass)
        objCallback = Activator.CreateInstance(tCallback)

        Select Case lngCallbackType
            Case CALLBACK_FINISH
                InvokeCallback = objCallback.OnFinish(m_objSelectedItems, m_objDataObject)
            Case CALLBACK_CANCEL
                InvokeCallback = objCallback.OnCancel(m_objSelectedItems, m_objDataObject)
            Case Else
                objCallback.OnError(lngParam)
        End Select
    End Function
End Class
