' Wraps one spur-gear shape in the scene: its fields hold thickness, bore, the three radii, teeth
' count, tooth profile, pressure angle, fillet and internal flags, plus position and rotation.
' Create adds a new part shape at the position held in cGearPosition and derives the two radii not
' entered from the one set last. It then has SetSpurGearData store the parameters in the shape's
' first variable component, tagged with version 121. DblClick edits an existing gear:
' GetSpurGearData reads those variables back, converting units according to the stored version,
' and SetUpForm copies the values into the dialog before it is shown modally. Module-level state
' such as objPage, cGearPosition, typSpurGearData and typOldSpurGearData is shared with GearMod
' and the form.
Option Strict Off
Option Explicit On 

''' <summary>
''' Exposed to COM under a fixed ProgId and GUID with no generated class interface; ClassID returns
''' the same GUID in braces.
''' </summary>
<Runtime.InteropServices.ProgId("DalleRo.SpurGear"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.Guid("46FF5ACB-1D51-4C00-8F05-3642A19C371B")> Public Class SpurGear
	''' <summary>
	''' The scene shape this object describes; set by Create, by GetSpurGearData or through
	''' ICSpurGear, and used by Delete, SetSpurGearData and Create's final update.
	''' </summary>
	Private objSpurGear As Object
    Private bInternal As Boolean
    Private dblGearThickness As Double
	Private dblHoleRadius As Double
	Private dblOutsideRadius As Double
	Private dblPitchRadius As Double
	Private dblRootRadius As Double
	Private intNumberTeeth As Short
	Private lngToothProfile As Integer
	Private dblPressureAngle As Double
	Private bFilletTeeth As Boolean
    Private Enum RadiusType
        Outside = 1
        Pitch = 2
        Root = 3
    End Enum
    ''' <summary>
    ''' Records which of the three radius setters ran last, and Create treats that radius as the
    ''' given one and derives the other two from it. It stays at its default 0 when no radius setter
    ''' has run, which matches no case in Create, so all three stored radii are then used as they
    ''' are.
    ''' </summary>
    Private fRadiusFlag As RadiusType
    ''' <summary>
    ''' Placement of the gear: GetSpurGearData reads these from the shape's position component, and
    ''' Create overwrites them from cGearPosition before applying them.
    ''' </summary>
    Public PosX As Double
	Public PosY As Double
	Public PosZ As Double
	Public RotX As Double
	Public RotY As Double
	Public RotZ As Double
	Public RotAngle As Double


	''' <summary>
	''' Same GUID as the class attribute; Create passes it to GearMod.SetBehavior.
	''' </summary>
	ReadOnly Property ClassID() As String
		Get
			ClassID = "{46FF5ACB-1D51-4C00-8F05-3642A19C371B}"
		End Get
	End Property
	Public Property ICSpurGear() As Object
		Get
			ICSpurGear = objSpurGear
		End Get
		Set(ByVal Value As Object)
			objSpurGear = Value
		End Set
	End Property
    Public Property Internal() As Boolean
        Get
            Internal = bInternal
        End Get
        Set(ByVal Value As Boolean)
            bInternal = Value
        End Set
    End Property
	Public Property GearThickness() As Double
		Get
			GearThickness = dblGearThickness
		End Get
		Set(ByVal Value As Double)
			dblGearThickness = Value
		End Set
	End Property


	Public Property HoleRadius() As Double
		Get
			HoleRadius = dblHoleRadius
		End Get
		Set(ByVal Value As Double)
			dblHoleRadius = Value
		End Set
	End Property


	''' <summary>
	''' Setting any of the three radii also marks it as the driving radius in fRadiusFlag, and the
	''' last one set wins, so assign the chosen radius after the other two.
	''' </summary>
	Public Property OutsideRadius() As Double
		Get
			OutsideRadius = dblOutsideRadius
		End Get
		Set(ByVal Value As Double)
			dblOutsideRadius = Value
			fRadiusFlag = RadiusType.Outside
		End Set
	End Property


	Public Property PitchRadius() As Double
		Get
			PitchRadius = dblPitchRadius
		End Get
		Set(ByVal Value As Double)
			dblPitchRadius = Value
			fRadiusFlag = RadiusType.Pitch
		End Set
	End Property


	Public Property RootRadius() As Double
		Get
			RootRadius = dblRootRadius
		End Get
		Set(ByVal Value As Double)
			dblRootRadius = Value
			fRadiusFlag = RadiusType.Root
		End Set
	End Property


	Public Property NumberOfTeeth() As Short
		Get
			NumberOfTeeth = intNumberTeeth
		End Get
		Set(ByVal Value As Short)
			intNumberTeeth = Value
		End Set
	End Property

	''' <summary>
	''' Stored as an Integer; with Option Strict Off the enum converts to and from it implicitly.
	''' </summary>
	Public Property ToothProfile() As DalleRo.Gear.ToothProfiles
		Get
			ToothProfile = lngToothProfile
		End Get
		Set(ByVal Value As DalleRo.Gear.ToothProfiles)
			lngToothProfile = Value
		End Set
	End Property

	Public Property PressureAngle() As Double
		Get
			PressureAngle = dblPressureAngle
		End Get
		Set(ByVal Value As Double)
			dblPressureAngle = Value
		End Set
	End Property


	Public Property FilletTeeth() As Boolean
		Get
			FilletTeeth = bFilletTeeth
		End Get
		Set(ByVal Value As Boolean)
			bFilletTeeth = Value
		End Set
	End Property


	''' <summary>
	''' Removes the shape held in objSpurGear from its parent's shape history, so that field must
	''' already point at a gear, for example after Create or GetSpurGearData.
	''' </summary>
	Public Sub Delete()

        Dim objSceneUtils As ICAOCommon.SceneUtils = New ICAOCommon.SceneUtils()

        ' Use the scene utils method as it is more robust.
        '  We can't just use objSpurGear.parent as that only works at the part level.
        Dim objParent = objSceneUtils.GetShapeParent(objSpurGear)
        objSceneUtils.GetShapeHistory(objParent).Shapes.Remove(objSpurGear)
    End Sub

	'UPGRADE_NOTE: objShape je inicializován na nic.
	Public Sub DblClick(ByVal objShape As Object, _
						ByVal X As Integer, ByVal Y As Integer)

		' Entry point for editing an existing gear: it fills the module-level objApp, objPage,
		' objEditShape, objDropParent and cGearPosition used later by the dialog and Create, and
		' sets bEditingGear to True.
		ICAOCommon.ICSystemUtils.SetUiCulture()
		Dim objSceneUtils As New ICAOCommon.SceneUtils
		objApp = objShape.Application
		objPage = objApp.ActivePage

		bEditingGear = True
		objEditShape = objShape

		objDropParent = objSceneUtils.GetShapeParent(objShape)

		cGearPosition = New ICAOCommon.ICPosition

		' For a composite shape the position is taken from its parent; otherwise it comes from the
		' clicked shape. Either way GetSpurGearData runs, and for old data it may point
		' objSpurGear at the parent.
		If objShape.Type = DordaTra.EyeShapeTypes.EyeCompositeShape Then
			GetSpurGearData(objShape)
			objDropParent = objSceneUtils.GetShapeParent(objShape)
			cGearPosition.GetPositionFromShape(objDropParent)
		Else
			cGearPosition.GetPositionFromShape(objShape)
			GetSpurGearData(objShape)
		End If

		SetUpForm()
		objSceneUtils = Nothing
		' ShowDialog is modal, so the cleanup below runs only after the form closes; it drops the
		' shape references and calls GearMod.CleanupObjects.
		m_objForm.ShowDialog()

		objSpurGear = Nothing
		objShape = Nothing
		GearMod.CleanupObjects()

	End Sub


	Private Sub SetSpurGearData()

		Dim objSizeboxComponent As Object

        ' Reuses the first variable component when one exists and adds one otherwise, so repeated
        ' calls keep writing the same slots that GetSpurGearData reads.
        If objSpurGear.Components(DordaTra.EyeShapeComponentTypes.EyeVariable).count = 0 Then
			objSizeboxComponent = objSpurGear.Components(DordaTra.EyeShapeComponentTypes.EyeVariable).Add()
		Else
			objSizeboxComponent = objSpurGear.Components(DordaTra.EyeShapeComponentTypes.EyeVariable).Item(1)
		End If

        ' Slot 20 holds the layout version, and 121 makes GetSpurGearData read slots 1 to 5 as
        ' meters. Booleans are written as 0 or 1 because CInt(True) is -1 and Math.Abs turns it
        ' into 1.
        objSizeboxComponent.Variable(1, 20S).Value = 121S
        objSizeboxComponent.Variable(1, 0S).Value = Math.Abs(CInt(bInternal))
		' Thickness, bore and pitch radius are expressions on the gear's own sub-shapes, so they
		' follow the geometry rather than holding fixed numbers.
		objSizeboxComponent.Variable(1, 1S).Expression = "Shape1\SizeBox\Height"
		objSizeboxComponent.Variable(1, 2S).Expression = "Shape1\Shape1\Path4\LengthA[1]"
        ' Outside and root radii use Number[4] and Number[6] in the roles of pitch radius and
        ' teeth count, matching slots 4 and 6, with the same formulas as Create: pitch 10 and 20
        ' teeth give 20/(2*10) = 1, so outside is 10 + 1 = 11 and root is 10 - 1.25 = 8.75.
        objSizeboxComponent.Variable(1, 3S).Expression = "Variable\Number[4] + (1 / (Variable\Number[6] / (2 * Variable\Number[4])))"
		objSizeboxComponent.Variable(1, 4S).Expression = "Shape1\SizeBox\Length / 2"
        objSizeboxComponent.Variable(1, 5S).Expression = "Variable\Number[4] - (1.25 / (Variable\Number[6] / (2 * Variable\Number[4])))"
		objSizeboxComponent.Variable(1, 6S).Value = intNumberTeeth
		objSizeboxComponent.Variable(1, 7S).Value = lngToothProfile
		objSizeboxComponent.Variable(1, 8S).Value = dblPressureAngle
		objSizeboxComponent.Variable(1, 9S).Value = Math.Abs(CInt(bFilletTeeth))

	End Sub

	''' <summary>
	''' Loads every gear parameter from the shape's first variable component, choosing slot layout
	''' and units from the version in slot 20. When the shape has no variable component nothing is
	''' read and the helpers are simply released.
	''' </summary>
	Public Sub GetSpurGearData(ByVal objShape As Object)

        Dim intVersion As Integer
        Dim objSizeboxComponent As Object
        Dim objPosComponent As Object
        Dim objUnitUtils As New ICAOCommon.UnitUtils
        Dim objSceneUtils As New ICAOCommon.SceneUtils

        If objShape.Components(DordaTra.EyeShapeComponentTypes.EyeVariable).count <> 0 Then

            objSpurGear = objShape
            objSizeboxComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeVariable).Item(1)
            intVersion = objSizeboxComponent.Variable(1, 20S).Value

            ' Versions below 110 keep the data on a child shape, so the gear is taken to be its
            ' parent. Thickness then comes from the child's sizebox length instead of slot 1, and
            ' the radii are in centimeters.
            If intVersion < 110 Then
                objSpurGear = objSceneUtils.GetShapeParent(objShape)

                intNumberTeeth = objSizeboxComponent.Variable(1, 6S).Value
                dblPressureAngle = objSizeboxComponent.Variable(1, 8S).Value
                dblHoleRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 2S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblGearThickness = objShape.Components(DordaTra.EyeShapeComponentTypes.EyeSizebox).Item(1).Variable(DordaTra.EyeSizeboxComponentVariables.EyeSizeboxComponentVariableLength).Value
                dblOutsideRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 3S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblPitchRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 4S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblRootRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 5S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                bInternal = objSizeboxComponent.Variable(1, 0S).Value
                lngToothProfile = objSizeboxComponent.Variable(1, 7S).Value
                bFilletTeeth = objSizeboxComponent.Variable(1, 9S).Value

            ElseIf intVersion >= 110 And intVersion < 121 Then
                ' Versions 110 to 120 store lengths in centimeters; conversion to system units
                ' goes through objPage, which must already be set, as DblClick does.
                dblGearThickness = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 1S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblHoleRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 2S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblOutsideRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 3S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblPitchRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 4S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblRootRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 5S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitCentimeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
            ElseIf intVersion >= 121 Then
                ' From version 121, the value SetSpurGearData writes, lengths are stored in
                ' meters.
                dblGearThickness = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 1S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitMeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblHoleRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 2S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitMeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblOutsideRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 3S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitMeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblPitchRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 4S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitMeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
                dblRootRadius = objUnitUtils.ConvertUnits(objPage, objSizeboxComponent.Variable(1, 5S).Value, ICAOCommon.UnitUtils.ICUnit.icUnitMeters, ICAOCommon.UnitUtils.ICUnit.icUnitSystemUnits)
            End If

            ' From version 110 on, the non-length values sit in slots 6 to 9 and 0; older data
            ' read them in the first branch.
            If intVersion >= 110 Then
                intNumberTeeth = objSizeboxComponent.Variable(1, 6S).Value
                lngToothProfile = objSizeboxComponent.Variable(1, 7S).Value
                dblPressureAngle = objSizeboxComponent.Variable(1, 8S).Value
                bFilletTeeth = objSizeboxComponent.Variable(1, 9S).Value
                bInternal = objSizeboxComponent.Variable(1, 0S).Value
            End If

            ' Position is read from objSpurGear, which for pre-110 data is the parent shape rather
            ' than objShape.
            objPosComponent = objSpurGear.Components(DordaTra.EyeShapeComponentTypes.EyeCompound_Position).Item(1)

            PosX = objPosComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablePosX).Value
            PosY = objPosComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablePosY).Value
            PosZ = objPosComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablePosZ).Value
            RotX = objPosComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariableRotX).Value
            RotY = objPosComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariableRotY).Value
            RotZ = objPosComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariableRotZ).Value
            RotAngle = objPosComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariableAngle).Value

			' Keeps a module-level snapshot of the values as loaded, separate from
			' typSpurGearData, which SetUpForm fills, and resets lngOldTab to 0.
			objOldGear = objShape
			lngOldTab = 0
			typOldSpurGearData.dblGearThickness = dblGearThickness
			typOldSpurGearData.dblHoleRadius = dblHoleRadius
			typOldSpurGearData.dblOutsideRadius = dblOutsideRadius
			typOldSpurGearData.dblPitchRadius = dblPitchRadius
			typOldSpurGearData.dblRootRadius = dblRootRadius
			typOldSpurGearData.intNumberTeeth = intNumberTeeth
			typOldSpurGearData.lngToothProfile = lngToothProfile
			typOldSpurGearData.dblPressureAngle = dblPressureAngle
			typOldSpurGearData.bFilletTeeth = bFilletTeeth
            typOldSpurGearData.bInternal = bInternal

        End If

        objUnitUtils = Nothing
        objSceneUtils = Nothing

    End Sub


	''' <summary>
	''' Creates a new dialog and fills the spur tab from the current fields via typSpurGearData.
	''' bInitializing stays True for the whole fill and is cleared only at the end, so any code
	''' checking it sees these assignments as initialization.
	''' </summary>
	Private Sub SetUpForm()

		m_objForm = New UIForm
		m_objForm.InitializeServers()

		bInitializing = True

		typSpurGearData.dblGearThickness = dblGearThickness
		typSpurGearData.dblHoleRadius = dblHoleRadius
		typSpurGearData.dblOutsideRadius = dblOutsideRadius
		typSpurGearData.dblPitchRadius = dblPitchRadius
		typSpurGearData.dblRootRadius = dblRootRadius
		typSpurGearData.intNumberTeeth = intNumberTeeth
		typSpurGearData.lngToothProfile = lngToothProfile
		typSpurGearData.dblPressureAngle = dblPressureAngle
		typSpurGearData.bFilletTeeth = bFilletTeeth
        typSpurGearData.bInternal = bInternal

		m_objForm.ctlTab.SelectedIndex = TabIndices.Spur
		m_objForm.SetFieldValue(FIELD_SPURGEAR_THICKNESS, typSpurGearData.dblGearThickness)
		m_objForm.SetFieldValue(FIELD_SPURGEAR_BORERADIUS, typSpurGearData.dblHoleRadius)
		' The radius-type selector starts at index 1; only items 0 and 2 are relabeled below.
		m_objForm.cboSpurRadiusType.SelectedIndex = 1
		m_objForm.SetFieldValue(FIELD_SPURGEAR_OUTSIDERADIUS, typSpurGearData.dblOutsideRadius)
		m_objForm.SetFieldValue(FIELD_SPURGEAR_ROOTRADIUS, typSpurGearData.dblRootRadius)
		m_objForm.SetFieldValue(FIELD_SPURGEAR_PITCHRADIUS, typSpurGearData.dblPitchRadius)
		m_objForm.SetFieldValue(FIELD_SPURGEAR_NUMBERTEETH, typSpurGearData.intNumberTeeth)
		m_objForm.cboSpurToothProfile.SelectedIndex = typSpurGearData.lngToothProfile
		m_objForm.SetFieldValue(FIELD_SPURGEAR_PRESSUREANGLE, typSpurGearData.dblPressureAngle)
		m_objForm.chkSpurFilletTeeth.CheckState = Math.Abs(CInt(typSpurGearData.bFilletTeeth))

        m_objForm.chkSpurInternal.CheckState = Math.Abs(CInt(typSpurGearData.bInternal))
        ' For an internal gear the bore field is labeled as outside radius, and selector items 0
        ' and 2 show root radius and bore radius; otherwise they show outside radius and root
        ' radius.
        If typSpurGearData.bInternal Then
            m_objForm.lblSpurBoreRadius.Text = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS & ":"
            m_objForm.cboSpurRadiusType.Items(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS
            m_objForm.cboSpurRadiusType.Items(2) = My.Resources.IDS_DG_LBL_BORE_RADIUS
        Else
            m_objForm.lblSpurBoreRadius.Text = My.Resources.IDS_DG_LBL_BORE_RADIUS & ":"
            m_objForm.cboSpurRadiusType.Items(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS
            m_objForm.cboSpurRadiusType.Items(2) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS
        End If

        GearMod.LoadGearPicture(TabIndices.Spur)

		bInitializing = False

	End Sub


	''' <summary>
	''' Adds a new part shape under objParent's shape history, positions it from cGearPosition,
	''' completes the radii and writes the gear's data. cGearPosition and objPage are module-level
	''' and must be set before the call.
	''' </summary>
	Public Function Create(ByVal objParent As Object) As Object

		Dim objPosition As New ICAOCommon.ICPosition
		Dim objSceneUtils As New ICAOCommon.SceneUtils
		Dim objShape As Object

		GearMod.SetDisplayText(My.Resources.IDS_SB_CREATING_SPUR_GEAR)
		objShape = objSceneUtils.GetShapeHistory(objParent).Shapes(DordaTra.EyeShapeTypes.EyePartShape).Add()
		If bInternal Then
            objShape.Name = My.Resources.IDS_SN_SPUR_GEAR_INTERNAL
        Else
            objShape.Name = My.Resources.IDS_SN_SPUR_GEAR
        End If
        objSpurGear = objShape

		objPosition.Shape = objShape

		objPosition.SetAnchorPosition()

		PosX = cGearPosition.PosX
		PosY = cGearPosition.PosY
		PosZ = cGearPosition.PosZ
		RotX = cGearPosition.RotX
		RotY = cGearPosition.RotY
		RotZ = cGearPosition.RotZ
		RotAngle = cGearPosition.RotAngle

		objPosition.PosX = PosX
		objPosition.PosY = PosY
		objPosition.PosZ = PosZ
		objPosition.RotX = RotX
		objPosition.RotY = RotY
		objPosition.RotZ = RotZ
		objPosition.RotAngle = RotAngle
        objPosition.SetShapePosition()

        ' Derives the two radii not given from the one named in fRadiusFlag, with N teeth: outside
        ' = pitch + 2*pitch/N and root = pitch - 2.5*pitch/N. With N = 20, an outside radius of 11
        ' gives pitch 11*10/11 = 10 and root 8.75, and a pitch of 10 gives outside 11 and root
        ' 8.75.
        Select Case fRadiusFlag
            Case RadiusType.Outside
                dblPitchRadius = (dblOutsideRadius * intNumberTeeth / 2) / ((intNumberTeeth / 2) + 1)
                dblRootRadius = dblPitchRadius - (1.25 / (intNumberTeeth / (2 * dblPitchRadius)))
            Case RadiusType.Pitch
                dblOutsideRadius = dblPitchRadius + (1 / (intNumberTeeth / (2 * dblPitchRadius)))
                dblRootRadius = dblPitchRadius - (1.25 / (intNumberTeeth / (2 * dblPitchRadius)))
            Case RadiusType.Root
                ' Inverts root = pitch*(1 - 2.5/N), so root 8.75 with N = 20 gives 8.75*10/8.75 =
                ' 10. The divisor N/2 - 1.25 is positive only for more than 2 teeth.
                dblPitchRadius = (dblRootRadius * intNumberTeeth / 2) / ((intNumberTeeth / 2) - 1.25)
                dblOutsideRadius = dblPitchRadius + (1 / (intNumberTeeth / (2 * dblPitchRadius)))
        End Select

        ' The completed values go into the module-level typSpurGearData before
        ' GearMod.CreateSpurGear is called.
        typSpurGearData.bInternal = bInternal
        typSpurGearData.dblGearThickness = dblGearThickness
        typSpurGearData.dblHoleRadius = dblHoleRadius
        typSpurGearData.dblOutsideRadius = dblOutsideRadius
        typSpurGearData.dblPitchRadius = dblPitchRadius
        typSpurGearData.dblRootRadius = dblRootRadius
        typSpurGearData.intNumberTeeth = intNumberTeeth
        typSpurGearData.lngToothProfile = lngToothProfile
        typSpurGearData.dblPressureAngle = dblPressureAngle
        typSpurGearData.bFilletTeeth = bFilletTeeth

        ' Create the gear.
        GearMod.CreateSpurGear(objShape)
        ' Set up the behavior and properties.
        SetSpurGearData()
        ' SetSpurGearData has run after GearMod.CreateSpurGear, and its expressions refer to
        ' sub-shapes such as Shape1\SizeBox inside the gear; GearMod.SetBehavior then receives
        ' this class's ClassID.
        GearMod.SetBehavior(objShape, ClassID)

        GearMod.SetDisplayText(My.Resources.IDS_SB_UPDATING_SPUR_GEAR)
        objSpurGear.Update()
        ' In troubleshooting a problem where occaisnoally only half the
        ' spur teeth were connected to the hirth teeth on a block it
        ' seems that updating the page fixed the problem.  However I wasn't
        ' able to reliably recreate the bad condition.  This fix may not
        ' totally solve the problem but it may help.
        '' The problem was reproducible on V5 by creating two spur gears then
        '' creating the block and updating the page.  The block generally worked
        '' fine in V4 if the page was updated prior to updating the spurs.
        objPage.Update()

        objPosition = Nothing

        ' Returns the same object as objShape, which also stays in objSpurGear for Delete and
        ' ICSpurGear.
        Create = objSpurGear
    End Function
End Class
