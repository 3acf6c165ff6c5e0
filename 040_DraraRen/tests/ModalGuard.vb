''' <summary>Closes a modal dialog that a test leaves unanswered (an error path's message box, a
''' dialog the test did not expect), so that the test fails with its name instead of waiting for
''' ever in the dialog's loop.</summary>
Public NotInheritable Class ModalGuard
    Implements IDisposable

    Private ReadOnly m_timer As New Timer With {.Interval = 5000}
    Private m_seen As New List(Of Form)
    Private ReadOnly m_closed As New List(Of String)

    Public Sub New()
        AddHandler m_timer.Tick, AddressOf CloseStaleDialogs
        m_timer.Start()
    End Sub

    ''' <summary>A modal dialog still open at the next tick is closed, the top one first.</summary>
    Private Sub CloseStaleDialogs(sender As Object, e As EventArgs)
        Dim open = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
        For Each f In open.Where(Function(x) m_seen.Contains(x)).Reverse().ToList()
            m_closed.Add(f.GetType().Name & " """ & f.Text & """")
            f.Close()
        Next
        m_seen = open
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Dispose()
        If m_closed.Count > 0 Then Throw New InvalidOperationException("Unanswered dialog closed: " & String.Join(", ", m_closed))
    End Sub
End Class
