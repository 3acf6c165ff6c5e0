' Gives tool code one place to find the application's folders, version, program identifier and
' registry key paths, and reads preferences from the registry. The preference readers share a
' section name held in the instance. RegistryPreferenceBegin stores it, each Get…Preference call
' appends it to a base key, and RegistryPreferenceEnd clears it. Every read tries the current-user
' hive first and then the local-machine hive, so a per-user value overrides the machine-wide
' default. The Common variants use a key shared across products instead of the product key.
Option Strict Off
Option Explicit On
Imports DordaTra
<Runtime.InteropServices.Guid("E7478C34-C9D2-3D08-B794-2806D54AB9C3"), _
 Runtime.InteropServices.ProgId("ICAOCommon.AppUtils")> _
Public Class AppUtils
    ''' <summary>
    ''' True between RegistryPreferenceBegin and RegistryPreferenceEnd; it stops a second Begin from
    ''' replacing the section in use.
    ''' </summary>
    Dim m_bReadingPreferences As Boolean = False
    ''' <summary>
    ''' Appended after a backslash to every path the preference readers build; outside a Begin/End
    ''' pair it is empty, so the path ends in a bare backslash.
    ''' </summary>
    Dim m_szRegistryPrefKey As String = String.Empty

    Public ReadOnly Property SysAppDataPath() As String
        Get
            ' The trailing backslash lets callers append a file name directly; a new framework
            ' object is made on each read.
            Return (New AppFramework).SysAppDataDir + "\"
        End Get
    End Property

    Public ReadOnly Property UserAppDataPath() As String
        Get
            Return (New AppFramework).UserAppDataDir + "\"
        End Get
    End Property

    Public ReadOnly Property Path() As String
        Get
            Return App.pubGetAppPath()
        End Get
    End Property

    Public ReadOnly Property ApplicationVersion() As Double
        Get
            Return CDbl(Dialog.PRODUCT_VERSION())
        End Get
    End Property

    Public ReadOnly Property ProductInRegistryCurrentUser() As String
        Get
            ' Per-user key, kept apart for each product by the product string.
            Return "SOFTWARE\IronCAD\" + Dialog.PRODUCT_STRING()
        End Get
    End Property

    Public ReadOnly Property ProductInRegistryLocalMachine() As String
        Get
            ' Machine-wide key holding defaults, read only when the per-user read fails.
            Return "SOFTWARE\IronCAD\New User Settings\" + Dialog.PRODUCT_STRING()
        End Get
    End Property

    Public ReadOnly Property CommonInRegistryCurrentUser() As String
        Get
            ' The same path serves both hives; only the hive passed to the reader tells the two
            ' lookups apart.
            Return "SOFTWARE\IronCAD\InnovationSuite"
        End Get
    End Property

    Public ReadOnly Property CommonInRegistryLocalMachine() As String
        Get
            Return "SOFTWARE\IronCAD\InnovationSuite"
        End Get
    End Property

    Public ReadOnly Property ProgID() As String
        Get
            Return Dialog.PRODUCT_PROGID()
        End Get
    End Property

    Public ReadOnly Property CommonBinariesPath() As String
        Get
            Return App.pubGetCommonBinariesPath()
        End Get
    End Property

    Public ReadOnly Property ApplicationDataFolder() As String
        Get
            ' Comes from the .NET runtime and has no trailing backslash, unlike UserAppDataPath.
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End Get
    End Property

    Public ReadOnly Property CommonApplicationDataFolder() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        End Get
    End Property

    Public ReadOnly Property PersonalFolder() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End Get
    End Property

#Region "Preferences"

    ''' <summary>
    ''' A reader result of 0 counts as success, and the first hive that succeeds decides the result.
    ''' For example, after RegistryPreferenceBegin("Layout") the per-user path is
    ''' ProductInRegistryCurrentUser &amp; "\Layout". Returns False only when neither read returns
    ''' 0.
    ''' </summary>
    Public Function GetRegistryPreferenceString(ByVal ValueName As String, ByRef Value As String) As Boolean
        Dim oSys As New ICSystemUtils
        If (oSys.ReadRegistryStringValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER, _
                                         (ProductInRegistryCurrentUser + "\" + m_szRegistryPrefKey), _
                                         ValueName, _
                                         Value) = 0) Then
            GetRegistryPreferenceString = True
        ElseIf (oSys.ReadRegistryStringValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_LOCAL_MACHINE, _
                                             (ProductInRegistryLocalMachine + "\" + m_szRegistryPrefKey), _
                                             ValueName, _
                                             Value) = 0) Then
            GetRegistryPreferenceString = True
        Else
            GetRegistryPreferenceString = False
        End If
        oSys = Nothing
    End Function

    ''' <summary>
    ''' Same two-hive lookup as GetRegistryPreferenceString, for integer values.
    ''' </summary>
    Public Function GetRegistryPreferenceLong(ByVal ValueName As String, ByRef Value As Integer) As Boolean
        Dim oSys As New ICSystemUtils
        If (oSys.ReadRegistryLongValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER, _
                                       (ProductInRegistryCurrentUser + "\" + m_szRegistryPrefKey), _
                                       ValueName, _
                                       Value) = 0) Then
            GetRegistryPreferenceLong = True
        ElseIf (oSys.ReadRegistryLongValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_LOCAL_MACHINE, _
                                           (ProductInRegistryLocalMachine + "\" + m_szRegistryPrefKey), _
                                           ValueName, _
                                           Value) = 0) Then
            GetRegistryPreferenceLong = True
        Else
            GetRegistryPreferenceLong = False
        End If
        oSys = Nothing
    End Function


    ''' <summary>
    ''' Sections do not nest. While one is open, a further call returns False and leaves it in
    ''' place, so each successful call must be paired with RegistryPreferenceEnd before another
    ''' section can be opened.
    ''' </summary>
    Public Function RegistryPreferenceBegin(ByVal Section As String) As Boolean
        RegistryPreferenceBegin = True
        If Not m_bReadingPreferences Then
            m_szRegistryPrefKey = Section
            m_bReadingPreferences = True
        Else
            RegistryPreferenceBegin = False
        End If
    End Function

    Public Sub RegistryPreferenceEnd()
        ' Clearing the section sends later reads back to the base keys and lets
        ' RegistryPreferenceBegin succeed again.
        m_szRegistryPrefKey = String.Empty
        m_bReadingPreferences = False
    End Sub

    ''' <summary>
    ''' Like GetRegistryPreferenceString, but both lookups use the shared common key with the
    ''' current section.
    ''' </summary>
    Public Function GetCommonRegistryPreferenceString(ByVal ValueName As String, ByRef Value As String) As Boolean
        Dim oSys As New ICSystemUtils
        If (oSys.ReadRegistryStringValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER, _
                                         (CommonInRegistryCurrentUser + "\" + m_szRegistryPrefKey), _
                                         ValueName, _
                                         Value) = 0) Then
            GetCommonRegistryPreferenceString = True
        ElseIf (oSys.ReadRegistryStringValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_LOCAL_MACHINE, _
                                             (CommonInRegistryLocalMachine + "\" + m_szRegistryPrefKey), _
                                             ValueName, _
                                             Value) = 0) Then
            GetCommonRegistryPreferenceString = True
        Else
            GetCommonRegistryPreferenceString = False
        End If
        oSys = Nothing
    End Function

    ''' <summary>
    ''' Integer counterpart of GetCommonRegistryPreferenceString, with the same per-user then
    ''' machine-wide order.
    ''' </summary>
    Public Function GetCommonRegistryPreferenceLong(ByVal ValueName As String, ByRef Value As Integer) As Boolean
        Dim oSys As New ICSystemUtils
        If (oSys.ReadRegistryLongValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER, _
                                       (CommonInRegistryCurrentUser + "\" + m_szRegistryPrefKey), _
                                       ValueName, _
                                       Value) = 0) Then
            GetCommonRegistryPreferenceLong = True
        ElseIf (oSys.ReadRegistryLongValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_LOCAL_MACHINE, _
                                           (CommonInRegistryLocalMachine + "\" + m_szRegistryPrefKey), _
                                           ValueName, _
                                           Value) = 0) Then
            GetCommonRegistryPreferenceLong = True
        Else
            GetCommonRegistryPreferenceLong = False
        End If
        oSys = Nothing
    End Function

#End Region

End Class
