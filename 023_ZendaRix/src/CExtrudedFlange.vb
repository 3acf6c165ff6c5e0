' Drives the edit, update and thickness-change passes for a formed feature built from two shapes
' in a forming shape array: a disc of removed material and a closed cross-section profile to be
' spun. Each public ISMForm entry point creates a fresh CForm, which is bound through WithEvents,
' marks both fields as page length units and runs one pass; CForm raises the events handled here.
' Both geometry handlers rebuild the two profiles from the hole diameter, height and sheet
' thickness, then place the spun shape one sheet thickness below the removed shape. CleanupObjects
' runs after every pass, whether initialization succeeded or not.
Option Strict Off
Option Explicit On

Imports DordaTra

<Runtime.InteropServices.ProgId("ZendaRix.CExtrudedFlange"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.Guid("25B2E9E2-31AB-4C91-A58B-8651AB800BEB")> Public Class CExtrudedFlange
	Inherits SelroRo.ISMForm
	
	'Parameters
	Private Const FIELD_HOLE_DIAMETER As Short = 1
	''' <summary>
	''' Field numbers key CForm's per-field properties, match ValidateField's Field argument and
	''' pick entries in the dimension table.
	''' </summary>
	Private Const FIELD_HEIGHT As Short = 2
	
	''' <summary>
	''' Positions of the two shapes in the forming shape array, used by every GetShape call below.
	''' </summary>
	Private Const FORMING_SHAPE_REMOVE As Short = 1
	Private Const FORMING_SHAPE_SPIN As Short = 2
	
	''' <summary>
	''' Replaced by a new CForm at the start of each entry point, so event handlers always act on
	''' the pass that is currently running.
	''' </summary>
	Private WithEvents m_cForm As CForm = Nothing
	
	''' <summary>
	''' Clears the chosen shape's path components and redraws them from scratch, so calling it again
	''' never stacks duplicate outlines; a FormingShape other than 1 or 2 only clears.
	''' </summary>
	Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double)
		
		Dim ProfileShape As Object
        Dim Shape As Object
        Dim HoleD, G As Double
		Dim MaterialGauge As Double
		Dim DeepD As Double
		Dim CornerRadius As Double
		
        ' Both values come from first index 1; the hole diameter is entry (1,1) and the height is
        ' entry (1,2).
        HoleD = Dimensions.GetValue(FIELD_HOLE_DIAMETER, 1)
        G = Dimensions.GetValue(1, FIELD_HEIGHT)

        ' Example: thickness 2 and hole 10 give MaterialGauge 1, CornerRadius 0.5 and DeepD 10 + 4
        ' + 1 = 15.
        MaterialGauge = SheetThickness / 2
        CornerRadius = MaterialGauge / 2
		DeepD = HoleD + (2 * SheetThickness) + (2 * CornerRadius)
		
		ProfileShape = RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))
		
		Select Case FormingShape
			Case FORMING_SHAPE_REMOVE
                ' The removed disc is a circle centred on the origin with radius DeepD / 2, 7.5 in
                ' the example.
                Shape = ProfileShape.Add
                Shape.SetStartPoint(0, 0)
                Shape.AddEllipse(0, 0, DeepD / 2)
			Case FORMING_SHAPE_SPIN
                ' Traces a closed loop; with thickness 2, hole 10 and height 5 it runs (7.5,0),
                ' (7.5,2), arc to (7,2.5), up to (7,7), across to (5,7), down to (5,1), arc to
                ' (6,0), back to (7.5,0).
                Shape = ProfileShape.Add
                Shape.SetStartPoint(DeepD / 2, 0)
                Shape.AddLineTo(DeepD / 2, SheetThickness)
                ' The two arcs use the same bulge value with opposite signs, so the outer corner
                ' and the inner corner bend in opposite directions.
                Shape.AddArcTo((HoleD + (2 * SheetThickness)) / 2, SheetThickness + CornerRadius, 0.2071067811865475)
                Shape.AddLineTo((HoleD + (2 * SheetThickness)) / 2, SheetThickness + G)
                Shape.AddLineTo(HoleD / 2, SheetThickness + G)
                Shape.AddLineTo(HoleD / 2, MaterialGauge)
                Shape.AddArcTo((HoleD / 2) + MaterialGauge, 0, -0.2071067811865475)
                Shape.AddLineTo(DeepD / 2, 0)
		End Select
		
	End Sub
	
	''' <summary>
	''' Supplies the bitmap resource CForm shows as the dimension diagram.
	''' </summary>
	Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
		
		Picture = My.Resources.RESOURCE_BMP_132
		
	End Sub
	
	Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
		
		'Update positionning
        Dim PositionComponent As Object
        Dim PositionX, PositionY, PositionZ As Double
        ' The position of shape 1 is read before either profile is rebuilt.
        Utils.GetShapePosition(FormingShapeArray.GetShape(1), PositionX, PositionY, PositionZ)
		
		'Update spin and remove shape
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN, Dimensions, SheetThickness)
		
		'Update positionning of cut (material is removed from the bottom up)
        PositionComponent = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN))
        If PositionComponent IsNot Nothing Then
            ' X and Y are copied unchanged while Z is lowered by one sheet thickness; with Z 10
            ' and thickness 2 the spun shape sits at Z 8.
            PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableX).Value() = PositionX
            PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableY).Value() = PositionY
            PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value() = PositionZ - SheetThickness
            PositionComponent = Nothing
        End If

	End Sub
	
	''' <summary>
	''' Sets the removed disc's extrude distance to the new thickness before redrawing, since every
	''' profile coordinate above depends on the thickness.
	''' </summary>
	Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
		
		'Update thickness
		SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)
		
		'Update geometry
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN, Dimensions, SheetThickness)
		
		'Update spin and remove shape positionning
        Dim PositionComponent As Object
        Dim PositionX, PositionY, PositionZ As Double
        ' Unlike UpdateGeometry, only Z is rewritten here, taken from the removed shape after its
        ' redraw; X and Y of the spun shape are left as they were.
        Utils.GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), PositionX, PositionY, PositionZ)
        PositionComponent = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN))
        If PositionComponent IsNot Nothing Then
            PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value() = PositionZ - SheetThickness
            PositionComponent = Nothing
        End If
		
	End Sub
	
	''' <summary>
	''' Each field is checked on its own value only; fields outside 1 and 2 are always accepted.
	''' </summary>
	Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
		
		Dim ErrorMsg As String
		
		ErrorMsg = String.Empty
		ValueOK = True
		
		Select Case Field
			Case FIELD_HOLE_DIAMETER, FIELD_HEIGHT
				' Written as Not (Value > 0) so zero, negative values and NaN are all rejected.
				If Not (Value > 0) Then
					ValueOK = False
					ErrorMsg = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
				End If
		End Select
		
		If Not(ValueOK) Then
			DisplayEvaluationError(ErrorMsg)
		End If

	End Sub

    ''' <summary>
    ''' Must run after the CForm initialization succeeds and before Edit, Update or
    ''' UpdateThickness_Renamed, on every entry point.
    ''' </summary>
    Private Sub InitializeUnits()

        ' Set all dimensions as page length dimensions
        m_cForm.FieldUsesPageLengthUnits(FIELD_HOLE_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True

    End Sub

    ''' <summary>
    ''' Returns the result of CForm.Edit. If initialization fails, the error is shown and the
    ''' function returns 1. CleanupObjects runs on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeEdit(Shape) Then
            InitializeUnits()
            m_cForm.FieldUserName(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cForm.FieldUserName(FIELD_HEIGHT) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldVariableName(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_D
            m_cForm.FieldVariableName(FIELD_HEIGHT) = My.Resources.RESOURCE_H
            m_cForm.FieldDescription(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_DESCR_FLANGE_D
            m_cForm.FieldDescription(FIELD_HEIGHT) = My.Resources.RESOURCE_DESCR_FLANGE_H
            ' Field labels, variable names and descriptions are set only on the edit path; the
            ' update paths skip them.
            ISMForm_OnEdit = m_cForm.Edit
        Else
            DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If

        'Release objects
        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' No return value is assigned, so this Integer function returns 0 on both paths.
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
    ''' Dimensions and SheetThickness go straight to CForm's initializer; this pass returns 0 on
    ''' both paths as well.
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
