' Collects the parameters of a ball, roller or thrust bearing from a dialog and builds the bearing
' in the scene. The shared tBearing record holds the current choice. ClickBearingType writes the
' subtype into it, ValidateField stores accepted typed values in it, and UpdateDimensionFields
' fills outside diameter and height from standard tables. CreateBearing reads that record and
' cBearingPosition to build the bearing object, then ClickOK closes the form. CheckParameterOption
' keeps the two override checkboxes and their fields consistent, so a height override exists only
' while an outside-diameter override is on. Option Strict Off is required because the bearing
' objects are used late-bound through Object variables.
Option Strict Off
Option Explicit On

Imports SyviDor.BallBearing
Imports SyviDor.RollerBearing
Imports SyviDor.ThrustBearing

Module UIHelper

    ''' <summary>
    ''' Placement and rotation copied onto every bearing built by CreateBearing, so it must be
    ''' assigned before ClickOK runs.
    ''' </summary>
    Public cBearingPosition As ICAOCommon.ICPosition

	''' <summary>
	''' Values of tBearing.BearingClass; each selects one concrete bearing class and one subtype
	''' enum.
	''' </summary>
	Public Const BEARING_TYPE_BALL As Short = 1
	Public Const BEARING_TYPE_ROLLER As Short = 2
	Public Const BEARING_TYPE_THRUST As Short = 3
	
	''' <summary>
	''' Arguments to CheckParameterOption naming which override checkbox changed.
	''' </summary>
	Public Const PARAMETER_TYPE_OUTSIDE_DIAMETER As Short = 1
	Public Const PARAMETER_TYPE_HEIGHT As Short = 2
	
	Public Const VALIDATION_FAILED As Short = 0
	Public Const VALIDATION_OK As Short = 1
	
	''' <summary>
	''' Field identifiers shared by ValidateField (its UserID), DisplayValidationError callers and
	''' the form's GetFieldValue, SetFieldValue and field-flag calls.
	''' </summary>
	Public Const FIELD_BORE_DIAMETER As Short = 1
	Public Const FIELD_OUTSIDE_DIAMETER As Short = 2
	Public Const FIELD_HEIGHT As Short = 3
	
	''' <summary>
	''' Codes accepted by DisplayValidationError; each picks the resource text shown.
	''' </summary>
	Public Const ERR_FLAG_NON_NUMERIC As Short = 1
	Public Const ERR_FLAG_GREATER_THAN_ZERO As Short = 2
	Public Const ERR_FLAG_BORE_AND_OD As Short = 3
	Public Const ERR_FLAG_OD_AND_BORE As Short = 4
	
	''' <summary>
	''' When True, CreateBearing deletes objEditBearingShape before creating the replacement
	''' bearing.
	''' </summary>
	Public bEditingBearing As Boolean
	Public intBearingType As Short
	Public objEditBearing As Object
	Public objEditBearingShape As Object
	
	''' <summary>
	''' Working copy of the dialog's values, shared by every routine in this module.
	''' </summary>
	Public tBearing As tBearingData
	Public bValidate As Boolean
	Public objValidateField As Object
	
	''' <summary>
	''' Recreated on every UpdateDimensionFields call, so no lookup state carries over between
	''' calls.
	''' </summary>
	Private mobjBearingStandards As ICAOStandard.BearingStandards

	''' <summary>
	''' The bearing is built before the form closes, so CreateBearing can still read the checkbox
	''' states from m_objUIForm.
	''' </summary>
	Public Sub ClickOK()
		
		CreateBearing()
		m_objUIForm.Close()
		
	End Sub
	
	''' <summary>
	''' BearingClass must be 1, 2 or 3; otherwise objBearing stays Nothing and the late-bound
	''' property assignments below fail.
	''' </summary>
	Public Sub CreateBearing()
		
		Dim objBearing As Object
        objBearing = Nothing

        Select Case tBearing.BearingClass
            Case BEARING_TYPE_BALL
                objBearing = New BallBearing
                objBearing.BearingType = tBearing.BallBearing_Renamed
            Case BEARING_TYPE_ROLLER
                objBearing = New RollerBearing
                objBearing.BearingType = tBearing.RollerBearing_Renamed
            Case BEARING_TYPE_THRUST
                objBearing = New ThrustBearing
                objBearing.BearingType = tBearing.ThrustBearing_Renamed
        End Select
		
		' CheckState <> 0 treats both Checked and Indeterminate as set.
		Dim bSetOutsideDiameter As Boolean = m_objUIForm.chkSetOutsideDiameter.CheckState <> 0
		Dim bSetHeight As Boolean = m_objUIForm.chkSetHeight.CheckState <> 0

        objBearing.BoreDiameter = tBearing.BoreDiameter

        ' Height is applied only inside the outside-diameter branch, matching
        ' CheckParameterOption, which disables and clears the height checkbox whenever the
        ' outside-diameter one is off. Unset dimensions are left at whatever the bearing class
        ' uses by default.
        If bSetOutsideDiameter Then
            objBearing.OutsideDiameter = tBearing.OutsideDiameter
            If bSetHeight Then
                objBearing.Thickness = tBearing.Height
            End If
        End If
				
		objBearing.PosX = cBearingPosition.PosX
		objBearing.PosY = cBearingPosition.PosY
		objBearing.PosZ = cBearingPosition.PosZ
		objBearing.RotX = cBearingPosition.RotX
		objBearing.RotY = cBearingPosition.RotY
		objBearing.RotZ = cBearingPosition.RotZ
		objBearing.RotAngle = cBearingPosition.RotAngle
		
		' The previous shape of a bearing being edited is removed so the new bearing replaces it
		' rather than sitting beside it.
		If bEditingBearing Then
			Dim objUtils As ICAOCommon.SceneUtils = New ICAOCommon.SceneUtils
			objUtils.DeleteShape((objEditBearingShape))
			objUtils = Nothing
		End If
		
        ' Err is cleared first so that a nonzero Err.Number afterwards can only come from Create.
        Err.Clear()
        On Error Resume Next
        objBearing.Create(objParent)
        ' On failure the partly built assembly is deleted from the scene and a four-line dimension
        ' message is shown; the error is not raised further.
        If Err.Number <> 0 Then
            Dim objShape As Object
            objShape = objBearing.Assembly_Renamed
            Dim objUtils As New ICAOCommon.SceneUtils
            objUtils.DeleteShape(objShape)
            objUtils = Nothing
            Dim strMsg As String = My.Resources.Resources.IDS_MB_INVALID_DIM_1 & Environment.NewLine & My.Resources.Resources.IDS_MB_INVALID_DIM_2 & Environment.NewLine & My.Resources.Resources.IDS_MB_INVALID_DIM_3 & Environment.NewLine & My.Resources.Resources.IDS_MB_INVALID_DIM_4
            ' Blank lines before and after pad the message box text, as DisplayValidationError
            ' also does.
            strMsg = Environment.NewLine & strMsg & Environment.NewLine
            MsgBox(strMsg, MsgBoxStyle.Information, My.Resources.Resources.IDS_MB_INVALID_DIM_TITLE)
        End If
        ' Restores normal error raising so later errors in callers are not silently skipped.
        On Error GoTo 0
			
	End Sub
	
	''' <summary>
	''' Inverse of ClickBearingType: turns a class and subtype enum into the index of the matching
	''' option button and checks it. The parameter intBearingType shadows the module field of the
	''' same name. For a subtype with no case, intIndex keeps its default 0, so the first button of
	''' that group is checked.
	''' </summary>
	Public Sub ClickBearingOption(ByRef intBearingType As Short, ByRef intBearing As Short)
		
		Dim intIndex As Short
		
		Dim objOption As Object
        objOption = Nothing

        Select Case intBearingType
            Case BEARING_TYPE_BALL
                objOption = m_objUIForm.optBallBearing
                Select Case intBearing
                    Case BallBearings.BC
                        intIndex = UIForm.BALL_BEARING_BC
                    Case BallBearings.BL
                        intIndex = UIForm.BALL_BEARING_BL
                    Case BallBearings.BA
                        intIndex = UIForm.BALL_BEARING_BA
                    Case BallBearings.BZ
                        intIndex = UIForm.BALL_BEARING_BZ
                    Case BallBearings.BK
                        intIndex = UIForm.BALL_BEARING_BK
                    Case BallBearings.BG
                        intIndex = UIForm.BALL_BEARING_BG
                    Case BallBearings.BS
                        intIndex = UIForm.BALL_BEARING_BS
                End Select
            Case BEARING_TYPE_ROLLER
                objOption = m_objUIForm.optRollerBearing
                Select Case intBearing
                    Case RollerBearings.RU
                        intIndex = UIForm.ROLLER_BEARING_RU
                    Case RollerBearings.RN
                        intIndex = UIForm.ROLLER_BEARING_RN
                    Case RollerBearings.RJ
                        intIndex = UIForm.ROLLER_BEARING_RJ
                    Case RollerBearings.RT
                        intIndex = UIForm.ROLLER_BEARING_RT
                    Case RollerBearings.SL
                        intIndex = UIForm.ROLLER_BEARING_SL
                    Case RollerBearings.TS_ROLLER
                        intIndex = UIForm.ROLLER_BEARING_TS
                    Case RollerBearings.TDO
                        intIndex = UIForm.ROLLER_BEARING_TDO
                End Select
            Case BEARING_TYPE_THRUST
                objOption = m_objUIForm.optThrustBearing
                Select Case intBearing
                    Case ThrustBearings.TA
                        intIndex = UIForm.THRUST_BEARING_TA
                    Case ThrustBearings.TDA
                        intIndex = UIForm.THRUST_BEARING_TDA
                    Case ThrustBearings.TP
                        intIndex = UIForm.THRUST_BEARING_TP
                    Case ThrustBearings.TS_THRUST
                        intIndex = UIForm.THRUST_BEARING_TS
                End Select
        End Select
		
		' objOption is the form's option-button array for the chosen class, indexed by the UIForm
		' constants.
		objOption.Item(intIndex).Checked = True
		
	End Sub
	
	''' <summary>
	''' Maps an option-button index back to the subtype enum of the class already in
	''' tBearing.BearingClass, so the class must be set first. An index with no case leaves the
	''' stored subtype unchanged, though dimensions are still refreshed.
	''' </summary>
	Public Sub ClickBearingType(ByRef intType As Short)
		
		Select Case tBearing.BearingClass
			Case BEARING_TYPE_BALL
				Select Case intType
					Case UIForm.BALL_BEARING_BC
						tBearing.BallBearing_Renamed = BallBearings.BC
					Case UIForm.BALL_BEARING_BL
						tBearing.BallBearing_Renamed = BallBearings.BL
					Case UIForm.BALL_BEARING_BA
						tBearing.BallBearing_Renamed = BallBearings.BA
					Case UIForm.BALL_BEARING_BZ
						tBearing.BallBearing_Renamed = BallBearings.BZ
					Case UIForm.BALL_BEARING_BK
						tBearing.BallBearing_Renamed = BallBearings.BK
					Case UIForm.BALL_BEARING_BG
						tBearing.BallBearing_Renamed = BallBearings.BG
					Case UIForm.BALL_BEARING_BS
						tBearing.BallBearing_Renamed = BallBearings.BS
				End Select
			Case BEARING_TYPE_ROLLER
				Select Case intType
					Case UIForm.ROLLER_BEARING_RU
						tBearing.RollerBearing_Renamed = RollerBearings.RU
					Case UIForm.ROLLER_BEARING_RN
						tBearing.RollerBearing_Renamed = RollerBearings.RN
					Case UIForm.ROLLER_BEARING_RJ
						tBearing.RollerBearing_Renamed = RollerBearings.RJ
					Case UIForm.ROLLER_BEARING_RT
						tBearing.RollerBearing_Renamed = RollerBearings.RT
					Case UIForm.ROLLER_BEARING_SL
						tBearing.RollerBearing_Renamed = RollerBearings.SL
					Case UIForm.ROLLER_BEARING_TS
						tBearing.RollerBearing_Renamed = RollerBearings.TS_ROLLER
					Case UIForm.ROLLER_BEARING_TDO
						tBearing.RollerBearing_Renamed = RollerBearings.TDO
				End Select
			Case BEARING_TYPE_THRUST
				Select Case intType
					Case UIForm.THRUST_BEARING_TA
						tBearing.ThrustBearing_Renamed = ThrustBearings.TA
					Case UIForm.THRUST_BEARING_TDA
						tBearing.ThrustBearing_Renamed = ThrustBearings.TDA
					Case UIForm.THRUST_BEARING_TP
						tBearing.ThrustBearing_Renamed = ThrustBearings.TP
					Case UIForm.THRUST_BEARING_TS
						tBearing.ThrustBearing_Renamed = ThrustBearings.TS_THRUST
				End Select
		End Select
		
		' A new subtype can use different standard tables, so outside diameter and height are
		' recalculated at once.
		UpdateDimensionFields()
		
    End Sub
	
	Public Sub DisplayStatusText(ByRef strText As String)
		
        ' Writes to the first item of the form's status strip.
        m_objUIForm.StatusBar.Items.Item(0).Text = strText
		
	End Sub
	
	''' <summary>
	''' Returns False and shows a message when Value breaks a rule for its field; on success it
	''' stores Value in tBearing. The partner field is re-read from the form first, so comparisons
	''' use what is currently on screen. An unknown UserID changes nothing and returns True.
	''' </summary>
	Public Function ValidateField(ByRef UserID As Integer, ByRef Value As Double) As Boolean
		
		Dim bSetOutsideDiameter As Boolean = m_objUIForm.chkSetOutsideDiameter.CheckState <> 0
		Dim bSetHeight As Boolean = m_objUIForm.chkSetHeight.CheckState <> 0
		' Starts as accepted; each failing branch switches it to False.
		ValidateField = True
		
		Select Case UserID
			Case FIELD_BORE_DIAMETER
				tBearing.OutsideDiameter = m_objUIForm.GetFieldValue(FIELD_OUTSIDE_DIAMETER)
				' With an outside-diameter override the bore must lie strictly between 0 and the
				' outside diameter; for example, with OD 52, bore 60 or 0 is rejected, while 25 is
				' stored.
				If bSetOutsideDiameter Then
					If Value <= 0 Or Value >= tBearing.OutsideDiameter Then
						DisplayValidationError(ERR_FLAG_BORE_AND_OD)
						ValidateField = False
					Else
						tBearing.BoreDiameter = Value
					End If
				ElseIf Value <= 0 Then 
					DisplayValidationError(ERR_FLAG_GREATER_THAN_ZERO)
					ValidateField = False
				Else
					tBearing.BoreDiameter = Value
				End If
				
			Case FIELD_OUTSIDE_DIAMETER
				tBearing.BoreDiameter = m_objUIForm.GetFieldValue(FIELD_BORE_DIAMETER)
				' Checked whether or not the override is on; for example, with bore 25, an outside
				' diameter of 25 or 20 is rejected and 30 is stored.
				If Value <= tBearing.BoreDiameter Then
					DisplayValidationError(ERR_FLAG_OD_AND_BORE)
					ValidateField = False
				Else
					tBearing.OutsideDiameter = Value
				End If
				
			Case FIELD_HEIGHT
				If Value <= 0 Then
					DisplayValidationError(ERR_FLAG_GREATER_THAN_ZERO)
					ValidateField = False
				Else
					tBearing.Height = Value
				End If
		End Select
		
    End Function

    ''' <summary>
    ''' Converts a class and subtype into the code that BearingStandards.Bearing expects. Ball
    ''' subtypes map to fixed literal codes rather than their enum values; for example BZ gives 5,
    ''' and no ball subtype gives 4. Roller and thrust subtypes pass their own enum values through.
    ''' An unmatched class or subtype returns 0.
    ''' </summary>
    Public Function GetANSIStandardForBearing(ByRef intClass As Short, ByRef intBearing As Short) As Short

        Dim intStandard As Short
        Select Case intClass
            Case BEARING_TYPE_BALL
                Select Case intBearing
                    Case BallBearings.BA
                        intStandard = 3
                    Case BallBearings.BC
                        intStandard = 1
                    Case BallBearings.BG
                        intStandard = 7
                    Case BallBearings.BK
                        intStandard = 6
                    Case BallBearings.BL
                        intStandard = 2
                    Case BallBearings.BS
                        intStandard = 8
                    Case BallBearings.BZ
                        intStandard = 5
                End Select
            Case BEARING_TYPE_ROLLER
                Select Case intBearing
                    Case RollerBearings.RU
                        intStandard = RollerBearings.RU
                    Case RollerBearings.RN
                        intStandard = RollerBearings.RN
                    Case RollerBearings.RJ
                        intStandard = RollerBearings.RJ
                    Case RollerBearings.RT
                        intStandard = RollerBearings.RT
                    Case RollerBearings.SL
                        intStandard = RollerBearings.SL
                    Case RollerBearings.TS_ROLLER
                        intStandard = RollerBearings.TS_ROLLER
                    Case RollerBearings.TDO
                        intStandard = RollerBearings.TDO
                End Select
            Case BEARING_TYPE_THRUST
                Select Case intBearing
                    Case ThrustBearings.TDA
                        intStandard = ThrustBearings.TDA
                    Case ThrustBearings.TP
                        intStandard = ThrustBearings.TP
                    Case ThrustBearings.TA
                        intStandard = ThrustBearings.TA
                    Case ThrustBearings.TS_THRUST
                        intStandard = ThrustBearings.TS_THRUST
                End Select
        End Select

        GetANSIStandardForBearing = intStandard

    End Function
	
	''' <summary>
	''' Fills the dimensions that are not overridden from the standard tables, writing them into
	''' both tBearing and the form. The bore always drives the lookup; if the outside diameter is
	''' overridden, it is fed in too and only height is looked up. With a height override nothing is
	''' recalculated.
	''' </summary>
	Public Sub UpdateDimensionFields()
		
        mobjBearingStandards = New ICAOStandard.BearingStandards

        Dim bSetOutsideDiameter As Boolean = m_objUIForm.chkSetOutsideDiameter.CheckState <> 0
        Dim bSetHeight As Boolean = m_objUIForm.chkSetHeight.CheckState <> 0

        Dim EInfo As Boolean

		' A class outside 1 to 3 leaves the type and code unset on the fresh standards object.
		Select Case tBearing.BearingClass
			Case BEARING_TYPE_BALL
                mobjBearingStandards.TypeOfBearing = ICAOStandard.BearingStandards.BearingTypes.BALL_BEARING
                mobjBearingStandards.Bearing = GetANSIStandardForBearing(BEARING_TYPE_BALL, tBearing.BallBearing_Renamed)
			Case BEARING_TYPE_ROLLER
                mobjBearingStandards.TypeOfBearing = ICAOStandard.BearingStandards.BearingTypes.ROLLER_BEARING
                mobjBearingStandards.Bearing = GetANSIStandardForBearing(BEARING_TYPE_ROLLER, tBearing.RollerBearing_Renamed)
            Case BEARING_TYPE_THRUST
                mobjBearingStandards.TypeOfBearing = ICAOStandard.BearingStandards.BearingTypes.THRUST_BEARING
                mobjBearingStandards.Bearing = GetANSIStandardForBearing(BEARING_TYPE_THRUST, tBearing.ThrustBearing_Renamed)
        End Select

        ' The height override is reachable only with the outside-diameter override on, so this
        ' test covers the both-set case.
        If Not bSetHeight Then
            If Not bSetOutsideDiameter Then
                ' The inputs are assigned before SetDimensionsTable, and that call comes before
                ' each GetDimension.
                mobjBearingStandards.BoreDiameter = tBearing.BoreDiameter
                mobjBearingStandards.SetDimensionsTable()
                tBearing.OutsideDiameter = mobjBearingStandards.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.OutSideDiameter, EInfo)
                tBearing.Height = mobjBearingStandards.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.Thickness, EInfo)
                m_objUIForm.SetFieldValue(FIELD_OUTSIDE_DIAMETER, tBearing.OutsideDiameter)
                m_objUIForm.SetFieldValue(FIELD_HEIGHT, tBearing.Height)
            Else
                mobjBearingStandards.BoreDiameter = tBearing.BoreDiameter
                mobjBearingStandards.OutsideDiameter = tBearing.OutsideDiameter
                mobjBearingStandards.SetDimensionsTable()
                tBearing.Height = mobjBearingStandards.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.Thickness, EInfo)
                m_objUIForm.SetFieldValue(FIELD_HEIGHT, tBearing.Height)
            End If
        End If
		
	End Sub

    ''' <summary>
    ''' BearingClass selects which one of the three subtype fields is read; the other two are
    ''' ignored. Dimensions are plain numbers in the units the form shows.
    ''' </summary>
    Public Structure tBearingData
        Public BoreDiameter As Double
		Public OutsideDiameter As Double
		Public Height As Double
		Public BearingClass As Short
        Public BallBearing_Renamed As BallBearings
        Public RollerBearing_Renamed As RollerBearings
        Public ThrustBearing_Renamed As ThrustBearings
    End Structure

    ''' <summary>
    ''' An unknown flag leaves the message empty, so only the blank padding lines are shown.
    ''' </summary>
    Public Sub DisplayValidationError(ByRef ErrorFlag As Short)
        Dim strErrorMessage As String = String.Empty
        Select Case ErrorFlag
            Case ERR_FLAG_NON_NUMERIC
                strErrorMessage = My.Resources.Resources.IDS_MB_ERROR_NON_NUMERIC_1 & Environment.NewLine & My.Resources.Resources.IDS_MB_ERROR_NON_NUMERIC_2 & Environment.NewLine & My.Resources.Resources.IDS_MB_ERROR_NON_NUMERIC_3
            Case ERR_FLAG_GREATER_THAN_ZERO
                strErrorMessage = My.Resources.Resources.IDS_MB_ERROR_GREATER_THAN_ZERO
            Case ERR_FLAG_BORE_AND_OD
                strErrorMessage = My.Resources.Resources.IDS_MB_ERROR_BORE_AND_OD_1 & Environment.NewLine & My.Resources.Resources.IDS_MB_ERROR_BORE_AND_OD_2 & Environment.NewLine & My.Resources.Resources.IDS_MB_ERROR_BORE_AND_OD_3
            Case ERR_FLAG_OD_AND_BORE
                strErrorMessage = My.Resources.Resources.IDS_MB_ERROR_OD_AND_BORE
        End Select
        strErrorMessage = Environment.NewLine & strErrorMessage & Environment.NewLine
        MessageBox.Show(strErrorMessage, My.Resources.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Re-entry guard for CheckParameterOption: if changing a checkbox below leads back into this
    ''' routine, the nested call returns at once and does no work.
    ''' </summary>
    Private mbInRoutine As Boolean
	''' <summary>
	''' Syncs the enabled and read-only state of the outside-diameter and height fields with their
	''' checkboxes, restoring stored values into fields that become read-only, then recalculates the
	''' dimensions.
	''' </summary>
	Public Sub CheckParameterOption(ByRef Parameter As Short)
		
		Dim bOuterDimension As Boolean
		Dim bEnabled As Boolean
		
		If mbInRoutine Then Exit Sub
		mbInRoutine = True
		

        Select Case Parameter
            Case PARAMETER_TYPE_OUTSIDE_DIAMETER
                ' Outside diameter parameter was selected
                bOuterDimension = ((m_objUIForm.chkSetOutsideDiameter.CheckState <> 0))
                If bOuterDimension Then
                    ' Enable OD field
                    bEnabled = True
                    ' FIELD_READONLY is cleared so the user can type an outside diameter; when
                    ' turned off, the field is locked and reset to the stored value.
                    m_objUIForm.RemoveFieldFlag(FIELD_OUTSIDE_DIAMETER, FendaLor.ExpressionServer.EFieldFlags.FIELD_READONLY)
                Else
                    bEnabled = False
                    m_objUIForm.AddFieldFlag(FIELD_OUTSIDE_DIAMETER, FendaLor.ExpressionServer.EFieldFlags.FIELD_READONLY)
                    m_objUIForm.SetFieldValue(FIELD_OUTSIDE_DIAMETER, tBearing.OutsideDiameter)
                End If
                m_objUIForm.fraOutsideDiameter.Enabled = bEnabled
                m_objUIForm.txtOutsideDiameter.Enabled = bEnabled
                m_objUIForm.lblOutsideDiameterUnits.Enabled = bEnabled

                ' A height override is allowed only while the outside diameter is overridden,
                ' which is the same rule CreateBearing and UpdateDimensionFields follow.
                m_objUIForm.chkSetHeight.Enabled = bEnabled

                ' Turning off the outside-diameter override also turns off the height override,
                ' relocking the height field and restoring its stored value.
                If Not bEnabled Then
                    m_objUIForm.AddFieldFlag(FIELD_HEIGHT, FendaLor.ExpressionServer.EFieldFlags.FIELD_READONLY)
                    m_objUIForm.SetFieldValue(FIELD_HEIGHT, tBearing.Height)
                    m_objUIForm.fraHeight.Enabled = False
                    m_objUIForm.txtHeight.Enabled = False
                    m_objUIForm.lblHeightUnits.Enabled = False
                    m_objUIForm.chkSetHeight.CheckState = CheckState.Unchecked
                End If
            Case PARAMETER_TYPE_HEIGHT
                ' Height parameter has been selected
                bOuterDimension = ((m_objUIForm.chkSetHeight.CheckState <> 0))
                If bOuterDimension Then
                    ' Enable height field
                    bEnabled = True
                    ' The same enable-or-lock pattern as for the outside diameter, limited to the
                    ' height controls.
                    m_objUIForm.RemoveFieldFlag(FIELD_HEIGHT, FendaLor.ExpressionServer.EFieldFlags.FIELD_READONLY)
                Else
                    bEnabled = False
                    m_objUIForm.AddFieldFlag(FIELD_HEIGHT, FendaLor.ExpressionServer.EFieldFlags.FIELD_READONLY)
                    m_objUIForm.SetFieldValue(FIELD_HEIGHT, tBearing.Height)
                End If
                m_objUIForm.fraHeight.Enabled = bEnabled
                m_objUIForm.txtHeight.Enabled = bEnabled
                m_objUIForm.lblHeightUnits.Enabled = bEnabled
        End Select
		
		' The guard is released before the recalculation, so UpdateDimensionFields runs outside
		' it.
		mbInRoutine = False
		
        ' Values restored from tBearing above are immediately replaced by table values for any
        ' dimension that is no longer overridden.
        UpdateDimensionFields()
		
	End Sub
End Module
