' Builds and maintains a dimple forming shape for a COM host. Each of the three ISMForm entry
' points creates a fresh CForm in m_cForm, sets field units once initialization succeeds, runs the
' edit, update or thickness update, and then calls CleanupObjects. The m_cForm_ handlers answer
' that object's events: they validate fields, supply the diagram and rebuild geometry. Geometry
' covers two shapes. Shape 1 gets a disc profile, and shape 2 gets a closed cross-section built
' from diameter, depth, angle and sheet thickness. Shape 2 is then anchored at shape 1's position,
' lowered by the sheet thickness.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports FendaLor
Imports DordaTra

''' <summary>
''' With ClassInterfaceType.None, COM gives this class no automatic class interface, so COM clients
''' reach it through the ProgId and the interfaces it implements.
''' </summary>
<ClassInterface(ClassInterfaceType.None)>
<Guid("25B2E9DA-31AB-4C91-A58B-8651AB800BEB")>
<ProgId("ZendaRix.CDimple")>
Public Class CDimple
    Inherits SelroRo.ISMForm

    'Field constants
    Const FIELD_DIAMETER As Short = 1
    ''' <summary>
    ''' These field numbers are also the second argument to Dimensions.GetValue(1, ...), so they
    ''' must stay in step with the dimension table's column order.
    ''' </summary>
    Const FIELD_DEPTH As Short = 2
    Const FIELD_ANGLE As Short = 3

    'Form wizard model
    Dim WithEvents m_cForm As CForm = Nothing

    'Form shape constants
    Const FORMING_SHAPE_REMOVE As Short = 1
    ''' <summary>
    ''' These values double as the shape indices passed to GetShape, so shape 1 gets the disc
    ''' profile and shape 2 the cross-section.
    ''' </summary>
    Const FORMING_SHAPE_SPIN As Short = 2

    'Procedure    UpdateProfileGeometry
    'Purpose      Update the bottom dimple profile geometry
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, _
                                      ByRef FormingShape As Integer, _
                                      ByRef Dimensions As SelroRo.CDimensionTable, _
                                      ByRef SheetThickness As Double)
        Dim Profile As Object
        Dim Spin As Object
        Dim EndAngle As Double
        Dim BottomRadius As Double
        Dim Depth As Double
        Dim Angle As Double

        'Get raw dimple profile data
        BottomRadius = Dimensions.GetValue(1, FIELD_DIAMETER)
        Depth = Dimensions.GetValue(1, FIELD_DEPTH)
        Angle = Dimensions.GetValue(1, FIELD_ANGLE)
        ' Widens the value from the diameter field by twice the horizontal run of the sloped wall,
        ' which is depth times the tangent of half the angle in radians. For example, diameter 4,
        ' depth 2 and angle 90 give 2*tan(45°)*2 + 4 = 8, so the outer x coordinate is 4.
        EndAngle = Depth * System.Math.Tan(Angle / 2 * 0.017453292519943278) * 2 + BottomRadius

        'Get dimple profile object
        Profile = RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))

        ' Any index other than 1 or 2 leaves the profile as RemoveGeneralPathComponents returned
        ' it, and nothing is added.
        Select Case FormingShape
            Case FORMING_SHAPE_REMOVE
                'Remove bottom gage-radius disc from sheet
                Spin = Profile.Add
                ' Adds an ellipse centred on the origin, sized by half of EndAngle, so the disc
                ' matches the outer edge of the cross-section.
                Spin.SetStartPoint(0, 0)
                Spin.AddEllipse(0, _
                                0, _
                                (EndAngle / 2))

            Case FORMING_SHAPE_SPIN
                Spin = Profile.Add
                ' Traces a closed outline with x measured from the axis at 0. It runs from the
                ' outer base up the outer edge by SheetThickness, along the top slope to the
                ' bottom diameter and across to the axis, down by SheetThickness, and back out
                ' along the inner slope to its start. The wall keeps a constant vertical
                ' thickness.
                Spin.SetStartPoint((EndAngle / 2), 0)
                Spin.AddLineTo((EndAngle / 2), SheetThickness)
                Spin.AddLineTo((BottomRadius / 2), (SheetThickness + Depth))
                Spin.AddLineTo(0, (SheetThickness + Depth))
                Spin.AddLineTo(0, Depth)
                Spin.AddLineTo((BottomRadius / 2), Depth)
                Spin.AddLineTo((EndAngle / 2), 0)
        End Select
    End Sub

    'Procedure    m_cForm_GetDiagramPicture
    'Purpose      Return diagram picture for form
    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
        ' Supplies the fixed bitmap resource shown as the dimple diagram.
        Picture = My.Resources.RESOURCE_BMP_125
    End Sub

    'Procedure    m_cForm_UpdateGeometry
    'Purpose      Update dimple form geometry
    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, _
                                       ByRef Dimensions As SelroRo.CDimensionTable, _
                                       ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        Dim PositionComponent As Object
        Dim PositionX As Double
        Dim PositionY As Double
        Dim PositionZ As Double

        'Get dimple form position
        With FormingShapeArray
            ' The position is read from shape 1 before either profile is rebuilt, so shape 2 is
            ' anchored at where shape 1 stood when the event arrived.
            Call GetShapePosition(.GetShape(1), _
                                  PositionX, _
                                  PositionY, _
                                  PositionZ)
        End With

        'Update bottom dimple geometry
        UpdateProfileGeometry(FormingShapeArray, 1, Dimensions, SheetThickness)

        'Update top dimple geometry
        UpdateProfileGeometry(FormingShapeArray, 2, Dimensions, SheetThickness)

        With FormingShapeArray
            ' The anchor is only written when shape 2 has a position component; otherwise shape 2
            ' keeps its current placement.
            PositionComponent = GetPositionComponent(.GetShape(2))

            If PositionComponent IsNot Nothing Then
                'Maintain absolute position of dimple form
                PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eAX).Value = PositionX
                PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eAY).Value = PositionY
                ' Shape 2 sits one sheet thickness below shape 1, which matches the SheetThickness
                ' offset built into its outline.
                PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eAZ).Value = _
                    (PositionZ - SheetThickness)

                PositionComponent = Nothing
            End If
        End With
    End Sub

    'Procedure    m_cForm_UpdateThickness
    'Purpose      Update dimple form thickness for thicking option
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, _
                                        ByRef Dimensions As SelroRo.CDimensionTable, _
                                        ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        Dim PositionComponent As Object
        Dim PositionX As Double
        Dim PositionY As Double
        Dim PositionZ As Double

        'Update bottom dimple extrusion depth
        SetExtrudeDistance(FormingShapeArray.GetShape(1), SheetThickness)

        'Update top dimple geometry
        UpdateProfileGeometry(FormingShapeArray, 2, Dimensions, SheetThickness)

        'Get dimple form position
        With FormingShapeArray
            Call GetShapePosition(.GetShape(1), _
                                  PositionX, _
                                  PositionY, _
                                  PositionZ)
        End With

        'Update top dimple form position
        With FormingShapeArray
            PositionComponent = GetPositionComponent(.GetShape(2))

            If PositionComponent IsNot Nothing Then
                ' Only Z is rewritten, because a thickness change moves shape 2 vertically and
                ' leaves X and Y as they were.
                PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eAZ).Value = _
                    (PositionZ - SheetThickness)

                PositionComponent = Nothing
            End If
        End With
    End Sub

    'Procedure    m_cForm_ValidateField
    'Purpose      Validate dimple form field
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, _
                                      ByRef Value As Double, _
                                      ByRef ExpressionServer As FendaLor.ExpressionServer, _
                                      ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim Message As String
        Message = String.Empty

        ' Fields other than the three known ones pass unchecked.
        ValueOK = True

        Select Case Field
            Case FIELD_DIAMETER, FIELD_DEPTH
                'Check for missing diameter and depth value
                If Value <= 0 Then
                    Message = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            Case FIELD_ANGLE
                'Check concave angle
                If Not ((Value * m_cForm.AngleToDegreeRatio) > 0 And _
                        (Value * m_cForm.AngleToDegreeRatio) < 180) Then
                    Message = My.Resources.RESOURCE_ERROR_LESS_THAN_180_DEG
                    ValueOK = False
                End If
        End Select

        If Not ValueOK Then
            ' The error is shown only on failure. Message stays empty on success, so nothing is
            ' shown then.
            DisplayEvaluationError(Message)
        End If
    End Sub

    'Procedure    InitializeUnits
    'Purpose      Initializes form field units
    Private Sub InitializeUnits()
        ' Diameter and depth follow the page length units and the angle follows the page angle
        ' units. All three entry points set this after initialization succeeds and before running
        ' the form.
        m_cForm.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_DEPTH) = True
        m_cForm.FieldUsesPageAngleUnits(FIELD_ANGLE) = True
    End Sub

    'Procedure    ISMForm_OnEdit
    'Purpose      Create new dimple form
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
        ' A new CForm replaces any earlier one. Because m_cForm is declared WithEvents, the
        ' handlers in this class follow the new instance.
        m_cForm = New CForm

        If m_cForm.InitializeEdit(Shape) Then
            InitializeUnits()

            'Set form field names
            m_cForm.FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cForm.FieldUserName(FIELD_DEPTH) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldUserName(FIELD_ANGLE) = My.Resources.RESOURCE_ANGLE

            'Set form variable names
            m_cForm.FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_D
            m_cForm.FieldVariableName(FIELD_DEPTH) = My.Resources.RESOURCE_H
            m_cForm.FieldVariableName(FIELD_ANGLE) = My.Resources.RESOURCE_A

            'Set field descriptions
            m_cForm.FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_DIMPLE_D
            m_cForm.FieldDescription(FIELD_DEPTH) = My.Resources.RESOURCE_DESCR_DIMPLE_H
            m_cForm.FieldDescription(FIELD_ANGLE) = My.Resources.RESOURCE_DESCR_DIMPLE_A

            ' When initialization fails, the function returns 1.
            ISMForm_OnEdit = m_cForm.Edit
        Else
            ' On initialization failure, an error is shown and 1 is returned without running Edit.
            Call DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If

        ' Cleanup runs on both the success and failure paths.
        m_cForm.CleanupObjects()
    End Function

    'Procedure    ISMForm_OnUpdate
    'Purpose      Update existing dimple form
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
        m_cForm = New CForm

        If m_cForm.InitializeUpdate(Shape) Then
            InitializeUnits()
            ' No return value is assigned, so this function returns the Integer default of 0 on
            ' both paths.
            m_cForm.Update()
        Else
            Call DisplayFormingInitializationError()
        End If

        m_cForm.CleanupObjects()
    End Function

    'Procedure    ISMForm_OnUpdateThickness
    'Purpose      Update existing dimple form thickness
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, _
                                                        ByRef Dimensions As SelroRo.CDimensionTable, _
                                                        ByVal SheetThickness As Double) As Integer
        m_cForm = New CForm

        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then
            InitializeUnits()
            ' As in ISMForm_OnUpdate, no explicit return value is set, so the result is 0.
            m_cForm.UpdateThickness_Renamed()
        Else
            Call DisplayFormingInitializationError()
        End If

        m_cForm.CleanupObjects()
    End Function
End Class
