' Reads one string value from the Windows registry through the Microsoft.Win32 registry classes.
' The caller gives the root as a Win32 HKEY number, and the module maps it to the matching
' Registry root key. ReadRegValue reports failure through a ByRef code instead of an exception,
' and it returns String.Empty on every failure path.
Option Strict Off
Option Explicit On 
Module Module1

    Public Const COLOR_GREYED As Integer = 10592673
    Public Const COLOR_WHITE As Integer = &H80000005
    Public Const MAX_PATH As Short = 256
    Public Const ERROR_SUCCESS As Integer = 0
    Public Const ERROR_ERROR As Integer = 1
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_DYN_DATA As Integer = &H80000006
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002

    Public Const REG_DWORD As Integer = 4
    Public Const REG_SZ As Integer = 1

    ''' <summary>
    ''' Returns String.Empty both for a missing value name, through the GetValue default, and on
    ''' failure, so callers must check lngError to tell the two apart. A non-string value, such as a
    ''' DWORD, is converted to its text.
    ''' </summary>
    Public Function ReadRegValue(ByVal lRoot As Integer, ByVal sSubKey As String, ByVal sValueName As String, ByRef lngError As Integer) As String
        ' Reset first so that a code left from an earlier call does not survive a successful read.
        lngError = ERROR_SUCCESS
        Dim key As Microsoft.Win32.RegistryKey
        Dim retValue As String = String.Empty

        Try
            'Get Root Key
            key = GetregistryKeyByRoot(lRoot)
            If Not (key Is Nothing) Then
                'Open sub key
                Dim sk As Microsoft.Win32.RegistryKey = key.OpenSubKey(sSubKey)
                If Not (sk Is Nothing) Then
                    'read value
                    retValue = CType(sk.GetValue(sValueName, String.Empty), String)
                    'close key
                    sk.Close()
                Else
                    lngError = ERROR_ERROR
                End If
            Else
                lngError = ERROR_ERROR
            End If
        Catch ex As Exception
            lngError = ERROR_ERROR
        End Try

        Return retValue
    End Function

    ''' <summary>
    ''' Any number outside the four cases, such as &amp;H80000003, yields Nothing, which
    ''' ReadRegValue reports as ERROR_ERROR. The returned root keys are shared and are never closed
    ''' here.
    ''' </summary>
    Private Function GetregistryKeyByRoot(ByVal root As Integer) As Microsoft.Win32.RegistryKey
        Dim keyValue As Microsoft.Win32.RegistryKey

        Select Case root
            Case HKEY_CLASSES_ROOT
                keyValue = Microsoft.Win32.Registry.ClassesRoot
            Case HKEY_CURRENT_USER
                keyValue = Microsoft.Win32.Registry.CurrentUser
            Case HKEY_LOCAL_MACHINE
                keyValue = Microsoft.Win32.Registry.LocalMachine
            Case HKEY_DYN_DATA
                keyValue = Microsoft.Win32.Registry.DynData
            Case Else
                keyValue = Nothing
        End Select

        Return keyValue
    End Function
End Module
