' Builds the half cross-section of a counterbore as a closed path and lets the user edit its
' outside diameter, inside diameter and depth through a CForm. Each of the three ISMForm entry
' points creates a new CForm in m_cForm, initializes it from the shape, sets field units, runs the
' form action and then cleans up. While the form runs, its events call back into this class. The
' geometry and thickness events both rebuild the profile from row 1 of the dimension table, and
' the field-validation event checks diameters and depth before a value is accepted.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports FendaLor
Imports SelroRo

<ClassInterface(ClassInterfaceType.None), Guid("25B2E9D6-31AB-4C91-A58B-8651AB800BEB"), ProgId("ZendaRix.CCounterbore")> Public Class CCounterbore
	Inherits SelroRo.ISMForm

    ''' <summary>
    ''' Field indexes shared by the dimension table, the expression server and the CForm field
    ''' properties; the inside diameter is field 1 and the outside diameter is field 2.
    ''' </summary>
    Private Const FIELD_OUTSIDE_DIAMETER As Short = 2
    Private Const FIELD_INSIDE_DIAMETER As Short = 1
    Private Const FIELD_DEPTH As Short = 3

    ''' <summary>
    ''' Only shape index 1 gets a profile, and both geometry handlers pass this value.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1

    ''' <summary>
    ''' Each entry point replaces this with a new form, and WithEvents routes that form's events to
    ''' the handlers below.
    ''' </summary>
    Private WithEvents m_cForm As CForm = Nothing

	''' <summary>
	''' Traces the half section from the axis (x = 0) outward, with y as depth into the sheet, so
	''' diameters are halved. Example with OD 10, ID 6, depth 2 and a sheet of 3: (0,0), (5,0),
	''' (5,2), (3,2), (3,3), (0,3), back to (0,0).
	''' </summary>
	Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)

        Dim ObjProfileComponents As Object
		Dim ODim, IDim, DDim As Double
		Dim FormingShapeComponent As Object
		
		ODim = Dimensions.GetValue(1, FIELD_OUTSIDE_DIAMETER)
		IDim = Dimensions.GetValue(1, FIELD_INSIDE_DIAMETER)
        DDim = Dimensions.GetValue(1, FIELD_DEPTH)
		
		' The returned object is the collection that the new path component is added to.
		ObjProfileComponents = Utils.RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))
		
		Select Case FormingShape
			Case FORMING_SHAPE_REMOVE
			
				FormingShapeComponent = ObjProfileComponents.Add
				FormingShapeComponent.SetStartPoint(0, 0)
				FormingShapeComponent.AddLineTo(ODim / 2, 0)
				FormingShapeComponent.AddLineTo(ODim / 2, DDim)
				
				' A counterbore shallower than the sheet steps in to the inside radius and runs
				' through the rest of the thickness. Otherwise only the outer wall reaches the
				' depth and ID is not used; depth 3 on a sheet of 3 gives (0,0), (5,0), (5,3),
				' (0,3). Depth is not capped at the thickness here.
				If (DDim < SheetThickness) Then
					FormingShapeComponent.AddLineTo(IDim / 2, DDim)
					FormingShapeComponent.AddLineTo(IDim / 2, SheetThickness)
					FormingShapeComponent.AddLineTo(0, SheetThickness)
				Else
                    FormingShapeComponent.AddLineTo(0, DDim)
				End If
				
				' Closes the path back along the axis to the start point.
				FormingShapeComponent.AddLineTo(0, 0)
				
		End Select
		
		Exit Sub
		
	End Sub

	Private Sub m_cForm_GetDiagramPicture(ByRef Picture As Image) Handles m_cForm.GetDiagramPicture

        Picture = My.Resources.Resources.RESOURCE_BMP_128

    End Sub

	Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry

        UpdateProfileGeometry(FormingShapeArray, 1, Dimensions, SheetThickness)

	End Sub

	''' <summary>
	''' Thickness changes rebuild the same profile, because the through-hole part and the branch
	''' choice depend on SheetThickness.
	''' </summary>
	Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness

        UpdateProfileGeometry(FormingShapeArray, 1, Dimensions, SheetThickness)

    End Sub

	Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField

        Dim szErrorMessage As String = String.Empty
        Dim bOK As Boolean

        ValueOK = True

        ' The diameter order check reads both stored field values from the expression server, not
        ' the incoming Value, which is only tested for being positive. Example: a stored OD of 10
        ' and a stored ID of 6 give bOK True.
        bOK = (ExpressionServer.FieldValue(FIELD_OUTSIDE_DIAMETER) > ExpressionServer.FieldValue(FIELD_INSIDE_DIAMETER))

        Select Case Field

            Case FIELD_OUTSIDE_DIAMETER, FIELD_INSIDE_DIAMETER
                If Value > 0 Then
                    If Not bOK Then
                        szErrorMessage = My.Resources.Resources.RESOURCE_ERROR_COUNTER_OD_ID
                        ValueOK = False
                    End If
                Else
                    szErrorMessage = My.Resources.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            ' Depth only has to be positive; it is not compared with the sheet thickness.
            Case FIELD_DEPTH
                If Not (Value > 0) Then
                    szErrorMessage = My.Resources.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

        End Select

        ' Every path that clears ValueOK also sets szErrorMessage, so a rejected value shows
        ' exactly one message.
        If Not ValueOK Then
            Utils.DisplayEvaluationError(szErrorMessage)
        End If

    End Sub

    ''' <summary>
    ''' Called only after initialization succeeds and before the form acts, so all three fields use
    ''' page length units.
    ''' </summary>
    Private Sub InitializeUnits()
        m_cForm.FieldUsesPageLengthUnits(FIELD_OUTSIDE_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_INSIDE_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_DEPTH) = True
    End Sub

    ''' <summary>
    ''' Labels, variable names and descriptions are set before Edit is called, and the result of
    ''' Edit becomes the return value.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeEdit(Shape) Then

            InitializeUnits()

            m_cForm.FieldUserName(FIELD_OUTSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_COUNTER_OD
            m_cForm.FieldUserName(FIELD_INSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_COUNTER_ID
            m_cForm.FieldUserName(FIELD_DEPTH) = My.Resources.Resources.RESOURCE_DEPTH

            m_cForm.FieldVariableName(FIELD_OUTSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_OD
            m_cForm.FieldVariableName(FIELD_INSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_ID
            m_cForm.FieldVariableName(FIELD_DEPTH) = My.Resources.Resources.RESOURCE_D

            m_cForm.FieldDescription(FIELD_OUTSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_DESCR_COUNTER_OD
            m_cForm.FieldDescription(FIELD_INSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_DESCR_COUNTER_ID
            m_cForm.FieldDescription(FIELD_DEPTH) = My.Resources.Resources.RESOURCE_DESCR_COUNTER_D

            ISMForm_OnEdit = m_cForm.Edit

        Else
            Utils.DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If

        ' Runs on both paths. When initialization fails, the function returns 1.
        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Runs the form's Update without setting field labels. No result is assigned, so it returns
    ''' the Integer default of 0 on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeUpdate(Shape) Then
            InitializeUnits()
            m_cForm.Update()
        Else
            Utils.DisplayFormingInitializationError()
        End If

        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Same sequence as the update path, but the new dimension table and sheet thickness are handed
    ''' to initialization. It also returns 0.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then
                InitializeUnits()
                m_cForm.UpdateThickness_Renamed()
        Else
            Utils.DisplayFormingInitializationError()
        End If

        m_cForm.CleanupObjects()

    End Function

End Class
