''' <summary>
''' Shows a dialog that collects a description and a user name for a new revision and reports OK
''' only when both are filled in. On load it restores the last position and size from per-user
''' application settings, then pulls the window back onto the screen if it would open out of view.
''' On close it writes the current bounds back to the same settings keys. Three handlers apply the
''' same rule to enable OK, so a change to that rule must be made in all of them.
''' </summary>
Public Class dlgNewRevision

    Sub New()
        Call Utils.setActiveLanguage()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub dlgNewRevision_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ApplicationTitle As String = "IronPROXT-NewRevision"
        Dim DialogName As String = "Dialog"

        ' When a key has never been saved, GetSetting returns the form's current value as the
        ' default, so the designer size is kept; Val turns a non-numeric stored string into 0.
        Me.Top = Val(GetSetting(ApplicationTitle, DialogName, "Top", Me.Top))
        Me.Left = Val(GetSetting(ApplicationTitle, DialogName, "Left", Me.Left))
        Me.Width = Val(GetSetting(ApplicationTitle, DialogName, "Width", Me.Width))
        Me.Height = Val(GetSetting(ApplicationTitle, DialogName, "Height", Me.Height))

        ' let's see if it is in view
        Dim _Screen_Width As Integer = 0
        Dim _Screen_Height As Integer = 0

        Dim I As Integer

        ' Widths and heights of all monitors are summed separately; for example, two 1920x1080
        ' screens give 3840 by 2160 as the limits.
        For I = 0 To Screen.AllScreens.Length - 1
            ' add up screen sizes from zero
            _Screen_Width = _Screen_Width + Screen.AllScreens(I).Bounds.Width
            _Screen_Height = _Screen_Height + Screen.AllScreens(I).Bounds.Height
        Next I

        ' A left edge past the total width, such as 4000 against 3840, moves to half the primary
        ' screen's width, here 960.
        If Me.Left > _Screen_Width Then
            Me.Left = My.Computer.Screen.Bounds.Width / 2
        End If
        If Me.Top > _Screen_Height Then
            Me.Top = My.Computer.Screen.Bounds.Height / 2
        End If

        ' Coordinates below the primary screen's origin are clamped to it, so a window saved on a
        ' monitor at negative coordinates reopens on the primary screen.
        If Me.Left < My.Computer.Screen.Bounds.X Then
            Me.Left = My.Computer.Screen.Bounds.X
        End If
        If Me.Top < My.Computer.Screen.Bounds.Y Then
            Me.Top = My.Computer.Screen.Bounds.Y
        End If

    End Sub

    Private Sub dlgNewRevisionr_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim ApplicationTitle As String = "IronPROXT-NewRevision"
        Dim DialogName As String = "Dialog"

        ' Any failure while saving is ignored so that closing the dialog never raises.
        Try
            SaveSetting(ApplicationTitle, DialogName, "Top", Me.Top)
            SaveSetting(ApplicationTitle, DialogName, "Left", Me.Left)
            SaveSetting(ApplicationTitle, DialogName, "Width", Me.Width)
            SaveSetting(ApplicationTitle, DialogName, "Height", Me.Height)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtDescr_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.Validated
        ' OK stays disabled while either field is empty; the same test runs again after each
        ' keystroke in both text boxes.
        If txtDescr.Text <> "" And txtUser.Text <> "" Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If
    End Sub

    Private Sub txtUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser.TextChanged
        If txtDescr.Text <> "" And txtUser.Text <> "" Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If
    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        If txtDescr.Text <> "" And txtUser.Text <> "" Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If
    End Sub
End Class
