' Keeps two module-wide counters plus shape and path helpers used by the hole add-on. The
' update-lock count gates CanUpdate, so updates are refused while any IncrementUpdateLocks is
' unmatched. The global-object-lock count clears the shared objAppHole, objAppPage and
' HoleVariables references when the first lock is taken and when the last is released.
' GetThreadPath resolves the thread file directory from preferences, falling back to the
' application folder.
Option Strict Off
Option Explicit On

Imports System
Imports ICAOCommon

Module Utils
    ''' <summary>
    ''' Counts unmatched IncrementUpdateLocks calls; within this document only CanUpdate reads it.
    ''' </summary>
    Private g_lHandleUpdateLocks As Integer
    Dim g_lGlobalObjectLocks As Integer
    '****************************************************************
    '* Add an update lock.
    '****************************************************************
    Public Sub IncrementUpdateLocks()
        g_lHandleUpdateLocks = g_lHandleUpdateLocks + 1
    End Sub

    '****************************************************************
    '* Remove an update lock.
    '****************************************************************
    Public Sub DecrementUpdateLocks()
        ' Never drops below zero: an unmatched decrement leaves the count at 0 instead of going
        ' negative.
        If g_lHandleUpdateLocks >= 1 Then
            g_lHandleUpdateLocks = g_lHandleUpdateLocks - 1
        Else
            g_lHandleUpdateLocks = 0
        End If
    End Sub


    '****************************************************************
    '* Checks to see if the desired shape can be acted upon 
    '* under the current update conditions.
    '****************************************************************
    Public Function CanUpdate(ByRef pShape As Object) As Boolean
        ' Both conditions are evaluated because And does not short-circuit. A shape is updatable
        ' only when there are zero locks and Suppressed is False.
        CanUpdate = (g_lHandleUpdateLocks = 0) And (False = pShape.Suppressed)
    End Function

    '****************************************************************
    '* Sets the name of the shape and all of its links.
    '*
    '* pShape    - The shape to operate on.
    '* szName    - The name to set.
    '****************************************************************
    Public Sub SetShapeAndLinkNames(ByRef pShape As Object, ByVal szName As String)
        Dim ix As Integer
        Dim pLinks As Object

        pShape.Name = szName
        pLinks = pShape.Links

        ' The links collection is indexed from 1. When it is empty, the loop does not run and only
        ' the shape itself is renamed.
        For ix = 1 To pLinks.Count
            pLinks.Item(ix).Name = szName
        Next ix
    End Sub

    Public Sub IncrementGlobalObjectLocks()
        g_lGlobalObjectLocks = g_lGlobalObjectLocks + 1
        ' Only the 0-to-1 transition clears the globals; nested locks leave them as they are.
        If (1 = g_lGlobalObjectLocks) Then
            objAppHole = Nothing
            objAppPage = Nothing
            HoleVariables = Nothing
        End If
    End Sub

    '****************************************************************
    '* Removes one global objects lock. 
    '****************************************************************
    Public Sub DecrementGlobalObjectLocks()
        ' An unmatched call takes the count from 0 to -1, where it is clamped back to 0, and the
        ' globals are then cleared just as when the last lock is released.
        g_lGlobalObjectLocks = g_lGlobalObjectLocks - 1
        If (g_lGlobalObjectLocks < 0) Then
            g_lGlobalObjectLocks = 0 '* Violation of protocol.
        End If

        If (g_lGlobalObjectLocks = 0) Then
            objAppHole = Nothing
            objAppPage = Nothing
            HoleVariables = Nothing
        End If
    End Sub

    Public Function GetThreadPath() As String
        Dim appUtils As AppUtils

        Dim thrPath As String
        thrPath = Nothing
        appUtils = New AppUtils
        ' If the Directories section cannot be opened, thrPath stays Nothing. A failed ThreadFile
        ' read falls back to the application folder, and the blank check below covers both a
        ' Nothing and an empty stored value.
        If appUtils.RegistryPreferenceBegin("Directories") Then
            If Not appUtils.GetCommonRegistryPreferenceString("ThreadFile", thrPath) Then

                thrPath = My.Application.Info.DirectoryPath
            End If
            appUtils.RegistryPreferenceEnd()
        End If
        If String.IsNullOrWhiteSpace(thrPath) Then
            thrPath = My.Application.Info.DirectoryPath
        End If
        ' One trailing backslash is removed, so C:\Threads\ comes back as C:\Threads. A path
        ' without a trailing backslash is returned unchanged.
        If (Right(thrPath, 1) = "\") Then
            GetThreadPath = Left(thrPath, Len(thrPath) - 1)
        Else
            GetThreadPath = thrPath
        End If
        appUtils = Nothing
    End Function
End Module
