''' <summary>
''' Edits a list of custom values, one a line: Customs "_Categories_" is the category list
''' (Prefs\Categories.dat, read by DataUtils.populateCategoryCombo), any other name the list
''' Prefs\Customs\&lt;name&gt;.dat.
''' </summary>
Public Class dlgCustoms
    Inherits System.Windows.Forms.Form

    Public Customs As String = ""
    Friend WithEvents txtValues As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
    Friend WithEvents btnOk As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Text = "Customs"
        Me.Size = New Size(300, 400)
        Me.Controls.Add(txtValues)
        Me.Controls.Add(btnOk)
        Me.AcceptButton = Nothing
    End Sub

    Private Function CustomsFile() As String
        If Customs = "_Categories_" Then Return IO.Path.Combine(GetPrefsFolder(), "Categories.dat")
        Return IO.Path.Combine(IO.Path.Combine(GetPrefsFolder(), "Customs"), Customs & ".dat")
    End Function

    Private Sub dlgCustoms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IO.File.Exists(CustomsFile()) Then
            txtValues.Text = IO.File.ReadAllText(CustomsFile(), System.Text.Encoding.Default)
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(CustomsFile()))
        IO.File.WriteAllText(CustomsFile(), txtValues.Text, System.Text.Encoding.Default)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
