''' <summary>
''' A dialog that remembers its screen position between runs. On load it reads the saved Top and
''' Left from the per-user settings store, falling back to its current position. It then moves the
''' window back into range if the position is off-screen. Closing the dialog, including through OK,
''' writes the position back.
''' </summary>
Public Class dlgSettingName

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Me.Close()

    End Sub

    Private Sub dlgSettingName_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Saving on FormClosing, not in btnOk_Click, stores the position however the dialog is
        ' closed.
        SaveSetting("IronPROXT-PROActiveManager", "SettingName", "Top", Me.Top)
        SaveSetting("IronPROXT-PROActiveManager", "SettingName", "Left", Me.Left)

    End Sub

    Private Sub dlgSettingName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Val turns a stored value that is not numeric into 0 instead of throwing.
        Me.Top = Val(GetSetting("IronPROXT-PROActiveManager", "SettingName", "Top", Me.Top))
        Me.Left = Val(GetSetting("IronPROXT-PROActiveManager", "SettingName", "Left", Me.Left))

        Dim _intWidth As Integer = 0
        Dim _intHeight As Integer = 0

        ' Widths and heights are summed across all monitors. With two 1920x1080 screens, any Left
        ' up to 3840 is kept, even if the screens are stacked vertically.
        For _intCount As Integer = 0 To Screen.AllScreens.Length - 1
            _intWidth = _intWidth + System.Windows.Forms.Screen.AllScreens(_intCount).Bounds.Width()
            _intHeight = _intHeight + System.Windows.Forms.Screen.AllScreens(_intCount).Bounds.Height()
        Next _intCount

        If Me.Left > _intWidth Then
            Me.Left = My.Computer.Screen.Bounds.Width / 2
        End If

        If Me.Top > _intHeight Then
            Me.Top = My.Computer.Screen.Bounds.Height / 2
        End If

        ' A position left of or above the primary screen's origin, such as one on a monitor placed
        ' to its left, is clamped to that screen's edge.
        If Me.Left < My.Computer.Screen.Bounds.X Then
            Me.Left = My.Computer.Screen.Bounds.X
        End If

        If Me.Top < My.Computer.Screen.Bounds.Y Then
            Me.Top = My.Computer.Screen.Bounds.Y
        End If

    End Sub

End Class
