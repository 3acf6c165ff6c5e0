''' <summary>
''' Collects the settings for one sheet-metal bend in private fields, with defaults set by the
''' constructor, and then builds that bend in the host model through late-bound DordaTra objects.
''' Callers set properties first and then call Create, which copies every stored value onto the new
''' bend's component; the property setters only change fields, so a change made after Create does
''' not reach the model. Create either works inside the given Parent directly or, when handed a
''' Part, first adds a pattern shape and a logical sheet-metal component under it. Finish issues one
''' more Update, and only after Create has completed.
''' </summary>
<System.Runtime.InteropServices.Guid("451A1DF9-22F3-3DD9-A74D-30831F812C9C"),
System.Runtime.InteropServices.ProgId("ICAOCommon.ICSMBendShape")>
Public Class ICSMBendShape

    Public Enum ESheetMetalBendReliefTypes
        SheetMetalBendRelief_None
        SheetMetalBendRelief_Rectangular
        SheetMetalBendRelief_Circular
    End Enum
    ''' <summary>
    ''' Bit flags, one per relief position, combined with Or; All is &amp;HF, the four single bits
    ''' 1, 2, 4 and 8 together. Create passes the combined mask to the bend component's
    ''' SuppressedReliefs.
    ''' </summary>
    Public Enum ESheetMetalReliefs
        SheetMetalRelief_None = &H0
        SheetMetalRelief_SegmentOneBelow = &H1
        SheetMetalRelief_SegmentOneAbove = &H2
        SheetMetalRelief_SegmentTwoBelow = &H4
        SheetMetalRelief_SegmentTwoAbove = &H8
        SheetMetalRelief_All = &HF
    End Enum

    ''' <summary>
    ''' Up is 1 and Down follows implicitly as 2; these values also serve as indexes into the
    ''' two-sided arrays below, whose element 0 is never used.
    ''' </summary>
    Public Enum ESheetMetalBendDirections
        SheetMetalBendDirection_Up = 1
        SheetMetalBendDirection_Down
    End Enum

    ''' <summary>
    ''' Each member takes its value from the matching host flag, so an Or of these members can be
    ''' passed through DropFlags to the bend component without conversion.
    ''' </summary>
    Public Enum ESheetMetalBendDropFlags
        SheetMetalBendDropFlag_None = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_None
        SheetMetalBendDropFlag_Autosize = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_Autosize
        SheetMetalBendDropFlag_AlignInside = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_AlignInside
        SheetMetalBendDropFlag_AlignOutside = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_AlignOutside
        SheetMetalBendDropFlag_RadiusSeam = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_RadiusSeam
        SheetMetalBendDropFlag_RadiusFromPreferences = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_RadiusFromPreferences
        SheetMetalBendDropFlag_AddFlatStock = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_AddFlatStock
        SheetMetalBendDropFlag_SegmentOneHandleDisplayed = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_SegmentOneHandleDisplayed
        SheetMetalBendDropFlag_SegmentTwoHandleDisplayed = DordaTra.EyeSheetMetalBendFlags.EyeSMBendFlag_SegmentTwoHandleDisplayed
    End Enum

    ''' <summary>
    ''' Nothing until Create runs; afterwards it is the first sheet-metal bend component of the
    ''' created bend.
    ''' </summary>
    Public ReadOnly Property BendComponent As Object
        Get
            Return (m_objBendSC)
        End Get
    End Property

    ''' <summary>
    ''' Before Create this is Nothing. After Create with a Part it is the pattern shape added under
    ''' that Part, not the Part passed in; for any other Parent it is the Parent itself.
    ''' </summary>
    Public ReadOnly Property Part As Object
        Get
            Return (m_objPart)
        End Get
    End Property

    ''' <summary>
    ''' Does nothing unless Create has completed. Otherwise it calls Update on the bend again, the
    ''' first Update made after SuppressedReliefs was assigned in Create.
    ''' </summary>
    Public Sub Finish()
        If m_bShapeCreated = True Then
            m_objBend.Update()
        End If
    End Sub

    ''' <summary>
    ''' Builds the bend and returns the bend shape. Parent must expose Type; it is read but never
    ''' reassigned, despite being ByRef.
    ''' </summary>
    Public Function Create(ByRef Parent As Object) As Object

        Dim objSpool As Object = Nothing
        Dim objShapeDef As Object = Nothing

        m_objPart = Parent

        ' A Part gets a new pattern shape, and that shape, not the Part, becomes the container for
        ' the bend; any other Parent type is used as it is.
        If m_objPart.Type = DordaTra.EyeShapeTypes.EyeShapePart Then
            'If this is a Part then create a Spool else if this is a Spool then continue
            objShapeDef = pubGetShapeHistory(Parent)
            m_objPart = objShapeDef.Shapes(DordaTra.EyeShapeTypes.EyeShapePattern).Add
            ' Reuses the first logical sheet-metal component when one already exists, so at most
            ' one is added here; Item is 1-based.
            If m_objPart.Components(DordaTra.EyeShapeComponentTypes.EyeLogicalSheetMetal).Count = 0 Then
                objSpool = m_objPart.Components(DordaTra.EyeShapeComponentTypes.EyeLogicalSheetMetal).Add
            Else
                objSpool = m_objPart.Components(DordaTra.EyeShapeComponentTypes.EyeLogicalSheetMetal).Item(1)
            End If
            objSpool.Initialize()
        End If

        ' Read from m_objPart, so for a Part this is the history of the newly added pattern shape
        ' rather than of the Part.
        objShapeDef = pubGetShapeHistory(m_objPart)
        m_objBend = objShapeDef.Shapes(DordaTra.EyeShapeTypes.EyeSheetMetalBendType).Add
        ' Item(1) takes the first sheet-metal bend component of the bend just added.
        m_objBendSC = m_objBend.Components(DordaTra.EyeShapeComponentTypes.EyeSheetMetalBendComponent).Item(1)

        m_objBendSC.Angle = m_dBendAngle
        m_objBendSC.Radius = m_dInsideRadius
        m_objBendSC.Direction = m_eDirection
        m_objBendSC.DropFlags = m_lDropFlags

        ' Maps this class's relief enum to the host relief stock values; a value outside the three
        ' cases leaves the component's ReliefType as the host set it.
        Select Case m_eReliefType
            Case ESheetMetalBendReliefTypes.SheetMetalBendRelief_None
                m_objBendSC.ReliefType = DordaTra.EyeSheetMetalBendReliefs.EyeSMBendNoReliefStock
            Case ESheetMetalBendReliefTypes.SheetMetalBendRelief_Rectangular
                m_objBendSC.ReliefType = DordaTra.EyeSheetMetalBendReliefs.EyeSMBendRectangularReliefStock
            Case ESheetMetalBendReliefTypes.SheetMetalBendRelief_Circular
                m_objBendSC.ReliefType = DordaTra.EyeSheetMetalBendReliefs.EyeSMBendRoundReliefStock
        End Select

        m_objBendSC.ReliefWidth = m_dReliefWidth
        m_objBendSC.ReliefDepth = m_dReliefDepth

        ' Both sides are written from the arrays indexed by direction, 1 for Up and 2 for Down.
        m_objBendSC.SetExtrudeDistance(ESheetMetalBendDirections.SheetMetalBendDirection_Up, m_dExtrudeLengths(ESheetMetalBendDirections.SheetMetalBendDirection_Up))
        m_objBendSC.SetExtrudeDistance(ESheetMetalBendDirections.SheetMetalBendDirection_Down, m_dExtrudeLengths(ESheetMetalBendDirections.SheetMetalBendDirection_Down))

        ' The host takes stock segment indexes 0 and 1 while storage uses 1 and 2, so stored
        ' element 1 goes to segment 0 and element 2 to segment 1.
        m_objBendSC.SetStockSegmentLength(0, m_dStockSegmentLengths(1))
        m_objBendSC.SetStockSegmentLength(1, m_dStockSegmentLengths(2))
        m_objBendSC.SetCornerReliefDepth(ESheetMetalBendDirections.SheetMetalBendDirection_Up, m_dCornerReliefDepth(ESheetMetalBendDirections.SheetMetalBendDirection_Up))
        m_objBendSC.SetCornerReliefDepth(ESheetMetalBendDirections.SheetMetalBendDirection_Down, m_dCornerReliefDepth(ESheetMetalBendDirections.SheetMetalBendDirection_Down))
        m_objBendSC.SetCornerReliefType(ESheetMetalBendDirections.SheetMetalBendDirection_Up, m_eCornerReliefType(ESheetMetalBendDirections.SheetMetalBendDirection_Up))
        m_objBendSC.SetCornerReliefType(ESheetMetalBendDirections.SheetMetalBendDirection_Down, m_eCornerReliefType(ESheetMetalBendDirections.SheetMetalBendDirection_Down))
        m_objBendSC.SetCornerReliefOrientation(ESheetMetalBendDirections.SheetMetalBendDirection_Up, m_eCornerReliefOrient(ESheetMetalBendDirections.SheetMetalBendDirection_Up))
        m_objBendSC.SetCornerReliefOrientation(ESheetMetalBendDirections.SheetMetalBendDirection_Down, m_eCornerReliefOrient(ESheetMetalBendDirections.SheetMetalBendDirection_Down))

        ' Initialize runs only after every parameter above has been set on the component.
        m_objBendSC.Initialize()

        m_objBend.Name = m_strUserName
        m_objBend.Update()

        ' Assigned after Update, so the Update above runs before this mask is set; Finish supplies
        ' the later Update.
        m_objBendSC.SuppressedReliefs = m_lSuppressedReliefs

        Create = m_objBend
        ' Set only when Create reaches its end; an exception from any host call above leaves it
        ' False, and Finish then stays a no-op.
        m_bShapeCreated = True

        objShapeDef = Nothing
        objSpool = Nothing

    End Function

    Public Property SuppressedReliefs As Integer
        Get
            Return m_lSuppressedReliefs
        End Get
        Set(value As Integer)
            m_lSuppressedReliefs = value
        End Set
    End Property

    Public Property ReliefDepth As Double
        Get
            Return (m_dReliefDepth)
        End Get
        Set(value As Double)
            m_dReliefDepth = value
        End Set
    End Property

    Public Property ReliefWidth As Double
        Get
            Return (m_dReliefWidth)
        End Get
        Set(value As Double)
            m_dReliefWidth = value
        End Set
    End Property

    Public Property ReliefType As ESheetMetalBendReliefTypes
        Get
            Return (m_eReliefType)
        End Get
        Set(value As ESheetMetalBendReliefTypes)
            m_eReliefType = value
        End Set
    End Property

    Public Property DropFlags As Integer
        Get
            Return (m_lDropFlags)
        End Get
        Set(value As Integer)
            m_lDropFlags = value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so indexing an instance directly, as in obj(1), reads or writes this. Only
    ''' indexes 1 and 2 are accepted: a get with any other index returns 0 and a set is silently
    ''' dropped. Create sends index 1 to host segment 0 and index 2 to segment 1.
    ''' </summary>
    Default Public Property StockSegmentLength(Index As Integer) As Double
        Get
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                StockSegmentLength = m_dStockSegmentLengths(Index)
            End If
        End Get
        Set(value As Double)
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                m_dStockSegmentLengths(Index) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same index rule as above: 1 is Up and 2 is Down; any other index reads 0 and writes are
    ''' ignored.
    ''' </summary>
    Public Property ExtrudeDistance(Index As Integer) As Double
        Get
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                ExtrudeDistance = m_dExtrudeLengths(Index)
            End If
        End Get
        Set(value As Double)
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                m_dExtrudeLengths(Index) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Per side, 1 for Up and 2 for Down; any other index reads 0 and writes are ignored.
    ''' </summary>
    Public Property CornerReliefDepth(Index As Integer) As Double
        Get
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                CornerReliefDepth = m_dCornerReliefDepth(Index)
            End If
        End Get
        Set(value As Double)
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                m_dCornerReliefDepth(Index) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Per side, 1 for Up and 2 for Down; any other index returns the enum's zero value and writes
    ''' are ignored.
    ''' </summary>
    Public Property CornerReliefType(Index As Integer) As DordaTra.EyeSheetMetalBendCornerReliefType
        Get
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                CornerReliefType = m_eCornerReliefType(Index)
            End If
        End Get
        Set(value As DordaTra.EyeSheetMetalBendCornerReliefType)
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                m_eCornerReliefType(Index) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Per side, 1 for Up and 2 for Down; any other index returns the enum's zero value and writes
    ''' are ignored.
    ''' </summary>
    Public Property CornerReliefOrientation(Index As Integer) As DordaTra.EyeSheetMetalBendCornerReliefOrientation
        Get
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                CornerReliefOrientation = m_eCornerReliefOrient(Index)
            End If
        End Get
        Set(value As DordaTra.EyeSheetMetalBendCornerReliefOrientation)
            If Index = ESheetMetalBendDirections.SheetMetalBendDirection_Up Or Index = ESheetMetalBendDirections.SheetMetalBendDirection_Down Then
                m_eCornerReliefOrient(Index) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored only; it reaches the bend component when Create assigns Direction.
    ''' </summary>
    Public Property Direction As ESheetMetalBendDirections
        Get
            Return (m_eDirection)
        End Get
        Set(value As ESheetMetalBendDirections)
            m_eDirection = value
        End Set
    End Property

    Public Property InsideRadius As Double
        Get
            Return (m_dInsideRadius)
        End Get
        Set(value As Double)
            m_dInsideRadius = value
        End Set
    End Property

    Public Property Angle As Double
        Get
            Return (m_dBendAngle)
        End Get
        Set(value As Double)
            m_dBendAngle = value
        End Set
    End Property

    Public Property UserName As String
        Get
            Return (m_strUserName)
        End Get
        Set(value As String)
            m_strUserName = value
        End Set
    End Property

    ''' <summary>
    ''' Host bend shape, returned by Create and updated again by Finish.
    ''' </summary>
    Private m_objBend As Object
    ''' <summary>
    ''' The bend's component that receives every stored parameter in Create.
    ''' </summary>
    Private m_objBendSC As Object
    Private m_objPart As Object
    ''' <summary>
    ''' Gates Finish; it becomes True only at the end of Create.
    ''' </summary>
    Private m_bShapeCreated As Boolean

    Private m_strUserName As String

    Private m_dBendAngle As Double
    Private m_eDirection As ESheetMetalBendDirections
    Private m_dInsideRadius As Double
    ''' <summary>
    ''' Declared with upper bound 2, giving indexes 0 to 2; only 1 (Up) and 2 (Down) are read or
    ''' written.
    ''' </summary>
    Private m_dExtrudeLengths(2) As Double
    Private m_dStockSegmentLengths(2) As Double

    Private m_lDropFlags As Integer
    Private m_eReliefType As ESheetMetalBendReliefTypes
    Private m_dReliefWidth As Double
    Private m_dReliefDepth As Double
    ''' <summary>
    ''' Bit mask built from ESheetMetalReliefs values.
    ''' </summary>
    Private m_lSuppressedReliefs As Integer

    Private m_eCornerReliefType(2) As DordaTra.EyeSheetMetalBendCornerReliefType
    Private m_eCornerReliefOrient(2) As DordaTra.EyeSheetMetalBendCornerReliefOrientation
    Private m_dCornerReliefDepth(2) As Double

    ''' <summary>
    ''' Sets defaults so Create can run without any property being set; the bend angle starts at
    ''' Math.PI / 2 radians, a right angle.
    ''' </summary>
    Public Sub New()
        m_objBend = Nothing
        m_objBendSC = Nothing
        m_objPart = Nothing
        m_bShapeCreated = False

        'set default values
        m_dBendAngle = (Math.PI / 2)
        m_eDirection = ESheetMetalBendDirections.SheetMetalBendDirection_Up

        ' Inside radius of 1 / 1000 = 0.001.
        m_dInsideRadius = 1 / 1000

        m_dExtrudeLengths(ESheetMetalBendDirections.SheetMetalBendDirection_Up) = 1
        m_dExtrudeLengths(ESheetMetalBendDirections.SheetMetalBendDirection_Down) = 1

        m_dStockSegmentLengths(ESheetMetalBendDirections.SheetMetalBendDirection_Up) = 0.375
        m_dStockSegmentLengths(ESheetMetalBendDirections.SheetMetalBendDirection_Down) = 0.375

        m_eCornerReliefType(ESheetMetalBendDirections.SheetMetalBendDirection_Up) = DordaTra.EyeSheetMetalBendCornerReliefType.EyeSMBendCornerReliefSquareInside
        m_eCornerReliefType(ESheetMetalBendDirections.SheetMetalBendDirection_Down) = DordaTra.EyeSheetMetalBendCornerReliefType.EyeSMBendCornerReliefSquareInside

        m_eCornerReliefOrient(ESheetMetalBendDirections.SheetMetalBendDirection_Up) = DordaTra.EyeSheetMetalBendCornerReliefOrientation.EyeSMBendCornerReliefOrientationSquareOrSideType ' Side with longest radius
        m_eCornerReliefOrient(ESheetMetalBendDirections.SheetMetalBendDirection_Down) = DordaTra.EyeSheetMetalBendCornerReliefOrientation.EyeSMBendCornerReliefOrientationSquareOrSideType ' Side with longest radius

        m_dCornerReliefDepth(ESheetMetalBendDirections.SheetMetalBendDirection_Up) = 0
        m_dCornerReliefDepth(ESheetMetalBendDirections.SheetMetalBendDirection_Down) = 0

        ' AlignOutside combined with Autosize; assigning DropFlags replaces the whole mask.
        m_lDropFlags = ESheetMetalBendDropFlags.SheetMetalBendDropFlag_AlignOutside Or ESheetMetalBendDropFlags.SheetMetalBendDropFlag_Autosize

        m_eReliefType = ESheetMetalBendReliefTypes.SheetMetalBendRelief_None
        ' Derived once from the default Up extrude length of 1: depth 1 / 4 = 0.25 and width 1 / 8
        ' = 0.125. A later ExtrudeDistance change does not alter either value.
        m_dReliefDepth = m_dExtrudeLengths(ESheetMetalBendDirections.SheetMetalBendDirection_Up) / 4
        m_dReliefWidth = m_dExtrudeLengths(ESheetMetalBendDirections.SheetMetalBendDirection_Up) / 8
        ' All four relief positions start suppressed, mask 15.
        m_lSuppressedReliefs = ESheetMetalReliefs.SheetMetalRelief_All
    End Sub

End Class
