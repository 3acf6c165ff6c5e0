' Builds the lance forming feature. It registers five length fields on a CForm, rejects invalid
' entries, and rebuilds two forming shapes from the dimension table when the form raises geometry
' or thickness updates. Each public entry point creates a fresh CForm, initializes it for edit,
' update or thickness update, applies InitializeUnits and runs it, then calls CleanupObjects on
' both the success and failure paths. Both update handlers route through UpdateProfileGeometry.
' They redraw shape 1, a rectangular removal profile, and shape 2, a bent strip, then place shape
' 2 relative to shape 1's position.
Option Strict Off
Option Explicit On
Imports SelroRo
Imports FendaLor
Imports ICAOCommon
<System.Runtime.InteropServices.Guid("25B2E9F0-31AB-4C91-A58B-8651AB800BEB"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("ZendaRix.CLance")> Public Class CLance
	Inherits ISMForm
	
	''' <summary>
	''' Indices passed to FormingShapeArray.GetShape: 1 is the removal rectangle, 2 the added bent
	''' strip.
	''' </summary>
	Private Const FORMING_SHAPE_REMOVE As Short = 1
	Private Const FORMING_SHAPE_ADD As Short = 2
	
	''' <summary>
	''' Column numbers in the dimension table and field numbers on the form; every value is read
	''' from row 1.
	''' </summary>
	Private Const FIELD_OUTER_LENGTH As Short = 1
	Private Const FIELD_INNER_LENGTH As Short = 2
	Private Const FIELD_RADIUS As Short = 3
	Private Const FIELD_DEPTH As Short = 4
	Private Const FIELD_WIDTH As Short = 5
	
	Private WithEvents m_cForm As CForm
	
	''' <summary>
	''' Clears and redraws the outline of one forming shape from row 1 of Dimensions. The profile
	''' length is OL plus dOffsetD at each end, so both outlines are centred on the origin and
	''' extend past the outer length.
	''' </summary>
	Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)
		Dim oPathComponents As Object
		Dim oLine As Object
		Dim dOL, dIL, dR As Double
		Dim dD, dW As Double
		Dim dAngle As Double
		Dim dOffsetD As Double
		Dim dProfileOLRadius As Double
		Dim dProfileOLLength As Double
		dOL = Dimensions.GetValue(1, FIELD_OUTER_LENGTH)
		dIL = Dimensions.GetValue(1, FIELD_INNER_LENGTH)
		dR = Dimensions.GetValue(1, FIELD_RADIUS)
		dD = Dimensions.GetValue(1, FIELD_DEPTH)
		dW = Dimensions.GetValue(1, FIELD_WIDTH)
		
		'Function solves for the angle of center of radius to centerline of lance
		'Takes Tangent of OL and IL and solves for angle
		dAngle = System.Math.Atan((dOL - dIL) / 2 / dD) * (180 / Math.PI)
		
		'function solves for the dimension needed to correctly offset from the radius to centerline of lance
		dOffsetD = GetEdgeOffsetFromAngleAndRadius(90 + dAngle, dR) * 1.1
		
		'solves for dimension needed to correctly construct the profile
		dProfileOLLength = (dOL + (2 * dOffsetD))
		
		'solves for the dimension needed to correctly construct the profile when the shape is at the origin
		dProfileOLRadius = (dProfileOLLength / 2)
		
		' Existing path components are removed first, so each call replaces the outline instead of
		' appending to it.
		oPathComponents = Utils.RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))
		
		Select Case FormingShape
			Case FORMING_SHAPE_REMOVE
				oLine = oPathComponents.Add
				' Closed rectangle W wide and dProfileOLLength tall, centred on the origin; the
				' fifth point returns to the start.
				oLine.SetStartPoint(-(dW / 2), (dProfileOLLength / 2))
				oLine.AddLineTo(dW / 2, (dProfileOLLength / 2))
				oLine.AddLineTo(dW / 2, -(dProfileOLLength / 2))
				oLine.AddLineTo(-(dW / 2), -(dProfileOLLength / 2))
				oLine.AddLineTo(-(dW / 2), (dProfileOLLength / 2))
				
			Case FORMING_SHAPE_ADD
				oLine = oPathComponents.Add
				' Traces a strip of thickness SheetThickness, outer side first: outer wall at x =
				' -SheetThickness with outer floor at depth D + SheetThickness, then inner wall at
				' x = 0 with inner floor at depth D. The floor ends reduce to -IL / 2 and +IL / 2,
				' because (dProfileOLLength - dIL) / 2 - dProfileOLRadius equals -dIL / 2.
				oLine.SetStartPoint(0, -dProfileOLRadius)
				oLine.AddLineTo(-SheetThickness, -dProfileOLRadius)
				oLine.AddLineTo(-SheetThickness, -(dProfileOLRadius - dOffsetD))
				oLine.AddLineTo(-(dD + SheetThickness), (dProfileOLLength - dIL) / 2 - dProfileOLRadius)
				oLine.AddLineTo(-(dD + SheetThickness), dProfileOLLength - ((dProfileOLLength - dIL) / 2) - dProfileOLRadius)
				oLine.AddLineTo(-SheetThickness, dProfileOLRadius - dOffsetD)
				oLine.AddLineTo(-SheetThickness, dProfileOLRadius)
				oLine.AddLineTo(0, dProfileOLRadius)
				oLine.AddLineTo(0, dProfileOLRadius - dOffsetD)
				oLine.AddLineTo(-dD, dProfileOLLength - ((dProfileOLLength - dIL) / 2) - dProfileOLRadius)
				oLine.AddLineTo(-dD, (dProfileOLLength - dIL) / 2 - dProfileOLRadius)
				oLine.AddLineTo(0, -(dProfileOLRadius - dOffsetD))
				oLine.AddLineTo(0, -dProfileOLRadius)
				' Fillet positions refer to the vertex order traced above; changing that order or
				' the number of points means renumbering these calls.
				oLine.AddFilletAt(3, dR)
				oLine.AddFilletAt(5, dR)
				oLine.AddFilletAt(7, dR)
				oLine.AddFilletAt(9, dR)
				oLine.AddFilletAt(13, dR)
				oLine.AddFilletAt(15, dR)
				oLine.AddFilletAt(17, dR)
				oLine.AddFilletAt(19, dR)
				
		End Select
	End Sub
	
	Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
		Picture = My.Resources.RESOURCE_BMP_119
	End Sub
	
	''' <summary>
	''' Reads the removal shape's position before rebuilding either outline, then extrudes the added
	''' shape by W and moves it W / 2 to the left of the removal shape in X; for X 100 and W 6 its X
	''' becomes 97. If the added shape has no position component, its position is left unchanged.
	''' </summary>
	Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
		Dim oPositionComponent As Object
		Dim oFormingShape As Object
		Dim dFormingShapeX, dFormingShapeY, dFormingShapeZ As Double
		
		'get X, Y, Z of profile shape
		oFormingShape = FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE)
		GetShapePosition(oFormingShape, dFormingShapeX, dFormingShapeY, dFormingShapeZ)
		
		'update geometry of profile shape
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_ADD, Dimensions, SheetThickness)
		
		'set add extrude distance to width
		oFormingShape = FormingShapeArray.GetShape(FORMING_SHAPE_ADD)
		SetExtrudeDistance(oFormingShape, Dimensions.GetValue(1, FIELD_WIDTH))
		
		'get Position object of add shape, and set it's X, Y, Z
		oFormingShape = FormingShapeArray.GetShape(FORMING_SHAPE_ADD)
		oPositionComponent = GetPositionComponent(oFormingShape)
		
		If Not (oPositionComponent Is Nothing) Then
			'Set X and Y
			oPositionComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.VARIABLE_X).Value = dFormingShapeX - Dimensions.GetValue(1, FIELD_WIDTH) / 2
			oPositionComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.VARIABLE_Y).Value = dFormingShapeY
			'Set Z so add shape overlaps profile an appropriate amount to prevent coincident surfaces
			oPositionComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.VARIABLE_Z).Value = dFormingShapeZ - SheetThickness
		End If
		
	End Sub
	
	''' <summary>
	''' A thickness change extrudes the removal shape by the new SheetThickness and redraws both
	''' outlines, since the strip's wall offsets depend on it. Only Z of the added shape is moved,
	''' so X and Y keep the values from the last geometry update.
	''' </summary>
	Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
		Dim oPositionComponent As Object
		Dim oFormingShape As Object
		Dim dFormingShapeX, dFormingShapeY, dFormingShapeZ As Double
		
		'set removal extrude distance to SheetThickness
		oFormingShape = FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE)
		SetExtrudeDistance(oFormingShape, SheetThickness)
		
		'update geometry of profile shape
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_ADD, Dimensions, SheetThickness)
		
		'get X, Y, Z of profile shape
		oFormingShape = FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE)
		GetShapePosition(oFormingShape, dFormingShapeX, dFormingShapeY, dFormingShapeZ)
		
		'get Position object of add shape, and set it's Z
		oFormingShape = FormingShapeArray.GetShape(FORMING_SHAPE_ADD)
		oPositionComponent = GetPositionComponent(oFormingShape)
		
		If Not (oPositionComponent Is Nothing) Then
			oPositionComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.VARIABLE_Z).Value = dFormingShapeZ - SheetThickness
			oPositionComponent = Nothing
		End If
	End Sub
	
	Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
		Dim sError As String
		
		sError = String.Empty
		ValueOK = True
		
		' True when OL exceeds IL as currently held by ExpressionServer, not as given in the
		' incoming Value, so equal lengths are rejected.
		Dim bIsILGreaterThanOL As Boolean
		'check for IL > OL
		bIsILGreaterThanOL = (ExpressionServer.FieldValue(FIELD_OUTER_LENGTH) > ExpressionServer.FieldValue(FIELD_INNER_LENGTH))
		
		' Outer and inner length must be positive and keep OL above IL; depth and width must be
		' positive; any other field passes with ValueOK left True. A failure shows its message
		' through DisplayEvaluationError.
		Select Case Field
			Case FIELD_OUTER_LENGTH, FIELD_INNER_LENGTH
				If Value > 0 Then
					If Not bIsILGreaterThanOL Then
						sError = My.Resources.RESOURCE_ERROR_OL_GT_IL()
						ValueOK = False
					End If
				Else
					sError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO()
					ValueOK = False
				End If
				
			Case FIELD_DEPTH, FIELD_WIDTH
				If Value <= 0 Then
					sError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO()
					ValueOK = False
				End If
		End Select
		If Not ValueOK Then DisplayEvaluationError(sError)
	End Sub
	
	''' <summary>
	''' Called after each successful initialization, so all five fields follow the page's length
	''' units and the form is told minimum and maximum sheet thickness exist.
	''' </summary>
	Private Sub InitializeUnits()
		'set up field unit systems
		m_cForm.FieldUsesPageLengthUnits(FIELD_OUTER_LENGTH) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_INNER_LENGTH) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_DEPTH) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
		
		'initialize its use of sheet thickness
		m_cForm.MinMaxSheetThicknessExist = True
	End Sub
	
	''' <summary>
	''' Makes a new CForm on each call, fills in user names, variable names and descriptions for the
	''' five fields, and returns Edit's result. A failed initialization reports the error and
	''' returns ercErrorReportedStay.
	''' </summary>
	Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
		m_cForm = New CForm
		
		If m_cForm.InitializeEdit(Shape) Then
			InitializeUnits()
			
			m_cForm.FieldUserName(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_OUTER_LENGTH()
			m_cForm.FieldUserName(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_INNER_LENGTH()
			m_cForm.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS()
			m_cForm.FieldUserName(FIELD_DEPTH) = My.Resources.RESOURCE_DEPTH()
			m_cForm.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH()
			
			m_cForm.FieldVariableName(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_OL()
			m_cForm.FieldVariableName(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_IL()
			m_cForm.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R()
			m_cForm.FieldVariableName(FIELD_DEPTH) = My.Resources.RESOURCE_D()
			m_cForm.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W()
			
			m_cForm.FieldDescription(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_DESCR_LANCE_OL
			m_cForm.FieldDescription(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_DESCR_LANCE_IL
			m_cForm.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_RADIUS
			m_cForm.FieldDescription(FIELD_DEPTH) = My.Resources.RESOURCE_DESCR_LANCE_D
			m_cForm.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_LANCE_W
			
			ISMForm_OnEdit = m_cForm.Edit()
		Else
			ISMForm_OnEdit = Utils.ercErrorReportedStay
			DisplayFormingInitializationError()
		End If
		
		m_cForm.CleanupObjects()
	End Function
	
	''' <summary>
	''' Rebuilds from stored values without setting field names or descriptions; a failed
	''' initialization only displays the error.
	''' </summary>
	Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
		m_cForm = New CForm
		
		If m_cForm.InitializeUpdate(Shape) Then
			InitializeUnits()
			
			m_cForm.Update()
		Else
			DisplayFormingInitializationError()
		End If
		m_cForm.CleanupObjects()
	End Function
	
	
	''' <summary>
	''' The new Dimensions and SheetThickness go into initialization before the thickness update
	''' runs.
	''' </summary>
	Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer
		m_cForm = New CForm
		
		If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then
			InitializeUnits()
			
			m_cForm.UpdateThickness_Renamed()
		Else
			DisplayFormingInitializationError()
		End If
		m_cForm.CleanupObjects()
	End Function
End Class
