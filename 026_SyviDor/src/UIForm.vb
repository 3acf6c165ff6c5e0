' A Windows Forms dialog where the user picks a bearing type from three option-button groups on
' tabs and enters bore diameter, outside diameter and height. The three text boxes are registered
' with an ExpressionServer under IDs 1, 2 and 3. Entering a box reports focus to the server, and
' leaving it makes the server evaluate that box. The server answers through events that run
' ValidateField or show a warning box. InitializeExpressionServer must run before any handler
' touches the server, which is released when the form closes. The dialog's screen position is
' restored on load and saved on close.
Option Strict Off
Option Explicit On

Imports ZALRIDORCommon
Imports ZALRIDORCommon.ICSystemUtils
Imports ZALRIDORCommon.DialogUtils
Imports ZALRIDORExpression

Friend Class UIForm
	Inherits System.Windows.Forms.Form
    
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below receive its events; setting it to Nothing
    ''' on close detaches them.
    ''' </summary>
    Private WithEvents m_cExpressionServer As ExpressionServer

    ''' <summary>
    ''' While True, the check-box and option-button handlers return at once, so values set during
    ''' setup do not run their actions; this class only reads it.
    ''' </summary>
    Dim m_bInitialzing As Boolean

    ''' <summary>
    ''' Indexes of the bearing options in optBallBearing, optRollerBearing and optThrustBearing.
    ''' </summary>
    Public Const BALL_BEARING_BC As Short = 0
    Public Const BALL_BEARING_BL As Short = 1
    Public Const BALL_BEARING_BA As Short = 2
    Public Const BALL_BEARING_BZ As Short = 3
    Public Const BALL_BEARING_BK As Short = 4
    Public Const BALL_BEARING_BG As Short = 5
    Public Const BALL_BEARING_BS As Short = 6
    ''' <summary>
    ''' Roller and thrust indices restart at 0 because each option array numbers its own buttons, so
    ''' the same number means a different type in each group.
    ''' </summary>
    Public Const ROLLER_BEARING_RU As Short = 0
    Public Const ROLLER_BEARING_RN As Short = 1
    Public Const ROLLER_BEARING_RJ As Short = 2
    Public Const ROLLER_BEARING_RT As Short = 3
    Public Const ROLLER_BEARING_SL As Short = 4
    Public Const ROLLER_BEARING_TS As Short = 5
    Public Const ROLLER_BEARING_TDO As Short = 6
    Public Const THRUST_BEARING_TA As Short = 0
    Public Const THRUST_BEARING_TDA As Short = 1
    Public Const THRUST_BEARING_TP As Short = 2
    Public Const THRUST_BEARING_TS As Short = 3
	
	''' <summary>
	''' The IDs 1, 2 and 3 given here are the UserIDs that the Enter and Validating handlers pass
	''' back to the server, so they must stay in step.
	''' </summary>
	Sub InitializeExpressionServer()
        m_cExpressionServer = New ExpressionServer
        
		m_cExpressionServer.AddField(Me.txtBoreDiameter, 1, "bd")
		m_cExpressionServer.AddField(Me.txtOutsideDiameter, 2, "od")
		m_cExpressionServer.AddField(Me.txtHeight, 3, "h")
        m_cExpressionServer.Precision = objApp.DialogPrecision
  End Sub
	
	''' <summary>
	''' Passes the flag straight through to the server's Enabled property.
	''' </summary>
	Public Sub SetServerStatus(ByVal Enabled_Renamed As Boolean)
		m_cExpressionServer.Enabled = Enabled_Renamed
	End Sub
	
	''' <summary>
	''' Reads a field's current value from the server by the UserID registered in
	''' InitializeExpressionServer.
	''' </summary>
	Function GetFieldValue(ByRef UserID As Integer) As Double
		GetFieldValue = m_cExpressionServer.FieldValue(UserID)
	End Function 
	
	Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)
		m_cExpressionServer.FieldValue(UserID) = Value
	End Sub 
	
	Sub AddFieldFlag(ByRef UserID As Integer, ByRef Flag As ExpressionServer.EFieldFlags)
		m_cExpressionServer.AddFieldFlag(UserID, Flag)
	End Sub
	
	Sub RemoveFieldFlag(ByRef UserID As Integer, ByRef Flag As ExpressionServer.EFieldFlags)
		m_cExpressionServer.RemoveFieldFlag(UserID, Flag)
	End Sub
	
	Function GetTooltip() As System.Windows.Forms.ToolTip
		GetTooltip = ToolTip1
	End Function
	
	''' <summary>
	''' Passes option 2 for the height check box, while the height text box is field 3 on the
	''' server; the two numberings are separate.
	''' </summary>
	Private Sub chkSetHeight_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSetHeight.CheckStateChanged
        If Not m_bInitialzing Then
            Dim lOpt As Short

            lOpt = 2
            CheckParameterOption(lOpt)
        End If
    End Sub

    ''' <summary>
    ''' Passes option 1 for the outside-diameter check box.
    ''' </summary>
    Private Sub chkSetOutsideDiameter_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSetOutsideDiameter.CheckStateChanged
        If Not m_bInitialzing Then
            Dim lOpt As Short

            lOpt = 1
            CheckParameterOption(lOpt)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, an error raised during Validate is recorded in Err instead of
    ''' propagating, and ClickOK then runs only when Err.Number is still 0.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        On Error Resume Next
        Me.Validate()

        If Err.Number = 0 Then
            ClickOK()
        End If
    End Sub

    ''' <summary>
    ''' The system font is applied before InitializeForm runs, and the stored position is applied
    ''' last so it overrides any placement made earlier.
    ''' </summary>
    Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim dlgUtils As DialogUtils =New DialogUtils()
        Dim icSysUtil As ICSystemUtils =New ICSystemUtils()
        icSysUtil.SetDefaultSystemFont(Me, True)
        Call InitializeForm()

        Dim tool = ZALRIDORCommon.DialogUtils.ICToolDialogs.EIC_BEARING
        Dim l As Integer
        Dim t As Integer
        dlgUtils.GetStartPosition(tool, l, t)
        Me.Top = t
        Me.Left = l
    End Sub

    ''' <summary>
    ''' Saves Left and Top under the same EIC_BEARING key that Load reads, so the dialog reopens
    ''' where it was closed.
    ''' </summary>
    Private Sub UIForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim dlgUtils As DialogUtils =New DialogUtils()
        Dim tool = ZALRIDORCommon.DialogUtils.ICToolDialogs.EIC_BEARING
        dlgUtils.SetStartPosition(tool, Left, Top)

        m_cExpressionServer = Nothing
    End Sub
    
    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency
        DisplayEvaluationError(My.Resources.IDS_MB_FIELD_EVAL_FAIL_CIRC_DEPENDENCY)
    End Sub
    
    Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed
        DisplayEvaluationError(ErrorDescription)
    End Sub

    ''' <summary>
    ''' ValueOK is ByRef, so the result of ValidateField is handed back to the server for the
    ''' dependent field.
    ''' </summary>
    Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed
        ValueOK = ValidateField(UserID, Value)
    End Sub

    ''' <summary>
    ''' Same check as for dependent fields, applied to the field the user just edited.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed
        ValueOK = ValidateField(UserID, Value)
    End Sub

    Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed
        DisplayEvaluationError(ErrorDescription)
    End Sub
        
    ''' <summary>
    ''' Only a flag value of 1 shows a message; any other flag is ignored here.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented
        If Flag = 1 Then
            DisplayEvaluationError(My.Resources.IDS_MB_FIELD_EVAL_FAIL_FIELDS_DISABLED)
        End If
    End Sub
    
    ''' <summary>
    ''' The message is framed by blank lines and shown as a warning with a single OK button.
    ''' </summary>
    Private Sub DisplayEvaluationError(ByVal Message As String)
        MessageBox.Show(Environment.NewLine + Message + Environment.NewLine, My.Resources.IDS_MB_FIELD_EVAL_FAIL_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being cleared as well as the one being set, so only the
    ''' checked sender goes on and ClickBearingType runs once per switch. GetIndex maps the sender
    ''' to its position, which matches the BALL_BEARING_ constants.
    ''' </summary>
    Private Sub optBallBearing_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBallBearing.CheckedChanged
        If Not m_bInitialzing Then
            If eventSender.Checked Then
                Dim lOption As Short

                lOption = optBallBearing.GetIndex(eventSender)
                ClickBearingType(lOption)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the ball group, giving an index that matches the ROLLER_BEARING_ constants.
    ''' </summary>
    Private Sub optRollerBearing_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRollerBearing.CheckedChanged
        If Not m_bInitialzing Then
            If eventSender.Checked Then
                Dim lOption As Short

                lOption = optRollerBearing.GetIndex(eventSender)
                ClickBearingType(lOption)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, giving an index that matches the THRUST_BEARING_ constants.
    ''' </summary>
    Private Sub optThrustBearing_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optThrustBearing.CheckedChanged
        If Not m_bInitialzing Then
            If eventSender.Checked Then
                Dim lOption As Short

                lOption = optThrustBearing.GetIndex(eventSender)
                ClickBearingType(lOption)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps tab position to class by adding one: for example, the third tab (index 2) sets
    ''' BearingClass to 3. Any other index leaves BearingClass unchanged.
    ''' </summary>
    Private Sub tabBearingTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabBearingTypes.SelectedIndexChanged
        Static nPrevTabIndex As Short = Me.tabBearingTypes.SelectedIndex

        Select Case tabBearingTypes.SelectedIndex
            Case 0
                tBearing.BearingClass = 1
            Case 1
                tBearing.BearingClass = 2
            Case 2
                tBearing.BearingClass = 3
        End Select
        nPrevTabIndex = Me.tabBearingTypes.SelectedIndex
    End Sub

    ''' <summary>
    ''' Tells the server that field 1 has focus before the user edits it.
    ''' </summary>
    Private Sub txtBoreDiameter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBoreDiameter.Enter
        m_cExpressionServer.OnFieldGotFocus(1)
    End Sub

    ''' <summary>
    ''' EvaluateField sets bOK for field 1. When bOK is True the dimension fields are refreshed;
    ''' when it is False, Cancel becomes True and focus stays in the box until a value evaluates.
    ''' </summary>
    Private Sub txtBoreDiameter_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBoreDiameter.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bOK As Boolean
        
        m_cExpressionServer.EvaluateField(1, bOK, False)

        If bOK Then UpdateDimensionFields()
        Cancel = Not bOK
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Tells the server that field 3 has focus.
    ''' </summary>
    Private Sub txtHeight_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHeight.Enter
        m_cExpressionServer.OnFieldGotFocus(3)
    End Sub

    ''' <summary>
    ''' Same evaluate-then-cancel flow as the bore diameter, for field 3.
    ''' </summary>
    Private Sub txtHeight_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHeight.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bOK As Boolean
        
        m_cExpressionServer.EvaluateField(3, bOK, False)
      
        If bOK Then UpdateDimensionFields()
        Cancel = Not bOK
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Tells the server that field 2 has focus.
    ''' </summary>
    Private Sub txtOutsideDiameter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOutsideDiameter.Enter
        m_cExpressionServer.OnFieldGotFocus(2)
    End Sub

    ''' <summary>
    ''' Same evaluate-then-cancel flow, for field 2.
    ''' </summary>
    Private Sub txtOutsideDiameter_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtOutsideDiameter.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim bOK As Boolean
        
        m_cExpressionServer.EvaluateField(2, bOK, False)

        If bOK Then UpdateDimensionFields()
        Cancel = Not bOK
        eventArgs.Cancel = Cancel
    End Sub
End Class
