' Builds a roller-bearing assembly in the scene from a bore diameter, an optional outside diameter
' and an optional thickness, and fills the other dimensions from the ICAOStandard bearing tables.
' Create adds an empty assembly to the parent's shape history and positions it. For the selected
' type it then gets a 1-based dimension array from GetBearingDimensions, converts it from
' millimetres to scene units and passes it to the matching Create routine. SetBearingData saves
' the inputs in a variant component of the assembly, and GetBearingData reads them back into the
' same fields. Set the type and sizes, or load them, before calling Create, because Create reads
' only these fields.
Option Explicit On 

Imports DordaTra
Imports ICAOStandard

<System.Runtime.InteropServices.Guid("E2FBE418-45BE-42BD-9DF4-08E7FC436E69"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("SyviDor.RollerBearing")> Public Class RollerBearing

    ''' <summary>
    ''' Holds a RollerBearings value, but it is stored as a plain Integer, so GetBearingData can put
    ''' any number here.
    ''' </summary>
    Private m_lngType As Integer
    Private m_dblBoreDiameter As Double
    ''' <summary>
    ''' A value of 0 here or in m_dblThickness means "not given": GetBearingDimensions then takes
    ''' the value from the standard table instead.
    ''' </summary>
    Private m_dblOutsideDiameter As Double
    Private m_dblThickness As Double
    ''' <summary>
    ''' Set only by Create, to the assembly it adds; Nothing until then.
    ''' </summary>
    Private m_objAssembly As Object

    ''' <summary>
    ''' Public so that Create can pass this whole instance to SetShapePosition before any geometry
    ''' is built.
    ''' </summary>
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double

    ''' <summary>
    ''' Column 0 of row 1 of the variant component holds VAR_ROLLER_VERSION. Columns 1 to 4 hold the
    ''' type, bore, outside diameter and thickness, in the order SetBearingData writes them and
    ''' GetBearingData reads them.
    ''' </summary>
    Const VAR_ROLLER_VERSION As Short = 200
    Const VAR_ROLLER_VER_INFO As Short = 0
    Const VAR_ROLLER_TYPE As Short = 1
    Const VAR_ROLLER_BORE_DIAMETER As Short = 2
    Const VAR_ROLLER_OUTSIDE_DIAMETER As Short = 3
    Const VAR_ROLLER_THICKNESS As Short = 4


    ''' <summary>
    ''' Each value is also the number Create assigns to cBearingStandard.Bearing for that type, so
    ''' RU is 1 in both places and TDO is 7.
    ''' </summary>
    Public Enum RollerBearings
        RU = 1
        RN = 2
        RJ = 3
        RT = 4
        SL = 5
        TS_ROLLER = 6
        TDO = 7
    End Enum

    ''' <summary>
    ''' With these defaults, Create builds an RU bearing with bore 100 and looks up both the outside
    ''' diameter and the thickness.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Default bore diameter when roller placed interactively
        m_dblOutsideDiameter = 0
        m_dblThickness = 0
        m_dblBoreDiameter = 100
        m_lngType = SyviDor.RollerBearing.RollerBearings.RU
    End Sub

    ''' <summary>
    ''' Returns the assembly built by the last Create call, or Nothing if Create has not run.
    ''' </summary>
    ReadOnly Property Assembly_Renamed() As Object
        Get
            Return m_objAssembly
        End Get
    End Property

    Property BearingType() As RollerBearings
        Get
            Return m_lngType
        End Get

        Set(ByVal Value As RollerBearings)
            m_lngType = Value
        End Set
    End Property

    Property BoreDiameter() As Double
        Get
            Return m_dblBoreDiameter
        End Get

        Set(ByVal Value As Double)
            m_dblBoreDiameter = Value
        End Set
    End Property

    Property OutsideDiameter() As Double
        Get
            Return m_dblOutsideDiameter
        End Get

        Set(ByVal Value As Double)
            m_dblOutsideDiameter = Value
        End Set
    End Property

    Property Thickness() As Double
        Get
            Return m_dblThickness
        End Get

        Set(ByVal Value As Double)
            m_dblThickness = Value
        End Set
    End Property

    ''' <summary>
    ''' The same GUID as the class's Guid attribute, wrapped in braces; Create passes it to
    ''' SetShapeBehavior to tag the assembly.
    ''' </summary>
    ReadOnly Property ClassID() As String
        Get
            Return "{E2FBE418-45BE-42BD-9DF4-08E7FC436E69}"
        End Get
    End Property

#Region " AFTER CREATION FUNCTIONS "

    ''' <summary>
    ''' Builds the bearing under Parent and returns the new assembly. Every case follows the same
    ''' pattern: fill dblDimensions from index 1, convert it, then pass indices 1 to N to the
    ''' builder. N is 8 for RU and SL, 7 for RN, RJ and RT, 9 for TS and 6 for TDO, which matches
    ''' the array sizes GetBearingDimensions allocates.
    ''' </summary>
    Public Function Create(ByRef Parent As Object) As Object

        Dim cBearingStandard As ICAOStandard.BearingStandards
        Dim objShapeHistory As Object
        Dim dblDimensions() As Double
        Dim dblNewDimensions() As Double
        Dim strECName As String = String.Empty

        ' Runs before anything else, ahead of the shape-history lookup and the later page update.
        Call SetApplicationObjects(Parent)

        ' RU, RN, RJ, RT, SL, TS, TDO Types
        ' Create an instance of the BearingStandard
        cBearingStandard = New ICAOStandard.BearingStandards
        ' Define bearing type
        cBearingStandard.TypeOfBearing = BearingStandards.BearingTypes.ROLLER

        objShapeHistory = New ICAOCommon.SceneUtils().GetShapeHistory(Parent)
        ' The assembly is created empty; the type-specific routines below add the bearing geometry
        ' into it.
        m_objAssembly = objShapeHistory.Shapes(EyeShapeTypes.eShape_Assembly).Add()
        Call SetShapePosition(Me, m_objAssembly)

        m_objAssembly.Name = My.Resources.IDS_SN_ASSEMBLY

        ' A type outside 1 to 7 matches no case. The assembly is then kept with no bearing
        ' geometry and strECName stays empty for the naming call.
        Select Case m_lngType
            Case RollerBearings.RU
                ' Create RU Type Bearing
                cBearingStandard.Bearing = 1
                ' GetBearingDimensions must run after Bearing is set, because it reads the
                ' standard table that this selects.
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ' Conversion works on the whole array, so every index that the builder receives is
                ' in scene units here.
                ConverArrayFromMMToScene(dblDimensions, dblNewDimensions)
                CreateRU(m_objAssembly, dblNewDimensions(1), dblNewDimensions(2), dblNewDimensions(3), _
                         dblNewDimensions(4), dblNewDimensions(5), dblNewDimensions(6), dblNewDimensions(7), _
                         dblNewDimensions(8))
                strECName = "RU"
            Case RollerBearings.RN
                ' Create RN Type Bearing
                cBearingStandard.Bearing = 2
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblNewDimensions)
                ' In RN's dimension array, index 6 is the derived roller width computed in
                ' GetBearingDimensions, not a table value.
                CreateRN(m_objAssembly, dblNewDimensions(1), dblNewDimensions(2), dblNewDimensions(3), _
                         dblNewDimensions(4), dblNewDimensions(5), dblNewDimensions(6), dblNewDimensions(7))
                strECName = "RN"
            Case RollerBearings.RJ
                ' Create RJ Type Bearing
                cBearingStandard.Bearing = 3
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblNewDimensions)
                CreateRJ(m_objAssembly, dblNewDimensions(1), dblNewDimensions(2), dblNewDimensions(3), _
                         dblNewDimensions(4), dblNewDimensions(5), dblNewDimensions(6), dblNewDimensions(7))
                strECName = "RJ"
            Case RollerBearings.RT
                ' Create RT Type Bearing
                cBearingStandard.Bearing = 4
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblNewDimensions)
                CreateRT(m_objAssembly, dblNewDimensions(1), dblNewDimensions(2), dblNewDimensions(3), _
                         dblNewDimensions(4), dblNewDimensions(5), dblNewDimensions(6), dblNewDimensions(7))
                strECName = "RT"
            Case RollerBearings.SL
                ' Create SL Type Bearing
                cBearingStandard.Bearing = 5
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblNewDimensions)
                CreateSL(m_objAssembly, dblNewDimensions(1), dblNewDimensions(2), dblNewDimensions(3), _
                         dblNewDimensions(4), dblNewDimensions(5), dblNewDimensions(6), dblNewDimensions(7), _
                         dblNewDimensions(8))
                strECName = "SL"
            Case RollerBearings.TS_ROLLER
                ' Create TS_ROLLER Type Bearing
                cBearingStandard.Bearing = 6
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ' Index 9 is the contact angle, which stays in degrees; TDO passes 6 for the same
                ' reason.
                ConverArrayFromMMToScene(dblDimensions, dblNewDimensions, 9)
                BearingsRoller.CreateTS(m_objAssembly, dblNewDimensions(1), dblNewDimensions(2), dblNewDimensions(3), _
                         dblNewDimensions(4), dblNewDimensions(5), dblNewDimensions(6), dblNewDimensions(7), _
                         dblNewDimensions(8), dblNewDimensions(9))
                strECName = "TS"
            Case RollerBearings.TDO
                ' Create TDO Type Bearing
                cBearingStandard.Bearing = 7
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblNewDimensions, 6)
                CreateTDO(m_objAssembly, dblNewDimensions(1), dblNewDimensions(2), dblNewDimensions(3), _
                          dblNewDimensions(4), dblNewDimensions(5), dblNewDimensions(6))
                strECName = "TDO"
        End Select

        ' Once the geometry is complete, the stored variant data and the shape behaviour are
        ' attached in that order.
        Call TurnOffSizeboxHandles(m_objAssembly)

        ' Store the BearingData
        SetBearingData(m_objAssembly)

        SetShapeBehavior(m_objAssembly, ClassID)

        ' Receives the raw bore value as entered, not the converted scene value, together with the
        ' short type code set in the Select.
        Call SetNamingConvention(m_objAssembly, m_dblBoreDiameter, strECName)

        ' Refresh the page
        objPage.Update()

        ' Keeps the assembly from being expanded in the bill of materials.
        m_objAssembly.AsmExpInBOM = False

        Create = m_objAssembly

        cBearingStandard = Nothing

    End Function

    ''' <summary>
    ''' Fills dblDimensions for m_lngType, with index 0 unused. Indices 1 to 3 are the bore, outside
    ''' diameter and thickness. Index 4 onward depends on the type, and each type has a fixed order
    ''' that its Create routine relies on. Values are in millimetres, and lookups use the table
    ''' chosen by cBearingStandard.Bearing.
    ''' </summary>
    Private Sub GetBearingDimensions(ByRef dblDimensions() As Double, ByRef cBearingStandard As ICAOStandard.BearingStandards)

        Dim bOK As Boolean
        ' Half of the radial bore width
        Dim dblR As Double

        ' Initialize the Bearing Standard dimensions
        cBearingStandard.SetDimensionsTable()

        ' The test lists all seven enum values. For any other type the array is never allocated,
        ' and none of the blocks below runs either.
        If (m_lngType = RollerBearings.RU) Or (m_lngType = RollerBearings.RN) Or (m_lngType = RollerBearings.RJ) Or (m_lngType = RollerBearings.RT) Or (m_lngType = RollerBearings.SL) Or (m_lngType = RollerBearings.TS_ROLLER) Or (m_lngType = RollerBearings.TDO) Then
            ReDim dblDimensions(3)
            ' Retrieve the Bearing Bore Diameter
            cBearingStandard.BoreDiameter = m_dblBoreDiameter
            dblDimensions(1) = m_dblBoreDiameter
            ' Retrieve the Bearing Outside Diameter
            If m_dblOutsideDiameter > 0 Then
                ' A given outside diameter is pushed into the standard so that later lookups use
                ' it.
                cBearingStandard.OutsideDiameter = m_dblOutsideDiameter
                dblDimensions(2) = m_dblOutsideDiameter
                ' Retrieve the Bearing Thickness
                If m_dblThickness > 0 Then
                    cBearingStandard.Thickness = m_dblThickness
                    dblDimensions(3) = m_dblThickness
                Else
                    ' Example: bore 100, outside 180 and thickness 0 give slot 3 from the table
                    ' for that bore and outside diameter.
                    cBearingStandard.Thickness = 0
                    dblDimensions(3) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_THICKNESS, bOK)
                End If
            Else
                ' The thickness lookup below is unconditional. A stored thickness is therefore
                ' honoured only when an outside diameter is also given: with bore 100, outside 0
                ' and thickness 30, slot 3 still comes from the table.
                cBearingStandard.OutsideDiameter = 0
                dblDimensions(2) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_OUTSIDE_DIAMETER, bOK)
                dblDimensions(3) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_THICKNESS, bOK)
            End If

            ' Only these four types use slot 4 for the bore radius. SL, TS and TDO fill slot 4 in
            ' their own blocks below.
            If (m_lngType = RollerBearings.RU) Or (m_lngType = RollerBearings.RN) Or (m_lngType = RollerBearings.RJ) Or (m_lngType = RollerBearings.RT) Then
                ' ReDim Preserve keeps slots 1 to 3, and every later type block grows the array
                ' the same way.
                ReDim Preserve dblDimensions(4)
                ' Retrieve the Bearing Bore radius
                dblDimensions(4) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_BORE_RADIUS, bOK)
            End If
        End If

        If m_lngType = RollerBearings.RU Then
            ' RU Type Bearing
            ReDim Preserve dblDimensions(8)
            ' r2 = D18 - Bearing Corner radius
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_PLATE_RADIUS, bOK)
            ' D7 - Bearing Width
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_WIDTH, bOK)
            ' D2 - Balls diameter
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_BALL_DIAMETER, bOK)
            ' D1 - Assembly width
            dblDimensions(8) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ASSEMBLY_WIDTH, bOK)
        End If


        If m_lngType = RollerBearings.RN Then
            ' RN Type Bearing
            ReDim Preserve dblDimensions(7)
            ' The Bearing Dimensions
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_DIAMETER, bOK)
            ' Calculate the Roller width
            dblR = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_PLATE_RADIUS, bOK) - m_dblBoreDiameter
            ' Example: a plate-radius value of 130 with bore 100 gives dblR = 30. With an outside
            ' diameter of 180, slot 6 is 180 - 30 = 150.
            dblDimensions(6) = dblDimensions(2) - dblR
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ASSEMBLY_WIDTH, bOK)
        End If

        If m_lngType = SyviDor.RollerBearing.RollerBearings.RJ Then
            ' RJ Type Bearing
            ReDim Preserve dblDimensions(7)

            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_DIAMETER, bOK)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_WIDTH, bOK)
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_BALL_DIAMETER, bOK)
        End If

        If m_lngType = SyviDor.RollerBearing.RollerBearings.RT Then
            ' RT Type Bearing
            ReDim Preserve dblDimensions(7)

            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_DIAMETER, bOK)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_WIDTH, bOK)
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ASSEMBLY_WIDTH, bOK)
        End If

        If m_lngType = SyviDor.RollerBearing.RollerBearings.SL Then
            ' SL Type Bearing
            ReDim Preserve dblDimensions(8)
            ' SL puts the roller diameter in slot 4, where the first four types store the bore
            ' radius.
            dblDimensions(4) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_DIAMETER, bOK)
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_WIDTH, bOK)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_BALL_DIAMETER, bOK)
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_FLANGE_DIAMETER, bOK)
            ' bOK is checked only for the two flange values. Zero is passed on when the table has
            ' no flange data for this size, while every other lookup uses whatever GetDimension
            ' returns.
            If bOK = False Then
                dblDimensions(7) = 0
            End If

            dblDimensions(8) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_FLANGE_WIDTH, bOK)
            If bOK = False Then
                dblDimensions(8) = 0
            End If
        End If

        ' TS_ROLLER
        If m_lngType = SyviDor.RollerBearing.RollerBearings.TS_ROLLER Then
            ' TS needs nine slots. Create leaves slot 9 unconverted by passing 9 to the conversion
            ' routine.
            ReDim Preserve dblDimensions(9)
            ' The Bearing Dimensions
            dblDimensions(4) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_BALL_DIAMETER, bOK)
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_CONE_WIDTH, bOK)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ASSEMBLY_WIDTH, bOK)
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_CUP_WIDTH, bOK)
            dblDimensions(8) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_LENGTH_A, bOK)
            dblDimensions(9) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_TWICE_ROLLER_RADIUS, bOK)
        End If

        If m_lngType = SyviDor.RollerBearing.RollerBearings.TDO Then
            ' TDO Type Bearing
            ReDim Preserve dblDimensions(6)
            ' TDO uses six slots, and Create leaves slot 6 unconverted.
            dblDimensions(4) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_ROLLER_LENGTH_B, bOK)
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_BALL_DIAMETER, bOK)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D_TWICE_ROLLER_RADIUS, bOK)
        End If

    End Sub

    ''' <summary>
    ''' Writes the input fields, not the looked-up values, so zeros stay zero. Rebuilding from the
    ''' stored data therefore repeats the same table lookups.
    ''' </summary>
    Private Sub SetBearingData(ByRef objShape As Object)

        Dim objVariant As Object

        ' Reuses the first variant component if one exists. Calling this again overwrites the data
        ' instead of adding another component.
        If objShape.Components(EyeShapeComponentTypes.eShape_Variant).Count = 0 Then
            objVariant = objShape.Components(EyeShapeComponentTypes.eShape_Variant).Add()
        Else
            objVariant = objShape.Components(EyeShapeComponentTypes.eShape_Variant).Item(1)
        End If

        objVariant.Variable(1, VAR_ROLLER_VER_INFO).Value = VAR_ROLLER_VERSION
        objVariant.Variable(1, VAR_ROLLER_TYPE).Value = m_lngType
        objVariant.Variable(1, VAR_ROLLER_BORE_DIAMETER).Value = m_dblBoreDiameter
        objVariant.Variable(1, VAR_ROLLER_OUTSIDE_DIAMETER).Value = m_dblOutsideDiameter
        objVariant.Variable(1, VAR_ROLLER_THICKNESS).Value = m_dblThickness

    End Sub

    ''' <summary>
    ''' Loads the fields from the first variant component of Shape. If none exists, the fields keep
    ''' their current values. The version in column 0 is not read, and m_objAssembly is not set.
    ''' </summary>
    Public Sub GetBearingData(ByRef Shape As Object)

        Dim objVariant As Object

        If Shape.Components(EyeShapeComponentTypes.eShape_Variant).Count > 0 Then
            objVariant = Shape.Components(EyeShapeComponentTypes.eShape_Variant).Item(1)
            m_lngType = objVariant.Variable(1, VAR_ROLLER_TYPE).Value
            m_dblBoreDiameter = objVariant.Variable(1, VAR_ROLLER_BORE_DIAMETER).Value
            m_dblOutsideDiameter = objVariant.Variable(1, VAR_ROLLER_OUTSIDE_DIAMETER).Value
            m_dblThickness = objVariant.Variable(1, VAR_ROLLER_THICKNESS).Value
        End If

    End Sub

    ''' <summary>
    ''' X and Y are not used here. All editing is delegated to DispatchEditProcess, and
    ''' CleanupObjects runs once it returns.
    ''' </summary>
    Sub DblClick(ByRef objBearing As Object, ByVal X As Integer, ByVal Y As Integer)

        DispatchEditProcess(objBearing, 2)

        ' Close the objects
        CleanupObjects()

    End Sub

#End Region

End Class
