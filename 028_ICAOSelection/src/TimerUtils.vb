Option Strict Off
Option Explicit On

''' <summary>
''' Polls each open selection dialog's TimerProcedure on a WinForms timer, keyed by the ID that
''' StartTimer gives the dialog.
''' </summary>
Friend Module TimerUtils
    Private Const POLL_INTERVAL As Integer = 100
    Private Const HWND_TOPMOST As Integer = -1

    Private m_lLastID As Integer
    Private ReadOnly m_cTimers As New Dictionary(Of Integer, System.Windows.Forms.Timer)

    Public Sub StartTimer(ByVal cDialog As ICSelectionDialog)
        Dim tmrPoll As New System.Windows.Forms.Timer With {.Interval = POLL_INTERVAL}

        m_lLastID = m_lLastID + 1
        cDialog.ID = m_lLastID
        AddHandler tmrPoll.Tick, Sub() cDialog.TimerProcedure()
        m_cTimers(cDialog.ID) = tmrPoll
        tmrPoll.Start()
    End Sub

    Public Sub PauseTimer(ByVal lID As Integer)
        m_cTimers(lID).Stop()
    End Sub

    Public Sub ResumeTimer(ByVal lID As Integer)
        m_cTimers(lID).Start()
    End Sub

    Public Sub RemoveTimer(ByVal lID As Integer)
        Dim tmrPoll As System.Windows.Forms.Timer = Nothing

        If m_cTimers.TryGetValue(lID, tmrPoll) Then
            tmrPoll.Dispose()
            m_cTimers.Remove(lID)
        End If
    End Sub

    ''' <summary>
    ''' Only the Z order is applied (the callers pass no move, no size): HWND_TOPMOST keeps the
    ''' window above the others, anything else releases it.
    ''' </summary>
    Public Sub SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer)
        Dim frmWindow As Form = TryCast(Control.FromHandle(hWnd), Form)

        If Not frmWindow Is Nothing Then frmWindow.TopMost = (hWndInsertAfter = HWND_TOPMOST)
    End Sub
End Module
