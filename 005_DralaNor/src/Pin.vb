' Builds, reloads, edits and removes a pin fastener shape in the active scene, and is exposed to
' COM under the Guid and ProgId on the class. Create reads the size, length, type, material and
' position fields and takes dimensions from a fastener standard table. It then adds and positions
' a shape, passes page-unit dimensions to the type-specific Pins builder, and writes a data
' component that GetPinData can later read back into the same fields. objPin is the shared shape
' handle: Create, GetPinData and ICPin set it, and Delete and SetPinData act on it. DblClick
' routes editing through the shared edit dispatcher and then clears that handle.
Imports System.Runtime.InteropServices
Imports DordaTra

Imports ICAOStandard
Imports ICAOCommon

''' <summary>
''' The Guid and ProgId fix the COM identity under which this class is registered and created.
''' </summary>
<Guid("2910F2C1-7351-4324-8298-0D8266390F8F"), ClassInterface(ClassInterfaceType.None), ProgId("DralaNor.Pin")> _
Public Class Pin

    ' private data

    Private dblNominalSize As Double = 0.25
    ''' <summary>
    ''' Also in inches and converted the same way. The unconverted value is what is stored in the
    ''' data component and passed to the naming routine.
    ''' </summary>
    Private dblLength As Double = 1.0
    ''' <summary>
    ''' Stored as Integer, so the PinType property accepts any enum value. A value that matches no
    ''' Case in Create gets no geometry.
    ''' </summary>
    Private lngPinType As Integer = Fastener.PinTypes.Parallel
    ''' <summary>
    ''' Scratch position record. SetPositionInfo fills it from the public fields, and
    ''' ResetPositionInfo zeroes it.
    ''' </summary>
    Private tPinPosition As Globals_Renamed.typShapeOrientation
    Private objPin As Object
    ''' <summary>
    ''' Besides being stored with the shape, the material name decides the surface finish that
    ''' Create applies.
    ''' </summary>
    Private strMaterialName As String = My.Resources.IDS_DG_CBO_MATERIAL_STAINLESS_STEEL

    ' Public properties

    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double
    ''' <summary>
    ''' Chooses the English or metric standard in Create and is saved as unit code 1 or 2 by
    ''' SetPinData.
    ''' </summary>
    Public Metric As Boolean = False

    Public Property Material() As String
        Get
            Return strMaterialName
        End Get

        Set(ByVal Value As String)
            strMaterialName = Value
        End Set
    End Property


    Public Property NominalSize() As Double
        'Sets or gets the NominalSize of the pin
        Get
            Return dblNominalSize
        End Get

        Set(ByVal Value As Double)
            dblNominalSize = Value
        End Set
    End Property

    Public Property Length() As Double
        'Sets or gets the Length of the pin
        Get
            Return dblLength
        End Get

        Set(ByVal Value As Double)
            dblLength = Value
        End Set
    End Property

    Public Property PinType() As Fastener.PinTypes
        'Sets or gets the PinType of the pin
        Get
            Return lngPinType
        End Get

        Set(ByVal Value As Fastener.PinTypes)
            lngPinType = Value
        End Set
    End Property

    ''' <summary>
    ''' Gives direct access to the shape handle. Setting it lets Delete act on a shape that this
    ''' instance did not create or load.
    ''' </summary>
    Public Property ICPin() As Object
        Get
            Return objPin
        End Get
        Set(ByVal value As Object)
            objPin = value
        End Set
    End Property

    ''' <summary>
    ''' Attached to the new shape by Utils.SetBehavior at the end of Create.
    ''' </summary>
    Public ReadOnly Property ClassID() As String
        Get
            Return GetClassID(Fastener.ClassCodes.rcPin)
        End Get
    End Property

    ''' <summary>
    ''' Must run before Shapes.SetPosition, which reads the position from tPinPosition rather than
    ''' from the public fields.
    ''' </summary>
    Private Sub SetPositionInfo()
        tPinPosition.dblXPos = PosX
        tPinPosition.dblYPos = PosY
        tPinPosition.dblZpos = PosZ
        tPinPosition.dblXRot = RotX
        tPinPosition.dblYRot = RotY
        tPinPosition.dblZRot = RotZ
        tPinPosition.dblRotAngle = RotAngle
    End Sub

    ''' <summary>
    ''' Runs right after the shape is placed, so every type-specific builder below receives an
    ''' all-zero tPinPosition.
    ''' </summary>
    Private Sub ResetPositionInfo()
        tPinPosition.dblXPos = 0
        tPinPosition.dblYPos = 0
        tPinPosition.dblZpos = 0
        tPinPosition.dblXRot = 0
        tPinPosition.dblYRot = 0
        tPinPosition.dblZRot = 0
        tPinPosition.dblRotAngle = 0
    End Sub

    ''' <summary>
    ''' Returns the new shape, which is also kept in objPin. objParent must expose
    ''' Application.ActivePage and be accepted by GetShapeHistory.
    ''' </summary>
    Public Function Create(ByVal objParent As Object) As Object
        Dim objStd As New ICAOStandard.FastenerStandards
        Dim dblRadius As Double
        Dim dblPageLength As Double
        Dim dblHeadHt As Double
        Dim dblSlitWidth As Double
        Dim dblSlitLength As Double
        Dim dblOverHang As Double
        Dim dblUnderHang As Double
        Dim dblMajorDiameter As Double
        Dim objShapeHistory As Object
        Dim objPinToCreate As Object
        Dim sms As New SceneUtils

        If Metric = False Then
            objStd.StandardType = FastenerStandards.StandardSystem.ksEnglish
        Else
            objStd.StandardType = FastenerStandards.StandardSystem.ksMetric
        End If

        objStd.FastenerObject = Fastener.ClassCodes.rcPin
        objStd.NominalSize = dblNominalSize

        'convert the nominal size of the pin from inches to document's units
        dblRadius = InchesToPageUnits(dblNominalSize)

        'get a reference to the Page object to avoid multiple lookups
        objPage = objParent.Application.ActivePage

        'set text on command button
        SetDisplayText(My.Resources.IDS_SB_CREATING_PIN)

        'set variables with same name as properties, to be used in the creation routines
        SetPositionInfo()

        'call the generic creation function and create the pin
        objShapeHistory = sms.GetShapeHistory(objParent)

        ' The handle is stored at once because SetPinData, called after the geometry is built,
        ' writes through objPin.
        objPinToCreate = objShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeFast).Add
        objPinToCreate.Name = My.Resources.IDS_SN_PIN
        objPin = objPinToCreate

        'Set the pin position
        Shapes.SetPosition(objPinToCreate, tPinPosition)

        'Set the position based on the original position to return to
        ResetPositionInfo()

        ' Worked out once from the Material property before the branch, then applied by each
        ' branch after its geometry exists.
        Dim surfaceFinish As Short = Utils.GetSurfaceFinishFromMaterialName(Material)

        ' There is no Case Else. For any other value, the shape keeps its name and position and
        ' still receives data and behavior, but no builder runs.
        Select Case lngPinType
            Case Fastener.PinTypes.Parallel
                objStd.ObjectType = Fastener.PinTypes.Parallel
                objStd.SetDimensionsTable()

                ' Table values come back in inches and are converted on the next line, just as
                ' every other dimension in the branches below is.
                dblHeadHt = objStd.GetDimension(1S)
                dblHeadHt = InchesToPageUnits(dblHeadHt)
                dblPageLength = InchesToPageUnits(dblLength)

                Shapes.SetNamingConvention(objPinToCreate, dblLength, dblNominalSize, _
                                    My.Resources.IDS_SN_PIN_PARALLEL, Metric)

                ' The 20 is passed through unchanged.
                Pins.CreateParallel(objPinToCreate, dblRadius, dblPageLength, dblHeadHt, 20, tPinPosition)

                Utils.SetSurfaceFinish(objPinToCreate, surfaceFinish)

            Case Fastener.PinTypes.Cotter
                objStd.ObjectType = Fastener.PinTypes.Cotter
                objStd.SetDimensionsTable()

                dblSlitWidth = objStd.GetDimension(4S)
                dblSlitLength = objStd.GetDimension(5S)

                dblSlitWidth = InchesToPageUnits(dblSlitWidth)
                dblSlitLength = InchesToPageUnits(dblSlitLength)
                dblPageLength = InchesToPageUnits(dblLength)

                Shapes.SetNamingConvention(objPinToCreate, dblLength, dblNominalSize, _
                                    My.Resources.IDS_SN_PIN_COTTER, Metric)

                Pins.CreateCotter(objPinToCreate, dblRadius, dblSlitWidth, dblPageLength, dblSlitLength, tPinPosition)

                Utils.SetSurfaceFinish(objPinToCreate, surfaceFinish)

            Case Fastener.PinTypes.Taper
                objStd.ObjectType = Fastener.PinTypes.Taper
                objStd.SetDimensionsTable()

                dblSlitWidth = objStd.GetDimension(2S)
                dblHeadHt = objStd.GetDimension(3S)
                dblSlitWidth = InchesToPageUnits(dblSlitWidth)
                dblHeadHt = InchesToPageUnits(dblHeadHt)
                dblPageLength = InchesToPageUnits(dblLength)

                Shapes.SetNamingConvention(objPinToCreate, dblLength, dblNominalSize, _
                                            My.Resources.IDS_SN_PIN_TAPER, Metric)

                Pins.CreateTaper(objPinToCreate, dblRadius, dblPageLength, dblSlitWidth, dblHeadHt, tPinPosition)

                Utils.SetSurfaceFinish(objPinToCreate, surfaceFinish)

            Case Fastener.PinTypes.SpringTension
                objStd.ObjectType = Fastener.PinTypes.SpringTension
                objStd.SetDimensionsTable()

                ' For this type the radius comes from table dimension 6. It replaces the radius
                ' derived from the nominal size at the top of Create.
                dblRadius = objStd.GetDimension(6S)
                dblOverHang = objStd.GetDimension(7S)
                dblHeadHt = objStd.GetDimension(1S)
                dblUnderHang = objStd.GetDimension(8S)

                dblRadius = InchesToPageUnits(dblRadius)
                dblOverHang = InchesToPageUnits(dblOverHang)
                dblHeadHt = InchesToPageUnits(dblHeadHt)
                dblUnderHang = InchesToPageUnits(dblUnderHang)
                dblPageLength = InchesToPageUnits(dblLength)

                Shapes.SetNamingConvention(objPinToCreate, dblLength, dblNominalSize, _
                                            My.Resources.IDS_SN_PIN_SPRING, Metric)

                Pins.CreateSpring(objPinToCreate, dblRadius, dblOverHang, dblHeadHt, dblUnderHang, dblPageLength, tPinPosition)

                Utils.SetSurfaceFinish(objPinToCreate, surfaceFinish)

            Case Fastener.PinTypes.Grooved
                objStd.ObjectType = Fastener.PinTypes.Grooved
                objStd.SetDimensionsTable()

                dblMajorDiameter = objStd.GetDimension(6S)
                ' Exact Double comparisons. Nominal 0.03125 with length 1.0 gives zero overhang,
                ' and nominal 0.25 with length 0.25 also gives zero because the length matches.
                ' Nominal 0.25 with length 1.0 falls through to table dimension 1.
                If dblNominalSize = 0.03125 Or dblNominalSize = 0.046875 Or dblLength = 0.25 Then
                    dblOverHang = 0
                Else
                    dblOverHang = objStd.GetDimension(1S)
                End If
                dblUnderHang = objStd.GetDimension(9S)

                dblMajorDiameter = InchesToPageUnits(dblMajorDiameter)
                dblOverHang = InchesToPageUnits(dblOverHang)
                dblUnderHang = InchesToPageUnits(dblUnderHang)

                dblPageLength = InchesToPageUnits(dblLength)

                Shapes.SetNamingConvention(objPinToCreate, dblLength, dblNominalSize, _
                                           My.Resources.IDS_SN_PIN_GROOVED, Metric)

                ' Grooved pins receive both the nominal-size radius and the separate major
                ' diameter from the table.
                Pins.CreateGrooved(objPinToCreate, dblRadius, dblMajorDiameter, dblOverHang, _
                                   dblUnderHang, dblPageLength, tPinPosition)

                Utils.SetSurfaceFinish(objPinToCreate, surfaceFinish)

        End Select

        ' Runs after the Select so the data component is written even when no builder ran.
        SetPinData()

        Utils.SetBehavior(objPinToCreate, ClassID)

        objStd = Nothing

        Return objPin

    End Function

    ''' <summary>
    ''' objPin must already be set by Create, GetPinData or ICPin. The parent is looked up from the
    ''' shape itself, so no parent argument is needed.
    ''' </summary>
    Public Sub Delete()

        Dim objShapeParent As Object
        Dim objShapeHistory As Object
        Dim objSceneUtil As New ICAOCommon.SceneUtils


        objShapeParent = objSceneUtil.GetShapeParent(objPin)

        objShapeHistory = objSceneUtil.GetShapeHistory(objShapeParent)

        objShapeHistory.Shapes.Remove(objPin)
    End Sub


    ''' <summary>
    ''' The global object count is raised before the edit dispatch and lowered after it, bracketing
    ''' the whole edit.
    ''' </summary>
    Public Sub DblClick(ByRef CShape As Object, ByRef X As Integer, ByRef Y As Integer)
        '   Run the standard pre processing
        Initialize.IncrementGlobalObjectCount()

        objApp = CShape.Application

        objPage = CShape.Page

        'initialize the Diameter variable so that
        'the button click event can tell if it is being called
        'from the double-click of the object rather than from
        'the dialog.

        Diameter = 0

        ' The dispatcher receives the clicked shape directly. This instance's fields are not
        ' loaded here.
        Edit.DispatchEditProcess(Fastener.ClassCodes.rcPin, CShape)

        'Call the post processing
        Initialize.DecrementGlobalObjectCount()

        ' After editing, the handle is dropped. Delete on this instance then needs GetPinData or
        ' ICPin to set a shape again.
        objPin = Nothing

        Globals_Renamed.CleanupObjects()

    End Sub

    ''' <summary>
    ''' Reuses item 1 of an existing data component instead of adding a second one, so repeated
    ''' calls overwrite the same slots. Slot (1,0) gets class code 512, which is the value
    ''' GetPinData later tests for.
    ''' </summary>
    Private Sub SetPinData()

        Dim lngIndex As Integer
        Dim objDataComp As Object
        Dim objPinAttributesComponent As Object
        Dim dblValue As Double
        Dim blnSetPinData As Boolean

        blnSetPinData = True

        'Add data if DataComp has already not been added
        If objPin.Components(DordaTra.EyeShapeComponentTypes.eyeDataComp).Count = 0 Then
            objDataComp = objPin.Components(DordaTra.EyeShapeComponentTypes.eyeDataComp).Add
        Else
            objDataComp = objPin.Components(DordaTra.EyeShapeComponentTypes.eyeDataComp).Item(1)
        End If

        'set important fields

        objDataComp.Variable(1, 0S).Value = 512S
        ' Type, nominal size and length go to slots 1, 3 and 2 of group 1. GetPinData reads the
        ' same slots back, so both methods must stay in step.
        objDataComp.Variable(1, 1S).Value = lngPinType
        objDataComp.Variable(1, 3S).Value = dblNominalSize
        objDataComp.Variable(1, 2S).Value = dblLength

        'set optional field(s)
        objDataComp.Variable(2, 12S).Value = strMaterialName

        'Add PinAttributes.FastenerStandard.LengthUnits and set the value based on Fastener.Metric
        'in order to support future modeless UI

        If Metric = False Then
            ' Code 1 marks English units and 2 marks metric. GetPinData maps these back to Metric.
            objDataComp.Variable(1, 4S).Value = 1S
        Else
            objDataComp.Variable(1, 4S).Value = 2S
        End If

    End Sub

    ''' <summary>
    ''' If the shape has no data component, or its class code is below 512, nothing changes, not
    ''' even objPin.
    ''' </summary>
    Public Sub GetPinData(ByVal objShape As Object)

        Dim lngClassCode As Integer
        Dim objDataComp As Object
        Dim objPositionAnchor As Object
        'Initialize the class code
        lngClassCode = 0

        'If data comp already exist
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeDataComp).Count <> 0 Then

            'Then the shape is a fastener from here on
            'load the DataComp component
            objDataComp = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeDataComp).Item(1)

            'get the fastener class code and make sure that it belongs to the expected class

            lngClassCode = objDataComp.Variable(1, 0S).Value


            ' Accepts 512 as written by SetPinData and also any higher code.
            If lngClassCode >= 512 Then


                'sets the fastener's shape variable so that other procedures don't have to
                'rely on being passed the shape.
                objPin = objShape

                'the following is a list of the dimensions needed to redefine the
                'fastener information
                'Set the Fastener PinType
                lngPinType = objDataComp.Variable(1, 1S).Value

                ' Like Length on the next line, the size is read back in the inches it was saved
                ' in.
                dblNominalSize = objDataComp.Variable(1, 3S).Value
                dblLength = objDataComp.Variable(1, 2S).Value
                strMaterialName = objDataComp.Variable(2, 12S).Value

                ' Declared as Object so that Select Case compares whatever value type the slot
                ' returns.
                Dim lngMetric As Object

                ' get PinAttributes.FastenerStandard.LengthUnits and set Metric
                lngMetric = objDataComp.Variable(1, 4S).Value

                ' Any value other than 1 or 2 leaves Metric as it was before the call.
                Select Case lngMetric
                    Case 2S
                        Metric = True
                    Case 1S
                        Metric = False
                End Select

                ' get position info
                objPositionAnchor = objPin.Components(DordaTra.EyeShapeComponentTypes.eyePosComp).Item(1)
                ' Reads from objPin, which was just set to objShape. The shape is expected to have
                ' a position component at item 1.
                PosX = objPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePosCompPositionX).Value
                PosY = objPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePosCompPositionY).Value
                PosZ = objPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePosCompPositionZ).Value
                RotX = objPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePosCompRotationAxisX).Value
                RotY = objPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePosCompRotationAxisY).Value
                RotZ = objPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePosCompRotationAxisZ).Value
                RotAngle = objPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePosCompRotationAngle).Value
                ' Syncs tPinPosition with the freshly read fields, so the record matches the
                ' shape's stored position.
                SetPositionInfo()

            End If

        End If

    End Sub
End Class
