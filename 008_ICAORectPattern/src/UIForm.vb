' Runs a dialog with five numeric text fields, each registered with an ExpressionServer under a
' user ID from 1 to 5 and a short name, so entries can be expressions rather than plain numbers.
' Entering a field reports the focus to the server, and leaving it asks the server to evaluate it.
' The server answers with pass and fail events, which go to ValidateInput or to a message box, and
' a failure keeps the focus in the field. OK forces this validation before ClickOK runs. Closing
' maps WinForms close reasons to a VB6-style unload mode for QueryUnload, and FormClosed saves the
' window position.
Option Strict Off
Option Explicit On

Imports FendaLor
Imports ICAOCommon

Friend Class UIForm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays Nothing until InitializeExpressionServer runs, so that call must come before any
    ''' focus, validation or field-value call reaches the server.
    ''' </summary>
    Private WithEvents m_cExpressionServer As ExpressionServer
    ''' <summary>
    ''' Starts True, and while it stays True the two reverse checkboxes do not call
    ''' UpdateDirectionArrows.
    ''' </summary>
    Private m_bInitialzing As Boolean = True
    ''' <summary>
    ''' WinForms gives UserClosing both for the X box and for Close, so Close marks its own closes
    ''' (VB6's Unload from code); a Close made while closing (the X box's roll-back) adds nothing.
    ''' </summary>
    Private m_bClosedByCode As Boolean
    ''' <summary>
    ''' True only while QueryUnload runs, so a Close called from inside it returns at once instead
    ''' of starting a second close.
    ''' </summary>
    Private m_bClosing As Boolean

    ''' <summary>
    ''' Because this is Shadows rather than Overrides, only calls made through a UIForm reference
    ''' come here; a call through a plain Form reference skips the flag and reaches QueryUnload with
    ''' mode 0. FormClosing runs inside MyBase.Close, so the flag is already set when the mode is
    ''' computed and can be cleared afterwards.
    ''' </summary>
    Public Shadows Sub Close()
        If m_bClosing Then Exit Sub
        m_bClosedByCode = True
        MyBase.Close()
        m_bClosedByCode = False
    End Sub
	
    ''' <summary>
    ''' The IDs 1 to 5 given here must match the constants in the Enter and Validating handlers
    ''' below and the UserID values passed to GetFieldValue and SetFieldValue.
    ''' </summary>
    Public Sub InitializeExpressionServer()

        m_cExpressionServer = New ExpressionServer()
        With m_cExpressionServer
            .AddField(txtRowNum, 1, "w")
            .AddField(txtColNum, 2, "l")
            .AddField(txtRowSpacing, 3, "rs")
            .AddField(txtColSpacing, 4, "cs")
            .AddField(txtStagger, 5, "f") 'stagger
            .Precision = tIronCAD.objApp.DialogPrecision
        End With
		
	End Sub
	
	Public Sub SetServerStatus(ByRef Enabled_Renamed As Boolean)

        m_cExpressionServer.Enabled = Enabled_Renamed

    End Sub
	
	''' <summary>
	''' Reads the server's current value for the field with this user ID, for example 1 for the
	''' txtRowNum field.
	''' </summary>
	Public Function GetFieldValue(ByRef UserID As Integer) As Double

        GetFieldValue = m_cExpressionServer.FieldValue(UserID)

    End Function
	
	Public Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)

        m_cExpressionServer.FieldValue(UserID) = Value

    End Sub
	
	
	''' <summary>
	''' Runs on every check change, including changes made while the dialog is still being filled
	''' in, which is why the initializing flag is checked first.
	''' </summary>
	Private Sub chkReverseColumn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReverseColumn.CheckStateChanged
        ' this is done becasue we don't call the verify when the dialog is initializing

        If Not m_bInitialzing Then

            Call UpdateDirectionArrows()

        End If
		
	End Sub
	
	Private Sub chkReverseRow_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReverseRow.CheckStateChanged
        ' this is done becasue we don't call the verify when the dialog is initializing

        If Not m_bInitialzing Then

            Call UpdateDirectionArrows()

        End If
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Call ClickCancel()
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' if OK was pressed put focus on the OK button so that the field validation
        ' will kick in, then call OK button processing.
        On Error Resume Next
        ' Validate raises Validating on the focused field. ClickOK runs only if no error was
        ' raised while validating and the field passed.
        Dim bValid As Boolean = Me.Validate()

        If Err.Number = 0 AndAlso bValid Then
            Call ClickOK()
        End If
		
	End Sub
	
	Private Sub cmdPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreview.Click

        Call ClickPreview()
		
	End Sub
	
	''' <summary>
	''' If blnInitialized is False when the form is first shown, the form closes at once through the
	''' shadowed Close, so QueryUnload sees mode 1.
	''' </summary>
	Private Sub UIForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        If Not blnInitialized Then
            Me.Close()
        End If
		
	End Sub
	
	Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Dim objDialogUtils As New DialogUtils
        Dim objICSystemUtils As New ICSystemUtils()
        Dim lTop, lLeft As Integer

        Call objICSystemUtils.SetDefaultSystemFont(Me, True)

        ' Result 1 sets the picture and moves the form to the saved side-panel position. Result 2
        ' closes the form during Load. Any other value sets the picture but keeps the default
        ' position.
        Dim iOnLoadResult As Short = OnFormLoad()

        Select Case iOnLoadResult
            Case 1
                pctPicture.Image = My.Resources.bmp101
                objDialogUtils.GetStartPosition(DialogUtils.ICToolDialogs.DIALOG_SIDE_PANEL, lLeft, lTop)
                Me.Top = lTop
                Me.Left = lLeft

            Case 2
                Me.Close()

            Case Else
                pctPicture.Image = My.Resources.bmp101

        End Select
					
	End Sub

    Private Sub UIForm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        ' The incoming Cancel value is kept here and written back after QueryUnload.
        Dim Cancel As Boolean = eventArgs.Cancel
        ' QueryUnload takes a VB6 unload mode: the X box (UserClosing, not from Close) is 0, a close
        ' from code 1; other reasons are passed as their numeric enum value.
        m_bClosing = True
        ' Worked cases: the X box gives UserClosing with the flag False, so the mode is 0. Calling
        ' Close on this form gives UserClosing with the flag True, so the mode is 1. A close from
        ' Task Manager passes TaskManagerClosing, whose value is 4. Option Strict Off lets the
        ' Object result of IIf convert to Short.
        Dim UnloadMode As Short = IIf(eventArgs.CloseReason = CloseReason.UserClosing, IIf(m_bClosedByCode, 1, 0), eventArgs.CloseReason)

        Call QueryUnload(UnloadMode)
        m_bClosing = False

        eventArgs.Cancel = Cancel

    End Sub

    Private Sub UIForm_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Need to set start-position info when the window is destroyed
        ' because of some strange event ordering, the Form_QueryUnload
        ' routine--which is often used as the stop for clean-up operations in other
        ' client code--is called AFTER the X, Y values for the window
        ' become invalid.

        Dim objDialogUtils = New DialogUtils
        ' Saves the position under the same side-panel ID that Load reads with GetStartPosition,
        ' so the next opening of the dialog starts where this one closed.
        Dim enumDialogID As DialogUtils.ICToolDialogs
        Dim lTop, lLeft As Integer

        With objDialogUtils
            enumDialogID = DialogUtils.ICToolDialogs.DIALOG_SIDE_PANEL
            lLeft = Me.Left
            lTop = Me.Top
            .SetStartPosition(enumDialogID, lLeft, lTop)

            Me.Top = lTop
            Me.Left = lLeft

        End With

    End Sub

    ''' <summary>
    ''' A circular dependency always shows the same fixed resource message, whatever the field.
    ''' </summary>
    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency

        Call DisplayEvaluationError(My.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY)

    End Sub
	
	Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed

        Call DisplayEvaluationError(ErrorDescription)

    End Sub
	
	''' <summary>
	''' Runs for a dependent field's result, with False as the last ValidateInput argument. When the
	''' value fails, ValueOK is set False and a two-line message is shown here.
	''' </summary>
	Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed

        ValueOK = ValidateInput(UserID, Value, False)

        If Not ValueOK Then
            Call DisplayEvaluationError(My.Resources.IDS_MB_EXPRESSION_ERROR_DEPENDENT_FIELD_1 & Environment.NewLine & My.Resources.IDS_MB_EXPRESSION_ERROR_DEPENDENT_FIELD_2)
        End If

    End Sub
	
    ''' <summary>
    ''' Passes True to ValidateInput for the field being evaluated directly. No message is shown
    ''' here when ValueOK comes back False.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed

        ValueOK = ValidateInput(UserID, Value, True) '++ IC-36364

    End Sub
	
	Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed

        Call DisplayEvaluationError(ErrorDescription)

    End Sub
	
	''' <summary>
	''' Flag notifications from the server are accepted and ignored.
	''' </summary>
	Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented
    End Sub
	
	''' <summary>
	''' The message is padded with a blank line above and below, and uses the shared
	''' expression-error title and an exclamation icon.
	''' </summary>
	Public Sub DisplayEvaluationError(ByRef Message As String)

        System.Windows.Forms.MessageBox.Show(Environment.NewLine & Message & Environment.NewLine, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub
	
	''' <summary>
	''' Focus reports are sent only once blnInitialized is True, so focus moves while the form loads
	''' are not reported to the server.
	''' </summary>
	Private Sub txtColNum_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtColNum.Enter

        If blnInitialized Then
            m_cExpressionServer.OnFieldGotFocus(2)
        End If
		
	End Sub
	
	''' <summary>
	''' The server evaluates field 2 and sets bValid through its ByRef argument. Setting Cancel when
	''' the field is invalid keeps the focus in the field and makes Me.Validate in the OK handler
	''' return False. The other four Validating handlers follow this same pattern with their own
	''' IDs.
	''' </summary>
	Private Sub txtColNum_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtColNum.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bValid As Boolean
        m_cExpressionServer.EvaluateField(2, bValid, False)
        Cancel = Not bValid
        eventArgs.Cancel = Cancel
		
	End Sub
	
	Private Sub txtColSpacing_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtColSpacing.Enter

        If blnInitialized Then
            m_cExpressionServer.OnFieldGotFocus(4)
        End If
		
	End Sub
	
	Private Sub txtColSpacing_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtColSpacing.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bValid As Boolean
        m_cExpressionServer.EvaluateField(4, bValid, False)
        Cancel = Not bValid
        eventArgs.Cancel = Cancel
		
	End Sub
	
	Private Sub txtRowNum_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRowNum.Enter

        If blnInitialized Then
            m_cExpressionServer.OnFieldGotFocus(1)
        End If
		
	End Sub
	
	Private Sub txtRowNum_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRowNum.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bValid As Boolean
        m_cExpressionServer.EvaluateField(1, bValid, False)
        Cancel = Not bValid
        eventArgs.Cancel = Cancel
		
	End Sub
	
	Private Sub txtRowSpacing_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRowSpacing.Enter

        If blnInitialized Then
            m_cExpressionServer.OnFieldGotFocus(3)
        End If
		
	End Sub
	
	Private Sub txtRowSpacing_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRowSpacing.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bValid As Boolean
        m_cExpressionServer.EvaluateField(3, bValid, False)
        Cancel = Not bValid
        eventArgs.Cancel = Cancel
		
	End Sub
	
	Private Sub txtStagger_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStagger.Enter

        If blnInitialized Then
            m_cExpressionServer.OnFieldGotFocus(5)
        End If
		
	End Sub
	
	Private Sub txtStagger_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtStagger.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bValid As Boolean
        m_cExpressionServer.EvaluateField(5, bValid, False)
        Cancel = Not bValid
        eventArgs.Cancel = Cancel
		
	End Sub
End Class
