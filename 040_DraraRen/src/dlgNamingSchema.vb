' Loads, edits and saves the naming-schema expression in the settings store, and only the OK
' button writes it back.
Imports System
Imports System.Windows.Forms.UserControl


Public Class dlgNamingSchema
    Public Sub New()
        Utils.setActiveLanguage()
        InitializeComponent()
    End Sub
    Private Sub dlgNamingSchema_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim sSchema As String
        sSchema = GetSetting("IronPROXT-PROActiveManager", "ApplyNameSchema", "Expression", "")
        ' An empty saved value, including one that was never saved, falls back to the default
        ' placeholder schema.
        If sSchema = "" Then
            sSchema = "<PartNumber> <Description>"
        End If
        txtSchema.Text = sSchema
    End Sub

    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        Dim schema As String = txtSchema.Text
        SaveSetting("IronPROXT-PROActiveManager", "ApplyNameSchema", "Expression", schema)
        Me.Close()
    End Sub
End Class
