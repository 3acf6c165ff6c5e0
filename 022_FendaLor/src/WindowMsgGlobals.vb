Imports System.Runtime.InteropServices

''' <summary>
''' The window procedure that every WindowProcHandler installs on its windows, and the user32
''' functions used to install it. A message for a subclassed window goes to the handler that
''' holds that window.
''' </summary>
Friend Module WindowMsgGlobals

    ''' <summary>
    ''' Index -4 selects a window's procedure slot in GetWindowLong and SetWindowLong, which is how
    ''' the handlers read and replace a window's procedure.
    ''' </summary>
    Public Const GWL_WNDPROC As Integer = -4

    ''' <summary>
    ''' The shape of a Win32 window procedure, so the delegate overload of SetWindowLong can install
    ''' SubclassedWindowProc as one.
    ''' </summary>
    Public Delegate Function SubClassProcDelegate(ByVal hWnd As IntPtr, ByVal uMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    ''' <summary>
    ''' One list shared by every subclassed window; SubclassedWindowProc scans it in the order the
    ''' handlers were added.
    ''' </summary>
    Private m_cHandlers As New List(Of WindowProcHandler)

    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Integer) As IntPtr
    ''' <summary>
    ''' The two overloads differ only in the new value: a raw pointer, such as a procedure read back
    ''' with GetWindowLong, or a managed delegate.
    ''' </summary>
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As IntPtr) As IntPtr
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As SubClassProcDelegate) As IntPtr
    Public Declare Function CallWindowProc Lib "user32" Alias "CallWindowProcA" (ByVal lpPrevWndFunc As IntPtr, ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    Public Sub AddMessageHandler(ByVal Handler As WindowProcHandler)
        m_cHandlers.Add(Handler)
    End Sub

    Public Sub RemoveMessageHandler(ByVal Handler As WindowProcHandler)
        m_cHandlers.Remove(Handler)
    End Sub

    ''' <summary>
    ''' The first handler whose IsWindowHandled claims hWnd gets the message and its result is
    ''' returned; when no handler claims the window, zero is returned and no other procedure is
    ''' called.
    ''' </summary>
    Public Function SubclassedWindowProc(ByVal hWnd As IntPtr, ByVal uMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        Dim cHandler As WindowProcHandler
        For Each cHandler In m_cHandlers
            If cHandler.IsWindowHandled(hWnd) Then
                Return cHandler.WindowProc(hWnd, uMsg, wParam, lParam)
            End If
        Next
        Return IntPtr.Zero
    End Function

End Module
