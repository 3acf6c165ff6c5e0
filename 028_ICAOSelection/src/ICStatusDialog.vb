' Shows a small status window centred on the primary screen and lets Caption and Message change
' while it is up. Show creates the form and Delete closes it, and m_bIsShowing decides whether
' property changes reach the form.
Option Strict Off
Option Explicit On

Public Class ICStatusDialog
    Private m_cFormInstance As frmStatusForm
    Private m_bIsShowing As Boolean = False
    Private m_strCaption As String
    Private m_strMessage As String

    Public Property Caption() As String
        Get
            Caption = m_strCaption
        End Get
        Set(ByVal Value As String)
            m_strCaption = Value
            ' A change made before Show only stores the value; Show later copies it into the new
            ' form.
            If m_bIsShowing Then
                m_cFormInstance.Text = m_strCaption
                m_cFormInstance.Refresh()
            End If
        End Set
    End Property
    Public Property Message() As String
        Get
            Message = m_strMessage
        End Get
        Set(ByVal Value As String)
            m_strMessage = Value
            If m_bIsShowing Then
                m_cFormInstance.lblStatus.Text = m_strMessage
                m_cFormInstance.Refresh()
            End If

        End Set
    End Property
    Public Sub Show()
        m_cFormInstance = New frmStatusForm
        m_cFormInstance.Text = m_strCaption
        m_cFormInstance.lblStatus.Text = m_strMessage
        ' Centring example: for a screen 1920 wide and a form 400 wide, Left = (1920 - 400) / 2 =
        ' 760.
        m_cFormInstance.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - m_cFormInstance.Width) / 2
        m_cFormInstance.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - m_cFormInstance.Height) / 2
        m_cFormInstance.Show()
        TimerUtils.SetWindowPos(m_cFormInstance.Handle(), -1, 0, 0, 0, 0, 3)
        m_bIsShowing = True
    End Sub
    Public Sub Delete()
        m_cFormInstance.Close()
        m_bIsShowing = False
    End Sub
End Class
