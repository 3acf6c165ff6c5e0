' Holds the rules a selection dialog checks on each timer tick: which kind of object to pick, how
' many, whether more are allowed, and which shape kinds count as valid. Both enums use single-bit
' values, so members can be combined with Or and tested with And.
Option Strict Off
Option Explicit On

Public Class ICSelectionInfo

    ''' <summary>
    ''' Defaults: one Shape, exactly one item, any shape type, and no type filter for tree shapes.
    ''' </summary>
    Private m_tSelectedObjectType As ICSelectedObjectTypes = ICSelectedObjectTypes.ICSelectedObject_Shape
    Private m_lngMinimumSelection As Integer = 1
    Private m_lngTypeOfSelectedShapes As Integer
    Private m_bUseShapeFilterForTreeShapes As Boolean
    Private m_bCanSelectMore As Boolean = False

    Public Sub New()
        m_lngTypeOfSelectedShapes = ICSelectedShapeTypes.ICSelectedShape_Any
        m_bUseShapeFilterForTreeShapes = False
    End Sub

    Enum ICSelectedObjectTypes
        ICSelectedObject_Face = 1
        ICObject_Face = ICSelectedObject_Face
        ICSelectedObject_Shape = 2
        ICSelectedObject_SolidFaces = 4
        ICSelectedObject_SolidEdges = 8
        ICSelectedObject_SolidVertices = 16
        ICSelectedObject_TreeShape = 32
    End Enum

    ''' <summary>
    ''' Any is 8191, with every flag set, so with the default mask IsShapeTypeValid in
    ''' ICSelectionDialog accepts every mapped shape.
    ''' </summary>
    Enum ICSelectedShapeTypes
        ICSelectedShape_Profile = 1
        ICShape_ClosedProfile = ICSelectedShape_Profile
        ICSelectedShape_Extrude = 2
        ICSelectedShape_Spin = 4
        ICSelectedShape_Sweep = 8
        ICSelectedShape_Loft = 16
        ICSelectedShape_Part = 32
        ICSelectedShape_Assembly = 64
        ICSelectedShape_Facet = 128
        ICSelectedShape_Brep = 256
        ICSelectedShape_Complex = 512
        ICSelectedShape_SheetMetalBend = 1024
        ICSelectedShape_SheetMetalExtrude = 2048
        ICSelectedShape_SheetMetalForm = 4096
        ICSelectedShape_Any = 1 + 2 + 4 + 8 + 16 + 32 + 64 + 128 + 256 + 512 + 1024 + 2048 + 4096
    End Enum
    Public Property SelectedObjectType() As ICSelectedObjectTypes
        Get
            SelectedObjectType = m_tSelectedObjectType
        End Get
        Set(ByVal Value As ICSelectedObjectTypes)
            m_tSelectedObjectType = Value
        End Set
    End Property
    ''' <summary>
    ''' An exact count when AllowedToSelectMore is False and a minimum when it is True.
    ''' </summary>
    Public Property NumberOfItems() As Integer
        Get
            NumberOfItems = m_lngMinimumSelection
        End Get
        Set(ByVal Value As Integer)
            m_lngMinimumSelection = Value
        End Set
    End Property
    Public Property AllowedToSelectMore() As Boolean
        Get
            AllowedToSelectMore = m_bCanSelectMore
        End Get
        Set(ByVal Value As Boolean)
            m_bCanSelectMore = Value
        End Set
    End Property

    ''' <summary>
    ''' Bit mask of ICSelectedShapeTypes values; combine them with Or, for example Part Or Assembly
    ''' = 96.
    ''' </summary>
    Public Property TypeOfSelectedShapes() As Integer
        Get
            TypeOfSelectedShapes = m_lngTypeOfSelectedShapes
        End Get
        Set(ByVal Value As Integer)
            m_lngTypeOfSelectedShapes = Value
        End Set
    End Property

    Public Property UseShapeFilterForTreeShapes() As Boolean
        Get
            UseShapeFilterForTreeShapes = m_bUseShapeFilterForTreeShapes
        End Get
        Set(ByVal Value As Boolean)
            m_bUseShapeFilterForTreeShapes = Value
        End Set
    End Property


End Class
