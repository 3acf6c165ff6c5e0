Public Class dlgPreviewImage

    Sub New()

        Call Utils.setActiveLanguage()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub dlgPreviewImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub dlgPreviewImage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The PictureBox does not dispose its image, so the caller must not reuse the image after
        ' closing.
        If PicPreview.Image Is Nothing = False Then
            PicPreview.Image.Dispose()
        End If
    End Sub
End Class
