' Wraps one bevel gear shape in a 3D scene as a COM-visible object. Create builds the shape under
' a parent, positions it and writes the gear parameters into the shape's add-on component.
' DblClick reads those parameters back through GetBevelGearData and loads them into an editing
' dialog through SetUpForm. Between calls the parameters live in private fields, and both paths
' copy them into a shared gear-data record. Create expects cGearPosition and the record's tooth
' count and pitch angle to be set beforehand, and the radius property assigned last decides which
' radius drives the other two.
Option Strict Off
Option Explicit On
Imports DordaTra
Imports System.Runtime.InteropServices

''' <summary>
''' This GUID must stay identical to the string ClassID returns, because Create stamps that string
''' into each new shape's change-history component.
''' </summary>
<Guid("54A18015-43DD-46C6-B530-49B23B64F65B")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("DalleRo.BevelGear")> _
Public Class BevelGear

    ''' <summary>
    ''' Values start at 1, so a new object's flag field, which defaults to 0, matches no case in
    ''' Create and leaves all three radii as assigned.
    ''' </summary>
    Private Enum RadiusType
        Outside = 1
        Pitch = 2
        Root = 3

    End Enum

    ''' <summary>
    ''' The shape this object is bound to. Create sets it, GetBevelGearData sets it when the shape
    ''' has an add-on component, ICBevelGear can also set it, and DblClick clears it at the end.
    ''' </summary>
    Private objBevelGear As Object
    Private lngBevelGearType As Integer
    Private dblGearThickness As Double
    Private dblHoleRadius As Double
    Private dblOutsideRadius As Double
    Private dblPitchRadius As Double
    Private dblRootRadius As Double
    Private intNumberTeeth As Short
    Private lngToothProfile As Integer
    Private dblPressureAngle As Double
    Private bFilletTeeth As Boolean
    Private dblPitchAngle As Double
    Private dblSkewAngle As Double
    Private dblZerolAngle As Double
    ''' <summary>
    ''' Records which of the outside, pitch or root radius setters ran last, so Create can treat
    ''' that radius as given and derive the other two from it.
    ''' </summary>
    Private fRadiusFlag As RadiusType
    ''' <summary>
    ''' Placement values. GetBevelGearData fills them from the shape's transform component, and
    ''' Create copies them from cGearPosition.
    ''' </summary>
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double

    Public ReadOnly Property ClassID() As String
        Get
            ClassID = "{54A18015-43DD-46C6-B530-49B23B64F65B}"
        End Get
    End Property

    ''' <summary>
    ''' Gives direct access to the bound shape that Delete, Create and SetBevelGearData all work on.
    ''' </summary>
    Public Property ICBevelGear() As Object
        Get
            ICBevelGear = objBevelGear
        End Get
        Set(ByVal Value As Object)
            objBevelGear = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in an Integer field, which Option Strict Off allows to convert implicitly both ways;
    ''' SetUpForm uses the raw number as a combo index.
    ''' </summary>
    Public Property BevelGearType() As Gear.BevelGearTypes
        Get
            BevelGearType = lngBevelGearType
        End Get
        Set(ByVal Value As Gear.BevelGearTypes)
            lngBevelGearType = Value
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
    ''' Each radius setter also overwrites fRadiusFlag, so setting outside and then pitch makes
    ''' pitch the driving radius in Create.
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

    Public Property ToothProfile() As Gear.ToothProfiles
        Get
            ToothProfile = lngToothProfile
        End Get
        Set(ByVal Value As Gear.ToothProfiles)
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

    Public Property PitchAngle() As Double
        Get
            PitchAngle = dblPitchAngle
        End Get
        Set(ByVal Value As Double)
            dblPitchAngle = Value
        End Set
    End Property

    Public Property SkewAngle() As Double
        Get
            SkewAngle = dblSkewAngle
        End Get
        Set(ByVal Value As Double)
            dblSkewAngle = Value
        End Set
    End Property

    Public Property ZerolAngle() As Double
        Get
            ZerolAngle = dblZerolAngle
        End Get
        Set(ByVal Value As Double)
            dblZerolAngle = Value
        End Set
    End Property

    ''' <summary>
    ''' Removes the bound shape from its parent's shape history. Because of On Error Resume Next, a
    ''' Nothing shape or a failed parent lookup is skipped silently and the scene is left as it was.
    ''' </summary>
    Public Sub Delete()
        On Error Resume Next

        Dim objShapeParent As Object
        Dim cUtils As New ICAOCommon.SceneUtils

        objShapeParent = cUtils.GetShapeParent(objBevelGear)
        cUtils.GetShapeHistory(objShapeParent).Shapes.Remove(objBevelGear)

    End Sub

    ''' <summary>
    ''' This loads the clicked gear into shared editing state and shows the dialog modally. Errors
    ''' are shown in a message box, and cleanup runs once the dialog closes or setup fails.
    ''' </summary>
    Public Sub DblClick(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)


        ' Order matters: the UI culture is set first so error text is localized, the clicked
        ' shape's position is captured for Create, and GetBevelGearData must fill the fields
        ' before SetUpForm copies them.
        Dim utils As New ICAOCommon.SceneUtils

        Try

            'Make sure error messages get the proper language
            ICAOCommon.ICSystemUtils.SetUiCulture()

            objApp = objShape.Application
            objPage = objApp.ActivePage

            ' Set before any data is read, so it is already True if a later step throws.
            bEditingGear = True

            cGearPosition = New ICAOCommon.ICPosition
            cGearPosition.GetPositionFromShape(objShape)
            objEditShape = objShape

            objDropParent = utils.GetShapeParent(objShape)

            'pull out data
            GetBevelGearData(objShape)

            'Setup form
            SetUpForm()
            utils = Nothing

            ' Blocks until the dialog closes. Exceptions from setup or from the dialog are shown
            ' by the Catch, and the cleanup after the Try runs in both cases.
            m_objForm.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

        ' Unbinds this object from the shape once editing ends, so later calls that use
        ' objBevelGear need it bound again first.
        objBevelGear = Nothing
        objShape = Nothing
        Call CleanupObjects()
    End Sub

    ''' <summary>
    ''' Writes every gear parameter into the bound shape's first add-on component, using the same
    ''' slot numbers that GetBevelGearData reads; slot 20 receives version 321.
    ''' </summary>
    Private Sub SetBevelGearData()

        Dim objGearVariableType As Object

        'Make sure we have one user decription component
        If objBevelGear.Components(EyeShapeComponentTypes.eyeAddOnComponent).count = 0 Then
            ' Only the first add-on component is used, and one is added when none exists so that
            ' the slot writes below have a target.
            objGearVariableType = objBevelGear.Components(EyeShapeComponentTypes.eyeAddOnComponent).Add
        Else
            objGearVariableType = objBevelGear.Components(EyeShapeComponentTypes.eyeAddOnComponent).Item(1)
        End If

        'Gear data version
        objGearVariableType.Variable(1, 20S).Value = 321S

        'Bevel gear type (STRAIGHT, ZEROL, SKEW, SPIRAL)
        objGearVariableType.Variable(1, 0S).Value = lngBevelGearType

        'Gear Thickness
        objGearVariableType.Variable(1, 1S).Value = UnitConversionWrapper(objBevelGear.Page, dblGearThickness)

        'Center Bore Radius
        objGearVariableType.Variable(1, 2S).Expression = "Shape4\SizeBox\Length / 2"

        'Pitch Radius = Outside Radius / (1 + (2 / number of teeth)) - suppressed equation for now
        objGearVariableType.Variable(1, 3S).Expression = _
            "Variable\Number[4] + (1 / (Variable\Number[6] / (2 * Variable\Number[4])))"

        'Outside Radius = Length of shape 1
        objGearVariableType.Variable(1, 4S).Expression = "Shape1\SizeBox\Length / 2"

        'Root Radius = Inside Radius - suppressed equation for now
        objGearVariableType.Variable(1, 5S).Expression = _
            "Variable\Number[4] - (1.25 / (Variable\Number[6] / (2 * Variable\Number[4])))"

        'Number of gear teeth
        objGearVariableType.Variable(1, 6S).Value = intNumberTeeth

        'Tooth profile type
        objGearVariableType.Variable(1, 7S).Value = lngToothProfile

        'Pressure angle
        objGearVariableType.Variable(1, 8S).Value = dblPressureAngle

        'Fillet teeth
        objGearVariableType.Variable(1, 9S).Value = Math.Abs(CShort(bFilletTeeth))

        'Rotation Angle
        objGearVariableType.Variable(1, 10S).Value = dblPitchAngle

        'Skew Angle
        objGearVariableType.Variable(1, 11S).Value = dblSkewAngle

        'Zerol Angle
        objGearVariableType.Variable(1, 12S).Value = dblZerolAngle

        'Pitch Radius = Outside Radius / (1 + (2 / Number of teeth)) - suppressed equation for now
        objGearVariableType.Variable(1, 4S).Expression = "Shape1\SizeBox\Length / 2"
        ' Slot 4 is read after its expression is set, so the value is half the current Shape1
        ' size-box length. The next two statements then replace slots 3 and 5 with plain numbers
        ' derived from it.
        Dim dblOutside As Double = objGearVariableType.Variable(1, 4S).Value
        ' Slot 3 = outside × (1 + (2 / teeth) × cos(pitch angle in degrees)). With outside 10, 20
        ' teeth and angle 0, 2/20 = 0.1 and cos 0 = 1, so slot 3 gets 11. VB's / works on Doubles,
        ' so zero teeth yields infinity rather than an exception.
        objGearVariableType.Variable(1, 3S).Value = _
            (dblOutside * (1 + (2 / CShort(intNumberTeeth) * CDbl(Math.Cos(dblPitchAngle * Math.PI / 180)))))
        ' Slot 5 = outside × (1 − (2 / teeth) × 1.25 × cos(pitch angle)). The same inputs give 10
        ' × (1 − 0.125) = 8.75.
        objGearVariableType.Variable(1, 5S).Value = _
            (dblOutside * (1 - (2 / CShort(intNumberTeeth) * 1.25 * CDbl(Math.Cos(dblPitchAngle * Math.PI / 180)))))

    End Sub

    ''' <summary>
    ''' Loads the fields from the shape's first add-on component and its transform component, then
    ''' snapshots them into the undo record. A shape with no add-on component leaves the fields,
    ''' objBevelGear and the undo record untouched.
    ''' </summary>
    Public Sub GetBevelGearData(ByVal objShape As Object)

        Dim objGearVariableType As Object
        Dim lngGearVersion As Integer
        Dim vntTemp As Object
        Dim cUnits As New ICAOCommon.UnitUtils

        If objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).count <> 0 Then

            'Get bevel gear type
            objBevelGear = objShape

            vntTemp = objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).item(1)

            'Check for gear version
            lngGearVersion = CInt(vntTemp.Variable(1, 20S).Value)

            ' Data below version 321 stores lengths in inches. From 321 on, lengths are stored in
            ' the diameter unit that UnitConversionWrapper writes. Each branch converts into the
            ' length unit of the shared objPage.
            If lngGearVersion < 321 Then

                'Old version
                dblHoleRadius = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 2S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitInches, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)
                dblOutsideRadius = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 3S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitInches, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)
                dblPitchRadius = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 4S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitInches, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)
                dblRootRadius = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 5S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitInches, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)
                ' In this branch thickness is taken as stored, with no unit conversion.
                dblGearThickness = vntTemp.Variable(1, 1S).Value

            ElseIf lngGearVersion >= 321 Then

                ' Diameter-to-Length is the inverse of the Length-to-Diameter direction used when
                ' thickness is saved, so a value saved and reloaded at version 321 comes back in
                ' page units.
                dblHoleRadius = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 2S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitDiameter, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)
                dblOutsideRadius = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 3S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitDiameter, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)
                dblPitchRadius = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 4S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitDiameter, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)
                dblRootRadius = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 5S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitDiameter, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)
                dblGearThickness = cUnits.ConvertUnits(objPage, CDbl(vntTemp.Variable(1, 1S).Value), ICAOCommon.UnitUtils.ICUnit.ICUnitDiameter, ICAOCommon.UnitUtils.ICUnit.ICUnitLength)

            End If

            ' These slots are read without conversion, and Option Strict Off coerces each value to
            ' the field's type, turning the stored 0 or 1 in slot 9 back into a Boolean.
            lngBevelGearType = vntTemp.Variable(1, 0S).Value
            intNumberTeeth = vntTemp.Variable(1, 6S).Value
            lngToothProfile = vntTemp.Variable(1, 7S).Value
            dblPressureAngle = vntTemp.Variable(1, 8S).Value
            bFilletTeeth = vntTemp.Variable(1, 9S).Value
            dblPitchAngle = vntTemp.Variable(1, 10S).Value
            dblSkewAngle = vntTemp.Variable(1, 11S).Value
            dblZerolAngle = vntTemp.Variable(1, 12S).Value

            'Get transformation component
            objGearVariableType = objBevelGear.Components(EyeShapeComponentTypes.eyeTransformComponent).Item(1)

            'Gear placement data - right click data
            PosX = objGearVariableType.Variable(EyePositionAndAnchorComponentVariables.eyePag_Pos_X).Value
            PosY = objGearVariableType.Variable(EyePositionAndAnchorComponentVariables.eyePag_Pos_Y).Value
            PosZ = objGearVariableType.Variable(EyePositionAndAnchorComponentVariables.eyePag_Pos_Z).Value
            RotX = objGearVariableType.Variable(EyePositionAndAnchorComponentVariables.eyePag_Rot_X).Value
            RotY = objGearVariableType.Variable(EyePositionAndAnchorComponentVariables.eyePag_Rot_Y).Value
            RotZ = objGearVariableType.Variable(EyePositionAndAnchorComponentVariables.eyePag_Rot_Z).Value
            RotAngle = objGearVariableType.Variable(EyePositionAndAnchorComponentVariables.eyePag_Rot_Angle).Value

            'Set old values for undo
            objOldGear = objShape
            ' The undo record gets exactly the values just loaded, so it holds the gear as it was
            ' before the dialog opened; lngOldTab stores the bevel tab index alongside it.
            lngOldTab = TabIndices.Bevel
            typOldBevelGearData.dblGearThickness = dblGearThickness
            typOldBevelGearData.dblHoleRadius = dblHoleRadius
            typOldBevelGearData.dblOutsideRadius = dblOutsideRadius
            typOldBevelGearData.dblPitchRadius = dblPitchRadius
            typOldBevelGearData.dblRootRadius = dblRootRadius
            typOldBevelGearData.intNumberTeeth = intNumberTeeth
            typOldBevelGearData.lngToothProfile = lngToothProfile
            typOldBevelGearData.dblPressureAngle = dblPressureAngle
            typOldBevelGearData.dblPitchAngle = dblPitchAngle
            typOldBevelGearData.lngBevelGearType = lngBevelGearType
            typOldBevelGearData.dblSkewAngle = dblSkewAngle
            typOldBevelGearData.dblZerolAngle = dblZerolAngle
            typOldBevelGearData.bFilletTeeth = bFilletTeeth

        End If

        'Release objects
        cUnits = Nothing

    End Sub

    ''' <summary>
    ''' Creates a new dialog, copies the fields into the shared gear-data record, then pushes that
    ''' record into the bevel tab's controls.
    ''' </summary>
    Private Sub SetUpForm()

        Dim fldValue As Double

        m_objForm = New UIForm

        m_objForm.InitializeServers()
        ' Raised for the whole time the controls are filled and cleared only at the end of this
        ' method.
        bInitializing = True

        typBevelGearData.dblGearThickness = dblGearThickness
        typBevelGearData.dblHoleRadius = dblHoleRadius
        typBevelGearData.dblOutsideRadius = dblOutsideRadius
        typBevelGearData.dblPitchRadius = dblPitchRadius
        typBevelGearData.dblRootRadius = dblRootRadius
        typBevelGearData.intNumberTeeth = intNumberTeeth
        typBevelGearData.lngToothProfile = lngToothProfile
        typBevelGearData.dblPressureAngle = dblPressureAngle
        typBevelGearData.dblPitchAngle = dblPitchAngle
        typBevelGearData.lngBevelGearType = lngBevelGearType
        typBevelGearData.dblSkewAngle = dblSkewAngle
        typBevelGearData.dblZerolAngle = dblZerolAngle
        typBevelGearData.bFilletTeeth = bFilletTeeth

        m_objForm.ctlTab.SelectedIndex = TabIndices.Bevel

        ' The thickness field is filled from GearMod.CalculateBevelSizes for the height dimension,
        ' not from dblGearThickness as the other length fields are.
        fldValue = GearMod.CalculateBevelSizes(GearMod.GearDimensions.Height)
        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelGearThickness, fldValue)

        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelHoleRadius, typBevelGearData.dblHoleRadius)

        ' The radius-type combo always opens on index 1, whichever radius was set last.
        m_objForm.cboBevelRadiusType.SelectedIndex = 1

        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelOutsideRadius, typBevelGearData.dblOutsideRadius)
        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelRootRadius, typBevelGearData.dblRootRadius)
        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelPitchRadius, typBevelGearData.dblPitchRadius)

        fldValue = typBevelGearData.intNumberTeeth
        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelNumberOfTeeth, fldValue)

        ' Combo indices take the enum values directly, so each enum's numbers must match the item
        ' order of its combo.
        m_objForm.cboBevelToothProfile.SelectedIndex = typBevelGearData.lngToothProfile

        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelPressureAngle, typBevelGearData.dblPressureAngle)
        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelPitchAngle, typBevelGearData.dblPitchAngle)

        m_objForm.cboBevelType.SelectedIndex = typBevelGearData.lngBevelGearType

        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelSkewAngle, typBevelGearData.dblSkewAngle)
        m_objForm.SetFieldValue(GearMod.BevelFieldCodes.BevelZerolAngle, typBevelGearData.dblZerolAngle)
        ' CShort(True) is -1 in VB, so Abs maps True to 1 (Checked) and False to 0 (Unchecked).
        m_objForm.chkBevelFilletTeeth.CheckState = Math.Abs(CShort(typBevelGearData.bFilletTeeth))

        GearMod.LoadGearPicture(TabIndices.Bevel)

        bInitializing = False

    End Sub

    ''' <summary>
    ''' Builds a tube shape in objParent's shape history, names it by gear type, positions it,
    ''' settles the radii, builds the geometry, stores the parameters and returns the shape.
    ''' </summary>
    Public Function Create(ByVal objParent As Object) As Object

        Dim objGearShape As Object
        Dim icPosition As New ICAOCommon.ICPosition
        Dim utils As New ICAOCommon.SceneUtils

        Call GearMod.SetDisplayText(My.Resources.IDS_SB_CREATING_BEVEL_GEAR)

        'Create Tube
        objGearShape = utils.GetShapeHistory(objParent).Shapes(EyeShapeTypes.eyeTube).Add

        ' A gear type outside these four leaves the tube with its default name.
        Select Case lngBevelGearType
            Case Gear.BevelGearTypes.SkewBevelGear
                objGearShape.Name = My.Resources.IDS_SN_BEVEL_GEAR_SKEW

            Case Gear.BevelGearTypes.SpiralBevelGear
                objGearShape.Name = My.Resources.IDS_SN_BEVEL_GEAR_SPIRAL

            Case Gear.BevelGearTypes.StraightBevelGear
                objGearShape.Name = My.Resources.IDS_SN_BEVEL_GEAR_STRAIGHT

            Case Gear.BevelGearTypes.ZerolBevelGear
                objGearShape.Name = My.Resources.IDS_SN_BEVEL_GEAR_ZEROL

        End Select

        ' Binding the shape here lets the change-history step and SetBevelGearData below act on
        ' the new shape.
        objBevelGear = objGearShape

        'Position shape based on user-defined point
        icPosition.Shape = objGearShape

        'Ensure Position Component - 11 shows the anchor Position
        icPosition.SetAnchorPosition()
        ' Position comes from cGearPosition, not from the public fields, so cGearPosition must be
        ' set before Create is called; afterwards the fields mirror the placement that was
        ' applied.
        PosX = cGearPosition.PosX
        PosY = cGearPosition.PosY
        PosZ = cGearPosition.PosZ
        RotX = cGearPosition.RotX
        RotY = cGearPosition.RotY
        RotZ = cGearPosition.RotZ
        RotAngle = cGearPosition.RotAngle

        icPosition.PosX = PosX
        icPosition.PosY = PosY
        icPosition.PosZ = PosZ
        icPosition.RotX = RotX
        icPosition.RotY = RotY
        icPosition.RotZ = RotZ
        icPosition.RotAngle = RotAngle

        icPosition.SetShapePosition()

        ' The radius set last is kept and the other two are derived from it. If no radius setter
        ' was called, the flag is 0 and nothing is recomputed.
        Select Case fRadiusFlag
            Case RadiusType.Outside
            ' Pitch = outside / (1 + (2 / teeth) × cos(pitch angle)), using the tooth count and
            ' angle already in typBevelGearData rather than this object's fields. For example,
            ' outside 11, 20 teeth and angle 0 give 11 / 1.1 = 10.
            dblPitchRadius = (dblOutsideRadius / (1 + (2 / CShort(typBevelGearData.intNumberTeeth) * CDbl(Math.Cos(typBevelGearData.dblPitchAngle * Math.PI / 180)))))
            dblRootRadius = GearMod.CalculateBevelSizes(GearMod.GearDimensions.RootRadius)
            Case RadiusType.Pitch
            dblOutsideRadius = GearMod.CalculateBevelSizes(GearMod.GearDimensions.OutsideRadius)
            dblRootRadius = GearMod.CalculateBevelSizes(GearMod.GearDimensions.RootRadius)
            Case RadiusType.Root
            ' Pitch = root / (1 − (2 / teeth) × 1.25 × cos(pitch angle)). Root 8.75, 20 teeth and
            ' angle 0 give 8.75 / 0.875 = 10.
            dblPitchRadius = (dblRootRadius / (1 - (2 / CShort(typBevelGearData.intNumberTeeth) * 1.25 * CDbl(Math.Cos(typBevelGearData.dblPitchAngle * Math.PI / 180)))))
            dblOutsideRadius = GearMod.CalculateBevelSizes(GearMod.GearDimensions.OutsideRadius)
        End Select

        ' The shared record is refreshed from the fields, including the radii just derived, before
        ' the geometry is built.
        typBevelGearData.lngBevelGearType = lngBevelGearType
        typBevelGearData.dblGearThickness = dblGearThickness
        typBevelGearData.dblHoleRadius = dblHoleRadius
        typBevelGearData.dblOutsideRadius = dblOutsideRadius
        typBevelGearData.dblPitchRadius = dblPitchRadius
        typBevelGearData.dblRootRadius = dblRootRadius
        typBevelGearData.intNumberTeeth = intNumberTeeth
        typBevelGearData.lngToothProfile = lngToothProfile
        typBevelGearData.dblPressureAngle = dblPressureAngle
        typBevelGearData.bFilletTeeth = bFilletTeeth
        typBevelGearData.dblPitchAngle = dblPitchAngle
        typBevelGearData.dblSkewAngle = dblSkewAngle
        typBevelGearData.dblZerolAngle = dblZerolAngle

        ' The change-history component is added only when none exists, and its first field
        ' receives ClassID so the shape can be tied back to this class.
        If objBevelGear.Components(EyeShapeComponentTypes.eyeChangeHistoryComponent).count = 0 Then
            Dim objShapeHistComp As Object
            objShapeHistComp = objBevelGear.Components(EyeShapeComponentTypes.eyeChangeHistoryComponent).Add
            If Not objShapeHistComp Is Nothing Then
                objShapeHistComp.Variable(EyeAddOnComponentVariables.eyeAO_Field1).Value = ClassID
            End If
        End If

        ' Geometry is built before SetBevelGearData, which reads slot 4's evaluated value from an
        ' expression on the Shape1 size box.
        GearMod.CreateBevelGear(objGearShape)

        SetBevelGearData()

        GearMod.SetBehavior(objGearShape, ClassID)

        GearMod.SetDisplayText(My.Resources.IDS_SB_UPDATING_BEVEL_GEAR)

        ' The shape is updated first and then the page, so the new gear is redrawn.
        objBevelGear.Update()

        objPage.Update()

        icPosition = Nothing

        Create = objBevelGear

    End Function
    ''' <summary>
    ''' Converts a page length into the diameter unit used for storage, the reverse of the
    ''' conversion GetBevelGearData applies to data at version 321 or later.
    ''' </summary>
    Private Function UnitConversionWrapper(ByVal objPage As Object, ByVal datavalue As Double) As Double

        Dim utils As New ICAOCommon.UnitUtils

        UnitConversionWrapper = utils.ConvertUnits(objPage, datavalue, ICAOCommon.UnitUtils.ICUnit.ICUnitLength, ICAOCommon.UnitUtils.ICUnit.ICUnitDiameter)


    End Function

End Class
