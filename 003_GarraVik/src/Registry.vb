''' <summary>
''' Reads registry values by passing the root key, subkey and value name to
''' ICAOCommon.ICSystemUtils.ReadRegistryValue. It returns that string, and the error code comes
''' back through lngError.
''' </summary>
Module Registry

    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public Const HKEY_DYN_DATA As Integer = &H80000006

    Public Function ReadRegValue(ByVal lRoot As Integer, ByVal sSubKey As String, ByVal sValueName As String, ByRef lngError As Integer) As String

        Dim objRegistry As New ICAOCommon.ICSystemUtils

        ReadRegValue = objRegistry.ReadRegistryValue(lRoot, sSubKey, sValueName, lngError)

        objRegistry = Nothing

    End Function
End Module
