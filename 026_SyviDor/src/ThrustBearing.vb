' Builds thrust-bearing shapes of four kinds and stores their input sizes on the shape so they can
' be read back later. Create drives the work: it makes an empty assembly shape, has
' GetBearingDimensions fill a dimension array for the chosen type, passes that array through
' ConverArrayFromMMToScene, and hands the converted values to the type's Create routine.
' SetBearingData then writes the type, bore, outside diameter and thickness into variable cells on
' the shape, and GetBearingData reads those same cells back into the fields. The cell slot
' constants are shared by both methods, so a slot change must be made in one place only.
Option Explicit On

Imports DordaTra
Imports System.Windows.Forms

Imports FendaLor
Imports ICAOCommon
Imports ICAOStandard

<System.Runtime.InteropServices.Guid("608ABECA-C710-45E8-B7BD-725D9DDF32D8"), System.Runtime.InteropServices.ProgId("SyviDor.ThrustBearing"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> Public Class ThrustBearing

#Region " Declarations"

    ''' <summary>
    ''' The numeric values match the Bearing numbers that Create assigns to the standards object, 1
    ''' through 4, in the same order.
    ''' </summary>
    Public Enum ThrustBearings
        TA = 1
        TDA = 2
        TP = 3
        TS_THRUST = 4
    End Enum

    Private m_lngType As Integer
    Private m_dblBoreDiameter As Double
    Private m_dblOutsideDiameter As Double
    Private m_dblThickness As Double
    ''' <summary>
    ''' Holds the assembly shape made by the latest Create call; it stays Nothing until Create has
    ''' run.
    ''' </summary>
    Private m_objAssembly As Object

    ''' <summary>
    ''' Public placement fields; SetShapePosition receives this whole instance along with the new
    ''' shape, so set them before calling Create.
    ''' </summary>
    Public PosX, PosY, PosZ As Double
    Public RotX, RotY, RotZ As Double
    Public RotAngle As Double

    ''' <summary>
    ''' Written into slot 0 of the shape's variable cells; GetBearingData does not read it back.
    ''' </summary>
    Private Const VAR_THRUST_VERSION As Short = 300
    Private Const VAR_THRUST_VER_INFO As Short = 0
    Private Const VAR_THRUST_TYPE As Short = 1
    Private Const VAR_THRUST_BORE_DIAMETER As Short = 2
    Private Const VAR_THRUST_OUTSIDE_DIAMETER As Short = 3
    Private Const VAR_THRUST_THICKNESS As Short = 4

#End Region

    ''' <summary>
    ''' A zero outside diameter or thickness means the value is taken from the standard's table, so
    ''' a new instance is a TA bearing with bore 100 and every other size looked up.
    ''' </summary>
    Public Sub New()
        m_dblOutsideDiameter = 0
        m_dblThickness = 0
        m_dblBoreDiameter = 100
        m_lngType = ThrustBearings.TA
    End Sub

#Region " Properties"

    Public ReadOnly Property Assembly_Renamed() As Object
        Get
            Assembly_Renamed = m_objAssembly
        End Get
    End Property

    Public Property BearingType() As ThrustBearings
        Get
            BearingType = CType(m_lngType, ThrustBearings)
        End Get
        Set(ByVal Value As ThrustBearings)
            m_lngType = CType(Value, Integer)
        End Set
    End Property

    Public Property BoreDiameter() As Double
        Get
            BoreDiameter = m_dblBoreDiameter
        End Get
        Set(ByVal Value As Double)
            m_dblBoreDiameter = Value
        End Set
    End Property

    Public Property OutsideDiameter() As Double
        Get
            OutsideDiameter = m_dblOutsideDiameter
        End Get
        Set(ByVal Value As Double)
            m_dblOutsideDiameter = Value
        End Set
    End Property

    Public Property Thickness() As Double
        Get
            Thickness = m_dblThickness
        End Get
        Set(ByVal Value As Double)
            m_dblThickness = Value
        End Set
    End Property

    ''' <summary>
    ''' The same GUID as the class's Guid attribute, in braces; Create passes it to
    ''' SetShapeBehavior.
    ''' </summary>
    Public ReadOnly Property ClassID() As String
        Get
            ClassID = "{608ABECA-C710-45E8-B7BD-725D9DDF32D8}"
        End Get
    End Property

#End Region

    Public Function Create(ByRef Parent As Object) As Object
        Dim strSize As String = String.Empty
        Dim dblDimensions() As Double
        Dim dblSceneDimensions() As Double
        Dim cBearingStandard As ICAOStandard.BearingStandards
        Dim cSceneUtils As ICAOCommon.SceneUtils
        Dim objShapeCollection As Object
        ' Runs first, before the standards and scene helpers are created.
        SetApplicationObjects(Parent)

        cBearingStandard = New ICAOStandard.BearingStandards
        cBearingStandard.TypeOfBearing = ICAOStandard.BearingStandards.BearingTypes.SyviDorThrust
        cSceneUtils = New ICAOCommon.SceneUtils
        objShapeCollection = cSceneUtils.GetShapeHistory(Parent)

        ' The new assembly is added to the shape collection taken from Parent's shape history and
        ' becomes the container for all bearing geometry.
        m_objAssembly = objShapeCollection.Shapes(CType(1, EyeShapeTypes)).Add

        SetShapePosition(Me, m_objAssembly)

        ' Each case sets the matching standard number, fetches and converts the dimensions, and
        ' passes indices 1 onward to the builder: seven values for TA and TP, eight for TDA, ten
        ' for TS. If m_lngType holds none of the four values, no geometry is built and strSize
        ' stays empty.
        Select Case m_lngType
            Case ThrustBearings.TA
                cBearingStandard.Bearing = 1
                Call GetBearingDimensions(dblDimensions, cBearingStandard)
                Call ConverArrayFromMMToScene(dblDimensions, dblSceneDimensions)
                Call CreateTA(m_objAssembly, dblSceneDimensions(1), dblSceneDimensions(2), dblSceneDimensions(3), dblSceneDimensions(4), dblSceneDimensions(5), dblSceneDimensions(6), dblSceneDimensions(7))
                strSize = "TA"
            Case ThrustBearings.TDA
                cBearingStandard.Bearing = 2
                Call GetBearingDimensions(dblDimensions, cBearingStandard)
                Call ConverArrayFromMMToScene(dblDimensions, dblSceneDimensions)
                Call CreateTDA(m_objAssembly, dblSceneDimensions(1), dblSceneDimensions(2), dblSceneDimensions(3), dblSceneDimensions(4), dblSceneDimensions(5), dblSceneDimensions(6), dblSceneDimensions(7), dblSceneDimensions(8))
                strSize = "TDA"
            Case ThrustBearings.TP
                cBearingStandard.Bearing = 3
                Call GetBearingDimensions(dblDimensions, cBearingStandard)
                Call ConverArrayFromMMToScene(dblDimensions, dblSceneDimensions)
                Call CreateTP(m_objAssembly, dblSceneDimensions(1), dblSceneDimensions(2), dblSceneDimensions(3), dblSceneDimensions(4), dblSceneDimensions(5), dblSceneDimensions(6), dblSceneDimensions(7))
                strSize = "TP"
            Case ThrustBearings.TS_THRUST
                cBearingStandard.Bearing = 4
                Call GetBearingDimensions(dblDimensions, cBearingStandard)
                Call ConverArrayFromMMToScene(dblDimensions, dblSceneDimensions)
                Call BearingsThrust.CreateTS(m_objAssembly, dblSceneDimensions(1), dblSceneDimensions(2), dblSceneDimensions(3), dblSceneDimensions(4), dblSceneDimensions(5), dblSceneDimensions(6), dblSceneDimensions(7), dblSceneDimensions(8), dblSceneDimensions(9), dblSceneDimensions(10))
                strSize = "TS"
        End Select

        TurnOffSizeboxHandles(m_objAssembly)
        ' The stored values are the user's inputs, not the looked-up ones, so a zero outside
        ' diameter is saved as zero and triggers a fresh lookup when read back and rebuilt.
        SetBearingData(m_objAssembly)

        SetShapeBehavior(m_objAssembly, ClassID)

        ' The name is built from the bore diameter and the type text chosen above, so a TA bearing
        ' with bore 100 gets its name from 100 and "TA".
        Call SetNamingConvention(m_objAssembly, m_dblBoreDiameter, strSize)
        objPage.Update()

        ' The assembly is marked so it is not expanded in the bill of materials.
        m_objAssembly.AsmExpInBOM = False
        Create = m_objAssembly
        cBearingStandard = Nothing
    End Function

    Private Sub GetBearingDimensions(ByRef dblDimensions() As Double, ByRef cBearingStandard As ICAOStandard.BearingStandards)
        ' The dimension table is set up before any size property is assigned, since the
        ' GetDimension calls below rely on it.
        cBearingStandard.SetDimensionsTable()
        Dim lngRetDim As Boolean

        ' All four types share the first three entries; index 0 is never used, so the array is
        ' filled from index 1.
        If m_lngType = ThrustBearings.TA Or m_lngType = ThrustBearings.TDA Or m_lngType = ThrustBearings.TP Or m_lngType = ThrustBearings.TS_THRUST Then
            ReDim dblDimensions(3)
            cBearingStandard.BoreDiameter = m_dblBoreDiameter
            dblDimensions(1) = m_dblBoreDiameter

            ' Outside diameter and thickness form a chain: a given thickness is only used when an
            ' outside diameter is also given. With OD 120 and thickness 0, entry 2 becomes 120 and
            ' entry 3 is looked up as D; with OD 0, both entries are looked up and any stored
            ' thickness is ignored here.
            If m_dblOutsideDiameter > 0 Then
                cBearingStandard.OutsideDiameter = m_dblOutsideDiameter
                dblDimensions(2) = m_dblOutsideDiameter

                If m_dblThickness > 0 Then
                    cBearingStandard.Thickness = m_dblThickness
                    dblDimensions(3) = m_dblThickness
                Else
                    cBearingStandard.Thickness = 0
                    dblDimensions(3) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D, lngRetDim)
                End If
            Else
                ' Resetting to zero before the lookups keeps a value left from an earlier call on
                ' this standards object out of the D1 and D results.
                cBearingStandard.OutsideDiameter = 0

                dblDimensions(2) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D1, lngRetDim)
                dblDimensions(3) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D, lngRetDim)
            End If
        End If


        ' get the TA dimensions
        If m_lngType = ThrustBearings.TA Then
            ' ReDim Preserve keeps entries 1 to 3 from above and extends the array to the length
            ' the TA builder reads.
            ReDim Preserve dblDimensions(7)
            dblDimensions(4) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.A4_MR6, lngRetDim)
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.HR_DDR, lngRetDim)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.W, lngRetDim)
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D5, lngRetDim)
        End If


        ' get the TDA dimensions
        If m_lngType = ThrustBearings.TDA Then
            ' TDA needs one more entry than TA, and its order differs: HR_DDR comes before A8
            ' here, while TA starts with A4_MR6.
            ReDim Preserve dblDimensions(8)
            dblDimensions(4) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.HR_DDR, lngRetDim)
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.A8, lngRetDim)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.W, lngRetDim)
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.W9, lngRetDim)
            dblDimensions(8) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D5, lngRetDim)
        End If

        ' TP uses seven entries like TA but draws on D7, A8 and DD1 instead of the TA lookups.
        If m_lngType = ThrustBearings.TP Then
            ReDim Preserve dblDimensions(7)
            dblDimensions(4) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D7, lngRetDim)
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.A8, lngRetDim)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.DD1, lngRetDim)
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.W, lngRetDim)
        End If

        ' TS needs the longest array, ten entries, matching the ten values Create passes to
        ' BearingsThrust.CreateTS.
        If m_lngType = ThrustBearings.TS_THRUST Then
            ReDim Preserve dblDimensions(10)
            dblDimensions(4) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.HR_DDR, lngRetDim)
            dblDimensions(5) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.A4_MR6, lngRetDim)
            dblDimensions(6) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.DD2, lngRetDim)
            dblDimensions(7) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.DD3, lngRetDim)
            dblDimensions(8) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.DD4, lngRetDim)
            dblDimensions(9) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.W, lngRetDim)
            dblDimensions(10) = cBearingStandard.GetDimension(BearingStandards.BearingDimensions.D10, lngRetDim)
        End If
    End Sub

    Private Sub SetBearingData(ByRef objShape As Object)
        Dim objBearingNumVar As Object
        ' add a variable
        If objShape.Components(CType(34, EyeShapeComponentTypes)).Count = 0 Then
            objBearingNumVar = objShape.Components(CType(34, EyeShapeComponentTypes)).Add
        Else
            objBearingNumVar = objShape.Components(CType(34, EyeShapeComponentTypes)).Item(1)
        End If

        'Save information about the bearing
        objBearingNumVar.Variable(1, VAR_THRUST_VER_INFO).Value = VAR_THRUST_VERSION
        ' The enum is stored as its integer value, 1 to 4.
        objBearingNumVar.Variable(1, VAR_THRUST_TYPE).Value = m_lngType

        objBearingNumVar.Variable(1, VAR_THRUST_BORE_DIAMETER).Value = m_dblBoreDiameter
        objBearingNumVar.Variable(1, VAR_THRUST_OUTSIDE_DIAMETER).Value = m_dblOutsideDiameter
        objBearingNumVar.Variable(1, VAR_THRUST_THICKNESS).Value = m_dblThickness
    End Sub

    ''' <summary>
    ''' When the shape has no variable component, the fields keep their current values, so the
    ''' object keeps its defaults or earlier settings.
    ''' </summary>
    Public Sub GetBearingData(ByRef Shape As Object)
        Dim objBearingNumVar As Object
        If Shape.Components(CType(34, EyeShapeComponentTypes)).Count > 0 Then
            objBearingNumVar = Shape.Components(CType(34, EyeShapeComponentTypes)).Item(1)
            ' The type and sizes are read from the same slots SetBearingData writes, so a value
            ' saved by one call is restored by the other.
            m_lngType = objBearingNumVar.Variable(1, VAR_THRUST_TYPE).Value
            m_dblBoreDiameter = objBearingNumVar.Variable(1, VAR_THRUST_BORE_DIAMETER).Value
            m_dblOutsideDiameter = objBearingNumVar.Variable(1, VAR_THRUST_OUTSIDE_DIAMETER).Value
            m_dblThickness = objBearingNumVar.Variable(1, VAR_THRUST_THICKNESS).Value
        End If
    End Sub

    ''' <summary>
    ''' Double-click handling passes the shape to DispatchEditProcess with the value 3 and then
    ''' calls CleanupObjects; the click coordinates are not used.
    ''' </summary>
    Public Sub DblClick(ByRef objBearing As Object, ByVal X As Integer, ByVal Y As Integer)
        Call DispatchEditProcess(objBearing, 3)
        Call CleanupObjects()
    End Sub

End Class
