' Handles input for a dialog that edits five gear types (spur, helical, bevel, worm and rack),
' each on its own tab. Each gear type has an ExpressionServer that binds form controls to numbered
' field IDs and short names. GetFieldValue and SetFieldValue send a field ID to the matching
' server by its number range. The Validating handlers evaluate the edited field on that server
' through the Validate helpers. Load restores the dialog's stored position and FormClosed saves it
' back and releases the servers, while tab changes move TabStop between controls whose numeric Tag
' matches the selected tab.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports ICAOCommon

Partial Friend Class UIForm
	Inherits System.Windows.Forms.Form
	
	'********************************************************************************************************
	'*** Local Variables
	'********************************************************************************************************
	Private WithEvents m_cSpurGearServer As FendaLor.ExpressionServer
	''' <summary>
	''' Each server is created in InitializeServers and set to Nothing in UIForm_FormClosed, so the
	''' routing methods below work only between those two points.
	''' </summary>
	Private WithEvents m_cHelicalGearServer As FendaLor.ExpressionServer
	Private WithEvents m_cBevelGearServer As FendaLor.ExpressionServer
	Private WithEvents m_cWormServer As FendaLor.ExpressionServer
	Private WithEvents m_cRackGearServer As FendaLor.ExpressionServer
	'********************************************************************************************************
	'*** Name:		InitializeServers()
	'*** Parameters:	None
	'*** Calling:		UIForm_Load()
	'*** Returns:	None
	'********************************************************************************************************
	Public Sub InitializeServers()
		' Fresh instances are made on every call, so calling InitializeServers again discards all
		' earlier field registrations and cached values.
		m_cSpurGearServer = New FendaLor.ExpressionServer
		m_cHelicalGearServer = New FendaLor.ExpressionServer
		m_cBevelGearServer = New FendaLor.ExpressionServer
		m_cWormServer = New FendaLor.ExpressionServer
		m_cRackGearServer = New FendaLor.ExpressionServer
		
		'Set precision to max options value
		m_cSpurGearServer.Precision = objApp.DialogPrecision
		' Each AddField ties a control, a field ID constant and a short name together on the spur
		' server, which gives it seven fields.
		m_cSpurGearServer.AddField(txtSpurThickness, FIELD_SPURGEAR_THICKNESS, "T")
		m_cSpurGearServer.AddField(txtSpurBoreRadius, FIELD_SPURGEAR_BORERADIUS, "BR")
		' One text box is registered under three field IDs (outside, pitch and root radius). In
		' the worm handler further down, the radius-type combo's SelectedIndex picks which of the
		' three IDs is evaluated.
		m_cSpurGearServer.AddField(txtSpurRadiusType, FIELD_SPURGEAR_OUTSIDERADIUS, "OR")
		m_cSpurGearServer.AddField(txtSpurRadiusType, FIELD_SPURGEAR_PITCHRADIUS, "PR")
		m_cSpurGearServer.AddField(txtSpurRadiusType, FIELD_SPURGEAR_ROOTRADIUS, "RR")
		m_cSpurGearServer.AddField(txtSpurNumberTeeth, FIELD_SPURGEAR_NUMBERTEETH, "N")
		m_cSpurGearServer.AddField(cboSpurPressureAngle, FIELD_SPURGEAR_PRESSUREANGLE, "PA")
		' Enabled is set only after every field of this server has been added, and the same order
		' is used for the other four servers.
		m_cSpurGearServer.Enabled = True
		
		'Set precision to max options value
		m_cHelicalGearServer.Precision = objApp.DialogPrecision
		'Add fields
		m_cHelicalGearServer.AddField(txtHelicalThickness, FIELD_HELICALGEAR_THICKNESS, "T")
		m_cHelicalGearServer.AddField(txtHelicalBoreRadius, FIELD_HELICALGEAR_BORERADIUS, "BR")
		m_cHelicalGearServer.AddField(txtHelicalRadiusType, FIELD_HELICALGEAR_OUTSIDERADIUS, "OR")
		m_cHelicalGearServer.AddField(txtHelicalRadiusType, FIELD_HELICALGEAR_PITCHRADIUS, "PR")
		m_cHelicalGearServer.AddField(txtHelicalRadiusType, FIELD_HELICALGEAR_ROOTRADIUS, "RR")
		m_cHelicalGearServer.AddField(txtHelicalNumberTeeth, FIELD_HELICALGEAR_NUMBERTEETH, "N")
		m_cHelicalGearServer.AddField(cboHelicalPressureAngle, FIELD_HELICALGEAR_PRESSUREANGLE, "PA")
		' Helix angle, groove width and stagger ratio bring the helical server to ten fields, the
		' same width as the 8 To 17 range used in GetFieldValue and SetFieldValue.
		m_cHelicalGearServer.AddField(txtHelicalHelixAngle, FIELD_HELICALGEAR_HELIXANGLE, "HA")
		m_cHelicalGearServer.AddField(txtHelicalGrooveWidth, FIELD_HELICALGEAR_GROOVEWIDTH, "GW")
		m_cHelicalGearServer.AddField(txtHelicalStaggerRatio, FIELD_HELICALGEAR_STAGGERRATIO, "SR")
		m_cHelicalGearServer.Enabled = True
		
		'Set precision to max options value
		m_cBevelGearServer.Precision = objApp.DialogPrecision
		m_cBevelGearServer.AddField(txtBevelThickness, FIELD_BEVELGEAR_THICKNESS, "T")
		m_cBevelGearServer.AddField(txtBevelBoreRadius, FIELD_BEVELGEAR_BORERADIUS, "BR")
		m_cBevelGearServer.AddField(txtBevelRadiusType, FIELD_BEVELGEAR_OUTSIDERADIUS, "OR")
		m_cBevelGearServer.AddField(txtBevelRadiusType, FIELD_BEVELGEAR_PITCHRADIUS, "PR")
		m_cBevelGearServer.AddField(txtBevelRadiusType, FIELD_BEVELGEAR_ROOTRADIUS, "RR")
		m_cBevelGearServer.AddField(txtBevelNumberTeeth, FIELD_BEVELGEAR_NUMBERTEETH, "N")
		m_cBevelGearServer.AddField(cboBevelPressureAngle, FIELD_BEVELGEAR_PRESSUREANGLE, "PA")
		' Pitch, skew and zerol angles give the bevel server ten fields, matching the width of the
		' 18 To 27 range.
		m_cBevelGearServer.AddField(txtBevelPitchAngle, FIELD_BEVELGEAR_PITCHANGLE, "A")
		m_cBevelGearServer.AddField(txtBevelSkewAngle, FIELD_BEVELGEAR_SKEWANGLE, "SA")
		m_cBevelGearServer.AddField(txtBevelZerolAngle, FIELD_BEVELGEAR_ZEROLANGLE, "ZA")
		m_cBevelGearServer.Enabled = True
		
		'Set precision to max options value
		m_cWormServer.Precision = objApp.DialogPrecision
		' The worm server has seven fields and no bore radius. Its coil count uses the short name
		' "N", the same short name the other servers use for tooth count.
		m_cWormServer.AddField(txtWormThreadLength, FIELD_WORM_THREADEDLENGTH, "TL")
		m_cWormServer.AddField(txtWormShaftLength, FIELD_WORM_SHAFTLENGTH, "SL")
		m_cWormServer.AddField(txtWormRadiusType, FIELD_WORM_OUTSIDERADIUS, "OR")
		m_cWormServer.AddField(txtWormRadiusType, FIELD_WORM_PITCHRADIUS, "PR")
		m_cWormServer.AddField(txtWormRadiusType, FIELD_WORM_ROOTRADIUS, "RR")
		m_cWormServer.AddField(txtWormNumberCoils, FIELD_WORM_NUMBERCOILS, "N")
		m_cWormServer.AddField(cboWormPressureAngle, FIELD_WORM_PRESSUREANGLE, "PA")
		m_cWormServer.Enabled = True
		
		'Set precision to max options value
		m_cRackGearServer.Precision = objApp.DialogPrecision
		' The rack server has five fields and no radius or bore entries, matching the width of the
		' 35 To 39 range.
		m_cRackGearServer.AddField(txtRackThickness, FIELD_RACKGEAR_THICKNESS, "T")
		m_cRackGearServer.AddField(txtRackLength, FIELD_RACKGEAR_LENGTH, "L")
		m_cRackGearServer.AddField(txtRackBaseHeight, FIELD_RACKGEAR_BASEHEIGHT, "H")
		m_cRackGearServer.AddField(txtRackNumberTeeth, FIELD_RACKGEAR_NUMBERTEETH, "N")
		m_cRackGearServer.AddField(cboRackPressureAngle, FIELD_RACKGEAR_PRESSUREANGLE, "PA")
		m_cRackGearServer.Enabled = True
		
		' InitializeForm runs only after all five servers have been created and enabled.
		InitializeForm()
		
	End Sub
	'********************************************************************************************************
	'*** Name:		InitializeThisForm()
	'*** Parameters:	None
	'*** Calling:		UIForm_Load()
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub InitializeThisForm()
		' The loop walks Me.Controls and clears TabStop on every control that has a numeric Tag.
		' It then calls the tab-change handler directly so that only the controls of the current
		' tab become tab stops again.
		Dim cntrl As System.Windows.Forms.Control
		
		'********************************
		'* Disable TabStop for each control
		'********************************
		For	Each cntrl In Me.Controls
			' IsNumeric returns False for a Nothing Tag, so untagged controls keep their designer
			' TabStop setting.
			If IsNumeric(cntrl.Tag) Then cntrl.TabStop = False
		Next cntrl
		
		'********************************
		'* Initialize TabStop
		'********************************
		ctlTab_SelectedIndexChanged(ctlTab, New System.EventArgs())
	End Sub

	'********************************************************************************************************
	'*** Name:		GetFieldValue()
	'*** Parameters:	UserID	ID number for the current disk
	'*** Calling:		GearMod.Checking_FormTB
	'*** Returns:	Value	Current Field Value requested
	'********************************************************************************************************
	Function GetFieldValue(ByRef UserID As Integer) As Double
		
		' The ID's number range picks the server. For example, UserID 20 falls in 18 To 27 and is
		' read from the bevel server. An ID outside 1 to 39 matches no case, so the function
		' returns its default of 0.
		Select Case UserID
			Case 1 To 7 'Spur gears
				GetFieldValue = m_cSpurGearServer.FieldValue(UserID)
			Case 8 To 17 'Helical gears
				GetFieldValue = m_cHelicalGearServer.FieldValue(UserID)
			Case 18 To 27 'Bevel Gears
				GetFieldValue = m_cBevelGearServer.FieldValue(UserID)
			Case 28 To 34 'Worm
				GetFieldValue = m_cWormServer.FieldValue(UserID)
			Case 35 To 39 'Rack Gears
				GetFieldValue = m_cRackGearServer.FieldValue(UserID)
		End Select
		
	End Function
	'********************************************************************************************************
	'*** Name:		SetFieldValue()
	'*** Parameters:	UserID	Field to set
	'***		Value	Value to save in cache
	'*** Calling:		GearMod
	'*** Returns:	None
	'********************************************************************************************************
	Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)
		' This uses the same ranges as GetFieldValue. An ID outside 1 to 39 is ignored without any
		' error.
		Select Case UserID
			Case 1 To 7 'Spur gears
				m_cSpurGearServer.FieldValue(UserID) = Value
			Case 8 To 17 'Helical gears
				m_cHelicalGearServer.FieldValue(UserID) = Value
			Case 18 To 27 'Bevel Gears
				m_cBevelGearServer.FieldValue(UserID) = Value
			Case 28 To 34 'Worm
				m_cWormServer.FieldValue(UserID) = Value
			Case 35 To 39 'Rack Gears
				m_cRackGearServer.FieldValue(UserID) = Value
		End Select
	End Sub
	
	'********************************************************************************************************
	'*** Name:		ValidateSpurGearField()
	'*** Parameters:	UserID	Field to set
	'*** Calling:		Class
	'*** Returns:	True/False
	'********************************************************************************************************
	Private Function ValidateSpurGearField(ByRef UserID As Integer) As Boolean
		Dim Failed As Boolean
		
		' EvaluateField reports its outcome through the ByRef Failed flag, which starts as False.
		m_cSpurGearServer.EvaluateField(UserID, Failed, False)
		
		' The function returns True when the field evaluated without failure.
		ValidateSpurGearField = Not Failed
		
	End Function
	'********************************************************************************************************
	'*** Name:		ValidateHelicalGearField()
	'*** Parameters:	UserID	Field to set
	'*** Calling:		Class
	'*** Returns:	True/False
	'********************************************************************************************************
	Private Function ValidateHelicalGearField(ByRef UserID As Integer) As Boolean
		Dim Failed As Boolean
		
		' This follows the same pattern as the spur helper, but evaluates on the helical server.
		' The other three helpers below repeat it for their own servers.
		m_cHelicalGearServer.EvaluateField(UserID, Failed, False)
		ValidateHelicalGearField = Not Failed
	End Function
	'********************************************************************************************************
	'*** Name:		ValidateBevelGearField()
	'*** Parameters:	UserID	Field to set
	'*** Calling:		Class
	'*** Returns:	True/False
	'********************************************************************************************************
	Private Function ValidateBevelGearField(ByRef UserID As Integer) As Boolean
		Dim Failed As Boolean
		
		m_cBevelGearServer.EvaluateField(UserID, Failed, False)
		ValidateBevelGearField = Not Failed
	End Function
	'********************************************************************************************************
	'*** Name:		ValidateWormField()
	'*** Parameters:	UserID	Field to set
	'*** Calling:		Class
	'*** Returns:	True/False
	'********************************************************************************************************
	Private Function ValidateWormField(ByRef UserID As Integer) As Boolean
		Dim Failed As Boolean
		
		m_cWormServer.EvaluateField(UserID, Failed, False)
		ValidateWormField = Not Failed
	End Function
	'********************************************************************************************************
	'*** Name:		ValidateRackGearField()
	'*** Parameters:	UserID	Field to set
	'*** Calling:		Class
	'*** Returns:	True/False
	'********************************************************************************************************
	Private Function ValidateRackGearField(ByRef UserID As Integer) As Boolean
		Dim Failed As Boolean
		
		m_cRackGearServer.EvaluateField(UserID, Failed, False)
		ValidateRackGearField = Not Failed
	End Function

	Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim DialogManager As ICAOCommon.DialogUtils
		Dim SystemUtil As ICAOCommon.ICSystemUtils
		Dim leftPos As Integer
		Dim topPos As Integer
		
		
		' Both utility objects are local and used only for font and position setup.
		DialogManager = New ICAOCommon.DialogUtils
		SystemUtil = New ICAOCommon.ICSystemUtils
		SystemUtil.SetDefaultSystemFont(Me, True)
		' GetStartPosition fills leftPos and topPos by reference with the stored position for this
		' dialog. FormClosed writes the same key back.
		DialogManager.GetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.GEARTYPESDIALOG, leftPos, topPos)
		
		Top = topPos
		Left = leftPos
		' Replaces the second entry of each pressure-angle list, so each combo must already hold
		' at least two items. CStr formats with the current culture, so the decimal separator
		' follows the user's locale.
		cboSpurPressureAngle.Items.Item(1) = CStr(14.5)
		cboHelicalPressureAngle.Items.Item(1) = CStr(14.5)
		cboBevelPressureAngle.Items.Item(1) = CStr(14.5)
		cboWormPressureAngle.Items.Item(1) = CStr(14.5)
		cboRackPressureAngle.Items.Item(1) = CStr(14.5)
		
		' Control texts are set before InitializeThisForm adjusts the tab stops.
		GearMod.SetTextOnControls()
		InitializeThisForm()
	End Sub
	
	
	Public Sub UIForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim DialogManager As ICAOCommon.DialogUtils
		
		
		DialogManager = New ICAOCommon.DialogUtils
		' Saving Left and Top here pairs with GetStartPosition in Load, so the dialog reopens
		' where it was closed. Cancel also reaches this point, because Close raises FormClosed.
		DialogManager.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.GEARTYPESDIALOG, Me.Left, Me.Top)
		
		' Setting WithEvents fields to Nothing also unhooks any handlers attached to them.
		m_cSpurGearServer = Nothing
		m_cHelicalGearServer = Nothing
		m_cBevelGearServer = Nothing
		m_cWormServer = Nothing
		m_cRackGearServer = Nothing
		
	End Sub
	
	Private Sub cmdOK_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Enter
		' Clears the display text whenever focus moves onto OK. Cancel's Enter handler does the
		' same.
		SetDisplayText("")
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		' Resume Next lets the code read Err after each step instead of leaving the handler when
		' an exception occurs.
		On Error Resume Next
		
		' Validate raises Validating for the control that last had focus, so a field still being
		' edited is evaluated before the gear is built.
		Me.Validate()
		If Err.Number = 0 Then
			' bEditingGear chooses between creating a gear (OnCmdOK) and applying edits to one
			' (OnCmdOKEdit).
			If bEditingGear = False Then
				OnCmdOK()
			Else
				OnCmdOKEdit()
			End If
			' Under Resume Next, an error raised inside OnCmdOK or OnCmdOKEdit is shown and leaves
			' the dialog open.
			If Err.Number = 0 Then Me.Close() Else MessageBox.Show(Err.Description, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
		' Restores normal error handling before the handler returns.
		On Error GoTo 0
		
	End Sub
	
	Private Sub cmdCancel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Enter
		SetDisplayText("")
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Closes without calling OnCmdOK or OnCmdOKEdit. FormClosed still saves the dialog
		' position.
		Me.Close()
	End Sub
	
	Private Sub ctlTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctlTab.SelectedIndexChanged
		' A Static local keeps its value between calls and takes ctlTab.SelectedIndex only on the
		' first call. On that first call the old and new tabs are the same, so the matching
		' controls are turned off and then back on, ending up enabled.
		Static lOldTab As Short = ctlTab.SelectedIndex
		Dim cntrl As System.Windows.Forms.Control
		
		SetDisplayText("")
		
		'********************************
		'* Disable TabStop for that control
		'********************************
		For	Each cntrl In Me.Controls
			' A numeric Tag holds a one-based tab number, which is compared against the zero-based
			' SelectedIndex plus one.
			If IsNumeric(cntrl.Tag) Then
				' Example: moving from tab 0 to tab 2 clears TabStop on controls tagged 1 and sets
				' it on controls tagged 3. Controls with any other tag are left unchanged.
				If CDbl(cntrl.Tag) = lOldTab + 1 Then
					cntrl.TabStop = False
				End If
				
				'********************************
				'* Initialize TabStop
				'********************************
				If CDbl(cntrl.Tag) = ctlTab.SelectedIndex + 1 Then cntrl.TabStop = True
			End If
		Next cntrl
		
		'********************************
		'* Set current TabIndex
		'********************************
		lOldTab = ctlTab.SelectedIndex
		
	End Sub
	
	'************************************************************
	'*** Name:		ctlTab_MouseDown()
	'*** Parameters: None
	'******************************************************************************************************
	Private Sub ctlTab_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ctlTab.MouseDown
		' Integer division turns the MouseButtons value into a small code: Left (&H100000) gives
		' 1, Right gives 2 and Middle gives 4.
		Dim eButton As Short = eventArgs.Button \ &H100000
		' This gives the same style of code for modifier keys: Shift gives 1, Control gives 2 and
		' Alt gives 4. For example, Shift+Control gives 3.
		Dim eShift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		'NO CLUE WHY VALIDATE IS NOT FIRING - THIS GETS A PSEUDO SECOND CLICK EVENT
		On Error Resume Next
		' Any error raised during this forced validation is discarded, and the tab change goes
		' ahead.
		Me.Validate()
		On Error GoTo 0
	End Sub
	
	'********************************************************************************************************
	'*** Name:		txtRackBaseHeight_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtRackBaseHeight_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRackBaseHeight.Validating
		' The incoming Cancel value is read into a local and then replaced by the helper's result.
		' WinForms reads eventArgs.Cancel after the handler returns.
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the base-height field on the rack server. The other single-field handlers
		' below follow the same pattern with their own field ID.
		Cancel = ValidateRackGearField(FIELD_RACKGEAR_BASEHEIGHT)
		eventArgs.Cancel = Cancel
	End Sub
	
	
	'********************************************************************************************************
	'*** Name:		txtRackLength_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtRackLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRackLength.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the rack length field.
		Cancel = ValidateRackGearField(FIELD_RACKGEAR_LENGTH)
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		txtRackNumberTeeth_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtRackNumberTeeth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRackNumberTeeth.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the rack tooth count.
		Cancel = ValidateRackGearField(FIELD_RACKGEAR_NUMBERTEETH)
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		cboRackPressureAngle_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub cboRackPressureAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboRackPressureAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the pressure angle chosen or typed in the rack combo.
		Cancel = ValidateRackGearField(FIELD_RACKGEAR_PRESSUREANGLE)
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		txtRackThickness_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtRackThickness_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRackThickness.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the rack thickness field.
		Cancel = ValidateRackGearField(FIELD_RACKGEAR_THICKNESS)
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		txtWormThreadLength_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtWormThreadLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtWormThreadLength.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the worm threaded-length field on the worm server.
		Cancel = ValidateWormField(FIELD_WORM_THREADEDLENGTH)
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		txtWormShaftLength_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtWormShaftLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtWormShaftLength.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the worm shaft-length field.
		Cancel = ValidateWormField(FIELD_WORM_SHAFTLENGTH)
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		txtWormRadiusType_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtWormRadiusType_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtWormRadiusType.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' The shared radius text box is evaluated under the ID chosen by the radius-type combo: 0
		' gives outside radius, 1 gives pitch radius and 2 gives root radius. Any other index,
		' such as -1 with nothing selected, evaluates nothing and leaves Cancel at its incoming
		' value.
		Select Case cboWormRadiusType.SelectedIndex
			Case 0
				Cancel = ValidateWormField(FIELD_WORM_OUTSIDERADIUS)
			Case 1
				Cancel = ValidateWormField(FIELD_WORM_PITCHRADIUS)
			Case 2
				Cancel = ValidateWormField(FIELD_WORM_ROOTRADIUS)
		End Select
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		txtWormNumberCoils_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtWormNumberCoils_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtWormNumberCoils.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Only the coil-count result is written to eventArgs.Cancel.
		Cancel = ValidateWormField(FIELD_WORM_NUMBERCOILS)
		' After the coil count, the current radius field is evaluated again using the same index
		' mapping as the radius handler. Its result is discarded.
		Select Case cboWormRadiusType.SelectedIndex
			Case 0
				ValidateWormField(FIELD_WORM_OUTSIDERADIUS)
			Case 1
				ValidateWormField(FIELD_WORM_PITCHRADIUS)
			Case 2
				ValidateWormField(FIELD_WORM_ROOTRADIUS)
		End Select
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		cboWormPressureAngle_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub cboWormPressureAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboWormPressureAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the worm pressure-angle combo.
		Cancel = ValidateWormField(FIELD_WORM_PRESSUREANGLE)
		eventArgs.Cancel = Cancel
	End Sub
	
	'********************************************************************************************************
	'*** Name:		txtBevelBoreRadius_Validating()
	'*** Parameters:	theCancel	Boolean to indicate failure
	'*** Calling:		VB
	'*** Returns:	None
	'********************************************************************************************************
	Private Sub txtBevelBoreRadius_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBevelBoreRadius.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' Evaluates the bevel bore radius on the bevel server, with the same Cancel handling as
		' the handlers above.
		Cancel = ValidateBevelGearField(FIELD_BEVELGEAR_BORERADIUS)
		eventArgs.Cancel = Cancel
	End Sub
End Class
