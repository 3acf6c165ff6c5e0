Option Strict Off
Option Explicit On
Imports DordaTra

''' <summary>
''' Builds a sheet-metal forming shape: a part that carries the sheet-metal form component and, in
''' its history, the forming shapes (extrudes or spins that add to or cut the sheet). Create makes
''' the part in a parent, AddFormingShape adds the forming shapes, the Initialize calls size and
''' place the part and each forming shape, and Finish updates the part. Written from 023's CCreator.
''' </summary>
<System.Runtime.InteropServices.Guid("4ABB3845-C98F-4D6D-8106-98D7BB8C3775"), System.Runtime.InteropServices.ProgId("ICAOCommon.ICSMFormingShape")>
Public Class ICSMFormingShape

	Private m_objForm As Object
	Private m_objFormingShapes As New Collection
	Private m_bShapeCreated As Boolean
	Private m_strUserName As String

	Public Property UserName() As String
		Get
			UserName = m_strUserName
		End Get
		Set(ByVal value As String)
			m_strUserName = value
		End Set
	End Property

	''' <summary>
	''' The operation (EyeShapeOperationTypes) of forming shape Index on the sheet: the solid
	''' component's shape-operation variable.
	''' </summary>
	Public Property FormingShapeOperation(ByVal Index As Integer) As Integer
		Get
			FormingShapeOperation = GetComponent(GetFormingShape(Index), EyeShapeComponentTypes.eyeComponentSolid).Variable(EyeSolidComponentVariables.eyeShapeOperation).Value
		End Get
		Set(ByVal value As Integer)
			GetComponent(GetFormingShape(Index), EyeShapeComponentTypes.eyeComponentSolid).Variable(EyeSolidComponentVariables.eyeShapeOperation).Value = value
		End Set
	End Property

	''' <summary>
	''' Makes the forming part in Parent (in its group when Parent is an assembly, else in its
	''' history), named after UserName, with its form component; returns the part.
	''' </summary>
	Public Function Create(ByRef Parent As Object) As Object
		m_objForm = pubGetShapeHistory(Parent).Shapes(CType(3, EyeShapeTypes)).Add
		m_objForm.Name = m_strUserName
		GetComponent(m_objForm, EyeShapeComponentTypes.eyeSMFormComponent)
		pubGetShapeHistory(m_objForm)
		m_objFormingShapes = New Collection
		m_bShapeCreated = True
		Create = m_objForm
	End Function

	Public Sub InitializeSizebox(ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double)
		InitializeShapeSizebox(m_objForm, dblX, dblY, dblZ)
	End Sub

	Public Sub InitializeAnchor(ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double)
		InitializeShapeAnchor(m_objForm, dblX, dblY, dblZ)
	End Sub

	''' <summary>
	''' Adds a forming shape of the shape type given (an extrude or a spin) to the part's history,
	''' with its solid and profile components; returns its 1-based index.
	''' </summary>
	Public Function AddFormingShape(ByVal lngShapeType As Integer) As Integer
		Dim objShape As Object
		objShape = pubGetShapeHistory(m_objForm).Shapes(CType(lngShapeType, EyeShapeTypes)).Add
		GetComponent(objShape, EyeShapeComponentTypes.eyeComponentSolid)
		GetComponent(objShape, EyeShapeComponentTypes.eyeProfileComponent)
		m_objFormingShapes.Add(objShape)
		AddFormingShape = m_objFormingShapes.Count
	End Function

	Public Function GetFormingShape(ByVal Index As Integer) As Object
		GetFormingShape = m_objFormingShapes.Item(Index)
	End Function

	Public Sub InitializeFormingShapePosition(ByVal Index As Integer, ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double)
		Dim cPosition As New ICPosition
		cPosition.Shape = GetFormingShape(Index)
		cPosition.PosX = dblX
		cPosition.PosY = dblY
		cPosition.PosZ = dblZ
		cPosition.SetShapePosition()
	End Sub

	Public Sub InitializeFormingShapeSizebox(ByVal Index As Integer, ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double)
		InitializeShapeSizebox(GetFormingShape(Index), dblX, dblY, dblZ)
	End Sub

	Public Sub InitializeFormingShapeAnchor(ByVal Index As Integer, ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double)
		InitializeShapeAnchor(GetFormingShape(Index), dblX, dblY, dblZ)
	End Sub

	Public Sub Finish()
		' Nothing to update until Create has made the part.
		If m_bShapeCreated Then
			m_objForm.Update()
		End If
	End Sub

	Private Sub InitializeShapeSizebox(ByVal objShape As Object, ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double)
		GetComponent(objShape, EyeShapeComponentTypes.eSizeboxComponentType)
		Call Globals.InitializeSizebox(objShape, dblX, dblY, dblZ)
	End Sub

	Private Sub InitializeShapeAnchor(ByVal objShape As Object, ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double)
		Dim cPosition As New ICPosition
		cPosition.Shape = objShape
		cPosition.AnchorPosX = dblX
		cPosition.AnchorPosY = dblY
		cPosition.AnchorPosZ = dblZ
		cPosition.SetAnchorPosition()
	End Sub

	''' <summary>
	''' The shape's first component of a type; one is added when it has none.
	''' </summary>
	Private Function GetComponent(ByVal objShape As Object, ByVal eType As EyeShapeComponentTypes) As Object
		If objShape.Components(eType).Count = 0 Then
			GetComponent = objShape.Components(eType).Add
		Else
			GetComponent = objShape.Components(eType).Item(1)
		End If
	End Function
End Class
