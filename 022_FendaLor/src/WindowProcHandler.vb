' Subclasses native windows so that chosen messages are raised as a .NET event and all others go
' to each window's previous window procedure. Each registered window gets a column in a four-row
' table holding its handle, previous procedure, installed procedure and caller-supplied user ID,
' plus a parallel NumberStack of message numbers flagged as handled. The instance registers with
' WindowMsgGlobals on construction, and the shared subclass procedure routes messages into
' WindowProc. Terminate must run to put the original procedures back and unregister.
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices

Public Class WindowProcHandler
    Private m_bEnabled As Boolean
    Private m_lIndex As Integer
    Private m_bTerminated As Boolean

    Private Const WINDOW_DATA_HWND As Short = 0
    Private Const WINDOW_DATA_OLD_WIN_PROC As Short = 1
    Private Const WINDOW_DATA_NEW_WIN_PROC As Short = 2
    Private Const WINDOW_DATA_USERID As Short = 3
    Private Const WINDOW_DATA_COUNT As Short = 4

    Private m_lWindows As Integer = 0

    ''' <summary>
    ''' Indexed as (row constant, window slot), and resized only in its last dimension because ReDim
    ''' Preserve can change only that one.
    ''' </summary>
    Private m_lWindowData(,) As IntPtr
    Private m_cWindowMsgs() As NumberStack
    ''' <summary>
    ''' Held in a field so the delegate stays referenced while native code holds its function
    ''' pointer; a delegate that is garbage-collected would leave the window calling a freed thunk.
    ''' </summary>
    Private m_delegateSubClassProc As New WindowMsgGlobals.SubClassProcDelegate(AddressOf WindowMsgGlobals.SubclassedWindowProc)

    Public Sub New()
        m_bEnabled = False
        m_lIndex = 0
        m_bTerminated = False

        WindowMsgGlobals.AddMessageHandler(Me)
    End Sub

    Public Sub Terminate()
        Dim c As Integer

        ' Repeated calls do nothing, so Terminate can be called more than once.
        If m_bTerminated Then
            Exit Sub
        End If

        ' Unregisters before restoring the procedures, so the shared subclass procedure stops
        ' routing messages to this instance.
        WindowMsgGlobals.RemoveMessageHandler(Me)

        For c = 0 To m_lWindows - 1
            WindowMsgGlobals.SetWindowLong(m_lWindowData(WINDOW_DATA_HWND, c), WindowMsgGlobals.GWL_WNDPROC, m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, c))
            m_cWindowMsgs(c) = Nothing
        Next c

        m_lWindowData = Nothing
        m_cWindowMsgs = Nothing

        m_lWindows = 0

        m_bEnabled = False
        m_bTerminated = True
    End Sub

    ''' <summary>
    ''' Linear scan over the registered slots for the first column whose given row equals Value. A
    ''' row outside 0..3 returns False, and Index is left unchanged when nothing matches.
    ''' </summary>
    Private Function GetIndexOfDataValue(ByVal Data As Integer, ByVal Value As IntPtr, ByRef Index As Integer) As Boolean
        Dim c As Integer
        Dim bReturn As Boolean

        If Data >= WINDOW_DATA_HWND And Data < WINDOW_DATA_COUNT Then
            For c = 0 To m_lWindows - 1
                If m_lWindowData(Data, c) = Value Then
                    Index = c
                    bReturn = True
                    Exit For
                End If
            Next c
        Else
            bReturn = False
        End If

        GetIndexOfDataValue = bReturn
    End Function

    ''' <summary>
    ''' Only handles and procedure pointers trade places; user IDs and message sets stay in their
    ''' slots. Each user ID therefore ends up bound to the other's window and keeps its own handled
    ''' messages. Nothing happens unless both IDs are found.
    ''' </summary>
    Public Sub SwapWindows(ByVal UserID1 As IntPtr, ByVal UserID2 As IntPtr)
        Dim l As IntPtr
        Dim lIndex1 As Integer
        Dim lIndex2 As Integer

        If GetIndexOfDataValue(WINDOW_DATA_USERID, UserID1, lIndex1) And _
                GetIndexOfDataValue(WINDOW_DATA_USERID, UserID2, lIndex2) Then

            l = m_lWindowData(WINDOW_DATA_HWND, lIndex1)
            m_lWindowData(WINDOW_DATA_HWND, lIndex1) = m_lWindowData(WINDOW_DATA_HWND, lIndex2)
            m_lWindowData(WINDOW_DATA_HWND, lIndex2) = l

            l = m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, lIndex1)
            m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, lIndex1) = m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, lIndex2)
            m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, lIndex2) = l

            l = m_lWindowData(WINDOW_DATA_NEW_WIN_PROC, lIndex1)
            m_lWindowData(WINDOW_DATA_NEW_WIN_PROC, lIndex1) = m_lWindowData(WINDOW_DATA_NEW_WIN_PROC, lIndex2)
            m_lWindowData(WINDOW_DATA_NEW_WIN_PROC, lIndex2) = l
        End If
    End Sub

    Public Sub AddWindow(ByVal hWnd As IntPtr, ByVal UserID As IntPtr)

        ' Grows both arrays by one slot, for example from one to two windows, giving m_lWindowData
        ' bounds (3, 1).
        m_lWindows = m_lWindows + 1
        ReDim Preserve m_lWindowData(WINDOW_DATA_COUNT - 1, m_lWindows - 1)
        ReDim Preserve m_cWindowMsgs(m_lWindows - 1)

        m_cWindowMsgs(m_lWindows - 1) = New NumberStack

        m_lWindowData(WINDOW_DATA_HWND, m_lWindows - 1) = hWnd
        m_lWindowData(WINDOW_DATA_USERID, m_lWindows - 1) = UserID

        ' The previous procedure must be read before SetWindowLong replaces it, or it could not be
        ' restored or chained to.
        m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, m_lWindows - 1) = WindowMsgGlobals.GetWindowLong(hWnd, WindowMsgGlobals.GWL_WNDPROC)

        WindowMsgGlobals.SetWindowLong(hWnd, WindowMsgGlobals.GWL_WNDPROC, m_delegateSubClassProc)

        ' Read back after installing, so the pointer Windows actually stores is recorded.
        m_lWindowData(WINDOW_DATA_NEW_WIN_PROC, m_lWindows - 1) = WindowMsgGlobals.GetWindowLong(hWnd, WindowMsgGlobals.GWL_WNDPROC)
    End Sub

    Public Sub RemoveWindow(ByVal UserID As IntPtr)
        Dim c As Integer
        Dim cc As Integer
        Dim lIndex As Integer

        If GetIndexOfDataValue(WINDOW_DATA_USERID, UserID, lIndex) Then
            ' Restores the window's original procedure before the slot is dropped.
            WindowMsgGlobals.SetWindowLong(m_lWindowData(WINDOW_DATA_HWND, lIndex), WindowMsgGlobals.GWL_WNDPROC, m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, lIndex))

            ' Shifts every later column left by one. With three windows and the match at slot 0,
            ' slots 1 and 2 move to 0 and 1 and the count becomes 2.
            For c = lIndex + 1 To m_lWindows - 1
                For cc = WINDOW_DATA_HWND To WINDOW_DATA_COUNT - 1
                    m_lWindowData(cc, c - 1) = m_lWindowData(cc, c)
                Next cc
                m_cWindowMsgs(c - 1) = m_cWindowMsgs(c)
            Next c
            m_lWindows = m_lWindows - 1

            ' With no windows left, both arrays are cleared, which is the same state Terminate
            ' leaves.
            If m_lWindows = 0 Then
                m_lWindowData = Nothing
                m_cWindowMsgs = Nothing
            Else
                ReDim Preserve m_lWindowData(WINDOW_DATA_COUNT - 1, m_lWindows - 1)
                ReDim Preserve m_cWindowMsgs(m_lWindows - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the message set for the window as a membership toggle. Handled adds the number only if
    ''' Find misses, so duplicates are never stored, and clearing removes it only if found. An
    ''' unknown user ID is ignored.
    ''' </summary>
    Public Sub SetMessageHandled(ByVal UserID As IntPtr, ByVal Message As Integer, ByVal Handled As Boolean)
        Dim lIndex As Integer
        Dim lMsgIndex As Integer

        If GetIndexOfDataValue(WINDOW_DATA_USERID, UserID, lIndex) Then
            If m_cWindowMsgs(lIndex).Find(1, Message, lMsgIndex) Then
                If Not Handled Then
                    m_cWindowMsgs(lIndex).RemoveAt(lMsgIndex)
                End If
            Else
                If Handled Then
                    m_cWindowMsgs(lIndex).Add(Message)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds a number set from outside; nothing in this class reads it.
    ''' </summary>
    Friend Property Index() As Integer
        Get
            Index = m_lIndex
        End Get
        Set(ByVal Value As Integer)
            m_lIndex = Value
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Enabled = m_bEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_bEnabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns IntPtr.Zero when the user ID is not registered.
    ''' </summary>
    Public Function CallOriginalWindowProc(ByVal UserID As IntPtr, ByVal uMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        Dim lReturn As IntPtr
        Dim lIndex As Integer

        If GetIndexOfDataValue(WINDOW_DATA_USERID, UserID, lIndex) Then
            lReturn = WindowMsgGlobals.CallWindowProc(m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, lIndex), m_lWindowData(WINDOW_DATA_HWND, lIndex), uMsg, wParam, lParam)
        End If

        Return lReturn
    End Function

    Friend Function IsWindowHandled(ByRef hWnd As IntPtr) As Boolean
        Dim lIndex As Integer
        Dim bReturn As Boolean

        ' Preset to -1; a successful lookup always overwrites it.
        lIndex = -1

        bReturn = GetIndexOfDataValue(WINDOW_DATA_HWND, hWnd, lIndex)

        If bReturn And lIndex = -1 Then
            bReturn = False
        End If

        Return bReturn

    End Function

    Public Event OnWindowMessage(ByRef UserID As Integer, ByRef uMsg As Integer, ByRef wParam As IntPtr, ByRef lParam As IntPtr, ByRef lReturn As IntPtr)

    ''' <summary>
    ''' Routes messages for a registered handle. When enabled and the message is flagged, only the
    ''' event runs and its lReturn is returned, zero if no handler sets it. Otherwise the message
    ''' goes on to the previous procedure. A handle that is not registered returns zero.
    ''' </summary>
    Friend Function WindowProc(ByRef hWnd As IntPtr, ByRef uMsg As Integer, ByRef wParam As IntPtr, ByRef lParam As IntPtr) As IntPtr
        Dim lReturn As IntPtr
        Dim lIndex As Integer
        Dim lMsgIndex As Integer
        Dim lRet As IntPtr

        If m_bEnabled Then
            If GetIndexOfDataValue(WINDOW_DATA_HWND, hWnd, lIndex) Then
                If m_cWindowMsgs(lIndex).Find(1, uMsg, lMsgIndex) Then
                    RaiseEvent OnWindowMessage(m_lWindowData(WINDOW_DATA_USERID, lIndex), uMsg, wParam, lParam, lRet)
                    lReturn = lRet
                Else
                    lReturn = WindowMsgGlobals.CallWindowProc(m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, lIndex), hWnd, uMsg, wParam, lParam)
                End If
            End If
        Else
            If GetIndexOfDataValue(WINDOW_DATA_HWND, hWnd, lIndex) Then
                lReturn = WindowMsgGlobals.CallWindowProc(m_lWindowData(WINDOW_DATA_OLD_WIN_PROC, lIndex), hWnd, uMsg, wParam, lParam)
            End If
        End If

        WindowProc = lReturn
    End Function
End Class
