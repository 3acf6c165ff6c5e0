' Wraps one worm-gear shape in a 3D scene, keeping its dimensions in millimetres and its position
' and rotation in this object and in the module-level state that the gear dialog shares. Editing
' starts at DblClick, which records the shape's position and parent and calls GetWormData to fill
' the fields from the shape's user-variable cells. It then calls SetUpForm to copy them into
' typWormData and the form before showing the dialog modally. Create builds a new shape under a
' parent from the stored cGearPosition and writes the cells back through SetWormData. Delete
' removes the wrapped shape from its parent's shape history.
Option Strict Off
Option Explicit On
''' <summary>
''' Registered for COM with a fixed GUID, and ClassID returns that same GUID in braces, so the
''' behavior attached in Create names this class.
''' </summary>
<System.Runtime.InteropServices.Guid("295FA61D-A48C-4BB3-8DFC-7C5BFC0A323E"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("DalleRo.Worm")> Public Class Worm

    ''' <summary>
    ''' The scene shape being edited or created. GetWormData, Create and the ICWorm setter assign
    ''' it, and DblClick sets it to Nothing once the dialog closes.
    ''' </summary>
    Private objWorm As Object 'Reference to Worm
    Private dblWormLength As Double
    Private dblShaftLength As Double
    Private dblOutsideRadius As Double
    Private dblPitchRadius As Double
    Private dblRootRadius As Double
    Private intNumberCoils As Short
    Private dblPressureAngle As Double
    ''' <summary>
    ''' Records which radius setter ran last, and Create derives the pitch radius from that radius.
    ''' Until a setter runs it holds 0, which matches no enum member.
    ''' </summary>
    Private fRadiusFlag As RadiusType
    ''' <summary>
    ''' Position and rotation of the shape, read from its position component in GetWormData or
    ''' copied from cGearPosition in Create.
    ''' </summary>
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double

    Private Enum RadiusType
        Outside = 1
        Pitch = 2
        Root = 3
    End Enum

    Public ReadOnly Property ClassID() As String
        Get
            ClassID = "{" & "295FA61D-A48C-4BB3-8DFC-7C5BFC0A323E" & "}"
        End Get
    End Property

    Public Property ICWorm() As Object
        Get
            ICWorm = objWorm
        End Get
        Set(ByVal Value As Object)
            objWorm = Value
        End Set
    End Property

    Public Property WormLength() As Double
        Get
            WormLength = dblWormLength
        End Get
        Set(ByVal Value As Double)
            dblWormLength = Value
        End Set
    End Property

    Public Property ShaftLength() As Double
        Get
            ShaftLength = dblShaftLength
        End Get
        Set(ByVal Value As Double)
            dblShaftLength = Value
        End Set
    End Property

    Public Property OutsideRadius() As Double
        Get
            OutsideRadius = dblOutsideRadius
        End Get
        Set(ByVal Value As Double)
            dblOutsideRadius = Value
            ' Marks the outside radius as the one Create uses to derive the pitch radius. The
            ' other radius setters overwrite this mark, so the last one set wins.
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

    Public Property NumberOfCoils() As Short
        Get
            NumberOfCoils = intNumberCoils
        End Get
        Set(ByVal Value As Short)
            intNumberCoils = Value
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

    ''' <summary>
    ''' The parent is looked up from the shape itself, so objWorm must already be set by
    ''' GetWormData, Create or ICWorm.
    ''' </summary>
    Public Sub Delete()
        Dim objSceneUtils As New ICAOCommon.SceneUtils

        With objSceneUtils
            Dim objParent As Object = .GetShapeParent(objWorm)

            'Remove the Worm from Interpart Relation
            .GetShapeHistory(objParent).Shapes.Remove(objWorm)
        End With
    End Sub

    ''' <summary>
    ''' Handles a double-click on an existing worm shape. The order matters: GetWormData converts
    ''' units against objPage, so objPage must be set first, and SetUpForm reads the fields that
    ''' GetWormData fills.
    ''' </summary>
    Public Sub DblClick(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
        Dim objSceneUtils As New ICAOCommon.SceneUtils

        ' Any error, including one raised while the dialog is open, is shown in a message box. The
        ' cleanup below still runs.
        Try
            ICAOCommon.ICSystemUtils.SetUiCulture()

            'Trap object and application
            objApp = objShape.Application
            objPage = objApp.ActivePage

            'Set Flag
            bEditingGear = True
            ' Create later reads its position from cGearPosition, so capturing it here lets the
            ' dialog rebuild the shape in place.
            cGearPosition = New ICAOCommon.ICPosition
            cGearPosition.GetPositionFromShape(objShape)
            objEditShape = objShape

            'Save the Drop Shapes Parent
            objDropParent = objSceneUtils.GetShapeParent(objShape)

            'Read all the Part data and insert into the form
            GetWormData(objShape)
            SetUpForm()
            ' Released before the modal dialog, because the rest of the method does not use it.
            objSceneUtils = Nothing
            m_objForm.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        ' Runs whether or not an error was shown, so this object never keeps the edited shape
        ' after the dialog closes.
        objWorm = Nothing
        objShape = Nothing

        'Clean up and end
        GearMod.CleanupObjects()
    End Sub

    ''' <summary>
    ''' Stores the worm in the shape's first user-variable component, adding one if none exists.
    ''' Cells 0 to 4 get live expressions and cells 5 and 6 get fixed values.
    ''' </summary>
    Private Sub SetWormData()
        Dim objComp As Object

        'Add a Intercontrol connection
        If objWorm.Components(DordaTra.EyeShapeComponentTypes.eyeUserVariables).count = 0 Then
            objComp = objWorm.Components(DordaTra.EyeShapeComponentTypes.eyeUserVariables).Add
        Else
            objComp = objWorm.Components(DordaTra.EyeShapeComponentTypes.eyeUserVariables).Item(1)
        End If

        ' Cell 20 marks the stored lengths as metres. GetWormData takes the metre branch for any
        ' value of 421 or more, so shapes written here read back that way.
        objComp.Variable(1, 20S).Value = 421S
        objComp.Variable(1, 0S).Expression = "Shape1\SizeBox\Width"
        objComp.Variable(1, 1S).Expression = "Shape4\SizeBox\Height"
        ' With Number[3] as the pitch radius and Number[5] as the coil count, these inverse
        ' Create's formulas. For example, a pitch radius of 10 with 2 coils gives outside 10 +
        ' 20/3.4 ≈ 15.88 here, and root 10 − 25/3.4 ≈ 2.65 two lines below.
        objComp.Variable(1, 2S).Expression = "Variable\Number[3] + (1 / ((Variable\Number[5] + 1.4) / (2 * Variable\Number[3])))"
        objComp.Variable(1, 3S).Expression = "Shape1\SizeBox\Length / 2"
        objComp.Variable(1, 4S).Expression = "Variable\Number[3] - (1.25 / ((Variable\Number[5] + 1.4) / (2 * Variable\Number[3])))"
        ' Coils and pressure angle are stored as values rather than expressions, so the shape
        ' keeps them unchanged until the next save.
        objComp.Variable(1, 5S).Value = intNumberCoils
        objComp.Variable(1, 6S).Value = dblPressureAngle
    End Sub

    ''' <summary>
    ''' Does nothing unless the shape already has a user-variable component, so objWorm and the
    ''' fields keep their previous values for other shapes.
    ''' </summary>
    Public Sub GetWormData(ByVal objShape As Object)
        Dim objComp As Object, objPos As Object, intType As Integer
        Dim objUnitUtils As New ICAOCommon.UnitUtils

        'Get the reference to the Component
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeUserVariables).count <> 0 Then
            'Set Worm data
            objWorm = objShape
            objComp = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeUserVariables).Item(1)
            ' Cell 20 selects the unit of the stored lengths. Below 421 they are converted from
            ' inches to millimetres, otherwise from metres.
            intType = objComp.Variable(1, 20S).Value
            If intType < 421 Then
                dblWormLength = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 0S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitIn, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
                dblShaftLength = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 1S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitIn, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
                dblOutsideRadius = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 2S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitIn, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
                dblPitchRadius = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 3S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitIn, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
                dblRootRadius = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 4S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitIn, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
            ElseIf intType >= 421 Then
                dblWormLength = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 0S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitM, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
                dblShaftLength = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 1S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitM, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
                dblOutsideRadius = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 2S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitM, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
                dblPitchRadius = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 3S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitM, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
                dblRootRadius = objUnitUtils.ConvertUnits(objPage, objComp.Variable(1, 4S).Value, ICAOCommon.UnitUtils.ICUnit.ICUnitM, ICAOCommon.UnitUtils.ICUnit.ICUnitMM)
            End If
            ' Coils and pressure angle are read without unit conversion in both branches.
            intNumberCoils = objComp.Variable(1, 5S).Value
            dblPressureAngle = objComp.Variable(1, 6S).Value

            ' Reads the first position-and-anchor component, and assumes it exists whenever user
            ' variables do.
            objPos = objWorm.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
            PosX = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePAAPositionX).Value
            PosY = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePAAPositionY).Value
            PosZ = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePAAPositionZ).Value
            RotX = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePAARotateX).Value
            RotY = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePAARotateY).Value
            RotZ = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePAARotateZ).Value
            RotAngle = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePAARotateAngle).Value

            'Copy over old objects
            objOldGear = objShape
            ' Snapshot of the values as loaded, kept in typOldWormData alongside the shape and tab
            ' 3, separate from the working copy that SetUpForm fills.
            lngOldTab = 3
            typOldWormData.dblWormLength = dblWormLength
            typOldWormData.dblShaftLength = dblShaftLength
            typOldWormData.dblOutsideRadius = dblOutsideRadius
            typOldWormData.dblPitchRadius = dblPitchRadius
            typOldWormData.dblRootRadius = dblRootRadius
            typOldWormData.intNumberCoils = intNumberCoils
            typOldWormData.dblPressureAngle = dblPressureAngle
        End If
        objUnitUtils = Nothing
    End Sub

    ''' <summary>
    ''' Must run after GetWormData, because it copies the current fields into typWormData and then
    ''' into the form's attach-point boxes.
    ''' </summary>
    Private Sub SetUpForm()

        'Create new Dialog
        m_objForm = New UIForm
        m_objForm.InitializeServers()
        ' Stays True while the boxes are filled and the picture loads, and is reset only at the
        ' end.
        bInitializing = True

        'Initialize the Form Type
        typWormData.dblWormLength = dblWormLength
        typWormData.dblShaftLength = dblShaftLength
        typWormData.dblOutsideRadius = dblOutsideRadius
        typWormData.dblPitchRadius = dblPitchRadius
        typWormData.dblRootRadius = dblRootRadius
        typWormData.intNumberCoils = intNumberCoils
        typWormData.dblPressureAngle = dblPressureAngle

        'Show the Tab
        m_objForm.ctlTab.SelectedIndex = TabIndices.Worm

        'Put the data in the boxes
        m_objForm.SetFieldValue(AttachPoints.Worm_Length, typWormData.dblWormLength)
        m_objForm.SetFieldValue(AttachPoints.Shaft_Length, typWormData.dblShaftLength)
        ' Always selects entry 1 of the radius-type list, whichever radius was set last.
        m_objForm.cboWormRadiusType.SelectedIndex = 1
        m_objForm.SetFieldValue(AttachPoints.Outside_Radius, typWormData.dblOutsideRadius)
        m_objForm.SetFieldValue(AttachPoints.Root_Radius, typWormData.dblRootRadius)
        m_objForm.SetFieldValue(AttachPoints.Pitch_Radius, typWormData.dblPitchRadius)
        m_objForm.SetFieldValue(AttachPoints.Num_Coils, typWormData.intNumberCoils)
        m_objForm.SetFieldValue(AttachPoints.Pres_Angle, typWormData.dblPressureAngle)
        'Load the picture
        LoadGearPicture(TabIndices.Worm)
        bInitializing = False
    End Sub

    ''' <summary>
    ''' Requires cGearPosition to hold a position, because the new shape is placed from it rather
    ''' than from the parent. It returns the created shape.
    ''' </summary>
    Public Function Create(ByVal objParent As Object) As Object
        ' This local shadows the field, so Me.objWorm is assigned explicitly; SetWormData and the
        ' final Update work through the field.
        Dim objWorm As Object
        Dim cPos As New ICAOCommon.ICPosition
        Dim objSceneUtils As New ICAOCommon.SceneUtils

        'Set the Display Text
        SetDisplayText(My.Resources.IDS_SB_CREATING_WORM)

        'Create the Worm Shape
        objWorm = objSceneUtils.GetShapeHistory(objParent).Shapes(DordaTra.EyeShapeTypes.eyeBinaryShape).Add
        objWorm.Name = My.Resources.IDS_SN_WORM
        Me.objWorm = objWorm

        'Take the position x, y, z and put into ICPosition class
        cPos.Shape = objWorm
        ' The anchor is set before the position and rotation are applied.
        cPos.SetAnchorPosition()

        'Get the position and rotation of the parent and create the new shape
        PosX = cGearPosition.PosX
        PosY = cGearPosition.PosY
        PosZ = cGearPosition.PosZ
        RotX = cGearPosition.RotX
        RotY = cGearPosition.RotY
        RotZ = cGearPosition.RotZ
        RotAngle = cGearPosition.RotAngle

        cPos.PosX = PosX
        cPos.PosY = PosY
        cPos.PosZ = PosZ
        cPos.RotX = RotX
        cPos.RotY = RotY
        cPos.RotZ = RotZ
        cPos.RotAngle = RotAngle

        cPos.SetShapePosition()

        ' For Pitch, or when no radius setter has run, the stored pitch radius is kept as is.
        Select Case fRadiusFlag
            Case RadiusType.Outside
                ' With k = (coils + 1.4) / 2, pitch = outside·k/(k+1). For example, 2 coils give k
                ' = 1.7, so an outside radius of 10 gives a pitch radius of about 6.30.
                dblPitchRadius = dblOutsideRadius * (intNumberCoils + 1.4) / 2 / ((intNumberCoils + 1.4) / 2 + 1)
            Case RadiusType.Root
                ' Here pitch = root·k/(k−1.25). With 2 coils and a root radius of 10, that gives
                ' 10·1.7/0.45 ≈ 37.78.
                dblPitchRadius = dblRootRadius * (intNumberCoils + 1.4) / 2 / ((intNumberCoils + 1.4) / 2 - 1.25)
        End Select

        typWormData.dblWormLength = dblWormLength
        typWormData.dblShaftLength = dblShaftLength
        typWormData.dblOutsideRadius = dblOutsideRadius
        typWormData.dblPitchRadius = dblPitchRadius
        typWormData.dblRootRadius = dblRootRadius
        typWormData.intNumberCoils = intNumberCoils
        typWormData.dblPressureAngle = dblPressureAngle

        ' Attaches the behavior under this class's ID before the geometry is built and the cells
        ' are written.
        SetBehavior(objWorm, ClassID)

        ' Builds the geometry from typWormData, so typWormData is filled first.
        CreateWorm_New(objWorm)

        SetWormData()

        'Set the Display Text
        SetDisplayText(My.Resources.IDS_SB_UPDATING_WORM)

        ' Updates the shape and then the page, so the new cell expressions take effect.
        Me.objWorm.Update()
        objPage.Update()

        'Clean up and return
        cPos = Nothing
        Create = Me.objWorm
    End Function
End Class
