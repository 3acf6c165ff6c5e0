' Handles focus, selection and check-box events for the bevel, worm and rack gear input controls
' of UIForm, plus one spur thickness validator. Enter handlers tell the matching expression server
' (m_cBevelGearServer, m_cWormServer or m_cRackGearServer) which field gained focus, then pass a
' resource string to SetDisplayText. Change handlers copy the control's value into
' typBevelGearData or typRackGearData. They are skipped while the form's initialization flags are
' set, so values filled in by code aren't written back. The bevel type selection keeps the enabled
' state of the angle controls and the server's FLD_INACTIVE flags in step.
Option Strict Off
Option Explicit On

Imports ICAOExpression.ExpressionServer
Partial Friend Class UIForm
	Inherits System.Windows.Forms.Form
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'Form specific variables

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

	Private Sub cboBevelType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBevelType.SelectedIndexChanged
		'Set fields based on Standard Bevel Type

		If Not m_bInitialzing Then
			' Index 0 enables neither angle, 1 only skew, 2 only zerol and 3 both. Each enabled
			' control has its FLD_INACTIVE flag removed on the server and each disabled one has it
			' added, so the server and the form agree on which angles are live. Any other index,
			' such as -1 when nothing is selected, changes no controls or flags.
			Select Case cboBevelType.SelectedIndex
				Case 0
					lblBevelSkewAngle.Enabled = False
					lblBevelZerolAngle.Enabled = False
					txtBevelSkewAngle.Enabled = False
					txtBevelZerolAngle.Enabled = False
					' Every branch sets both flags instead of relying on the previous state,
					' because the user can move between any two types; going from 3 to 0, for
					' example, must re-add both flags.
					m_cBevelGearServer.AddFieldFlag(FendaLor.FIELDS.BEVELSKEWANGLE, FendaLor.ExpressionServer.EFieldFlags.FLD_INACTIVE)
					m_cBevelGearServer.AddFieldFlag(FendaLor.FIELDS.BEVELZEROLANGLE, FendaLor.ExpressionServer.EFieldFlags.FLD_INACTIVE)
				Case 1
					lblBevelSkewAngle.Enabled = True
					lblBevelZerolAngle.Enabled = False
					txtBevelSkewAngle.Enabled = True
					txtBevelZerolAngle.Enabled = False
					m_cBevelGearServer.RemoveFieldFlag(FendaLor.FIELDS.BEVELSKEWANGLE, FendaLor.ExpressionServer.EFieldFlags.FLD_INACTIVE)
					m_cBevelGearServer.AddFieldFlag(FendaLor.FIELDS.BEVELZEROLANGLE, FendaLor.ExpressionServer.EFieldFlags.FLD_INACTIVE)
				Case 2
					lblBevelSkewAngle.Enabled = False
					lblBevelZerolAngle.Enabled = True
					txtBevelSkewAngle.Enabled = False
					txtBevelZerolAngle.Enabled = True
					m_cBevelGearServer.AddFieldFlag(FendaLor.FIELDS.BEVELSKEWANGLE, FendaLor.ExpressionServer.EFieldFlags.FLD_INACTIVE)
					m_cBevelGearServer.RemoveFieldFlag(FendaLor.FIELDS.BEVELZEROLANGLE, FendaLor.ExpressionServer.EFieldFlags.FLD_INACTIVE)
				Case 3
					lblBevelSkewAngle.Enabled = True
					lblBevelZerolAngle.Enabled = True
					txtBevelSkewAngle.Enabled = True
					txtBevelZerolAngle.Enabled = True
					m_cBevelGearServer.RemoveFieldFlag(FendaLor.FIELDS.BEVELSKEWANGLE, FendaLor.ExpressionServer.EFieldFlags.FLD_INACTIVE)
					m_cBevelGearServer.RemoveFieldFlag(FendaLor.FIELDS.BEVELZEROLANGLE, FendaLor.ExpressionServer.EFieldFlags.FLD_INACTIVE)
			End Select

			' The raw SelectedIndex is stored, so lngBevelGearType uses the same 0 to 3 numbering
			' as the combo list, and -1 is stored if the selection is cleared.
			typBevelGearData.lngBevelGearType = cboBevelType.SelectedIndex

			' Runs after the new type is stored, on every change outside initialization, including
			' indices outside 0 to 3.
			LoadGearPicture(TabIndices.Bevel)
		End If


	End Sub


	''' <summary>
	''' The type combo has no server field of its own, so only the display text is set.
	''' </summary>
	Private Sub cboBevelType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBevelType.Enter
		SetDisplayText((My.Resources.Resources.IDS_SB_BEVEL_TYPE))
	End Sub

	Private Sub txtBevelSkewAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBevelSkewAngle.Enter
		' The server is told of the focus before the display text is set. A disabled text box
		' can't take focus, so this runs only when the current bevel type enables the skew angle
		' (types 1 and 3).
		m_cBevelGearServer.OnFieldGotFocus(FendaLor.FIELDS.BEVELSKEWANGLE)
		SetDisplayText((My.Resources.Resources.IDS_SB_SKEW_ANGLE))
	End Sub


	Private Sub txtBevelZerolAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBevelZerolAngle.Enter
		m_cBevelGearServer.OnFieldGotFocus(FendaLor.FIELDS.BEVELZEROLANGLE)
		SetDisplayText((My.Resources.Resources.IDS_SB_ZEROL_ANGLE))
	End Sub


	Private Sub chkBevelFilletTeeth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBevelFilletTeeth.CheckStateChanged
		' Skipped while either initialization flag is set, so check states set by code during
		' setup don't overwrite typBevelGearData.
		If m_bInitialzing Or bInitializing Then Exit Sub
		' CheckState is an enum (Unchecked 0, Checked 1, Indeterminate 2) and is assigned here
		' through an implicit conversion, which Option Strict Off permits.
		typBevelGearData.bFilletTeeth = chkBevelFilletTeeth.CheckState
	End Sub

	Private Sub chkBevelFilletTeeth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBevelFilletTeeth.Enter
		SetDisplayText((My.Resources.Resources.IDS_SB_FILLET_BASE_OF_TEETH))
	End Sub


	Private Sub txtSpurThickness_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSpurThickness.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		' The result of ValidateSpurGearField becomes Cancel, so a True result keeps focus in the
		' thickness box; the incoming Cancel value read above is always replaced.
		Cancel = ValidateSpurGearField(FIELD_SPURGEAR_THICKNESS)
		eventArgs.Cancel = Cancel
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''
	'WORM GEAR FORM
	''''''''''''''''''''''''''''''''''''''''''''''''''''

	Private Sub txtWormThreadLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWormThreadLength.Enter
		' Same pattern as the bevel fields: notify m_cWormServer first, then set the display text.
		m_cWormServer.OnFieldGotFocus(FendaLor.FIELDS.WORMTHREADLENGTH)
		SetDisplayText((My.Resources.Resources.IDS_SB_THREADED_LENGTH))
	End Sub


	Private Sub txtWormShaftLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWormShaftLength.Enter
		m_cWormServer.OnFieldGotFocus(FendaLor.FIELDS.WORMSHAFTLENGTH)
		SetDisplayText((My.Resources.Resources.IDS_SB_SHAFT_LENGTH))
	End Sub


	Private Sub cboWormRadiusType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWormRadiusType.SelectedIndexChanged
		If m_bInitialzing Or bInitializing Then Exit Sub
		' Moving focus to the radius text box fires txtWormRadiusType_Enter, which tells
		' m_cWormServer which radius field the new selection stands for.
		txtWormRadiusType.Focus()
	End Sub

	Private Sub cboWormRadiusType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWormRadiusType.Enter
		SetDisplayText((My.Resources.Resources.IDS_SB_CHOOSE_RADIUS_TYPE))
	End Sub

	Private Sub txtWormRadiusType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWormRadiusType.Enter
		SetDisplayText((My.Resources.Resources.IDS_SB_RADIUS_TYPE))

		'Notify the field that matches the radius type
		Select Case cboWormRadiusType.SelectedIndex
			' The single text box stands for one of three server fields, chosen by the combo: 0
			' maps to WORMRADIUSOUTSIDE, 1 to WORMRADIUSSELECTED and 2 to WORMRADIUS.
			Case 0
				m_cWormServer.OnFieldGotFocus(FendaLor.FIELDS.WORMRADIUSOUTSIDE)
			Case 1
				m_cWormServer.OnFieldGotFocus(FendaLor.FIELDS.WORMRADIUSSELECTED)
			Case 2
				m_cWormServer.OnFieldGotFocus(FendaLor.FIELDS.WORMRADIUS)
			' With no selection (-1) or any other index, the server gets no focus notice, although
			' the display text has already been set.
			Case Else
		End Select
	End Sub

	Private Sub txtWormNumberCoils_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWormNumberCoils.Enter
		m_cWormServer.OnFieldGotFocus(FendaLor.FIELDS.WORMCOILS)
		SetDisplayText((My.Resources.Resources.IDS_SB_NUMBER_COILS))
	End Sub

	''' <summary>
	''' Unlike the rack tooth profile combo, this combo is a server field and reports its focus.
	''' </summary>
	Private Sub cboWormPressureAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWormPressureAngle.Enter
		m_cWormServer.OnFieldGotFocus(FendaLor.FIELDS.WORMPRESSUREANGLE)
		SetDisplayText((My.Resources.Resources.IDS_SB_PRESSURE_ANGLE))
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''
	'STANDARD RACK FORM

	Private Sub txtRackThickness_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRackThickness.Enter
		' Rack fields follow the same order as the bevel and worm fields, reporting to
		' m_cRackGearServer before setting the display text.
		m_cRackGearServer.OnFieldGotFocus(FendaLor.FIELDS.RACKTHICKNESS)
		SetDisplayText((My.Resources.Resources.IDS_SB_THICKNESS_RACK))
	End Sub


	Private Sub txtRackLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRackLength.Enter
		m_cRackGearServer.OnFieldGotFocus(FendaLor.FIELDS.RACKLENGTH)
		SetDisplayText((My.Resources.Resources.IDS_SB_LENGTH_RACK))
	End Sub


	Private Sub txtRackBaseHeight_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRackBaseHeight.Enter
		m_cRackGearServer.OnFieldGotFocus(FendaLor.FIELDS.RACKBASEHEIGHT)
		SetDisplayText((My.Resources.Resources.IDS_SB_BASE_HEIGHT_RACK))
	End Sub


	Private Sub txtRackNumberTeeth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRackNumberTeeth.Enter
		m_cRackGearServer.OnFieldGotFocus(FendaLor.FIELDS.RACKNUMTEETH)
		SetDisplayText((My.Resources.Resources.IDS_SB_NUMBER_TEETH_RACK))
	End Sub


	Private Sub cboRackToothProfile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRackToothProfile.SelectedIndexChanged
		If m_bInitialzing Or bInitializing Then Exit Sub
		' Stored as the raw list index, like the bevel type, but no other controls or server flags
		' are updated here.
		typRackGearData.lngToothProfile = cboRackToothProfile.SelectedIndex
	End Sub

	''' <summary>
	''' The tooth profile has no server field, so only the display text is set.
	''' </summary>
	Private Sub cboRackToothProfile_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRackToothProfile.Enter
		SetDisplayText((My.Resources.Resources.IDS_SB_TOOTH_PROFILE_RACK))
	End Sub

	Private Sub cboRackPressureAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRackPressureAngle.Enter
		m_cRackGearServer.OnFieldGotFocus(FendaLor.FIELDS.RACKPRESSUREANGLE)
		SetDisplayText((My.Resources.Resources.IDS_SB_PRESSURE_ANGLE_RACK))
	End Sub

	Private Sub chkRackFilletTeeth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRackFilletTeeth.CheckStateChanged
		If m_bInitialzing Or bInitializing Then Exit Sub
		' Same implicit CheckState conversion as the bevel fillet check box, guarded by both
		' initialization flags.
		typRackGearData.bFilletTeeth = chkRackFilletTeeth.CheckState
	End Sub

	Private Sub chkRackFilletTeeth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRackFilletTeeth.Enter
		SetDisplayText((My.Resources.Resources.IDS_SB_FILLET_BASE_OF_TEETH_RACK))
	End Sub

End Class
