' Builds an obround punch shape. Each entry point creates a fresh CPunch, sets both fields to page
' length units, and either updates the shape or opens the edit dialog, calling CleanupObjects
' afterwards. The handled CPunch events supply the diagram picture, reject non-positive length or
' width, and draw the outline from row 1 of the dimension table.
Option Strict Off
Option Explicit On

Imports SelroRo
Imports FendaLor
<System.Runtime.InteropServices.Guid("25B2E9F2-31AB-4C91-A58B-8651AB800BEB"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("ZendaRix.CObround")> Public Class CObround
	Inherits ISMExtrude
	
	''' <summary>
	''' Column numbers in the dimension table, read from row 1, and field numbers on the CPunch.
	''' </summary>
	Private Const FIELD_LENGTH As Short = 1
	Private Const FIELD_WIDTH As Short = 2
	
	Private WithEvents m_cPunch As CPunch
	
	Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture
		Picture = My.Resources.RESOURCE_BMP_110
	End Sub
	
	''' <summary>
	''' Half the length and half the width give the end points. The straight edges run between x =
	''' ±(L - W) / 2 at y = ±W / 2, and the arcs close each end. For L 10 and W 4 the lines span x
	''' -3 to 3 at y ±2. When L equals W the straight edges have zero length.
	''' </summary>
	Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry
		Dim oArc As Object
		Dim dOuterRadius As Double
		Dim dInnerRadius As Double
		
		'obround:
		'1  2  3
		'|   ___\ 4
		'| /   \ 
		'|/     \ 5
		'|-------------
		'/\      / 6
		'7 \    / 
		'   \__/ 8
		
		dOuterRadius = Dimensions.GetValue(1, FIELD_LENGTH) / 2
		dInnerRadius = Dimensions.GetValue(1, FIELD_WIDTH) / 2
		
		'lines
		oArc = PathComponents.Add
		oArc.SetStartPoint(-(dOuterRadius - dInnerRadius), dInnerRadius) '1
		oArc.AddLineTo(dOuterRadius - dInnerRadius, dInnerRadius) ' to 2
		'arc
		oArc.AddArcTo(dOuterRadius - dInnerRadius, -dInnerRadius, 0.5) 'to 4 through 3 with bulge 1/2
		oArc.AddLineTo(-(dOuterRadius - dInnerRadius), -dInnerRadius) 'to 6
		'arc
		oArc.AddArcTo(-(dOuterRadius - dInnerRadius), dInnerRadius, 0.5) 'to 1 through 8 with bulge 1/2
	End Sub
	
	Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
		Dim sError As String
		
		sError = String.Empty
		ValueOK = True
		
		'check that values are greater than zero
		Select Case Field
			Case FIELD_LENGTH, FIELD_WIDTH
				' Written as Not (Value > 0) so that zero, negatives and NaN all fail.
				If Not (Value > 0) Then
					sError = My.Resources.RESOURCE_ERROR_L_AND_W_GTZ
					ValueOK = False
				End If
		End Select
		If Not ValueOK Then DisplayEvaluationError(sError)
	End Sub
	
	Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
		m_cPunch = New CPunch
		
		' When initialization fails, nothing is drawn, the error is shown and the function returns
		' ercErrorReportedStay.
		If m_cPunch.InitializeUpdate(Shape) Then
			
			m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
			m_cPunch.Update()
		Else
			DisplayInitializationError()
			ISMExtrude_OnUpdate = Utils.ercErrorReportedStay
		End If
		
		m_cPunch.CleanupObjects()
	End Function
	
	''' <summary>
	''' Unlike update, edit also sets user names, variable names and descriptions before showing the
	''' dialog, and returns Edit's result; a failed initialization returns ercErrorReportedStay.
	''' </summary>
	Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
		m_cPunch = New CPunch
		
		If m_cPunch.InitializeEdit(Shape) Then
			
			' set field units to be the same as page
			m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
			m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
			
			m_cPunch.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH()
			m_cPunch.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH()
			
			m_cPunch.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L()
			m_cPunch.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W()
			
			m_cPunch.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_OBROUND_L()
			m_cPunch.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_OBROUND_W()
			
			ISMExtrude_OnEdit = m_cPunch.Edit()
		Else
			DisplayInitializationError()
			ISMExtrude_OnEdit = Utils.ercErrorReportedStay
		End If
		
		m_cPunch.CleanupObjects()
	End Function
	
End Class
