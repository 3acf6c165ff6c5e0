' Builds the forming shapes for a round pop-out from a diameter entered on a CForm dialog: a
' remove profile, a circular pop-out and two spin cross-sections. Each ISMForm entry point creates
' a new CForm, initializes it for edit, update or thickness change, sets the diameter field's
' units, runs it and then cleans up. While it runs, the form raises events handled here.
' Validation checks the diameter, and the geometry and thickness events rebuild profiles through
' UpdateProfileGeometry and place the other shapes relative to the remove shape's position.
Option Explicit On

Imports System.Runtime.InteropServices
Imports DordaTra
Imports SelroRo
Imports FendaLor
Imports System.Math

<Guid("25B2EA08-31AB-4C91-A58B-8651AB800BEB")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("ZendaRix.CRoundPopOut")> _
Public Class CRoundPopOut
	Inherits ISMForm
	''' <summary>
	''' Used as both row and column when reading the diameter from the dimension table, and as the
	''' CForm field key.
	''' </summary>
	Private Const FIELD_DIAMETER As Short = 1

	''' <summary>
	''' Indices of the four shapes in the forming shape array; UpdateProfileGeometry picks the
	''' profile to build by these values.
	''' </summary>
	Private Const FORMING_SHAPE_REMOVE As Short = 1
	Private Const FORMING_SHAPE_POP_OUT As Short = 2
	Private Const FORMING_SHAPE_SPIN_1 As Short = 3
	Private Const FORMING_SHAPE_SPIN_2 As Short = 4

	''' <summary>
	''' Replaced by a new CForm in every ISMForm entry point; its events are handled in the region
	''' below.
	''' </summary>
	Private WithEvents m_cForm As CForm = Nothing

#Region "Geometry Creation"
	''' <summary>
	''' Rebuilds the path of one forming shape from the current diameter and sheet thickness; for a
	''' shape number other than the four constants, no profile is added.
	''' </summary>
	Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, _
									  ByRef FormingShape As Integer, _
									  ByRef Dimensions As CDimensionTable, _
									  ByRef SheetThickness As Double)
		Dim vProfile As Object
		Dim vProfiles As Object

		Dim iLoop As Integer
		Dim dHoleDiam As Double
		Dim dSpindleDiam As Double
		Dim dStartx As Double
		Dim dStarty As Double
		Dim dx2 As Double
		Dim dy2 As Double
		Dim dx3 As Double
		Dim dy3 As Double
		Dim dRad2 As Double
		Dim dRad3 As Double

		dHoleDiam = Dimensions.GetValue(FIELD_DIAMETER, FIELD_DIAMETER)
		' The spindle widens the hole by one sheet thickness on each side, so diameter 10 and
		' thickness 1 give 12.
		dSpindleDiam = dHoleDiam + (SheetThickness * 2)

		' With diameter 10 and thickness 1, the hole-radius pair is about (0.868, 4.924) and the
		' spindle-radius pair below is about (1.042, 5.909), both at the same fixed angle.
		dStartx = (dHoleDiam / 2) * Sin(0.17453292519943278)
		dStarty = (dHoleDiam / 2) * Cos(0.17453292519943278)

		dx2 = (dHoleDiam / 2 + SheetThickness) * Sin(0.17453292519943278)
		dy2 = (dHoleDiam / 2 + SheetThickness) * Cos(0.17453292519943278)

		' Divides by 2 * dx2, which is zero only when diameter and thickness are both zero;
		' ValidateField rejects a zero diameter. In the diameter 10, thickness 1 example:
		' dRad2 ≈ (6 - 5.909) / 2.084 ≈ 0.044 and dRad3 ≈ (5 - 0.868) / 9.848 ≈ 0.420.
		dRad2 = ((dSpindleDiam / 2) - dy2) / (2 * dx2)

		' Divides by 2 * dStarty, which is zero only for a zero hole diameter.
		dRad3 = ((dHoleDiam / 2) - dStartx) / (2 * dStarty)


		' Each case adds exactly one profile to the collection returned here.
		vProfiles = RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))
		Select Case FormingShape
			Case FORMING_SHAPE_REMOVE
				' Closed outline symmetric about both axes, with each point passed as (y, x) of
				' its computed pair: lines join hole-radius and spindle-radius points, dRad2 arcs
				' span the spindle ends and dRad3 arcs span the hole sides.
				vProfile = vProfiles.Add
				vProfile.SetStartPoint(dStarty, dStartx)
				vProfile.AddLineTo(dy2, dx2)
				vProfile.AddArcTo(dy2, -dx2, dRad2)
				vProfile.AddLineTo(dStarty, -dStartx)
				vProfile.AddArcTo(-dStarty, -dStartx, dRad3)
				vProfile.AddLineTo(-dy2, -dx2)
				vProfile.AddArcTo(-dy2, dx2, dRad2)
				vProfile.AddLineTo(-dStarty, dStartx)
				vProfile.AddArcTo(dStarty, dStartx, dRad3)
			Case FORMING_SHAPE_POP_OUT
				vProfile = vProfiles.Add
				' Circle of the hole radius about the origin; it ignores thickness.
				vProfile.SetStartPoint(0, 0)
				vProfile.AddEllipse(0, 0, dHoleDiam / 2)
			' Both spin shapes share one closed half cross-section; for diameter 10 and thickness
			' 1 it runs (6,0), (6,1), arc to (5,2), (0,2), (0,1), (5,1), then arc back to (6,0),
			' with the two arcs taking opposite signed third arguments.
			Case FORMING_SHAPE_SPIN_1, FORMING_SHAPE_SPIN_2
				vProfile = vProfiles.Add
				vProfile.SetStartPoint(dSpindleDiam / 2, 0)
				vProfile.AddLineTo(dSpindleDiam / 2, SheetThickness)
				vProfile.AddArcTo(dHoleDiam / 2, 2 * SheetThickness, -0.2071067811865475)
				vProfile.AddLineTo(0, 2 * SheetThickness)
				vProfile.AddLineTo(0, SheetThickness)
				vProfile.AddLineTo(dHoleDiam / 2, SheetThickness)
				vProfile.AddArcTo(dSpindleDiam / 2, 0, 0.2071067811865475)
		End Select
	End Sub
#End Region

#Region "Event Handlers"
	Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
		Picture = My.Resources.RESOURCE_BMP_133
	End Sub

	Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
		Dim vProfile As Object
		Dim dx As Double
		Dim dy As Double
		Dim dz As Double
		Dim vOrigPos As Object

		' The remove shape's position is read before any profile is rebuilt and anchors the other
		' three shapes.
		vOrigPos = FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE)
		Call GetShapePosition(vOrigPos, dx, dy, dz)

		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_POP_OUT, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_1, Dimensions, SheetThickness)
		UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_2, Dimensions, SheetThickness)

		'Pop Out Shape
		vProfile = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_POP_OUT))
		' Shapes without a position component are skipped. The pop-out sits one sheet thickness
		' above the anchor's Z, while both spin shapes sit one thickness below it and share its X
		' and Y.
		If vProfile Is Nothing = False Then
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_X).Value = dx
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Y).Value = dy
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Z).Value = dz + SheetThickness
			vProfile = Nothing
		End If

		'Spin Shape 1
		vProfile = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_1))
		If vProfile Is Nothing = False Then
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_X).Value = dx
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Y).Value = dy
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Z).Value = dz - SheetThickness
			vProfile = Nothing
		End If

		'Spin Shape 2
		vProfile = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_2))
		If vProfile Is Nothing = False Then
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_X).Value = dx
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Y).Value = dy
			vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Z).Value = dz - SheetThickness
			vProfile = Nothing
		End If

    End Sub

    ''' <summary>
    ''' On a thickness change, the extrude depths of the remove and pop-out shapes are set to the
    ''' new thickness and the thickness-dependent profiles are rebuilt. Only the Z offsets of the
    ''' other shapes are refreshed.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        Dim vProfile As Object
        Dim dx As Double
        Dim dy As Double
        Dim dz As Double

        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_POP_OUT), SheetThickness)


        ' The pop-out profile is not rebuilt here because its circle depends only on the diameter.
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_1, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_2, Dimensions, SheetThickness)

        ' Here the anchor is read after the profiles are rebuilt, and only dz is applied below.
        Call GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), dx, dy, dz)

        'Pop Out Shape
        vProfile = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_POP_OUT))
        If vProfile Is Nothing = False Then
            vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Z).Value = dz + SheetThickness
            vProfile = Nothing
        End If

        'Spin Shape 1
        vProfile = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_1))
        If vProfile Is Nothing = False Then
            vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Z).Value = dz - SheetThickness
            vProfile = Nothing
        End If

        'Spin Shape 2
        vProfile = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_2))
        If vProfile Is Nothing = False Then
            vProfile.Variable(EyePositionAndAnchorComponentVariables.FROM_Z).Value = dz - SheetThickness
            vProfile = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Only the diameter field is checked, and any other field passes. Not (Value &gt; 0) rejects
    ''' zero, negative values and NaN, shows the resource message and sets ValueOK to False.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim sErrorMessage As String
        sErrorMessage = String.Empty

        ValueOK = True

        Select Case Field
            Case FIELD_DIAMETER
                If Not (Value > 0) Then
                    sErrorMessage = My.Resources.RESOURCE_ERROR_DIAM_GREATER_THAN_ZERO
                    ValueOK = False
                End If
        End Select
        If ValueOK = False Then
            DisplayEvaluationError(sErrorMessage)
        End If
    End Sub
#End Region

#Region "Form Interface"
    Private Sub InitializeUnits()
        ' Every entry point calls this after initialization succeeds and before the form runs.
        m_cForm.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
    End Sub

    ''' <summary>
    ''' If initialization fails, the error is shown and the function returns 1.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
        m_cForm = New CForm
        If m_cForm.InitializeEdit(Shape) = True Then
            Call InitializeUnits()


            ' Labels the diameter field with its display name, variable name and description
            ' before the dialog opens.
            m_cForm.FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cForm.FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_D
            m_cForm.FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_POPOUT_D

            ' Returns whatever Edit returns; cleanup runs on both branches.
            ISMForm_OnEdit = m_cForm.Edit()
            m_cForm.CleanupObjects()
        Else
            DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
            m_cForm.CleanupObjects()
        End If
    End Function

    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
        ' Rebuilds the shape without opening the dialog; cleanup runs whether or not
        ' initialization succeeded.
        m_cForm = New CForm
        If m_cForm.InitializeUpdate(Shape) = True Then
            Call InitializeUnits()
            m_cForm.Update()
        Else
            DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()
    End Function

    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer
        m_cForm = New CForm
        ' Initializes the form with the dimension table and the new sheet thickness, then runs its
        ' thickness update.
        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) = True Then
            Call InitializeUnits()
            m_cForm.UpdateThickness_Renamed()
        Else
            DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()
    End Function
#End Region
End Class
