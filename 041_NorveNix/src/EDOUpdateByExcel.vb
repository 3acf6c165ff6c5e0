' Gives shapes two context-menu commands tied to spreadsheet files named in parameter expressions:
' 100 opens each referenced file, and 200 asks the active document to update from them.
' OnPopupMenu inserts both IDs for shape selections, and OnMenuCommand dispatches on the same IDs.
' GetExcelFilesInParameters scans the element's parameters, takes the first quoted text from each
' expression containing "excel", and returns the distinct paths. When no path is found it returns
' Nothing, and command 100 then removes this extension object from the element. Load and Save only
' release the stream's COM wrapper.
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Windows.Forms

Imports interop
Imports interop.ValvaVik

''' <summary>
''' The ProgId below is the same string that OnMenuCommand passes to RemoveExtensionObject, so
''' renaming one requires renaming the other.
''' </summary>
<Guid("C82C3B8E-0AB4-42FF-A289-2FBD072E61C0")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("IPROActivePart.EDOUpdateByExcel")> _
Public Class EDOUpdateByExcel
    Implements IZExtensionDataObject
    Implements IZEDOSelectionCallback
    Implements IZEDOInteractionCallback
    Implements interop.ValvaVik.IPersistStream

    Sub GetClassID(ByRef pClassID As System.Guid) Implements interop.ValvaVik.IPersistStream.GetClassID
        Throw New NotImplementedException
    End Sub

    Sub GetSizeMax(ByRef pcbSize As interop.ValvaVik._ULARGE_INTEGER) Implements interop.ValvaVik.IPersistStream.GetSizeMax
        Throw New NotImplementedException
    End Sub

    Sub IsDirty() Implements interop.ValvaVik.IPersistStream.IsDirty
        Throw New NotImplementedException
    End Sub

#Region " IZExtensionDataObject Implementation "

    ReadOnly Property Description() As String Implements ValvaVik.IZExtensionDataObject.Description
        Get
            Return "EDO for NorveNix"
        End Get
    End Property

    ReadOnly Property Developer() As String Implements ValvaVik.IZExtensionDataObject.Developer
        Get
            Return "Prirevo Srl"
        End Get
    End Property

    ReadOnly Property Name() As String Implements ValvaVik.IZExtensionDataObject.Name
        Get
            Return "EDOUpdateByExcel"
        End Get
    End Property

    Sub OnDeselect(piElement As interop.ValvaVik.IZElement, ByRef pvbOverride As Boolean) Implements interop.ValvaVik.IZEDOSelectionCallback.OnDeselect
        Throw New NotImplementedException
    End Sub

    Sub OnInitialized(piElement As interop.ValvaVik.IZElement) Implements interop.ValvaVik.IZExtensionDataObject.OnInitialized
    End Sub

    Sub OnLoadCompleted(piElement As interop.ValvaVik.IZElement) Implements interop.ValvaVik.IZExtensionDataObject.OnLoadCompleted
    End Sub

    Sub OnSelect(piElement As interop.ValvaVik.IZElement, ByRef pvbOverride As Boolean) Implements interop.ValvaVik.IZEDOSelectionCallback.OnSelect
        Throw New NotImplementedException
    End Sub

#End Region

    Private Sub _IPersist_GetClassID(ByRef pClassID As System.Guid) Implements interop.ValvaVik.IPersist.GetClassID
        Throw New NotImplementedException
    End Sub

    ' IPersistStream Interface implementation
    Sub Load(ByVal pstm As interop.ValvaVik.IStream) Implements interop.ValvaVik.IPersistStream.Load
        ' Only the stream's COM wrapper is released; no data is read.
        If System.Runtime.InteropServices.Marshal.IsComObject(pstm) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pstm)
    End Sub

    Sub Save(ByVal pstm As interop.ValvaVik.IStream, ByVal fClearDirty As Integer) Implements interop.ValvaVik.IPersistStream.Save
        If System.Runtime.InteropServices.Marshal.IsComObject(pstm) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pstm)
    End Sub

    ''' <summary>
    ''' Costruisce il menu Contestuale
    ''' </summary>
    Public Sub OnPopupMenu(ByVal piElement As IZElement, ByVal lHWND As Long, ByVal lClientX As Integer, ByVal lClientY As Integer, ByVal eSelType As ValvaVik.eZSubSelectionType, ByVal piMenu As ValvaVik.ZMenu, ByRef pvbOverride As Boolean) Implements IZEDOInteractionCallback.OnPopupMenu
        '2) Solo su Shape vs Shape Child
        If (eSelType = eZSubSelectionType.Z_SELECT_SHAPE) And (eSelType <> eZSubSelectionType.Z_SELECT_CHILD_ATTACHMENTPT) Then
            ' The entries are added only for a shape selection. IDs 100 and 200 must stay in step
            ' with the Case labels in OnMenuCommand.
            Dim miMenuItem As IZMenuEntry
            miMenuItem = piMenu.InsertMenuItem(-1, 100, eZMenuEntryType.Z_ENTRY_STRING)
            miMenuItem.Text = My.Resources.SN_OPENEXCELPARAMFILE
            miMenuItem.Description = My.Resources.SN_OPENEXCELPARAMFILE
            miMenuItem = piMenu.InsertMenuItem(-1, 200, eZMenuEntryType.Z_ENTRY_STRING)
            miMenuItem.Text = My.Resources.SN_UPDATEEXCELPARAMETERS
            miMenuItem.Description = My.Resources.SN_UPDATEEXCELPARAMETERS
        End If
    End Sub

    ''' <summary>
    ''' Esegue i comandi del menu Contestuale
    ''' </summary>
    Public Sub OnMenuCommand(ByVal piElement As IZElement, ByVal lCommandID As Integer) Implements IZEDOInteractionCallback.OnMenuCommand
        ' Case 100 opens the referenced files, and case 200 runs the document-wide update. Other
        ' IDs do nothing.
        Select Case lCommandID
            Case Is = 100
                Try
                    ' Nothing here means no parameter expression referenced a file. An empty array
                    ' never comes back, because the function creates the array only when it adds
                    ' its first path.
                    Dim astrExcelFiles As String() = Me.GetExcelFilesInParameters(piElement)
                    If astrExcelFiles Is Nothing = False Then
                        Dim i As Integer
                        For i = 0 To (astrExcelFiles.Length - 1)
                            Dim strExcelFile As String = astrExcelFiles(i)
                            ' Empty paths are skipped; one comes from an expression with two
                            ' adjacent quotes, for example.
                            If strExcelFile <> "" Then
                                If System.IO.File.Exists(strExcelFile) = True Then
                                    Try
                                        ' Process.Start on a file path opens it with the program
                                        ' the shell associates with its extension. Each file gets
                                        ' its own attempt and its own error box, so one failure
                                        ' does not stop the rest.
                                        Process.Start(strExcelFile)
                                    Catch ex As Exception
                                        Windows.Forms.MessageBox.Show("Error starting MSExcel:" & vbCrLf & ex.Message, "NorveNix", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End Try
                                Else

                                    ' A missing file is reported with its path, and the loop goes
                                    ' on to the next file.
                                    Windows.Forms.MessageBox.Show("File Not Found !" & vbCrLf & strExcelFile, "NorveNix", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                            End If
                        Next
                    Else
                        'se non trova EDO excel sul PIL in esame allora lo rimuove
                        Try
                            Dim oIZExtensibility As IZExtensibility
                            Try
                                ' The cast throws if the element lacks this interface; the
                                ' catch below reports the error and ends the command.
                                oIZExtensibility = piElement
                                ' The ProgID matches this class's own ProgId attribute, so the
                                ' element detaches this very extension object.
                                oIZExtensibility.RemoveExtensionObject("IPROActivePart.EDOUpdateByExcel", True)
                            Catch ex As Exception
                                Windows.Forms.MessageBox.Show("Error removing extension object:" & vbCrLf & ex.Message, "NorveNix", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        Catch ex2 As Exception

                        End Try
                    End If
                Catch ex3 As Exception
                    ' Any failure while reading parameters lands here; an element that is not an
                    ' IZSceneElement is one such case, since the cast inside
                    ' GetExcelFilesInParameters fails.
                    Windows.Forms.MessageBox.Show("Error reading parameters:" & vbCrLf & ex3.Message, "NorveNix", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case Is = 200
                Dim oZSceneDocUtility As IZSceneDocUtility
                ' Uses the application's active document rather than the element's owning
                ' document. This branch has no Try, so a failed cast to IZSceneDocUtility or a
                ' failing UpdateExcel propagates to the caller.
                oZSceneDocUtility = piElement.Application.ActiveDoc
                oZSceneDocUtility.UpdateExcel()
        End Select
    End Sub

    ''' <summary>
    ''' Get list of Excel Files from Parameters Expressions
    ''' </summary>
    Friend Shared Function GetExcelFilesInParameters(ByVal cIZElement As IZElement) As String()
        ' Stays Nothing until a first path is found, so callers test for Nothing rather than for
        ' zero length.
        Dim astrExcelFiles As String() = Nothing

        Dim oIZSceneElement As IZSceneElement
        oIZSceneElement = cIZElement

        Dim oIZParameterMgr As IZParameterMgr
        oIZParameterMgr = oIZSceneElement.ParameterMgr

        Dim i As Integer
        ' Parameters are read by zero-based index from 0 to Count - 1. An empty manager skips the
        ' loop and returns Nothing.
        For i = 0 To (oIZParameterMgr.Count - 1)
            Dim cIZParameter As IZParameter = oIZParameterMgr.GetParameter(i)
            If cIZParameter.Expression <> "" Then

                ' Contains is case-sensitive, so only the lowercase substring "excel" qualifies an
                ' expression.
                If cIZParameter.Expression.Contains("excel") = True Then

                    Dim strExpression As String = cIZParameter.Expression
                    ' The path is the text between the first two double quotes. For excel("p.xls")
                    ' the quotes sit at 6 and 12, so Substring(7, 5) gives p.xls. Any text after
                    ' the second quote, including further quoted strings, is ignored.
                    Dim intIndexOfFirstInverted As Integer = strExpression.IndexOf(""""c)
                    If intIndexOfFirstInverted > 0 Then
                        Dim intIndexOfSecondInverted As Integer = strExpression.IndexOf(""""c, (intIndexOfFirstInverted + 1))
                        If intIndexOfSecondInverted > 0 Then
                            'isolo una stringa da un estremo all'altro delle inverted commas
                            Dim strExcelFile As String = strExpression.Substring((intIndexOfFirstInverted + 1), (intIndexOfSecondInverted - intIndexOfFirstInverted - 1))
                            If astrExcelFiles Is Nothing = True Then
                                ReDim Preserve astrExcelFiles(0)
                                astrExcelFiles(0) = strExcelFile
                            Else
                                ' A path already in the list is not added again, so each file
                                ' appears once however many parameters reference it.
                                Dim bFound As Boolean = False
                                Dim j As Integer
                                For j = 0 To (astrExcelFiles.Length - 1)
                                    If astrExcelFiles(j) = strExcelFile Then
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                                If bFound = False Then
                                    ' ReDim Preserve with the current Length as the new upper
                                    ' bound grows the array by one element, for example from 2
                                    ' elements to 3. The new last slot then receives the path.
                                    ReDim Preserve astrExcelFiles(astrExcelFiles.Length)
                                    astrExcelFiles(astrExcelFiles.Length - 1) = strExcelFile
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' Paths come back in the order their parameters were first seen.
        Return astrExcelFiles
    End Function

End Class
