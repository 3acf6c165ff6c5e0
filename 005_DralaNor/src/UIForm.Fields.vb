' Ties the dialog's parameter combo boxes to numeric user IDs, the user IDs to a fastener index
' from 0 to 5, and each index to its own expression server. Value, expression, flag, enable and
' rename requests all take the same path: user ID, then GetFastenerFromField, then
' GetServerFromFastener, then the server call. When the server for that index has not been created
' by InitializeExpressionServer, the call does nothing or returns a default. Focus handlers tell
' the owning server which field is active and set the status text, and OK runs form validation
' before handing off to UIHelper. The user IDs in GetUserIDFromField, GetFieldFromUserID,
' GetFastenerFromField and InitializeExpressionServer must stay in agreement.
Option Strict Off
Option Explicit On

Partial Friend Class UIForm
    Inherits System.Windows.Forms.Form
    'Begin IronCAD Fastener Interface Project
    '
    'File Description:  Expression server and helper module routines to support IronCAD's expression system.

    Private Sub DisplayValidationError(ByRef ValidationError As EValidationErrors)
        ' An error value with no case below leaves strBuf empty, and that empty text is still
        ' passed to DisplayValidationMessage.
        Dim strBuf As String = String.Empty
        Select Case ValidationError
            Case EValidationErrors.CircularDependency
                strBuf = My.Resources.IDS_MB_VALIDATION_CIRC_DEPENDENCY
            Case EValidationErrors.DependentFieldNotEvaluated
                strBuf = My.Resources.IDS_MB_VALIDATION_DEPENDENT_FIELD
            Case EValidationErrors.ExpressionToDisabledField
                strBuf = My.Resources.IDS_MB_VALIDATION_DISABLED_FIELD
            Case EValidationErrors.InvalidExpression
                strBuf = My.Resources.IDS_MB_VALIDATION_UNABLE_TO_EVALUATE
        End Select
        DisplayValidationMessage(strBuf)
    End Sub

    ''' <summary>
    ''' Finds the server that owns UserID and removes the flag there; nothing happens if that server
    ''' has not been created yet.
    ''' </summary>
    Public Sub RemoveFieldFlag(ByRef UserID As Integer, ByRef Flag As FendaLor.ExpressionServer.EFieldFlags)
        Dim k As Short
        k = CShort(GetFastenerFromField(UserID))
        If GetServerFromFastener(k) IsNot Nothing Then
            k = CShort(GetFastenerFromField(UserID))
            GetServerFromFastener(k).RemoveFieldFlag(UserID, Flag)
        End If
    End Sub

    ''' <summary>
    ''' Adds the flag on the server that owns UserID, with the same lookup and the same silent no-op
    ''' as RemoveFieldFlag.
    ''' </summary>
    Public Sub AddFieldFlag(ByRef UserID As Integer, ByRef Flag As FendaLor.ExpressionServer.EFieldFlags)
        Dim k As Short
        k = CShort(GetFastenerFromField(UserID))
        If GetServerFromFastener(k) IsNot Nothing Then
            k = CShort(GetFastenerFromField(UserID))
            GetServerFromFastener(k).AddFieldFlag(UserID, Flag)
        End If
    End Sub

    ''' <summary>
    ''' Turns the Enabled property of one fastener's server on or off; an index outside 0–5 or a
    ''' server not yet created is ignored.
    ''' </summary>
    Public Sub SetServerStatus(ByRef Fastener As Short, ByRef Status As Boolean)
        If GetServerFromFastener(Fastener) IsNot Nothing Then
            GetServerFromFastener(Fastener).Enabled = Status
        End If
    End Sub

    ''' <summary>
    ''' Groups user IDs by fastener, so user ID 8 (the screw body diameter) gives 1 and routes to
    ''' the screw server. An ID outside 1–15 matches no case and returns the Integer default 0,
    ''' which GetServerFromFastener treats as the bolt server.
    ''' </summary>
    Public Function GetFastenerFromField(ByRef UserID As Integer) As Integer
        Select Case UserID
            Case 1, 2, 3, 4
                GetFastenerFromField = 0
            Case 5, 6, 7, 8
                GetFastenerFromField = 1
            Case 9, 10
                GetFastenerFromField = 2
            Case 11
                GetFastenerFromField = 3
            Case 12, 13
                GetFastenerFromField = 4
            Case 14, 15
                GetFastenerFromField = 5
        End Select
    End Function

    ''' <summary>
    ''' Goes from control to user ID, then to fastener, then to the server's FieldValue. It returns
    ''' 0 when the server does not exist, and an unrecognised control yields user ID 0, which maps
    ''' to fastener 0.
    ''' </summary>
    Public Function GetBoxValue(ByRef Field As Object) As Double
        Dim k As Integer

        k = GetUserIDFromField(Field)
        Dim index As Short = CShort(GetFastenerFromField(k))
        If GetServerFromFastener(index) IsNot Nothing Then
            index = CShort(GetFastenerFromField(k))
            GetBoxValue = GetServerFromFastener(index).FieldValue(k)
        End If
    End Function

    ''' <summary>
    ''' Sends combo box writes through SetFieldValue so that they get the same comparison and
    ''' success notification as writes by user ID.
    ''' </summary>
    Public Sub SetBoxValue(ByRef Field As System.Windows.Forms.ComboBox, ByRef Value As Double)
        SetFieldValue(GetUserIDFromField(Field), Value)
    End Sub

    ''' <summary>
    ''' Writes a value into the owning server and then reports success to UIHelper; nothing at all
    ''' happens, not even the notification, when the server is missing.
    ''' </summary>
    Public Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)
        Dim index As Short = CShort(GetFastenerFromField(UserID))
        If GetServerFromFastener(index) IsNot Nothing Then
            ' When the field's expression is a plain number, the new value is always written.
            ' Otherwise it is written only if it differs from the server's current value. For
            ' example, if the expression currently evaluates to 10, a call with 10 skips the
            ' assignment.
            If IsNumeric(GetFieldExpression(UserID)) Then
                index = CShort(GetFastenerFromField(UserID))
                GetServerFromFastener(index).FieldValue(UserID) = Value
            Else
                If GetFieldValue(UserID) <> Value Then
                    index = CShort(GetFastenerFromField(UserID))
                    GetServerFromFastener(index).FieldValue(UserID) = Value
                End If
            End If
            ' Runs whenever the server exists, including when the assignment above was skipped
            ' because the value was unchanged.
            UIHelper.OnValidationSucceeded(UserID, Value)
        End If
    End Sub

    ''' <summary>
    ''' Reads the server's current value for the field, or returns the Double default 0 when the
    ''' server has not been created.
    ''' </summary>
    Public Function GetFieldValue(ByRef UserID As Integer) As Double
        Dim index As Short = CShort(GetFastenerFromField(UserID))
        If GetServerFromFastener(index) IsNot Nothing Then
            index = CShort(GetFastenerFromField(UserID))
            GetFieldValue = GetServerFromFastener(index).FieldValue(UserID)
        End If
    End Function

    ''' <summary>
    ''' Returns the field's expression text, or String.Empty when there is no server; SetFieldValue
    ''' uses this result in its IsNumeric test.
    ''' </summary>
    Public Function GetFieldExpression(ByRef UserID As Integer) As String
        Dim index As Short = CShort(GetFastenerFromField(UserID))
        If GetServerFromFastener(index) IsNot Nothing Then
            index = CShort(GetFastenerFromField(UserID))
            Return GetServerFromFastener(index).FieldExpression(UserID)
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Forwards the rename to the owning server's RedefineFieldName, always passing True as the
    ''' third argument.
    ''' </summary>
    Public Sub RedefineFieldVariableName(ByRef UserID As Integer, ByRef NewVariableName As String)
        Dim index As Short = CShort(GetFastenerFromField(UserID))
        If GetServerFromFastener(index) IsNot Nothing Then
            index = CShort(GetFastenerFromField(UserID))
            GetServerFromFastener(index).RedefineFieldName(UserID, NewVariableName, True)
        End If
    End Sub

    ''' <summary>
    ''' Matches the control by its window handle, using late binding on Field.Handle under Option
    ''' Strict Off. The IDs do not follow the order of the cases: screw body diameter is 8, pin
    ''' nominal size is 12 and pin length is 13, ring shaft is 14 and ring housing is 15. A control
    ''' that matches nothing returns the Integer default 0.
    ''' </summary>
    Public Function GetUserIDFromField(ByRef Field As Object) As Integer
        Select Case CType(Field.Handle, IntPtr)
            Case cboBParamNSize.Handle
                Return 1
            Case cboBParamBodyDiameter.Handle
                Return 2
            Case cboBParamThreads.Handle
                Return 3
            Case cboBParamLength.Handle
                Return 4
            Case cboSParamNSize.Handle
                Return 5
            Case cboSBDiamBodyDiameter.Handle
                Return 8
            Case cboSParamThreads.Handle
                Return 6
            Case cboSParamLength.Handle
                Return 7
            Case cboNSizeNSize.Handle
                Return 9
            Case cboNSizeThreads.Handle
                Return 10
            Case cboWSizeNSize.Handle
                Return 11
            Case cboPSizeLength.Handle
                Return 13
            Case cboPSizeNSize.Handle
                Return 12
            Case cboRSizeHousingDiameter.Handle
                Return 15
            Case cboRSizeShaftDiameter.Handle
                Return 14
        End Select
    End Function

    ''' <summary>
    ''' Reverse of GetUserIDFromField. It reads the controls from Globals_Renamed.g_pDlgInstance
    ''' rather than from Me, so the two mappings agree only while that global refers to this form.
    ''' Unknown IDs return Nothing.
    ''' </summary>
    Public Function GetFieldFromUserID(ByRef UserID As Integer) As Object
        Dim pField As Object = Nothing
        Select Case UserID
            Case 1
                pField = Globals_Renamed.g_pDlgInstance.cboBParamNSize
            Case 2
                pField = Globals_Renamed.g_pDlgInstance.cboBParamBodyDiameter
            Case 3
                pField = Globals_Renamed.g_pDlgInstance.cboBParamThreads
            Case 4
                pField = Globals_Renamed.g_pDlgInstance.cboBParamLength
            Case 5
                pField = Globals_Renamed.g_pDlgInstance.cboSParamNSize
            Case 8
                pField = Globals_Renamed.g_pDlgInstance.cboSBDiamBodyDiameter
            Case 6
                pField = Globals_Renamed.g_pDlgInstance.cboSParamThreads
            Case 7
                pField = Globals_Renamed.g_pDlgInstance.cboSParamLength
            Case 9
                pField = Globals_Renamed.g_pDlgInstance.cboNSizeNSize
            Case 10
                pField = Globals_Renamed.g_pDlgInstance.cboNSizeThreads
            Case 11
                pField = Globals_Renamed.g_pDlgInstance.cboWSizeNSize
            Case 12
                pField = Globals_Renamed.g_pDlgInstance.cboPSizeNSize
            Case 13
                pField = Globals_Renamed.g_pDlgInstance.cboPSizeLength
            Case 14
                pField = Globals_Renamed.g_pDlgInstance.cboRSizeShaftDiameter
            Case 15
                pField = Globals_Renamed.g_pDlgInstance.cboRSizeHousingDiameter
        End Select
        GetFieldFromUserID = pField
    End Function

    ''' <summary>
    ''' Maps a fastener index to its server field. It returns Nothing for an index outside 0–5 and
    ''' for a server that has not been initialized; every accessor above checks for that before
    ''' calling the server.
    ''' </summary>
    Public Function GetServerFromFastener(ByRef Fastener As Short) As FendaLor.ExpressionServer
        Select Case Fastener
            Case 0
                Return m_cBoltServer
            Case 1
                Return m_cScrewServer
            Case 2
                Return m_cNutServer
            Case 3
                Return m_cWasherServer
            Case 4
                Return m_cPinServer
            Case 5
                Return m_cRingServer
        End Select
    End Function

    ''' <summary>
    ''' Creates a new server for one fastener, replacing any earlier instance held in that field. It
    ''' then registers each of the fastener's combo boxes under a user ID and a one-letter variable
    ''' name, and copies the application's DialogPrecision into the server.
    ''' </summary>
    Public Sub InitializeExpressionServer(ByRef Fastener As Short)
        Select Case Fastener
            Case 0
                m_cBoltServer = New FendaLor.ExpressionServer
            Case 1
                m_cScrewServer = New FendaLor.ExpressionServer
            Case 2
                m_cNutServer = New FendaLor.ExpressionServer
            Case 3
                m_cWasherServer = New FendaLor.ExpressionServer
            Case 4
                m_cPinServer = New FendaLor.ExpressionServer
            Case 5
                m_cRingServer = New FendaLor.ExpressionServer
        End Select

        ' Relies on the first Select having just created the server. The user IDs passed to
        ' AddField must match those in GetUserIDFromField and GetFastenerFromField. Letters such
        ' as "n" and "l" repeat between fasteners, but each AddField call goes to a different
        ' server object.
        Select Case Fastener
            Case 0
                m_cBoltServer.AddField(Globals_Renamed.g_pDlgInstance.cboBParamNSize, 1, "n")
                m_cBoltServer.AddField(Globals_Renamed.g_pDlgInstance.cboBParamBodyDiameter, 2, "b")
                m_cBoltServer.AddField(Globals_Renamed.g_pDlgInstance.cboBParamThreads, 3, "t")
                m_cBoltServer.AddField(Globals_Renamed.g_pDlgInstance.cboBParamLength, 4, "l")
                m_cBoltServer.Precision = CInt(Globals_Renamed.objApp.DialogPrecision)
            Case 1
                m_cScrewServer.AddField(Globals_Renamed.g_pDlgInstance.cboSParamNSize, 5, "n")
                m_cScrewServer.AddField(Globals_Renamed.g_pDlgInstance.cboSBDiamBodyDiameter, 8, "b")
                m_cScrewServer.AddField(Globals_Renamed.g_pDlgInstance.cboSParamThreads, 6, "t")
                m_cScrewServer.AddField(Globals_Renamed.g_pDlgInstance.cboSParamLength, 7, "l")
                m_cScrewServer.Precision = CInt(Globals_Renamed.objApp.DialogPrecision)
            Case 2
                m_cNutServer.AddField(Globals_Renamed.g_pDlgInstance.cboNSizeNSize, 9, "n")
                m_cNutServer.AddField(Globals_Renamed.g_pDlgInstance.cboNSizeThreads, 10, "t")
                m_cNutServer.Precision = CInt(Globals_Renamed.objApp.DialogPrecision)
            Case 3
                m_cWasherServer.AddField(Globals_Renamed.g_pDlgInstance.cboWSizeNSize, 11, "n")
                m_cWasherServer.Precision = CInt(Globals_Renamed.objApp.DialogPrecision)
            Case 4
                m_cPinServer.AddField(Globals_Renamed.g_pDlgInstance.cboPSizeNSize, 12, "n")
                m_cPinServer.AddField(Globals_Renamed.g_pDlgInstance.cboPSizeLength, 13, "l")
                m_cPinServer.Precision = CInt(Globals_Renamed.objApp.DialogPrecision)
            Case 5
                m_cRingServer.AddField(Globals_Renamed.g_pDlgInstance.cboRSizeHousingDiameter, 15, "h")
                m_cRingServer.AddField(Globals_Renamed.g_pDlgInstance.cboRSizeShaftDiameter, 14, "s")
                m_cRingServer.Precision = CInt(Globals_Renamed.objApp.DialogPrecision)
        End Select
    End Sub

    ''' <summary>
    ''' Form setup is handed to Initialize.OnFormLoad.
    ''' </summary>
    Public Sub InitializeForm()
        Initialize.OnFormLoad()

    End Sub

    ''' <summary>
    ''' The add-nut and add-washer combo boxes have no expression field, so their focus handlers
    ''' only set the status text.
    ''' </summary>
    Private Sub cboBParamAddNut_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBParamAddNut.Enter
        UIHelper.SetDisplayText(My.Resources.IDS_SB_BOLT_ADD_NUT)
    End Sub

    Private Sub cboBParamAddWasher_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBParamAddWasher.Enter
        UIHelper.SetDisplayText(My.Resources.IDS_SB_BOLT_ADD_WASHER)
    End Sub

    ''' <summary>
    ''' Each expression field's Enter handler first tells its server which user ID has focus, then
    ''' shows the help text. These handlers use the server fields directly, so the servers are
    ''' expected to exist before the combo boxes can receive focus.
    ''' </summary>
    Private Sub cboBParamLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBParamLength.Enter
        m_cBoltServer.OnFieldGotFocus(4)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_BOLT_LENGTH)
    End Sub

    Private Sub cboBParamNSize_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBParamNSize.Enter
        m_cBoltServer.OnFieldGotFocus(1)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_BOLT_NOMINAL_SIZE)
    End Sub

    Private Sub cboBParamThreads_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBParamThreads.Enter
        m_cBoltServer.OnFieldGotFocus(3)
        ' GetCurrentUnits selects the text: 1 shows threads-per-inch help and 2 shows pitch help,
        ' while any other value leaves the status text unchanged.
        Select Case UIHelper.GetCurrentUnits
            Case 1
                UIHelper.SetDisplayText(My.Resources.IDS_SB_BOLT_THREADS_PER_INCH)
            Case 2
                UIHelper.SetDisplayText(My.Resources.IDS_SB_BOLT_PITCH)
        End Select
    End Sub

    Private Sub cboNSizeNSize_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboNSizeNSize.Enter
        m_cNutServer.OnFieldGotFocus(9)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_NUT_NOMINAL_SIZE)
    End Sub

    ''' <summary>
    ''' Uses the same unit-dependent text choice as the bolt threads field, but for the nut server's
    ''' field 10.
    ''' </summary>
    Private Sub cboNSizeThreads_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboNSizeThreads.Enter
        m_cNutServer.OnFieldGotFocus(10)
        Select Case UIHelper.GetCurrentUnits
            Case 1
                UIHelper.SetDisplayText(My.Resources.IDS_SB_NUT_THREADS_PER_INCH)
            Case 2
                UIHelper.SetDisplayText(My.Resources.IDS_SB_NUT_PITCH)
        End Select
    End Sub

    ''' <summary>
    ''' The pin fields notify the pin server with their user IDs 13 and 12.
    ''' </summary>
    Private Sub cboPSizeLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPSizeLength.Enter
        m_cPinServer.OnFieldGotFocus(13)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_PIN_LENGTH)
    End Sub

    Private Sub cboPSizeNSize_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPSizeNSize.Enter
        m_cPinServer.OnFieldGotFocus(12)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_PIN_NOMINAL_SIZE)
    End Sub

    ''' <summary>
    ''' The ring fields use 15 for housing and 14 for shaft, matching the AddField calls in
    ''' InitializeExpressionServer.
    ''' </summary>
    Private Sub cboRSizeHousingDiameter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRSizeHousingDiameter.Enter
        m_cRingServer.OnFieldGotFocus(15)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_RING_HOUSING_DIAMETER)
    End Sub

    Private Sub cboRSizeShaftDiameter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRSizeShaftDiameter.Enter
        m_cRingServer.OnFieldGotFocus(14)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_RING_SHAFT_DIAMETER)
    End Sub

    ''' <summary>
    ''' The screw body diameter is user ID 8, not the next number in sequence, in line with the
    ''' other mappings.
    ''' </summary>
    Private Sub cboSBDiamBodyDiameter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSBDiamBodyDiameter.Enter
        m_cScrewServer.OnFieldGotFocus(8)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_SCREW_BODY_DIAMETER)
    End Sub

    Private Sub cboSParamLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSParamLength.Enter
        m_cScrewServer.OnFieldGotFocus(7)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_SCREW_LENGTH)
    End Sub

    Private Sub cboSParamNSize_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSParamNSize.Enter
        m_cScrewServer.OnFieldGotFocus(5)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_SCREW_NOMINAL_SIZE)
    End Sub

    ''' <summary>
    ''' Point types is not registered with any server, so its handler only sets the status text.
    ''' </summary>
    Private Sub cboSParamPointTypes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSParamPointTypes.Enter
        UIHelper.SetDisplayText(My.Resources.IDS_SB_SCREW_POINT_TYPES)
    End Sub

    ''' <summary>
    ''' Unit-dependent status text, as for the bolt and nut threads fields, with the screw server
    ''' told about field 6.
    ''' </summary>
    Private Sub cboSParamThreads_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSParamThreads.Enter
        m_cScrewServer.OnFieldGotFocus(6)
        Select Case UIHelper.GetCurrentUnits
            Case 1
                UIHelper.SetDisplayText(My.Resources.IDS_SB_SCREW_THREADS_PER_INCH)
            Case 2
                UIHelper.SetDisplayText(My.Resources.IDS_SB_SCREW_PITCH)
        End Select
    End Sub

    Private Sub cboWSizeNSize_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWSizeNSize.Enter
        m_cWasherServer.OnFieldGotFocus(11)
        UIHelper.SetDisplayText(My.Resources.IDS_SB_WASHER_NOMINAL_SIZE)
    End Sub

    Private Sub chkBParamAddNut_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBParamAddNut.CheckStateChanged
        ' Check-state changes made while the form is being set up are skipped, so that filling in
        ' the form does not trigger the add-nut logic.
        If m_bInitialzing Then Exit Sub
        UIHelper.ClickBoltAddNut(chkBParamAddNut.CheckState)
    End Sub

    Private Sub chkBParamAddWasher_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBParamAddWasher.CheckStateChanged
        ' Uses the same initialization guard as the add-nut checkbox before passing the new check
        ' state to UIHelper.
        If m_bInitialzing Then Exit Sub
        UIHelper.ClickBoltAddWasher(chkBParamAddWasher.CheckState)
    End Sub

    ''' <summary>
    ''' Every nominal-size button calls the same PopupNominalSizes, so the popup itself must work
    ''' out which fastener is active.
    ''' </summary>
    Private Sub cmdBParamNSizes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBParamNSizes.Click
        UIHelper.PopupNominalSizes()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        UIHelper.ClickCancel()
    End Sub

    Private Sub cmdNSizeNSizes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNSizeNSizes.Click
        UIHelper.PopupNominalSizes()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Any error raised during Validate is caught and recorded in Err.Number instead of
        ' propagating. On Error GoTo 0 then restores normal error handling before ClickOK runs.
        ' Only a raised error stops the OK path; the Boolean returned by Validate is not
        ' consulted.
        On Error Resume Next
        Me.Validate()
        Dim lValidateErr As Integer = Err.Number
        On Error GoTo 0
        If lValidateErr = 0 Then
            UIHelper.ClickOK()
        End If
    End Sub

    Private Sub cmdPParamNSizes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPParamNSizes.Click
        UIHelper.PopupNominalSizes()
    End Sub

    Private Sub cmdSParamNSizes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSParamNSizes.Click
        UIHelper.PopupNominalSizes()
    End Sub

    Private Sub cmdWSizeNSizes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWSizeNSizes.Click
        UIHelper.PopupNominalSizes()
    End Sub
End Class
