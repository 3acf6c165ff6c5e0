''' <summary>
''' The Excel export options of dlgSettings. No code of the part reads an Excel export option, so
''' the dialog holds none: it only closes.
''' </summary>
Public Class dlgExcelExportOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnOk As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Text = "Excel export options"
        Me.Size = New Size(300, 120)
        Me.Controls.Add(btnOk)
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
