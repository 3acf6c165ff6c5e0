' Gathers Windows helpers used by forms and other components. It covers registry reads and writes
' through a Registry helper, file checks, locale-based font replacement, UI culture setup, OS
' detection and user identity. The registry methods that take an ICRegistryKeys value translate it
' with MapRegistryKey, call Registry, and return the error code it reports. The font code ties
' SystemDefaultLCID, DefaultSystemFont and SetDefaultSystemFont together: fonts change only on
' non-English systems, and the cloned default font is disposed afterwards.
Imports System.Threading
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing


<ProgId("ICAOCommon.ICSystemUtils"), _
Guid("7193EDD1-9726-3CF2-ADD4-1EA5F643D436")> _
Public Class ICSystemUtils
    ''' <summary>
    ''' These small numbers are not registry handles. MapRegistryKey turns them into the predefined
    ''' root-key values before any Registry call.
    ''' </summary>
    Public Enum ICRegistryKeys
        ICRegistry_HKEY_CLASSES_ROOT = 1
        ICRegistry_HKEY_LOCAL_MACHINE
        ICRegistry_HKEY_CURRENT_USER
        ICRegistry_LOCAL_MACHINE = ICRegistry_HKEY_LOCAL_MACHINE
        CurrentUser = ICRegistry_HKEY_CURRENT_USER
    End Enum

    ''' <summary>
    ''' Locale identifiers compared with the result of GetSystemDefaultLCID.
    ''' </summary>
    Public Enum ICSystemLCIDs
        LCID_English = 1033
        LCID_Japanese = 1041
    End Enum

    Public Enum ICOperatingSystems
        ICOS_Unknown = 0
        ICOS_Windows31 = 1
        ICOS_Windows95 = 2
        ICOS_Windows98 = 3
        ICOS_WindowsNT4 = 4
        ICOS_Windows2000 = 5
        ICOS_WindowsXP = 6
        ICOS_Windows2003 = 7
    End Enum


    ''' <summary>
    ''' Returns the system locale rather than the current user's.
    ''' </summary>
    <DllImport("kernel32.dll")> _
    Private Shared Function GetSystemDefaultLCID() As Integer
    End Function

    ''' <summary>
    ''' A value outside the three handled cases falls through with the function's default result of
    ''' 0.
    ''' </summary>
    Private Function MapRegistryKey(ByVal pKey As ICRegistryKeys) As Integer
        Select Case pKey
            Case ICRegistryKeys.ICRegistry_HKEY_CLASSES_ROOT
                MapRegistryKey = &H80000000
            Case ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER
                MapRegistryKey = &H80000001
            Case ICRegistryKeys.ICRegistry_HKEY_LOCAL_MACHINE
                MapRegistryKey = &H80000002
        End Select
    End Function

    Private Const DEFAULT_GUI_FONT As Short = 17
    Private Const LOGPIXELSY As Short = 90
    Private Const MAX_PATH As Short = 260
    Private Const OF_EXIST As Short = &H4000S

    Private Const VER_PLATFORM_WIN32s As Short = 0
    Private Const VER_PLATFORM_WIN32_NT As Short = 2
    Private Const VER_PLATFORM_WIN32_WINDOWS As Short = 1
    Private Const CSDVERSION_BUFFER_SIZE As Short = 128

    Private Const LANGUAGE_ENGLISH As Short = 1033
    Private Const LANGUAGE_JAPANESE As Short = 1041


    ''' <summary>
    ''' Only hyphen and space start a new word, so a domain backslash or a dot does not.
    ''' </summary>
    Private Function IsInitialDeliminator(ByVal szCharacter As String) As Boolean
        IsInitialDeliminator = (szCharacter = "-") Or (szCharacter = " ")
    End Function


    ''' <summary>
    ''' Unlike the methods below, this passes lKey to Registry unchanged, so the caller must supply
    ''' the raw root-key value.
    ''' </summary>
    Public Function ReadRegistryValue(ByVal lKey As Integer, _
        ByVal sSubKey As String, _
        ByVal sValueName As String, _
        ByRef lError As Integer) As String

        ReadRegistryValue = Registry.ReadRegValue(lKey, sSubKey, sValueName, _
            lError)
    End Function

    ''' <summary>
    ''' The error code comes back only through lError, which stays 0 unless SetNewValue sets it.
    ''' </summary>
    Public Function SetRegistryStringValue(ByVal lRootKey As ICRegistryKeys, _
        ByVal sSubKey As String, _
        ByVal sValueName As String, _
        ByVal sValue As String) As Integer

        Dim lError As Integer

        Registry.SetNewValue(MapRegistryKey(lRootKey), sSubKey, 1, _
            sValueName, sValue, lError)

        SetRegistryStringValue = lError
    End Function

    ''' <summary>
    ''' pValue receives whatever ReadRegValue returns, even when the returned code is nonzero.
    ''' </summary>
    Public Function ReadRegistryStringValue(ByVal lRootKey As ICRegistryKeys, _
        ByVal sSubKey As String, _
        ByVal sValueName As String, _
        ByRef pValue As String) As Integer

        Dim lError As Integer = 0

        pValue = Registry.ReadRegValue(MapRegistryKey(lRootKey), sSubKey, _
            sValueName, lError)

        ReadRegistryStringValue = lError
    End Function

    ''' <summary>
    ''' Example: a stored "42" sets pValue to 42 and returns 0, while "" or "abc" returns 1 and
    ''' leaves pValue unchanged.
    ''' </summary>
    Public Function ReadRegistryLongValue(ByVal lRootKey As ICRegistryKeys, _
        ByVal sSubKey As String, _
        ByVal sValueName As String, _
        ByRef pValue As Integer) As Integer

        Dim lError As Integer = 0
        Dim sResult As String

        sResult = Registry.ReadRegValue(MapRegistryKey(lRootKey), sSubKey, _
            sValueName, lError)

        ' Conversion is tried only after a successful read. A nonzero Registry error is returned
        ' as is and pValue is not touched.
        If lError = 0 Then
            If String.Empty <> sResult Then
                If IsNumeric(sResult) = True Then
                    ' CInt rounds fractional text to the nearest even integer, so "2.5" gives 2.
                    ' Numeric text outside the Integer range throws an OverflowException.
                    pValue = CInt(sResult)
                Else
                    lError = 1
                End If
            Else
                lError = 1
            End If
        End If

        ReadRegistryLongValue = lError
    End Function

    Public Function SetRegistryLongValue(ByVal lRootKey As ICRegistryKeys, _
        ByVal sSubKey As String, _
        ByVal sValueName As String, _
        ByVal pValue As Integer) As Integer

        Dim lError As Integer = 0

        ' The integer is sent as text through CStr, with a different type code than the one
        ' SetRegistryStringValue passes.
        Registry.SetNewValue(MapRegistryKey(lRootKey), sSubKey, 4, _
            sValueName, CStr(pValue), lError)

        SetRegistryLongValue = lError
    End Function

    Public Function DoesFileExist(ByVal Filename As String) As Boolean
        Dim oFileInfo As System.IO.FileInfo
        oFileInfo = New System.IO.FileInfo(Filename)
        ' FileInfo.Exists is False for a path that names a directory.
        DoesFileExist = oFileInfo.Exists
    End Function

    ''' <summary>
    ''' bKeepProperties True applies the system font's own style, and False keeps each control's
    ''' existing bold or italic style on the system typeface.
    ''' </summary>
    Public Sub SetDefaultSystemFont(ByRef objForm As Form, ByVal bKeepProperties As Boolean)
        Dim objControl As Control
        Dim objOldFont As Font
        Dim objNewFont As Font
        Dim objSysDefaultFont As Font

        ' Only change fonts when the system language is not English
        If SystemDefaultLCID() <> LANGUAGE_ENGLISH Then
            objSysDefaultFont = DefaultSystemFont

            ' Set form's font accordingly
            objOldFont = objForm.Font
            If bKeepProperties = True Then
                objNewFont = New Font(objSysDefaultFont, objSysDefaultFont.Style)

            Else
                objNewFont = New Font(objSysDefaultFont, objOldFont.Style)

            End If
            objForm.Font = objNewFont

            ' Update all child controls
            For Each objControl In objForm.Controls
                ' Label controls can not be assigned null font settings,
                ' so filter them out
                If Not objControl.Font Is Nothing Then
                    objOldFont = objControl.Font
                    If bKeepProperties = True Then
                        objNewFont = New Font(objSysDefaultFont, objSysDefaultFont.Style)

                    Else
                        objNewFont = New Font(objSysDefaultFont, objOldFont.Style)

                    End If
                    objControl.Font = objNewFont

                End If
            Next objControl

            ' The clone from DefaultSystemFont belongs to this method. Each new Font is built from
            ' it, so it is released only after the loop.
            objSysDefaultFont.Dispose()
            objSysDefaultFont = Nothing

            ' Resets the VB Err object so no stale error state is left for callers that check Err.
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Affects only the calling thread's UI culture. An unrecognised language name makes the
    ''' CultureInfo constructor throw, and an empty name returns False with the culture unchanged.
    ''' </summary>
    Public Shared Function SetUiCulture() As Boolean
        Dim frameworkAppObject As DordaTra.IAppFrameworkDisp
        frameworkAppObject = New DordaTra.AppFrameworkClass

        Dim name As String = frameworkAppObject.CurrentLangName
        If Not String.IsNullOrEmpty(name) Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(name)
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function GetDecimalPoint() As String
        ' Reads CurrentCulture, not CurrentUICulture, so SetUiCulture does not change the
        ' separator returned here.
        Return Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Function

    ''' <summary>
    ''' Maps platform and version numbers to the enum. For example, NT 5.1 gives ICOS_WindowsXP,
    ''' 4.10 on the Windows 9x platform gives ICOS_Windows98, and NT 6.x or later gives
    ''' ICOS_Unknown.
    ''' </summary>
    Public ReadOnly Property OperatingSystem() As ICOperatingSystems
        Get
            Select Case System.Environment.OSVersion.Platform
                Case PlatformID.Win32S
                    OperatingSystem = ICOperatingSystems.ICOS_Windows31
                Case PlatformID.Win32Windows
                    Select Case System.Environment.OSVersion.Version.Minor
                        Case 0
                            OperatingSystem = ICOperatingSystems.ICOS_Windows95
                        Case 10
                            OperatingSystem = ICOperatingSystems.ICOS_Windows98
                        Case Else
                            OperatingSystem = ICOperatingSystems.ICOS_Unknown
                    End Select
                Case PlatformID.Win32NT
                    Select Case System.Environment.OSVersion.Version.Major
                        Case 4
                            OperatingSystem = ICOperatingSystems.ICOS_WindowsNT4
                        Case 5
                            ' NT 5 with a minor version above 2 matches nothing here, so the
                            ' property keeps its default of 0, ICOS_Unknown.
                            Select Case System.Environment.OSVersion.Version.Minor
                                Case 0
                                    OperatingSystem = ICOperatingSystems.ICOS_Windows2000
                                Case 1
                                    OperatingSystem = ICOperatingSystems.ICOS_WindowsXP
                                Case 2
                                    OperatingSystem = ICOperatingSystems.ICOS_Windows2003
                            End Select
                        Case Else
                            OperatingSystem = ICOperatingSystems.ICOS_Unknown
                    End Select
                Case Else
                    OperatingSystem = ICOperatingSystems.ICOS_Unknown
            End Select
        End Get
    End Property

    Public ReadOnly Property UserName() As String
        Get
            Dim lpBuffer As String = String.Empty
            Dim myName As System.Security.Principal.WindowsIdentity
            Try
                myName = System.Security.Principal.WindowsIdentity.GetCurrent()
                lpBuffer = myName.Name

            Catch ex As Exception

            End Try

            UserName = lpBuffer
        End Get
    End Property

    ''' <summary>
    ''' Takes the first character of each run of characters between delimiters. For "CORP\jane doe"
    ''' the result is "Cd", because the domain prefix counts as the first word.
    ''' </summary>
    Public ReadOnly Property UserInitials() As String
        Get
            Dim lngCharacterCount As Integer
            Dim szCurrentCharacter As String
            Dim bIsWordBeginning As Boolean
            Dim szUserInitials As String = String.Empty
            Dim szUserName As String
            szUserName = UserName
            bIsWordBeginning = True

            For lngCharacterCount = 1 To Len(szUserName)
                szCurrentCharacter = Mid(szUserName, lngCharacterCount, 1)

                If IsInitialDeliminator(szCurrentCharacter) = True Then
                    bIsWordBeginning = True
                Else
                    If bIsWordBeginning = True Then
                        szUserInitials = szUserInitials & szCurrentCharacter
                        bIsWordBeginning = False
                    End If
                End If
            Next lngCharacterCount

            UserInitials = szUserInitials
        End Get

    End Property

    Public ReadOnly Property SystemDefaultLCID() As Integer
        Get
            SystemDefaultLCID = GetSystemDefaultLCID()
        End Get
    End Property

    ''' <summary>
    ''' Returns a new clone on each call, so the caller owns it and should dispose it.
    ''' </summary>
    Public ReadOnly Property DefaultSystemFont() As Font
        Get
            DefaultSystemFont = CType(SystemFonts.DefaultFont.Clone(), Font)
        End Get
    End Property

    ''' <summary>
    ''' Any exception from Environ, such as one raised for an empty variable name, is turned into an
    ''' empty string.
    ''' </summary>
    Public ReadOnly Property EnvironmentVariable(ByVal Variable As String) As String
        Get
            Try
                EnvironmentVariable = Environ(Variable)
            Catch ex As Exception
                EnvironmentVariable = String.Empty
            End Try
        End Get
    End Property

End Class
