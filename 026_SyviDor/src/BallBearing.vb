' Builds a ball bearing assembly shape in a scene and stores the parameters needed to rebuild it.
' Create adds an assembly to the parent's shape history and positions it. It then selects a
' bearing standard from the bearing type, fills a dimension array through GetBearingDimensions,
' converts it with ConverArrayFromMMToScene, and hands it to the type-specific builder.
' SetBearingData and GetBearingData write and read the type, bore, outside diameter and thickness
' in the shape's first variable component, using the same slot constants. DblClick sends the shape
' to the edit process.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

<Guid("3318A08E-8257-4F84-BAE9-E7F6DE779012"), ClassInterface(ClassInterfaceType.None), ProgId("SyviDor.BallBearing")> _
Public Class BallBearing

    ''' <summary>
    ''' Each value is stored as an integer in variable slot VAR_BALL_TYPE and selects one case in
    ''' Create and one branch in GetBearingDimensions.
    ''' </summary>
    Enum BallBearings
        BC = 1
        BL = 2
        BZ = 3
        BK = 4
        BG = 5
        BS = 6
        BA = 7
    End Enum

    ''' <summary>
    ''' Holds the enum as an Integer; BearingType converts between the two implicitly, which Option
    ''' Strict Off allows.
    ''' </summary>
    Private m_lngType As Integer
    Private m_dblBoreDiameter As Double
    Private m_dblOutsideDiameter As Double
    Private m_dblThickness As Double
    ''' <summary>
    ''' Assigned only in Create, so Assembly_Renamed returns Nothing until Create has run.
    ''' </summary>
    Private m_objAssembly As Object

    ''' <summary>
    ''' Create passes this object to SetShapePosition together with the new assembly, but these
    ''' fields are not set anywhere in this class.
    ''' </summary>
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double

    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double

    ' Ball Bearing Variables
    Const VAR_BALL_VERSION As Short = 100            ' Parent Version Info
    ''' <summary>
    ''' Slot 0 holds VAR_BALL_VERSION and slots 1 to 4 hold the parameters. SetBearingData and
    ''' GetBearingData share these indices, so renumbering them would misread shapes saved earlier.
    ''' </summary>
    Const VAR_BALL_VER_INFO As Short = 0

    Const VAR_BALL_TYPE As Short = 1
    Const VAR_BALL_BORE_DIAMETER As Short = 2
    Const VAR_BALL_OUTSIDE_DIAMETER As Short = 3
    Const VAR_BALL_THICKNESS As Short = 4

    Public ReadOnly Property Assembly_Renamed() As Object
        Get
            Assembly_Renamed = m_objAssembly
        End Get
    End Property

    Public Property BearingType() As BallBearings
        Get
            Return m_lngType
        End Get
        Set(ByVal Val As BallBearings)
            m_lngType = Val
        End Set
    End Property

    Public Property BoreDiameter() As Double
        Get
            Return m_dblBoreDiameter
        End Get
        Set(ByVal Val As Double)
            m_dblBoreDiameter = Val
        End Set
    End Property

    Public Property OutsideDiameter() As Double
        Get
            Return m_dblOutsideDiameter
        End Get
        Set(ByVal Val As Double)
            m_dblOutsideDiameter = Val
        End Set
    End Property

    Public Property Thickness() As Double
        Get
            Return m_dblThickness
        End Get
        Set(ByVal Val As Double)
            m_dblThickness = Val
        End Set
    End Property

    ''' <summary>
    ''' A zero outside diameter or thickness makes GetBearingDimensions take that value from the
    ''' standard table, so a new object uses a bore of 100 and looks up everything else.
    ''' </summary>
    Sub New()
        m_dblOutsideDiameter = 0
        m_dblThickness = 0
        m_dblBoreDiameter = 100
        m_lngType = BallBearings.BC
    End Sub

    ''' <summary>
    ''' Same GUID as the class attribute; Create passes it to SetShapeBehavior.
    ''' </summary>
    Public ReadOnly Property ClassID() As String
        Get
            Return "{3318A08E-8257-4F84-BAE9-E7F6DE779012}"
        End Get
    End Property

    ' AddBallBearing
    ' Purpose   : Creates a new AddBallBearing Shape
    ' Input     : Parent Object
    ' Output    : Newly created AddBallBearing
    ' Notes     : Calling Code should error handle
    Public Function Create(ByRef Parent As Object) As Object

        ' If m_lngType matches none of the seven cases, PartName stays empty, no builder is
        ' called, and the empty name still reaches SetNamingConvention.
        Dim PartName As String = String.Empty
        ' Set globals for this document
        SetApplicationObjects(Parent)

        ' collection of Ball standards
        Dim cBearingStandard As New ICAOStandard.BearingStandards
        cBearingStandard.TypeOfBearing = ICAOStandard.BearingStandards.BearingTypes.BallBearing

        Dim refShapeHistory As Object = Nothing
        ' The assembly is added to the Shapes collection of the history obtained from Parent.
        refShapeHistory = (New ICAOCommon.SceneUtils).GetShapeHistory(Parent)

        ' create assembly wrapper (reference frame < axis < sketch < assembly)
        m_objAssembly = refShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeAssemblyShape).Add()

        ' position the new reference frame at the appropriate location.
        SetShapePosition(CObj(Me), m_objAssembly)
        m_objAssembly.Name = My.Resources.IDS_SN_ASSEMBLY

        Dim Position As New ICAOCommon.ICPosition

        ' Determine Which Type Of Bearing To Create
        Select Case m_lngType
            ' Every case follows the same steps. BC, BK and BS pass slots 1 to 7, BL, BZ and BG
            ' pass 1 to 8, and BA passes 1 to 9; slot 0 is never used.
            Case BallBearings.BC
                Dim dblDimensions(), dblData() As Double
                ' make the part
                cBearingStandard.Bearing = ICAOStandard.BearingStandards.Bearings.BearingBC
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ' The builder receives only the converted dblData; the raw dblDimensions values
                ' are not passed on.
                ConverArrayFromMMToScene(dblDimensions, dblData)

                CreateBC(m_objAssembly, dblData(1), dblData(2), dblData(3), _
                    dblData(4), dblData(5), _
                    dblData(6), dblData(7), _
                    Position)
                PartName = "BC"
            Case BallBearings.BL
                Dim dblDimensions(), dblData() As Double
                ' make the part
                cBearingStandard.Bearing = ICAOStandard.BearingStandards.Bearings.BearingBL
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblData)

                CreateBL(m_objAssembly, dblData(1), dblData(2), dblData(3), _
                    dblData(4), dblData(5), _
                    dblData(6), dblData(7), dblData(8), _
                    Position)
                PartName = "BL"

            Case BallBearings.BZ
                Dim dblDimensions(), dblData() As Double
                ' make the part
                cBearingStandard.Bearing = ICAOStandard.BearingStandards.Bearings.BearingBZ
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblData)

                CreateBZ(m_objAssembly, dblData(1), dblData(2), dblData(3), _
                    dblData(4), dblData(5), _
                    dblData(6), dblData(7), dblData(8), _
                   Position)
                PartName = "BZ"

            Case BallBearings.BK
                Dim dblDimensions(), dblData() As Double
                ' make the part
                cBearingStandard.Bearing = ICAOStandard.BearingStandards.Bearings.BearingBK
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblData)

                CreateBK(m_objAssembly, dblData(1), dblData(2), dblData(3), _
                    dblData(4), dblData(5), _
                    dblData(6), dblData(7), _
                   Position)
                PartName = "BK"

            Case BallBearings.BG
                Dim dblDimensions(), dblData() As Double
                ' make the part
                cBearingStandard.Bearing = ICAOStandard.BearingStandards.Bearings.BearingBG
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblData)

                CreateBG(m_objAssembly, dblData(1), dblData(2), dblData(3), _
                    dblData(4), dblData(5), _
                    dblData(6), dblData(7), dblData(8), _
                    Position)
                PartName = "BG"

            Case BallBearings.BS
                Dim dblDimensions(), dblData() As Double
                ' make the part
                cBearingStandard.Bearing = ICAOStandard.BearingStandards.Bearings.BearingBS
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblData)

                CreateBS(m_objAssembly, dblData(1), dblData(2), dblData(3), _
                    dblData(4), dblData(5), _
                    dblData(6), dblData(7), _
                   Position)
                PartName = "BS"

            Case BallBearings.BA
                Dim dblDimensions(), dblData() As Double
                ' make the part
                cBearingStandard.Bearing = ICAOStandard.BearingStandards.Bearings.BearingBA
                GetBearingDimensions(dblDimensions, cBearingStandard)
                ConverArrayFromMMToScene(dblDimensions, dblData)

                CreateBA(m_objAssembly, dblData(1), dblData(2), dblData(3), _
                    dblData(4), dblData(5), _
                    dblData(6), dblData(7), dblData(8), _
                    dblData(9), Position)
                PartName = "BA"

        End Select
        ' Runs after the geometry is built, on the whole assembly.
        TurnOffSizeboxHandles(m_objAssembly)

        ' Saves the raw fields rather than the values looked up from the table. A zero outside
        ' diameter is stored as 0, so a rebuild looks it up again.
        Call SetBearingData(m_objAssembly)
        Call SetShapeBehavior(m_objAssembly, ClassID)

        ' Set Name Convention
        Call SetNamingConvention(m_objAssembly, m_dblBoreDiameter, PartName)

        ' Refreshes the page after all shapes, data and names are in place. The assembly is then
        ' hidden from bill-of-materials expansion.
        objPage.Update()
        m_objAssembly.AsmExpInBOM = False
        ' The caller receives the same assembly object that m_objAssembly keeps.
        Create = m_objAssembly

        cBearingStandard = Nothing
        Position = Nothing

    End Function

    ''' <summary>
    ''' Fills slots 1 to 7 for all seven types, then adds slot 8 or slots 8 and 9 for the types
    ''' whose builders need them. Outside diameter and thickness are taken from the fields only when
    ''' they are greater than zero, and a thickness is honoured only if an outside diameter is also
    ''' given. For example, bore 100, outside diameter 0 and thickness 5 takes both values from the
    ''' table and ignores the 5. Any other type value leaves the array unallocated.
    ''' </summary>
    Private Sub GetBearingDimensions(ByRef dblDimensions() As Double, ByRef cBearingStandard As ICAOStandard.BearingStandards)

        ' populate the array with dimensional data
        cBearingStandard.SetDimensionsTable()
        ' Never assigned here, so each GetDimension call receives False.
        Dim bMetric As Boolean

        If m_lngType = BallBearings.BC Or m_lngType = BallBearings.BL Or _
            m_lngType = BallBearings.BZ Or m_lngType = BallBearings.BK Or m_lngType = BallBearings.BG Or _
            m_lngType = BallBearings.BS Or m_lngType = BallBearings.BA Then

            ' Allocates indices 0 to 7 and discards any earlier contents of the array.
            ReDim dblDimensions(7)
            ' Dimensions Defaults
            cBearingStandard.BoreDiameter = m_dblBoreDiameter
            dblDimensions(1) = m_dblBoreDiameter 'DB

            ' An explicit outside diameter is set on the standard before thickness is looked up.
            If m_dblOutsideDiameter > 0 Then
                cBearingStandard.OutsideDiameter = m_dblOutsideDiameter
                dblDimensions(2) = m_dblOutsideDiameter 'DC
                If m_dblThickness > 0 Then
                    cBearingStandard.Thickness = m_dblThickness
                    dblDimensions(3) = m_dblThickness 'DK
                Else
                    cBearingStandard.Thickness = 0
                    dblDimensions(3) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.Thickness, bMetric)   'DK
                End If
            Else
                ' Clears any outside diameter on the standard so that the lookup relies on the
                ' bore alone.
                cBearingStandard.OutsideDiameter = 0
                dblDimensions(2) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.OuterDiameter, bMetric)   'DC
                dblDimensions(3) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.Thickness, bMetric) 'DK
            End If
            ' These four dimensions always come from the table, whatever the user supplied.
            dblDimensions(4) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.CornerChamfer, bMetric)   'CFRAD
            dblDimensions(5) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.BoreChamfer, bMetric)   'CBRAD
            dblDimensions(6) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.Face, bMetric)  'ER
            dblDimensions(7) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.MaxEdgeRadius, bMetric)  'R
        End If

        If m_lngType = BallBearings.BL Then
            ' Preserve keeps slots 1 to 7 and adds slot 8.
            ReDim Preserve dblDimensions(8)
            dblDimensions(8) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.OuterGroove, bMetric)   'DGROOVE
        End If

        If m_lngType = BallBearings.BZ Then
            ReDim Preserve dblDimensions(8)
            dblDimensions(8) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.GrooveRadius, bMetric)   'GR
        End If

        If m_lngType = BallBearings.BG Then
            ReDim Preserve dblDimensions(8)
            dblDimensions(8) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.GrooveRadius, bMetric)   'GR
        End If

        If m_lngType = BallBearings.BA Then
            ReDim Preserve dblDimensions(9)
            ' Slot 8 is the orifice radius and slot 9 the groove radius, which is the order
            ' CreateBA takes them in dblData(8) and dblData(9).
            dblDimensions(8) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.OrificeRadius, bMetric)   'lDGROOVE
            dblDimensions(9) = cBearingStandard.GetDimension(ICAOStandard.BearingStandards.BearingDimensions.GrooveRadius, bMetric)   'GR
        End If
    End Sub

    ''' <summary>
    ''' Reuses the first variable component when one exists, so repeated saves overwrite the same
    ''' slots instead of adding components.
    ''' </summary>
    Private Sub SetBearingData(ByRef objShape As Object)

        Dim objVariable As Object
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentTypeVariable).Count = 0 Then
            objVariable = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentTypeVariable).Add
        Else
            objVariable = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentTypeVariable).Item(1)
        End If

        ' GetBearingData never reads the version written here.
        objVariable.Variable(1, VAR_BALL_VER_INFO).Value = VAR_BALL_VERSION
        objVariable.Variable(1, VAR_BALL_TYPE).Value = m_lngType
        objVariable.Variable(1, VAR_BALL_BORE_DIAMETER).Value = m_dblBoreDiameter
        objVariable.Variable(1, VAR_BALL_OUTSIDE_DIAMETER).Value = m_dblOutsideDiameter
        objVariable.Variable(1, VAR_BALL_THICKNESS).Value = m_dblThickness

    End Sub

    ''' <summary>
    ''' Restores the fields from a shape written by SetBearingData. If the shape has no variable
    ''' component, the fields keep their current values. The type is read back without checking it
    ''' against the enum.
    ''' </summary>
    Public Sub GetBearingData(ByRef Shape As Object)

        Dim objVariable As Object

        If Shape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentTypeVariable).Count > 0 Then
            objVariable = Shape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentTypeVariable).Item(1)
            m_lngType = objVariable.Variable(1, VAR_BALL_TYPE).Value
            m_dblBoreDiameter = objVariable.Variable(1, VAR_BALL_BORE_DIAMETER).Value
            m_dblOutsideDiameter = objVariable.Variable(1, VAR_BALL_OUTSIDE_DIAMETER).Value
            m_dblThickness = objVariable.Variable(1, VAR_BALL_THICKNESS).Value
        End If

    End Sub

    ''' <summary>
    ''' X and Y are not used. The shape goes to the edit process with mode 1, and the shared objects
    ''' are then released.
    ''' </summary>
    Public Sub DblClick(ByRef objBearing As Object, ByVal X As Integer, ByVal Y As Integer)
        Call DispatchEditProcess(objBearing, 1S)

        ' Cleanup
        Call CleanupObjects()
    End Sub

End Class
