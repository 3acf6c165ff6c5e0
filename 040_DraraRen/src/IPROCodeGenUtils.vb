' Reads and edits the named attributes in an element's "IPROCodeGen" attribute set: checking the
' set exists, reading, blanking or setting one value, and doing a text replace across all values.
' Each routine looks up the set through the element's AttributeMgr and treats a failed lookup as a
' missing set, which makes the routine a no-op that returns its default. The routines that write
' values then flag the element's geometry dirty and call Update on its owning scene document.
' Every exception is caught and discarded, so callers never see errors.
Option Strict Off
Option Explicit On

Imports interop.ValvaVik
Imports IPROMain.VB.NET.EventHandler
Module IPROCodeGenUtils
    ''' <summary>
    ''' Test to see if an IPROCodeGen attribute is present on the element
    ''' </summary>
    ''' <returns>True | False</returns>
    Public Function HasIPROCodeGenAttribute(cIZElement As IZElement) As Boolean
        Dim bYesNo As Boolean = False
        Dim cIZAttributeSet As IZAttributeSet = Nothing

        'Get the IPROCodeGen Attribute Set for this Instance
        Try
            ' Any failure here, including a Nothing element, leaves the set as Nothing, so the
            ' function returns False instead of throwing.
            cIZAttributeSet = cIZElement.AttributeMgr.GetAttributeSet("IPROCodeGen")
        Catch ex As Exception
        End Try

        Try
            ' The result depends only on the set existing; a set with no attributes still gives
            ' True.
            If cIZAttributeSet IsNot Nothing Then
                bYesNo = True
                Exit Try
            End If

        Catch ex As Exception

        End Try

        Return bYesNo
    End Function

    ''' <summary>
    ''' Reset IPROCodeGen Attribute Expression
    ''' </summary>
    Public Sub ClearIPROCodeGenExpression(cIZElement As IZElement, strName As String)
        Dim cIZAttributeSet As IZAttributeSet = Nothing

        'Get the IPROCodeGen Attribute Set for this Instance
        Try
            cIZAttributeSet = cIZElement.AttributeMgr.GetAttributeSet("IPROCodeGen")
        Catch ex As Exception
        End Try

        Try
            If cIZAttributeSet IsNot Nothing Then
                Dim iCntr As Integer
                Dim iItems As Integer

                iItems = cIZAttributeSet.Count
                ' Items are 1-based and scanned from last to first, so if two attributes share a
                ' name, the later one is the one affected.
                For iCntr = iItems To 1 Step -1
                    Debug.Print(cIZAttributeSet.Item(iCntr).AttributeName)
                    If cIZAttributeSet.Item(iCntr).AttributeName = strName Then
                        ' Instead of being blanked in place, the attribute is deleted and
                        ' recreated under the same name with an empty value. The loop exits
                        ' straight away because the set has just been modified.
                        cIZAttributeSet.Delete(cIZAttributeSet.Item(iCntr).AttributeName)
                        cIZAttributeSet.Add(strName, "", False)
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Grab IPROCodeGen Attribute Expression
    ''' </summary>
    Public Function GetIPROCodeGenExpression(cIZElement As IZElement, strName As String) As String
        Dim strValue As String = ""
        Dim cIZAttributeSet As IZAttributeSet = Nothing

        'Get the IPROCodeGen Attribute Set for this Instance
        Try
            cIZAttributeSet = cIZElement.AttributeMgr.GetAttributeSet("IPROCodeGen")
        Catch ex As Exception
        End Try

        Try
            If cIZAttributeSet IsNot Nothing Then
                Dim iCntr As Integer
                Dim iItems As Integer

                iItems = cIZAttributeSet.Count
                For iCntr = iItems To 1 Step -1
                    Debug.Print(cIZAttributeSet.Item(iCntr).AttributeName)
                    If cIZAttributeSet.Item(iCntr).AttributeName = strName Then
                        ' A missing set or name also returns "", which cannot be told apart from
                        ' an attribute whose value is empty.
                        strValue = cIZAttributeSet.Item(iCntr).AttributeValue
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        Return strValue

    End Function

    ''' <summary>
    ''' Define IPROCodeGen Attribute Expression
    ''' </summary>
    Public Sub SetIPROCodeGenExpression(cIZElement As IZElement, strName As String, strValue As String)
        Dim cIZAttributeSet As IZAttributeSet = Nothing

        'Get the IPROCodeGen Attribute Set for this Instance
        Try
            cIZAttributeSet = cIZElement.AttributeMgr.GetAttributeSet("IPROCodeGen")
        Catch ex As Exception
        End Try

        Try
            If cIZAttributeSet IsNot Nothing Then
                Dim iCntr As Integer
                Dim iItems As Integer

                iItems = cIZAttributeSet.Count
                For iCntr = iItems To 1 Step -1
                    Debug.Print(cIZAttributeSet.Item(iCntr).AttributeName)
                    If cIZAttributeSet.Item(iCntr).AttributeName = strName Then
                        cIZAttributeSet.Item(iCntr).AttributeValue = strValue
                        Exit For
                    End If
                Next

                ' The dirty flag and document update run even when no attribute matched strName.
                Try

                    cIZElement.SetDirtyFlag(eZDirtyFlag.Z_DIRTY_GEOMETRY)
                    Dim cIZSceneDoc As IZSceneDoc = cIZElement.OwningDoc
                    cIZSceneDoc.Update()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Small Attempt to rename IPROCodeGen Attribute Expressions in Mass (ie bend className change)
    ''' </summary>
    Public Function ReplaceTextInExpressions(cIZElement As IZElement, strTextToSearch As String, strTextToReplace As String, bCase As Boolean) As Integer
        ' Counts attributes that changed, not occurrences: a value containing the search text
        ' twice adds one.
        Dim iValueCheck As Integer = 0
        Dim cIZAttributeSet As IZAttributeSet = Nothing

        'Get the IPROCodeGen Attribute Set for this Instance
        Try
            cIZAttributeSet = cIZElement.AttributeMgr.GetAttributeSet("IPROCodeGen")
        Catch ex As Exception
        End Try

        ' Only the search text is lowered for the Contains test. Replace below then compares as text,
        ' so the lowered search still matches the value's original casing.
        If bCase = False Then
            strTextToSearch = strTextToSearch.ToLower
        End If

        Try
            If cIZAttributeSet IsNot Nothing Then
                Dim iCntr As Integer
                Dim iItems As Integer
                Dim strTest As String

                iItems = cIZAttributeSet.Count
                For iCntr = iItems To 1 Step -1
                    Debug.Print(cIZAttributeSet.Item(iCntr).AttributeName)
                    strTest = cIZAttributeSet.Item(iCntr).AttributeValue
                    If bCase = False Then
                        strTest = strTest.ToLower
                    End If
                    ' Example with bCase False, search "Bend" and replacement "Tube": the search
                    ' becomes "bend", value "MyBend_1" tests as "mybend_1", matches, and is
                    ' rewritten to "MyTube_1". An empty search text matches every value, and each
                    ' is rewritten unchanged but still counted.
                    If strTest.ToString.Contains(strTextToSearch) = True Then
                        Dim strNew As String
                        ' Start 1 and count -1 replace every occurrence. Binary comparison is
                        ' case-sensitive and Text comparison is not.
                        strNew = Replace(cIZAttributeSet.Item(iCntr).AttributeValue.ToString, strTextToSearch, strTextToReplace, 1, -1, If(bCase, Microsoft.VisualBasic.CompareMethod.Binary, Microsoft.VisualBasic.CompareMethod.Text))
                        cIZAttributeSet.Item(iCntr).AttributeValue = strNew
                        iValueCheck = iValueCheck + 1
                    End If

                Next

                Try

                    cIZElement.SetDirtyFlag(eZDirtyFlag.Z_DIRTY_GEOMETRY)
                    Dim cIZSceneDoc As IZSceneDoc = cIZElement.OwningDoc
                    cIZSceneDoc.Update()
                Catch ex As Exception

                End Try

            End If
            ' If anything inside the Try throws, control falls past this Return to End Function,
            ' so the caller gets 0 even if some values were already rewritten.
            Return iValueCheck
        Catch ex As Exception

        End Try

    End Function

End Module
