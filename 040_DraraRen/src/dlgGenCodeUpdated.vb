''' <summary>
''' Shows how many elements were updated and remembers the window position between openings. Callers
''' must set the write-only UpdatedElements before the form loads, because Load appends the count to
''' a localized message once and a later change leaves the label as it is. Load reads Top and Left
''' from section "DialogGenCodeUpdated", falling back to the current position, then checks them
''' against the summed widths and heights of every screen. For example, two 1920x1080 monitors give
''' totals of 3840 and 2160, so a saved Left of 4000 becomes half the primary screen width, 960. A
''' value left of or above the primary screen's origin is moved onto that origin. FormClosed saves
''' Top and Left however the dialog closes, and OK only closes it.
''' </summary>
Public Class dlgGenCodeUpdated
    '===============================================================================
    ' Public Property 
    '===============================================================================
    Public WriteOnly Property UpdatedElements() As Integer
        Set(ByVal VaL As Integer)
            m_iCount = VaL
        End Set
    End Property
    '===============================================================================
    ' Member Variables 
    '===============================================================================
    Private m_iCount As Integer
    '===============================================================================
    ' Constructors
    '===============================================================================
    Sub New()
        Call Utils.setActiveLanguage()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    '===============================================================================
    ' Private Methods 
    '===============================================================================
    Private Sub dlgGenCodeUpdated_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iRes As Integer
        ' Restore Form position
        Me.Top = Val(GetSetting("IronPROXT-PROActiveManager", "DialogGenCodeUpdated", "Top", Me.Top))
        Me.Left = Val(GetSetting("IronPROXT-PROActiveManager", "DialogGenCodeUpdated", "Left", Me.Left))
        Me.lblInfo.Text = My.Resources.SN_PARTSUPDATED & Me.m_iCount
        iRes = 0
        Dim i As Integer
        Dim H As Integer

        '===============================================================================
        '=       CHECK Screen Boundaries
        '===============================================================================
        For i = 0 To Screen.AllScreens.Length - 1
            iRes = iRes + Screen.AllScreens(i).Bounds.Width
            H = H + Screen.AllScreens(i).Bounds.Height
        Next

        If Me.Left > iRes Then Me.Left = My.Computer.Screen.Bounds.Width / 2
        If Me.Top > H Then Me.Top = My.Computer.Screen.Bounds.Height / 2

        If Me.Left < My.Computer.Screen.Bounds.X Then Me.Left = My.Computer.Screen.Bounds.X
        If Me.Top < My.Computer.Screen.Bounds.Y Then Me.Top = My.Computer.Screen.Bounds.Y

    End Sub

    Private Sub dlgMainNumber_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call SaveSetting("IronPROXT-PROActiveManager", "DialogGenCodeUpdated", "Top", Me.Top)
        Call SaveSetting("IronPROXT-PROActiveManager", "DialogGenCodeUpdated", "Left", Me.Left)
    End Sub

    Private Sub bntOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntOK.Click
        Call Me.Close()
    End Sub


End Class
