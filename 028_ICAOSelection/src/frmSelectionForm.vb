Option Strict Off
Option Explicit On

''' <summary>
''' The built-in selection prompt: the message, and Finish and Cancel, which only tell
''' ICSelectionDialog; the dialog decides what happens next.
''' </summary>
Friend Class frmSelectionForm
    Inherits System.Windows.Forms.Form

    Public Event FinishClicked()
    Public Event CancelClicked()

    Private Sub cmdFinish_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinish.Click
        RaiseEvent FinishClicked()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        RaiseEvent CancelClicked()
    End Sub
End Class
