' Validates one edited value of the gear-design form, picked by a field ID, against the rules for
' spur, helical, bevel, worm and rack gears, shows a warning box naming the broken rule, and
' returns whether the value passed. For the radius fields it treats the value as the outside,
' pitch or root radius according to the matching radius-type combo box, derives the other two
' radii into the shared gear structures and pushes them back into the form through SetFieldValue.
' Bevel edits also recompute the gear thickness through CalculateBevelSizes. When the value passes
' and the form is neither initializing nor switching fields, the size, count and angle members of
' all five gear structures are reloaded from the form through GetFieldValue, so the structures
' follow what the fields show.
Option Strict Off
Option Explicit On

Partial Friend Class UIForm
    Inherits Form

    ''' <summary>
    ''' Returns True when Value is acceptable for the field UserID, or shows a warning and returns
    ''' False. Neither ByRef argument is assigned here. Checks against other sizes, such as root
    ''' radius, hole radius, gear thickness and shaft length, read what the gear structures
    ''' currently hold, so the outcome depends on what earlier edits stored there.
    ''' </summary>
    Private Function IsValueOK(ByRef UserID As Integer, ByRef Value As Double) As Boolean
        Dim bResult As Boolean
        Dim sMsg As String

        ' Starts as accepted; each failed rule below clears it, and only a True result lets the
        ' closing block reload the gear structures.
        bResult = True

        ' The title text is the caption of every warning box shown below.
        sMsg = My.Resources.IDS_MB_INVALID_INPUT_TITLE

        ' UserID selects the rule set; an ID that matches no case passes unchecked and still
        ' triggers the reload at the end.
        Select Case UserID
            Case FIELD_SPURGEAR_THICKNESS
                ' Zero is rejected as well as negative thicknesses.
                If Value <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_THICKNESS_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_SPURGEAR_BORERADIUS
                ' For an internal gear the bore field must be positive and strictly greater than
                ' the stored outside radius; for an external gear it may be zero but must stay
                ' strictly below the stored root radius.
                If typSpurGearData.bInternal Then
                    If Value <= 0 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_OUTSIDE_RADIUS_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False

                    ElseIf Value <= typSpurGearData.dblOutsideRadius Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_OUTSIDE_RADIUS_GT_ROOT_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False
                    End If
                Else
                    ' With a stored root radius of 8.75, an external bore of 8.75 fails and 8.7
                    ' passes.
                    If Value < 0 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_BORE_RADIUS_GTE_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False

                    ElseIf Value >= typSpurGearData.dblRootRadius Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_BORE_RADIUS_LT_ROOT_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False
                    End If
                End If

            ' The three radius fields share one branch; which radius Value stands for comes from
            ' cboSpurRadiusType rather than from UserID: index 0 is outside, 1 is pitch, 2 is
            ' root.
            Case FIELD_SPURGEAR_OUTSIDERADIUS, FIELD_SPURGEAR_PITCHRADIUS, FIELD_SPURGEAR_ROOTRADIUS
                If Value <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_RADII_ALWAYS_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False

                Else
                    Select Case cboSpurRadiusType.SelectedIndex
                        ' The formulas use diametral pitch P = N / (2 * pitch radius), with
                        ' outside = pitch + 1/P and root = pitch - 1.25/P. With 20 teeth, outside
                        ' 11 gives pitch 11 / (1 + 2/20) = 10 and root 10 - 1.25 / (20/20) = 8.75.
                        Case 0
                            typSpurGearData.dblOutsideRadius = (Value)
                            typSpurGearData.dblPitchRadius = Value / (1 + (2 / typSpurGearData.intNumberTeeth))
                            typSpurGearData.dblRootRadius = typSpurGearData.dblPitchRadius - (1.25 / (typSpurGearData.intNumberTeeth / (2 * typSpurGearData.dblPitchRadius)))
                            SetFieldValue(FIELD_SPURGEAR_PITCHRADIUS, typSpurGearData.dblPitchRadius)
                            SetFieldValue(FIELD_SPURGEAR_ROOTRADIUS, typSpurGearData.dblRootRadius)
                            ' The entered field is rewritten with Value too, so all three radius
                            ' fields agree with the structure.
                            SetFieldValue(FIELD_SPURGEAR_OUTSIDERADIUS, Value)

                        ' Pitch 10 with 20 teeth gives P = 20 / 20 = 1, so outside 11 and root
                        ' 8.75.
                        Case 1
                            typSpurGearData.dblPitchRadius = (Value)
                            typSpurGearData.dblOutsideRadius = typSpurGearData.dblPitchRadius + (1 / (typSpurGearData.intNumberTeeth / (2 * typSpurGearData.dblPitchRadius)))
                            typSpurGearData.dblRootRadius = typSpurGearData.dblPitchRadius - (1.25 / (typSpurGearData.intNumberTeeth / (2 * typSpurGearData.dblPitchRadius)))
                            SetFieldValue(FIELD_SPURGEAR_OUTSIDERADIUS, typSpurGearData.dblOutsideRadius)
                            SetFieldValue(FIELD_SPURGEAR_ROOTRADIUS, typSpurGearData.dblRootRadius)
                            SetFieldValue(FIELD_SPURGEAR_PITCHRADIUS, Value)

                        ' Root 8.75 with 20 teeth gives pitch 8.75 / (1 - 2.5/20) = 10 and then
                        ' outside 11, matching the other two cases.
                        Case 2
                            typSpurGearData.dblRootRadius = (Value)
                            typSpurGearData.dblPitchRadius = Value / (1 - (2.5 / (typSpurGearData.intNumberTeeth)))
                            typSpurGearData.dblOutsideRadius = typSpurGearData.dblPitchRadius + (1 / (typSpurGearData.intNumberTeeth / (2 * typSpurGearData.dblPitchRadius)))
                            SetFieldValue(FIELD_SPURGEAR_PITCHRADIUS, typSpurGearData.dblPitchRadius)
                            SetFieldValue(FIELD_SPURGEAR_OUTSIDERADIUS, typSpurGearData.dblOutsideRadius)
                            SetFieldValue(FIELD_SPURGEAR_ROOTRADIUS, Value)
                    End Select
                    ' The hole relation is tested only after the new radii are stored and shown,
                    ' so a rejected entry still leaves the recomputed radii in the structure and
                    ' the fields. Internal gears need the outside radius below the bore-field
                    ' value; external gears need the root radius above it.
                    If typSpurGearData.bInternal Then
                        If typSpurGearData.dblOutsideRadius >= typSpurGearData.dblHoleRadius Then
                            MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_ROOT_RADIUS_LT_OUTSIDE_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            bResult = False
                        End If
                    Else
                        If typSpurGearData.dblRootRadius <= typSpurGearData.dblHoleRadius Then
                            MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_ROOT_RADIUS_GT_BORE_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            bResult = False
                        End If
                    End If
                End If

            Case FIELD_SPURGEAR_NUMBERTEETH
                ' Tooth profile 5 raises the minimum to 14 teeth, otherwise it is 12. Comparing
                ' Value with Int(Value) rejects fractions: 12.5 fails because Int gives 12.
                If typSpurGearData.lngToothProfile = 5 Then
                    If Value < 14 Or Value <> Int(Value) Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_14, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False
                    End If
                Else
                    If Value < 12 Or Value <> Int(Value) Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_12, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False
                    End If
                End If

            Case FIELD_SPURGEAR_PRESSUREANGLE
                ' Inclusive range: 10 and 28 pass, 9.9 and 28.1 fail.
                If Value < 10 Or Value > 28 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_PRESSURE_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            ' The helical checks repeat the spur rules against typHelicalGearData.
            Case FIELD_HELICALGEAR_THICKNESS
                If Value <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_THICKNESS_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_HELICALGEAR_BORERADIUS
                ' Same bore rules as for spur gears: positive and beyond the outside radius when
                ' internal, otherwise from zero up to but not including the root radius.
                If typHelicalGearData.bInternal Then
                    If Value <= 0 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_OUTSIDE_RADIUS_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False

                    ElseIf Value <= typHelicalGearData.dblOutsideRadius Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_OUTSIDE_RADIUS_GT_ROOT_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False
                    End If
                Else
                    If Value < 0 Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_BORE_RADIUS_GTE_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False

                    ElseIf Value >= typHelicalGearData.dblRootRadius Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_BORE_RADIUS_LT_ROOT_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False
                    End If
                End If

            Case FIELD_HELICALGEAR_OUTSIDERADIUS, FIELD_HELICALGEAR_PITCHRADIUS, FIELD_HELICALGEAR_ROOTRADIUS
                If Value <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_RADII_ALWAYS_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False

                Else
                    ' cboHelicalRadiusType picks which radius Value is, with the same index
                    ' meaning as for spur gears.
                    Select Case cboHelicalRadiusType.SelectedIndex
                        Case 0
                            typHelicalGearData.dblOutsideRadius = (Value)
                            ' This is the spur pitch formula rearranged: outside 11 with 20 teeth
                            ' gives 11 * 20 / (20/2 + 1) / 2 = 10.
                            typHelicalGearData.dblPitchRadius = Value * typHelicalGearData.intNumberTeeth / (typHelicalGearData.intNumberTeeth / 2 + 1) / 2
                            typHelicalGearData.dblRootRadius = typHelicalGearData.dblPitchRadius - (1.25 / (typHelicalGearData.intNumberTeeth / (2 * typHelicalGearData.dblPitchRadius)))
                            SetFieldValue(FIELD_HELICALGEAR_PITCHRADIUS, typHelicalGearData.dblPitchRadius)
                            SetFieldValue(FIELD_HELICALGEAR_ROOTRADIUS, typHelicalGearData.dblRootRadius)
                            SetFieldValue(FIELD_HELICALGEAR_OUTSIDERADIUS, Value)

                        Case 1
                            typHelicalGearData.dblPitchRadius = (Value)
                            ' Pitch 10 with 20 teeth gives outside 11 and root 8.75, as in the
                            ' spur branch.
                            typHelicalGearData.dblOutsideRadius = typHelicalGearData.dblPitchRadius + (1 / (typHelicalGearData.intNumberTeeth / (2 * typHelicalGearData.dblPitchRadius)))
                            typHelicalGearData.dblRootRadius = typHelicalGearData.dblPitchRadius - (1.25 / (typHelicalGearData.intNumberTeeth / (2 * typHelicalGearData.dblPitchRadius)))
                            SetFieldValue(FIELD_HELICALGEAR_OUTSIDERADIUS, typHelicalGearData.dblOutsideRadius)
                            SetFieldValue(FIELD_HELICALGEAR_ROOTRADIUS, typHelicalGearData.dblRootRadius)
                            SetFieldValue(FIELD_HELICALGEAR_PITCHRADIUS, Value)

                        Case 2
                            typHelicalGearData.dblRootRadius = (Value)
                            ' Root 8.75 with 20 teeth gives 8.75 * 20 / 2 / (10 - 1.25) = 10; the
                            ' divisor N/2 - 1.25 stays positive for any count of 3 or more.
                            typHelicalGearData.dblPitchRadius = Value * typHelicalGearData.intNumberTeeth / 2 / (typHelicalGearData.intNumberTeeth / 2 - 1.25)
                            typHelicalGearData.dblOutsideRadius = typHelicalGearData.dblPitchRadius + (1 / (typHelicalGearData.intNumberTeeth / (2 * typHelicalGearData.dblPitchRadius)))
                            SetFieldValue(FIELD_HELICALGEAR_PITCHRADIUS, typHelicalGearData.dblPitchRadius)
                            SetFieldValue(FIELD_HELICALGEAR_OUTSIDERADIUS, typHelicalGearData.dblOutsideRadius)
                            SetFieldValue(FIELD_HELICALGEAR_ROOTRADIUS, Value)
                    End Select
                    ' Same hole relation as for spur gears, using the helical structure after the
                    ' new radii are already stored.
                    If typHelicalGearData.bInternal Then
                        If typHelicalGearData.dblOutsideRadius >= typHelicalGearData.dblHoleRadius Then
                            MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_ROOT_RADIUS_LT_OUTSIDE_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            bResult = False
                        End If
                    Else
                        If typHelicalGearData.dblRootRadius <= typHelicalGearData.dblHoleRadius Then
                            MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_ROOT_RADIUS_GT_BORE_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            bResult = False
                        End If
                    End If
                End If

            Case FIELD_HELICALGEAR_NUMBERTEETH
                ' Same whole-number and minimum-count rule as the spur tooth count, keyed on the
                ' helical tooth profile.
                If typHelicalGearData.lngToothProfile = 5 Then
                    If Value < 14 Or Value <> Int(Value) Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_14, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False
                    End If
                Else
                    If Value < 12 Or Value <> Int(Value) Then
                        MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_12, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bResult = False
                    End If
                End If

            Case FIELD_HELICALGEAR_PRESSUREANGLE
                If Value < 10 Or Value > 28 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_PRESSURE_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_HELICALGEAR_HELIXANGLE
                ' Open range: -90 and 90 themselves are rejected.
                If Value <= -90 Or Value >= 90 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_HELIX_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_HELICALGEAR_GROOVEWIDTH
                ' The groove may be zero but must be narrower than the stored gear thickness: with
                ' thickness 10, 9.99 passes and 10 fails.
                If Value < 0 Or Value >= typHelicalGearData.dblGearThickness Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_GROOVE_WIDTH, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_HELICALGEAR_STAGGERRATIO
                ' The ratio is accepted from 0 to 1 inclusive.
                If Value < 0 Or Value > 1 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_STAGGER_RATIO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_BEVELGEAR_BORERADIUS
                ' The upper bound comes from CalculateBevelSizes(2), the same value the radius
                ' branch below compares with the hole radius; no lower bound is checked.
                If Value >= CalculateBevelSizes(2) Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_BORE_RADIUS_LT_TOP_ROOT_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_BEVELGEAR_OUTSIDERADIUS, FIELD_BEVELGEAR_PITCHRADIUS, FIELD_BEVELGEAR_ROOTRADIUS
                ' Bevel radii get no positivity check; cboBevelRadiusType picks which radius Value
                ' is, and unlike spur and helical gears the entered field itself is not rewritten.
                Select Case cboBevelRadiusType.SelectedIndex
                    Case 0
                        typBevelGearData.dblOutsideRadius = (Value)
                        ' The addendum term is scaled by the cosine of the pitch angle, converted
                        ' from degrees. With 20 teeth at 60 degrees, outside 10.5 gives 10.5 / (1
                        ' + 2/20 * 0.5) = 10; at 0 degrees this reduces to the spur formula.
                        typBevelGearData.dblPitchRadius = Value / (1 + (2 / typBevelGearData.intNumberTeeth * System.Math.Cos(typBevelGearData.dblPitchAngle * 3.14159265358979 / 180)))
                        ' CalculateBevelSizes receives only an index, so it is called after the
                        ' new pitch radius is stored.
                        typBevelGearData.dblRootRadius = CalculateBevelSizes(4)
                        SetFieldValue(FIELD_BEVELGEAR_PITCHRADIUS, typBevelGearData.dblPitchRadius)
                        SetFieldValue(FIELD_BEVELGEAR_ROOTRADIUS, typBevelGearData.dblRootRadius)

                    Case 1
                        typBevelGearData.dblPitchRadius = (Value)
                        typBevelGearData.dblOutsideRadius = CalculateBevelSizes(3)
                        typBevelGearData.dblRootRadius = CalculateBevelSizes(4)
                        SetFieldValue(FIELD_BEVELGEAR_OUTSIDERADIUS, typBevelGearData.dblOutsideRadius)
                        SetFieldValue(FIELD_BEVELGEAR_ROOTRADIUS, typBevelGearData.dblRootRadius)

                    Case 2
                        typBevelGearData.dblRootRadius = (Value)
                        ' The dedendum uses 1.25 times the same cosine-scaled term: root 9.375
                        ' with 20 teeth at 60 degrees gives 9.375 / (1 - 0.1 * 1.25 * 0.5) = 10.
                        typBevelGearData.dblPitchRadius = Value / (1 - (2 / typBevelGearData.intNumberTeeth * 1.25 * System.Math.Cos(typBevelGearData.dblPitchAngle * 3.14159265358979 / 180)))
                        typBevelGearData.dblOutsideRadius = CalculateBevelSizes(3)
                        SetFieldValue(FIELD_BEVELGEAR_PITCHRADIUS, typBevelGearData.dblPitchRadius)
                        SetFieldValue(FIELD_BEVELGEAR_OUTSIDERADIUS, typBevelGearData.dblOutsideRadius)
                End Select

                ' A result from CalculateBevelSizes(2) that does not exceed the stored hole radius
                ' rejects the entry; otherwise the thickness is recomputed and shown. The radii
                ' assigned above stay in place either way.
                If CalculateBevelSizes(2) <= typBevelGearData.dblHoleRadius Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_ROOT_RADIUS_GT_BORE_RADIUS, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False

                Else
                    typBevelGearData.dblGearThickness = CalculateBevelSizes(1)
                    SetFieldValue(FIELD_BEVELGEAR_THICKNESS, typBevelGearData.dblGearThickness)
                End If

            Case FIELD_BEVELGEAR_NUMBERTEETH
                If Value < 12 Or Value <> Int(Value) Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_12, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                Else
                    ' The count is stored before CalculateBevelSizes(1) runs, since that call
                    ' receives only an index; pressure angle and pitch angle below follow the same
                    ' order.
                    typBevelGearData.intNumberTeeth = Value
                    typBevelGearData.dblGearThickness = CalculateBevelSizes(1)
                    SetFieldValue(FIELD_BEVELGEAR_THICKNESS, typBevelGearData.dblGearThickness)
                End If

            Case FIELD_BEVELGEAR_PRESSUREANGLE
                ' Same 10 to 28 inclusive range as the other gears, with the thickness recomputed
                ' only when the angle passes.
                If Value < 10 Or Value > 28 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_PRESSURE_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                Else
                    typBevelGearData.dblPressureAngle = Value
                    typBevelGearData.dblGearThickness = CalculateBevelSizes(1)
                    SetFieldValue(FIELD_BEVELGEAR_THICKNESS, typBevelGearData.dblGearThickness)
                End If

            Case FIELD_BEVELGEAR_PITCHANGLE
                ' Zero is allowed but 90 is not, which keeps the cosine used in the bevel radius
                ' formulas above zero.
                If Value < 0 Or Value >= 90 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_PITCH_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                Else
                    typBevelGearData.dblPitchAngle = Value
                    typBevelGearData.dblGearThickness = CalculateBevelSizes(1)
                    SetFieldValue(FIELD_BEVELGEAR_THICKNESS, typBevelGearData.dblGearThickness)
                End If

            Case FIELD_BEVELGEAR_SKEWANGLE
                ' Skew and zerol angles share the open range -90 to 90 and recompute nothing.
                If Value <= -90 Or Value >= 90 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_SKEW_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_BEVELGEAR_ZEROLANGLE
                If Value <= -90 Or Value >= 90 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_ZEROL_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_WORM_THREADEDLENGTH
                ' The threaded length must be positive and strictly shorter than the stored shaft
                ' length, and the shaft check below demands the reverse, so the pair stays ordered
                ' whichever one is edited.
                If Value <= 0 Or Value >= typWormData.dblShaftLength Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_THREADED_LENGTH, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_WORM_SHAFTLENGTH
                ' dblWormLength is the threaded length, filled from its field by the reload block
                ' below.
                If Value <= typWormData.dblWormLength Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_SHAFT_LENGTH, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_WORM_OUTSIDERADIUS, FIELD_WORM_PITCHRADIUS, FIELD_WORM_ROOTRADIUS
                ' Worm radii use the coil count plus 1.4 where gears use the tooth count; the
                ' index meaning is the same as for the gear combos.
                Select Case cboWormRadiusType.SelectedIndex
                    Case 0
                        typWormData.dblOutsideRadius = (Value)
                        ' With 2 coils the count term is 3.4, so outside 2.7 gives 2.7 * 3.4 / 2 /
                        ' (1.7 + 1) = 1.7 and root 1.7 - 1.25 / (3.4 / 3.4) = 0.45.
                        typWormData.dblPitchRadius = Value * (typWormData.intNumberCoils + 1.4) / 2 / ((typWormData.intNumberCoils + 1.4) / 2 + 1)
                        typWormData.dblRootRadius = typWormData.dblPitchRadius - (1.25 / ((typWormData.intNumberCoils + 1.4) / (2 * typWormData.dblPitchRadius)))
                        SetFieldValue(FIELD_WORM_PITCHRADIUS, typWormData.dblPitchRadius)
                        SetFieldValue(FIELD_WORM_ROOTRADIUS, typWormData.dblRootRadius)

                    Case 1
                        typWormData.dblPitchRadius = (Value)
                        ' Pitch 1.7 with 2 coils gives P = 3.4 / 3.4 = 1, so outside 2.7 and root
                        ' 0.45.
                        typWormData.dblOutsideRadius = typWormData.dblPitchRadius + (1 / ((typWormData.intNumberCoils + 1.4) / (2 * typWormData.dblPitchRadius)))
                        typWormData.dblRootRadius = typWormData.dblPitchRadius - (1.25 / ((typWormData.intNumberCoils + 1.4) / (2 * typWormData.dblPitchRadius)))
                        SetFieldValue(FIELD_WORM_OUTSIDERADIUS, typWormData.dblOutsideRadius)
                        SetFieldValue(FIELD_WORM_ROOTRADIUS, typWormData.dblRootRadius)

                    Case 2
                        typWormData.dblRootRadius = (Value)
                        ' Root 0.45 with 2 coils gives 0.45 * 3.4 / 2 / (1.7 - 1.25) = 1.7, then
                        ' outside 2.7.
                        typWormData.dblPitchRadius = Value * (typWormData.intNumberCoils + 1.4) / 2 / ((typWormData.intNumberCoils + 1.4) / 2 - 1.25)
                        typWormData.dblOutsideRadius = typWormData.dblPitchRadius + (1 / ((typWormData.intNumberCoils + 1.4) / (2 * typWormData.dblPitchRadius)))
                        SetFieldValue(FIELD_WORM_PITCHRADIUS, typWormData.dblPitchRadius)
                        SetFieldValue(FIELD_WORM_OUTSIDERADIUS, typWormData.dblOutsideRadius)
                End Select

                ' No positivity check comes before the worm radius cases, so this root test
                ' rejects a zero or negative entry; with a stored coil count of 2 or more the root
                ' is a positive multiple of the pitch radius.
                If typWormData.dblRootRadius <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_ROOT_RADIUS_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_WORM_NUMBERCOILS
                ' At least 2 whole coils: 2.5 fails the Int comparison.
                If Value < 2 Or Value <> Int(Value) Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_NUMBER_COILS_GTE_2, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_WORM_PRESSUREANGLE
                If Value < 10 Or Value > 28 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_PRESSURE_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_RACKGEAR_THICKNESS
                ' Rack checks only bound sizes and counts and derive no other fields.
                If Value <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_THICKNESS_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_RACKGEAR_LENGTH
                If Value <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_LENGTH_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_RACKGEAR_BASEHEIGHT
                If Value <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_BASE_HEIGHT_GT_ZERO, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_RACKGEAR_NUMBERTEETH
                If Value < 12 Or Value <> Int(Value) Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_12, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

            Case FIELD_RACKGEAR_PRESSUREANGLE
                If Value < 10 Or Value > 28 Then
                    MessageBox.Show(My.Resources.IDS_MB_INVALID_INPUT_PRESSURE_ANGLE, sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bResult = False
                End If

        End Select

        ' The reload runs only for an accepted value outside initialization and field switching.
        ' Apart from radius entries and the bevel count, pressure angle and pitch angle, the cases
        ' above do not store Value, so an accepted thickness, bore, angle, count or length reaches
        ' its structure only through these reads.
        If bResult And Not bSwitchingFields And Not bInitializing Then
            typSpurGearData.dblGearThickness = GetFieldValue(FIELD_SPURGEAR_THICKNESS)
            typSpurGearData.dblHoleRadius = GetFieldValue(FIELD_SPURGEAR_BORERADIUS)
            ' Radii are read back from the fields that the radius cases just wrote through
            ' SetFieldValue.
            typSpurGearData.dblOutsideRadius = GetFieldValue(FIELD_SPURGEAR_OUTSIDERADIUS)
            typSpurGearData.dblPitchRadius = GetFieldValue(FIELD_SPURGEAR_PITCHRADIUS)
            typSpurGearData.dblRootRadius = GetFieldValue(FIELD_SPURGEAR_ROOTRADIUS)
            typSpurGearData.intNumberTeeth = GetFieldValue(FIELD_SPURGEAR_NUMBERTEETH)
            typSpurGearData.dblPressureAngle = GetFieldValue(FIELD_SPURGEAR_PRESSUREANGLE)

            typHelicalGearData.dblGearThickness = GetFieldValue(FIELD_HELICALGEAR_THICKNESS)
            typHelicalGearData.dblHoleRadius = GetFieldValue(FIELD_HELICALGEAR_BORERADIUS)
            typHelicalGearData.dblOutsideRadius = GetFieldValue(FIELD_HELICALGEAR_OUTSIDERADIUS)
            typHelicalGearData.dblPitchRadius = GetFieldValue(FIELD_HELICALGEAR_PITCHRADIUS)
            typHelicalGearData.dblRootRadius = GetFieldValue(FIELD_HELICALGEAR_ROOTRADIUS)
            typHelicalGearData.intNumberTeeth = GetFieldValue(FIELD_HELICALGEAR_NUMBERTEETH)
            typHelicalGearData.dblPressureAngle = GetFieldValue(FIELD_HELICALGEAR_PRESSUREANGLE)
            typHelicalGearData.dblHelixAngle = GetFieldValue(FIELD_HELICALGEAR_HELIXANGLE)
            typHelicalGearData.dblGrooveWidth = GetFieldValue(FIELD_HELICALGEAR_GROOVEWIDTH)
            typHelicalGearData.dblStaggerRatio = GetFieldValue(FIELD_HELICALGEAR_STAGGERRATIO)

            typBevelGearData.dblGearThickness = GetFieldValue(FIELD_BEVELGEAR_THICKNESS)
            typBevelGearData.dblHoleRadius = GetFieldValue(FIELD_BEVELGEAR_BORERADIUS)
            typBevelGearData.dblOutsideRadius = GetFieldValue(FIELD_BEVELGEAR_OUTSIDERADIUS)
            typBevelGearData.dblPitchRadius = GetFieldValue(FIELD_BEVELGEAR_PITCHRADIUS)
            typBevelGearData.dblRootRadius = GetFieldValue(FIELD_BEVELGEAR_ROOTRADIUS)
            typBevelGearData.intNumberTeeth = GetFieldValue(FIELD_BEVELGEAR_NUMBERTEETH)
            typBevelGearData.dblPressureAngle = GetFieldValue(FIELD_BEVELGEAR_PRESSUREANGLE)
            typBevelGearData.dblPitchAngle = GetFieldValue(FIELD_BEVELGEAR_PITCHANGLE)
            typBevelGearData.dblSkewAngle = GetFieldValue(FIELD_BEVELGEAR_SKEWANGLE)
            typBevelGearData.dblZerolAngle = GetFieldValue(FIELD_BEVELGEAR_ZEROLANGLE)

            ' The threaded-length field feeds dblWormLength, which the shaft-length check compares
            ' against.
            typWormData.dblWormLength = GetFieldValue(FIELD_WORM_THREADEDLENGTH)
            typWormData.dblShaftLength = GetFieldValue(FIELD_WORM_SHAFTLENGTH)
            typWormData.dblOutsideRadius = GetFieldValue(FIELD_WORM_OUTSIDERADIUS)
            typWormData.dblPitchRadius = GetFieldValue(FIELD_WORM_PITCHRADIUS)
            typWormData.dblRootRadius = GetFieldValue(FIELD_WORM_ROOTRADIUS)
            typWormData.intNumberCoils = GetFieldValue(FIELD_WORM_NUMBERCOILS)
            typWormData.dblPressureAngle = GetFieldValue(FIELD_WORM_PRESSUREANGLE)

            typRackGearData.dblRackThickness = GetFieldValue(FIELD_RACKGEAR_THICKNESS)
            typRackGearData.dblRackLength = GetFieldValue(FIELD_RACKGEAR_LENGTH)
            typRackGearData.dblBaseHeight = GetFieldValue(FIELD_RACKGEAR_BASEHEIGHT)
            typRackGearData.intNumberTeeth = GetFieldValue(FIELD_RACKGEAR_NUMBERTEETH)
            typRackGearData.dblPressureAngle = GetFieldValue(FIELD_RACKGEAR_PRESSUREANGLE)
        End If

        ' Assigning to the function name sets the return value.
        IsValueOK = bResult

    End Function

End Class
