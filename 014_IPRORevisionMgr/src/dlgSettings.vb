''' <summary>
''' A settings dialog that copies three options from an IPRORevisionMgr into its controls on load.
''' It writes them back only when OK is clicked, so closing any other way discards edits. It also
''' restores its last saved screen position, and on close it pulls an off-screen position back
''' before saving it.
''' </summary>
Public Class dlgSettings

    ''' <summary>
    ''' Created in Load and used again in btnOk_Click, so the OK handler depends on Load having run.
    ''' </summary>
    Dim m_cIPRORevision As IPRORevisionMgr

    Private Declare Function apiSetFocus Lib "user32" Alias "SetFocus" (ByVal hWnd As Integer) As Integer

    Public Sub New()
        setActiveLanguage()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub dlgSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The current position is passed as the default, so a first run keeps the designer's
        ' position. Val turns the stored text back into a number.
        Me.Top = Val(GetSetting("IronPROXT-RevisionMgrSettings", "Dialog", "Top", Me.Top))
        Me.Left = Val(GetSetting("IronPROXT-RevisionMgrSettings", "Dialog", "Left", Me.Left))

        m_cIPRORevision = New IPRORevisionMgr()
        ComboTypeNum.SelectedIndex = m_cIPRORevision.GetCountIndexMode()
        ToggleExportImage.Checked = m_cIPRORevision.GetExportImage()
        ToggleRevertOrder.Checked = m_cIPRORevision.GetTabOrder()
    End Sub

    Private Sub dlgSetting_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim ScreenX As Integer = 0
            Dim ScreenY As Integer = 0
            Dim i As Integer
            ' Sums the widths and the heights of all monitors as a rough bound. For example, two
            ' 1920x1080 displays give ScreenX 3840 and ScreenY 2160.
            For i = 0 To Screen.AllScreens.Length - 1
                ScreenX = ScreenX + Screen.AllScreens(i).Bounds.Width
                ScreenY = ScreenY + Screen.AllScreens(i).Bounds.Height
            Next i
            If Me.Left > ScreenX Then
                Me.Left = My.Computer.Screen.Bounds.Width / 2
            End If
            If Me.Top > ScreenY Then
                Me.Top = My.Computer.Screen.Bounds.Height / 2
            End If
            ' Negative positions are clamped to the primary screen's origin.
            If Me.Left < My.Computer.Screen.Bounds.X Then
                Me.Left = My.Computer.Screen.Bounds.X
            End If
            If Me.Top < My.Computer.Screen.Bounds.Y Then
                Me.Top = My.Computer.Screen.Bounds.Y
            End If

            'Save config dialogs position, brought back on screen above
            SaveSetting("IronPROXT-RevisionMgrSettings", "Dialog", "Top", Me.Top)
            SaveSetting("IronPROXT-RevisionMgrSettings", "Dialog", "Left", Me.Left)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The options are persisted only here, on OK.
        m_cIPRORevision.SetCountIndexMode(ComboTypeNum.SelectedIndex)
        m_cIPRORevision.SetExportImage(ToggleExportImage.Checked)
        m_cIPRORevision.SetTabOrder(ToggleRevertOrder.Checked)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
