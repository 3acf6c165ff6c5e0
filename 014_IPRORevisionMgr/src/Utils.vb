' Reads per-user settings from the current user's registry hive and converts images to and from
' byte arrays. setActiveLanguage applies a stored culture name to the current thread's UI culture.
' The folder lookups fall back to fixed default paths, while the version lookup returns an empty
' string. The registry helpers open each key and close it before returning. Only the language
' lookup and the image conversions catch exceptions; the folder and version lookups let them
' propagate.
Imports System.IO

Module Utils
    ''' <summary>
    ''' Call this before a form's InitializeComponent so that localized resources load in the stored
    ''' culture. Any failure, such as an unrecognised culture name, is swallowed and leaves the
    ''' current culture unchanged.
    ''' </summary>
    Sub setActiveLanguage()
        Dim sLangSetting As String = ""
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
            If Not regKey Is Nothing Then
                ' GetValue returns Nothing for a missing value, and VB's string comparison treats
                ' Nothing as equal to "", so the culture is then left alone.
                sLangSetting = regKey.GetValue("Language")
                regKey.Close()
            End If

            If sLangSetting <> "" Then
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sLangSetting)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Function GetAppFolder() As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim ApplDir As String

        ' Walks down one subkey at a time, closing each parent as soon as its child is opened, so
        ' that no handle stays open on any path.
        regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software")
        ApplDir = Nothing
        If Not regKey Is Nothing Then
            Dim parentKey As Microsoft.Win32.RegistryKey = regKey
            regKey = regKey.OpenSubKey("Prirevo")
            parentKey.Close()
            If Not regKey Is Nothing Then
                parentKey = regKey
                regKey = regKey.OpenSubKey("IronPROXT")
                parentKey.Close()
                If Not regKey Is Nothing Then
                    ApplDir = regKey.GetValue("ApplDir")
                    regKey.Close()
                End If
            End If
        End If

        ' A missing key and a missing value both leave Nothing here, which compares equal to "",
        ' so either case takes the default.
        If ApplDir = "" Then
            ApplDir = "C:\IronPROXT\" ' Default Value
        End If
        GetAppFolder = ApplDir
    End Function

    Public Function GetPrefsFolder() As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim ApplDir As String = ""

        regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
        If Not regKey Is Nothing Then
            ApplDir = regKey.GetValue("PrefsDir")
            regKey.Close()

            ' Only the %APPDATA% token is expanded, to the roaming application-data folder; other
            ' environment tokens stay literal. For example, "%APPDATA%\Prefs" becomes that folder
            ' followed by "\Prefs".
            If ApplDir IsNot Nothing AndAlso ApplDir.Contains("%APPDATA%") Then
                Dim strAppData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                ApplDir = ApplDir.Replace("%APPDATA%", strAppData)
            End If
        End If

        If ApplDir = "" Then
            ApplDir = "C:\IronPROXT\Prefs" ' Default Value
        End If
        GetPrefsFolder = ApplDir
    End Function

    ''' <summary>
    ''' Reads ProductVersion from a subkey nested under a parent key of the same name. It returns ""
    ''' rather than a default when any level is missing.
    ''' </summary>
    Public Function GetIronCADVersion() As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim IronCADVersion As String = ""

        regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software")

        If Not regKey Is Nothing Then
            Dim parentKey As Microsoft.Win32.RegistryKey = regKey
            regKey = regKey.OpenSubKey("IronCAD")
            parentKey.Close()
            If Not regKey Is Nothing Then
                parentKey = regKey
                regKey = regKey.OpenSubKey("IronCAD")
                parentKey.Close()
                If Not regKey Is Nothing Then
                    IronCADVersion = regKey.GetValue("ProductVersion")
                    regKey.Close()
                End If
            End If
        End If

        GetIronCADVersion = IronCADVersion
    End Function

    Public Function ConvertImageToByteArray(imageToConvert As Image) As Byte()
        Dim bitmapArray As Byte() = Nothing
        Try
            Using memstr As MemoryStream = New MemoryStream
                ' Keeps the image's original encoding, or PNG for an image made in memory; returns
                ' Nothing on any failure, including a null image.
                Dim saveFormat As System.Drawing.Imaging.ImageFormat = imageToConvert.RawFormat
                If saveFormat.Guid = System.Drawing.Imaging.ImageFormat.MemoryBmp.Guid Then saveFormat = System.Drawing.Imaging.ImageFormat.Png
                imageToConvert.Save(memstr, saveFormat)
                bitmapArray = memstr.ToArray
            End Using
        Catch ex As Exception
            bitmapArray = Nothing
        End Try
        Return bitmapArray
    End Function

    ''' <summary>
    ''' Returns Nothing for a null array or for bytes that do not decode as an image, since every
    ''' exception is caught.
    ''' </summary>
    Public Function ConvertByteArrayToImage(byteArrayIn As Byte()) As Image
        Dim newImage As Image = Nothing
        Try
            Dim memstr As MemoryStream = New MemoryStream(byteArrayIn)
            newImage = Image.FromStream(memstr)
            ' The stream stays open for the image's lifetime, as Image.FromStream requires.
        Catch ex As Exception
            newImage = Nothing
        End Try
        Return newImage
    End Function

End Module
