' Wraps .NET registry access behind integer hive codes and an error-code ByRef parameter, so
' callers never see exceptions. ReadRegValue and SetNewValue both map the hive code through
' GetregistryKeyByRoot, then open or create the subkey. An unknown hive, a missing subkey or any
' exception sets lngError to ERROR_ERROR, so callers must check it after each call.
Imports System
Imports Microsoft.Win32
Imports System.Drawing.Color



Module Registry
    ' The follwoing constants define the error codes and the main registry hives:

    Public Const ERROR_SUCCESS = 0
    Public Const ERROR_ERROR = 1

    Public Const HKEY_CLASSES_ROOT = &H80000000
    Public Const HKEY_CURRENT_USER = &H80000001
    ''' <summary>
    ''' GetregistryKeyByRoot has no case for this hive, so passing it always yields ERROR_ERROR.
    ''' </summary>
    Public Const HKEY_DYN_DATA = &H80000006
    Public Const HKEY_LOCAL_MACHINE = &H80000002

    ' The following constants define the value types accepted by SetNewValue.
    Public Const REG_DWORD = 4
    Public Const REG_SZ = 1

    Public Function ReadRegValue(lRoot As Integer, sSubKey As String, sValueName As String, ByRef lngError As Integer) As String
        Dim subKey As RegistryKey
        Dim registrykey As RegistryKey
        lngError = ERROR_SUCCESS
        Dim strValue As String = String.Empty
        Try
            ' specify the root and open the subkey
            registrykey = GetregistryKeyByRoot(lRoot)
            If Not registrykey Is Nothing Then
                subKey = registrykey.OpenSubKey(sSubKey)
                If Not subKey Is Nothing Then
                    ' A missing value returns the String.Empty default and still reports
                    ' ERROR_SUCCESS; a DWORD value comes back as its decimal text through CStr.
                    strValue = CStr(subKey.GetValue(sValueName, String.Empty))
                    subKey.Close()
                Else
                    lngError = ERROR_ERROR
                End If
            Else
                lngError = ERROR_ERROR
            End If
        Catch ex As Exception
            lngError = ERROR_ERROR
        End Try
        Return strValue
    End Function

    Public Sub SetNewValue(lRoot As Integer, sSubKey As String, lType As Integer, sValueName As String, sValue As String, ByRef lngError As Integer)
        lngError = ERROR_SUCCESS
        Dim regkey As RegistryKey
        Dim subKey As RegistryKey
        Try
            ' Specify the root and open the subkey
            regkey = GetregistryKeyByRoot(lRoot)
            If Not regkey Is Nothing Then
                ' CreateSubKey creates any missing path and opens it writable, so writing does not
                ' need the subkey to exist.
                subKey = regkey.CreateSubKey(sSubKey)
                If Not subKey Is Nothing Then
                    Try
                    ' Any lType other than REG_SZ or REG_DWORD writes nothing but still reports
                    ' success.
                    Select Case lType
                        Case REG_SZ 'String value
                            subKey.SetValue(sValueName, sValue)
                        Case REG_DWORD 'DWord value
                            ' Non-numeric text such as "abc" makes CType throw; Finally still
                            ' closes the key and the outer Catch sets ERROR_ERROR.
                            subKey.SetValue(sValueName, CType(sValue, Integer))
                    End Select
                    Finally
                        subKey.Close()
                    End Try
                Else
                    lngError = ERROR_ERROR
                End If
            Else
                lngError = ERROR_ERROR
            End If
        Catch ex As Exception
            lngError = ERROR_ERROR
        End Try
    End Sub

    ''' <summary>
    ''' Returns the shared base keys, which callers never close; other codes return Nothing, which
    ''' callers report as an error.
    ''' </summary>
    Private Function GetregistryKeyByRoot(root As Integer) As RegistryKey
        Select Case root
            Case HKEY_CLASSES_ROOT
                Return Microsoft.Win32.Registry.ClassesRoot
            Case HKEY_CURRENT_USER
                Return Microsoft.Win32.Registry.CurrentUser
            Case HKEY_LOCAL_MACHINE
                Return Microsoft.Win32.Registry.LocalMachine
            Case Else
                Return Nothing
        End Select
    End Function


End Module
