' Dialog that lets the user browse for a B-spline text file and then confirm or cancel the import.
' Browsing stores the chosen name, shows it, and raises IsFileValid so the owning code decides
' whether OK is enabled. OK and Cancel record the choice in m_bContinue before closing, and the
' caller reads Filename and NotCanceled afterwards.
Option Strict Off
Option Explicit On
Friend Class frmImportBSpline
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' FileOK is ByRef so a handler can report back whether the file is acceptable.
	''' </summary>
	Public Event IsFileValid(ByRef Filename As String, ByRef FileOK As Boolean)

    Dim m_szFilename As String
    Dim m_bContinue As Boolean


    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Dim bIsValid As Boolean


        CommonDlgOpen.DefaultExt = "txt"
        CommonDlgOpen.Filter = My.Resources.IDS_ST_DG_BSPLINE_FILE_FILTER
        CommonDlgOpen.ShowDialog()

        m_szFilename = CommonDlgOpen.FileName
        txtFilename.Text = m_szFilename
        ' Starting at False keeps OK disabled when no handler is attached or the handler leaves
        ' FileOK untouched.
        bIsValid = False

        RaiseEvent IsFileValid(m_szFilename, bIsValid)

        If bIsValid Then

            cmdOK.Enabled = True

        Else

            cmdOK.Enabled = False

        End If

        txtFilename.Focus()

    End Sub

    Public ReadOnly Property Filename() As String
        Get
            Filename = m_szFilename
        End Get
    End Property


    ''' <summary>
    ''' True only after OK was clicked. Cancel, a close with reason None, or a close before either
    ''' button leaves it False.
    ''' </summary>
    Public ReadOnly Property NotCanceled() As Boolean
        Get
            NotCanceled = m_bContinue
        End Get
    End Property


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        m_bContinue = False
        Me.Close()
    End Sub


    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        m_bContinue = True
        Me.Close()
    End Sub


    Private Sub frmImportBSpline_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        With New ICSystemUtils
            .SetDefaultSystemFont(Me, True)
        End With

        ' OK stays disabled until a browsed file passes the IsFileValid check.
        cmdOK.Enabled = False
    End Sub

    Private Sub frmImportBSpline_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason


        If UnloadMode = System.Windows.Forms.CloseReason.None Then
            m_bContinue = False
        End If
        ' Cancel is written back unchanged, so this handler never blocks the form from closing.
        eventArgs.Cancel = Cancel
    End Sub
End Class
