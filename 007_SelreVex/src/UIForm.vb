Imports ZALRIDORCommon
Imports ZALRIDORCommon.DialogUtils
Imports ZALRIDORCommon.ICSystemUtils
Imports ZALRIDORExpression
Imports ZALRIDORExpression.ExpressionServer
Imports CHelixData.ICHelix_CrossSections


''' <summary>
''' This is the helix dialog. It evaluates text box entries as expressions through ExpressionServer
''' and forwards selections to UIHelper. OK applies the values only after the whole form validates.
''' </summary>
Friend Class UIForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind to the server's events. The field
    ''' stays Nothing until InitializeExpressionServer runs. Any Enter or Validating handler, or any
    ''' of the test accessors, reached before then fails on a null reference.
    ''' </summary>
    Private WithEvents m_cExpressionServer As ExpressionServer
    Private m_bInitialzing As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()

        MyBase.New()
        ' Set before InitializeComponent so that change events raised while the designer code
        ' configures the combo boxes, check boxes and radio buttons return at once. Without it the
        ' handlers would call into UIHelper before the form is loaded.
        m_bInitialzing = True
        InitializeComponent()
        ' From here on every selection and check change is forwarded to UIHelper.
        m_bInitialzing = False

    End Sub


    ' Handler for events raised by the expression server

    ' Initializes the server
    Sub InitializeExpressionServer()
        '****************************************************************************
        '*  Name            :   InitializeExpressionServer
        '*  Purpose         :   creates the instance of the expression server, registers
        '*                      it with the UIForm fields, sets precision
        '*  Parameters      :   None
        '*  Returns         :   None
        '*  Requirements    :   none
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim svrPrecision As Integer

        ' Construct the expression server
        m_cExpressionServer = New ExpressionServer

        ' Register all fields
        m_cExpressionServer.AddField(Me.txtRadiusBaseRadius, FORMID_ID_R1, FORMID_STR_R1)
        ' Each text box is registered with the FORMID identifier that every later EvaluateField,
        ' FieldValue and OnFieldGotFocus call uses. An unregistered box cannot be evaluated or
        ' referenced by the other fields.
        m_cExpressionServer.AddField(Me.txtVarRadUser, FORMID_ID_R2, FORMID_STR_R2)
        m_cExpressionServer.AddField(Me.txtVarRadAngle, FORMID_ID_A, FORMID_STR_A)
        m_cExpressionServer.AddField(Me.txtHeightHeight, FORMID_ID_H, FORMID_STR_H)
        m_cExpressionServer.AddField(Me.txtHeightCoils, FORMID_ID_C, FORMID_STR_C)
        m_cExpressionServer.AddField(Me.txtPitchInitial, FORMID_ID_P1, FORMID_STR_P1)
        m_cExpressionServer.AddField(Me.txtPitchFinal, FORMID_ID_P2, FORMID_STR_P2)
        m_cExpressionServer.AddField(Me.txtXSecSize, FORMID_ID_D, FORMID_STR_D)
        ' W is registered even though a circular section never edits it directly.
        ' txtXSecSize_Validating writes D into it by identifier.
        m_cExpressionServer.AddField(Me.txtXSecSize2, FORMID_ID_W, FORMID_STR_W)

        ' Set precision
        svrPrecision = tApp.objApp.DialogPrecision
        ' Precision is copied once, when the server is built. A later change to DialogPrecision is
        ' not applied to an open dialog.
        m_cExpressionServer.Precision = svrPrecision
    End Sub

    Private Sub cboVarRad_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboVarRad.SelectedIndexChanged
        '*****************************************************************************
        '*  Name            :   cboVarRad_SelectedIndexChanged
        '*  Purpose         :   Event handler for the valid components changed event.
        '*                      Updates the state (visible/invisible or r1 or
        '*                      r2u/angle) of the dialog based on the currently
        '*                      selected variable radius option.
        '*  Parameters      :   eventSender - the object that raised the event
        '*                      eventArgs - the event data, which includes the
        '*                                  index of the sender
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*
        '*****************************************************************************

        ' Don't execute this code during initialzing of the UI
        If m_bInitialzing Then Exit Sub

        ' The b field is disabled and R1 atched
        ' to R2U if the 'b only' option is chosen
        If cboVarRad.SelectedIndex = 0 Then
            ' Index 0 maps to calculation 1 and any other index maps to 2, so the values are
            ' offset by one from the list position. Reordering the two resource items in cboVarRad
            ' swaps the calculation chosen.
            UIHelper.SetVariableRadiusCalculation(1)
        Else
            UIHelper.SetVariableRadiusCalculation(2)
        End If
    End Sub

    ''' <summary>
    ''' The parameters are ByRef to match the server's event signature. Neither Field nor UserID is
    ''' read, and one fixed message is shown for every circular dependency.
    ''' </summary>
    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency
        '*****************************************************************************
        '*  Name            :   m_cExpressionServer_CircularDependency
        '*  Purpose         :   Handles the CircularDependency event raised by the
        '*                      expression server, displayes an alert dialog
        '*  Parameters      :   Field - the field passed into the server
        '*                      UserID - the identifier for the field
        '*  Returns         :
        '*  Requirements    :   m_cExpressionServer - the instance of the expression
        '*                      server that raised the event
        '*  Exceptions      :   None
        '*  Notes           :   This is wrapper which selects and passes the appropriate
        '*                      message to the display function
        '*
        '*****************************************************************************

        Dim Message As String
        Message = My.Resources.IDS_MB_FIELD_EVALUATION_FAILED_CIRC_DEPENDENCY
        DisplayValidationError(Message)
    End Sub


    ''' <summary>
    ''' The server's own error text is shown unchanged. No resource string is substituted.
    ''' </summary>
    Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed
        '*****************************************************************************
        '*  Name            :   m_cExpressionServer_DependentFieldEvaluationFailed
        '*  Purpose         :   Handles the DependentFieldEvaluationFailed raised by the
        '*                      expression server, displayes an alert dialog
        '*  Parameters      :   Field - Field that failed
        '*                      UserID - Identifier for field that failed
        '*                      ErrorDescription - error message produced by the MSS
        '*  Returns         :
        '*  Requirements    :   m_cExpressionServer - the instance of the expression
        '*                      server that raised the event
        '*  Exceptions      :   None
        '*  Notes           :   This is wrapper which selects and passes the appropriate
        '*                      message to the display function
        '*
        '*****************************************************************************

        DisplayValidationError(ErrorDescription)
    End Sub

    ''' <summary>
    ''' ValueOK is passed back by reference, and a False value makes the server treat the dependent
    ''' field's new value as rejected.
    ''' </summary>
    Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed
        '*****************************************************************************
        '*  Name            :   m_cExpressionServer_DependentFieldEvaluationPassed
        '*  Purpose         :   Handles the DependentFieldEvaluationPassed event raised
        '*                      by the expression server, calls the validation function
        '*                      for the field.  ValueOK is false if the field fails
        '*                      validation, true otherwise
        '*  Parameters      :   Field - Field that passed evaluation
        '*                      UserID - Identifier for field that passed
        '*                      Value - value of field that passed
        '*                      ValueOK - updated by the method to indicated whether
        '*                                the field passes validation
        '*  Returns         :
        '*  Requirements    :   m_cExpressionServer - the instance of the expression
        '*                      server that raised the event
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*****************************************************************************

        ValueOK = UIHelper.ValidateField(UserID, Value)
    End Sub

    ''' <summary>
    ''' This is the same check as for dependent fields. ValidateField is keyed on UserID, so every
    ''' registered field needs a case there.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed
        '*****************************************************************************
        '*  Name            :   m_cExpressionServer_FieldEvaluatedPassed
        '*  Purpose         :   Handles the FieldEvaluatedPassed, calls the validation function
        '*                      for the field.  ValueOK is false if the field fails
        '*                      validation, true otherwise
        '*  Parameters      :   Field - Field that passed evaluation
        '*                      UserID - Identifier for field that passed
        '*                      Value - value of field that passed
        '*                      ValueOK - updated by the method to indicated whether
        '*                                the field passes validation
        '*  Returns         :
        '*  Requirements    :   m_cExpressionServer - the instance of the expression
        '*                      server that raised the event
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*****************************************************************************

        ValueOK = UIHelper.ValidateField(UserID, Value)
    End Sub

    Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed
        '*****************************************************************************
        '*  Name            :   m_cExpressionServer_FieldEvaluationFailed
        '*  Purpose         :   Handles the FieldEvaluationFailed event raised by the
        '*                      expression server, displays an alert dialog
        '*  Parameters      :   Field - Field that failed evaluation
        '*                      UserID - Identifier for field that failed
        '*                      ErrorDescription - error message produced by the MSS
        '*  Returns         :
        '*  Requirements    :   m_cExpressionServer - the instance of the expression
        '*                      server that raised the event
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*****************************************************************************
        DisplayValidationError(ErrorDescription)
    End Sub

    Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented
        '*****************************************************************************
        '*  Name            :   m_cExpressionServer_FieldFlagImplemented
        '*  Purpose         :   Handles the FieldFlagImplemented event raised by the
        '*                      expression server. Handles various flags.
        '*  Parameters      :   Field - Field that flag was implemented for
        '*                      UserID - Identifier for field that flag was
        '*                               implemented for
        '*                      Flag - flag that was implemented (reference to flags
        '*                             defined in expression server
        '*  Returns         :
        '*  Requirements    :   m_cExpressionServer - the instance of the expression
        '*                      server that raised the event
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*****************************************************************************

        Select Case Flag
            ' Only the disabled-field flag produces a message. All other flags are accepted
            ' silently.
            Case EFieldFlags.EFIELD_DISABLED
                Dim Message As String
                Message = My.Resources.IDS_MB_FIELD_EVALUATION_FAILED_DISABLED_FIELDS
                DisplayValidationError(Message)
        End Select
    End Sub

    ''' <summary>
    ''' Message is ByRef only to match the callers and is not modified.
    ''' </summary>
    Private Sub DisplayValidationError(ByRef Message As String)
        '*****************************************************************************
        '*  Name            :   DisplayValidationError
        '*  Purpose         :   Displays the message in an alert dialog
        '*  Parameters      :   Message - message to be displayed
        '*  Returns         :
        '*  Requirements    :   m_cExpressionServer - the server that produced the error
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*****************************************************************************

        Dim TempCaption As String

        TempCaption = My.Resources.IDS_MB_FIELD_EVALUATION_FAILED_TITLE
        ' This shows a modal box with OK only. It returns after the user dismisses it, so the
        ' Validating handler that triggered the evaluation finishes afterwards.
        MessageBox.Show(Message, TempCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub


    ' All testing framework functions

    Sub SetServerStatus(ByRef Enabled_Renamed As Boolean)
        '*****************************************************************************
        '*  Name            :   SetServerStatus
        '*  Purpose         :   sets the server enable status
        '*  Parameters      :   Enabled - the state
        '*  Returns         :
        '*  Requirements    :   m_cExpressionServer - the instance of the expression
        '*                      server that raised the event
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*****************************************************************************
        m_cExpressionServer.Enabled = Enabled_Renamed

    End Sub

    ''' <summary>
    ''' Writes a value by field identifier, bypassing the text box expression.
    ''' txtXSecSize_Validating and txtRadiusBaseRadius_Validating use it to mirror one field into
    ''' another.
    ''' </summary>
    Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)
        m_cExpressionServer.FieldValue(UserID) = Value
    End Sub

    ''' <summary>
    ''' Returns the server's stored value for the identifier, not the text box contents.
    ''' </summary>
    Function GetFieldValue(ByRef UserID As Integer) As Double
        GetFieldValue = m_cExpressionServer.FieldValue(UserID)
    End Function

    ''' <summary>
    ''' This is one of the test accessors. It and the ones below require InitializeExpressionServer
    ''' to have run first.
    ''' </summary>
    Sub RemoveFieldFlag(ByRef UserID As Integer, ByRef Flag As EFieldFlags)
        m_cExpressionServer.RemoveFieldFlag(UserID, Flag)
    End Sub

    Sub AddFieldFlag(ByRef UserID As Integer, ByRef Flag As EFieldFlags)
        m_cExpressionServer.AddFieldFlag(UserID, Flag)
    End Sub

    ''' <summary>
    ''' UpdateDependents is passed through, so it controls whether fields that reference the old
    ''' name are updated.
    ''' </summary>
    Sub RedefineFieldName(ByRef UserID As Integer, ByRef Name_Renamed As String, ByRef UpdateDependents As Boolean)
        m_cExpressionServer.RedefineFieldName(UserID, Name_Renamed, UpdateDependents)
    End Sub

    ''' <summary>
    ''' This reads back the state set through SetServerStatus.
    ''' </summary>
    Function IsExpressionServerEnabled() As Boolean
        IsExpressionServerEnabled = m_cExpressionServer.Enabled
    End Function


    Private Sub cboPitchType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPitchType.SelectedIndexChanged
        '*****************************************************************************
        '*  Name            :   cboPitchType_SelectedIndexChanged
        '*  Purpose         :   Event handler for the pitch type changed event.
        '*                      Validates the initial pitch for a constant pitch,
        '*                      then sets the pitch calculation for the selected
        '*                      pitch type.
        '*  Parameters      :   eventSender - the object that raised the event
        '*                      eventArgs - the event data, which includes the
        '*                                  index of the sender
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*
        '*****************************************************************************

        Dim ValueOK As Boolean

        ' Don't execute this code during initialzing of the UI
        If m_bInitialzing Then Exit Sub

        ' Initalize to OK condition
        ValueOK = True

        ' The p2 is disabled and is equal to p1
        ' if the constant pitch option is chosen
        If cboPitchType.SelectedIndex = CBOPITCH_CONSTANT Then
            ' Before switching to constant pitch, the current P1 value is run through the same
            ' ValidateField check the server events use. If P1 fails, SetPitchCalculation is not
            ' called and focus moves to txtPitchInitial.
            ValueOK = UIHelper.ValidateField(FORMID_ID_P1, GetFieldValue(FORMID_ID_P1))
            ' Only a failed check moves focus. A passing P1 falls through to set the pitch
            ' calculation.
            If ValueOK = False Then
                'Set the focus on the p1 text box
                txtPitchInitial.Focus()
            End If
        End If

        'Set the pitch type only if the field has passed the validation
        If ValueOK = True Then

            'Set the pitch type
            UIHelper.SetPitchCalculation(CType(cboPitchType.SelectedIndex, Short))
        End If
    End Sub

    Private Sub cboRadiusType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRadiusType.SelectedIndexChanged
        '*****************************************************************************
        '*  Name            :   cboRadiusType_SelectedIndexChanged
        '*  Purpose         :   Event handler for the radius type changed event.
        '*                      Sets the radius calculation for the selected
        '*                      radius type.
        '*  Parameters      :   eventSender - the object that raised the event
        '*                      eventArgs - the event data, which includes the
        '*                                  index of the sender
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*
        '*****************************************************************************
        ' Don't execute this code during initialzing of the UI
        If m_bInitialzing Then Exit Sub

        ' The selected index is passed straight through as the radius calculation. The item order
        ' of cboRadiusType must match the values UIHelper expects.
        UIHelper.SetRadiusCalculation(CType(cboRadiusType.SelectedIndex, Short))
    End Sub


    Private Sub cboXSecTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboXSecTypes.SelectedIndexChanged
        '*****************************************************************************
        '*  Name            :   cboXSecTypes_SelectedIndexChanged
        '*  Purpose         :   Event handler for the cross section type changed event.
        '*                      Sets the selected cross section type.
        '*  Parameters      :   eventSender - the object that raised the event
        '*                      eventArgs - the event data, which includes the
        '*                                  index of the sender
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*
        '*****************************************************************************
        ' Don't execute this code during initialzing of the UI
        If m_bInitialzing Then Exit Sub

        ' The selected index is passed straight through as the cross-section type. It is compared
        ' elsewhere against the HELIXCROSSSECTIONS constants, so the order of the four
        ' cboXSecTypes items is significant.
        UIHelper.SetCrossSectionType(CType(cboXSecTypes.SelectedIndex, Short))
    End Sub

    Private Sub chkReverseHelixDirection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReverseHelixDirection.CheckStateChanged
        '*****************************************************************************
        '*  Name            :   chkReverseHelixDirection_CheckStateChanged
        '*  Purpose         :   Event handler for the checked state changed event.
        '*                      Updates the diagram picture.
        '*  Parameters      :   eventSender - the object that raised the event
        '*                      eventArgs - the event data
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*
        '*****************************************************************************
        ' Don't execute this code during initialzing of the UI
        If m_bInitialzing Then Exit Sub

        UIHelper.SetDiagramPicture()
    End Sub

    Private Sub chkRotateXSec_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRotateXSec.CheckStateChanged
        '*****************************************************************************
        '*  Name            :   chkRotateXSec_CheckStateChanged
        '*  Purpose         :   Event handler for the checked state changed event.
        '*                      Updates the diagram picture.
        '*  Parameters      :   eventSender - the object that raised the event
        '*                      eventArgs - the event data
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*
        '*****************************************************************************
        ' Don't execute this code during initialzing of the UI
        If m_bInitialzing Then Exit Sub

        UIHelper.SetDiagramPicture()
    End Sub

    ''' <summary>
    ''' cmdCancel has CausesValidation set to False, so clicking it does not raise Validating on the
    ''' focused text box. An invalid entry therefore never blocks cancelling.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        '****************************************************************************
        '*  Name            :   cmdCancel_Click
        '*  Purpose         :   Event handler for the cancel button. Simply calls
        '*                      helper method
        '*  Parameters      :   sender - the button that raised the event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        UIHelper.ClickCancel()
    End Sub


    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        '****************************************************************************
        '*  Name            :   cmdOK_Click
        '*  Purpose         :   Event handler for the OK button. Validates the
        '*                      dialog, then actioned through the helper class
        '*                      the button that raised the event.
        '*  Parameters      :   sender
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************
        On Error Resume Next

        ' Validate form on OK
        Dim bValid As Boolean = Me.Validate()
        ' Under On Error Resume Next, any exception raised during Validate is swallowed and leaves
        ' Err.Number non-zero, which skips ClickOK. The Boolean that Validate returns is also read,
        ' so ClickOK runs only when Validate completes without error and reports success.
        If Err.Number = 0 AndAlso bValid Then
            UIHelper.ClickOK(Me)
        End If
    End Sub


    ''' <summary>
    ''' Load sets the font and the initial diagram, then hands over to Initialize.OnFormLoad.
    ''' </summary>
    Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '*****************************************************************************
        '*  Name            :   UIForm_Load
        '*  Purpose         :   Event handler for the form load event.
        '*  Parameters      :   eventSender - the object that raised the event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :   1. Updates the font on the dialog
        '*
        '*
        '*****************************************************************************

        ' Set custom dialog font
        Dim SysUtils As New ICSystemUtils
        ' Applied on Load, after InitializeComponent has laid out the controls with the resource
        ' fonts.
        SysUtils.SetDefaultSystemFont(Me, True)

        ' Initialize diagram
        If cEditHelix.CrossSectionType = ICCrossSection_Circular Then
            ' The diagram is chosen from the helix being edited, not from the combo box, and
            ' always uses a BACKWARD image.
            Me.pctDiagram.Image = My.Resources.IMG_CIR_BACKWARD
        Else
            If cEditHelix.CrossSectionType = ICCrossSection_Triangular Then
                Me.pctDiagram.Image = My.Resources.IMG_TRI_BACKWARD_FIT
            Else
                If cEditHelix.CrossSectionType = ICCrossSection_Square Then
                    Me.pctDiagram.Image = My.Resources.IMG_RECT_BACKWARD_FIT
                Else
                    If cEditHelix.CrossSectionType = ICCrossSection_Custom Then
                        Me.pctDiagram.Image = My.Resources.IMG_CUST_BACKWARD_FIT
                    Else
                        ' Any cross-section type not matched above falls back to the circular
                        ' image, so the picture box is never left empty.
                        Me.pctDiagram.Image = My.Resources.IMG_CIR_BACKWARD
                    End If
                End If
            End If
        End If
        'This function in the initialize class would set the dialog title
        'based on the current MultiCAD package
        Initialize.OnFormLoad()
    End Sub


    ''' <summary>
    ''' Position is stored whichever way the form closes, whether by OK, Cancel or the window close
    ''' box.
    ''' </summary>
    Private Sub UIForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '*****************************************************************************
        '*  Name            :   UIForm_FormClosed - saves form location
        '*
        '*  Parameters      :
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :
        '*  Notes           :
        '*
        '*
        '*****************************************************************************
        Dim UI As New DialogUtils
        ' Saved on close so the next opening of this dialog can restore the same position.
        UI.SetStartPosition(ICToolDialogs.eTFHelixVctrP, Me.Left, Me.Top)
    End Sub

    Private Sub optHeightByCoils_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHeightByCoils.CheckedChanged
        '*****************************************************************************
        '*  Name            :   optHeightByCoils_CheckedChanged
        '*  Purpose         :   Event handler for the checked changed event.
        '*                      Sets the height calculation when the option
        '*                      is selected.
        '*  Parameters      :   eventSender - the object that raised the event
        '*                      eventArgs - the event data
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*
        '*****************************************************************************

        ' Don't execute this code during initialzing of the UI
        If m_bInitialzing Then Exit Sub

        ' CheckedChanged fires on both the button being cleared and the one being set. Acting only
        ' when Checked is True makes a switch call SetHeightCalculation once. eventSender is typed
        ' Object, so Checked is resolved late bound at run time.
        If eventSender.Checked Then
            ' Coils selects height calculation 1, and value selects 0.
            UIHelper.SetHeightCalculation(1)
        End If
    End Sub

    Private Sub optHeightByValue_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHeightByValue.CheckedChanged
        '*****************************************************************************
        '*  Name            :   optHeightByValue_CheckedChanged
        '*  Purpose         :   Event handler for the checked changed event.
        '*                      Sets the height calculation when the option
        '*                      is selected.
        '*  Parameters      :   eventSender - the object that raised the event
        '*                      eventArgs - the event data
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '*
        '*
        '*****************************************************************************

        ' Don't execute this code during initialzing of the UI
        If m_bInitialzing Then Exit Sub

        If eventSender.Checked Then
            ' Height by value selects calculation 0, the counterpart of 1 in
            ' optHeightByCoils_CheckedChanged.
            UIHelper.SetHeightCalculation(0)
        End If
    End Sub

    Private Sub txtHeightCoils_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHeightCoils.Validating
        '****************************************************************************
        '*  Name            :   txtHeightCoils_Validating
        '*  Purpose         :   Evaluate the field, then check if the new value is
        '*                      OK. If not, set Cancel = yes which is passed back by
        '*                      ByRef, Else, remember the new valid entry
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim ValueOK As Boolean
        ' The initial value is replaced unconditionally below, so Cancel reflects only this
        ' field's result.
        Dim Cancel As Boolean = eventArgs.Cancel

        ' The server-side checks run first, through the FieldEvaluatedPassed handler and
        ' ValidateField. The coil count check below is applied only when evaluation succeeded.
        m_cExpressionServer.EvaluateField(FORMID_ID_C, ValueOK, False)
        If ValueOK Then
            ValueOK = UIHelper.IsNumberOfCoilsOK()
        End If

        Cancel = Not (ValueOK)

        ' Setting Cancel to True keeps focus in the text box, and it also makes the Validate call
        ' in cmdOK_Click report failure for this field.
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Status text is set before OnFieldGotFocus so the hint is already showing when the server
    ''' updates the field.
    ''' </summary>
    Private Sub txtHeightCoils_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHeightCoils.Enter
        '****************************************************************************
        '*  Name            :   txtHeightCoils_Enter
        '*  Purpose         :   set the status bar text, mask off all entries
        '*  Parameters      :   eventSender - control in enter event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   none
        '*  Notes           :
        '****************************************************************************

        UIHelper.SetDisplayText(My.Resources.IDS_SB_NUMBER_OF_REVOLUTIONS)

        'Update the field (in case the user entered a new value)
        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_C)
    End Sub

    Private Sub txtHeightHeight_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHeightHeight.Validating
        '****************************************************************************
        '*  Name            :   txtHeightHeight_Validating
        '*  Purpose         :   Evaluate the field, then check if the new value is
        '*                      OK. If not, set Cancel = yes which is passed back by
        '*                      ByRef, Else, remember the new valid entry
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim ValueOK As Boolean
        Dim Cancel As Boolean = eventArgs.Cancel

        ' The height range check applies only after the expression has evaluated.
        m_cExpressionServer.EvaluateField(FORMID_ID_H, ValueOK, False)
        If ValueOK Then
            ValueOK = UIHelper.IsHeightOK()
        End If

        Cancel = Not (ValueOK)

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtHeightHeight_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHeightHeight.Enter
        '****************************************************************************
        '*  Name            :   txtHeightHeight_Enter
        '*  Purpose         :   set the status bar text, mask off all entries
        '*  Parameters      :   eventSender - control in enter event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   none
        '*  Notes           :
        '****************************************************************************

        UIHelper.SetDisplayText(My.Resources.IDS_SB_HEIGHT_OF_COIL)

        'Update the field (in case the user entered a new value)
        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_H)
    End Sub

    Private Sub txtPitchFinal_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPitchFinal.Enter
        '****************************************************************************
        '*  Name            :   txtPitchFinal_Enter
        '*  Purpose         :   set the status bar text, mask off all entries
        '*  Parameters      :   eventSender - control in enter event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        UIHelper.SetDisplayText(My.Resources.IDS_SB_FINAL_PITCH)

        'Update the field (in case the user entered a new value)
        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_P2)
    End Sub

    Private Sub txtPitchFinal_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtPitchFinal.Validating
        '****************************************************************************
        '*  Name            :   txtPitchFinal_Validating
        '*  Purpose         :   Evaluate the field, then check if the new value is
        '*                      OK. If not, set Cancel = yes which is passed back by
        '*                      ByRef, Else, remember the new valid entry
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************
        'NOTE: System on leave will set ID_P2 to ID_P1
        Dim ValueOK As Boolean
        Dim Cancel As Boolean = eventArgs.Cancel

        ' The final pitch check runs only on a successfully evaluated P2.
        m_cExpressionServer.EvaluateField(FORMID_ID_P2, ValueOK, False)
        If ValueOK Then
            ValueOK = UIHelper.IsFinalPitchOK()
        End If

        Cancel = Not (ValueOK)

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtPitchInitial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPitchInitial.Enter
        '****************************************************************************
        '*  Name            :   txtPitchInitial_Enter
        '*  Purpose         :   set the status bar text, mask off all entries
        '*  Parameters      :   eventSender - control in enter event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        UIHelper.SetDisplayText(My.Resources.IDS_SB_INITIAL_PITCH)

        'Update the field (in case the user entered a new value)
        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_P1)
    End Sub

    Private Sub txtPitchInitial_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtPitchInitial.Validating
        '****************************************************************************
        '*  Name            :   txtPitchInitial_Validating
        '*  Purpose         :   Evaluate the field, then check if the new value is
        '*                      OK. If not, set Cancel = yes which is passed back by
        '*                      ByRef, Else, remember the new valid entry
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim ValueOK As Boolean
        Dim Cancel As Boolean = eventArgs.Cancel

        ' First evaluate the field, then call the validation routine
        m_cExpressionServer.EvaluateField(FORMID_ID_P1, ValueOK, False)
        ' IsInitialPitchOK runs only on a value the server has already evaluated and validated.
        If ValueOK Then
            ValueOK = UIHelper.IsInitialPitchOK()
        End If

        Cancel = Not (ValueOK)

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtRadiusBaseRadius_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRadiusBaseRadius.Validating
        '****************************************************************************
        '*  Name            :   txtRadiusBaseRadius_Validating
        '*  Purpose         :   Evaluate the field, then check if the new value is
        '*                      OK. If not, set Cancel = yes which is passed back by
        '*                      ByRef, Else, remember the new valid entry
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim ValueOK As Boolean
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Angle As Double

        ' EvaluateField returns the evaluated R1 value, which is held here in Angle. ValueOK is
        ' read back after the call, so the server reports through it whether the expression
        ' evaluated.
        Angle = m_cExpressionServer.EvaluateField(FORMID_ID_R1, ValueOK, False)
        If ValueOK Then
            ' With radius type index 0, R2 is forced to equal R1. This keeps the two radii the
            ' same without the user editing txtVarRadUser.
            If cboRadiusType.SelectedIndex = 0 Then
                SetFieldValue(FORMID_ID_R2, Angle)
            End If
            ' Runs after R2 has been mirrored, so the base radius check sees the updated R2.
            ValueOK = UIHelper.IsBaseRadiusOK()
        End If

        Cancel = Not (ValueOK)

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtRadiusBaseRadius_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRadiusBaseRadius.Enter
        '****************************************************************************
        '*  Name            :   txtRadiusBaseRadius_Enter
        '*  Purpose         :   set the status bar text, mask off all entries
        '*  Parameters      :   eventSender - control in enter event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   none
        '*  Notes           :
        '****************************************************************************

        UIHelper.SetDisplayText(My.Resources.IDS_SB_BASE_RADIUS)

        'Update the field (in case the user entered a new value)
        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_R1)
    End Sub

    Private Sub txtVarRadAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtVarRadAngle.Validating
        '****************************************************************************
        '*  Name            :   txtVarRadAngle_Validating
        '*  Purpose         :   Evaluate the field, then check if the new value is
        '*                      OK. If not, set Cancel = yes which is passed back by
        '*                      ByRef, Else, remember the new valid entry
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim ValueOK As Boolean
        Dim Cancel As Boolean = eventArgs.Cancel

        m_cExpressionServer.EvaluateField(FORMID_ID_A, ValueOK, False)
        If ValueOK Then
            ' For the angle field, the result of UpdateVarRadius decides whether the entry is
            ' accepted, so a failed update keeps focus here.
            ValueOK = UIHelper.UpdateVarRadius()
        End If

        Cancel = Not (ValueOK)

        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' This works like the other Enter handlers: it sets the status hint, then tells the server the
    ''' angle field has focus.
    ''' </summary>
    Private Sub txtVarRadAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVarRadAngle.Enter
        UIHelper.SetDisplayText(My.Resources.IDS_SB_ANGLE_OF_SIDES)

        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_A)
    End Sub

    Private Sub txtVarRadUser_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVarRadUser.Enter
        '****************************************************************************
        '*  Name            :   txtVarRadUser_Enter
        '*  Purpose         :   set the status bar text, mask off all entries
        '*  Parameters      :   eventSender - control in enter event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        UIHelper.SetDisplayText(My.Resources.IDS_SB_TOP_RADIUS)

        ' Update the field (in case the user entered a new value)
        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_R2)
    End Sub

    Private Sub txtVarRadUser_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtVarRadUser.Validating
        '****************************************************************************
        '*  Name            :   txtVarRadUser_Validating
        '*  Purpose         :   Evaluate the field, then check if the new value is
        '*                      OK. If not, set Cancel = yes which is passed back by
        '*                      ByRef, Else, remember the new valid entry
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim ValueOK As Boolean
        Dim Cancel As Boolean = eventArgs.Cancel

        m_cExpressionServer.EvaluateField(FORMID_ID_R2, ValueOK, False)
        If ValueOK Then
            ' The return value of UpdateVarAngle is not used. Acceptance of R2 depends only on the
            ' evaluation result.
            UIHelper.UpdateVarAngle()
        End If

        Cancel = Not (ValueOK)

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtXSecSize_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtXSecSize.Enter
        '****************************************************************************
        '*  Name            :   txtXSecSize_Enter
        '*  Purpose         :   set the status bar text, mask off all entries
        '*  Parameters      :   eventSender - control in enter event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        If cboXSecTypes.SelectedIndex = HELIXCROSSSECTIONS_CIRCLE Then
            Dim TempString As String
            TempString = My.Resources.IDS_SB_DIAMETER_OF_CIRCLE
            UIHelper.SetDisplayText(TempString)
        End If
        If cboXSecTypes.SelectedIndex = HELIXCROSSSECTIONS_TRIANGLE Then
            Dim TempString As String
            TempString = My.Resources.IDS_SB_LENGTH_OF_TRIANGLE_SIDE
            UIHelper.SetDisplayText(TempString)
        End If
        If cboXSecTypes.SelectedIndex = HELIXCROSSSECTIONS_RECTANGLE Then
            Dim TempString As String
            TempString = My.Resources.IDS_SB_LENGTH_OF_SQUARE_SIDE
            UIHelper.SetDisplayText(TempString)
        End If

        ' Update the field (in case the user entered a new value)
        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_D)
    End Sub


    Private Sub txtXSecSize_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtXSecSize.Validating
        '****************************************************************************
        '*  Name            :   txtXSecSize_Validating
        '*  Purpose         :   Evaluate the field, then check if the new value is
        '*                      OK. If not, set Cancel = yes which is passed back by
        '*                      ByRef, Else, remember the new valid entry
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim ValueOK As Boolean
        Dim Cancel As Boolean = eventArgs.Cancel

        ' First evaluate the field, then call the validation routine
        m_cExpressionServer.EvaluateField(FORMID_ID_D, ValueOK, False)

        ' Mirroring into W happens only when D evaluated, so a failed D never overwrites W.
        If ValueOK Then
            'Set w = d
            If cboXSecTypes.SelectedIndex = HELIXCROSSSECTIONS_CIRCLE Then
                ' For a circular section, W is kept equal to D so a single entry defines both
                ' dimensions. Other section types leave W as the user entered it.
                SetFieldValue(FORMID_ID_W, GetFieldValue(FORMID_ID_D))
            End If
        End If

        Cancel = Not (ValueOK)

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtXSecSize2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtXSecSize2.Enter
        '****************************************************************************
        '*  Name            :   txtXSecSize2_Enter
        '*  Purpose         :   set the status bar text, mask off all entries
        '*  Parameters      :   eventSender - control in enter event
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        If cboXSecTypes.SelectedIndex = HELIXCROSSSECTIONS_TRIANGLE Then
            Dim TempString As String
            TempString = My.Resources.IDS_SB_WIDTH_OF_TRIANGLE_SIDE
            UIHelper.SetDisplayText(TempString)
        End If
        If cboXSecTypes.SelectedIndex = HELIXCROSSSECTIONS_RECTANGLE Then
            Dim TempString As String
            TempString = My.Resources.IDS_SB_WIDTH_OF_SQUARE_SIDE
            UIHelper.SetDisplayText(TempString)
        End If

        ' Update the field (in case the user entered a new value)
        m_cExpressionServer.OnFieldGotFocus(FORMID_ID_W)
    End Sub

    Private Sub txtXSecSize2_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtXSecSize2.Validating
        '****************************************************************************
        '*  Name            :   txtXSecSize2_Validating
        '*  Purpose         :   Evaluate the field. If the value is not valid,
        '*                      set Cancel = yes which is passed back by ByRef
        '*  Parameters      :   eventSender - textbox control in validating event
        '*                      Cancel - change to True to stop the focus widening to
        '*                               other controls if the value is not valid
        '*  Returns         :
        '*  Requirements    :   None
        '*  Exceptions      :   None
        '*  Notes           :
        '****************************************************************************

        Dim ValueOK As Boolean
        Dim Cancel As Boolean = eventArgs.Cancel

        ' W is only evaluated. No section-specific check follows, unlike D, P1, P2, H and C.
        m_cExpressionServer.EvaluateField(FORMID_ID_W, ValueOK, False)

        Cancel = Not (ValueOK)

        eventArgs.Cancel = Cancel
    End Sub
End Class
