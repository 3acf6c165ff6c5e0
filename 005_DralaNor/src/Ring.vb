Option Strict Off
Option Explicit On
Imports DralaNor.Initialize
Imports DralaNor.Globals
Imports ICAOStandard
Imports ICAOCommon
Imports DordaTra
Imports System.Runtime.InteropServices

'<summary>
' Base class for creating standard rings
'</summary>
<Guid("BE9CEB25-2CDF-42bd-BC2D-377D3EBA0518"), ProgId("DralaNor.Ring"), ClassInterface(ClassInterfaceType.None)> _
Public Class Ring

    Private dblShaftDiameter As Double ' Ring shaft diameter
    Private dblHousingDiameter As Double ' Ring housing diameter
    ''' <summary>
    ''' Ring type codes used by Create: 1 external, 2 external lug, 3 internal, 4 E-ring, 5 internal
    ''' screw locking, 6 external screw locking, 7 to 11 sized from UIHelper.m_RingData rather than
    ''' the standard table.
    ''' </summary>
    Private lngRingType As Integer ' Ring type
    ''' <summary>
    ''' Filled from the public position fields by SetPositionInfo and zeroed again by
    ''' ResetPositionInfo once the shape has been placed.
    ''' </summary>
    Private tRingPosition As typShapeOrientation
    Private objRing As Object ' Pointer to the object
    Private strMaterialName As String ' Ring material 
    ''' <summary>
    ''' These fields reach the shape only when Create calls SetPositionInfo; changing them after
    ''' Create does not move the ring.
    ''' </summary>
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double
    ''' <summary>
    ''' Selects the imperial or metric table in Create and is saved on the shape as 1 or 2.
    ''' </summary>
    Public Metric As Boolean

    ' <summary>
    ' Default Constructor - Creates a base imperial 1/4" stainless steel ring
    ' </summary>
    Public Sub New()
        ' The housing diameter stays 0, so a default ring only suits the shaft-based types.
        Me.dblShaftDiameter = 0.25
        Me.lngRingType = 1
        Me.strMaterialName = My.Resources.IDS_DG_CBO_MATERIAL_STAINLESS_STEEL
        Me.Metric = False  ' Default to Imperial
    End Sub

    '<summary>
    ' This read/write property sets and gets the material of the ring
    '</summary>
    Public Property Material() As String
        Get
            Material = Me.strMaterialName
        End Get
        Set(ByVal strMaterialName As String)
            Me.strMaterialName = strMaterialName
        End Set
    End Property

    '<summary>
    ' This read/write property sets and gets the ring type
    '</summary>
    Public Property RingType() As Fastener.RingTypes
        Get
            RingType = Me.lngRingType
        End Get
        Set(ByVal Value As Fastener.RingTypes)
            Me.lngRingType = Value
        End Set
    End Property

    '<summary>
    ' This property sets and gets the shaft diameter of the ring
    '</summary>
    Public Property ShaftDiameter() As Double
        Get
            ShaftDiameter = dblShaftDiameter
        End Get
        Set(ByVal Value As Double)
            dblShaftDiameter = Value
        End Set
    End Property

    '<summary>
    ' This property sets and gets the housing diameter of the ring
    '</summary>
    Public Property HousingDiameter() As Double
        Get
            HousingDiameter = dblHousingDiameter
        End Get
        Set(ByVal dblHousingDiameter As Double)
            Me.dblHousingDiameter = dblHousingDiameter
        End Set
    End Property

    ' <summary>
    ' This property sets and gets the ring shape object
    ' </summary>
    Public Property ICRing() As Object
        Get
            ' Set by Create and GetRingData and cleared by DblClick, so it is Nothing after an
            ' edit.
            ICRing = objRing
        End Get
        Set(ByVal objRing As Object)
            Me.objRing = objRing
        End Set
    End Property

    ' <summary>
    ' Read-only property returns class ID
    ' </summary>
    Public ReadOnly Property ClassID() As String
        Get
            ClassID = Utils.GetClassID(5)
        End Get
    End Property

    ' <summary>
    ' Set the Ring Position
    ' </summary>
    Private Sub SetPositionInfo()
        tRingPosition.dblXPos = PosX
        tRingPosition.dblYPos = PosY
        tRingPosition.dblZpos = PosZ
        tRingPosition.dblXRot = RotX
        tRingPosition.dblYRot = RotY
        tRingPosition.dblZRot = RotZ
        tRingPosition.dblRotAngle = RotAngle
    End Sub

    ' <summary>
    ' Reset the Ring Position to the Origin
    ' </summary>
    Private Sub ResetPositionInfo()
        tRingPosition.dblXPos = 0
        tRingPosition.dblYPos = 0
        tRingPosition.dblZpos = 0
        tRingPosition.dblXRot = 0
        tRingPosition.dblYRot = 0
        tRingPosition.dblZRot = 0
        tRingPosition.dblRotAngle = 0
    End Sub

    '<summary>
    ' Create ring
    '</summary>
    '<param name="objParent">Parent object  </param>
    '<returns ref="Object">Return created object </returns>
    Public Function Create(ByVal objParent As Object) As Object
        Dim objRings As New FastenerStandards
        Dim dblRingDiameter As Double
        Dim dblOuterDiameter As Double
        Dim dblThickness As Double
        Dim NewRing As Object
        Dim History As Object
        Dim dblLength As Double

        Dim objSceneUtils As New SceneUtils


        ' Set the standard system
        If Me.Metric = False Then
            objRings.StandardType = FastenerStandards.StandardSystem.Imperial
        Else
            objRings.StandardType = FastenerStandards.StandardSystem.Metric
        End If
        ' Set the fastener object
        objRings.FastenerObject = 5

        ' Ring diameter
        Select Case lngRingType
            ' Types 7 to 11 match neither case, so their nominal size and outer diameter stay 0;
            ' their sizes come from UIHelper.m_RingData further down.
            Case 1, 2, 4, 6
                dblRingDiameter = Me.dblShaftDiameter
            Case 3, 5
                dblRingDiameter = Me.dblHousingDiameter
        End Select

        ' The standard system and fastener object are already set, and each table case sets
        ' ObjectType and calls SetDimensionsTable before any GetDimension.
        objRings.NominalSize = dblRingDiameter

        ' Only the screw-locking types (5 and 6) pass this outer diameter on to the geometry.
        dblOuterDiameter = InchesToPageUnits(dblRingDiameter)

        ' Get the current page from the frame
        objPage = objParent.Application.ActivePage

        UIHelper.SetDisplayText(My.Resources.IDS_SB_CREATING_RING)

        'Set Positioning info
        SetPositionInfo()

        ' Get the shape history of the current page
        History = objSceneUtils.GetShapeHistory(objParent)

        ' Add this shape to the page
        NewRing = History.Shapes(EyeShapeTypes.EyeShapeType_Ambiguous).Add

        ' Set the name
        NewRing.Name = My.Resources.IDS_SN_RING

        ' Set the Ring object
        objRing = NewRing

        ' Set the position of the shape
        Shapes.SetPosition(NewRing, tRingPosition)


        ' Reset Positioning Info
        ResetPositionInfo()

        ' tRingPosition is all zeros from here on, so every creation call below receives a zero
        ' orientation; the placement was already applied to NewRing by Shapes.SetPosition.
        Dim dblWidth As Double
        Dim dblW As Double

        ' Set ring accordingly
        Dim lngSurfaceFinish As Short

        ' The finish is worked out once from Material and applied in each case after the geometry
        ' exists.
        lngSurfaceFinish = GetSurfaceFinishFromMaterialName(Material)
        Select Case lngRingType
            Case 1
                ' External Ring

                objRings.ObjectType = 1
                objRings.SetDimensionsTable()

                ' Thickness
                dblThickness = objRings.GetDimension(1)

                ' Width
                dblWidth = objRings.GetDimension(2)

                ' Inches to Pageunits
                dblThickness = InchesToPageUnits(dblThickness)
                ' dblW carries the width in page units for the geometry, while dblWidth stays in
                ' table inches for the name; the next call scales its other sizes from the
                ' converted thickness, for example 2.0 gives 2.3 and 0.1.
                dblW = InchesToPageUnits(dblWidth)

                Shapes.SetNamingConvention(NewRing, dblWidth, dblRingDiameter, My.Resources.IDS_SN_RING_EXTERNAL, Me.Metric)

                ' Add code to create the external ring
                CreateExternal(NewRing, dblThickness, 1.15 * dblThickness, dblW, 0.05 * dblThickness, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)

            Case 2
                ' External Lug
                objRings.ObjectType = 2
                objRings.SetDimensionsTable()

                ' Thickness
                dblThickness = objRings.GetDimension(1)

                ' Width
                dblWidth = objRings.GetDimension(2)

                ' Inches to Pageunits
                dblThickness = InchesToPageUnits(dblThickness)
                dblW = InchesToPageUnits(dblWidth)

                Shapes.SetNamingConvention(NewRing, dblWidth, dblRingDiameter, My.Resources.IDS_SN_RING_LUG_EXTERNAL, Me.Metric)

                ' Add code to create the external Lug ring
                CreateLugExternal(NewRing, dblThickness, 1.15 * dblThickness, dblW, 0.05 * dblThickness, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)


            Case 3
                ' Internal Ring
                objRings.ObjectType = 3
                objRings.SetDimensionsTable()

                ' Thickness
                dblThickness = objRings.GetDimension(1)

                ' width
                dblWidth = objRings.GetDimension(2)

                ' Inches to Pageunits
                dblThickness = InchesToPageUnits(dblThickness)
                ' The internal ring scales from thickness differently: 1.0 gives 0.86, 1.0 and
                ' 0.03125.
                dblW = InchesToPageUnits(dblWidth)

                Shapes.SetNamingConvention(NewRing, dblWidth, dblRingDiameter, My.Resources.IDS_SN_RING_INTERNAL, Me.Metric)


                ' Add code to create the internal ring
                CreateInternal(NewRing, 0.86 * dblThickness, dblThickness, dblW, 0.03125 * dblThickness, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)


            Case 4
                ' E- Ring
                objRings.ObjectType = 4
                objRings.SetDimensionsTable()

                ' Thickness
                dblThickness = objRings.GetDimension(1)

                'Width
                dblWidth = objRings.GetDimension(2)

                'Length
                dblLength = objRings.GetDimension(3)

                ' Inches to Pageunits
                dblThickness = InchesToPageUnits(dblThickness)
                dblW = InchesToPageUnits(dblWidth)
                dblLength = InchesToPageUnits(dblLength)

                Shapes.SetNamingConvention(NewRing, dblWidth, dblRingDiameter, My.Resources.IDS_SN_RING_ERING, Me.Metric)

                ' Add code to create the E-ring
                CreateERing(NewRing, dblThickness, dblLength, dblW, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)


            ' Ring type 6 reads table object type 7, and ring type 5 below reads object type 6;
            ' the two numberings are not the same.
            Case 6
                ' External Screw Locking
                objRings.ObjectType = 7
                objRings.SetDimensionsTable()

                ' Length
                dblLength = objRings.GetDimension(3)

                'Width
                dblWidth = objRings.GetDimension(2)

                '' Inches to Pageunits
                dblLength = InchesToPageUnits(dblLength)
                dblW = InchesToPageUnits(dblWidth)

                Shapes.SetNamingConvention(NewRing, dblWidth, dblRingDiameter, My.Resources.IDS_SN_RING_ESL, Me.Metric)

                ' Add code to create the External Screw Locking Ring
                CreateExternalSL(NewRing, dblOuterDiameter, dblLength, dblW, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)


            Case 5
                ' Internal Screw Locking
                objRings.ObjectType = 6
                objRings.SetDimensionsTable()

                ' Length
                dblLength = objRings.GetDimension(4)

                'Width
                dblWidth = objRings.GetDimension(2)

                ' Inches to Pageunits
                dblLength = InchesToPageUnits(dblLength)
                ' Type 5 takes its length from dimension 4, not 3, and the creation call takes
                ' length before diameter, the reverse of the external screw-locking call.
                dblW = InchesToPageUnits(dblWidth)

                Shapes.SetNamingConvention(NewRing, dblWidth, dblRingDiameter, My.Resources.IDS_SN_RING_ISL, Me.Metric)


                ' Add code to create the Internal Screw Locking Ring
                CreateInternalSL(NewRing, dblLength, dblOuterDiameter, dblW, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)

            Case 7
                ' ForAxile Ring
                objRings.SetDimensionsTable()

                ' d1
                dblLength = UIHelper.m_RingData.m_d1
                ' d2 (Length)
                dblThickness = UIHelper.m_RingData.m_d2
                ' H (Width)
                dblWidth = UIHelper.m_RingData.m_H

                ' m_H and m_D are divided by 25.4 so the name gets inches like the table-based
                ' types, for example H = 1.2 gives about 0.047.
                Shapes.SetNamingConvention(NewRing, dblWidth / 25.4, UIHelper.m_RingData.m_D / 25.4, My.Resources.IDS_SN_RING_FORAXILE, Me.Metric)

                ' Create the ForAxile Ring
                CreateForAxile(NewRing, dblLength, dblThickness, dblWidth, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)

            Case 8
                ' (DIN471) Lockring
                objRings.SetDimensionsTable()

                ' d1
                dblLength = UIHelper.m_RingData.m_d1
                ' d2 (Length)
                dblThickness = UIHelper.m_RingData.m_d2
                ' H (Width)
                dblWidth = UIHelper.m_RingData.m_H

                Shapes.SetNamingConvention(NewRing, dblWidth / 25.4, UIHelper.m_RingData.m_D / 25.4, My.Resources.IDS_SN_RING_LOCKRING, Me.Metric)

                ' Create the Lockring
                CreateLockRing(NewRing, dblLength, dblThickness, dblWidth, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)


            Case 9
                ' DIN7993 
                objRings.SetDimensionsTable()

                ' d1
                dblLength = UIHelper.m_RingData.m_d1
                ' d2 (Length)
                dblThickness = UIHelper.m_RingData.m_d2
                ' H (Width)
                dblWidth = UIHelper.m_RingData.m_H

                Shapes.SetNamingConvention(NewRing, dblWidth / 25.4, UIHelper.m_RingData.m_D / 25.4, My.Resources.IDS_SN_RING_IN_EXTERNAL, Me.Metric)

                ' Create the ring, passing half of the groove diameter
                CreateIn_External(NewRing, dblLength, dblThickness, dblWidth, UIHelper.m_RingData.m_d3 / 2, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)


            Case 10
                ' Ring
                objRings.SetDimensionsTable()

                ' d1
                dblLength = UIHelper.m_RingData.m_d1
                ' d2 (Length)
                dblThickness = UIHelper.m_RingData.m_d2
                ' H (Width)
                dblWidth = UIHelper.m_RingData.m_H

                Shapes.SetNamingConvention(NewRing, dblWidth / 25.4, UIHelper.m_RingData.m_D / 25.4, My.Resources.IDS_SN_RING_RINGENT, Me.Metric)

                ' Create the Ringent ring
                CreateRingent(NewRing, dblLength, dblThickness, dblWidth, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)


            Case 11
                ' Ironlock
                objRings.SetDimensionsTable()

                ' d1
                dblLength = UIHelper.m_RingData.m_d1
                ' d2 (Length)
                dblThickness = UIHelper.m_RingData.m_d2
                ' d3 (Width)
                dblWidth = UIHelper.m_RingData.m_d3

                ' This type uses m_d3 as the width instead of m_H.
                Shapes.SetNamingConvention(NewRing, dblWidth / 25.4, UIHelper.m_RingData.m_D / 25.4, My.Resources.IDS_SN_RING_IRONLOCK, Me.Metric)

                ' Create the Ironlock ring
                CreateIronLock(NewRing, dblLength, dblThickness, dblWidth, tRingPosition)

                Utils.SetSurfaceFinish(NewRing, lngSurfaceFinish)

        End Select


        ' Update 
        NewRing.Update()

        ' SetRingData below writes through objRing, so it needs objRing to already hold NewRing.
        NewRing.ResetSizeBox()

        ' Set the Ring data
        SetRingData()

        ' Set the Behavior string
        Utils.SetBehavior(NewRing, ClassID)

        objRings = Nothing

        ' Return the created object
        Create = objRing

    End Function
    ' <summary>
    ' Set the ring data
    ' </summary>
    Private Sub SetRingData()
        ' Saved as the data version; GetRingData ignores shapes below 612 and reads the spec name
        ' only from 613, so both checks must follow any change here.
        Const lngVariableFactoryValue As Short = 613
        Dim varShapeData As Object
        Dim blnStatus As Boolean
        Dim strSize As String

        blnStatus = True

        ' Note: Variable <a, b> represent <editset #, dimension #>

        ' Create a behaviour object (or use an existing one) to store the data
        If objRing.Components(EyeShapeComponentTypes.EyeShapeComponentType_Behavior).Count = 0 Then
            ' The first behavior component is reused when present, so saving again overwrites the
            ' same variables instead of adding another component.
            varShapeData = objRing.Components(EyeShapeComponentTypes.EyeShapeComponentType_Behavior).Add()
        Else
            varShapeData = objRing.Components(EyeShapeComponentTypes.EyeShapeComponentType_Behavior).Item(1)
        End If

        ' Store the data version
        varShapeData.Variable(1, 0).Value = lngVariableFactoryValue

        ' Store ring type
        varShapeData.Variable(1, 1).Value = Me.lngRingType

        ' Store housing diameter
        varShapeData.Variable(1, 2).Value = Me.dblHousingDiameter

        ' Store shaft diameter
        varShapeData.Variable(1, 3).Value = Me.dblShaftDiameter

        ' Store material name
        varShapeData.Variable(2, 12).Value = Me.strMaterialName

        ' Store spec name
        varShapeData.Variable(2, 5).Value = m_RingData.m_SpecName

        ' Store standard system (1 = Imperial, 2 = Metric)
        Select Case Me.Metric
            Case False
                ' GetRingData maps 1 and 2 back to Metric; any other stored value leaves Metric
                ' unchanged.
                varShapeData.Variable(1, 4).Value = 1S

            Case True
                varShapeData.Variable(1, 4).Value = 2S

        End Select

        ' Store size
        strSize = "M" & m_RingData.m_D & "x" & m_RingData.m_H

        ' Built from m_RingData for every type, for example D = 10 and H = 1 gives "M10x1";
        ' GetRingData hands this string back through m_CurFasterThreadSizeInfo.
        varShapeData.Variable(2, 6).Value = strSize
    End Sub

    ' <summary>
    ' Get the ring data
    ' </summary>
    ' <param name="objShape">Shape that has the ring data </param>
    Public Sub GetRingData(ByVal objShape As Object)
        Dim objRingSize As Object
        Dim varShapeData As Object
        Dim strData As String
        ' Stays 0 when the shape has no behavior component, which skips all reading below.
        Dim lngDataVersion As Integer = 0

        If objShape.Components(EyeShapeComponentTypes.EyeShapeComponentType_Behavior).Count <> 0 Then
            ' Obtain behavior component data
            varShapeData = objShape.Components(EyeShapeComponentTypes.EyeShapeComponentType_Behavior).Item(1)

            lngDataVersion = varShapeData.Variable(1, 0).Value

            ' Older or missing data leaves every field, including objRing, as it was.
            If lngDataVersion >= 612 Then

                ' Set the Ring Object
                objRing = objShape

                ' Obtain Ring Type
                lngRingType = varShapeData.Variable(1, 1).Value

                'Inquiry of stored data
                dblShaftDiameter = varShapeData.Variable(1, 3).Value ' Shaft
                dblHousingDiameter = varShapeData.Variable(1, 2).Value ' Housing
                strMaterialName = varShapeData.Variable(2, 12).Value ' Material name
                If lngDataVersion >= 613 Then
                    ' Spec name
                    strData = varShapeData.Variable(2, 5).Value
                    ' Stored text is trimmed so padding saved on the shape does not reach the spec
                    ' name.
                    m_RingData.m_SpecName = Trim(strData)
                End If

                ' Obtain size code
                Select Case varShapeData.Variable(1, 4).Value
                    Case 2
                        ' Metric
                        Metric = True

                    Case 1
                        ' Imperial
                        Metric = False
                End Select

                ' Obtain position and anchor component
                objRingSize = objRing.Components(EyeShapeComponentTypes.EyeShapeComponentType_PositionAnchor).Item(1)

                ' Position is read from the shape's own anchor, not from the stored ring data, so
                ' moving the ring in the scene carries over into editing.
                With objRingSize
                    PosX = .Variable(EyePositionAndAnchorComponentVariables.EyeVariable_X).Value
                    PosY = .Variable(EyePositionAndAnchorComponentVariables.EyeVariable_Y).Value
                    PosZ = .Variable(EyePositionAndAnchorComponentVariables.EyeVariable_Z).Value
                    RotX = .Variable(EyePositionAndAnchorComponentVariables.EyeVariable_XRotation).Value
                    RotY = .Variable(EyePositionAndAnchorComponentVariables.EyeVariable_YRotation).Value
                    RotZ = .Variable(EyePositionAndAnchorComponentVariables.EyeVariable_ZRotation).Value
                    RotAngle = .Variable(EyePositionAndAnchorComponentVariables.EyeVariable_RotationAngle).Value
                End With

                ' Set physical position of shape on the page
                SetPositionInfo()

                ' Itemized part list
                m_CurFasterThreadSizeInfo = varShapeData.Variable(2, 6).Value
            End If
        End If

    End Sub
    ''' <summary>
    ''' Double-click entry point: sets the globals the editor relies on, runs the diameter edit,
    ''' then releases the ring and the globals.
    ''' </summary>
    Public Sub DblClick(ByRef CShape As Object, ByRef X As Integer, ByRef Y As Integer)
        ' Added double click capability via contextual menu
        Dim objApp As Object
        Const EditDiameterProcess As Integer = 5
        ' Paired with the decrement after the dispatch; the count must be raised before any global
        ' object is set.
        Initialize.IncrementGlobalObjectCount()

        ' Set the global application and page
        Globals.objApp = CShape.Application
        Globals.objPage = CShape.Page
        ' Cleared so the editor does not start from a diameter left over from an earlier edit.
        Globals.Diameter = 0
        ' Let the Edit Dispatcher processes the request
        Edit.DispatchEditProcess(EditDiameterProcess, CShape)
        Initialize.DecrementGlobalObjectCount()
        ' The shape reference is dropped before the globals are cleaned up, so this object no
        ' longer holds the edited ring.
        Me.objRing = Nothing
        Globals.CleanupObjects() ' Cleanup before bye-bye
    End Sub
End Class
