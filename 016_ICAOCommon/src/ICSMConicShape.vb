' Adds a sheet-metal conic shape to a parent part and exposes it with its position and angle. Set
' UserName, Position and Angle before calling Create, because Create reads them only once. Create
' finds or makes the working part, adds the conic to that part's shape history and places it
' through the shared ICPosition object. It then sets the conic's component with fixed centre-line
' points and radii. Finish calls Update on the conic only after Create has reached its end.
Option Strict Off
Option Explicit On
Imports DordaTra

<System.Runtime.InteropServices.Guid("39C6B2CA-52C6-3BBA-955A-1EF931661623"), System.Runtime.InteropServices.ProgId("ICAOCommon.ICSMConicShape")> Public Class ICSMConicShape
	
	Private m_objConic As Object
	Private m_objConicSC As Object
	Private m_objPart As Object
	Private m_bShapeCreated As Boolean
	Private m_cPosition As ICPosition
	Private m_objPathSC As Object
	''' <summary>
	''' Only index 1 is read. It holds the angle that Create passes to SetAngle, and the constructor
	''' starts it at PI.
	''' </summary>
	Private m_dblTurnAngle(2) As Double
	Private m_strUserName As String
	
	Private Const PI As Double = 3.141592653589
	
	Public Sub New()
		MyBase.New()
		
		m_objConic = Nothing
		m_objConicSC = Nothing
		m_objPathSC = Nothing
		m_objPart = Nothing
		
		m_cPosition = New ICPosition
		m_dblTurnAngle(1) = PI
		m_dblTurnAngle(2) = 0
		
		m_bShapeCreated = False
	End Sub
	
	Public Property UserName() As String
		Get
			UserName = m_strUserName
		End Get
		Set(ByVal value As String)
			m_strUserName = value
		End Set
	End Property
	
	Public Property Position() As ICPosition
		Get
			Position = m_cPosition
		End Get
		Set(ByVal Value As ICPosition)
			' Hands the value to InheritPosition on the held object rather than replacing it, so
			' the getter and Create keep working with the same instance.
			m_cPosition.InheritPosition(Value)
		End Set
	End Property
	
	Public Property Angle() As Double
		Get
			Angle = m_dblTurnAngle(1)
		End Get
		Set(ByVal Value As Double)
			m_dblTurnAngle(1) = Value
		End Set
	End Property
	
	Public ReadOnly Property PathComponents() As Object
		Get
			PathComponents = m_objPathSC
		End Get
	End Property
	
	Public ReadOnly Property Part() As Object
		Get
			Part = m_objPart
		End Get
	End Property
	
	' public sub that don't return anything
	Public Sub Finish()
		If m_bShapeCreated Then
			m_objConic.Update()
		End If
		
	End Sub
	
	Public Function Create(ByRef Parent As Object) As Object
		Dim objProfile As Object
		Dim objOriginalHistory As Object
		Dim objProfileData As Object
		
		Create = Nothing
		Dim objSMBend As Object
		
		'Create the path shape in the part
		
		m_objPart = Parent
		
		' Is the parent a virtual part?  Must work with child part
		If m_objPart.Type = CType(1, EyeShapeTypes) Then
			' When the parent has shape type 1, a new type 3 shape is added to its history and
			' used as the part. Its type 62 component is initialized, and its position is zeroed
			' with the anchor at the origin.
			objOriginalHistory = pubGetShapeHistory(Parent)
			
			m_objPart = objOriginalHistory.Shapes(CType(3, EyeShapeTypes)).Add
			
			'Initialize the part
			If m_objPart.Components(CType(62, EyeShapeComponentTypes)).Count = 0 Then
				objSMBend = m_objPart.Components(CType(62, EyeShapeComponentTypes)).Add
			Else
				objSMBend = m_objPart.Components(CType(62, EyeShapeComponentTypes)).Item(1)
			End If
			objSMBend.Initialize()
			
			m_cPosition.Shape = m_objPart
			m_cPosition.SetShapePosition()
			m_cPosition.Zero(ICPosition.ICZeroParameters.ZeroAll)
			
			'Initialize the NURB anchor position.
			m_cPosition.AnchorPosX = 0
			m_cPosition.AnchorPosY = 0
			m_cPosition.AnchorPosZ = 0
			m_cPosition.SetAnchorPosition()
		End If
		
		' The history now comes from m_objPart, which is either the original parent or the child
		' made above.
		objOriginalHistory = pubGetShapeHistory(m_objPart)
		m_objConic = objOriginalHistory.Shapes(CType(16, EyeShapeTypes)).Add
		Call InitializeSizebox(m_objConic, 6, 6, 4)
		'Initialize the NURB position
		m_cPosition.Shape = m_objConic
		m_cPosition.SetShapePosition()
		' The anchor 3,3,0 is half of the 6 by 6 sizebox extents in X and Y, and zero in Z.
		m_cPosition.AnchorPosX = 3
		m_cPosition.AnchorPosY = 3
		m_cPosition.AnchorPosZ = 0
		m_cPosition.SetAnchorPosition()
		'+++ VERSION 1.2. Added support to assign user names
		m_objConic.Name = m_strUserName
		
		' Reuses the first existing component if there is one, otherwise adds one.
		If m_objConic.Components(CType(104, EyeShapeComponentTypes)).Count = 0 Then
			m_objConicSC = m_objConic.Components(CType(104, EyeShapeComponentTypes)).Add
		Else
			m_objConicSC = m_objConic.Components(CType(104, EyeShapeComponentTypes)).Item(1)
		End If
		
		m_objConicSC.SetAngle(200S, m_dblTurnAngle(1)) 'Constant for Normal
		
		If m_objConic.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
			objProfile = m_objConic.Components(CType(15, EyeShapeComponentTypes)).Add
		Else
			objProfile = m_objConic.Components(CType(15, EyeShapeComponentTypes)).Item(1)
		End If
		objProfileData = objProfile.Profile
		' The centre-line points (3,-2) and (1.5,2) and the radii 3 and 1.25 are fixed, whatever
		' Position holds.
		m_objConicSC.SetCenterLinePt(CType(1, EyeSheetMetalConicProfileLoc), 3S, -2S)
		m_objConicSC.SetCenterLinePt(CType(2, EyeSheetMetalConicProfileLoc), 1.5, 2S)
		m_objConicSC.SetRadius(1, CType(0, EyeSheetMetalConicRadiusType), 3S)
		m_objConicSC.SetRadius(2, CType(0, EyeSheetMetalConicRadiusType), 1.25)
		
		Create = m_objConic
		
		' The flag is set last, so if Create fails before this point, Finish skips the Update.
		m_bShapeCreated = True
		
		'Clean up
		objOriginalHistory = Nothing
		objProfile = Nothing
		objSMBend = Nothing
		
	End Function
End Class
