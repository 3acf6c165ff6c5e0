' Stand-in for the licence library IPROMain, which is not available here. It refuses every licence: no
' key, licence file, date or setting passes it. Unless SilentMode is set, each check shows a dialog that
' says the licence was refused and why. Written from the calls of the parts that use it.
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class IPROLic

    ''' <summary>
    ''' Results of VerifyIronCADAddInLicense. NoValidLicense is the only one this stand-in returns; the
    ''' others are the licence types the callers accept.
    ''' </summary>
    Public Enum LicenseAddinType
        NoValidLicense = 0
        LicenseTypeAddinPro = 1
        LicenseTypeAdminProActive = 2
        VSV_EXE_AUTHORIZED = 3
        VSV_TRIAL_AUTHORIZED = 4
        LIC_IRONCAD_ADDIN_IPRO_MASTER = 5
        LIC_IRONCAD_ADDIN_IPRO_LIBRARY = 6
        LICENSE_STANDARD = 7
        LICENSE_EVALUATION = 8
        ValidIPROEvalLicense = 9
        ValidIPROStaffLicense = 10
    End Enum

    Private Const LICENSE_FILE_NAME As String = "IronPROXT.lic"
    Private Const DIALOG_TITLE As String = "Licence"

    ''' <summary>True: the checks show no dialog.</summary>
    Public Property SilentMode As Boolean = False

    ''' <summary>First field of the licence read; empty, as no licence is ever accepted.</summary>
    Public ReadOnly Property Field1 As String = ""

    Public Sub New()
    End Sub

    ''' <summary>oApplication: the host application; nothing is granted through it.</summary>
    Public Sub New(ByVal oApplication As Object)
    End Sub

    ''' <summary>
    ''' True when the installation is licensed through the host (add-in version): that is, when the
    ''' application folder holds no licence file of its own.
    ''' </summary>
    Public Function IsIronCADAddinVersion() As Boolean
        Return Not File.Exists(Path.Combine(LocalPath(GetAppFolder()), LICENSE_FILE_NAME))
    End Function

    ''' <summary>
    ''' Asks for the add-in licence granted through the host application. Always refused:
    ''' returns NoValidLicense.
    ''' </summary>
    Public Function VerifyIronCADAddInLicense(ByVal oApplication As Object) As LicenseAddinType
        Dim sReason As String
        If oApplication Is Nothing Then
            sReason = "No host application was given to grant the add-in licence."
        Else
            sReason = "The host application granted no add-in licence."
        End If
        Refuse(sReason)
        Return LicenseAddinType.NoValidLicense
    End Function

    ''' <summary>
    ''' Checks the licence file. Always refused: returns 0 and sets ErrorDays to 0, so no result minus
    ''' ErrorDays is ever the value a valid licence gives.
    ''' </summary>
    Public Function verifyLicense(ByVal LicenseFile As String, Optional ByVal Key As String = "", Optional ByRef ErrorDays As Long = 0) As Long
        ErrorDays = 0
        Refuse(FileState(LicenseFile) & " It is not accepted.")
        Return 0
    End Function

    ''' <summary>Shows the licence information of the product: title, version, licence file and state.</summary>
    Public Sub showInformations(ByVal LicenseFile As String, ByVal ProductTitle As String, ByVal ProductVersion As String)
        Dim sText As String = ProductTitle & " " & ProductVersion & Environment.NewLine & Environment.NewLine &
            FileState(LicenseFile) & Environment.NewLine & Environment.NewLine &
            "No valid licence: every licence is refused."
        MessageBox.Show(sText, DIALOG_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Refuse(ByVal sReason As String)
        If SilentMode Then Exit Sub
        MessageBox.Show("The licence was refused." & Environment.NewLine & sReason, DIALOG_TITLE,
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Shared Function FileState(ByVal LicenseFile As String) As String
        If String.IsNullOrEmpty(LicenseFile) Then Return "No licence file was given."
        If File.Exists(LocalPath(LicenseFile)) Then Return "Licence file: " & LicenseFile & "."
        Return "Licence file not found: " & LicenseFile & "."
    End Function

    ''' <summary>The callers build paths with backslashes; this machine may use another separator.</summary>
    Private Shared Function LocalPath(ByVal sPath As String) As String
        Return sPath.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>The application folder, as the parts read it: HKCU\Software\Prirevo\IronPROXT, ApplDir.</summary>
    Private Shared Function GetAppFolder() As String
        Using oKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Prirevo\IronPROXT")
            Dim sFolder As String = Nothing
            If oKey IsNot Nothing Then sFolder = TryCast(oKey.GetValue("ApplDir"), String)
            If String.IsNullOrEmpty(sFolder) Then sFolder = "C:\IronPROXT\"
            Return sFolder
        End Using
    End Function

End Class
