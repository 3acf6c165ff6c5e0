' Defines a punch shape whose outline is a rectangular body with narrower tabs at both ends,
' driven by six numeric fields. Each OnUpdate or OnEdit call creates a fresh CPunch, configures
' its fields, runs Update or Edit, then calls CleanupObjects. While that instance is held in the
' WithEvents field, its events are routed into the three handlers here. UpdateGeometry turns the
' field values into one closed, filleted path; ValidateField requires every value to be positive
' and the outer width and length to exceed the inner ones.
Option Strict Off
Option Explicit On

Imports System.Drawing

''' <summary>
''' The fixed Guid and ProgId with ClassInterfaceType.None expose the class to COM without a
''' generated class interface, so callers reach it through the inherited ISMExtrude members.
''' </summary>
<Runtime.InteropServices.Guid("25B2E9D4-31AB-4C91-A58B-8651AB800BEB"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.ProgId("ZendaRix.CConnector")> Public Class CConnector
	Inherits SelroRo.ISMExtrude
	
	' FIELD CONSTANTS
	Const FIELD_OUTER_LENGTH As Short = 1
	''' <summary>
	''' The same field numbers are used to read dimensions, to cross-check fields during validation
	''' and to label fields in OnEdit, so changing one value affects all three uses.
	''' </summary>
	Const FIELD_OUTER_WIDTH As Short = 2
	Const FIELD_INNER_LENGTH As Short = 3
	Const FIELD_INNER_WIDTH As Short = 4
	Const FIELD_OUTER_RADIUS As Short = 5
	Const FIELD_INNER_RADIUS As Short = 6
	
	'  OBJECT VARIABLE USED IN THIS IMPLEMENTATION
	Private WithEvents m_cPunch As CPunch = Nothing
	
	'**************************************************************************
	' CONNECTOR EVENT HANDLER METHODS
	'**************************************************************************
	Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As Image) Handles m_cPunch.GetDiagramPicture
		' The bitmap goes back to CPunch through the ByRef parameter; it is a fixed resource and
		' does not reflect the current dimensions.
		Picture = My.Resources.RESOURCE_BMP_115
	End Sub
	
	Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As SelroRo.CDimensionTable) Handles m_cPunch.UpdateGeometry
		Dim cPath As Object
		
		Dim rOLHalf As Double
		Dim rILHalf As Double
		Dim rOWHalf As Double
		Dim rIWHalf As Double
		Dim rOR As Double
		Dim rIR As Double
		' PATH GEOMETRY
		With Dimensions
			' Only lengths and widths are halved, because the outline is centred on the origin and
			' mirrored in both axes; the radii are used whole.
			rOLHalf = (.GetValue(1, FIELD_OUTER_LENGTH) / 2)
			rILHalf = (.GetValue(1, FIELD_INNER_LENGTH) / 2)
			rOWHalf = (.GetValue(1, FIELD_OUTER_WIDTH) / 2)
			rIWHalf = (.GetValue(1, FIELD_INNER_WIDTH) / 2)
			rOR = .GetValue(1, FIELD_OUTER_RADIUS)
			rIR = .GetValue(1, FIELD_INNER_RADIUS)
		End With
		
		' PathComponents is late-bound under Option Strict Off, so Add and the path calls below
		' are resolved at run time.
		cPath = PathComponents.Add
		
		' NOW BUILD THE CUTOUT
		cPath.SetStartPoint((-rOLHalf), rIWHalf)
		' With OL 40, IL 20, OW 10 and IW 6, the halves are 20, 10, 5 and 3. The path runs from
		' (-20,3) to (-10,3), up to (-10,5), across to (10,5), down to (10,3) and out to (20,3),
		' then mirrors below the axis.
		cPath.AddLineTo((-rILHalf), rIWHalf)
		cPath.AddLineTo((-rILHalf), rOWHalf)
		cPath.AddLineTo(rILHalf, rOWHalf)
		cPath.AddLineTo(rILHalf, rIWHalf)
		cPath.AddLineTo(rOLHalf, rIWHalf)
		cPath.AddLineTo(rOLHalf, (-rIWHalf))
		cPath.AddLineTo(rILHalf, (-rIWHalf))
		cPath.AddLineTo(rILHalf, (-rOWHalf))
		cPath.AddLineTo((-rILHalf), (-rOWHalf))
		cPath.AddLineTo((-rILHalf), (-rIWHalf))
		cPath.AddLineTo((-rOLHalf), (-rIWHalf))
		
		' Returns explicitly to the start point so the twelve segments form a closed outline.
		cPath.AddLineTo((-rOLHalf), rIWHalf)

		' Inner radius goes to indices 1, 9, 11 and 19, and outer radius to 4, 6, 14 and 16. These
		' positions depend on the point order above, so reordering the AddLineTo calls changes
		' which corners are rounded.
		cPath.AddFilletAt(1, rIR)
		cPath.AddFilletAt(4, rOR)
		cPath.AddFilletAt(6, rOR)
		cPath.AddFilletAt(9, rIR)
		cPath.AddFilletAt(11, rIR)
		cPath.AddFilletAt(14, rOR)
		cPath.AddFilletAt(16, rOR)
		cPath.AddFilletAt(19, rIR)
		
	End Sub
	
	Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
		Dim sMessage As String = String.Empty
		
		' Starts as valid, so a Field number outside the six cases is accepted with no message.
		ValueOK = True
		
		Select Case Field
			Case FIELD_INNER_WIDTH
				If Value > 0 Then
					' Compared with the stored outer width, so the inner width must be strictly
					' smaller: with OW 10, IW 10 is rejected while 9.9 passes.
					If Value >= ExpressionServer.FieldValue(FIELD_OUTER_WIDTH) Then
						sMessage = My.Resources.RESOURCE_ERROR_OW_GT_IW
						ValueOK = False
					End If
				Else
					sMessage = My.Resources.RESOURCE_ERROR_ALL_FIELDS_GTZ
					ValueOK = False
				End If
				
			Case FIELD_OUTER_WIDTH
				If Value > 0 Then
					' Mirror of the inner width check, rejecting equality from this side too, so
					' the two widths can never be equal; the length pair below follows the same
					' rule.
					If Value <= ExpressionServer.FieldValue(FIELD_INNER_WIDTH) Then
						sMessage = My.Resources.RESOURCE_ERROR_OW_GT_IW
						ValueOK = False
					End If
				Else
					sMessage = My.Resources.RESOURCE_ERROR_ALL_FIELDS_GTZ
					ValueOK = False
				End If
				
			Case FIELD_INNER_LENGTH
				If Value > 0 Then
					If Value >= ExpressionServer.FieldValue(FIELD_OUTER_LENGTH) Then
						sMessage = My.Resources.RESOURCE_ERROR_OL_GT_IL
						ValueOK = False
					End If
				Else
					sMessage = My.Resources.RESOURCE_ERROR_ALL_FIELDS_GTZ
					ValueOK = False
				End If
				
			Case FIELD_OUTER_LENGTH
				If Value > 0 Then
					If Value <= ExpressionServer.FieldValue(FIELD_INNER_LENGTH) Then
						sMessage = My.Resources.RESOURCE_ERROR_OL_GT_IL
						ValueOK = False
					End If
				Else
					sMessage = My.Resources.RESOURCE_ERROR_ALL_FIELDS_GTZ
					ValueOK = False
				End If
				
			' Radii are only checked for being positive and are not compared with any length or
			' width.
			Case FIELD_OUTER_RADIUS, FIELD_INNER_RADIUS
				If Value <= 0 Then
					sMessage = My.Resources.RESOURCE_ERROR_ALL_FIELDS_GTZ
					ValueOK = False
				End If
				
		End Select
		
		' A message is shown only on failure, when sMessage has been set.
		If Not ValueOK Then
			Utils.DisplayEvaluationError(sMessage)
		End If
		
	End Sub
	
	'**************************************************************************
	' CONNECTOR EVENT TRAPPING METHODS
	' While these methods may appear to add no value they ensure the integrity
	' of construction.  So, while in the future program changes may mean these
	' become useful, at the moment they simply pass on the calls to the actual
	' work methods (in vb or C++)
	'**************************************************************************
	
	Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
		' Assigning a new instance to the WithEvents field attaches the Handles methods to it, so
		' each update uses a fresh punch.
		m_cPunch = New CPunch
		
		If m_cPunch.InitializeUpdate(Shape) Then
			m_cPunch.FieldUsesPageLengthUnits(FIELD_OUTER_WIDTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_INNER_WIDTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_OUTER_LENGTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_INNER_LENGTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_OUTER_RADIUS) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_INNER_RADIUS) = True
			
			Call m_cPunch.Update()
		Else
			Call Utils.DisplayInitializationError()
			' On failure the function returns 1. On success it is never assigned, so the Integer
			' default of 0 is returned.
			ISMExtrude_OnUpdate = 1
		End If
		
		' Runs on both the success and failure paths.
		Call m_cPunch.CleanupObjects()
	End Function
	
	Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
		m_cPunch = New CPunch
		
		' Same setup as OnUpdate, plus the display name, variable name and description for each
		' field before Edit runs.
		If m_cPunch.InitializeEdit(Shape) Then
			m_cPunch.FieldUsesPageLengthUnits(FIELD_OUTER_WIDTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_INNER_WIDTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_OUTER_LENGTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_INNER_LENGTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_OUTER_RADIUS) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_INNER_RADIUS) = True
			m_cPunch.FieldUserName(FIELD_OUTER_WIDTH) = My.Resources.RESOURCE_OUTER_WIDTH
			m_cPunch.FieldUserName(FIELD_INNER_WIDTH) = My.Resources.RESOURCE_INNER_WIDTH
			m_cPunch.FieldUserName(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_OUTER_LENGTH
			m_cPunch.FieldUserName(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_INNER_LENGTH
			m_cPunch.FieldUserName(FIELD_OUTER_RADIUS) = My.Resources.RESOURCE_OUTER_RADIUS
			m_cPunch.FieldUserName(FIELD_INNER_RADIUS) = My.Resources.RESOURCE_INNER_RADIUS
			m_cPunch.FieldVariableName(FIELD_OUTER_WIDTH) = My.Resources.RESOURCE_OW
			m_cPunch.FieldVariableName(FIELD_INNER_WIDTH) = My.Resources.RESOURCE_W
			m_cPunch.FieldVariableName(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_OL
			m_cPunch.FieldVariableName(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_L
			m_cPunch.FieldVariableName(FIELD_OUTER_RADIUS) = My.Resources.RESOURCE_OR
			m_cPunch.FieldVariableName(FIELD_INNER_RADIUS) = My.Resources.RESOURCE_IR
			m_cPunch.FieldDescription(FIELD_OUTER_WIDTH) = My.Resources.RESOURCE_DESCR_CONNECTOR_OW
			m_cPunch.FieldDescription(FIELD_INNER_WIDTH) = My.Resources.RESOURCE_DESCR_CONNECTOR_W
			m_cPunch.FieldDescription(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_DESCR_CONNECTOR_OL
			m_cPunch.FieldDescription(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_DESCR_CONNECTOR_L
			m_cPunch.FieldDescription(FIELD_OUTER_RADIUS) = My.Resources.RESOURCE_DESCR_CONNECTOR_OR
			m_cPunch.FieldDescription(FIELD_INNER_RADIUS) = My.Resources.RESOURCE_DESCR_CONNECTOR_R
			
			' The result of Edit is passed straight back to the caller.
			ISMExtrude_OnEdit = m_cPunch.Edit()
		Else
			Call Utils.DisplayInitializationError()
			ISMExtrude_OnEdit = 1
		End If
		
		Call m_cPunch.CleanupObjects()
	End Function
	
End Class
