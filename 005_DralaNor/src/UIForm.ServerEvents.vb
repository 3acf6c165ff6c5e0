' Connects the fastener sizing form's combo boxes to six ExpressionServer instances: bolt, screw,
' nut, washer, pin and ring. Each server's fields are addressed by fixed numbers, which run from 1
' to 15 across the six servers. When a size box is validated, its handler asks the owning server
' to evaluate that field and keeps focus in the box until the evaluation succeeds. The server
' answers through pass, fail, circular-dependency and flag events. Pass events hand the
' UIHelper.ValidateInput verdict back through the ByRef ValueOK, and failures become warning boxes
' or DisplayValidationError calls. Picking a bolt, screw or nut callout looks up its thread count
' with ThreadingStandards and writes it into that fastener's threads field.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.ComponentModel
Imports FendaLor
Imports ICAOStandard
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports System.Drawing


Partial Friend Class UIForm
       Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region "Global Variables"
       'BoltSize Server
       Private WithEvents m_cBoltServer As ExpressionServer


       'ScrewSize Server
       Private WithEvents m_cScrewServer As ExpressionServer


       'NutSize Server
       Private WithEvents m_cNutServer As ExpressionServer


       'WasherSize Server
       Private WithEvents m_cWasherServer As ExpressionServer

       'PinSize Server
       Private WithEvents m_cPinServer As ExpressionServer

       'RingSize Server
       Private WithEvents m_cRingServer As ExpressionServer


       'The state of initilization



       ' Property for UIForm to set selected tab
       Public Property SelectedTab() As Integer
           Get
               ' Returns the backing m_intSelectedTab exactly as stored, with no range check
               ' against the tabs that exist.
               SelectedTab = m_intSelectedTab
           End Get
           Set(ByVal Value As Integer)
               ' Any integer is accepted, including negatives or values beyond the last tab, so
               ' callers must pass a valid tab index.
               m_intSelectedTab = Value
           End Set
       End Property


#End Region

#Region "Control Events"
       ''' <summary>
       ''' Turns the chosen bolt callout text into a thread count and pushes it into bolt field 3,
       ''' the same field cboBParamThreads validates.
       ''' </summary>
       Private Sub cboBCallout_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBCallout.SelectedIndexChanged 'UPGRADE_WARNING: Event cboBCallout.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
           ' Selection changes can fire while the form is still filling its controls, so nothing
           ' is written until m_bInitialzing is cleared.
           If m_bInitialzing Then Exit Sub
           ' Once UIHelper.bUserSetThreadPerInch is True, a callout change leaves field 3
           ' untouched, so a thread count entered by hand survives later callout picks.
           If (UIHelper.bUserSetThreadPerInch = False) Then

               ' A new ThreadingStandards is built for every selection, so no lookup state carries
               ' over from one change to the next.
               Dim cThreads As ThreadingStandards
               cThreads = New ThreadingStandards
               ' Metric must be set before the lookup so the designation is read under the unit
               ' system chosen in optMetric at this moment; toggling optMetric later does not
               ' re-run this handler.
               cThreads.Metric = optMetric.Checked
               ' The designation text goes straight to GetThreadCountFromDesignation, and whatever
               ' count comes back is written to field 3 without a local check; range checking
               ' happens only when the server evaluates the field.
               SetFieldValue(3, cThreads.GetThreadCountFromDesignation(cboBCallout.Text))
               cThreads = Nothing
           End If
       End Sub

       ''' <summary>
       ''' Runs when the bolt body diameter box receives focus: first the bolt server is told which
       ''' field is active, then the status text is updated.
       ''' </summary>
       Private Sub cboBParamBodyDiameter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBParamBodyDiameter.Enter
           ' Field 2 is the same number the Validating handler below evaluates, so focus tracking
           ' and evaluation refer to one field.
           m_cBoltServer.OnFieldGotFocus(2)
           UIHelper.SetDisplayText(My.Resources.IDS_SB_BOLT_BODY_DIAMETER)
       End Sub

       ''' <summary>
       ''' Every Validating handler in this file follows this pattern: evaluate one server field,
       ''' then cancel the focus change if evaluation failed.
       ''' </summary>
       Private Sub cboBParamBodyDiameter_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboBParamBodyDiameter.Validating
           ' The incoming Cancel value is copied here but overwritten two lines down, so an
           ' earlier handler's cancel does not carry through.
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           ' EvaluateField reports its outcome through bEvaluated; the pass or fail events it
           ' raises, handled below, may show messages before control returns here.
           m_cBoltServer.EvaluateField(2, bEvaluated, False)
           ' If bEvaluated comes back False, Cancel becomes True and WinForms keeps focus in the
           ' box; if it comes back True, Cancel is False and the user may leave.
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Bolt length is field 4 on the bolt server.
       ''' </summary>
       Private Sub cboBParamLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboBParamLength.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cBoltServer.EvaluateField(4, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Bolt nominal size is field 1, the lowest field number in the form.
       ''' </summary>
       Private Sub cboBParamNSize_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboBParamNSize.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cBoltServer.EvaluateField(1, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Bolt threads is field 3, which cboBCallout_SelectedIndexChanged can also fill through
       ''' SetFieldValue.
       ''' </summary>
       Private Sub cboBParamThreads_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboBParamThreads.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cBoltServer.EvaluateField(3, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

	''' <summary>
	''' Applies the bolt callout logic to the nut, writing into nut field 10. It runs on every
	''' selection change, since no initializing or user-set check comes before the lookup.
	''' </summary>
	Private Sub cboNCallout_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboNCallout.SelectedIndexChanged 'UPGRADE_WARNING: Event cboNCallout.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
           Dim cThreads As ThreadingStandards
		cThreads = New ThreadingStandards
		cThreads.Metric = optMetric.Checked
		' Field 10 is the field cboNSizeThreads validates, so the looked-up count is evaluated
		' again when that box loses focus.
		SetFieldValue(10, cThreads.GetThreadCountFromDesignation(cboNCallout.Text))
		' Clearing the reference only drops this handler's hold on the object; a new one is built
		' on the next change.
		cThreads = Nothing
	End Sub

       ''' <summary>
       ''' Nut size is field 9 on the nut server.
       ''' </summary>
       Private Sub cboNSizeNSize_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboNSizeNSize.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cNutServer.EvaluateField(9, bEvaluated, False)
           ' As with every other field, the nut size holds focus until the nut server can
           ' evaluate the entry.
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Nut threads is field 10, which the nut callout handler may already have filled.
       ''' </summary>
       Private Sub cboNSizeThreads_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboNSizeThreads.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cNutServer.EvaluateField(10, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Pin length is field 13 on the pin server.
       ''' </summary>
       Private Sub cboPSizeLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboPSizeLength.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cPinServer.EvaluateField(13, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Pin nominal size is field 12; the pin pass events record accepted values through
       ''' UIHelper.OnValidationSucceeded.
       ''' </summary>
       Private Sub cboPSizeNSize_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboPSizeNSize.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cPinServer.EvaluateField(12, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

	''' <summary>
	''' Ring housing diameter is field 15, the highest field number used here.
	''' </summary>
	Private Sub cboRSizeHousingDiameter_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboRSizeHousingDiameter.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cRingServer.EvaluateField(15, bEvaluated, False)
           Cancel = Not bEvaluated
		eventArgs.Cancel = Cancel
	End Sub

       ''' <summary>
       ''' Ring shaft diameter is field 14 on the ring server.
       ''' </summary>
       Private Sub cboRSizeShaftDiameter_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboRSizeShaftDiameter.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cRingServer.EvaluateField(14, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Screw body diameter is field 8, evaluated on the screw server rather than the bolt server
       ''' despite the SB prefix.
       ''' </summary>
       Private Sub cboSBDiamBodyDiameter_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboSBDiamBodyDiameter.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cScrewServer.EvaluateField(8, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

	''' <summary>
	''' Applies the bolt callout logic to the screw, writing into screw field 6. It has no
	''' initializing or user-set guard, so it also runs on changes raised during setup.
	''' </summary>
	Private Sub cboSCallout_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSCallout.SelectedIndexChanged 'UPGRADE_WARNING: Event cboSCallout.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
           Dim cThreads As ThreadingStandards
		cThreads = New ThreadingStandards
		cThreads.Metric = optMetric.Checked
		' Field 6 is the field cboSParamThreads validates.
		SetFieldValue(6, cThreads.GetThreadCountFromDesignation(cboSCallout.Text))
		cThreads = Nothing
	End Sub

       ''' <summary>
       ''' Screw length is field 7.
       ''' </summary>
       Private Sub cboSParamLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboSParamLength.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cScrewServer.EvaluateField(7, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Screw nominal size is field 5, the first screw field.
       ''' </summary>
       Private Sub cboSParamNSize_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboSParamNSize.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cScrewServer.EvaluateField(5, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Screw threads is field 6, which the screw callout handler also writes.
       ''' </summary>
       Private Sub cboSParamThreads_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboSParamThreads.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cScrewServer.EvaluateField(6, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

       ''' <summary>
       ''' Washer size is field 11, the only washer field with a Validating handler here.
       ''' </summary>
       Private Sub cboWSizeNSize_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboWSizeNSize.Validating
           Dim Cancel As Boolean = eventArgs.Cancel
           Dim bEvaluated As Boolean
           m_cWasherServer.EvaluateField(11, bEvaluated, False)
           Cancel = Not bEvaluated
           eventArgs.Cancel = Cancel
       End Sub

	''' <summary>
	''' Hands the checkbox, its new state and the bolt callout label and combo to
	''' UIHelper.SetControlValue, which decides what happens to the paired controls.
	''' </summary>
	Private Sub chkBTransferCallout_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBTransferCallout.CheckStateChanged
		UIHelper.SetControlValue(chkBTransferCallout, chkBTransferCallout.CheckState, lblBCallout, cboBCallout)
	End Sub

	''' <summary>
	''' Passes the nut callout label and combo as the pair affected by this checkbox.
	''' </summary>
	Private Sub chkNTransferCallout_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNTransferCallout.CheckStateChanged
		UIHelper.SetControlValue(chkNTransferCallout, chkNTransferCallout.CheckState, lblNCallout, cboNCallout)
	End Sub

	''' <summary>
	''' Passes the screw callout label and combo as the pair affected by this checkbox.
	''' </summary>
	Private Sub chkSTransferCallout_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSTransferCallout.CheckStateChanged
		UIHelper.SetControlValue(chkSTransferCallout, chkSTransferCallout.CheckState, lblSCallout, cboSCallout)
	End Sub

#End Region

#Region "Expression Server Events"
       '===============================================================
       '*** Name: m_cBoltServer_DependentFieldEvaluationFailed
       '*** Function: Display validation message ,if bolt's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cBoltServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cBoltServer.DependentFieldEvaluationFailed
           ' The server's own error text is shown unchanged, so the wording the user sees comes
           ' from the bolt server, not from this form.
           DisplayValidationMessage(ErrorDescription)
       End Sub
       '===============================================================
       '*** Name: m_cBoltServer_FieldEvaluationFailed
       '*** Function: Display validation message ,if bolt's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cBoltServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cBoltServer.FieldEvaluationFailed
           ' Direct and dependent evaluation failures on the bolt server lead to the same warning
           ' box.
           DisplayValidationMessage(ErrorDescription)
       End Sub
       '===============================================================
       '*** Name:m_cNutServer_DependentFieldEvaluationFailed 
       '*** Function: Display validation message ,if nut's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cNutServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cNutServer.DependentFieldEvaluationFailed
           ' Nut dependent failures reuse the shared warning box with the server's description.
           DisplayValidationMessage(ErrorDescription)
       End Sub
        '===============================================================
       '*** Name:m_cNutServer_FieldEvaluationFailed 
       '*** Function: Display validation message ,if nut's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================
       Private Sub m_cNutServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cNutServer.FieldEvaluationFailed
           ' The message box is modal, so evaluation waits until the user dismisses it.
           DisplayValidationMessage(ErrorDescription)
       End Sub

       '===============================================================
       '*** Name: m_cPinServer_DependentFieldEvaluationFailed
       '*** Function: Display validation message ,if Pin's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cPinServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cPinServer.DependentFieldEvaluationFailed
           ' Pin dependent failures show the pin server's description unchanged.
           DisplayValidationMessage(ErrorDescription)
       End Sub

        '===============================================================
       '*** Name: m_cPinServer_FieldEvaluationFailed
       '*** Function: Display validation message ,if Pin's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cPinServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cPinServer.FieldEvaluationFailed
           ' Pin direct failures are treated exactly like dependent ones.
           DisplayValidationMessage(ErrorDescription)
       End Sub
       '===============================================================
       '*** Name: m_cRingServer_CircularDependency
       '*** Function: Display validation error ,if ring's sizes are not valid because of circular 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cRingServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cRingServer.CircularDependency
           ' The circular-dependency event carries no description, so a fixed EValidationErrors
           ' value is reported instead of server text.
           DisplayValidationError(EValidationErrors.CircularDependency)
       End Sub
       '===============================================================
       '*** Name: m_cRingServer_DependentFieldEvaluationFailed
       '*** Function: Display validation message ,if ring's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cRingServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cRingServer.DependentFieldEvaluationFailed
           ' Ring dependent failures show the server's description.
           DisplayValidationMessage(ErrorDescription)
       End Sub


       ''' <summary>
       ''' ValueOK is ByRef, so the verdict from ValidateInput goes back to the ring server; unlike
       ''' the bolt and pin handlers, nothing is recorded here on success.
       ''' </summary>
       Private Sub m_cRingServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cRingServer.DependentFieldEvaluationPassed
           ' ValidateInput receives the field's UserID and the evaluated value, so one range check
           ' serves every server.
           ValueOK = UIHelper.ValidateInput(UserID, Value)
       End Sub


       ''' <summary>
       ''' Direct ring evaluations get the same range check as dependent ones, and likewise record
       ''' nothing on success.
       ''' </summary>
       Private Sub m_cRingServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cRingServer.FieldEvaluatedPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
       End Sub
       '===============================================================
       '*** Name: m_cRingServer_FieldEvaluationFailed
       '*** Function: Display validation message ,if ring's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================
       Private Sub m_cRingServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cRingServer.FieldEvaluationFailed
           ' Ring direct failures show the server's text in the shared warning box.
           DisplayValidationMessage(ErrorDescription)
       End Sub

       ''' <summary>
       ''' Only the FieldActivation flag produces an error here; any other flag value the ring
       ''' server raises is ignored.
       ''' </summary>
       Private Sub m_cRingServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cRingServer.FieldFlagImplemented
           ' FieldActivation is reported as an expression aimed at a disabled field.
           If Flag = EFieldMismatch.FieldActivation Then
               DisplayValidationError(EValidationErrors.ExpressionToDisabledField)
           End If
       End Sub
       '===============================================================
       '*** Name: m_cPinServer_CircularDependency
       '*** Function: Display validation error ,if Pin's sizes are not valid because of circular 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cPinServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cPinServer.CircularDependency
           ' Pin circular dependencies report the same fixed error as every other server.
           DisplayValidationError(EValidationErrors.CircularDependency)
       End Sub
       '===============================================================
       '*** Name: m_cPinServer_DependentFieldEvaluationPassed
       '*** Function: Validate the evaluated Pin size 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cPinServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cPinServer.DependentFieldEvaluationPassed
           ' The pin server's verdict comes from the same range check as the other servers; as for
           ' the bolt, an accepted size or length is kept for OK.
           ValueOK = UIHelper.ValidateInput(UserID, Value)
           ' OnValidationSucceeded runs only after ValidateInput accepts, so a rejected value is
           ' never recorded.
           If ValueOK Then UIHelper.OnValidationSucceeded(UserID, Value)
       End Sub


       ''' <summary>
       ''' Direct pin evaluations follow the same accept-then-record order as the dependent handler
       ''' above.
       ''' </summary>
       Private Sub m_cPinServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cPinServer.FieldEvaluatedPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
           ' When ValueOK is False nothing is recorded, and the server receives the rejection
           ' through the ByRef argument.
           If ValueOK Then UIHelper.OnValidationSucceeded(UserID, Value)
       End Sub

       ''' <summary>
       ''' Only the FieldActivation flag produces a message for the pin server.
       ''' </summary>
       Private Sub m_cPinServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cPinServer.FieldFlagImplemented
           If Flag = EFieldMismatch.FieldActivation Then
               DisplayValidationError(EValidationErrors.ExpressionToDisabledField)
           End If
       End Sub
       '===============================================================
       '*** Name: m_cScrewServer_DependentFieldEvaluationFailed
       '*** Function: Display validation message ,if screw's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cScrewServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cScrewServer.DependentFieldEvaluationFailed
           ' Screw dependent failures show the server's description.
           DisplayValidationMessage(ErrorDescription)
       End Sub
       '===============================================================
       '*** Name: m_cScrewServer_FieldEvaluationFailed
       '*** Function: Display validation message ,if screw's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cScrewServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cScrewServer.FieldEvaluationFailed
           ' Screw direct failures reuse the same warning box.
           DisplayValidationMessage(ErrorDescription)
       End Sub
       '===============================================================
       '*** Name: m_cWasherServer_CircularDependency
       '*** Function: Display validation error ,if washer's sizes are not valid because of circular 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================


       Private Sub m_cWasherServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cWasherServer.CircularDependency
           ' Washer circular dependencies report the fixed CircularDependency error.
           DisplayValidationError(EValidationErrors.CircularDependency)
       End Sub
       '===============================================================
       '*** Name: m_cWasherServer_DependentFieldEvaluationFailed
       '*** Function: Display validation message ,if washer's sizes are not valid because of not matching 
       '             relationships 
       '    
       '*** Date: 1/10/2005
       '===============================================================

       Private Sub m_cWasherServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cWasherServer.DependentFieldEvaluationFailed
           ' Washer dependent failures show the server's description.
           DisplayValidationMessage(ErrorDescription)
       End Sub


       ''' <summary>
       ''' Returns the range-check verdict to the washer server and records nothing on success.
       ''' </summary>
       Private Sub m_cWasherServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cWasherServer.DependentFieldEvaluationPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
       End Sub

       ''' <summary>
       ''' Direct washer evaluations are checked the same way as dependent ones.
       ''' </summary>
       Private Sub m_cWasherServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cWasherServer.FieldEvaluatedPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
       End Sub



       ''' <summary>
       ''' Washer direct failures show the server's text.
       ''' </summary>
       Private Sub m_cWasherServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cWasherServer.FieldEvaluationFailed
           DisplayValidationMessage(ErrorDescription)
       End Sub

       ''' <summary>
       ''' Washer flags other than FieldActivation are ignored.
       ''' </summary>
       Private Sub m_cWasherServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cWasherServer.FieldFlagImplemented
           If Flag = EFieldMismatch.FieldActivation Then
               DisplayValidationError(EValidationErrors.ExpressionToDisabledField)
           End If
       End Sub

       ''' <summary>
       ''' Nut circular dependencies report the fixed CircularDependency error.
       ''' </summary>
       Private Sub m_cNutServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cNutServer.CircularDependency
           DisplayValidationError(EValidationErrors.CircularDependency)
       End Sub

       ''' <summary>
       ''' Returns the range-check verdict to the nut server; accepted nut values are not passed to
       ''' OnValidationSucceeded.
       ''' </summary>
       Private Sub m_cNutServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cNutServer.DependentFieldEvaluationPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
       End Sub


       ''' <summary>
       ''' Direct nut evaluations share the dependent handler's check.
       ''' </summary>
       Private Sub m_cNutServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cNutServer.FieldEvaluatedPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
       End Sub

       ''' <summary>
       ''' Only FieldActivation produces an error for the nut server.
       ''' </summary>
       Private Sub m_cNutServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cNutServer.FieldFlagImplemented
           If Flag = EFieldMismatch.FieldActivation Then
               DisplayValidationError(EValidationErrors.ExpressionToDisabledField)
           End If
       End Sub

       ''' <summary>
       ''' Screw circular dependencies report the fixed CircularDependency error.
       ''' </summary>
       Private Sub m_cScrewServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cScrewServer.CircularDependency
           DisplayValidationError(EValidationErrors.CircularDependency)
       End Sub

       ''' <summary>
       ''' Returns the verdict to the screw server without recording the value.
       ''' </summary>
       Private Sub m_cScrewServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cScrewServer.DependentFieldEvaluationPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
       End Sub

       ''' <summary>
       ''' Direct screw evaluations get the same range check.
       ''' </summary>
       Private Sub m_cScrewServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cScrewServer.FieldEvaluatedPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
       End Sub

       ''' <summary>
       ''' Screw flags other than FieldActivation are ignored.
       ''' </summary>
       Private Sub m_cScrewServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cScrewServer.FieldFlagImplemented
           If Flag = EFieldMismatch.FieldActivation Then
               DisplayValidationError(EValidationErrors.ExpressionToDisabledField)
           End If
       End Sub
	
	
       ''' <summary>
       ''' Bolt circular dependencies report the fixed CircularDependency error.
       ''' </summary>
       Private Sub m_cBoltServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cBoltServer.CircularDependency
           DisplayValidationError(EValidationErrors.CircularDependency)
       End Sub
       ''' <summary>
       ''' The bolt handlers check the value and then, on success, record it; the pin server is the
       ''' only other server that records values this way.
       ''' </summary>
       Private Sub m_cBoltServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cBoltServer.DependentFieldEvaluationPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
           ' Recording is gated on ValueOK, so a value outside ValidateInput's range leaves the
           ' stored value as it was.
           If (ValueOK) Then
               UIHelper.OnValidationSucceeded(UserID, Value)
           End If
       End Sub

       ''' <summary>
       ''' Direct bolt evaluations take the same two steps as dependent ones.
       ''' </summary>
       Private Sub m_cBoltServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cBoltServer.FieldEvaluatedPassed
           ValueOK = UIHelper.ValidateInput(UserID, Value)
           If (ValueOK) Then
               UIHelper.OnValidationSucceeded(UserID, Value)
           End If
       End Sub

       ''' <summary>
       ''' Only the FieldActivation flag produces an error for the bolt server.
       ''' </summary>
       Private Sub m_cBoltServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cBoltServer.FieldFlagImplemented
           If Flag = EFieldMismatch.FieldActivation Then
               DisplayValidationError(EValidationErrors.ExpressionToDisabledField)
           End If
       End Sub

#End Region

#Region "Subs"
       ''' <summary>
       ''' Shared by every FieldEvaluationFailed and DependentFieldEvaluationFailed handler in this
       ''' file, so a change here alters the failure message for all six servers.
       ''' </summary>
       Private Sub DisplayValidationMessage(ByRef Message As String)
           ' The message is padded with a newline above and below; the title comes from resources,
           ' and the box shows only an OK button with a warning icon.
           System.Windows.Forms.MessageBox.Show(Environment.NewLine & Message & Environment.NewLine, My.Resources.IDS_MB_VALIDATION_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)

       End Sub
#End Region

   End Class
