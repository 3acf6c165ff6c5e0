' Drives the edit, update and thickness-change passes for a formed flange described by inside
' diameter, outside diameter, corner radius and height, using two shapes in a forming shape array:
' a disc of removed material and a closed profile to be spun. Each public ISMForm entry point
' creates a fresh CForm bound through WithEvents, marks all four fields as page length units and
' runs one pass, after which CleanupObjects always runs. The geometry handlers redraw both
' profiles and drop the spun shape one sheet thickness below the removed one. Validation keeps the
' inside diameter strictly below the outside diameter and the radius no greater than the height,
' comparing each edited value with the other field's current value.
Option Strict Off
Option Explicit On

Imports DordaTra

<Runtime.InteropServices.ProgId("ZendaRix.CExtrudedFlange2"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.Guid("25B2E9E4-31AB-4C91-A58B-8651AB800BEB")> Public Class CExtrudedFlange2
	Inherits SelroRo.ISMForm
	
	'Parameters
	Private Const FIELD_INSIDE_DIAMETER As Short = 1
	''' <summary>
	''' These numbers key CForm's field properties, match ValidateField's Field argument and form
	''' the second index into the dimension table.
	''' </summary>
	Private Const FIELD_OUTSIDE_DIAMETER As Short = 2
	Private Const FIELD_RADIUS As Short = 3
	Private Const FIELD_HEIGHT As Short = 4
	
	''' <summary>
	''' Positions of the removed disc and the spun profile in the forming shape array.
	''' </summary>
	Private Const FORMING_SHAPE_REMOVE As Short = 1
	Private Const FORMING_SHAPE_SPIN As Short = 2
	
	''' <summary>
	''' Replaced with a new CForm at every entry point, so handlers act on the current pass.
	''' </summary>
	Private WithEvents m_cForm As CForm = Nothing
	
	''' <summary>
	''' Clears the selected shape's path components before drawing, so repeated calls never stack
	''' outlines; an index other than 1 or 2 only clears.
	''' </summary>
	Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double)
		
		Dim ProfileShape As Object
        Dim Shape As Object

        Dim OD As Double 'Outside Diameter
        Dim ID As Double 'Inside Diameter
        Dim R As Double 'Radius
        Dim H As Double 'H = Height
        Dim DeepD As Double

        ' All four values share first index 1, FIELD_INSIDE_DIAMETER's value, with the field
        ' number as the second index.
        OD = Dimensions.GetValue(FIELD_INSIDE_DIAMETER, FIELD_OUTSIDE_DIAMETER)
        ID = Dimensions.GetValue(FIELD_INSIDE_DIAMETER, FIELD_INSIDE_DIAMETER)
        H = Dimensions.GetValue(FIELD_INSIDE_DIAMETER, FIELD_HEIGHT)
        R = Dimensions.GetValue(FIELD_INSIDE_DIAMETER, FIELD_RADIUS)
        ' Example: OD 20 and R 1 give DeepD 22, so the removed disc has radius 11.
        DeepD = OD + (2 * R) 'Used for the shape Remove

        ProfileShape = RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))

		Select Case FormingShape
			Case FORMING_SHAPE_REMOVE
                Shape = ProfileShape.Add
                Shape.SetStartPoint(0, 0)
                ' A circle centred on the origin with radius DeepD / 2.
                Shape.AddEllipse(0, 0, DeepD / 2)
			Case FORMING_SHAPE_SPIN
                Shape = ProfileShape.Add
                ' With OD 20, ID 16, R 1, H 5 and thickness 2 the loop runs (11,0), (11,2), arc to
                ' (10,3), up to (10,7), across to (8,7), down to (8,1), arc to (9,0), back to
                ' (11,0).
                Shape.SetStartPoint(DeepD / 2, 0)
                Shape.AddLineTo(DeepD / 2, SheetThickness)
                ' (DeepD - 2R) / 2 reduces to OD / 2, so the outer wall of the profile lies on the
                ' outside diameter.
                Shape.AddArcTo((DeepD - (2 * R)) / 2, SheetThickness + R, 0.2071067811865475)
                Shape.AddLineTo((DeepD - (2 * R)) / 2, SheetThickness + H)
                Shape.AddLineTo(ID / 2, SheetThickness + H)
                ' The inner wall stops at height R, not at the sheet thickness, and the closing
                ' arc steps out by R to (ID/2 + R, 0).
                Shape.AddLineTo(ID / 2, R)
                ' Same bulge magnitude as the outer arc with the opposite sign, so the two corners
                ' curve in opposite directions.
                Shape.AddArcTo(ID / 2 + R, 0, -0.2071067811865475)
                Shape.AddLineTo(DeepD / 2, 0)
		End Select
		
	End Sub
	
	''' <summary>
	''' Supplies the bitmap CForm shows as the dimension diagram for this flange.
	''' </summary>
	Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
		
		Picture = My.Resources.RESOURCE_BMP_136
		
	End Sub
	
	Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
		
		'Update positioning
        Dim PositionComponent As Object
        Dim PositionX, PositionY, PositionZ As Double
        ' Shape 1's position is read before the profiles are redrawn.
        Utils.GetShapePosition(FormingShapeArray.GetShape(1), PositionX, PositionY, PositionZ)
		
		'Update spin and remove shape
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN, Dimensions, SheetThickness)
		
		'Update positioning of cut (material is removed from the bottom up)
        PositionComponent = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN))

        If PositionComponent IsNot Nothing Then
            ' X and Y are copied as they are; Z is lowered by the sheet thickness, so Z 10 with
            ' thickness 2 yields 8.
            PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableX).Value() = PositionX
            PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableY).Value() = PositionY
            PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value() = PositionZ - SheetThickness
            PositionComponent = Nothing
        End If
	End Sub
	
	''' <summary>
	''' Sets the removed disc's extrude distance to the new thickness first, then redraws both
	''' profiles with it.
	''' </summary>
	Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
		
		'Update thickness
		SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)
		
		'Update geometry
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN, Dimensions, SheetThickness)
		
		'Update spin and remove shape positioning
        Dim PositionComponent As Object
        Dim PositionX, PositionY, PositionZ As Double
        ' Only Z is updated on this path, from the removed shape's position after the redraw; X
        ' and Y of the spun shape keep their previous values.
        Utils.GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), PositionX, PositionY, PositionZ)
        PositionComponent = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN))

        If PositionComponent IsNot Nothing Then
            PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value() = PositionZ - SheetThickness
            PositionComponent = Nothing
        End If
	End Sub
	
	''' <summary>
	''' Each rule compares the incoming value with the other field's current value from
	''' ExpressionServer, so the check depends on which field is being edited.
	''' </summary>
	Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
		
		Dim ErrorMsg As String
		
		ErrorMsg = String.Empty
		ValueOK = True
		
		Select Case Field
		Case FIELD_INSIDE_DIAMETER
			' Equal diameters fail both checks: ID 20 against OD 20 is rejected, as is OD 20
			' against ID 20.
			If Value >= ExpressionServer.FieldValue(FIELD_OUTSIDE_DIAMETER) Then
				ValueOK = False
				ErrorMsg = My.Resources.RESOURCE_ERROR_COUNTER_OD_ID
			End If
		Case FIELD_OUTSIDE_DIAMETER
			If Value <= ExpressionServer.FieldValue(FIELD_INSIDE_DIAMETER) Then
				ValueOK = False
				ErrorMsg = My.Resources.RESOURCE_ERROR_COUNTER_OD_ID
			End If
		Case FIELD_RADIUS
			' Radius equal to height passes; R 5 with H 4 is rejected, and the height check below
			' rejects the same pair from the other side.
			If Value > ExpressionServer.FieldValue(FIELD_HEIGHT) Then
				ValueOK = False
				ErrorMsg = My.Resources.RESOURCE_ERROR_HEIGHT_GT_R
			End If
        Case FIELD_HEIGHT
            If Value < ExpressionServer.FieldValue(FIELD_RADIUS) Then
                ValueOK = False
                ErrorMsg = My.Resources.RESOURCE_ERROR_HEIGHT_GT_R
            End If
        End Select
		
		' Only one message is possible per call, since a field matches at most one case.
		If Not(ValueOK) Then
			DisplayEvaluationError(ErrorMsg)
		End If
		
	End Sub

    ''' <summary>
    ''' Runs after CForm initialization succeeds and before Edit, Update or UpdateThickness_Renamed
    ''' on every path.
    ''' </summary>
    Private Sub InitializeUnits()

        ' Set all dimensions as page length dimensions
        m_cForm.FieldUsesPageLengthUnits(FIELD_INSIDE_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_OUTSIDE_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True

    End Sub

    ''' <summary>
    ''' If initialization fails, the error is shown and the function returns 1. CleanupObjects
    ''' runs on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeEdit(Shape) Then
            InitializeUnits()
            m_cForm.FieldUserName(FIELD_INSIDE_DIAMETER) = My.Resources.RESOURCE_COUNTER_ID
            m_cForm.FieldUserName(FIELD_OUTSIDE_DIAMETER) = My.Resources.RESOURCE_COUNTER_OD
            m_cForm.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS
            m_cForm.FieldUserName(FIELD_HEIGHT) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldVariableName(FIELD_INSIDE_DIAMETER) = My.Resources.RESOURCE_ID
            m_cForm.FieldVariableName(FIELD_OUTSIDE_DIAMETER) = My.Resources.RESOURCE_OD
            m_cForm.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R
            m_cForm.FieldVariableName(FIELD_HEIGHT) = My.Resources.RESOURCE_H
            m_cForm.FieldDescription(FIELD_INSIDE_DIAMETER) = My.Resources.RESOURCE_DESCR_FLANGE_ID
            m_cForm.FieldDescription(FIELD_OUTSIDE_DIAMETER) = My.Resources.RESOURCE_DESCR_FLANGE_OD
            m_cForm.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_FLANGE_R
            m_cForm.FieldDescription(FIELD_HEIGHT) = My.Resources.RESOURCE_DESCR_FLANGE_2_H
            ' Labels, variable names and descriptions for the four fields are set only when
            ' editing; the update paths skip them.
            ISMForm_OnEdit = m_cForm.Edit
        Else
            DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If

        'Release objects
        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' No return value is assigned, so this Integer function returns 0 whether initialization
    ''' succeeds or fails.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeUpdate(Shape) Then
            InitializeUnits()
            m_cForm.Update()
        Else
            DisplayFormingInitializationError()
        End If

        'Release objects
        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Passes the new dimensions and thickness to CForm's initializer; like OnUpdate, it returns 0
    ''' on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As SelroRo.CDimensionTable, ByVal SheetThickness As Double) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then
            InitializeUnits()
            m_cForm.UpdateThickness_Renamed()
        Else
            DisplayFormingInitializationError()
        End If

        'Release objects
        m_cForm.CleanupObjects()

    End Function

End Class
