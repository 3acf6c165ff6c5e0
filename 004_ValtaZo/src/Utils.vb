' Keeps two module-wide counters. Update locks make CanUpdate block shape updates, and global
' object locks clear the Initialize globals on the first increment and again on the last
' decrement. Also renames shapes and their links, and builds folder paths.
Option Explicit On

Imports DordaTra
Imports ICAOCommon

Module Utils
    Dim g_lHandleUpdateLocks As Integer
    Dim g_lGlobalObjectLocks As Integer

    Public Sub IncrementUpdateLocks()
        g_lHandleUpdateLocks += 1
    End Sub

    ''' <summary>
    ''' Clamps at zero, so an unmatched decrement cannot make the count negative.
    ''' </summary>
    Public Sub DecrementUpdateLocks()
        If Not (g_lHandleUpdateLocks < 1) Then
            g_lHandleUpdateLocks -= 1
        Else
            g_lHandleUpdateLocks = 0
        End If
    End Sub

    Public Function CanUpdate(ByRef pShape As Object) As Boolean
        ' And does not short-circuit, so Suppressed is read even while a lock is held.
        Return (g_lHandleUpdateLocks = 0) And (False = pShape.Suppressed)
    End Function

    Public Sub SetShapeAndLinkNames(ByRef pShape As Object, ByVal szName As String)
        ' For hole type 5 the name gets the taper prefix, and the shape and each of its links take
        ' the same name.
        If 5 = HoleConstants.nHoleType Then
            szName = My.Resources.IDS_TAPER_THREAD_PREFIX & szName
        End If
        pShape.Name = szName

        Dim nIndex As Integer
        With pShape.Links
            For nIndex = 1 To .Count
                .Item(nIndex).Name = szName
            Next
        End With
    End Sub

    Public Sub IncrementGlobalObjectLocks()
        g_lGlobalObjectLocks += 1
        If 1 = g_lGlobalObjectLocks Then
            Initialize.objAppHole = Nothing
            Initialize.objAppPage = Nothing
            Initialize.HoleVariables = Nothing
        End If
    End Sub

    Public Sub DecrementGlobalObjectLocks()
        g_lGlobalObjectLocks -= 1
        If g_lGlobalObjectLocks < 0 Then
            g_lGlobalObjectLocks = 0
        End If
        If 0 = g_lGlobalObjectLocks Then
            Initialize.objAppHole = Nothing
            Initialize.objAppPage = Nothing
            Initialize.HoleVariables = Nothing
        End If
    End Sub

    Public Function GetThreadPath() As String
        Dim szProductPath As String = Nothing
        szProductPath = Application.StartupPath
        ' Drops one trailing backslash, so a path ending in \App\ becomes one ending in \App.
        If Right(szProductPath, 1) = "\" Then
            GetThreadPath = Left(szProductPath, Len(szProductPath) - 1)
        Else
            GetThreadPath = szProductPath
        End If
    End Function

    Public Function GetCustomHoleFilePath() As String
        Dim pFrameWork As IAppFrameworkDisp = New AppFramework()
        ' Unlike GetThreadPath, this result ends in a backslash.
        Return pFrameWork.SysAppDataDir() & "\CustomHole\"
    End Function


End Module
