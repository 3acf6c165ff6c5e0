' Collects a positive main number from the user and saves it through the VB GetSetting/SaveSetting
' store, together with the dialog's screen position. Every edit of the text box is parsed into a
' Double field, and OK is enabled only while that value is above zero. Load restores the saved
' position and shows the field's current value, so MainNumber must be set before the dialog is
' shown. On closing, the number is written only when the dialog is confirmed, and the position is
' always written.
Imports System.Windows.Forms

Public Class dlgMainNumber
    ''' <summary>
    ''' Holds the last value Val parsed above zero, fractions included; while the text is invalid it
    ''' keeps its previous value.
    ''' </summary>
    Private m_lMainNumber As Double

    Public Sub New()
        MyBase.New()
        Utils.setActiveLanguage()
        InitializeComponent()

    End Sub

    Public Property MainNumber() As Integer
        Get
            ' Narrows the Double to Integer with VB rounding, so 2.7 becomes 3.
            MainNumber = m_lMainNumber
        End Get
        Set(ByVal Value As Integer)
            m_lMainNumber = Value
        End Set
    End Property

    Private Sub dlgMainNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Top = Val(GetSetting("IronPROXT-PROActiveManager", "DialogMainNUmber", "Top", CStr(Me.Top)))
        Left = Val(GetSetting("IronPROXT-PROActiveManager", "DialogMainNUmber", "Left", CStr(Me.Left)))

        txtMainNumber.Text = m_lMainNumber.ToString().Trim()

        'Screenpositon Sicherheitsabfrage
        Dim iRefX As Integer
        Dim iRefY As Integer
        iRefX = 0
        iRefY = 0
        ' Sums the widths and the heights of all screens as a rough limit; two 1920x1080 screens
        ' side by side give 3840 and 2160.
        For i As Integer = 0 To System.Windows.Forms.Screen.AllScreens.Length - 1
            iRefX = iRefX + Screen.AllScreens(i).Bounds.Width
            iRefY = iRefY + Screen.AllScreens(i).Bounds.Height
        Next
        If Left > iRefX Then
            Left = My.Computer.Screen.Bounds.Width / 2
        End If
        If Top > iRefY Then
            Top = My.Computer.Screen.Bounds.Height / 2
        End If
        If Left < My.Computer.Screen.Bounds.X Then
            Left = My.Computer.Screen.Bounds.X
        End If
        If Top < My.Computer.Screen.Bounds.Y Then
            Top = My.Computer.Screen.Bounds.Y
        End If
    End Sub

    Private Sub dlgMainNumber_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Zero or negative is never stored, and the number is only stored when the dialog is confirmed, so otherwise the previously saved main number stays.
        If m_lMainNumber > 0 AndAlso Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
            SaveSetting("IronPROXT-PROActiveManager", "IronPROXT-PROActiveManager", "MainNumber", m_lMainNumber)
        End If

        SaveSetting("IronPROXT-PROActiveManager", "DialogMainNUmber", "Top", CStr(Me.Top))
        SaveSetting("IronPROXT-PROActiveManager", "DialogMainNUmber", "Left", CStr(Me.Left))
    End Sub

    Private Sub txtMainNumber_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMainNumber.TextChanged


        ' Val reads only the leading number, so "12abc" gives 12 and empty text gives 0.
        If Val(txtMainNumber.Text) > 0 Then
            btnOk.Enabled = True
            tsLblStatus.Text = ""
            tsLblStatus.ToolTipText = ""
            m_lMainNumber = Val(txtMainNumber.Text)
        Else
            btnOk.Enabled = False
            tsLblStatus.Text = My.Resources.SN_VALUENOTZERO
            tsLblStatus.ToolTipText = My.Resources.SN_VALUENOTZERO
        End If
    End Sub
End Class
