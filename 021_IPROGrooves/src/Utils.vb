''' <summary>
''' The IronPROXT settings the groove tool reads: the user's language and the application folder
''' (HKCU\Software\Prirevo\IronPROXT).
''' </summary>
Module Utils

    ''' <summary>
    ''' Leaves the current UI culture when the Language value is missing or empty; errors such as an
    ''' unknown culture name are ignored.
    ''' </summary>
    Sub setActiveLanguage()
        Dim sLangSetting As String = ""
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Prirevo\IronPROXT\")
            If Not regKey Is Nothing Then
                sLangSetting = regKey.GetValue("Language")
            End If

            If sLangSetting <> "" Then
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sLangSetting)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Function GetAppFolder() As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim ApplDir As String = Nothing

        regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Prirevo\IronPROXT")
        If Not regKey Is Nothing Then
            ApplDir = regKey.GetValue("ApplDir")
        End If

        ' A missing ApplDir value takes the default folder.
        If ApplDir = "" Then
            ApplDir = "C:\IronPROXT\" ' Default Value
        End If
        GetAppFolder = ApplDir
    End Function

End Module
