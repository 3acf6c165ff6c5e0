' Runs the rib dialog, keeping the height, thickness and taper-angle text boxes and the shared
' UIHelper.tRib record in step through a FendaLor.ExpressionServer. Typed text updates tRib at
' once and triggers a hot draw when UIHelper.IsValidData accepts the value. Leaving a box runs the
' server's EvaluateField, and the server's pass events write results back into tRib, while its
' failure events show a message box. InitializeExpressionServer must run before any server-backed
' member or focus event, because m_cExpressionServer is created only there. The taper check box
' enables or disables the angle field, and the form's position is saved on close and restored on
' load.
Option Strict Off
Option Explicit On
Friend Class UIForm
	Inherits System.Windows.Forms.Form

    Private WithEvents m_cExpressionServer As FendaLor.ExpressionServer

    Private m_bHandleEvents As Boolean

    Private m_bInitialzing As Boolean

    ''' <summary>
    ''' Registers the three text boxes with the server under the names "h", "t" and "a". The server
    ''' evaluates them in the order thickness, height, then taper angle. Precision is taken from the
    ''' application's dialog setting.
    ''' </summary>
    Public Sub InitializeExpressionServer()
        Me.m_cExpressionServer = New FendaLor.ExpressionServer
        With Me
            Me.m_cExpressionServer.AddField(Me.txtHeight, FendaLor.ExpressionServer.EFieldEvalOrder.FEO_Second, "h")
            Me.m_cExpressionServer.AddField(Me.txtThickness, FendaLor.ExpressionServer.EFieldEvalOrder.FEO_First, "t")
            Me.m_cExpressionServer.AddField(Me.txtTaperAngle, FendaLor.ExpressionServer.EFieldEvalOrder.FEO_Third, "a")
            Me.m_cExpressionServer.Precision = objApplication.DialogPrecision
        End With
        Me.m_bHandleEvents = True
    End Sub

    ''' <summary>
    ''' These wrappers pass straight through to the server, so each one needs
    ''' InitializeExpressionServer to have run first.
    ''' </summary>
    Public Sub SetServerStatus(ByVal Enabled_Renamed As Boolean)
        Me.m_cExpressionServer.Enabled = Enabled_Renamed
    End Sub

    Public Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)
        Me.m_cExpressionServer.FieldValue(UserID) = Value
    End Sub

    Public Function GetFieldValue(ByRef UserID As Integer) As Double
        GetFieldValue = Me.m_cExpressionServer.FieldValue(UserID)
    End Function

    Public Sub RemoveFieldFlag(ByRef UserID As Integer, ByRef Flag As FendaLor.ExpressionServer.EFieldFlags)
        Me.m_cExpressionServer.RemoveFieldFlag(UserID, Flag)
    End Sub

    Public Sub AddFieldFlag(ByRef UserID As Integer, ByRef Flag As FendaLor.ExpressionServer.EFieldFlags)
        Me.m_cExpressionServer.AddFieldFlag(UserID, Flag)
    End Sub

	''' <summary>
	''' Unchecking zeroes the stored angle, flags the field as disabled and redraws. Checking only
	''' re-enables the controls and clears the flag, so the angle stays at 0 until the user enters a
	''' new value.
	''' </summary>
	Private Sub chkTaper_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTaper.CheckStateChanged
        If Not Me.m_bInitialzing Then
            Select Case Me.chkTaper.CheckState
                Case System.Windows.Forms.CheckState.Unchecked
                    Me.lblTaperAngle.Enabled = False
                    Me.txtTaperAngle.Enabled = False
                    Me.m_cExpressionServer.FieldValue(Initialize.TAPER_ANGLE_ID) = 0.0#
                    Me.m_cExpressionServer.AddFieldFlag(Initialize.TAPER_ANGLE_ID, FendaLor.ExpressionServer.EFieldFlags.FF_Disabled)
                    UIHelper.AttemptHotDraw()
                Case System.Windows.Forms.CheckState.Checked
                    Me.lblTaperAngle.Enabled = True
                    Me.txtTaperAngle.Enabled = True
                    Me.m_cExpressionServer.RemoveFieldFlag(Initialize.TAPER_ANGLE_ID, FendaLor.ExpressionServer.EFieldFlags.FF_Disabled)
            End Select
        End If
    End Sub

	''' <summary>
	''' Cancel releases the helper's classes before closing the form, and closing still raises
	''' FormClosed, which saves the position.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        UIHelper.DestructClasses()
        Me.Close()
    End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim iErr As Integer
		' A raised error or a failed validation blocks ClickOK.
		On Error Resume Next

		' Validate checks the control that currently has focus, so one of the Validating handlers
		' below decides whether OK goes ahead.
		Dim bValid As Boolean = Me.Validate()
		iErr = Err.Number
		If iErr = 0 And bValid Then
            UIHelper.ClickOK()
		End If
	End Sub

	''' <summary>
	''' The font is set before Initialize.OnFormLoad runs. The saved position is then read from the
	''' same ictHatchDialog slot that FormClosed writes to, so the dialog reopens where it was last
	''' closed.
	''' </summary>
	Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim oDialogUtils As New ICAOCommon.DialogUtils
        Dim cSysUtile As New ICAOCommon.ICSystemUtils
        Dim lLeft As Integer
        Dim lTop As Integer

        cSysUtile.SetDefaultSystemFont(Me, True)

        Initialize.OnFormLoad()
        oDialogUtils.GetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.ictHatchDialog, lLeft, lTop)
        Me.Top = lTop
        Me.Left = lLeft
    End Sub

	Private Sub UIForm_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim oDialogUtils As New ICAOCommon.DialogUtils
        oDialogUtils.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.ictHatchDialog, Me.Left, Me.Top)
    End Sub

    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency
        Me.DisplayEvaluationError(My.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY)
    End Sub

    Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed
        Me.DisplayEvaluationError(ErrorDescription)
    End Sub

    ''' <summary>
    ''' Both pass events follow the same rule. Setting ValueOK reports the UIHelper.IsValidData
    ''' verdict back to the server, and tRib is updated only when the value is accepted. A UserID
    ''' matching none of the three IDs is accepted or rejected but stores nothing.
    ''' </summary>
    Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed
        ValueOK = UIHelper.IsValidData(UserID, Value, False)
        If ValueOK Then
            Select Case UserID
                Case Initialize.RIB_HEIGHT_ID
                    UIHelper.tRib.dblHeight = Value
                Case Initialize.RIB_THICKNESS_ID
                    UIHelper.tRib.dblThickness = Value
                Case Initialize.TAPER_ANGLE_ID
                    UIHelper.tRib.dblTaperAngle = Value

            End Select
        End If
    End Sub

    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed
        ValueOK = UIHelper.IsValidData(UserID, Value, False)
        If ValueOK Then
            Select Case UserID
                Case Initialize.RIB_HEIGHT_ID
                    UIHelper.tRib.dblHeight = Value
                Case Initialize.RIB_THICKNESS_ID
                    UIHelper.tRib.dblThickness = Value
                Case Initialize.TAPER_ANGLE_ID
                    UIHelper.tRib.dblTaperAngle = Value

            End Select
        End If
    End Sub

    Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed
        Me.DisplayEvaluationError(ErrorDescription)
    End Sub

    ''' <summary>
    ''' Only the FF_Disabled flag produces a message, and other flags are ignored.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented
        Select Case Flag
            Case FendaLor.ExpressionServer.EFieldFlags.FF_Disabled
                Me.DisplayEvaluationError(My.Resources.IDS_MB_EXPRESSION_ERROR_FLAG_IMPLEMENTED)
        End Select
    End Sub

    ''' <summary>
    ''' The message is padded with a blank line above and below, shown with a single OK button and
    ''' the information icon.
    ''' </summary>
    Private Sub DisplayEvaluationError(ByRef Message As String)
        System.Windows.Forms.MessageBox.Show(System.Environment.NewLine & Message & System.Environment.NewLine, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
    End Sub

	''' <summary>
	''' Option Strict Off lets eventSender.Checked bind late. Each radio button fires CheckedChanged
	''' on both check and uncheck, so the Checked test makes SetRibData run once per switch.
	''' </summary>
	Private Sub optWidth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWidth.CheckedChanged
        If Not Me.m_bInitialzing Then
            If eventSender.Checked Then
                UIHelper.SetRibData()
            End If
        End If
    End Sub

	Private Sub optLength_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLength.CheckedChanged
        If Not Me.m_bInitialzing Then
            If eventSender.Checked Then
                UIHelper.SetRibData()
            End If
        End If
    End Sub

	''' <summary>
	''' Numeric text is written into tRib before it is validated, so tRib can hold an out-of-range
	''' value that is simply not drawn. For example, "12.5" sets dblHeight to 12.5 and draws only if
	''' IsValidData accepts it. Non-numeric text such as "abc" leaves dblHeight unchanged.
	''' </summary>
	Private Sub txtHeight_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHeight.TextChanged
		Dim sTemp As String
        If Not Me.m_bInitialzing Then
            sTemp = Me.txtHeight.Text
            If IsNumeric(sTemp) Then
                UIHelper.tRib.dblHeight = CDbl(sTemp)
                If UIHelper.IsValidData(Initialize.RIB_HEIGHT_ID, UIHelper.tRib.dblHeight, True) Then
                    UIHelper.HotDraw(UIHelper.tRib)
                End If
            End If
        End If
    End Sub

	''' <summary>
	''' Tells the server which field now has focus, using the same ID that the field's Validating
	''' handler evaluates.
	''' </summary>
	Private Sub txtHeight_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHeight.Enter
        Me.m_cExpressionServer.OnFieldGotFocus(Initialize.RIB_HEIGHT_ID)
    End Sub

	''' <summary>
	''' EvaluateField reports its outcome through cancelValidating, and the inverted result becomes
	''' eventArgs.Cancel. A False result therefore keeps focus in the box and also makes Validate
	''' return False in cmdOK_Click.
	''' </summary>
	Private Sub txtHeight_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHeight.Validating
		Dim Cancel_Renamed As Boolean = eventArgs.Cancel
		Dim cancelValidating As Boolean
        Me.m_cExpressionServer.EvaluateField(Initialize.RIB_HEIGHT_ID, cancelValidating, False)
        Cancel_Renamed = Not cancelValidating
        eventArgs.Cancel = Cancel_Renamed
	End Sub

	''' <summary>
	''' Same pattern as the height box, applied to dblTaperAngle.
	''' </summary>
	Private Sub txtTaperAngle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaperAngle.TextChanged
		Dim sTemp As String
        If Not Me.m_bInitialzing Then
            sTemp = Me.txtTaperAngle.Text
            If IsNumeric(sTemp) Then
                UIHelper.tRib.dblTaperAngle = CDbl(sTemp)
                If UIHelper.IsValidData(Initialize.TAPER_ANGLE_ID, UIHelper.tRib.dblTaperAngle, True) Then
                    UIHelper.HotDraw(UIHelper.tRib)
                End If
            End If
        End If
    End Sub

	Private Sub txtTaperAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaperAngle.Enter
        Me.m_cExpressionServer.OnFieldGotFocus(Initialize.TAPER_ANGLE_ID)
    End Sub

	''' <summary>
	''' Same inversion of the server's result into eventArgs.Cancel as the height box.
	''' </summary>
	Private Sub txtTaperAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTaperAngle.Validating
		Dim Cancel_Renamed As Boolean = eventArgs.Cancel
		Dim cancelValidating As Boolean
        Me.m_cExpressionServer.EvaluateField(Initialize.TAPER_ANGLE_ID, cancelValidating, False)
        Cancel_Renamed = Not cancelValidating
        eventArgs.Cancel = Cancel_Renamed
	End Sub

	''' <summary>
	''' Same pattern as the height box, applied to dblThickness.
	''' </summary>
	Private Sub txtThickness_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtThickness.TextChanged
		Dim sTemp As String
        If Not Me.m_bInitialzing Then
            sTemp = Me.txtThickness.Text
            If IsNumeric(sTemp) Then
                UIHelper.tRib.dblThickness = CDbl(sTemp)
                If UIHelper.IsValidData(Initialize.RIB_THICKNESS_ID, UIHelper.tRib.dblThickness, True) Then
                    UIHelper.HotDraw(UIHelper.tRib)
                End If
            End If
        End If
    End Sub

	Private Sub txtThickness_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtThickness.Enter
        Me.m_cExpressionServer.OnFieldGotFocus(Initialize.RIB_THICKNESS_ID)
    End Sub

	''' <summary>
	''' Same inversion of the server's result into eventArgs.Cancel as the other two boxes.
	''' </summary>
	Private Sub txtThickness_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtThickness.Validating
		Dim Cancel_Renamed As Boolean = eventArgs.Cancel
		Dim cancelValidating As Boolean
        Me.m_cExpressionServer.EvaluateField(Initialize.RIB_THICKNESS_ID, cancelValidating, False)
        Cancel_Renamed = Not cancelValidating
        eventArgs.Cancel = Cancel_Renamed
	End Sub
End Class
