' Adds a shape-level context-menu command that opens the dlgSetExcelParams dialog for the element
' this extension object is attached to. The host calls OnPopupMenu to build the menu, which
' inserts entry 100. It later calls OnMenuCommand with that same ID. OnMenuCommand first confirms
' that no dialog is open in the host process, then shows the dialog modally over the host frame.
' The selection, lifecycle and persistence callbacks keep no state, and Load and Save only release
' the stream's COM wrapper, so nothing is written or read.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports interop
Imports interop.ValvaVik
Imports IPROGetICOpenDialogs

''' <summary>
''' The fixed GUID and ProgId are what COM registration exposes. ClassInterfaceType.None means
''' callers reach the object only through the interfaces it implements.
''' </summary>
<Guid("A288D10D-82A5-49E4-9323-5B421034248F")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("IPROActivePart.EDOExcelParams")> _
Public Class EDOExcelParams
    Implements IZExtensionDataObject
    Implements IZEDOSelectionCallback
    Implements IZEDOInteractionCallback
    Implements interop.ValvaVik.IPersistStream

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
            Return "EDOExcelParams"
        End Get
    End Property

    Sub OnInitialized(ByVal piElement As ValvaVik.IZElement) Implements ValvaVik.IZExtensionDataObject.OnInitialized

    End Sub

    Sub OnLoadCompleted(ByVal piElement As ValvaVik.IZElement) Implements ValvaVik.IZExtensionDataObject.OnLoadCompleted

    End Sub
#End Region

#Region " IZEDOSelectionCallback Members "

    Sub OnDeselect(ByVal piElement As ValvaVik.IZElement, ByRef pvbOverride As Boolean) Implements ValvaVik.IZEDOSelectionCallback.OnDeselect

    End Sub

    Sub OnSelect(ByVal piElement As ValvaVik.IZElement, ByRef pvbOverride As Boolean) Implements ValvaVik.IZEDOSelectionCallback.OnSelect

    End Sub

#End Region

#Region " IZEDOInteractionCallback Members "

    ''' <summary>
    ''' Command IDs here must match the ones OnPopupMenu inserts. Any ID other than 100 falls
    ''' through and does nothing.
    ''' </summary>
    Sub OnMenuCommand(ByVal piElement As ValvaVik.IZElement, ByVal lCommandID As Integer) Implements ValvaVik.IZEDOInteractionCallback.OnMenuCommand
        Select Case lCommandID
            Case Is = 100
                ' The open-dialog check is scoped to the host's process, so the host is asked for
                ' its process ID first.
                Dim miProcessID As Integer = CInt(piElement.Application.GetProcessID())
                Dim goTestOpenWin As New GetICOpenWindows()
                ' If any dialog of that process is still open, the command returns without showing
                ' anything.
                If goTestOpenWin.AreAllDialogsClosed(miProcessID) = False Then Exit Sub

                Dim dlgExcelParams As New dlgSetExcelParams()
                ' Wrapping the host frame's window handle lets ShowDialog take it as the owner, so
                ' the dialog is modal to the host window.
                Dim hHWNDWaper As New Win32HWNDWrapper(CType(piElement.Application.Frame.HWND, IntPtr))
                ' The element must be assigned before ShowDialog, which blocks until the dialog
                ' closes.
                dlgExcelParams.IZElement = piElement
                dlgExcelParams.ShowDialog(hHWNDWaper)
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' explicitly here.
                dlgExcelParams.Dispose()
                dlgExcelParams = Nothing
        End Select
    End Sub

    Sub OnPopupMenu(ByVal piElement As ValvaVik.IZElement, ByVal lHWND As Long, ByVal lClientX As Integer, ByVal lClientY As Integer, ByVal eSelType As ValvaVik.eZSubSelectionType, ByVal piMenu As ValvaVik.ZMenu, ByRef pvbOverride As Boolean) Implements ValvaVik.IZEDOInteractionCallback.OnPopupMenu
        '2) Solo su Shape vs Shape Child
        If (eSelType = eZSubSelectionType.Z_SELECT_SHAPE) And (eSelType <> eZSubSelectionType.Z_SELECT_CHILD_ATTACHMENTPT) Then
            Dim miMenuItem As IZMenuEntry
            ' Position -1 and ID 100 are passed to the host menu, and 100 is the ID that
            ' OnMenuCommand switches on. The same resource string serves as both the text and the
            ' description.
            miMenuItem = piMenu.InsertMenuItem(-1, 100, eZMenuEntryType.Z_ENTRY_STRING)
            miMenuItem.Text = My.Resources.SN_OPENDLGEXCELPARAMETERS
            miMenuItem.Description = My.Resources.SN_OPENDLGEXCELPARAMETERS
        End If
    End Sub

#End Region

#Region " IPersistStream Implementation "

    Sub GetClassID(ByRef pClassID As System.Guid) Implements interop.ValvaVik.IPersist.GetClassID
    End Sub

    Private Sub GetClassID1(ByRef pClassID As System.Guid) Implements interop.ValvaVik.IPersistStream.GetClassID
    End Sub

    ' IPersistStream Interface implementation
    Sub GetSizeMax(ByRef pcbSize As interop.ValvaVik._ULARGE_INTEGER) Implements interop.ValvaVik.IPersistStream.GetSizeMax

    End Sub

    Sub IsDirty() Implements interop.ValvaVik.IPersistStream.IsDirty

    End Sub

    Sub Load(ByVal pstm As interop.ValvaVik.IStream) Implements interop.ValvaVik.IPersistStream.Load
        ' Only the runtime callable wrapper of the host's stream is released; no data is read from
        ' it.
        If System.Runtime.InteropServices.Marshal.IsComObject(pstm) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pstm)
    End Sub

    Sub Save(ByVal pstm As interop.ValvaVik.IStream, ByVal fClearDirty As Integer) Implements interop.ValvaVik.IPersistStream.Save
        If System.Runtime.InteropServices.Marshal.IsComObject(pstm) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pstm)
    End Sub
#End Region

End Class
