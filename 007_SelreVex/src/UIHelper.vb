' Backs the helix dialog held in the shared objForm. It copies a CHelixData into the form's
' controls and back out again, and switches fields between typed and derived as the height, pitch,
' radius and cross-section modes change. When a field is exited, it recomputes the linked values:
' top radius, radial angle, height and coil count. ClickOK builds a fresh CHelixData with
' SetFormData and then either passes it to DispatchHelix or opens a profile selection dialog.
' ClickOK and SelectProfile read the shared cEditHelix, so it must be set before either runs, and
' both clear it afterwards.
Imports System.Windows.Forms
Imports System.Drawing
Imports FendaLor
Imports ICAOCommon
Imports ICAOSelection

Module UIHelper

    Public intCommand As Int16

    ''' <summary>
    ''' Field IDs passed to the form's SetFieldValue, GetFieldValue, AddFieldFlag, RemoveFieldFlag
    ''' and RedefineFieldName. ValidateField switches on the same numbers written as literals 1 to
    ''' 9, so any renumbering here must be mirrored there.
    ''' </summary>
    Public Const FIELD_RADIUS_BASE As Int16 = 1
    Public Const FIELD_RADIUS_TOP As Int16 = 2
    Public Const FIELD_RADIUS_ANGLE As Int16 = 3
    Public Const FIELD_HEIGHT_VALUE As Int16 = 4
    Public Const FIELD_HEIGHT_COILS As Int16 = 5
    Public Const FIELD_PITCH_INITIAL As Int16 = 6
    Public Const FIELD_PITCH_FINAL As Int16 = 7
    Public Const FIELD_CROSSSEC_DIM_1 As Int16 = 8
    Public Const FIELD_CROSSSEC_DIM_2 As Int16 = 9

    Public Const CMD_APPLY As Int16 = 0
    Public Const CMD_CANCEL As Int16 = 1
    Public Const CMD_OK As Int16 = 2

    Public blnInValidation As Boolean

    ''' <summary>
    ''' ClickOK and SetDisplayText only test for Editing. In any other context the new data gets no
    ''' Helix from cEditHelix, and status text goes to cStatusDlg instead of the form's status
    ''' strip.
    ''' </summary>
    Public Enum ICHelix_Contexts
        ICContext_Editing = 1
        ICContext_SelectionCallback = 2
        ICContext_Sizebox = 3
    End Enum

    Public eHelixContext As ICHelix_Contexts

    Public bNewSettingsApplied As Boolean

    ''' <summary>
    ''' ShowDialog blocks until objForm is closed, which ClickCancel, ClickOK or SelectProfile do.
    ''' </summary>
    Public Sub ShowForm()
        objForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reverse of SetFormData: each data value is mapped onto the control that SetFormData later
    ''' reads it back from, so a load followed by a save keeps the settings.
    ''' </summary>
    Public Sub LoadFormFromData(ByRef cData As CHelixData)

        ' Every control write in this method sits between SetServerStatus(False) and
        ' SetServerStatus(True), so any new control write belongs inside that bracket.
        objForm.SetServerStatus(False)

        Select Case cData.HeightCalculation
            Case SelreVex.CHelixData.ICHeightCalculationTypes.ICHeightCalculation_ByHeight
                objForm.optHeightByValue.Checked = True
            Case SelreVex.CHelixData.ICHeightCalculationTypes.ICHeightCalculation_ByNumberOfCoils
                objForm.optHeightByCoils.Checked = True
        End Select

        ' Index 0 is the XSecArc (uniform) pitch and index 1 is the Helix (variable) pitch,
        ' matching the CALC_P_UNIFORM and CALC_P_VARIABLE mapping in SetFormData.
        Select Case cData.PitchCalculation
            Case SelreVex.CHelixData.ICPitchCalculationsTypes.ICPitchCalculation_XSecArc
                objForm.cboPitchType.SelectedIndex = 0
            Case SelreVex.CHelixData.ICPitchCalculationsTypes.ICPitchCalculation_Helix
                objForm.cboPitchType.SelectedIndex = 1
        End Select

        ' These data values are used directly as combo positions, so they must stay within the
        ' item count. ComboBox throws ArgumentOutOfRangeException for an index outside -1 to
        ' Count-1.
        objForm.cboSizeboxBehavior.SelectedIndex = cData.SizeboxBehavior

        objForm.cboRadiusTo.SelectedIndex = cData.RadiusMeasuredTo

        objForm.SetFieldValue(FIELD_RADIUS_BASE, cData.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base))
        objForm.SetFieldValue(FIELD_RADIUS_TOP, cData.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final))

        objForm.SetFieldValue(FIELD_RADIUS_ANGLE, cData.RadiusAngle)

        ' RadiusCalculation 0 means the constant-radius type. Values 1 and 2 both choose the
        ' variable type and pick cboVarRad entry 0 or 1, which is the same mapping SetFormData
        ' reverses.
        Select Case cData.RadiusCalculation
            Case 0
                objForm.cboRadiusType.SelectedIndex = 0
            Case 1
                objForm.cboRadiusType.SelectedIndex = 1
                objForm.cboVarRad.SelectedIndex = 0
            Case 2
                objForm.cboRadiusType.SelectedIndex = 1
                objForm.cboVarRad.SelectedIndex = 1
        End Select

        objForm.SetFieldValue(FIELD_HEIGHT_VALUE, cData.Height)
        objForm.SetFieldValue(FIELD_HEIGHT_COILS, cData.Coils)

        objForm.SetFieldValue(FIELD_PITCH_INITIAL, cData.Pitch(SelreVex.CHelixData.ICHelix_Pitches.ICPitch_Initial))
        objForm.SetFieldValue(FIELD_PITCH_FINAL, cData.Pitch(SelreVex.CHelixData.ICHelix_Pitches.ICPitch_Final))

        objForm.cboXSecTypes.SelectedIndex = cData.CrossSectionType

        objForm.SetFieldValue(FIELD_CROSSSEC_DIM_1, cData.CrossSectionDimension(1))
        objForm.SetFieldValue(FIELD_CROSSSEC_DIM_2, cData.CrossSectionDimension(2))

        ' Boxes are only ever checked here, never cleared, so a false value relies on the checkbox
        ' already being unchecked.
        If cData.DirectionReversed Then objForm.chkReverseHelixDirection.CheckState = CheckState.Checked
        If cData.RemoveMaterial Then objForm.chkRemoveMaterial.CheckState = CheckState.Checked
        If cData.FitCrossSections Then objForm.chkRotateXSec.CheckState = CheckState.Checked

        bNewSettingsApplied = False

        objForm.SetServerStatus(True)

    End Sub

    ''' <summary>
    ''' Asks the user for one closed-profile face and hands the current form settings to the
    ''' selection dialog as callback data, with "SelreVex.CHelix" named as the callback object.
    ''' Afterwards it drops cEditHelix and closes the form.
    ''' </summary>
    Public Sub SelectProfile()

        Dim cData As CHelixData
        Dim cSelectionInfo As New ICSelectionInfo
        Dim fdSelect As ICSelectionDialog

        With cSelectionInfo
            .AllowedToSelectMore = False
            .NumberOfItems = 1
            .SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICObject_Face
            .TypeOfSelectedShapes = ICSelectionInfo.ICSelectedShapeTypes.ICShape_ClosedProfile
        End With

        ' The settings are captured from the form before it closes, and the edited helix's Helix
        ' is carried over so the callback works on the same helix.
        cData = New CHelixData
        SetFormData(cData)
        cData.Helix = cEditHelix.Helix

        fdSelect = New ICSelectionDialog

        With fdSelect
            .CallbackData = cData
            .CallbackObject = "SelreVex.CHelix"
            .Caption = My.Resources.IDS_DG_SELECTION_TITLE
            .EnableCancel = True
            .Message = My.Resources.IDS_DG_SELECTION_MESSAGE_1 & _
              Environment.NewLine & My.Resources.IDS_DG_SELECTION_MESSAGE_2 & _
              Environment.NewLine & My.Resources.IDS_DG_SELECTION_MESSAGE_3
            .NotifyOnError = False
            .Page = tApp.objPage
            .SelectionParameters = cSelectionInfo
            .Show()
        End With

        ' Runs as soon as Show returns; from here on, only the CHelixData held by the dialog
        ' carries the settings.
        cEditHelix = Nothing
        objForm.Close()

    End Sub

    ''' <summary>
    ''' Returns True unless the form reports its expression server enabled and a rule for this field
    ''' ID fails. Each failed rule shows its own message, so one call can show two messages.
    ''' </summary>
    Public Function ValidateField(ByRef UserID As Integer, ByRef Value As Double) As Boolean

        ValidateField = True

        If objForm.IsExpressionServerEnabled() Then

            Select Case UserID

                ' Value must be at least 0. The second test reads both radii from the form rather
                ' than Value, rejecting base and top both 0; for example, base 0 with top 5
                ' passes.
                Case 1, 2 'Both radii
                    If Value < 0 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_VALUE_ENTERED & Value & My.Resources.IDS_MB_INVALID_INPUT_VALUE_GTE_ZERO, _
                            My.Resources.IDS_MB_INVALID_INPUT_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidateField = False
                    End If
                    Dim dblRadBase As Double = objForm.GetFieldValue(FIELD_RADIUS_BASE)
                    Dim dblRadTop As Double = objForm.GetFieldValue(FIELD_RADIUS_TOP)
                    If dblRadBase = 0 And dblRadTop = 0 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_VALUE_NOT_EQUAL_ZERO, _
                            My.Resources.IDS_MB_INVALID_INPUT_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidateField = False
                    End If

                Case 3 'Angle
                    ' Open interval: 0 and 180 are rejected, while 0.5 and 179.9 pass.
                    If Value <= 0 Or Value >= 180 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_VALUE_ENTERED & Value & _
                            My.Resources.IDS_MB_INVALID_INPUT_GT_ZERO_LT_180, _
                            My.Resources.IDS_MB_INVALID_INPUT_TITLE, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidateField = False
                    End If

                Case 4, 5 'Coils and height
                    If Value <= 0 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_VALUE_ENTERED & Value & _
                            My.Resources.IDS_MB_INVALID_INPUT_VALUE_GT_ZERO, _
                            My.Resources.IDS_MB_INVALID_INPUT_TITLE, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidateField = False
                    End If

                Case 6, 7 'Pitches
                    ' In uniform mode each pitch must be above 0. In variable mode only both
                    ' pitches being 0 or less fails; for example, initial 0 with final 5 passes.
                    If objForm.cboPitchType.SelectedIndex = 0 Then
                        If Value <= 0 Then
                            MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_VALUE_ENTERED & Value & _
                                My.Resources.IDS_MB_INVALID_INPUT_VALUE_GT_ZERO_PITCH, _
                                My.Resources.IDS_MB_INVALID_INPUT_TITLE, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ValidateField = False
                        End If
                    ElseIf objForm.cboPitchType.SelectedIndex = 1 Then
                        Dim dblInitial As Double = objForm.GetFieldValue(FIELD_PITCH_INITIAL)
                        Dim dblFinal As Double = objForm.GetFieldValue(FIELD_PITCH_FINAL)
                        If dblInitial <= 0 And dblFinal <= 0 Then
                            MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_BOTH_NOT_EQUAL_ZERO, _
                                My.Resources.IDS_MB_INVALID_INPUT_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ValidateField = False
                        End If
                    End If


                ' Cross-section dimensions 1 and 2 must be above 0.
                Case 8, 9
                    If Value <= 0 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_VALUE_ENTERED & Value & _
                            My.Resources.IDS_MB_INVALID_INPUT_VALUE_GT_ZERO, _
                            My.Resources.IDS_MB_INVALID_INPUT_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidateField = False
                    End If

            End Select

        End If

    End Function

    ''' <summary>
    ''' Picks the diagram from the cross-section index, the reverse-direction box and the fit box.
    ''' The circular diagram ignores the fit box.
    ''' </summary>
    Public Sub SetDiagramPicture()

        Dim img As Image = Nothing

        ' A SelectedIndex of -1, or any Indeterminate check state, matches no case and leaves img
        ' as Nothing, which clears the picture box.
        Select Case objForm.cboXSecTypes.SelectedIndex
            Case 0 'Circular
                Select Case objForm.chkReverseHelixDirection.CheckState
                    Case CheckState.Unchecked
                        img = My.Resources.IMG_CIR_FORWARD
                    Case CheckState.Checked
                        img = My.Resources.IMG_CIR_BACKWARD
                End Select

            Case 1 'Triangular
                Select Case objForm.chkReverseHelixDirection.CheckState
                    Case Windows.Forms.CheckState.Unchecked
                        Select Case objForm.chkRotateXSec.CheckState
                            Case Windows.Forms.CheckState.Unchecked
                                img = My.Resources.IMG_TRI_FORWARD_NOTFIT
                            Case Windows.Forms.CheckState.Checked
                                img = My.Resources.IMG_TRI_FORWARD_FIT
                        End Select
                    Case CheckState.Checked
                        Select Case objForm.chkRotateXSec.CheckState
                            Case Windows.Forms.CheckState.Unchecked
                                img = My.Resources.IMG_TRI_BACKWARD_NOTFIT
                            Case Windows.Forms.CheckState.Checked
                                img = My.Resources.IMG_TRI_BACKWARD_FIT
                        End Select
                End Select

            Case 2 'Rectangular
                Select Case objForm.chkReverseHelixDirection.CheckState
                    Case CheckState.Unchecked
                        Select Case objForm.chkRotateXSec.CheckState
                            Case CheckState.Unchecked
                                img = My.Resources.IMG_RECT_FORWARD_NOTFIT
                            Case CheckState.Checked
                                img = My.Resources.IMG_RECT_FORWARD_FIT
                        End Select
                    Case CheckState.Checked
                        Select Case objForm.chkRotateXSec.CheckState
                            Case CheckState.Unchecked
                                img = My.Resources.IMG_RECT_BACKWARD_NOTFIT
                            Case CheckState.Checked
                                img = My.Resources.IMG_RECT_BACKWARD_FIT
                        End Select
                End Select

            ' Custom from file (3) and select-new (4) share the custom diagrams.
            Case 3, 4 '.sldprt, .prt file or selected new
                Select Case objForm.chkReverseHelixDirection.CheckState
                    Case CheckState.Unchecked
                        Select Case objForm.chkRotateXSec.CheckState
                            Case CheckState.Unchecked
                                img = My.Resources.IMG_CUST_FORWARD_NOTFIT
                            Case CheckState.Checked
                                img = My.Resources.IMG_CUST_FORWARD_FIT
                        End Select

                    Case CheckState.Checked
                        Select Case objForm.chkRotateXSec.CheckState
                            Case CheckState.Unchecked
                                img = My.Resources.IMG_CUST_BACKWARD_NOTFIT
                            Case CheckState.Checked
                                img = My.Resources.IMG_CUST_BACKWARD_FIT
                        End Select
                End Select
        End Select

        objForm.pctDiagram.Image = img

    End Sub

    Public Sub UpdateFinalPitch()

        'if relationship is to keep final pitch constant then
        'update final pitch when initial pitch is changed

        If objForm.cboPitchType.SelectedIndex = 0 Then
            ' Uniform mode keeps the final pitch equal to the initial one, and IsInitialPitchOK
            ' calls this first so the height and coil updates see the mirrored value.
            objForm.SetFieldValue(FIELD_PITCH_FINAL, objForm.GetFieldValue(FIELD_PITCH_INITIAL))
        End If

    End Sub

    ''' <summary>
    ''' Exactly one of height and coils is typed; the other is disabled and given field flag 1.
    ''' UpdateHeight and UpdateNumberOfCoils then derive it from the pitches.
    ''' </summary>
    Public Sub SetHeightCalculation(ByRef intCalculation As Int16)

        'Select from combo box info on how the height is to be calculated

        Select Case intCalculation

            Case CHelixData.ICHeightCalculationTypes.ICHeightCalculation_ByHeight
                objForm.txtHeightHeight.Enabled = True
                objForm.RemoveFieldFlag(FIELD_HEIGHT_VALUE, 1)
                objForm.txtHeightCoils.Enabled = False
                objForm.AddFieldFlag(FIELD_HEIGHT_COILS, 1)

            Case CHelixData.ICHeightCalculationTypes.ICHeightCalculation_ByNumberOfCoils
                objForm.txtHeightHeight.Enabled = False
                objForm.AddFieldFlag(FIELD_HEIGHT_VALUE, 1)
                objForm.txtHeightCoils.Enabled = True
                objForm.RemoveFieldFlag(FIELD_HEIGHT_COILS, 1)

        End Select

    End Sub

    ''' <summary>
    ''' In uniform mode the final pitch is locked to the initial pitch, disabled, and flagged like
    ''' the other derived fields.
    ''' </summary>
    Public Sub SetPitchCalculation(ByRef intCalculation As Int16)

        'Select from combo box info on which calculation is to be used

        Select Case intCalculation

            Case CHelixData.ICPitchCalculationsTypes.ICPitchCalculation_XSecArc

                objForm.lblPitchFinal.Enabled = False
                objForm.txtPitchFinal.Enabled = False

                ' The final pitch is copied before it is flagged, so it never keeps a stale value
                ' from variable mode.
                objForm.SetFieldValue(FIELD_PITCH_FINAL, objForm.GetFieldValue(FIELD_PITCH_INITIAL))
                objForm.AddFieldFlag(FIELD_PITCH_FINAL, 1)

            Case CHelixData.ICPitchCalculationsTypes.ICPitchCalculation_Helix

                objForm.lblPitchFinal.Enabled = True
                objForm.txtPitchFinal.Enabled = True

                objForm.RemoveFieldFlag(FIELD_PITCH_FINAL, 1)

        End Select

    End Sub

    ''' <summary>
    ''' Each index is the cboRadiusType position. Index 0 locks the shape to a cylinder: angle 90,
    ''' top radius equal to base, and cross-sections always fitted.
    ''' </summary>
    Public Sub SetRadiusCalculation(ByRef intCalculation As Int16)

        'Select from combo box information about the radial relationship

        Select Case intCalculation

            Case 0 'constant radius (angle always 90 degrees)

                objForm.fraVariableRadius.Enabled = False
                objForm.cboVarRad.Enabled = False
                objForm.txtVarRadAngle.Enabled = False
                objForm.txtVarRadUser.Enabled = False

                ' Fitting is forced on and locked, so SetFormData sees it checked for every
                ' constant-radius helix.
                objForm.chkRotateXSec.CheckState = CheckState.Checked
                objForm.chkRotateXSec.Enabled = False

                'final radius not used (same as the base radius)
                objForm.AddFieldFlag(FIELD_RADIUS_TOP, 1)

                objForm.AddFieldFlag(FIELD_RADIUS_ANGLE, 1)
                objForm.SetFieldValue(FIELD_RADIUS_ANGLE, 90)

                'Make sure the top and bottom radii are syncromized
                objForm.SetFieldValue(FIELD_RADIUS_TOP, objForm.GetFieldValue(FIELD_RADIUS_BASE))

            ' For indices 1 and 2 the mode is chosen by setting cboVarRad, which UpdateVarRadius
            ' and UpdateVarAngle test to decide which value they derive.
            Case 1 'radial angle remains constant so variable radius is automatically calculated

                objForm.fraVariableRadius.Enabled = True
                objForm.cboVarRad.Enabled = True
                objForm.cboVarRad.SelectedIndex = 0
                objForm.chkRotateXSec.Enabled = True

            Case 2 'top radius remains constant so angle changes depending on differences in radii and heights

                objForm.fraVariableRadius.Enabled = True
                objForm.cboVarRad.Enabled = True
                objForm.cboVarRad.SelectedIndex = 1
                objForm.chkRotateXSec.Enabled = True

        End Select

    End Sub

    ''' <summary>
    ''' Only values 1 and 2 act; any other value changes nothing. Value 1 makes the top radius typed
    ''' and the angle derived, and value 2 does the reverse.
    ''' </summary>
    Public Sub SetVariableRadiusCalculation(ByRef intCalculation As Int16)

        'Select if the final radius or the radial angle should be calculated and which may remain constant

        Select Case intCalculation

            Case 1 'radial angle is calculated

                objForm.txtVarRadUser.Enabled = True
                objForm.RemoveFieldFlag(FIELD_RADIUS_TOP, 1)
                objForm.txtVarRadAngle.Enabled = False
                objForm.AddFieldFlag(FIELD_RADIUS_ANGLE, 1)

            Case 2 'top radius is calculated

                objForm.txtVarRadUser.Enabled = False
                objForm.AddFieldFlag(FIELD_RADIUS_TOP, 1)
                objForm.txtVarRadAngle.Enabled = True
                objForm.RemoveFieldFlag(FIELD_RADIUS_ANGLE, 1)

        End Select

    End Sub

    ''' <summary>
    ''' Sets labels, enabled state, flags and expression names per cross-section. Triangular and
    ''' rectangular are handled the same way, and select-new (index 4) matches no case, so its
    ''' controls keep their previous state.
    ''' </summary>
    Public Sub SetCrossSectionType(ByRef intCrossSection As Int16)

        'Select from combo box which cross section to use if rectangular or triangular

        Select Case intCrossSection

            Case 0 'circular

                objForm.lblDimension1.Text = My.Resources.IDS_DG_LBL_CROSS_SECTION_DIAMETER
                objForm.lblDimension1.Enabled = True
                objForm.txtXSecSize.Enabled = True
                objForm.txtXSecSize2.Enabled = False

                objForm.RemoveFieldFlag(FIELD_CROSSSEC_DIM_1, 1)

                'second dimension not used
                objForm.AddFieldFlag(FIELD_CROSSSEC_DIM_2, 1)

                ' Renames the field's variable to d, l or w to match the dimension label.
                objForm.RedefineFieldName(FIELD_CROSSSEC_DIM_1, "d", True)

            Case 1 'triangular

                objForm.lblDimension1.Text = My.Resources.IDS_DG_LBL_CROSS_SECTION_LENGTH
                objForm.lblDimension2.Text = My.Resources.IDS_DG_LBL_CROSS_SECTION_WIDTH

                objForm.lblDimension1.Enabled = True
                objForm.lblDimension2.Enabled = True
                objForm.txtXSecSize.Enabled = True
                objForm.txtXSecSize2.Enabled = True

                objForm.RemoveFieldFlag(FIELD_CROSSSEC_DIM_1, 1)
                objForm.RemoveFieldFlag(FIELD_CROSSSEC_DIM_2, 1)

                objForm.RedefineFieldName(FIELD_CROSSSEC_DIM_1, "l", True)
                objForm.RedefineFieldName(FIELD_CROSSSEC_DIM_2, "w", True)

            Case 2 'rectangular

                objForm.lblDimension1.Text = My.Resources.IDS_DG_LBL_CROSS_SECTION_LENGTH
                objForm.lblDimension2.Text = My.Resources.IDS_DG_LBL_CROSS_SECTION_WIDTH

                objForm.lblDimension1.Enabled = True
                objForm.lblDimension2.Enabled = True
                objForm.txtXSecSize.Enabled = True
                objForm.txtXSecSize2.Enabled = True

                objForm.RemoveFieldFlag(FIELD_CROSSSEC_DIM_1, 1)
                objForm.RemoveFieldFlag(FIELD_CROSSSEC_DIM_2, 1)

                objForm.RedefineFieldName(FIELD_CROSSSEC_DIM_1, "l", True)
                objForm.RedefineFieldName(FIELD_CROSSSEC_DIM_2, "w", True)

            ' A profile from file has no typed dimensions, so both fields are disabled and
            ' flagged.
            Case 3 'from file (dimensions lengths not used)

                objForm.lblDimension1.Enabled = False
                objForm.lblDimension2.Enabled = False
                objForm.txtXSecSize.Enabled = False
                objForm.txtXSecSize2.Enabled = False

                objForm.AddFieldFlag(FIELD_CROSSSEC_DIM_1, 1)
                objForm.AddFieldFlag(FIELD_CROSSSEC_DIM_2, 1)

        End Select

        ' Runs for every index, including 4, so the diagram follows each cross-section change.
        SetDiagramPicture()

    End Sub

    ''' <summary>
    ''' Each Is*OK handler runs after its field is exited and updates the linked values. A False
    ''' return means a derived top radius would be negative.
    ''' </summary>
    Public Function IsFinalPitchOK() As Boolean

        'pitch field exited

        UpdateHeight()
        UpdateNumberOfCoils()
        UpdateVarAngle()

        Return True

    End Function

    Public Function IsInitialPitchOK() As Boolean

        'pitch field exited

        UpdateFinalPitch()
        ' Order matters here: the height is derived from the pitches before the coil count is
        ' derived from that height.
        UpdateHeight()
        UpdateNumberOfCoils()
        UpdateVarAngle()

        Return True

    End Function

    ''' <summary>
    ''' The height is recomputed from the coils first because UpdateVarRadius reads it. If the
    ''' radius check fails, the angle is left alone and False is returned.
    ''' </summary>
    Public Function IsNumberOfCoilsOK() As Boolean

        'coils field exited

        UpdateHeight()
        If UpdateVarRadius() Then
            UpdateVarAngle()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The coil count is only updated once the radius relation has been accepted.
    ''' </summary>
    Public Function IsHeightOK() As Boolean

        'height field exited

        If UpdateVarRadius() Then
            UpdateVarAngle()
            UpdateNumberOfCoils()
            Return True
        Else
            Return False
        End If

    End Function

    Public Function IsBaseRadiusOK() As Boolean

        'radius1 exited

        If UpdateVarRadius() Then
            UpdateVarAngle()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Only when cboVarRad is 1 (constant angle): top = base + height * tan(90 - angle) in degrees.
    ''' Returns False and leaves the top radius field unchanged when the result is negative.
    ''' </summary>
    Public Function UpdateVarRadius() As Boolean

        'Update the value of the radius based on user input of the radial angle

        Dim dblAngle As Double
        Dim dblBaseRad As Double
        Dim dblHeight As Double
        Dim dblFinalRad As Double

        UpdateVarRadius = True

        If objForm.cboVarRad.SelectedIndex = 1 Then

            dblAngle = objForm.GetFieldValue(FIELD_RADIUS_ANGLE)
            dblBaseRad = objForm.GetFieldValue(FIELD_RADIUS_BASE)
            dblHeight = objForm.GetFieldValue(FIELD_HEIGHT_VALUE)

            ' Example: base 10, height 20, angle 45 gives tan 45° = 1 and a top of 30. Angle 90
            ' gives a top equal to the base, and angle 135 gives 10 - 20 = -10, which is rejected.
            dblFinalRad = dblBaseRad + dblHeight * Math.Tan((90 - dblAngle) * Math.PI / 180)

            If dblFinalRad < 0 Then

                MessageBox.Show(
                    My.Resources.IDS_MB_RELATION_ERROR_1 & Environment.NewLine & _
                    My.Resources.IDS_MB_RELATION_ERROR_2 & Environment.NewLine & _
                    My.Resources.IDS_MB_RELATION_ERROR_3 & Environment.NewLine & _
                    My.Resources.IDS_MB_RELATION_ERROR_4, My.Resources.IDS_MB_RELATION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

                UpdateVarRadius = False

            Else

                objForm.SetFieldValue(FIELD_RADIUS_TOP, dblFinalRad)

            End If

        End If

    End Function

    ''' <summary>
    ''' Inverse of UpdateVarRadius, used only when cboVarRad is 0 (top radius typed). Angles above
    ''' 90 mean the radius shrinks toward the top, and angles below 90 mean it grows.
    ''' </summary>
    Public Sub UpdateVarAngle()

        'Update the value of the angle if one of parameters used to calculate it is changed

        Dim dblBaseRad As Double
        Dim dblFinalRad As Double
        Dim dblHeight As Double
        Dim dblAngle As Double

        If objForm.cboVarRad.SelectedIndex = 0 Then

            dblFinalRad = objForm.GetFieldValue(FIELD_RADIUS_TOP)
            dblBaseRad = objForm.GetFieldValue(FIELD_RADIUS_BASE)
            dblHeight = objForm.GetFieldValue(FIELD_HEIGHT_VALUE)

            If dblBaseRad = dblFinalRad Then

                dblAngle = 90

            Else

                If dblBaseRad > dblFinalRad Then

                    ' Example: base 10, top 30, height 20 gives -atan(20/20) = -45°, so the angle
                    ' is 90 - 45 = 45, and UpdateVarRadius turns that back into a top of 30. With
                    ' height 0 and unequal radii, Double division gives ±Infinity and the angle
                    ' becomes 0 or 180.
                    dblAngle = Math.Atan((dblBaseRad - dblFinalRad) / dblHeight)

                Else

                    dblAngle = -Math.Atan((dblFinalRad - dblBaseRad) / dblHeight)

                End If

                dblAngle = 90 + dblAngle * 180 / Math.PI '90 + angle in degrees

            End If

            objForm.SetFieldValue(FIELD_RADIUS_ANGLE, dblAngle)

        End If

    End Sub

    ''' <summary>
    ''' Acts only in by-coils mode. The height is the coil count times the mean of the initial and
    ''' final pitches.
    ''' </summary>
    Public Sub UpdateHeight()

        Dim dblInitialPitch As Double
        Dim dblFinalPitch As Double
        Dim dblCoils As Double
        Dim dblHeight As Double

        If objForm.optHeightByCoils.Checked Then

            dblInitialPitch = objForm.GetFieldValue(FIELD_PITCH_INITIAL)
            dblFinalPitch = objForm.GetFieldValue(FIELD_PITCH_FINAL)
            dblCoils = objForm.GetFieldValue(FIELD_HEIGHT_COILS)
            ' Simplifies to n*(pi+pf)/2. For example, initial pitch 2, final pitch 4 and 5 coils
            ' give 5*3 = 15.
            dblHeight = (dblFinalPitch - dblInitialPitch) / dblCoils / 2 * dblCoils ^ 2 + dblInitialPitch * dblCoils

            objForm.SetFieldValue(FIELD_HEIGHT_VALUE, dblHeight)

        End If

    End Sub

    ''' <summary>
    ''' Always runs, whatever the height mode, and is the exact inverse of UpdateHeight. In by-coils
    ''' mode it writes back the same count; in by-value mode it derives the coils from the typed
    ''' height.
    ''' </summary>
    Public Sub UpdateNumberOfCoils()

        Dim dblInitialPitch As Double
        Dim dblFinalPitch As Double
        Dim dblCoils As Double
        Dim dblHeight As Double

        dblInitialPitch = objForm.GetFieldValue(FIELD_PITCH_INITIAL)
        dblFinalPitch = objForm.GetFieldValue(FIELD_PITCH_FINAL)
        dblHeight = objForm.GetFieldValue(FIELD_HEIGHT_VALUE)
        ' Example: height 15, pitches 2 and 4 give 15 / 3 = 5 coils. A mean pitch of 0 yields
        ' Infinity or NaN through Double division instead of throwing.
        dblCoils = dblHeight / (0.5 * (dblFinalPitch - dblInitialPitch) + dblInitialPitch)

        objForm.SetFieldValue(FIELD_HEIGHT_COILS, dblCoils)

    End Sub

    ''' <summary>
    ''' Refreshes the page and closes the form without writing any settings.
    ''' </summary>
    Public Sub ClickCancel()

        Call tApp.objPage.Update()
        objForm.Close()

    End Sub

    ''' <summary>
    ''' Builds the new settings from the form and decides whether a profile must be picked first. If
    ''' so, it hands over to SelectProfile; otherwise it dispatches the helix, refreshes the page
    ''' and closes. cEditHelix is read whatever the context, so it must be set.
    ''' </summary>
    Public Sub ClickOK(ByRef pDlg As UIForm)

        Dim cData As CHelixData
        Dim blnNewProfile As Boolean

        pDlg.Cursor = Cursors.WaitCursor

        cData = New CHelixData()
        SetFormData(cData)

        If eHelixContext = ICHelix_Contexts.ICContext_Editing Then cData.Helix = cEditHelix.Helix

        blnNewProfile = False

        ' When the helix was custom, choosing select-new (index 4) forces a new pick, while
        ' keeping Custom copies the existing profile data. When it was not custom, choosing Custom
        ' (index 3) forces the pick.
        If cEditHelix.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then

            If cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_SelectNew Then
                blnNewProfile = True
            End If

            If cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then

                ' A new ICProfile is filled by CopyProfile, so cData gets its own profile object,
                ' along with the bounding box and centre X that go with it.
                cData.CustomCrossSection = New ICProfile
                cData.CustomCrossSection.CopyProfile(cEditHelix.CustomCrossSection)

                cData.ProfileBoundingBox(SelreVex.CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMin) = cEditHelix.ProfileBoundingBox(SelreVex.CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMin)
                cData.ProfileBoundingBox(SelreVex.CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMax) = cEditHelix.ProfileBoundingBox(SelreVex.CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMax)
                cData.ProfileBoundingBox(SelreVex.CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMin) = cEditHelix.ProfileBoundingBox(SelreVex.CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMin)
                cData.ProfileBoundingBox(SelreVex.CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMax) = cEditHelix.ProfileBoundingBox(SelreVex.CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMax)
                cData.ProfileCenterX = cEditHelix.ProfileCenterX

            End If

        Else '.sldprt file is not custom

            If cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then
                blnNewProfile = True
            End If

        End If

        ' On this branch SelectProfile builds its own CHelixData from the form, so the cData built
        ' here is discarded.
        If blnNewProfile Then

            SelectProfile()

        Else

            Call DispatchHelix(cData, cEditHelix)
            Call tApp.objPage.Update()
            objForm.Close()

        End If

        cData = Nothing
        cEditHelix = Nothing

    End Sub

    ''' <summary>
    ''' Writes every dialog setting into cData; LoadFormFromData performs the reverse mapping.
    ''' ClickOK and SelectProfile call it on a fresh CHelixData before handing that data on.
    ''' </summary>
    Public Sub SetFormData(ByRef cData As CHelixData)

        Dim app As New AppUtils
        Dim strResult As String

        strResult = String.Empty

        ' CheckState values are assigned directly (Unchecked is 0, Checked is 1), relying on
        ' implicit conversion to the data properties.
        cData.DirectionReversed = objForm.chkReverseHelixDirection.CheckState
        cData.RemoveMaterial = objForm.chkRemoveMaterial.CheckState
        cData.FitCrossSections = objForm.chkRotateXSec.CheckState
        cData.ResetAnchor = objForm.chkResetAnchor.CheckState

        ' If neither option is checked, HeightCalculation keeps whatever value cData already has.
        If objForm.optHeightByValue.Checked Then
            cData.HeightCalculation = CALC_H_BYVALUE
        ElseIf objForm.optHeightByCoils.Checked Then
            cData.HeightCalculation = CALC_H_BYCOILS
        End If

        cData.Height = objForm.GetFieldValue(FIELD_HEIGHT_VALUE)
        cData.Coils = objForm.GetFieldValue(FIELD_HEIGHT_COILS)

        Select Case objForm.cboPitchType.SelectedIndex
            Case 0
                cData.PitchCalculation = CALC_P_UNIFORM
            Case 1
                cData.PitchCalculation = CALC_P_VARIABLE
        End Select

        cData.Pitch(1) = objForm.GetFieldValue(FIELD_PITCH_INITIAL)
        cData.Pitch(2) = objForm.GetFieldValue(FIELD_PITCH_FINAL)

        ' Combo positions 0 to 4 map to circular, triangular, square, custom and select-new. A
        ' SelectedIndex of -1 leaves the type unset.
        Select Case objForm.cboXSecTypes.SelectedIndex
            Case 0
                cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Circular
            Case 1
                cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Triangular
            Case 2
                cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Square
            Case 3
                cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom
            Case 4
                cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_SelectNew
        End Select

        cData.CrossSectionDimension(1) = objForm.GetFieldValue(FIELD_CROSSSEC_DIM_1)
        cData.CrossSectionDimension(2) = objForm.GetFieldValue(FIELD_CROSSSEC_DIM_2)

        ' The constant type stores angle 90 whatever the field shows. The variable type stores the
        ' typed or derived angle, with the mode taken from cboVarRad.
        Select Case objForm.cboRadiusType.SelectedIndex
            Case 0 'radial angle is 90
                cData.RadiusCalculation = 0
                cData.RadiusAngle = 90

            Case 1 'radial angle or top radius can be constant
                cData.RadiusAngle = objForm.GetFieldValue(FIELD_RADIUS_ANGLE)
                If objForm.cboVarRad.SelectedIndex = 0 Then
                    cData.RadiusCalculation = 1
                ElseIf objForm.cboVarRad.SelectedIndex = 1 Then
                    cData.RadiusCalculation = 2
                End If
        End Select
        cData.Radius(1) = objForm.GetFieldValue(FIELD_RADIUS_BASE)
        cData.Radius(2) = objForm.GetFieldValue(FIELD_RADIUS_TOP)

        cData.RadiusMeasuredTo = objForm.cboRadiusTo.SelectedIndex
        cData.SizeboxBehavior = objForm.cboSizeboxBehavior.SelectedIndex

        ' Reads the "Profiles Per Coil" preference if it is present and numeric. For example, "12"
        ' gives 360 / 12 = 30 degrees between profiles. Otherwise the data keeps its own value,
        ' and RegistryPreferenceEnd is only called once Begin has succeeded.
        If app.RegistryPreferenceBegin("Tool Settings\Helix") = True Then
            If app.GetRegistryPreferenceString("Profiles Per Coil", strResult) = True Then
                If IsNumeric(strResult) Then
                    cData.DegreesBetweenProfiles() = 360.0# / CDbl(strResult)
                End If
            End If
            app.RegistryPreferenceEnd()
        End If

    End Sub

    ''' <summary>
    ''' Returns index/total as a whole-number percentage string. Str adds a leading space for
    ''' non-negative numbers.
    ''' </summary>
    Public Function GetPercent(ByRef lngIndex As Integer, ByRef lngTotal As Integer) As String

        Dim dblPercent As Double

        dblPercent = CDbl(lngIndex) / CDbl(lngTotal)
        ' Example: 1 of 3 gives 0.333, which formats as "33" and comes back as " 33". A zero total
        ' produces a non-numeric string that Val reads as 0.
        GetPercent = Str(Val(String.Format("{0:0}", dblPercent * 100)))

    End Function

    ''' <summary>
    ''' In the editing context, text goes to the first status strip item and only while the form is
    ''' visible. In other contexts it goes to cStatusDlg.
    ''' </summary>
    Public Sub SetDisplayText(ByRef strMessage As String)

        If eHelixContext = ICHelix_Contexts.ICContext_Editing Then

            If objForm.Visible Then
                objForm.StatusStrip1.Items(0).Text = strMessage
                objForm.StatusStrip1.Refresh()
            End If

        Else

            ' Requires CreateStatusFormInstance to have been called first; otherwise cStatusDlg is
            ' Nothing and this throws.
            cStatusDlg.Message = strMessage

        End If

    End Sub


    'Status dialog
    Public cStatusDlg As ICStatusDialog


    ''' <summary>
    ''' Opens the status dialog that SetDisplayText writes to outside the editing context. Pair it
    ''' with DestructStatusFormInstance.
    ''' </summary>
    Public Sub CreateStatusFormInstance()

        cStatusDlg = New ICStatusDialog

        With cStatusDlg
            .Caption = My.Resources.IDS_DG_STATUS_TITLE
            .Message = My.Resources.IDS_SB_UPDATING_HELIX
            .Show()
        End With

    End Sub

    ''' <summary>
    ''' Must follow CreateStatusFormInstance, because calling Delete on Nothing throws.
    ''' </summary>
    Public Sub DestructStatusFormInstance()

        cStatusDlg.Delete()
        cStatusDlg = Nothing

    End Sub

End Module
