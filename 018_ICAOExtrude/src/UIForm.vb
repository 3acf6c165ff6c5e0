Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports ICAOCommon.DialogUtils
Imports ICAOCommon.ICSystemUtils
Imports FendaLor.ExpressionServer.EFieldFlags

''' <summary>
''' Dialog for one extrusion. Its choices go into tExtrudeFormData, and the three text boxes hold
''' expressions checked by m_cExpressionServer. m_bInitialzing starts True, and the constructor
''' clears it only after InitializeComponent, so every handler that tests it ignores change events
''' raised while the designer code sets up the controls.
''' </summary>
Friend Class UIForm
	Inherits System.Windows.Forms.Form

    '****************************************************************************************************************************************
    ' M_C_EXPRESSION_SERVER VARIABLE
    '****************************************************************************************************************************************
    ' Variable for the expression server
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private WithEvents m_cExpressionServer As FendaLor.ExpressionServer

    '****************************************************************************************************************************************
    ' M_B_HANDLE_EVALUATION VARIABLE
    '****************************************************************************************************************************************
    ' Variable to track if the form is evaluating values
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private m_bHandleEvaluation As Boolean

    '****************************************************************************************************************************************
    ' M_B_INITIALIZING
    '****************************************************************************************************************************************
    ' Variable to track initializing widgets
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private m_bInitialzing As Boolean = True

    '****************************************************************************************************************************************
    ' INITIALIZE EXPRESSION SERVER
    '****************************************************************************************************************************************
    ' Method to initialize the expression server and set up variables
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub InitializeExpressionServer()

        ' Initialize expression server
        m_cExpressionServer = New FendaLor.ExpressionServer

        ' Add fields
        m_cExpressionServer.AddField(txtBlind, FieldType.BLIND_HEIGHT, "d")
        ' Each text box is registered under a FieldType id. GetFieldValue, SetFieldValue, the flag
        ' methods and the Enter and Validating handlers all address fields by these ids, so a new
        ' field needs its AddField here first. This method must run before the form takes focus or
        ' any field method is called, because m_cExpressionServer is Nothing until then.
        m_cExpressionServer.AddField(txtTaper, FieldType.TAPER_ANGLE, "a")
        m_cExpressionServer.AddField(txtWallThickness, FieldType.THICKNESS, "t")

        ' Set precision
        m_cExpressionServer.Precision = tInitializeData.objAppInstance.DialogPrecision

    End Sub

    '****************************************************************************************************************************************
    ' SET SERVER STATUS
    '****************************************************************************************************************************************
    ' Method to set the status for evaluation
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub SetServerStatus(ByVal Enabled_Renamed As Boolean)

        ' Set status for the expression server
        m_cExpressionServer.Enabled = Enabled_Renamed

        ' Set status for handling evaluation
        m_bHandleEvaluation = Enabled_Renamed

    End Sub

    '****************************************************************************************************************************************
    ' GET FIELD VALUE
    '****************************************************************************************************************************************
    ' Method to get the value of a field
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Function GetFieldValue(ByVal UserID As Integer) As Double

        ' UserID must be one of the FieldType ids registered in InitializeExpressionServer.
        Return (m_cExpressionServer.FieldValue(UserID))

    End Function

    '****************************************************************************************************************************************
    ' GET TOOLTIP
    '****************************************************************************************************************************************
    ' Method to get the UI tool tip control
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Function GetTooltip() As System.Windows.Forms.ToolTip

        Return (ToolTip1)

    End Function

    '****************************************************************************************************************************************
    ' SET FIELD VALUE
    '****************************************************************************************************************************************
    ' Method to set the value of a field
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub SetFieldValue(ByVal UserID As Integer, _
                             ByVal Value As Double)

        ' The same UserID rule as GetFieldValue applies.
        m_cExpressionServer.FieldValue(UserID) = Value

    End Sub

    '****************************************************************************************************************************************
    ' ADD FIELD FLAG
    '****************************************************************************************************************************************
    ' Method to set the flag for a field
    '---------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub AddFieldFlag(ByVal UserID As Integer, _
                            ByVal Flag As FendaLor.ExpressionServer.EFieldFlags)

        m_cExpressionServer.AddFieldFlag(UserID, Flag)

    End Sub

    '****************************************************************************************************************************************
    ' REMOVE FIELD FLAG
    '****************************************************************************************************************************************
    ' Method to remove the flag for a field
    '---------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub RemoveFieldFlag(ByVal UserID As Integer, _
                               ByVal Flag As FendaLor.ExpressionServer.EFieldFlags)

        m_cExpressionServer.RemoveFieldFlag(UserID, Flag)

    End Sub

    '****************************************************************************************************************************************
    ' M_C_EXPRESSION_SERVER_CIRCULAR_DEPENDENCY
    '****************************************************************************************************************************************
    ' Event to handle circular dependency
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, _
                                                       ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency

        ' The message is shown only while SetServerStatus has turned evaluation handling on. With
        ' it off, a circular reference passes without a message.
        If m_bHandleEvaluation Then

            DisplayEvaluationError(My.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY)

        End If

    End Sub

    '****************************************************************************************************************************************
    ' M_C_EXPRESSION_SERVER_DEPENDENT_FIELD_EVALUATION_FAILED
    '****************************************************************************************************************************************
    ' Event to handle field evaluation failed
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, _
                                                                    ByRef UserID As Integer, _
                                                                    ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed

        ' DisplayEvaluationError checks m_bHandleEvaluation itself, so with handling off this
        ' failure shows nothing.
        DisplayEvaluationError(ErrorDescription)

    End Sub

    '****************************************************************************************************************************************
    ' M_C_EXPRESSION_SERVER_DEPENDENT_FIELD_EVALUATION_PASSED
    '****************************************************************************************************************************************
    ' Event to handle dependent field evaluating true
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, _
                                                                   ByRef UserID As Integer, _
                                                                   ByRef Value As Double, _
                                                                   ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed

        ' With handling off, ValueOK is left as the server set it and the checks in ValidateField
        ' are skipped.
        If m_bHandleEvaluation Then

            ' Verify the value
            ValueOK = ValidateField(UserID, Value)

        End If

    End Sub

    '****************************************************************************************************************************************
    ' M_C_EXPRESSION_SERVER_FIELD_EVALUATION_PASSED
    '****************************************************************************************************************************************
    ' Event to handle field evaluating true
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, _
                                                         ByRef UserID As Integer, _
                                                         ByRef Value As Double, _
                                                         ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed

        ' The same rule as the dependent-field handler: ValidateField runs only while handling is
        ' on.
        If m_bHandleEvaluation Then

            ' Verify the value
            ValueOK = ValidateField(UserID, Value)

        End If

    End Sub

    '****************************************************************************************************************************************
    ' M_C_EXPRESSION_SERVER_FIELD_EVALUATION_FAILED
    '****************************************************************************************************************************************
    ' Event to handle field evaluation failed
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, _
                                                          ByRef UserID As Integer, _
                                                          ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed

        DisplayEvaluationError(ErrorDescription)

    End Sub

    '****************************************************************************************************************************************
    ' M_C_EXPRESSION_SERVER_FIELD_FLAG_IMPLEMENTED
    '****************************************************************************************************************************************
    ' Event to handle flags
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, _
                                                         ByRef UserID As Integer, _
                                                         ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented

        ' This is an evaluation error, throw the error
        DisplayEvaluationError(My.Resources.IDS_MB_EXPRESSION_ERROR_FLAG_IMPLEMENTED)

    End Sub

    '****************************************************************************************************************************************
    ' DISPLAY EVALUATION ERROR
    '****************************************************************************************************************************************
    ' Method to display message box error
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub DisplayEvaluationError(ByRef Message As String)

        ' Verify we are handling errors
        If m_bHandleEvaluation Then

            ' The message is framed by a line break on each side.
            MessageBox.Show(Environment.NewLine & Message & Environment.NewLine, _
                                My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)

        End If

    End Sub

	
	''' <summary>
	''' SelectedIndex is 0-based while the form data counts from 1, so the first item, index 0,
	''' becomes shape 1. With nothing selected, SelectedIndex is -1, which gives 0.
	''' </summary>
	Private Sub cboDefinitionShapes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDefinitionShapes.SelectedIndexChanged
        ' Using the combobox items as indexes in internal form information

        ' Make sure we have the right form data
        If (Not m_bInitialzing) Then

            ' Use the selected item index as the list control selection index
            SetDefinitionShape(cboDefinitionShapes.SelectedIndex + 1, True)

        End If

    End Sub

	''' <summary>
	''' This uses the same 0-to-1 shift as the shape list: the first part, index 0, is stored as
	''' parent 1, and no selection stores 0.
	''' </summary>
	Private Sub cboSceneParts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSceneParts.SelectedIndexChanged
        ' Using the combobox items as indexes in internal form information

        ' Make sure we have the right form data
        If (Not m_bInitialzing) Then

            ' Set the part in the form data
            tExtrudeFormData.lngParentIndex = cboSceneParts.SelectedIndex + 1

        End If

    End Sub

	Private Sub chkExtrudeFromMidplane_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExtrudeFromMidplane.CheckStateChanged
        ' The state of the extrude from midplane checkbox was changed.  This can be a pure UI customization.

        ' Verify we are not initializing widgets
        If (Not m_bInitialzing) Then

            ' Check the state
            Select Case chkExtrudeFromMidplane.CheckState

                ' An Indeterminate state matches neither case, so bMidplane keeps its old value,
                ' yet SetExtrudeType below still runs.
                Case CheckState.Checked

                    ' Set the data setting
                    tExtrudeFormData.bMidplane = True

                Case CheckState.Unchecked

                    ' Set the data setting
                    tExtrudeFormData.bMidplane = False

            End Select

            ' Update the extrude type
            SetExtrudeType(EXTRUDE_TYPE_BLIND, True)

        End If

    End Sub

	Private Sub chkReverseDirection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReverseDirection.CheckStateChanged
        ' State of the Reverse checkbox was changed.  This can either be a pure UI customization, or an extrusion reversal
        ' depending on the workflow.

        ' Verify we are not initializing widgets
        If (Not m_bInitialzing) Then

            ' Check the state
            Select Case chkReverseDirection.CheckState

                ' An Indeterminate state matches neither case, so bReverseExtrude keeps its old
                ' value while UpdatePreview still runs.
                Case CheckState.Checked

                    ' Set the data setting
                    tExtrudeFormData.bReverseExtrude = True

                Case CheckState.Unchecked

                    ' Set the data setting
                    tExtrudeFormData.bReverseExtrude = False

            End Select

            ' Update the preview
            UpdatePreview(UpdateTypes.UPDATE_REVERSE, True)

        End If

    End Sub

	Private Sub chkTaper_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTaper.CheckStateChanged
        ' State of the taper checkbox was changed.

        ' Verify we are not initializing widgets
        If (Not m_bInitialzing) Then

            ' Check the state
            Select Case chkTaper.CheckState

                ' Indeterminate matches no case here, so neither CheckTaper call runs.
                Case CheckState.Checked

                    ' Accept the taper
                    CheckTaper(True, True)

                Case CheckState.Unchecked

                    ' Remove the taper
                    CheckTaper(False, True)

            End Select

        End If

    End Sub

	Private Sub chkThinWall_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkThinWall.CheckStateChanged
        ' State of the Thin wall checkbox was changed.

        ' Verify we are not initializing widgets
        If (Not m_bInitialzing) Then

            ' Check the state
            Select Case chkThinWall.CheckState

                ' Indeterminate matches no case here, so neither CheckThinWall call runs.
                Case CheckState.Checked

                    ' Accept the thin wall
                    CheckThinWall(True, True)

                Case CheckState.Unchecked

                    ' Remove the thin wall
                    CheckThinWall(False, True)

            End Select

        End If

    End Sub

	''' <summary>
	''' cmdCancel has CausesValidation set to False. Clicking it skips the text boxes' Validating
	''' handlers, so the dialog can be cancelled while a field holds an expression that does not
	''' evaluate.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Cancel button was clicked

        lngCommandContext = enumCommandContext.CMD_CONTEXT_CANCEL

        ' The context is set first so that it already reads CMD_CONTEXT_CANCEL when ClickCancel
        ' runs.
        ClickCancel(Me)

    End Sub

	''' <summary>
	''' cmdOK keeps CausesValidation, so leaving a text box for it runs that box's Validating
	''' handler first, and a cancelled validation keeps focus in the box. cmdOK is also the form's
	''' AcceptButton.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' A runtime error in any following line, ClickOK included, is shown in a message box and
        ' leaves the dialog open.
        On Error GoTo ErrorHandler

        If Err.Number Then Exit Sub

        ' OK button was clicked

        lngCommandContext = enumCommandContext.CMD_CONTEXT_OK

        ' As with Cancel, the context is set before ClickOK runs.
        ClickOK()
        Exit Sub

ErrorHandler:
        MessageBox.Show(Err.Description, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub


	Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Initialize resources and form variables on load

        ' Create a utility dialog object to get the dialog caption and parameters
        Dim oDialogUtil As New ICAOCommon.DialogUtils

        ' Font assignments are done by the system utilities
        Dim oUtilSystem As New ICAOCommon.ICSystemUtils

        Dim lngLeft As Integer
        Dim lngTop As Integer

        oUtilSystem.SetDefaultSystemFont(Me, True)

        OnFormLoad()

        ' Set the position of the dialog
        oDialogUtil.GetStartPosition(ICToolDialogs.IC_TOOL_EXTRUDE_DIALOG, lngLeft, lngTop)
        ' The position saved by FormClosed under the same IC_TOOL_EXTRUDE_DIALOG key is applied
        ' here, after OnFormLoad and the font change.
        Me.Top = lngTop
        Me.Left = lngLeft

    End Sub


	''' <summary>
	''' Left and Top are stored however the dialog closes, whether by OK, Cancel or the title bar,
	''' so the next Load reopens it in the same place.
	''' </summary>
	Private Sub UIForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Create a utility dialog object to get the dialog caption and parameters
        Dim oDialogUtil As New ICAOCommon.DialogUtils

        ' Set the position of the dialog
        oDialogUtil.SetStartPosition(ICToolDialogs.IC_TOOL_EXTRUDE_DIALOG, Me.Left, Me.Top)

    End Sub

	''' <summary>
	''' CheckedChanged fires for the option being cleared as well as the one being set. The Checked
	''' test lets only the newly selected option call SetExtrudeCreation, once per switch.
	''' eventSender.Checked is late-bound under Option Strict Off.
	''' </summary>
	Private Sub optAddMaterial_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAddMaterial.CheckedChanged

        ' Verify we are not initializing widgets
        If Not m_bInitialzing Then

            ' Check if the action has been selected by the user
            If eventSender.Checked Then

                SetExtrudeCreation(ICAOCommon.DialogUtils.ExtrudeCreationCustomization.PART_ADD)

            End If

        End If

    End Sub

	Private Sub optHeightBlind_Click()
		
		SetExtrudeType(EXTRUDE_TYPE_BLIND, True)
		
	End Sub

	''' <summary>
	''' The same Checked test as optAddMaterial applies, so leaving the new-part option does nothing
	''' here.
	''' </summary>
	Private Sub optNewPart_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNewPart.CheckedChanged
        ' Action is either adding or removing material...

        ' Verify we are not initializing widgets
        If Not m_bInitialzing Then

            ' Check if the action has been selected by the user
            If eventSender.Checked Then

                SetExtrudeCreation(ICAOCommon.DialogUtils.ExtrudeCreationCustomization.PART_NEW)

            End If

        End If

    End Sub

	''' <summary>
	''' The same Checked test as optAddMaterial applies.
	''' </summary>
	Private Sub optRemoveMaterial_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRemoveMaterial.CheckedChanged

        ' Verify we are not initializing widgets
        If Not m_bInitialzing Then

            ' Check if the action has been selected by the user
            If eventSender.Checked Then

                SetExtrudeCreation(ICAOCommon.DialogUtils.ExtrudeCreationCustomization.PART_REMOVE)

            End If

        End If

    End Sub

	''' <summary>
	''' Focus is reported under the FieldType id this box was registered with.
	''' </summary>
	Private Sub txtBlind_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBlind.Enter
        'Notify server

        m_cExpressionServer.OnFieldGotFocus(FieldType.BLIND_HEIGHT)

    End Sub

    ''' <summary>
    ''' EvaluateField reports its result through bIsValueValid. A failed evaluation leaves the
    ''' preview and tExtrudeFormData untouched and keeps focus in the box.
    ''' </summary>
    Private Sub txtBlind_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBlind.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bIsValueValid As Boolean

        'Evaluate field handles UI validation
        m_cExpressionServer.EvaluateField(FieldType.BLIND_HEIGHT, bIsValueValid, False)

        ' Update graphic after the value is set in the internal form data
        If bIsValueValid Then

            ' The preview is refreshed only for a value that evaluated, because
            ' UpdatePreviewOnValidate copies the server values into the form data.
            UpdatePreviewOnValidate()

        End If

        ' Cancel event if the value is not valid
        Cancel = Not (bIsValueValid)
        ' Setting Cancel to True holds focus in txtBlind until its expression evaluates. The
        ' Cancel button is not blocked, because it does not cause validation.
        eventArgs.Cancel = Cancel

    End Sub

	Private Sub txtTaper_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaper.Enter
        'Notify server

        m_cExpressionServer.OnFieldGotFocus(FieldType.TAPER_ANGLE)

    End Sub

    ''' <summary>
    ''' This follows the same flow as txtBlind_Validating, for the taper angle field.
    ''' </summary>
    Private Sub txtTaper_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTaper.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bIsValueValid As Boolean

        'Evaluate field handles UI validation
        m_cExpressionServer.EvaluateField(FieldType.TAPER_ANGLE, bIsValueValid, False)

        ' Update graphic after the value is set in the internal form data
        If bIsValueValid Then

            UpdatePreviewOnValidate()

        End If

        ' Cancel event if the value is not valid
        Cancel = Not (bIsValueValid)
        eventArgs.Cancel = Cancel

    End Sub

	Private Sub txtWallThickness_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWallThickness.Enter
        'Notify server

        m_cExpressionServer.OnFieldGotFocus(FieldType.THICKNESS)

    End Sub

    ''' <summary>
    ''' This follows the same flow as txtBlind_Validating, for the wall thickness field.
    ''' </summary>
    Private Sub txtWallThickness_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtWallThickness.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bIsValueValid As Boolean

        'Evaluate field handles UI validation
        m_cExpressionServer.EvaluateField(FieldType.THICKNESS, bIsValueValid, False)

        ' Update graphic after the value is set in the internal form data
        If bIsValueValid Then

            UpdatePreviewOnValidate()

        End If

        ' Cancel event if the value is not valid
        Cancel = Not (bIsValueValid)
        eventArgs.Cancel = Cancel

    End Sub

    '****************************************************************************************************************************************
    ' UPDATE PREVIEW ON VALIDATE
    '****************************************************************************************************************************************
    ' Method to update the preview when a field is validated
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub UpdatePreviewOnValidate()

        ' Set the form data information
        With tExtrudeFormData

            ' All three values are copied from the server on every validation. This keeps
            ' tExtrudeFormData in step whichever box was left, including a taper angle or
            ' thickness whose option is unchecked.
            .dblHeight = m_cExpressionServer.FieldValue(FieldType.BLIND_HEIGHT)
            .dblWallThickness = m_cExpressionServer.FieldValue(FieldType.THICKNESS)
            .dblTaperAngle = m_cExpressionServer.FieldValue(FieldType.TAPER_ANGLE)

        End With

        ' Update the preview
        UpdatePreview(UpdateTypes.UPDATE_TAPER, True)

    End Sub

End Class
