' Reads a single registry value as a string by passing one of the root key constants defined here,
' plus a subkey and a value name, to a helper object.
Option Explicit On
Module Registry
    ' *** Public constants ***
    Public Const HKEY_CLASSES_ROOT = &H80000000

    Public Const HKEY_CURRENT_USER = &H80000001
    Public Const HKEY_DYN_DATA = &H80000006
    Public Const HKEY_LOCAL_MACHINE = &H80000002

    Public Function ReadRegValue(ByVal lRoot As Integer, ByVal sSubKey As String, _
            ByVal sValueName As String, ByRef lngError As Integer) As String
        ' A new helper is created on every call and released afterwards, so no state carries over
        ' between reads.
        Dim lpStorage As ICAOCommon.ICSystemUtils = New ICAOCommon.ICSystemUtils
        ReadRegValue = lpStorage.ReadRegistryValue(lRoot, sSubKey, sValueName, lngError)
        lpStorage = Nothing
    End Function
End Module
