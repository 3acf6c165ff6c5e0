' Drives the parameter form for a card-guide forming shape made of six sub-shapes: a removal cut,
' a lip and four spin profiles. Each public entry point creates a fresh CForm, initializes it for
' edit, update or thickness change, sets the field units, runs it and then calls CleanupObjects.
' While the form runs, CForm raises events that this class handles to validate fields, supply a
' diagram picture and rebuild geometry. The geometry handlers redraw each sub-shape's 2D profile
' from row 1 of the dimension table, then place the lip and spin shapes relative to the removal
' shape's position. The field m_bSheetThicknessOK carries the sheet-thickness check from the
' profile builder to those handlers, and each handler reports a failure once, after every profile
' has been rebuilt.
Option Strict Off
Option Explicit On
Imports SelroRo
Imports ZendaRix.Utils
Imports Microsoft.VisualBasic.Compatibility
Imports DordaTra
<System.Runtime.InteropServices.ProgId("ZendaRix.CCardGuide"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.Guid("25B2E9C9-31AB-4C91-A58B-8651AB800BEB")> Public Class CCardGuide
	Inherits ISMForm
	''' <summary>
	''' Field numbers used in three places: as columns of row 1 in the dimension table, as
	''' ExpressionServer field indexes, and as keys for the CForm per-field properties. The same
	''' constant addresses the same dimension in all three.
	''' </summary>
	Private Const FIELD_LENGTH_SLOT As Short = 1
	Private Const FIELD_LENGTH_LIP As Short = 2
	Private Const FIELD_RADIUS_SLOT As Short = 3
	Private Const FIELD_RADIUS_LIP As Short = 4
	Private Const FIELD_HEIGHT_LIP As Short = 5
	Private Const FIELD_WIDTH_BOTTOM As Short = 6
	Private Const FIELD_WIDTH_TOP As Short = 7
	''' <summary>
	''' Indexes passed to FormingShapeArray.GetShape. REMOVE gets the two slot-cut loops, LIP gets
	''' two mirrored wall outlines, and the four SPIN shapes share one profile that
	''' m_cForm_UpdateGeometry places at different corners.
	''' </summary>
	Private Const FORMING_SHAPE_REMOVE As Short = 1
	Private Const FORMING_SHAPE_LIP As Short = 2
	Private Const FORMING_SHAPE_SPIN_UL As Short = 3
	Private Const FORMING_SHAPE_SPIN_LL As Short = 4
	Private Const FORMING_SHAPE_SPIN_UR As Short = 5
	Private Const FORMING_SHAPE_SPIN_LR As Short = 6
	''' <summary>
	''' Because of WithEvents, the Handles clauses below follow whichever CForm is currently
	''' assigned. Each ISMForm_On* entry point replaces it with a new instance.
	''' </summary>
	Private WithEvents m_cForm As CForm
	''' <summary>
	''' Every UpdateProfileGeometry call overwrites this flag, and the update handlers read it after
	''' their batch of calls. It depends only on the dimensions and the thickness, so every call
	''' within one batch sets the same value.
	''' </summary>
	Dim m_bSheetThicknessOK As Boolean
	
	''' <summary>
	''' Starts with no form attached. The flag starts true and is recomputed by the first profile
	''' update.
	''' </summary>
	Public Sub New()
		MyBase.New()
		m_cForm = Nothing
		m_bSheetThicknessOK = True
	End Sub
	
	''' <summary>
	''' The two numbered lines of the message match the two conditions that clear
	''' m_bSheetThicknessOK in UpdateProfileGeometry: lip height not above the sheet thickness, and
	''' lip slant plus thickness exceeding the lip radius.
	''' </summary>
	Private Sub DisplaySheetThicknessError()
		Dim strDisplay As String = My.Resources.RESOURCE_ERROR_CARDGUIDE_REGENERATION_DESCR & Environment.NewLine
		strDisplay = strDisplay & CStr(1) & My.Resources.RESOURCE_COLON & My.Resources.RESOURCE_ERROR_CARDGUIDE_SHEET_THICKNESS_HEIGHT & Environment.NewLine
		strDisplay = strDisplay & CStr(2) & My.Resources.RESOURCE_COLON & My.Resources.RESOURCE_ERROR_CARDGUIDE_SHEET_THICKNESS_LIP_RADIUS
		MessageBox.Show(strDisplay, My.Resources.RESOURCE_FORMING_SHAPE_SHEET_THICKNESS_DLG_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub
	
	''' <summary>
	''' Replaces one sub-shape's profile curves with loops computed from the seven dimensions and
	''' the sheet thickness, and records whether the thickness fits the lip. Example used below:
	''' slot length 20, lip length 6, slot radius 2, lip radius 1, bottom width 4, top width 5, lip
	''' height 3, thickness 0.5.
	''' </summary>
	Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)
		Dim dSlotLength As Double
		Dim dLipLength As Double
		Dim dSlotRadius As Double
		Dim dLipRadius As Double
		Dim dLipHeight As Double
		Dim dBottomWidth As Double
		Dim dTopWidth As Double
		Dim dSlotOffset As Double
		Dim dLipOffset As Double
		Dim dHeightOffset As Double
		Dim dFlangeWidth As Double
		Dim varProfileCurves As Object
		Dim objProfileLoop As Object
		' Each value comes from row 1 of the table, in the column given by the FIELD_ constant.
		dSlotLength = Dimensions.GetValue(1, FIELD_LENGTH_SLOT)
		dLipLength = Dimensions.GetValue(1, FIELD_LENGTH_LIP)
		dSlotRadius = Dimensions.GetValue(1, FIELD_RADIUS_SLOT)
		dLipRadius = Dimensions.GetValue(1, FIELD_RADIUS_LIP)
		dLipHeight = Dimensions.GetValue(1, FIELD_HEIGHT_LIP)
		dBottomWidth = Dimensions.GetValue(1, FIELD_WIDTH_BOTTOM)
		dTopWidth = Dimensions.GetValue(1, FIELD_WIDTH_TOP)
		' With the example values this is 2*4 + 1*2 + 4 = 14; half of it, 7, is the outer X of the
		' removal loops.
		dFlangeWidth = (dSlotRadius * 4 + dLipRadius * 2 + dBottomWidth)
		' Half the slot length less one slot radius: 20/2 - 2 = 8. This is the Y of the top and
		' bottom edges of the removal loops.
		dHeightOffset = dSlotLength / 2 - dSlotRadius
		' Vertical inset from those edges to where the inner lip arcs begin: (20 - 4 - (6 + 2)) /
		' 2 = 4. It is negative unless slot length is at least lip length plus both radii doubled,
		' which is the combined test in m_cForm_ValidateField.
		dLipOffset = (dSlotLength - (2 * dSlotRadius) - (dLipLength + dLipRadius * 2)) / 2
		' X of the inner slot edge, two slot radii in from the outer edge, so the first arc spans
		' 2 * slot radius: 14/2 - 4 = 3.
		dSlotOffset = (dFlangeWidth / 2) - (2 * dSlotRadius)
		' Fails when the spin profile's inner top X, lip radius - (top - bottom)/2 - thickness,
		' would fall below zero, or when the lip height is not above the thickness. Example: 1 -
		' 0.5 - 0.5 = 0 passes, while thickness 0.6 gives 0.5 + 0.6 = 1.1 > 1 and fails.
		If (dTopWidth - dBottomWidth) / 2 + SheetThickness > dLipRadius Or dLipHeight <= SheetThickness Then
			m_bSheetThicknessOK = False
		Else
			m_bSheetThicknessOK = True
		End If
		
		' Old curves are removed before the Select for every shape, so a shape suppressed below is
		' left with no loop. The returned object is late-bound under Option Strict Off and
		' receives new loops through Add.
		varProfileCurves = Utils.RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))
		
		' REMOVE is drawn whatever the thickness flag says; only the lip and spin shapes are
		' suppressed when it is false.
		Select Case FormingShape
			
			Case FORMING_SHAPE_REMOVE
				' Remove slot left side.
				objProfileLoop = varProfileCurves.Add()
				' Example trace of this closed loop: (-7,-8) up to (-7,8), arc to (-3,8), down to
				' (-3,4), arc to (-2,3), down to (-2,-3), arc to (-3,-4), down to (-3,-8), arc
				' back to the start.
				objProfileLoop.SetStartPoint(-(dFlangeWidth / 2), -dHeightOffset)
				' now draw the slot top left-hand side (in the UL quadrant)
				objProfileLoop.AddLineTo(-(dFlangeWidth / 2), dHeightOffset)
				objProfileLoop.AddArcTo(-dSlotOffset, dHeightOffset, 0.5)
				
				objProfileLoop.AddLineTo(-dSlotOffset, dHeightOffset - dLipOffset)
				objProfileLoop.AddArcTo(-(dSlotOffset - dLipRadius), dHeightOffset - dLipOffset - dLipRadius, 0.2071067811865475)
				objProfileLoop.AddLineTo(-(dSlotOffset - dLipRadius), -(dHeightOffset - dLipOffset - dLipRadius))
				objProfileLoop.AddArcTo(-dSlotOffset, -(dHeightOffset - dLipOffset), 0.2071067811865475)
				objProfileLoop.AddLineTo(-dSlotOffset, -dHeightOffset)
				objProfileLoop.AddArcTo(-(dFlangeWidth / 2), -dHeightOffset, 0.5)
				
				'  Remove slot right side.
				objProfileLoop = varProfileCurves.Add()
				' Mirror of the left loop, with every X coordinate and every arc argument negated.
				objProfileLoop.SetStartPoint(dFlangeWidth / 2, -dHeightOffset)
				objProfileLoop.AddLineTo(dFlangeWidth / 2, dHeightOffset)
				objProfileLoop.AddArcTo(dSlotOffset, dHeightOffset, -0.5)
				
				objProfileLoop.AddLineTo(dSlotOffset, dHeightOffset - dLipOffset)
				objProfileLoop.AddArcTo(dSlotOffset - dLipRadius, dHeightOffset - dLipOffset - dLipRadius, -0.2071067811865475)
				objProfileLoop.AddLineTo(dSlotOffset - dLipRadius, -(dHeightOffset - dLipOffset - dLipRadius))
				objProfileLoop.AddArcTo(dSlotOffset, -(dHeightOffset - dLipOffset), -0.2071067811865475)
				objProfileLoop.AddLineTo(dSlotOffset, -dHeightOffset)
				objProfileLoop.AddArcTo(dFlangeWidth / 2, -dHeightOffset, -0.5)
				
			Case FORMING_SHAPE_LIP
				' Clears Suppressed only if it is set, then draws two closed wall outlines, each
				' one thickness wide, mirrored about X = 0.
				If m_bSheetThicknessOK Then
					If FormingShapeArray.GetShape(FormingShape).Suppressed Then FormingShapeArray.GetShape(FormingShape).Suppressed = False
					
					objProfileLoop = varProfileCurves.Add()
					' Example left loop: (-2,0) to (-2,0.5), slant to (-2.5,3), out to (-3,3),
					' back to (-2.5,0.5), then to the start.
					objProfileLoop.SetStartPoint(-(dBottomWidth / 2), 0)
					objProfileLoop.AddLineTo(-(dBottomWidth / 2), SheetThickness)
					objProfileLoop.AddLineTo(-(dTopWidth / 2), dLipHeight)
					objProfileLoop.AddLineTo(-(dTopWidth / 2 + SheetThickness), dLipHeight)
					objProfileLoop.AddLineTo(-(dBottomWidth / 2 + SheetThickness), SheetThickness)
					objProfileLoop.AddLineTo(-(dBottomWidth / 2), 0)
					
					objProfileLoop = varProfileCurves.Add()
					objProfileLoop.SetStartPoint(dBottomWidth / 2, 0)
					objProfileLoop.AddLineTo(dBottomWidth / 2, SheetThickness)
					objProfileLoop.AddLineTo(dTopWidth / 2, dLipHeight)
					objProfileLoop.AddLineTo(dTopWidth / 2 + SheetThickness, dLipHeight)
					objProfileLoop.AddLineTo(dBottomWidth / 2 + SheetThickness, SheetThickness)
					objProfileLoop.AddLineTo(dBottomWidth / 2, 0)
				Else
					' Sets Suppressed only when it is not already set, matching the branch above.
					If FormingShapeArray.GetShape(FormingShape).Suppressed = False Then FormingShapeArray.GetShape(FormingShape).Suppressed = True
				End If
			' All four spin shapes receive an identical profile; only the positions set in
			' m_cForm_UpdateGeometry differ.
			Case FORMING_SHAPE_SPIN_UL, FORMING_SHAPE_SPIN_LL, FORMING_SHAPE_SPIN_UR, FORMING_SHAPE_SPIN_LR
				If m_bSheetThicknessOK Then
					If FormingShapeArray.GetShape(FormingShape).Suppressed Then FormingShapeArray.GetShape(FormingShape).Suppressed = False
					
					objProfileLoop = varProfileCurves.Add()
					' Example: (1,0) to (1,0.5), slant to (0.5,3), in to (0,3), back to (0.5,0.5),
					' then to the start. The top inner X of 0 is the value the thickness check
					' keeps from going negative.
					objProfileLoop.SetStartPoint(dLipRadius, 0)
					objProfileLoop.AddLineTo(dLipRadius, SheetThickness)
					objProfileLoop.AddLineTo(dLipRadius - (dTopWidth - dBottomWidth) / 2, dLipHeight)
					objProfileLoop.AddLineTo(dLipRadius - (dTopWidth - dBottomWidth) / 2 - SheetThickness, dLipHeight)
					objProfileLoop.AddLineTo(dLipRadius - SheetThickness, SheetThickness)
					objProfileLoop.AddLineTo(dLipRadius, 0)
				Else
					If FormingShapeArray.GetShape(FormingShape).Suppressed = False Then FormingShapeArray.GetShape(FormingShape).Suppressed = True
				End If
		End Select
		
		objProfileLoop = Nothing
		
	End Sub
	
	''' <summary>
	''' Hands CForm the bitmap resource it requests through this event.
	''' </summary>
	Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
		Picture = My.Resources.RESOURCE_BMP_130
	End Sub
	
	
	''' <summary>
	''' Full rebuild. It reads the removal shape's position, redraws all six profiles, extrudes the
	''' lip by the lip length and moves the lip and spin shapes relative to that position. Any
	''' thickness error is reported once, at the end.
	''' </summary>
	Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
		Dim dCenterX As Double
		Dim dCenterY As Double
		Dim dBaseHeight As Double
		Dim objPositionComponent As Object
		Dim dBottomWidth As Double
		Dim dLipLength As Double
		Dim dLipRadius As Double
		' The removal shape's center and base height anchor every placement below.
		Utils.GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), dCenterX, dCenterY, dBaseHeight)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LIP, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_UL, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_LL, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_UR, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_LR, Dimensions, SheetThickness)
		dLipLength = Dimensions.GetValue(1, FIELD_LENGTH_LIP)
		dBottomWidth = Dimensions.GetValue(1, FIELD_WIDTH_BOTTOM)
		dLipRadius = Dimensions.GetValue(1, FIELD_RADIUS_LIP)
		' The lip profile is extruded by the lip length.
		Utils.SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_LIP), dLipLength)
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_LIP))
		' A shape without a position component is left where it is. Every placed shape gets Z =
		' base height - thickness.
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycXVar).Value = dCenterX
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycYVar).Value = dCenterY + dLipLength / 2
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_UL))
		If Not objPositionComponent Is Nothing Then
			' Example with center (0,0), bottom width 4, lip radius 1 and lip length 6: the spin
			' shapes sit at X = ±3 and Y = ±3. UL and LL take negative X; UL and UR take positive
			' Y.
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycXVar).Value = dCenterX - dBottomWidth / 2 - dLipRadius
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycYVar).Value = dCenterY + dLipLength / 2
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_LL))
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycXVar).Value = dCenterX - dBottomWidth / 2 - dLipRadius
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycYVar).Value = dCenterY - dLipLength / 2
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_UR))
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycXVar).Value = dCenterX + dBottomWidth / 2 + dLipRadius
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycYVar).Value = dCenterY + dLipLength / 2
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_LR))
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycXVar).Value = dCenterX + dBottomWidth / 2 + dLipRadius
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycYVar).Value = dCenterY - dLipLength / 2
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		' By this point any lip and spin shapes have already been suppressed by the profile
		' updates.
		If (m_bSheetThicknessOK = False) Then DisplaySheetThicknessError()
	End Sub
	
	''' <summary>
	''' Thickness-only update. The removal extrusion becomes the sheet thickness, but its profile is
	''' not redrawn because its loops use no thickness. The lip and spin profiles are redrawn, and
	''' only their Z moves to base height minus thickness.
	''' </summary>
	Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
		Dim dCenterX As Double
		Dim dCenterY As Double
		Dim dBaseHeight As Double
		Dim objPositionComponent As Object
		Utils.SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LIP, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_UL, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_LL, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_UR, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_LR, Dimensions, SheetThickness)
		' Unlike m_cForm_UpdateGeometry, the position is read here after the profiles are redrawn,
		' and only dBaseHeight is used.
		Utils.GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), dCenterX, dCenterY, dBaseHeight)
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_LIP))
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_UL))
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_LL))
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_UR))
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		objPositionComponent = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_LR))
		If Not objPositionComponent Is Nothing Then
			objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eycZVar).Value = dBaseHeight - SheetThickness
			objPositionComponent = Nothing
		End If
		
		If (m_bSheetThicknessOK = False) Then DisplaySheetThicknessError()
	End Sub
	
	
	''' <summary>
	''' Checks one edited field. Every field must be positive; the four length and radius fields
	''' must also pass a combined slot-length test; bottom width may not exceed top width. The rule
	''' that fails sets strError, which is shown once at the end.
	''' </summary>
	Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
		Dim strError As String = String.Empty
		Dim bFlangeWidthGreaterThanSumOfRadii As Boolean
		
		ValueOK = True
		' Reads all four values from ExpressionServer rather than from Value, and tests slot
		' length >= lip length + 2 * slot radius + 2 * lip radius. This keeps dLipOffset in
		' UpdateProfileGeometry from going negative. Example: 20 >= 6 + 4 + 2 passes, while slot
		' length 11 fails.
		bFlangeWidthGreaterThanSumOfRadii = (ExpressionServer.FieldValue(FIELD_LENGTH_SLOT) >= ExpressionServer.FieldValue(FIELD_LENGTH_LIP) + ExpressionServer.FieldValue(FIELD_RADIUS_SLOT) * 2 + ExpressionServer.FieldValue(FIELD_RADIUS_LIP) * 2)
		
		Select Case Field
			
			Case FIELD_LENGTH_SLOT
				If Value <= 0 Then
					strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
					ValueOK = False
				Else
					If bFlangeWidthGreaterThanSumOfRadii = False Then
						strError = My.Resources.RESOURCE_ERROR_CARDGUIDE_LENGTH_ALL
						ValueOK = False
					End If
				End If
				
			Case FIELD_LENGTH_LIP
				If Value <= 0 Then
					strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
					ValueOK = False
				Else
					If bFlangeWidthGreaterThanSumOfRadii = False Then
						strError = My.Resources.RESOURCE_ERROR_CARDGUIDE_LENGTH_ALL
						ValueOK = False
					End If
				End If
				
			Case FIELD_RADIUS_SLOT
				If Value <= 0 Then
					strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
					ValueOK = False
				Else
					If bFlangeWidthGreaterThanSumOfRadii = False Then
						strError = My.Resources.RESOURCE_ERROR_CARDGUIDE_LENGTH_ALL
						ValueOK = False
					End If
				End If
				
			Case FIELD_RADIUS_LIP
				If Value <= 0 Then
					strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
					ValueOK = False
				Else
					If bFlangeWidthGreaterThanSumOfRadii = False Then
						strError = My.Resources.RESOURCE_ERROR_CARDGUIDE_LENGTH_ALL
						ValueOK = False
					End If
				End If
				
			' Only positivity is checked here; comparison with the sheet thickness happens during
			' the geometry update.
			Case FIELD_HEIGHT_LIP
				If Value <= 0 Then
					strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
					ValueOK = False
				End If
				
			Case FIELD_WIDTH_BOTTOM
				If Value <= 0 Then
					strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
					ValueOK = False
				Else
					' Equal widths pass and give vertical lip walls, because the slant then starts
					' and ends at the same X.
					If Value > ExpressionServer.FieldValue(FIELD_WIDTH_TOP) Then
						strError = My.Resources.RESOURCE_ERROR_CARDGUIDE_WIDTH
						ValueOK = False
					End If
				End If
				
			Case FIELD_WIDTH_TOP
				If Value <= 0 Then
					strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
					ValueOK = False
				Else
					' Mirror of the bottom-width test, reading the bottom width from
					' ExpressionServer.
					If Value < ExpressionServer.FieldValue(FIELD_WIDTH_BOTTOM) Then
						strError = My.Resources.RESOURCE_ERROR_CARDGUIDE_WIDTH
						ValueOK = False
					End If
				End If
				
		End Select
		
		If ValueOK = False Then Utils.DisplayEvaluationError(strError)
	End Sub
	
	''' <summary>
	''' Marks all seven fields as using page length units. Each entry point calls this after a
	''' successful initialization and before running the form.
	''' </summary>
	Private Sub InitializeUnits()
		m_cForm.FieldUsesPageLengthUnits(FIELD_LENGTH_SLOT) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_LENGTH_LIP) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_RADIUS_SLOT) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_RADIUS_LIP) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_HEIGHT_LIP) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH_BOTTOM) = True
		m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH_TOP) = True
	End Sub
	
	''' <summary>
	''' Opens the edit dialog for Shape and returns the result of Edit. Labels, variable names and
	''' descriptions for all seven fields are set before Edit is called.
	''' </summary>
	Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
		Dim iReturn As Integer
		m_cForm = New CForm
		
		If m_cForm.InitializeEdit(Shape) = True Then
			InitializeUnits()
			m_cForm.FieldUserName(FIELD_LENGTH_SLOT) = My.Resources.RESOURCE_LENGTH
			m_cForm.FieldUserName(FIELD_LENGTH_LIP) = My.Resources.RESOURCE_LIP_LENGTH
			m_cForm.FieldUserName(FIELD_RADIUS_SLOT) = My.Resources.RESOURCE_SLOT_RADIUS
			m_cForm.FieldUserName(FIELD_RADIUS_LIP) = My.Resources.RESOURCE_LIP_RADIUS
			m_cForm.FieldUserName(FIELD_HEIGHT_LIP) = My.Resources.RESOURCE_HEIGHT
			m_cForm.FieldUserName(FIELD_WIDTH_BOTTOM) = My.Resources.RESOURCE_B_WIDTH
			m_cForm.FieldUserName(FIELD_WIDTH_TOP) = My.Resources.RESOURCE_T_WIDTH
			m_cForm.FieldVariableName(FIELD_LENGTH_SLOT) = My.Resources.RESOURCE_L
			m_cForm.FieldVariableName(FIELD_LENGTH_LIP) = My.Resources.RESOURCE_LL
			m_cForm.FieldVariableName(FIELD_RADIUS_SLOT) = My.Resources.RESOURCE_SR
			m_cForm.FieldVariableName(FIELD_RADIUS_LIP) = My.Resources.RESOURCE_R
			m_cForm.FieldVariableName(FIELD_HEIGHT_LIP) = My.Resources.RESOURCE_H
			m_cForm.FieldVariableName(FIELD_WIDTH_BOTTOM) = My.Resources.RESOURCE_BW
			m_cForm.FieldVariableName(FIELD_WIDTH_TOP) = My.Resources.RESOURCE_TW_2
			m_cForm.FieldDescription(FIELD_LENGTH_SLOT) = My.Resources.RESOURCE_DESCR_CARDGUIDE_L
			m_cForm.FieldDescription(FIELD_LENGTH_LIP) = My.Resources.RESOURCE_DESCR_CARDGUIDE_LL
			m_cForm.FieldDescription(FIELD_RADIUS_SLOT) = My.Resources.RESOURCE_DESCR_CARDGUIDE_SR
			m_cForm.FieldDescription(FIELD_RADIUS_LIP) = My.Resources.RESOURCE_DESCR_CARDGUIDE_LR
			m_cForm.FieldDescription(FIELD_HEIGHT_LIP) = My.Resources.RESOURCE_DESCR_CARDGUIDE_H
			m_cForm.FieldDescription(FIELD_WIDTH_BOTTOM) = My.Resources.RESOURCE_DESCR_CARDGUIDE_BW
			m_cForm.FieldDescription(FIELD_WIDTH_TOP) = My.Resources.RESOURCE_DESCR_CARDGUIDE_TW
			iReturn = m_cForm.Edit()
		Else
			Utils.DisplayFormingInitializationError()
			iReturn = 1
		End If
		' CleanupObjects runs whether or not initialization succeeded. If initialization fails,
		' 1 is returned.
		m_cForm.CleanupObjects()
		Return iReturn
	End Function
	
	''' <summary>
	''' Regenerates Shape without the dialog. With no Return statement, the function yields the
	''' Integer default of 0 on both paths.
	''' </summary>
	Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
		m_cForm = New CForm
		If m_cForm.InitializeUpdate(Shape) = True Then
			InitializeUnits()
			m_cForm.Update()
		Else
			Utils.DisplayFormingInitializationError()
		End If
		m_cForm.CleanupObjects()
	End Function
	
	''' <summary>
	''' Same sequence as ISMForm_OnUpdate, but initialized with the given table and thickness and
	''' running UpdateThickness_Renamed. It also yields 0 on both paths.
	''' </summary>
	Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer
		m_cForm = New CForm
		If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) = True Then
			InitializeUnits()
			m_cForm.UpdateThickness_Renamed()
		Else
			Utils.DisplayFormingInitializationError()
		End If
		m_cForm.CleanupObjects()
	End Function
End Class
