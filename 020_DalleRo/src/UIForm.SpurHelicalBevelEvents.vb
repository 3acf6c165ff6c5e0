' Handles the focus, validation and change events of the spur, helical and bevel gear input
' controls on UIForm. Each Enter handler tells the gear's server object which field now has focus
' and shows a help string through SetDisplayText. Each Validating handler runs that gear's
' validator and holds focus in the control when the validator returns True. A radius-type combo
' box chooses which of three radius fields one shared text box stands for, and picking an entry
' moves focus into that text box. The internal-gear check boxes recompute the radii, swap field
' names in the server and write the new values back. The flags m_bInitialzing and bInitializing
' keep most handlers from acting while values are being loaded.
Imports FendaLor

Partial Class UIForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' The tooth-count result alone sets Cancel. The radius field matching the radius type is
	''' validated as well: 0 is the small end, 1 the back cone and 2 the pitch radius at the large
	''' end. Its return value is discarded, so a bad radius does not keep focus in the teeth box.
	''' When SelectedIndex is -1 or above 2, no radius field is checked.
	''' </summary>
	Private Sub txtBevelNumberTeeth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBevelNumberTeeth.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateBevelGearField((FieldNumbers.Fld_BevelNumberTeeth))
		Select Case cboBevelRadiusType.SelectedIndex
			Case 0
				ValidateBevelGearField((FieldNumbers.Fld_BevelRadiusAtSmallEnd))
			Case 1
				ValidateBevelGearField((FieldNumbers.Fld_BevelRadiusAtBackCone))
			Case 2
				ValidateBevelGearField((FieldNumbers.Fld_BevelPitchRadiusAtLargeEnd))
		End Select
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' Single-field validators follow one pattern: the incoming Cancel is replaced by the
	''' validator's return value, not combined with it, so True keeps focus in the control and False
	''' lets it go.
	''' </summary>
	Private Sub cboBevelPressureAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboBevelPressureAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateBevelGearField((FieldNumbers.Fld_BevelPressureAngle))
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtBevelPitchAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBevelPitchAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateBevelGearField((FieldNumbers.Fld_BevelPitchAngleLargeEnd))
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' One text box serves three bevel radius fields, and the combo index chooses which one is
	''' validated. If the index is outside 0 to 2, no validator runs and Cancel keeps its incoming
	''' value.
	''' </summary>
	Private Sub txtBevelRadiusType_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBevelRadiusType.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Select Case cboBevelRadiusType.SelectedIndex
			Case 0
				Cancel = ValidateBevelGearField((FieldNumbers.Fld_BevelRadiusAtSmallEnd))
			Case 1
				Cancel = ValidateBevelGearField((FieldNumbers.Fld_BevelRadiusAtBackCone))
			Case 2
				Cancel = ValidateBevelGearField((FieldNumbers.Fld_BevelPitchRadiusAtLargeEnd))
		End Select
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtBevelSkewAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBevelSkewAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateBevelGearField((FieldNumbers.Fld_BevelSkewAngle))
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtBevelZerolAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBevelZerolAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateBevelGearField((FieldNumbers.Fld_BevelZerolAngle))
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtHelicalBoreRadius_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHelicalBoreRadius.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalBoreRadius))
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtHelicalGrooveWidth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHelicalGrooveWidth.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalGrooveWidth))
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtHelicalHelixAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHelicalHelixAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalHelixAngle))
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' Same shape as the bevel teeth validator. Only the tooth count decides Cancel, and the radius
	''' field for the selected type (outer, pitch or root) is rechecked with its result ignored.
	''' </summary>
	Private Sub txtHelicalNumberTeeth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHelicalNumberTeeth.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalNumberTeeth))
		Select Case cboHelicalRadiusType.SelectedIndex
			Case 0
				ValidateHelicalGearField((FieldNumbers.Fld_HelicalRadiusAtOuter))
			Case 1
				ValidateHelicalGearField((FieldNumbers.Fld_HelicalRadiusAtPitch))
			Case 2
				ValidateHelicalGearField((FieldNumbers.Fld_HelicalRadiusAtRoot))
		End Select
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub cboHelicalPressureAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboHelicalPressureAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalPressureAngle))
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' Index 0, 1 and 2 map to the outer, pitch and root radius fields. Any other index leaves
	''' Cancel unchanged.
	''' </summary>
	Private Sub txtHelicalRadiusType_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHelicalRadiusType.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Select Case cboHelicalRadiusType.SelectedIndex
			Case 0
				Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalRadiusAtOuter))
			Case 1
				Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalRadiusAtPitch))
			Case 2
				Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalRadiusAtRoot))
		End Select
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtHelicalStaggerRatio_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHelicalStaggerRatio.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalStaggerRatio))
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtHelicalThickness_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHelicalThickness.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateHelicalGearField((FieldNumbers.Fld_HelicalThickness))
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtSpurBoreRadius_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSpurBoreRadius.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateSpurGearField((FieldNumbers.Fld_SpurBoreRadius))
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' Only the tooth-count result reaches eventArgs.Cancel. The radius recheck for the current
	''' radius type runs for its effect in ValidateSpurGearField only.
	''' </summary>
	Private Sub txtSpurNumberTeeth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSpurNumberTeeth.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateSpurGearField((FieldNumbers.Fld_SpurNumberTeeth))
		Select Case cboSpurRadiusType.SelectedIndex
			Case 0
				ValidateSpurGearField((FieldNumbers.Fld_SpurRadiusAtOuter))
			Case 1
				ValidateSpurGearField((FieldNumbers.Fld_SpurRadiusAtPitch))
			Case 2
				ValidateSpurGearField((FieldNumbers.Fld_SpurRadiusAtRoot))
		End Select
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtSpurRadiusType_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSpurRadiusType.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Select Case cboSpurRadiusType.SelectedIndex
			Case 0
				Cancel = ValidateSpurGearField((FieldNumbers.Fld_SpurRadiusAtOuter))
			Case 1
				Cancel = ValidateSpurGearField((FieldNumbers.Fld_SpurRadiusAtPitch))
			Case 2
				Cancel = ValidateSpurGearField((FieldNumbers.Fld_SpurRadiusAtRoot))
		End Select
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' Field-bound Enter handlers notify the server before updating the help text. Combo boxes that
	''' map to no single server field only set the text.
	''' </summary>
	Private Sub txtSpurThickness_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpurThickness.Enter
		m_cSpurGearServer.OnFieldGotFocus(FieldNumbers.Fld_SpurThickness)
		SetDisplayText(My.Resources.IDS_SB_THICKNESS)
	End Sub
	''' <summary>
	''' This runs only while the gear is external. The check is a string comparison, so the Internal
	''' box is disabled only when the text is exactly "0". Text such as "0.0" or an empty box leaves
	''' it enabled. While the box is checked, its enabled state is not touched here.
	''' </summary>
	Private Sub txtSpurBoreRadius_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpurBoreRadius.TextChanged
		If Not m_bInitialzing Then
			If chkSpurInternal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				If CStr(txtSpurBoreRadius.Text) = CStr(0) Then
					chkSpurInternal.Enabled = False
				Else
					chkSpurInternal.Enabled = True
				End If
			End If
		End If
	End Sub
	Private Sub txtSpurBoreRadius_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpurBoreRadius.Enter
		m_cSpurGearServer.OnFieldGotFocus(FieldNumbers.Fld_SpurBoreRadius)
		SetDisplayText(My.Resources.IDS_SB_BORE_RADIUS)
	End Sub
	''' <summary>
	''' Moving focus into txtSpurRadiusType fires its Enter handler, which reports the newly chosen
	''' radius field to the server. This is skipped while either initialization flag is set.
	''' </summary>
	Private Sub cboSpurRadiusType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSpurRadiusType.SelectedIndexChanged
		If Not m_bInitialzing AndAlso Not bInitializing Then
			txtSpurRadiusType.Focus()
		End If
	End Sub
	Private Sub cboSpurRadiusType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSpurRadiusType.Enter
		SetDisplayText(My.Resources.IDS_SB_CHOOSE_RADIUS_TYPE)
	End Sub
	''' <summary>
	''' The server is told which radius field has focus from the current combo index. With an index
	''' outside 0 to 2, no field is reported and only the help text changes.
	''' </summary>
	Private Sub txtSpurRadiusType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpurRadiusType.Enter
		SetDisplayText(My.Resources.IDS_SB_RADIUS_TYPE)
		Select Case cboSpurRadiusType.SelectedIndex
			Case 0
				m_cSpurGearServer.OnFieldGotFocus(FieldNumbers.Fld_SpurRadiusAtOuter)
			Case 1
				m_cSpurGearServer.OnFieldGotFocus(FieldNumbers.Fld_SpurRadiusAtPitch)
			Case 2
				m_cSpurGearServer.OnFieldGotFocus(FieldNumbers.Fld_SpurRadiusAtRoot)
		End Select
	End Sub
	Private Sub txtSpurNumberTeeth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpurNumberTeeth.Enter
		m_cSpurGearServer.OnFieldGotFocus(FieldNumbers.Fld_SpurNumberTeeth)
		SetDisplayText(My.Resources.IDS_SB_NUMBER_TEETH)
	End Sub
	''' <summary>
	''' The selected index is saved to typSpurGearData only when bInitializing is clear. The
	''' enabling of controls below still runs during that phase, so the controls match the profile
	''' loaded into the combo.
	''' </summary>
	Private Sub cboSpurToothProfile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSpurToothProfile.SelectedIndexChanged
		If Not m_bInitialzing Then
			If Not bInitializing Then
				typSpurGearData.lngToothProfile = cboSpurToothProfile.SelectedIndex
			End If
			' Profile index 5 disables the pressure angle and forces fillet off before disabling
			' that box. The tooth count is then revalidated because the profile changed, and its
			' result is not used. Any other index re-enables both controls but does not restore
			' the fillet check.
			If cboSpurToothProfile.SelectedIndex = 5 Then
				cboSpurPressureAngle.Enabled = False
				chkSpurFilletTeeth.CheckState = System.Windows.Forms.CheckState.Unchecked
				chkSpurFilletTeeth.Enabled = False
				ValidateSpurGearField((FieldNumbers.Fld_SpurNumberTeeth))
			Else
				cboSpurPressureAngle.Enabled = True
				chkSpurFilletTeeth.Enabled = True
			End If
		End If
	End Sub
	Private Sub cboSpurToothProfile_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSpurToothProfile.Enter
		SetDisplayText(My.Resources.IDS_SB_TOOTH_PROFILE)
	End Sub
	Private Sub cboSpurPressureAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSpurPressureAngle.Enter
		m_cSpurGearServer.OnFieldGotFocus(FieldNumbers.Fld_SpurPressureAngle)
		SetDisplayText(My.Resources.IDS_SB_PRESSURE_ANGLE)
	End Sub
	Private Sub cboSpurPressureAngle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboSpurPressureAngle.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = ValidateSpurGearField((FieldNumbers.Fld_SpurPressureAngle))
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' The CheckState value is stored directly: Unchecked is 0, Checked is 1 and Indeterminate is
	''' 2.
	''' </summary>
	Private Sub chkSpurFilletTeeth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSpurFilletTeeth.CheckStateChanged
		If Not m_bInitialzing Then
			If Not bInitializing Then
				typSpurGearData.bFilletTeeth = (chkSpurFilletTeeth.CheckState)
			End If
		End If
	End Sub
	Private Sub chkSpurFilletTeeth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSpurFilletTeeth.Enter
		SetDisplayText(My.Resources.IDS_SB_FILLET_BASE_OF_TEETH)
	End Sub
	''' <summary>
	''' The radii are moved and recomputed so the same physical values keep their meaning when the
	''' bore and outside roles swap. The server's field names are then swapped, all four values are
	''' written back and the picture is redrawn. Checked (1) and Indeterminate (2) both take the
	''' internal branch, and Unchecked (0) takes the other.
	''' </summary>
	Private Sub chkSpurInternal_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSpurInternal.CheckStateChanged
		If Not m_bInitialzing Then
			If Not bInitializing Then
				typSpurGearData.bInternal = (chkSpurInternal.CheckState)
				If typSpurGearData.bInternal Then
					' For an internal gear, the old hole radius becomes the root radius and the
					' old outside radius becomes the hole. Pitch is root·(N/2)/(N/2−1.25), and
					' outside is pitch plus 2·pitch/N. Example: N=20 and hole 8.75 give root 8.75,
					' pitch 87.5/8.75=10 and outside 10+1=11.
					typSpurGearData.dblRootRadius = typSpurGearData.dblHoleRadius
					typSpurGearData.dblHoleRadius = typSpurGearData.dblOutsideRadius
					typSpurGearData.dblPitchRadius = typSpurGearData.dblRootRadius * CDbl(typSpurGearData.intNumberTeeth) / 2 / (CDbl(typSpurGearData.intNumberTeeth) / 2 - 1.25)
					typSpurGearData.dblOutsideRadius = typSpurGearData.dblPitchRadius + 1 / (CDbl(typSpurGearData.intNumberTeeth) / (2 * typSpurGearData.dblPitchRadius))
					' The bore label now names the outside radius. Combo items 0 and 2 swap to
					' root and bore, and item 1 (pitch) is unchanged.
					lblSpurBoreRadius.Text = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS & ":"
					cboSpurRadiusType.Items.Item(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS
					cboSpurRadiusType.Items.Item(2) = My.Resources.IDS_DG_LBL_BORE_RADIUS

					' Each triple renames one field to "temp" first, so the name it frees can go
					' to the other field before it takes its own new name. Net result when
					' switching to internal: field 2 is "or", field 3 is "rr" and field 5 is "br".
					m_cSpurGearServer.RedefineFieldName(2, "temp", True)
					m_cSpurGearServer.RedefineFieldName(5, "br", True)
					m_cSpurGearServer.RedefineFieldName(2, "rr", True)

					m_cSpurGearServer.RedefineFieldName(2, "temp", True)
					m_cSpurGearServer.RedefineFieldName(3, "rr", True)
					m_cSpurGearServer.RedefineFieldName(2, "or", True)
				Else
					' This is the reverse conversion. The old hole becomes outside and the old
					' root becomes hole, pitch is outside·(N/2)/(N/2+1) and root is pitch minus
					' 2.5·pitch/N. Example: N=20 and outside 11 give pitch 110/11=10 and root
					' 10−1.25=8.75, which round-trips the internal example.
					typSpurGearData.dblOutsideRadius = typSpurGearData.dblHoleRadius
					typSpurGearData.dblHoleRadius = typSpurGearData.dblRootRadius
					typSpurGearData.dblPitchRadius = typSpurGearData.dblOutsideRadius * CDbl(typSpurGearData.intNumberTeeth) / 2 / (CDbl(typSpurGearData.intNumberTeeth) / 2 + 1)
					typSpurGearData.dblRootRadius = typSpurGearData.dblPitchRadius - 1.25 / (CDbl(typSpurGearData.intNumberTeeth) / (2 * typSpurGearData.dblPitchRadius))
					lblSpurBoreRadius.Text = My.Resources.IDS_DG_LBL_BORE_RADIUS & ":"
					cboSpurRadiusType.Items.Item(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS
					cboSpurRadiusType.Items.Item(2) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS

					' These renames run in the reverse order of the internal branch. Net result:
					' field 2 is "br", field 3 is "or" and field 5 is "rr".
					m_cSpurGearServer.RedefineFieldName(3, "temp", True)
					m_cSpurGearServer.RedefineFieldName(2, "rr", True)
					m_cSpurGearServer.RedefineFieldName(3, "or", True)

					m_cSpurGearServer.RedefineFieldName(5, "temp", True)
					m_cSpurGearServer.RedefineFieldName(2, "br", True)
					m_cSpurGearServer.RedefineFieldName(5, "rr", True)
				End If

				' bSwitchingFields is raised just before the four recomputed radii go to the
				' server and lowered right after, so it is set only while these writes happen.
				bSwitchingFields = True
				m_cSpurGearServer.FieldValue(FIELD_SPURGEAR_BORERADIUS) = typSpurGearData.dblHoleRadius
				m_cSpurGearServer.FieldValue(FIELD_SPURGEAR_OUTSIDERADIUS) = typSpurGearData.dblOutsideRadius
				m_cSpurGearServer.FieldValue(FIELD_SPURGEAR_PITCHRADIUS) = typSpurGearData.dblPitchRadius
				m_cSpurGearServer.FieldValue(FIELD_SPURGEAR_ROOTRADIUS) = typSpurGearData.dblRootRadius

				' The radius matching the selected type is written a second time, so it is the
				' last value the server receives.
				Select Case cboSpurRadiusType.SelectedIndex
					Case 0
						m_cSpurGearServer.FieldValue(FIELD_SPURGEAR_OUTSIDERADIUS) = typSpurGearData.dblOutsideRadius
					Case 1
						m_cSpurGearServer.FieldValue(FIELD_SPURGEAR_PITCHRADIUS) = typSpurGearData.dblPitchRadius
					Case 2
						m_cSpurGearServer.FieldValue(FIELD_SPURGEAR_ROOTRADIUS) = typSpurGearData.dblRootRadius
				End Select

				bSwitchingFields = False

				' The gear picture is reloaded after the values change, since internal and
				' external gears differ.
				LoadGearPicture(TabIndices.Spur)
			End If
		End If
	End Sub
	Private Sub chkSpurInternal_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSpurInternal.Enter
		SetDisplayText(My.Resources.IDS_SB_INTERNAL_GEAR)
	End Sub
	Private Sub txtHelicalThickness_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelicalThickness.Enter
		m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalThickness)
		SetDisplayText(My.Resources.IDS_SB_THICKNESS)
	End Sub
	''' <summary>
	''' Same rule as the spur bore box: only the exact text "0" disables chkHelicalInternal, and
	''' only while the gear is external.
	''' </summary>
	Private Sub txtHelicalBoreRadius_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelicalBoreRadius.TextChanged
		If Not m_bInitialzing Then
			If chkHelicalInternal.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				If CStr(txtHelicalBoreRadius.Text) = CStr(0) Then
					chkHelicalInternal.Enabled = False
				Else
					chkHelicalInternal.Enabled = True
				End If
			End If
		End If
	End Sub
	Private Sub txtHelicalBoreRadius_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelicalBoreRadius.Enter
		m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalBoreRadius)
		SetDisplayText(My.Resources.IDS_SB_BORE_RADIUS)
	End Sub
	Private Sub cboHelicalRadiusType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHelicalRadiusType.SelectedIndexChanged
		If Not m_bInitialzing AndAlso Not bInitializing Then
			txtHelicalRadiusType.Focus()
		End If
	End Sub
	Private Sub cboHelicalRadiusType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHelicalRadiusType.Enter
		SetDisplayText(My.Resources.IDS_SB_CHOOSE_RADIUS_TYPE)
	End Sub
	Private Sub txtHelicalRadiusType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelicalRadiusType.Enter
		SetDisplayText(My.Resources.IDS_SB_RADIUS_TYPE)
		Select Case cboHelicalRadiusType.SelectedIndex
			Case 0
				m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalRadiusAtOuter)
			Case 1
				m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalRadiusAtPitch)
			Case 2
				m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalRadiusAtRoot)
		End Select
	End Sub
	Private Sub txtHelicalNumberTeeth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelicalNumberTeeth.Enter
		m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalNumberTeeth)
		SetDisplayText(My.Resources.IDS_SB_NUMBER_TEETH)
	End Sub
	''' <summary>
	''' Same as the spur tooth-profile handler. Index 5 disables the pressure angle and fillet and
	''' revalidates the tooth count, while saving the index is skipped during bInitializing.
	''' </summary>
	Private Sub cboHelicalToothProfile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHelicalToothProfile.SelectedIndexChanged
		If Not m_bInitialzing Then
			If Not bInitializing Then
				typHelicalGearData.lngToothProfile = cboHelicalToothProfile.SelectedIndex
			End If
			If cboHelicalToothProfile.SelectedIndex = 5 Then
				cboHelicalPressureAngle.Enabled = False
				chkHelicalFilletTeeth.CheckState = System.Windows.Forms.CheckState.Unchecked
				chkHelicalFilletTeeth.Enabled = False
				ValidateHelicalGearField((FieldNumbers.Fld_HelicalNumberTeeth))
			Else
				cboHelicalPressureAngle.Enabled = True
				chkHelicalFilletTeeth.Enabled = True
			End If
		End If
	End Sub
	Private Sub cboHelicalToothProfile_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHelicalToothProfile.Enter
		SetDisplayText(My.Resources.IDS_SB_TOOTH_PROFILE)
	End Sub
	Private Sub cboHelicalPressureAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHelicalPressureAngle.Enter
		m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalPressureAngle)
		SetDisplayText(My.Resources.IDS_SB_PRESSURE_ANGLE)
	End Sub
	Private Sub txtHelicalHelixAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelicalHelixAngle.Enter
		m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalHelixAngle)
		SetDisplayText(My.Resources.IDS_SB_HELIX_ANGLE)
	End Sub
	''' <summary>
	''' Types 0 and 3 disable groove width and stagger ratio and add efIsInput to both fields. Type
	''' 1 enables groove width only and removes the flag from it. Type 2 enables both and removes
	''' both flags. Any other index changes neither the controls nor the flags.
	''' </summary>
	Private Sub cboHelicalType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHelicalType.SelectedIndexChanged
		If Not m_bInitialzing Then
			Select Case cboHelicalType.SelectedIndex
				Case 0
					lblHelicalGrooveWidth.Enabled = False
					lblHelicalStaggerRatio.Enabled = False
					txtHelicalGrooveWidth.Enabled = False
					txtHelicalStaggerRatio.Enabled = False
					m_cHelicalGearServer.AddFieldFlag(FieldNumbers.Fld_HelicalGrooveWidth, ExpressionServer.EFieldFlags.efIsInput)
					m_cHelicalGearServer.AddFieldFlag(FieldNumbers.Fld_HelicalStaggerRatio, ExpressionServer.EFieldFlags.efIsInput)
				Case 1
					lblHelicalGrooveWidth.Enabled = True
					lblHelicalStaggerRatio.Enabled = False
					txtHelicalGrooveWidth.Enabled = True
					txtHelicalStaggerRatio.Enabled = False
					m_cHelicalGearServer.RemoveFieldFlag(FieldNumbers.Fld_HelicalGrooveWidth, ExpressionServer.EFieldFlags.efIsInput)
					m_cHelicalGearServer.AddFieldFlag(FieldNumbers.Fld_HelicalStaggerRatio, ExpressionServer.EFieldFlags.efIsInput)
				Case 2
					lblHelicalGrooveWidth.Enabled = True
					lblHelicalStaggerRatio.Enabled = True
					txtHelicalGrooveWidth.Enabled = True
					txtHelicalStaggerRatio.Enabled = True
					m_cHelicalGearServer.RemoveFieldFlag(FieldNumbers.Fld_HelicalGrooveWidth, ExpressionServer.EFieldFlags.efIsInput)
					m_cHelicalGearServer.RemoveFieldFlag(FieldNumbers.Fld_HelicalStaggerRatio, ExpressionServer.EFieldFlags.efIsInput)
				Case 3
					lblHelicalGrooveWidth.Enabled = False
					lblHelicalStaggerRatio.Enabled = False
					txtHelicalGrooveWidth.Enabled = False
					txtHelicalStaggerRatio.Enabled = False
					m_cHelicalGearServer.AddFieldFlag(FieldNumbers.Fld_HelicalGrooveWidth, ExpressionServer.EFieldFlags.efIsInput)
					m_cHelicalGearServer.AddFieldFlag(FieldNumbers.Fld_HelicalStaggerRatio, ExpressionServer.EFieldFlags.efIsInput)
			End Select
			' The type is saved and the picture reloaded even while bInitializing is set, because
			' this handler checks only m_bInitialzing.
			typHelicalGearData.lngHelicalGearType = cboHelicalType.SelectedIndex
			LoadGearPicture(TabIndices.Helical)
		End If
	End Sub
	Private Sub cboHelicalType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHelicalType.Enter
		SetDisplayText(My.Resources.IDS_SB_HELICAL_TYPE)
	End Sub
	Private Sub txtHelicalGrooveWidth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelicalGrooveWidth.Enter
		m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalGrooveWidth)
		SetDisplayText(My.Resources.IDS_SB_GROOVE_WIDTH)
	End Sub
	Private Sub txtHelicalStaggerRatio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelicalStaggerRatio.Enter
		m_cHelicalGearServer.OnFieldGotFocus(FieldNumbers.Fld_HelicalStaggerRatio)
		SetDisplayText(My.Resources.IDS_SB_STAGGER_RATIO)
	End Sub
	Private Sub chkHelicalFilletTeeth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHelicalFilletTeeth.CheckStateChanged
		If Not m_bInitialzing Then
			If Not bInitializing Then
				typHelicalGearData.bFilletTeeth = (chkHelicalFilletTeeth.CheckState)
			End If
		End If
	End Sub
	Private Sub chkHelicalFilletTeeth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHelicalFilletTeeth.Enter
		SetDisplayText(My.Resources.IDS_SB_FILLET_BASE_OF_TEETH)
	End Sub
	Private Sub chkHelicalInternal_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHelicalInternal.CheckStateChanged
		If Not m_bInitialzing Then
			If Not bInitializing Then
				' Same radius shuffle and formulas as the spur internal handler, with server
				' fields addressed by FieldNumbers instead of FIELD_SPURGEAR constants.
				typHelicalGearData.bInternal = (chkHelicalInternal.CheckState)
				If typHelicalGearData.bInternal Then
					typHelicalGearData.dblRootRadius = typHelicalGearData.dblHoleRadius
					typHelicalGearData.dblHoleRadius = typHelicalGearData.dblOutsideRadius
					typHelicalGearData.dblPitchRadius = typHelicalGearData.dblRootRadius * CDbl(typHelicalGearData.intNumberTeeth) / 2 / (CDbl(typHelicalGearData.intNumberTeeth) / 2 - 1.25)
					typHelicalGearData.dblOutsideRadius = typHelicalGearData.dblPitchRadius + 1 / (CDbl(typHelicalGearData.intNumberTeeth) / (2 * typHelicalGearData.dblPitchRadius))
					lblHelicalBoreRadius.Text = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS & ":"
					cboHelicalRadiusType.Items.Item(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS
					cboHelicalRadiusType.Items.Item(2) = My.Resources.IDS_DG_LBL_BORE_RADIUS

					' Uses the same rename-through-"temp" sequence. Net result when switching to
					' internal: field 9 is "or", field 10 is "rr" and field 12 is "br".
					m_cHelicalGearServer.RedefineFieldName(9, "temp", True)
					m_cHelicalGearServer.RedefineFieldName(12, "br", True)
					m_cHelicalGearServer.RedefineFieldName(9, "rr", True)

					m_cHelicalGearServer.RedefineFieldName(9, "temp", True)
					m_cHelicalGearServer.RedefineFieldName(10, "rr", True)
					m_cHelicalGearServer.RedefineFieldName(9, "or", True)
				Else
					typHelicalGearData.dblOutsideRadius = typHelicalGearData.dblHoleRadius
					typHelicalGearData.dblHoleRadius = typHelicalGearData.dblRootRadius
					typHelicalGearData.dblPitchRadius = typHelicalGearData.dblOutsideRadius * CDbl(typHelicalGearData.intNumberTeeth) / 2 / (CDbl(typHelicalGearData.intNumberTeeth) / 2 + 1)
					typHelicalGearData.dblRootRadius = typHelicalGearData.dblPitchRadius - 1.25 / (CDbl(typHelicalGearData.intNumberTeeth) / (2 * typHelicalGearData.dblPitchRadius))
					lblHelicalBoreRadius.Text = My.Resources.IDS_DG_LBL_BORE_RADIUS & ":"
					cboHelicalRadiusType.Items.Item(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS
					cboHelicalRadiusType.Items.Item(2) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS

					' Net result when switching back to external: field 9 is "br", field 10 is
					' "or" and field 12 is "rr".
					m_cHelicalGearServer.RedefineFieldName(10, "temp", True)
					m_cHelicalGearServer.RedefineFieldName(9, "rr", True)
					m_cHelicalGearServer.RedefineFieldName(10, "or", True)

					m_cHelicalGearServer.RedefineFieldName(12, "temp", True)
					m_cHelicalGearServer.RedefineFieldName(9, "br", True)
					m_cHelicalGearServer.RedefineFieldName(12, "rr", True)
				End If

				' Raised only for the span of the four writes and the repeated write of the
				' selected radius type, as on the spur side.
				bSwitchingFields = True

				m_cHelicalGearServer.FieldValue(FieldNumbers.Fld_HelicalBoreRadius) = typHelicalGearData.dblHoleRadius
				m_cHelicalGearServer.FieldValue(FieldNumbers.Fld_HelicalRadiusAtOuter) = typHelicalGearData.dblOutsideRadius
				m_cHelicalGearServer.FieldValue(FieldNumbers.Fld_HelicalRadiusAtPitch) = typHelicalGearData.dblPitchRadius
				m_cHelicalGearServer.FieldValue(FieldNumbers.Fld_HelicalRadiusAtRoot) = typHelicalGearData.dblRootRadius

				Select Case cboHelicalRadiusType.SelectedIndex
					Case 0
						m_cHelicalGearServer.FieldValue(FieldNumbers.Fld_HelicalRadiusAtOuter) = typHelicalGearData.dblOutsideRadius
					Case 1
						m_cHelicalGearServer.FieldValue(FieldNumbers.Fld_HelicalRadiusAtPitch) = typHelicalGearData.dblPitchRadius
					Case 2
						m_cHelicalGearServer.FieldValue(FieldNumbers.Fld_HelicalRadiusAtRoot) = typHelicalGearData.dblRootRadius
				End Select

				bSwitchingFields = False

				LoadGearPicture(TabIndices.Helical)
			End If
		End If
	End Sub
	Private Sub chkHelicalInternal_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHelicalInternal.Enter
		SetDisplayText(My.Resources.IDS_SB_INTERNAL_GEAR)
	End Sub
	Private Sub txtBevelBoreRadius_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBevelBoreRadius.Enter
		m_cBevelGearServer.OnFieldGotFocus(FieldNumbers.Fld_BevelBoreRadius)
		SetDisplayText(My.Resources.IDS_SB_BORE_RADIUS)
	End Sub
	Private Sub cboBevelRadiusType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBevelRadiusType.SelectedIndexChanged
		If Not m_bInitialzing AndAlso Not bInitializing Then
			txtBevelRadiusType.Focus()
		End If
	End Sub
	Private Sub cboBevelRadiusType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBevelRadiusType.Enter
		SetDisplayText(My.Resources.IDS_SB_CHOOSE_RADIUS_TYPE)
	End Sub
	''' <summary>
	''' Bevel radius index 0 maps to the small end, 1 to the back cone and 2 to the pitch radius at
	''' the large end.
	''' </summary>
	Private Sub txtBevelRadiusType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBevelRadiusType.Enter
		SetDisplayText(My.Resources.IDS_SB_RADIUS_TYPE)
		Select Case cboBevelRadiusType.SelectedIndex
			Case 0
				m_cBevelGearServer.OnFieldGotFocus(FieldNumbers.Fld_BevelRadiusAtSmallEnd)
			Case 1
				m_cBevelGearServer.OnFieldGotFocus(FieldNumbers.Fld_BevelRadiusAtBackCone)
			Case 2
				m_cBevelGearServer.OnFieldGotFocus(FieldNumbers.Fld_BevelPitchRadiusAtLargeEnd)
		End Select
	End Sub
	Private Sub txtBevelNumberTeeth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBevelNumberTeeth.Enter
		m_cBevelGearServer.OnFieldGotFocus(FieldNumbers.Fld_BevelNumberTeeth)
		SetDisplayText(My.Resources.IDS_SB_NUMBER_TEETH)
	End Sub
	''' <summary>
	''' Unlike the spur and helical handlers, this only records the profile and enables or disables
	''' no other controls.
	''' </summary>
	Private Sub cboBevelToothProfile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBevelToothProfile.SelectedIndexChanged
		If Not m_bInitialzing Then
			If Not bInitializing Then
				typBevelGearData.lngToothProfile = cboBevelToothProfile.SelectedIndex
			End If
		End If
	End Sub
	Private Sub cboBevelToothProfile_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBevelToothProfile.Enter
		SetDisplayText(My.Resources.IDS_SB_TOOTH_PROFILE)
	End Sub
	Private Sub cboBevelPressureAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBevelPressureAngle.Enter
		m_cBevelGearServer.OnFieldGotFocus(FieldNumbers.Fld_BevelPressureAngle)
		SetDisplayText(My.Resources.IDS_SB_PRESSURE_ANGLE)
	End Sub
	Private Sub txtBevelPitchAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBevelPitchAngle.Enter
		m_cBevelGearServer.OnFieldGotFocus(FieldNumbers.Fld_BevelPitchAngleLargeEnd)
		SetDisplayText(My.Resources.IDS_SB_PITCH_ANGLE)
	End Sub
#End Region
End Class
