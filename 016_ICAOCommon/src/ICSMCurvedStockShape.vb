Imports DordaTra
Imports System.Runtime.InteropServices

<Guid("DD93E5AA-B8A9-3BD9-BB88-EA0EDC125F7B")>
<ProgId("ICAOCommon.ICSMCurvedStockShape")>
Public Class ICSMCurvedStockShape
    '// Public enumerated values

#Region "Enumerations - Public"

    ''' <summary>
    ''' Only Create reads this value. Unspecified is mapped to the center path there, the same as
    ''' Center.
    ''' </summary>
    Public Enum ECurvedStockReferencePathLoc
        CurvedStockReferencePathLoc_Unspecified = 0
        CurvedStockReferencePathLoc_Top = 1
        CurvedStockReferencePathLoc_Center = 2
        CurvedStockReferencePathLoc_Bottom = 3
    End Enum

#End Region


#Region "Variables - Private"

    '// Private interface variables
    Private m_objCrvStk As Object
    Private m_objCrvStkSC As Object
    Private m_objCrvStkShapeHistory As Object
    Private m_objPart As Object
    Private m_bShapeCreated As Boolean
    Private m_cPosition As ICPosition
    Private m_eCrvStkRefPathLoc As ECurvedStockReferencePathLoc
    Private m_objPathSC As Object

    '// Private member variables
    Private m_dblExtrudeDistance(2) As Double
    Private m_strUserName As String

#End Region

#Region "Properties - Public"

    ''' <summary>
    ''' The value is copied into the feature name only inside Create, so it must be set before
    ''' Create runs.
    ''' </summary>
    Public Property UserName() As String
        Get
            UserName = m_strUserName
        End Get
        Set(ByVal Value As String)
            m_strUserName = Value
        End Set
    End Property

    Public Property Position() As ICPosition
        Get
            Position = m_cPosition
        End Get
        Set(ByVal Value As ICPosition)
            m_cPosition.InheritPosition(Value)
        End Set
    End Property

    ''' <summary>
    ''' Width is the first extrude distance. It is read only by Create, so setting it later does not
    ''' change a feature that already exists.
    ''' </summary>
    Public Property Width() As Double
        Get
            Width = m_dblExtrudeDistance(1)
        End Get
        Set(ByVal Value As Double)
            m_dblExtrudeDistance(1) = Value
        End Set
    End Property

    ''' <summary>
    ''' This is Nothing until Create has run. Afterwards it holds the end-point components of the
    ''' reference profile, which contain the default path.
    ''' </summary>
    Public ReadOnly Property PathComponents() As Object
        Get
            PathComponents = m_objPathSC
        End Get
    End Property

    Public Property CurvedStockRefPathLoc() As ECurvedStockReferencePathLoc
        Get
            CurvedStockRefPathLoc = m_eCrvStkRefPathLoc
        End Get
        Set(ByVal Value As ECurvedStockReferencePathLoc)
            m_eCrvStkRefPathLoc = Value
        End Set
    End Property

    ''' <summary>
    ''' When Create is given a part, this returns the multibody part added under it, not the part
    ''' that was passed in.
    ''' </summary>
    Public ReadOnly Property Part() As Object
        Get
            Part = m_objPart
        End Get
    End Property

#End Region

    Public Sub New()
        m_objCrvStk = Nothing
        m_objCrvStkSC = Nothing
        m_objPathSC = Nothing
        m_objCrvStkShapeHistory = Nothing
        m_objPart = Nothing
        m_cPosition = New ICPosition

        'Set the width of the default cross section
        'to be modified
        m_dblExtrudeDistance(1) = 2
        'Set the default distance of the extrude
        m_dblExtrudeDistance(2) = 2
        'Sets the default path to unspecified
        m_eCrvStkRefPathLoc = ECurvedStockReferencePathLoc.CurvedStockReferencePathLoc_Unspecified

        'Indicates that the shape has not yet been
        'created.
        m_bShapeCreated = False
    End Sub

    ''' <summary>
    ''' Only the first position component is written. A shape without one is left unchanged, and no
    ''' error is raised.
    ''' </summary>
    Public Sub SetShapePosition(ByVal Shape As Object, ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        ' This method is used internally when defining cross sectional shapes
        ' for the section modulus feature.

        Dim elementComponent As Object

        If Shape.Components(EyeShapeComponentTypes.eyePositionComponent).Count > 0 Then

            elementComponent = Shape.Components(EyeShapeComponentTypes.eyePositionComponent).Item(1)

            elementComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchor_X).Value = X
            elementComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchor_Y).Value = Y
            elementComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchor_Z).Value = Z

        End If

    End Sub

    ''' <summary>
    ''' Only the first anchor component is written. If the shape has none, the call does nothing.
    ''' </summary>
    Public Sub SetShapeAnchor(ByRef Shape As Object, ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        ' This method is used internally when defining cross sectional shapes
        ' for the section modulus feature.

        Dim elementComponent As Object

        If Shape.Components(EyeShapeComponentTypes.eyeAnchorComponent).Count > 0 Then

            elementComponent = Shape.Components(EyeShapeComponentTypes.eyeAnchorComponent).Item(1)

            elementComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchor_X).Value = X
            elementComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchor_Y).Value = Y
            elementComponent.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchor_Z).Value = Z

        End If

    End Sub

    ''' <summary>
    ''' Only the first sizebox component is written. If the shape has none, the call does nothing.
    ''' </summary>
    Public Sub InitializeSizebox(ByRef Shape As Object, ByVal Length As Double, ByVal Width As Double, ByVal Height As Double)
        ' This method is used internally when defining cross sectional shapes
        ' for the section modulus feature.

        Dim elementComponent As Object

        If Shape.Components(EyeShapeComponentTypes.eyeSizeboxComponent).Count > 0 Then

            elementComponent = Shape.Components(EyeShapeComponentTypes.eyeSizeboxComponent).Item(1)

            elementComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxLength).Value = Length
            elementComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxWidth).Value = Width
            elementComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxHeight).Value = Height

        End If

    End Sub

    ''' <summary>
    ''' This does nothing before a successful Create. After one, it runs a second Update and then
    ''' resets the sizebox.
    ''' </summary>
    Public Sub Finish()

        'Update the shape so that the sizeboxes will
        'appear properly and all assistant view
        'information will be available.
        If m_bShapeCreated Then
            m_objCrvStk.Update()

            'Make sure the sizebox isn't distorting the rendering
            m_objCrvStk.ResetSizeBox()
        End If

    End Sub

    Public Function Create(ByRef Parent As Object) As Object

        Dim objBlockShape As Object
        Dim shapeHistory As Object
        Dim crvStkShape As Object
        Dim crvStkRefProfile As Object
        Dim objPathSCSegment As Object

        objBlockShape = Nothing
        ' Parent is kept as the owner unless it is a part. In that case it is replaced below by a
        ' new multibody part.
        m_objPart = Parent

        'If the component passed in is a part then
        'create a new Shape in the part shape history
        'to hold this new component(aka Multibody Part
        'feature)
        If m_objPart.Type = DordaTra.EyeShapeTypes.eyeShapeTypePart Then

            'Create the part
            shapeHistory = Functions.pubGetShapeHistory(Parent)
            m_objPart = shapeHistory.Shapes(EyeShapeTypes.eyeShapeTypeMultibodyPart).Add()

            'Add an initialization component to turn off
            'preview

            If m_objPart.Components(EyeShapeComponentTypes.eyeInitializationComponent).Count = 0 Then
                objBlockShape = m_objPart.Components(EyeShapeComponentTypes.eyeInitializationComponent).Add()
            Else
                objBlockShape = m_objPart.Components(EyeShapeComponentTypes.eyeInitializationComponent).Item(1)
            End If

            objBlockShape.Initialize()

        End If

        'Get the current 'shape' history of the part
        shapeHistory = Functions.pubGetShapeHistory(m_objPart)

        'Add a Curved Stock Shape to the History object.
        m_objCrvStk = shapeHistory.Shapes(EyeShapeTypes.eyeShapeTypeSheetMetal).Add()

        'Save the Solid Component of the Curved Stock Shape
        m_objCrvStkSC = m_objCrvStk.Components(EyeShapeComponentTypes.eyeCurvedStockSolidComponent).Item(1)

        'Initialize the shape and component so that they have a unique ID and history
        m_objCrvStk.Initialize(EyeSheetMetalShapeType.eyeSolidShape)

        'Set the default values for the curved stock
        m_objCrvStkSC.SetExtrudeDistance(EyeSolidComponentVariables.eyeSolidVariableExtrudeDistance1, m_dblExtrudeDistance(1))
        m_objCrvStkSC.SetExtrudeDistance(EyeSolidComponentVariables.eyeSolidVariableExtrudeDistance2, m_dblExtrudeDistance(2))


        'Access a Shape History for this Shape
        If m_objCrvStk.Components(EyeShapeComponentTypes.eyeShapeHistoryComponent).Count > 0 _
            Then
            ' An existing shape history component is reused, so only one is ever added.
            m_objCrvStkShapeHistory = m_objCrvStk.Components(EyeShapeComponentTypes.eyeShapeHistoryComponent).Item(1)
        Else
            m_objCrvStkShapeHistory = m_objCrvStk.Components(EyeShapeComponentTypes.eyeShapeHistoryComponent).Add()
        End If

        'Add an initialization component to the history of the curved stock
        'to prevent it from previewing its geometry
        If m_objCrvStkShapeHistory.Shapes(EyeShapeTypes.eyeShapeTypeInitialization).Count = 0 Then
            ' An existing initialization shape is reused rather than adding a second one.
            crvStkShape = m_objCrvStkShapeHistory.Shapes(EyeShapeTypes.eyeShapeTypeInitialization).Add()
        Else
            crvStkShape = m_objCrvStkShapeHistory.Shapes(EyeShapeTypes.eyeShapeTypeInitialization).Item(1)
        End If

        'Send in a default block, so it can get a size box. All initialization shapes need to be in the same
        'plane as the part shape. This makes it so that changing the plane of it will not affect the
        'view of an assembly.
        InitializeSizebox(crvStkShape, 4, 0.1, m_dblExtrudeDistance(1) + m_dblExtrudeDistance(2))

        crvStkRefProfile = m_objCrvStkSC.ReferenceProfile

        m_objPathSC = crvStkRefProfile.Components(EyeShapeComponentTypes.eyeShapeComponentEndPoints)

        'Define the 'base' path of the curved stock
        'as a single line of length 3
        objPathSCSegment = m_objPathSC.Add()

        objPathSCSegment.SetStartPoint(0, 0)
        objPathSCSegment.AddLineTo(CShort(4), 0)
        objPathSCSegment.Variable(10, 0).Value = 3


        ' A value outside the four enum members matches no case, so the component keeps its own
        ' path location.
        Select Case m_eCrvStkRefPathLoc
            Case ECurvedStockReferencePathLoc.CurvedStockReferencePathLoc_Unspecified
                ' Unspecified falls back to the center location.
                m_objCrvStkSC.CurvedStockReferencePathLocation = EyeCurvedStockReferencePathLocation.eyeCurvedStockReferencePathLocationCenter
            Case ECurvedStockReferencePathLoc.CurvedStockReferencePathLoc_Top
                m_objCrvStkSC.CurvedStockReferencePathLocation = EyeCurvedStockReferencePathLocation.eyeCurvedStockReferencePathLocationTop
            Case ECurvedStockReferencePathLoc.CurvedStockReferencePathLoc_Center
                m_objCrvStkSC.CurvedStockReferencePathLocation = EyeCurvedStockReferencePathLocation.eyeCurvedStockReferencePathLocationCenter
            Case ECurvedStockReferencePathLoc.CurvedStockReferencePathLoc_Bottom
                m_objCrvStkSC.CurvedStockReferencePathLocation = EyeCurvedStockReferencePathLocation.eyeCurvedStockReferencePathLocationBottom
        End Select

        'Set the name of the curved stock to the name
        'that the user has provided
        'This is not required, but is recommended
        m_objCrvStk.Name = m_strUserName

        'Update the shape to present the changes.
        m_objCrvStk.Update()

        'Return the curved stock component as the
        'created feature
        'This is not required, but most custom shapes should follow
        'this convention
        Create = (m_objCrvStk)

        'Set a flag to indicate that the shape has been created.
        m_bShapeCreated = True

        'Objects should remain after returning Part
        shapeHistory = Nothing
        crvStkRefProfile = Nothing
        objBlockShape = Nothing
        crvStkShape = Nothing
    End Function
End Class
