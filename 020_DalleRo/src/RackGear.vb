' Models a rack gear as a box shape in a scene: its sizes and tooth settings live in private
' fields, which are written into the box component's variable set and read back from it. Create
' adds a new box under a parent's shape history, positions it from the shared cGearPosition, fills
' the shared typRackGearData, builds the gear and then writes the variables. DblClick edits an
' existing shape: it sets the shared application, page and edit globals, loads the shape's data
' through GetRackGearData, fills the dialog through SetUpForm and shows it modally. Delete removes
' the shape from its parent's history.
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Math
Imports ICAOCommon
Imports DordaTra
Imports DordaTra.EyeShapeComponentTypes
Imports DordaTra.EyePositionAndAnchorComponentVariables
Imports DordaTra.EyeShapeTypes

<Guid("FFC29DE7-1943-4DD6-95EC-7E4DC906C891"), _
 ClassInterface(ClassInterfaceType.None), _
 ProgId("DalleRo.RackGear")> _
Public Class RackGear

    ''' <summary>
    ''' The shape this object works on; Create sets it, GetRackGearData sets it only when the shape
    ''' has a box component, and DblClick clears it before returning.
    ''' </summary>
    Private objRackGear As Object
    Private dblRackThickness As Double
    Private dblRackLength As Double
    Private dblBaseHeight As Double
    Private intNumberTeeth As Short
    ''' <summary>
    ''' Holds a Gear.ToothProfiles value as a plain integer; SetUpForm also uses it directly as the
    ''' tooth profile combo box index.
    ''' </summary>
    Private lngToothProfile As Integer
    Private dblPressureAngle As Double
    Private bFilletTeeth As Boolean

    Public PosX, PosY, PosZ, RotX, RotY, RotZ, RotAngle As Double


    Public ReadOnly Property ClassID() As String
        Get
            ' Must match the Guid attribute on the class; Create passes this string to SetBehavior
            ' along with the new shape.
            ClassID = "{FFC29DE7-1943-4DD6-95EC-7E4DC906C891}"
        End Get
    End Property

    Public Property ICRackGear() As Object
        Get
            ICRackGear = objRackGear
        End Get
        Set(ByVal value As Object)
            objRackGear = value
        End Set
    End Property
    
    Public Property RackThickness() As Double
        Get
            RackThickness = dblRackThickness
        End Get
        Set(ByVal value As Double)
            dblRackThickness = value
        End Set
    End Property
    Public Property RackLength() As Double
        Get
            RackLength = dblRackLength
        End Get
        Set(ByVal value As Double)
            dblRackLength = value
        End Set
    End Property
    Public Property BaseHeight() As Double
        Get
            BaseHeight = dblBaseHeight
        End Get
        Set(ByVal value As Double)
            dblBaseHeight = value
        End Set
    End Property
    Public Property NumberOfTeeth() As Short
        Get
            NumberOfTeeth = intNumberTeeth
        End Get
        Set(ByVal value As Short)
            intNumberTeeth = value
        End Set
    End Property
    Public Property ToothProfile() As Gear.ToothProfiles
        Get
            ToothProfile = lngToothProfile
        End Get
        Set(ByVal value As Gear.ToothProfiles)
            lngToothProfile = value
        End Set
    End Property
    Public Property PressureAngle() As Double
        Get
            PressureAngle = dblPressureAngle
        End Get
        Set(ByVal value As Double)
            dblPressureAngle = value
        End Set
    End Property
    Public Property FilletTeeth() As Boolean
        Get
            FilletTeeth = bFilletTeeth
        End Get
        Set(ByVal value As Boolean)
            bFilletTeeth = value
        End Set
    End Property


    ''' <summary>
    ''' Needs objRackGear to be set; it finds the shape's parent and removes the shape from the
    ''' Shapes collection of that parent's history.
    ''' </summary>
    Public Sub Delete()
        Dim objSceneUtils As New SceneUtils
        Dim objParent As Object

        objParent = objSceneUtils.GetShapeParent(objRackGear)
        objSceneUtils.GetShapeHistory(objParent).Shapes.Remove(objRackGear)

    End Sub

    Public Sub DblClick(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
        Dim objSceneUtils As New SceneUtils
        
        ' The order matters: objPage must be set before GetRackGearData, because its unit
        ' conversions take the page as an argument.
        Try
            Call ICSystemUtils.SetUiCulture()

            objApp = objShape.Application
            objPage = objApp.ActivePage
            bEditingGear = True

            cGearPosition = New ICPosition
            Call cGearPosition.GetPositionFromShape(objShape)

            objEditShape = objShape
            objDropParent = objSceneUtils.GetShapeParent(objShape)

            Call GetRackGearData(objShape)
            Call SetUpForm()

            objSceneUtils = Nothing

            ' ShowDialog blocks until the dialog closes. After it closes, or after an error has
            ' been shown in a message box, objRackGear is cleared and CleanupObjects runs in both
            ' cases.
            m_objForm.ShowDialog()

        Catch Exc As Exception
            MsgBox(Exc.Message, MsgBoxStyle.Exclamation)
        End Try

        objRackGear = Nothing
        objShape = Nothing

        Call CleanupObjects()

    End Sub

    ''' <summary>
    ''' Uses the first variable set of the box component and adds one only when none exists, so
    ''' repeated calls overwrite the same set. Slots 0 to 2 are expressions bound to the box size,
    ''' so the stored sizes follow the box itself, not these fields. Slots 3 to 6 are plain value
    ''' copies.
    ''' </summary>
    Private Sub SetRackGearData()
        Dim objVariables As Object

        If objRackGear.Components(BoxComponent).count = 0 Then
            objVariables = objRackGear.Components(BoxComponent).Add
        Else
            objVariables = objRackGear.Components(BoxComponent).Item(1)
        End If

        ' The value 521 marks the stored sizes as meters (the box's size, as the expressions below
        ' give it). GetRackGearData reads it back: at 521 or above the sizes are read as meters,
        ' below 521 as inches, and both are converted to millimeters.
        objVariables.Variable(1, 20S).Value = 521S
        objVariables.Variable(1, 0S).Expression = "Shape1\SizeBox\Height"
        objVariables.Variable(1, 1S).Expression = "Shape1\SizeBox\Length"
        objVariables.Variable(1, 2S).Expression = "Shape1\SizeBox\Width"

        objVariables.Variable(1, 3S).Value = intNumberTeeth
        objVariables.Variable(1, 4S).Value = lngToothProfile
        objVariables.Variable(1, 5S).Value = dblPressureAngle
        ' CShort(True) is -1, so Abs gives 1; False gives 0. The fillet flag is therefore stored
        ' as 1 or 0.
        objVariables.Variable(1, 6S).Value = Abs(CShort(bFilletTeeth))

    End Sub

    ''' <summary>
    ''' When the shape has no box component nothing is read, and the fields and objRackGear keep
    ''' their earlier values. Slots 0 to 2 are converted to millimeters through objPage, so the
    ''' caller must set objPage first.
    ''' </summary>
    Public Sub GetRackGearData(ByVal objShape As Object)
        Dim intShapeVersion As Integer
        Dim objVariables As Object
        Dim objPosition As Object
        Dim objConvertUnits As New UnitUtils

        If objShape.Components(BoxComponent).count <> 0 Then

            objRackGear = objShape
            objVariables = objShape.Components(BoxComponent).Item(1)

            intShapeVersion = objVariables.Variable(1, 20S).Value

            ' The marker in slot 20 picks the source unit. For example, a shape stored with marker
            ' 500 takes the inch branch, while one written by SetRackGearData (marker 521) takes
            ' the meter branch.
            If intShapeVersion >= 521 Then
                dblRackThickness = objConvertUnits.ConvertUnits(objPage, objVariables.Variable(1, 0S).Value, UnitUtils.ICUnit.icMeters, UnitUtils.ICUnit.icMM)
                dblRackLength = objConvertUnits.ConvertUnits(objPage, objVariables.Variable(1, 1S).Value, UnitUtils.ICUnit.icMeters, UnitUtils.ICUnit.icMM)
                dblBaseHeight = objConvertUnits.ConvertUnits(objPage, objVariables.Variable(1, 2S).Value, UnitUtils.ICUnit.icMeters, UnitUtils.ICUnit.icMM)
            ElseIf intShapeVersion < 521 Then
                dblRackThickness = objConvertUnits.ConvertUnits(objPage, objVariables.Variable(1, 0S).Value, UnitUtils.ICUnit.icInches, UnitUtils.ICUnit.icMM)
                dblRackLength = objConvertUnits.ConvertUnits(objPage, objVariables.Variable(1, 1S).Value, UnitUtils.ICUnit.icInches, UnitUtils.ICUnit.icMM)
                dblBaseHeight = objConvertUnits.ConvertUnits(objPage, objVariables.Variable(1, 2S).Value, UnitUtils.ICUnit.icInches, UnitUtils.ICUnit.icMM)
            End If

            intNumberTeeth = objVariables.Variable(1, 3S).Value
            lngToothProfile = objVariables.Variable(1, 4S).Value
            dblPressureAngle = objVariables.Variable(1, 5S).Value
            ' Any nonzero stored value converts to True, so the 1 written by SetRackGearData reads
            ' back as True.
            bFilletTeeth = objVariables.Variable(1, 6S).Value

            ' Reads the position and rotation from the first variable set of the position and
            ' anchor component, which is expected to exist on the shape.
            objPosition = objRackGear.Components(PositionAndAnchorComponent).Item(1)
            PosX = objPosition.Variable(PositionVariableX).Value
            PosY = objPosition.Variable(PositionVariableY).Value
            PosZ = objPosition.Variable(PositionVariableZ).Value
            RotX = objPosition.Variable(PositionVariableAxisX).Value
            RotY = objPosition.Variable(PositionVariableAxisY).Value
            RotZ = objPosition.Variable(PositionVariableAxisZ).Value
            RotAngle = objPosition.Variable(PositionVariableAngle).Value

            ' Save original gear data
            objOldGear = objShape
            lngOldTab = 4

            ' typOldRackGearData keeps the values exactly as loaded, separate from the
            ' typRackGearData copy that SetUpForm fills for the dialog.
            typOldRackGearData.dblRackThickness = dblRackThickness
            typOldRackGearData.dblRackLength = dblRackLength
            typOldRackGearData.dblBaseHeight = dblBaseHeight
            typOldRackGearData.intNumberTeeth = intNumberTeeth
            typOldRackGearData.lngToothProfile = lngToothProfile
            typOldRackGearData.dblPressureAngle = dblPressureAngle
            typOldRackGearData.bFilletTeeth = bFilletTeeth

        End If

        objConvertUnits = Nothing

    End Sub

    ''' <summary>
    ''' Creates a new form on each call. bInitializing stays True only while the fields, tab, combo
    ''' box, check box and picture are being filled.
    ''' </summary>
    Private Sub SetUpForm()

        m_objForm = New UIForm
        m_objForm.InitializeServers()

        bInitializing = True

        typRackGearData.dblRackThickness = dblRackThickness
        typRackGearData.dblRackLength = dblRackLength
        typRackGearData.dblBaseHeight = dblBaseHeight
        typRackGearData.intNumberTeeth = intNumberTeeth
        typRackGearData.lngToothProfile = lngToothProfile
        typRackGearData.dblPressureAngle = dblPressureAngle
        typRackGearData.bFilletTeeth = bFilletTeeth

        ' Since all displays are enabled, we can just change the tab page to the current gear type.
        m_objForm.ctlTab.SelectedIndex = TabIndices.Rack

        Call m_objForm.SetFieldValue(FIELD_RACKGEAR_THICKNESS, typRackGearData.dblRackThickness)
        Call m_objForm.SetFieldValue(FIELD_RACKGEAR_LENGTH, typRackGearData.dblRackLength)
        Call m_objForm.SetFieldValue(FIELD_RACKGEAR_BASEHEIGHT, typRackGearData.dblBaseHeight)
        Call m_objForm.SetFieldValue(FIELD_RACKGEAR_NUMBERTEETH, typRackGearData.intNumberTeeth)
        ' The profile value is used directly as the index, so the ToothProfiles values must line
        ' up with the order of the combo box items.
        m_objForm.cboRackToothProfile.SelectedIndex = typRackGearData.lngToothProfile
        Call m_objForm.SetFieldValue(FIELD_RACKGEAR_PRESSUREANGLE, typRackGearData.dblPressureAngle)
        ' True becomes CheckState 1 (Checked) and False becomes 0 (Unchecked), following the same
        ' Abs/CShort conversion as SetRackGearData.
        m_objForm.chkRackFilletTeeth.CheckState = Abs(CShort(typRackGearData.bFilletTeeth))

        Call LoadGearPicture(TabIndices.Rack)

        bInitializing = False

    End Sub

    ''' <summary>
    ''' Uses the private fields as they stand, so the properties should be set before calling.
    ''' cGearPosition must already hold the target placement, and objPage must be set for the final
    ''' update.
    ''' </summary>
    Public Function Create(ByVal objParent As Object) As Object
        Dim objShape As Object

        Dim objPosition As New ICPosition
        Dim objSceneUtils As New SceneUtils

        Call SetDisplayText(My.Resources.IDS_SB_CREATING_RACK_GEAR)

        ' The new box is added to the history of the given parent, which is the same lookup Delete
        ' uses later to remove it.
        objShape = objSceneUtils.GetShapeHistory(objParent).Shapes(icBoxShape).Add
        objShape.Name = My.Resources.IDS_SN_RACK_GEAR
        objRackGear = objShape

        objPosition.Shape = objShape
        Call objPosition.SetAnchorPosition()

        ' The position is copied from the shared cGearPosition into this object's public fields
        ' and then onto the new shape before it is placed.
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
        Call objPosition.SetShapePosition()

        ' typRackGearData is filled from the fields before CreateRackGear is called with the new
        ' shape.
        typRackGearData.dblRackThickness = dblRackThickness
        typRackGearData.dblRackLength = dblRackLength
        typRackGearData.dblBaseHeight = dblBaseHeight
        typRackGearData.intNumberTeeth = intNumberTeeth
        typRackGearData.lngToothProfile = lngToothProfile
        typRackGearData.dblPressureAngle = dblPressureAngle
        typRackGearData.bFilletTeeth = bFilletTeeth

        Call CreateRackGear(objShape)
        ' Runs after CreateRackGear and writes into objRackGear, which was set to the new shape
        ' above; SetBehavior then receives this class's ClassID.
        Call SetRackGearData()
        Call SetBehavior(objShape, ClassID)

        Call SetDisplayText(My.Resources.IDS_SB_UPDATING_RACK_GEAR)
        ' The shape is updated first and then the page, before the shape is returned to the
        ' caller.
        objRackGear.Update
        objPage.Update

        objPosition = Nothing

        Create = objRackGear

    End Function

End Class
