' Implements an emboss forming handler that drives a CForm for editing or updating a shape and
' sets four dimension fields: height, angle, top blend and bottom blend. Each entry point creates
' a new CForm in m_cForm, initializes it from the shape, sets field units, runs the action and
' then calls CleanupObjects. The form's UpdateGeometry and UpdateThickness events both lead to one
' routine. That routine writes the dimension table into the outer shape, rebuilds the inner
' shape's path from the outer profile, and places the inner shape one sheet thickness below the
' outer. ValidateField events reject negative lengths and angles outside the open range of 0 to 90
' degrees.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices

<Guid("25B2EB01-31AB-4C91-A58B-8651AB800BEB"),
ClassInterface(ClassInterfaceType.None),
ProgId("ZendaRix.CCustomEmboss")>
Public Class CCustomEmboss
    Inherits SelroRo.ISMForm

    ''' <summary>
    ''' Each field number is both a column of row 1 in the dimension table and the key for CForm's
    ''' field properties, so the same constant must serve both uses.
    ''' </summary>
    Private Const FIELD_HEIGHT As Short = 1
    Private Const FIELD_ANGLE As Short = 2
    Private Const FIELD_TOP_BLEND As Short = 3
    Private Const FIELD_BOT_BLEND As Short = 4
    ''' <summary>
    ''' Indexes passed to CShapeArray.GetShape; the inner shape is rebuilt from the outer one.
    ''' </summary>
    Private Const FORMING_SHAPE_OUTER As Short = 1
    Private Const FORMING_SHAPE_INNER As Short = 2
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below receive events. Every entry point replaces
    ''' it with a new CForm, so the handlers always act on the form of the current call.
    ''' </summary>
    Private WithEvents m_cForm As CForm

    ''' <summary>
    ''' Reads row 1 of the table and applies it. H sets the extrude distance of both shapes, R1 sets
    ''' L-shape variable h, and the angle is stored negated in variable b (A = 30 gives b = -30). R2
    ''' sets the composite R on the array's parent. If there is no outer shape, nothing is changed.
    ''' </summary>
    Private Sub UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double)

        ' Get dimensions from table
        Dim H As Double
        Dim A As Double
        Dim R1 As Double
        Dim R2 As Double
        With Dimensions
            H = .GetValue(1, FIELD_HEIGHT)
            A = .GetValue(1, FIELD_ANGLE)
            R1 = .GetValue(1, FIELD_TOP_BLEND)
            R2 = .GetValue(1, FIELD_BOT_BLEND)
        End With

        ' Modify shape
        Dim OuterShape As Object
        Dim InnerShape As Object
        Dim LShapeCompositeComponent As Object
        Dim PositionComponent As Object
        Dim Variable As Object
        Dim FormingInnerProfileComponents As Object
        Dim FormingOuterProfileComponents As Object
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim I As Long
        OuterShape = FormingShapeArray.GetShape(FORMING_SHAPE_OUTER)
        If Not OuterShape Is Nothing Then
            SetExtrudeDistance(OuterShape, H)
            ' Only the first L-shape component of each shape receives the angle and top blend.
            LShapeCompositeComponent = OuterShape.Components(LShapeComponent).Item(1)
            If Not LShapeCompositeComponent Is Nothing Then
                Variable = LShapeCompositeComponent.Variable(LShapeVariableb)
                If Not Variable Is Nothing Then
                    Variable.Value = -A
                End If
                Variable = LShapeCompositeComponent.Variable(LShapeVariableh)
                If Not Variable Is Nothing Then
                    Variable.Value = R1
                End If
            End If
            ' The bottom blend belongs to the parent of the shape array rather than to either
            ' shape, so it is set even when there is no inner shape.
            LShapeCompositeComponent = FormingShapeArray.Parent.Components(ShapeCompositeComponent).Item(1)
            If Not LShapeCompositeComponent Is Nothing Then
                Variable = LShapeCompositeComponent.Variable(CompositeVariableR)
                If Not Variable Is Nothing Then
                    Variable.Value = R2
                End If
            End If
            ' Inside the outer-shape check, so the inner shape is rebuilt only when an outer shape
            ' exists to copy from.
            InnerShape = FormingShapeArray.GetShape(FORMING_SHAPE_INNER)
            If Not InnerShape Is Nothing Then

                ' Delete the path components of the inner shape
                RemoveGeneralPathComponents(InnerShape)

                ' Reconstitute shapes
                ' Transfer outer shape vertices to inner shape
                FormingOuterProfileComponents = OuterShape.Components(PathComponent).Item(1).Profile.Components(ElementVectorComponent)
                FormingInnerProfileComponents = InnerShape.Components(PathComponent).Item(1).Profile.Components(ElementVectorComponent)
                ' Copies the outer element vectors in order from 1 to Count. If the outer profile
                ' is empty, the inner path stays empty after the removal above.
                For I = 1 To FormingOuterProfileComponents.Count
                    FormingInnerProfileComponents.Add.CopyFromPath(FormingOuterProfileComponents.Item(I))
                Next I

                ' Resize inner shape
                SetExtrudeDistance(InnerShape, H)
                LShapeCompositeComponent = InnerShape.Components(LShapeComponent).Item(1)
                If Not LShapeCompositeComponent Is Nothing Then
                    Variable = LShapeCompositeComponent.Variable(LShapeVariableb)
                    If Not Variable Is Nothing Then
                        Variable.Value = -A
                    End If
                    Variable = LShapeCompositeComponent.Variable(LShapeVariableh)
                    If Not Variable Is Nothing Then
                        Variable.Value = R1
                    End If
                End If

                ' Set values in inner shape
                ' Get position in outerShape
                GetShapePosition(OuterShape, X, Y, Z)
                ' X and Y come from the outer shape unchanged, and Z is lowered by the sheet
                ' thickness. For example, an outer Z of 10 with a thickness of 1.5 puts the inner
                ' shape at 8.5.
                PositionComponent = GetPositionComponent(InnerShape)
                If Not PositionComponent Is Nothing Then
                    With PositionComponent
                        .Variable(PositionAndAnchorVariableX).Value = X
                        .Variable(PositionAndAnchorVariableY).Value = Y
                        .Variable(PositionAndAnchorVariableZ).Value = Z - SheetThickness
                    End With
                    ' Drops the reference once the three position variables are written.
                    PositionComponent = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Supplies the bitmap shown as the dialog's diagram.
    ''' </summary>
    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
        Picture = My.Resources.Resources.RESOURCE_BMP_139
    End Sub

    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        UpdateGeometry(FormingShapeArray, Dimensions, SheetThickness)
    End Sub

    ''' <summary>
    ''' A thickness change reruns the full geometry update because the inner shape's Z depends on
    ''' SheetThickness.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        UpdateGeometry(FormingShapeArray, Dimensions, SheetThickness)
    End Sub

    ''' <summary>
    ''' ValueOK starts True, so any field not listed below passes without a check.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim Message As String = String.Empty
        ValueOK = True
        Select Case Field
            Case FIELD_HEIGHT, FIELD_TOP_BLEND, FIELD_BOT_BLEND
                ' Zero passes and negative values fail. Written as Not (>= 0), so a NaN value also
                ' fails.
                If Not (Value >= 0) Then
                    Message = My.Resources.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_ANGLE
                ' The value is converted to degrees with AngleToDegreeRatio, and both bounds are
                ' exclusive. With a ratio of 1, a value of 45 passes, while 0 and 90 both fail.
                If (Value * m_cForm.AngleToDegreeRatio > 0 And Value * m_cForm.AngleToDegreeRatio < 90) Then
                Else
                    Message = My.Resources.Resources.RESOURCE_ERROR_ANGLE_GT_0_LT_90_DEG
                    ValueOK = False
                End If
        End Select
        ' At most one error message is shown per validation call.
        If Not ValueOK Then
            DisplayEvaluationError(Message)
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        m_cForm = Nothing
    End Sub

    ''' <summary>
    ''' Height and both blends use page length units and the angle uses page angle units. Every
    ''' entry point calls this after successful initialization.
    ''' </summary>
    Private Sub InitializeUnits()
        m_cForm.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_TOP_BLEND) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_BOT_BLEND) = True
        m_cForm.FieldUsesPageAngleUnits(FIELD_ANGLE) = True
    End Sub

    ''' <summary>
    ''' If initialization fails, the error is shown, the form's objects are cleaned up and the
    ''' function returns 1.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        m_cForm = New CForm
        ' Names, variable names and descriptions are set only after InitializeEdit succeeds.
        ' Edit's result becomes the return value, and CleanupObjects runs in both branches.
        If m_cForm.InitializeEdit(Shape) Then

            InitializeUnits()

            ' Set names that are to appear in dialog box
            m_cForm.FieldUserName(FIELD_HEIGHT) = My.Resources.Resources.RESOURCE_HEIGHT
            m_cForm.FieldUserName(FIELD_ANGLE) = My.Resources.Resources.RESOURCE_ANGLE
            m_cForm.FieldUserName(FIELD_TOP_BLEND) = My.Resources.Resources.RESOURCE_TOP_BLEND
            m_cForm.FieldUserName(FIELD_BOT_BLEND) = My.Resources.Resources.RESOURCE_BOT_BLEND

            ' Set variable names so that formulas may be created referencing other forming variables
            m_cForm.FieldVariableName(FIELD_HEIGHT) = My.Resources.Resources.RESOURCE_H
            m_cForm.FieldVariableName(FIELD_ANGLE) = My.Resources.Resources.RESOURCE_A
            m_cForm.FieldVariableName(FIELD_TOP_BLEND) = My.Resources.Resources.RESOURCE_R1
            m_cForm.FieldVariableName(FIELD_BOT_BLEND) = My.Resources.Resources.RESOURCE_R2

            ' Set description of what the field values affect
            m_cForm.FieldDescription(FIELD_HEIGHT) = My.Resources.Resources.RESOURCE_DESCR_EMBOSS_H
            m_cForm.FieldDescription(FIELD_ANGLE) = My.Resources.Resources.RESOURCE_DESCR_EMBOSS_A
            m_cForm.FieldDescription(FIELD_TOP_BLEND) = My.Resources.Resources.RESOURCE_TOP_BLEND_DESCR
            m_cForm.FieldDescription(FIELD_BOT_BLEND) = My.Resources.Resources.RESOURCE_BOT_BLEND_DESCR

            ISMForm_OnEdit = m_cForm.Edit()
            m_cForm.CleanupObjects()
        Else
            DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
            m_cForm.CleanupObjects()
        End If
    End Function

    ''' <summary>
    ''' Sets no dialog names or descriptions; only the units are set before Update runs. On failure
    ''' it shows the initialization error, and cleanup runs either way.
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
    ''' Passes the new Dimensions and SheetThickness into initialization. Cleanup runs whether or
    ''' not initialization succeeds.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As SelroRo.CDimensionTable, ByVal SheetThickness As Double) As Integer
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
