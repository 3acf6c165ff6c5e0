' Edit dialog for an extrude: three text boxes (distance, taper angle, wall thickness) are
' registered with an expression server that evaluates what the user types, and four check boxes
' pass their states to SetEdit routines. When a text box validates, the server evaluates it and
' raises events that are answered here, either through ValidateField or with an error message box.
' On success, all three values are copied into the shared edit form data and the shape preview is
' rebuilt. InitializeExpressionServer must run before any Enter or Validating handler, since those
' use m_cExpressionServer without a null check.
Imports System.ComponentModel
Imports FendaLor.ExpressionServer
Friend Class frmEdit 
  Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()
    InitializeComponent()
    ' m_bInitialzing starts True from its field initializer, so check-state events raised while
    ' InitializeComponent sets the designer states are ignored; clearing it afterwards lets later
    ' user clicks through.
    m_bInitialzing = False
  End Sub

  Public Sub InitializeExpressionServer()
    ' Because the field is declared WithEvents, assigning a new server moves every Handles
    ' m_cExpressionServer handler onto the new instance, so calling this again drops the earlier
    ' fields.
    m_cExpressionServer = New FendaLor.ExpressionServer
    ' The IDs given here (FieldType) are repeated in the Enter
    ' and Validating handlers and in UpdatePreviewOnValidate. Change them all together.
    m_cExpressionServer.AddField(txtDistance, FieldType.BLIND_HEIGHT, "d")
    m_cExpressionServer.AddField(txtTaper, FieldType.TAPER_ANGLE, "a")
    m_cExpressionServer.AddField(txtWallThickness, FieldType.THICKNESS, "t")
    ' CInt rounds the application's dialog precision to the nearest integer (banker's rounding on
    ' .5) before the server uses it.
    m_cExpressionServer.Precision = CInt(Initialize.tInitializeData.objAppInstance.DialogPrecision)
  End Sub

  Public Sub SetServerStatus(ByRef Enabled_Renamed As Boolean)
    ' Although declared ByRef, the argument is only read, so the caller's variable is never
    ' changed.
    m_cExpressionServer.Enabled = Enabled_Renamed
  End Sub

  Public Function GetFieldValue(ByRef UserID As Integer) As Double
    GetFieldValue = m_cExpressionServer.FieldValue(UserID)
  End Function

  Public Sub SetFieldValue(ByVal UserID As Integer, ByVal Value As Double)
    m_cExpressionServer.FieldValue(UserID) = Value
  End Sub

  Public Sub RemoveFieldFlag(ByVal UserID As Integer, ByVal Flag As EFieldFlags)
    m_cExpressionServer.RemoveFieldFlag(UserID, Flag)
  End Sub

  Public Sub AddFieldFlag(ByVal UserID As Integer, ByVal Flag As EFieldFlags)
    m_cExpressionServer.AddFieldFlag(UserID, Flag)
  End Sub

  Public Function GetTooltip() As ToolTip
    GetTooltip = ToolTip1
  End Function

  Private Sub chkExtrudeFromMidplane_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkExtrudeFromMidplane.CheckStateChanged
    ' Only Checked and Unchecked are acted on; an Indeterminate state matches no case and calls
    ' nothing, and the same holds in the three handlers below.
    If m_bInitialzing Then  Exit Sub
    Select Case chkExtrudeFromMidplane.CheckState
      Case CheckState.Checked
        SetEditExtrudeMidPlane(True)
      Case CheckState.Unchecked
        SetEditExtrudeMidPlane(False)
    End Select
  End Sub

  Private Sub chkReverseDirection_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkReverseDirection.CheckStateChanged
    If m_bInitialzing Then Exit Sub
    Select Case chkReverseDirection.CheckState
      Case CheckState.Checked
        SetEditExtrudeDirection(True)
      Case CheckState.Unchecked
        SetEditExtrudeDirection(False)
    End Select
  End Sub

  Private Sub chkTaper_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkTaper.CheckStateChanged
    If m_bInitialzing Then Exit Sub
    Select Case chkTaper.CheckState
      Case CheckState.Checked
        SetEditChkTaper(True)
      Case CheckState.Unchecked
        SetEditChkTaper(False)
    End Select
  End Sub

  Private Sub chkThinWall_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkThinWall.CheckStateChanged
    If m_bInitialzing Then Exit Sub
    Select Case chkThinWall.CheckState
      Case CheckState.Checked
        Call SetEditChkShell(True)
      Case CheckState.Unchecked
        Call SetEditChkShell(False)
    End Select
  End Sub

  Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
    ' Cancel and OK both hand off to ClickEditCancel and ClickEditOK, so the dialog does not close
    ' itself here.
    Call ClickEditCancel
  End Sub

  Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click
    Call ClickEditOK
  End Sub

  Private Sub frmEdit_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
    Dim lLeft As Integer, lTop As Integer
    Dim cDialogUtils As New ICAOCommon.DialogUtils
    Dim cICSystemUtils As New ICAOCommon.ICSystemUtils
    Call cICSystemUtils.SetDefaultSystemFont(Me, True)
    ' GetStartPosition fills lLeft and lTop by reference with the position kept for the edit
    ' dialog, which FormClosed stores again on each close.
    Call cDialogUtils.GetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.EDIT_DIALOG, lLeft, lTop)
    Me.Left = lLeft
    Me.Top = lTop
  End Sub

  Private Sub frmEdit_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
    Dim cDialogUtils As New ICAOCommon.DialogUtils
    Call cDialogUtils.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.EDIT_DIALOG, Me.Left, Me.Top)
  End Sub

  Private m_bInitialzing As Boolean = True

  Private WithEvents m_cExpressionServer As FendaLor.ExpressionServer

  Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency
    ' Circular dependency and flag-implemented events show fixed resource messages, while the two
    ' failure events show the description the server supplies.
    Call DisplayEvaluationError(My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY)
  End Sub

  Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed
    Call DisplayEvaluationError(ErrorDescription)
  End Sub

  Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed
    ' Setting ValueOK from ValidateField lets the dialog's own range rules reject a value the
    ' server computed for a dependent field.
    ValueOK = ValidateField(UserID, Value)
  End Sub

  Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed
    ValueOK = ValidateField(UserID, Value)
  End Sub

  Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed
    Call DisplayEvaluationError(ErrorDescription)
  End Sub

  Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented
    Call DisplayEvaluationError(My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_FLAG_IMPLEMENTED)
  End Sub

  Private Sub DisplayEvaluationError(ByRef Message As String)
      ' The message is padded with a blank line above and below inside the box.
      System.Windows.Forms.MessageBox.Show(System.Environment.NewLine & Message & System.Environment.NewLine, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
  End Sub

  Private Sub txtDistance_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDistance.Enter
    m_cExpressionServer.OnFieldGotFocus(FieldType.BLIND_HEIGHT)
  End Sub

  Private Sub txtDistance_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtDistance.Validating
    ' Cancel starts as the incoming value but is overwritten below, so the outcome depends only on
    ' OK: a failed expression gives OK False, Cancel True, and focus stays in the box until it
    ' evaluates.
    Dim Cancel As Boolean = eventArgs.Cancel
    Dim OK As Boolean
    m_cExpressionServer.EvaluateField(FieldType.BLIND_HEIGHT, OK, False)
    ' The preview is rebuilt only after a successful evaluation, so a bad entry never reaches the
    ' shared edit data.
    If OK = True Then Call UpdatePreviewOnValidate()
    Cancel = Not OK
    eventArgs.Cancel = Cancel
  End Sub

  Private Sub txtTaper_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTaper.Enter
    m_cExpressionServer.OnFieldGotFocus(FieldType.TAPER_ANGLE)
  End Sub

  Private Sub txtTaper_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtTaper.Validating
    Dim Cancel As Boolean = eventArgs.Cancel
    Dim OK As Boolean
    m_cExpressionServer.EvaluateField(FieldType.TAPER_ANGLE, OK, False)
    ' Same pattern as the distance field: a rejected taper angle keeps focus here and leaves the
    ' preview as it was.
    If OK = True Then Call UpdatePreviewOnValidate()
    Cancel = Not OK
    eventArgs.Cancel = Cancel
  End Sub

  Private Sub txtWallThickness_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtWallThickness.Enter
    m_cExpressionServer.OnFieldGotFocus(FieldType.THICKNESS)
  End Sub

  Private Sub txtWallThickness_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles txtWallThickness.Validating
    Dim Cancel As Boolean = eventArgs.Cancel
    Dim OK As Boolean
    m_cExpressionServer.EvaluateField(FieldType.THICKNESS, OK, False)
    ' Same pattern again for wall thickness, keyed by FieldType.THICKNESS.
    If OK = True Then Call UpdatePreviewOnValidate()
    Cancel = Not OK
    eventArgs.Cancel = Cancel
  End Sub

  Private Sub UpdatePreviewOnValidate()
    ' All three values are copied, not only the field that just validated, so dependent fields the
    ' server re-evaluated are picked up too.
    Interface_Renamed.tEditFormData.dblHeight = m_cExpressionServer.FieldValue(FieldType.BLIND_HEIGHT)
    Interface_Renamed.tEditFormData.dblWallThickness = m_cExpressionServer.FieldValue(FieldType.THICKNESS)
    Interface_Renamed.tEditFormData.dblTaper = m_cExpressionServer.FieldValue(FieldType.TAPER_ANGLE)
    ' With the shared data refreshed, UpdateShape redraws the preview for ITEM_BASE from these
    ' values.
    Call Edit.UpdateShape(ITEM_BASE)
  End Sub
End Class
