Option Strict Off
Option Explicit On

''' <summary>
''' What a custom prompt named in ICSelectionDialog.CustomDialogProgramID implements in place of
''' the built-in form. It reports its buttons back through ICSelectionDialog.OnCommand.
''' </summary>
Public Interface ICCustomDlgInterface
    Enum ICSelectionCommands
        ICSelectionCommand_OK = 1
        ICSelectionCommand_Cancel = 2
    End Enum

    Sub Initialize(ByVal SelectionDialog As ICSelectionDialog)
    Sub SetCommandEnabled(ByVal CommandID As ICSelectionCommands, ByVal Enabled As Boolean)
    Property Visible() As Boolean
    Sub Unload()
End Interface
