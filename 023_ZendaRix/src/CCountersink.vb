' Builds the half cross-section of a conical countersink as a closed path and lets the user edit
' its outside diameter, inside diameter and angle through a CForm. Each ISMForm entry point
' creates a new CForm in m_cForm, initializes it, sets field units, runs an edit, an update or a
' thickness update, and then cleans up. The form's events call back here. Both geometry events
' rebuild the profile from row 1 of the dimension table, and validation checks each incoming value
' against the other diameter's stored value or an angle range.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports FendaLor
Imports SelroRo

<ClassInterface(ClassInterfaceType.None), Guid("25B2E9D8-31AB-4C91-A58B-8651AB800BEB"), ProgId("ZendaRix.CCountersink")> Public Class CCountersink
	Inherits SelroRo.ISMForm

    Private Const FIELD_OUTSIDE_DIAMETER As Short = 2
    Private Const FIELD_INSIDE_DIAMETER As Short = 1
    ''' <summary>
    ''' The angle field uses page angle units. Validation converts it to degrees with
    ''' AngleToDegreeRatio, while the geometry treats the table value as degrees.
    ''' </summary>
    Private Const FIELD_ANGLE As Short = 3

    Private Const FORMING_SHAPE_REMOVE As Short = 1

    ''' <summary>
    ''' Each entry point replaces this with a new form, and WithEvents routes that form's events to
    ''' the handlers below.
    ''' </summary>
    Private WithEvents m_cForm As CForm = Nothing

	''' <summary>
	''' Traces the half section from the axis outward, with y as depth. A sloped wall runs from the
	''' outer radius at the surface down to the inner radius at CornerDepth.
	''' </summary>
	Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)
        Dim ObjProfileComponents As Object
        Dim ODim, IDim, ADim As Double
        Dim CornerDepth As Double
        Dim FormingShapeComponent As Object

        ODim = Dimensions.GetValue(1, FIELD_OUTSIDE_DIAMETER)
        IDim = Dimensions.GetValue(1, FIELD_INSIDE_DIAMETER)
        ADim = Dimensions.GetValue(1, FIELD_ANGLE)

        ' The depth of the sloped wall is half the diameter difference times the tangent of half
        ' the angle, with degrees converted to radians. Example: OD 10, ID 6 and angle 90 give 2 *
        ' tan(45°) = 2.
        CornerDepth = ((ODim - IDim) / 2) * Math.Tan(ADim / 2 * 0.017453292519943278)

        ' A cone deeper than the sheet is capped at the thickness, and the outer diameter is
        ' rebuilt from the same angle so the slope is kept. Example: the case above on a 1.5 sheet
        ' gives depth 1.5 and OD 1.5 / 1 * 2 + 6 = 9.
        If CornerDepth > SheetThickness Then
            CornerDepth = SheetThickness
            ODim = CornerDepth / Math.Tan(ADim / 2 * 0.017453292519943278) * 2 + IDim
        End If

        ' The returned object is the collection that the new path component is added to.
        ObjProfileComponents = Utils.RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))

        Select Case FormingShape
            Case FORMING_SHAPE_REMOVE

                FormingShapeComponent = ObjProfileComponents.Add
                FormingShapeComponent.SetStartPoint(0, 0)
                FormingShapeComponent.AddLineTo(ODim / 2, 0)
                FormingShapeComponent.AddLineTo(IDim / 2, CornerDepth)

                ' After capping, CornerDepth equals SheetThickness, so the Else branch ends the
                ' cone at the sheet face with no straight hole. A shallower cone continues as a
                ' hole of the inside diameter; 10/6/90 on a sheet of 3 gives (0,0), (5,0), (3,2),
                ' (3,3), (0,3), (0,0).
                If (CornerDepth < SheetThickness) Then
                    FormingShapeComponent.AddLineTo(IDim / 2, SheetThickness)
                    FormingShapeComponent.AddLineTo(0, SheetThickness)
                Else
                    FormingShapeComponent.AddLineTo(0, CornerDepth)
                End If

                ' Closes the path back along the axis to the start point.
                FormingShapeComponent.AddLineTo(0, 0)

        End Select

        Exit Sub

    End Sub

	Private Sub m_cForm_GetDiagramPicture(ByRef Picture As Image) Handles m_cForm.GetDiagramPicture

        Picture = My.Resources.Resources.RESOURCE_BMP_127

    End Sub

	Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry

        UpdateProfileGeometry(FormingShapeArray, 1, Dimensions, SheetThickness)

    End Sub

	''' <summary>
	''' A thickness change can move the cap, so it can change both the cone depth and the effective
	''' outside diameter.
	''' </summary>
	Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness

        UpdateProfileGeometry(FormingShapeArray, 1, Dimensions, SheetThickness)

    End Sub

	Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField

        Dim szErrorMessage As String = String.Empty

        ValueOK = True

        Select Case Field

            ' Each diameter compares the incoming Value with the other field's stored value. OD
            ' must exceed the stored ID and ID must be below the stored OD, so equal diameters are
            ' rejected either way.
            Case FIELD_OUTSIDE_DIAMETER
                If Value > 0 Then
                    If Not (Value > ExpressionServer.FieldValue(FIELD_INSIDE_DIAMETER)) Then
                        szErrorMessage = My.Resources.Resources.RESOURCE_ERROR_COUNTER_OD_ID
                        ValueOK = False
                    End If
                Else
                    szErrorMessage = My.Resources.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            Case FIELD_INSIDE_DIAMETER
                If Value > 0 Then
                    If Not (Value < ExpressionServer.FieldValue(FIELD_OUTSIDE_DIAMETER)) Then
                        szErrorMessage = My.Resources.Resources.RESOURCE_ERROR_COUNTER_OD_ID
                        ValueOK = False
                    End If
                Else
                    szErrorMessage = My.Resources.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            Case FIELD_ANGLE
                ' The value is converted to degrees and accepted only when strictly between 0 and
                ' 180. With a ratio of 1, 90 passes while 0 and 180 fail; the non-short-circuit
                ' And evaluates both comparisons.
                If Not ((Value * m_cForm.AngleToDegreeRatio > 0) And (Value * m_cForm.AngleToDegreeRatio < 180)) Then
                    szErrorMessage = My.Resources.Resources.RESOURCE_ERROR_COUNTER_ANGLE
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
    ''' Called only after initialization succeeds. The diameters use page length units and the angle
    ''' uses page angle units, which is why validation needs AngleToDegreeRatio.
    ''' </summary>
    Private Sub InitializeUnits()
        m_cForm.FieldUsesPageLengthUnits(FIELD_OUTSIDE_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_INSIDE_DIAMETER) = True
        m_cForm.FieldUsesPageAngleUnits(FIELD_ANGLE) = True
    End Sub

    ''' <summary>
    ''' Labels, variable names and descriptions are set before Edit is called. A failed
    ''' initialization returns 1, and cleanup runs on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeEdit(Shape) Then

            InitializeUnits()

            m_cForm.FieldUserName(FIELD_OUTSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_COUNTER_OD
            m_cForm.FieldUserName(FIELD_INSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_COUNTER_ID
            m_cForm.FieldUserName(FIELD_ANGLE) = My.Resources.Resources.RESOURCE_ANGLE

            m_cForm.FieldVariableName(FIELD_OUTSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_OD
            m_cForm.FieldVariableName(FIELD_INSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_ID
            m_cForm.FieldVariableName(FIELD_ANGLE) = My.Resources.Resources.RESOURCE_A

            m_cForm.FieldDescription(FIELD_OUTSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_DESCR_COUNTERSINK_OD
            m_cForm.FieldDescription(FIELD_INSIDE_DIAMETER) = My.Resources.Resources.RESOURCE_DESCR_COUNTERSINK_ID
            m_cForm.FieldDescription(FIELD_ANGLE) = My.Resources.Resources.RESOURCE_DESCR_COUNTERSINK_A

            ISMForm_OnEdit = m_cForm.Edit()

        Else
            Utils.DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If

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
