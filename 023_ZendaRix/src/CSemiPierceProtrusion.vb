' Defines a sheet-metal forming feature with two shapes, where shape 1 cuts a stepped round pocket
' and shape 2 adds a ring that stands up from it. Each entry override builds a fresh CForm,
' initializes it, registers the five length fields and drives it, then cleans it up. CForm raises
' events back into this class to validate input, supply the diagram and rebuild geometry. Both
' geometry handlers redraw both profiles from row 1 of the dimension table. They then move the
' adding shape to match the removing shape's position, lowered by the part of the sheet below the
' punch depth.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports DordaTra
Imports SelroRo
Imports FendaLor

<Guid("25B2EA0A-31AB-4C91-A58B-8651AB800BEB"), ProgId("ZendaRix.CSemiPierceProtrusion"), ClassInterface(ClassInterfaceType.None)> Public Class CSemiPierceProtrusion
    Inherits ISMForm

#Region "Private variables"

    ''' <summary>
    ''' The field numbers serve as column indices into row 1 of the dimension table and as field ids
    ''' for CForm and the expression server.
    ''' </summary>
    Private Const FIELD_PUNCH_DIAMETER As Short = 1
    Private Const FIELD_PIERCE_DIAMETER As Short = 2
    Private Const FIELD_HOLE_DIAMETER As Short = 3
    Private Const FIELD_PUNCH_DEPTH As Short = 4
    Private Const FIELD_PIERCE_HEIGHT As Short = 5

    ''' <summary>
    ''' Indices into the forming shape array: 1 is the shape that removes material and 2 is the
    ''' shape that adds it.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1
    Private Const FORMING_SHAPE_ADD As Short = 2

    ''' <summary>
    ''' Declared WithEvents so the handlers below attach, and each entry override replaces it with a
    ''' new form.
    ''' </summary>
    Private WithEvents m_cForm As CForm

#End Region

#Region "Private methods"

    ''' <summary>
    ''' Clears the shape's old profile, then draws one closed half-section in X (radius) and Y
    ''' (height from the sheet bottom). The profile is presumably revolved, since every X is a
    ''' diameter halved.
    ''' </summary>
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)

        Dim Profile As Object
        Dim ProfileShapes As Object
        Dim ProfileShape As Object

        Dim PunchDiameter As Double
        Dim PierceDiameter As Double
        Dim HoleDiameter As Double
        Dim PunchDepth As Double
        Dim PierceHeight As Double

        PunchDiameter = Dimensions.GetValue(1, FIELD_PUNCH_DIAMETER)
        PierceDiameter = Dimensions.GetValue(1, FIELD_PIERCE_DIAMETER)
        HoleDiameter = Dimensions.GetValue(1, FIELD_HOLE_DIAMETER)
        PunchDepth = Dimensions.GetValue(1, FIELD_PUNCH_DEPTH)
        PierceHeight = Dimensions.GetValue(1, FIELD_PIERCE_HEIGHT)

        ProfileShapes = FormingShapeArray.GetShape(FormingShape)
        Profile = RemoveExtrudePathComponents(ProfileShapes)

        Select Case FormingShape
            Case FORMING_SHAPE_REMOVE

                'Draw the profile of the removing shape.
                ProfileShape = Profile.Add()
                ProfileShape.SetStartPoint(0, 0)

                ' When the punch is shallower than the sheet, the profile is stepped: a hole
                ' radius through the lower part, widening to the punch radius for the top
                ' PunchDepth. For example, with thickness 2, depth 0.5, hole 4 and punch 10, the
                ' points are (0,0) (2,0) (2,1.5) (5,1.5) (5,2) (0,2). Otherwise the profile is a
                ' plain rectangle of punch radius by full thickness.
                If (PunchDepth < SheetThickness) Then
                    ProfileShape.AddLineTo(HoleDiameter / 2.0#, 0)
                    ProfileShape.AddLineTo(HoleDiameter / 2.0#, SheetThickness - PunchDepth)
                    ProfileShape.AddLineTo(PunchDiameter / 2.0#, SheetThickness - PunchDepth)
                Else
                    ProfileShape.AddLineTo(PunchDiameter / 2.0#, 0)
                End If

                ProfileShape.AddLineTo(PunchDiameter / 2.0#, SheetThickness)
                ProfileShape.AddLineTo(0, SheetThickness)
                ProfileShape.AddLineTo(0, 0)

            Case FORMING_SHAPE_ADD

                'Draw the profile of the adding shape.
                ProfileShape = Profile.Add()
                ' Draws a ring rectangle between the hole radius and the pierce radius, of height
                ' PierceHeight + (thickness - PunchDepth). For example, pierce 6, hole 4, height
                ' 3, thickness 2 and depth 0.5 give x 2 to 3 and y 0 to 4.5.
                ProfileShape.SetStartPoint(HoleDiameter / 2.0#, 0)
                ProfileShape.AddLineTo(PierceDiameter / 2.0#, 0)
                ProfileShape.AddLineTo(PierceDiameter / 2.0#, PierceHeight + _
                    (SheetThickness - PunchDepth))
                ProfileShape.AddLineTo(HoleDiameter / 2.0#, PierceHeight + _
                    (SheetThickness - PunchDepth))
                ProfileShape.AddLineTo(HoleDiameter / 2.0#, 0)
        End Select
    End Sub

#End Region

#Region "CForm Class Event Handlers"

    ''' <summary>
    ''' Supplies the bitmap shown as the dimension diagram.
    ''' </summary>
    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As Image) Handles m_cForm.GetDiagramPicture
        Picture = My.Resources.RESOURCE_BMP_129
    End Sub

    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        Dim Shape As Object
        Dim Position As Object
        Dim ShapeX As Double
        Dim ShapeY As Double
        Dim ShapeZ As Double

        ' The removing shape's position is read before the profiles are redrawn. It is the
        ' reference point for the adding shape.
        GetShapePosition(FormingShapeArray.GetShape(1), ShapeX, ShapeY, ShapeZ)

        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_ADD, Dimensions, SheetThickness)

        'Set the position of the adding shape to the same as the removing shape
        Shape = FormingShapeArray.GetShape(FORMING_SHAPE_ADD)
        Position = GetPositionComponent(Shape)
        If Position IsNot Nothing Then
            Position.Variable(EyePositionAndAnchorComponentVariables.PositionX).Value = ShapeX
            Position.Variable(EyePositionAndAnchorComponentVariables.PositionY).Value = ShapeY
            ' Lowers the adding shape by the sheet remaining below the punch. For example,
            ' removing Z 10, thickness 2 and depth 0.5 give 8.5. The adding profile starts at that
            ' level, so its top sits PierceHeight above the removing shape's Z.
            Position.Variable(EyePositionAndAnchorComponentVariables.PositionZ).Value = ShapeZ - (SheetThickness - Dimensions.GetValue(1, FIELD_PUNCH_DEPTH))
        End If
    End Sub

    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        Dim Shape As Object
        Dim Position As Object
        Dim ShapeX As Double
        Dim ShapeY As Double
        Dim ShapeZ As Double
        Dim HoleDepth As Double

        ' The removing shape's extrude distance follows the punch depth before its profile is
        ' rebuilt for the new thickness.
        Shape = FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE)
        HoleDepth = Dimensions.GetValue(1, FIELD_PUNCH_DEPTH)
        SetExtrudeDistance(Shape, HoleDepth)

        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_ADD, Dimensions, SheetThickness)

        ' Here the position is read after the redraw, and only Z of the adding shape is changed. X
        ' and Y stay where the geometry update put them.
        GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), ShapeX, ShapeY, ShapeZ)

        'Set the position of the adding shape to the same as the removing shape
        Shape = FormingShapeArray.GetShape(FORMING_SHAPE_ADD)
        Position = GetPositionComponent(Shape)
        If Position IsNot Nothing Then
            'update the difference in height from the punch to the pierce
            Position.Variable(EyePositionAndAnchorComponentVariables.PositionZ).Value = ShapeZ - (SheetThickness - Dimensions.GetValue(1, FIELD_PUNCH_DEPTH))
            ' Drops the late-bound reference once the value is written.
            Position = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets ValueOK and shows a message for a bad value. Fields not listed below are always
    ''' accepted.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim ErrorMessage As String
        Dim PierceGtHole As Boolean

        ErrorMessage = String.Empty
        ValueOK = True
        ' The pierce-versus-hole check compares the values the expression server currently holds
        ' for both fields, not the incoming Value.
        PierceGtHole = (ExpressionServer.FieldValue(FIELD_HOLE_DIAMETER) < ExpressionServer.FieldValue(FIELD_PIERCE_DIAMETER))

        Select Case Field
            Case FIELD_PUNCH_DIAMETER, FIELD_PUNCH_DEPTH, FIELD_PIERCE_HEIGHT
                ' Written as Not (Value > 0) so that zero, negatives and NaN all fail.
                If Not (Value > 0.0#) Then
                    ErrorMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_PIERCE_DIAMETER
                If (Value > 0.0#) Then
                    If (Not (PierceGtHole)) Then
                        ErrorMessage = My.Resources.RESOURCE_ERROR_PIERCE_HOLE_DIAMETER
                        ValueOK = False
                    End If
                Else
                    ErrorMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_HOLE_DIAMETER
                ' A hole diameter of zero is allowed, which puts the inner edge of both profiles
                ' on the axis. Negative values get their own message.
                If (Value >= 0.0#) Then
                    If (Not (PierceGtHole)) Then
                        ErrorMessage = My.Resources.RESOURCE_ERROR_PIERCE_HOLE_DIAMETER
                        ValueOK = False
                    End If
                Else
                    ErrorMessage = My.Resources.RESOURCE_ERROR_DIAM_GTOET_ZERO
                    ValueOK = False
                End If
        End Select

        If Not (ValueOK) Then
            DisplayEvaluationError(ErrorMessage)
        End If
    End Sub

#End Region

#Region "Private methods"

    ''' <summary>
    ''' All five fields are lengths, so each entry override calls this after a successful
    ''' initialize, before the form is used.
    ''' </summary>
    Private Sub InitializeUnits()
        'Make all fields in page length units
        m_cForm.FieldUsesPageLengthUnits(FIELD_PUNCH_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_PIERCE_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_HOLE_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_PUNCH_DEPTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_PIERCE_HEIGHT) = True

    End Sub

#End Region

#Region "ISMForm Class Overrides"

    ''' <summary>
    ''' A new CForm is made for each call, and its objects are cleaned up on both paths. The
    ''' function returns 1 when initialization fails.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
        m_cForm = New CForm()
        If (m_cForm.InitializeEdit(Shape)) Then
            InitializeUnits()

            ' Sets the label, expression variable name and description for each field, all taken
            ' from resources.
            m_cForm.FieldUserName(FIELD_PUNCH_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cForm.FieldUserName(FIELD_PIERCE_DIAMETER) = My.Resources.RESOURCE_P_DIAMETER
            m_cForm.FieldUserName(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_HOLE_DIAMETER
            m_cForm.FieldUserName(FIELD_PUNCH_DEPTH) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldUserName(FIELD_PIERCE_HEIGHT) = My.Resources.RESOURCE_P_HEIGHT

            m_cForm.FieldVariableName(FIELD_PUNCH_DIAMETER) = My.Resources.RESOURCE_D
            m_cForm.FieldVariableName(FIELD_PIERCE_DIAMETER) = My.Resources.RESOURCE_PD
            m_cForm.FieldVariableName(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_HD
            m_cForm.FieldVariableName(FIELD_PUNCH_DEPTH) = My.Resources.RESOURCE_H
            m_cForm.FieldVariableName(FIELD_PIERCE_HEIGHT) = My.Resources.RESOURCE_PH

            m_cForm.FieldDescription(FIELD_PUNCH_DIAMETER) = My.Resources.RESOURCE_DESCR_PIERCE_ROUND_D
            m_cForm.FieldDescription(FIELD_PIERCE_DIAMETER) = My.Resources.RESOURCE_DESCR_PIERCE_ROUND_PD
            m_cForm.FieldDescription(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_DESCR_PIERCE_ROUND_HD
            m_cForm.FieldDescription(FIELD_PUNCH_DEPTH) = My.Resources.RESOURCE_DESCR_PIERCE_ROUND_H
            m_cForm.FieldDescription(FIELD_PIERCE_HEIGHT) = My.Resources.RESOURCE_DESCR_PIERCE_ROUND_PH

            ' The form's Edit result becomes the return value. Cleanup still runs afterwards.
            ISMForm_OnEdit = m_cForm.Edit()
            m_cForm.CleanupObjects()
        Else
            DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
            m_cForm.CleanupObjects()
        End If
    End Function

    ''' <summary>
    ''' Cleanup runs whether or not initialization succeeds. The function never assigns a result, so
    ''' it returns 0 in both cases.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
        m_cForm = New CForm()
        If (m_cForm.InitializeUpdate(Shape)) Then
            InitializeUnits()
            m_cForm.Update()
        Else
            DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()
    End Function

    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer
        m_cForm = New CForm()
        ' The thickness path passes the new dimensions and sheet thickness into initialization
        ' rather than reading them from the shape. The function returns 0 here as well.
        If (m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness)) Then
            InitializeUnits()
            m_cForm.UpdateThickness_Renamed()
        Else
            DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()
    End Function

#End Region

End Class
