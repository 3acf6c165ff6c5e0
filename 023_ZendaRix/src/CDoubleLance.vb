' Builds and maintains a double-lance forming feature. It consists of a flat cut of two strips on
' either side of a central slot, plus two lance profiles that are extruded across those strips.
' Each public entry point creates a fresh CForm in m_cForm, initializes it for an edit, an update
' or a thickness change, sets the field units, runs the form and then cleans it up. While the form
' runs, it raises events that are handled here to validate fields, supply a diagram and rebuild
' geometry. The geometry handlers read six dimensions from row 1 of the dimension table, redraw
' the three forming shapes through UpdateProfileGeometry, and place both lance shapes relative to
' the removal shape's position.
Imports System.Runtime.InteropServices
Imports SelroRo
Imports FendaLor

<Guid("25B2E9E0-31AB-4C91-A58B-8651AB800BEB"), ClassInterface(ClassInterfaceType.None), ProgId("ZendaRix.CDoubleLance")> _
Public Class CDoubleLance
    Inherits ISMForm

    ''' <summary>
    ''' Field numbers index the dimension table's columns in row 1 and the CForm field properties.
    ''' InitializeUnits puts all six in page length units.
    ''' </summary>
    Const FIELD_OUTER_LENGTH As Short = 1
    Const FIELD_INNER_LENGTH As Short = 2
    Const FIELD_RADIUS As Short = 3
    Const FIELD_DEPTH As Short = 4
    Const FIELD_WIDTH As Short = 5
    Const FIELD_SLOT_WIDTH As Short = 6

    ''' <summary>
    ''' Indices passed to CShapeArray.GetShape. The removal shape is the reference whose position
    ''' both lance shapes follow.
    ''' </summary>
    Const FORMING_SHAPE_REMOVE As Short = 1
    Const FORMING_SHAPE_LANCE_1 As Short = 2
    Const FORMING_SHAPE_LANCE_2 As Short = 3

    ''' <summary>
    ''' Replaced by a new CForm at the start of every entry point. WithEvents routes that form's
    ''' events to the handlers below.
    ''' </summary>
    Private WithEvents m_cForm As CForm = Nothing

    ''' <summary>
    ''' Rebuilds one forming shape's 2D profile from the current dimensions by clearing its old path
    ''' and adding new closed outlines. A FormingShape value outside the three constants leaves the
    ''' shape cleared with nothing added.
    ''' </summary>
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, _
    ByRef FormingShape As Integer, _
    ByRef Dimensions As CDimensionTable, _
    ByRef SheetThickness As Double)

        Dim Shape As Object
        Dim Shapes As Object

        Dim OuterLength As Double
        Dim InnerLength As Double
        Dim Radius As Double
        Dim Depth As Double
        Dim Width As Double
        Dim SlotWidth As Double

        Dim Angle As Double
        Dim EdgeOffset As Double
        Dim TotalHeight As Double
        Dim HalfTotalHeight As Double

        OuterLength = Dimensions.GetValue(1, FIELD_OUTER_LENGTH)
        InnerLength = Dimensions.GetValue(1, FIELD_INNER_LENGTH)
        Radius = Dimensions.GetValue(1, FIELD_RADIUS)
        Depth = Dimensions.GetValue(1, FIELD_DEPTH)
        Width = Dimensions.GetValue(1, FIELD_WIDTH)
        SlotWidth = Dimensions.GetValue(1, FIELD_SLOT_WIDTH)

        ' Lance wall angle in degrees: the wall drops (OuterLength-InnerLength)/2 over Depth, and
        ' the constant converts radians to degrees. For example, OuterLength 20, InnerLength 10
        ' and Depth 5 give atan(1) = 45. Depth must be nonzero, which ValidateField enforces with
        ' its greater-than-zero rule.
        Angle = Math.Atan((OuterLength - InnerLength) / 2 / Depth) * 57.29577951308238
        ' The edge offset for the bend at 90 + Angle is enlarged by 10 percent. TotalHeight then
        ' adds it at both ends of OuterLength, so an offset of 2 with OuterLength 20 gives
        ' TotalHeight 24 and HalfTotalHeight 12.
        EdgeOffset = GetEdgeOffsetFromAngleAndRadius(90 + Angle, Radius) * 1.1
        TotalHeight = OuterLength + 2 * EdgeOffset
        HalfTotalHeight = TotalHeight / 2

        ' Existing path components are cleared first, so repeated updates replace the outline
        ' rather than stacking new ones on top of it.
        Shapes = RemoveExtrudePathComponents(FormingShapeArray.GetShape(FormingShape))
        Select Case FormingShape
            Case FORMING_SHAPE_REMOVE
                ' Two rectangles, each Width wide, sit on either side of a central gap of
                ' SlotWidth. Each runs the full TotalHeight, so it covers the lance including its
                ' end offsets.
                Shape = Shapes.Add

                    Shape.SetStartPoint(-(SlotWidth / 2 + Width), -(TotalHeight / 2))
                    Shape.AddLineTo(-(SlotWidth / 2 + Width), TotalHeight / 2)
                    Shape.AddLineTo(-(SlotWidth / 2), TotalHeight / 2)
                    Shape.AddLineTo(-(SlotWidth / 2), -(TotalHeight / 2))
                    Shape.AddLineTo(-(SlotWidth / 2 + Width), -(TotalHeight / 2))

                Shape = Shapes.Add

                    Shape.SetStartPoint(SlotWidth / 2 + Width, -(TotalHeight / 2))
                    Shape.AddLineTo(SlotWidth / 2 + Width, TotalHeight / 2)
                    Shape.AddLineTo(SlotWidth / 2, TotalHeight / 2)
                    Shape.AddLineTo(SlotWidth / 2, -(TotalHeight / 2))
                    Shape.AddLineTo(SlotWidth / 2 + Width, -(TotalHeight / 2))

            Case FORMING_SHAPE_LANCE_1, FORMING_SHAPE_LANCE_2
                ' One closed band, one SheetThickness thick: the outer contour runs from x=0 out
                ' to -(Depth+SheetThickness) and back, and the inner contour returns along x=0 and
                ' -Depth. The slanted points land at y = ±InnerLength/2, because
                ' (TotalHeight-InnerLength)/2 - HalfTotalHeight equals -InnerLength/2.
                Shape = Shapes.Add

                    Shape.SetStartPoint(0, -HalfTotalHeight)
                    Shape.AddLineTo(-SheetThickness, -HalfTotalHeight)
                    Shape.AddLineTo(-SheetThickness, -(HalfTotalHeight - EdgeOffset))
                    Shape.AddLineTo(-(Depth + SheetThickness), (TotalHeight - InnerLength) / 2 - HalfTotalHeight)
                    Shape.AddLineTo(-(Depth + SheetThickness), TotalHeight - (TotalHeight - InnerLength) / 2 - HalfTotalHeight)
                    Shape.AddLineTo(-SheetThickness, HalfTotalHeight - EdgeOffset)
                    Shape.AddLineTo(-SheetThickness, HalfTotalHeight)
                    Shape.AddLineTo(0, HalfTotalHeight)

                    ' The inner contour is traversed in reverse, so the path closes at the start
                    ' point (0, -HalfTotalHeight).
                    Shape.AddLineTo(0, HalfTotalHeight - EdgeOffset)
                    Shape.AddLineTo(-Depth, TotalHeight - (TotalHeight - InnerLength) / 2 - HalfTotalHeight)
                    Shape.AddLineTo(-Depth, (TotalHeight - InnerLength) / 2 - HalfTotalHeight)
                    Shape.AddLineTo(0, -(HalfTotalHeight - EdgeOffset))
                    Shape.AddLineTo(0, -HalfTotalHeight)


                    ' These fillet positions depend on the vertex order built above. Adding,
                    ' removing or reordering points means these index arguments must be rechecked.
                    Shape.AddFilletAt(3, Radius)

                    Shape.AddFilletAt(5, Radius)

                    Shape.AddFilletAt(7, Radius)

                    Shape.AddFilletAt(9, Radius)

                    Shape.AddFilletAt(13, Radius)

                    Shape.AddFilletAt(15, Radius)

                    Shape.AddFilletAt(17, Radius)

                    Shape.AddFilletAt(19, Radius)

        End Select

    End Sub

    ''' <summary>
    ''' Supplies the bitmap the form shows as its dimension diagram.
    ''' </summary>
    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
        Picture = My.Resources.RESOURCE_BMP_120
    End Sub

    ''' <summary>
    ''' Regenerates all three profiles and repositions the lances after dimensions change. Here
    ''' TotalHeight is the strip Width and TotalLength is the full span 2*Width+SlotWidth; neither
    ''' is related to the profile's TotalHeight.
    ''' </summary>
    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, _
    ByRef Dimensions As CDimensionTable, _
    ByRef SheetThickness As Double) _
    Handles m_cForm.UpdateGeometry

        Dim Position As Object
        Dim PositionY As Double
        Dim PositionZ As Double
        Dim PositionX As Double

        Dim TotalHeight As Double
        Dim TotalLength As Double

        TotalHeight = Dimensions.GetValue(1, FIELD_WIDTH)
        TotalLength = TotalHeight * 2 + Dimensions.GetValue(1, FIELD_SLOT_WIDTH)

        ' The removal shape's position is read before the profiles are rebuilt, and it serves as
        ' the reference for both lances.
        GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), PositionY, PositionZ, PositionX)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LANCE_1, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LANCE_2, Dimensions, SheetThickness)

        ' Each lance is extruded through a distance equal to one strip's Width.
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_LANCE_1), TotalHeight)
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_LANCE_2), TotalHeight)

        Position = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_LANCE_1))
        If Not (Position Is Nothing) Then
            ' With Width 4 and SlotWidth 2, TotalLength is 10, so lance 1 starts at PositionY-5
            ' and lance 2 at PositionY+1. These match the removal rectangles' edges at
            ' -(SlotWidth/2+Width) and SlotWidth/2.
            Position.Variable(1).Value = PositionY - (TotalLength / 2)
            Position.Variable(2).Value = PositionZ
            ' Both lances are set back one sheet thickness from the removal shape in the third
            ' position value.
            Position.Variable(3).Value = PositionX - SheetThickness
            Position = Nothing
        End If

        Position = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_LANCE_2))
        If Not (Position Is Nothing) Then
            Position.Variable(1).Value = PositionY + (TotalLength / 2) - TotalHeight
            Position.Variable(2).Value = PositionZ
            Position.Variable(3).Value = PositionX - SheetThickness
            Position = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds after a thickness change. The removal cut is extruded through SheetThickness and
    ''' the profiles are redrawn with the new band thickness. Only the lances' third position value
    ''' is refreshed; the other two keep what UpdateGeometry set.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, _
    ByRef Dimensions As CDimensionTable, _
    ByRef SheetThickness As Double) _
    Handles m_cForm.UpdateThickness

        Dim Position As Object
        Dim PositionY As Double
        Dim PositionZ As Double
        Dim PositionX As Double

        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LANCE_1, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LANCE_2, Dimensions, SheetThickness)

        ' Here the reference position is read after the profiles are rebuilt, the reverse of
        ' UpdateGeometry's order.
        GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), PositionY, PositionZ, PositionX)
        Position = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_LANCE_1))
        If Not (Position Is Nothing) Then
            Position.Variable(3).Value = PositionX - SheetThickness
            Position = Nothing
        End If

        Position = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_LANCE_2))
        If Not (Position Is Nothing) Then
            Position.Variable(3).Value = PositionX - SheetThickness
            Position = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Checks one field value, reports the result through ValueOK by reference, and shows an error
    ''' message on any failure. Radius is not listed, so every value for it passes.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, _
    ByRef Value As Double, _
    ByRef ExpressionServer As ExpressionServer, _
    ByRef ValueOK As Boolean) _
    Handles m_cForm.ValidateField

        Dim ErrorString As String

        ErrorString = String.Empty
        ValueOK = True

        ' Computed from the expression server's field values rather than from Value, so the two
        ' lengths are compared with each other whichever one is being edited.
        Dim bOuterLongerThanInner As Boolean = ExpressionServer.FieldValue(FIELD_OUTER_LENGTH) > ExpressionServer.FieldValue(FIELD_INNER_LENGTH)

        Select Case Field
            Case FIELD_OUTER_LENGTH, FIELD_INNER_LENGTH
                ' A positive length still fails unless the outer length exceeds the inner one,
                ' which keeps the taper angle positive.
                If Value > 0 Then
                    If Not bOuterLongerThanInner Then
                        ErrorString = My.Resources.RESOURCE_ERROR_OL_GT_IL
                        ValueOK = False
                    End If
                Else
                    ErrorString = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            ' Depth must be nonzero for the angle division in UpdateProfileGeometry. Width and
            ' SlotWidth size the rectangles and the lance extrusions.
            Case FIELD_DEPTH, FIELD_WIDTH, FIELD_SLOT_WIDTH
                If Not (Value > 0) Then
                    ErrorString = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
        End Select

        If Not ValueOK Then DisplayEvaluationError(ErrorString)

    End Sub

    ''' <summary>
    ''' Called after each successful initialization, before Edit, Update or UpdateThickness_Renamed
    ''' runs.
    ''' </summary>
    Private Sub InitializeUnits()
        m_cForm.FieldUsesPageLengthUnits(FIELD_OUTER_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_INNER_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_DEPTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_SLOT_WIDTH) = True
    End Sub

    ''' <summary>
    ''' Opens the editing form after assigning labels, variable names and descriptions to all six
    ''' fields, and returns the result of Edit. An initialization failure shows an error and returns
    ''' 1. CleanupObjects runs on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If (m_cForm.InitializeEdit(Shape)) Then

            InitializeUnits()

            m_cForm.FieldUserName(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_OUTER_LENGTH
            m_cForm.FieldUserName(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_INNER_LENGTH
            m_cForm.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS
            m_cForm.FieldUserName(FIELD_DEPTH) = My.Resources.RESOURCE_DEPTH
            m_cForm.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cForm.FieldUserName(FIELD_SLOT_WIDTH) = My.Resources.RESOURCE_SLOT_WIDTH

            m_cForm.FieldVariableName(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_OL
            m_cForm.FieldVariableName(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_IL
            m_cForm.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R
            m_cForm.FieldVariableName(FIELD_DEPTH) = My.Resources.RESOURCE_D
            m_cForm.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
            m_cForm.FieldVariableName(FIELD_SLOT_WIDTH) = My.Resources.RESOURCE_SW

            m_cForm.FieldDescription(FIELD_OUTER_LENGTH) = My.Resources.RESOURCE_DESCR_LANCE_OL
            m_cForm.FieldDescription(FIELD_INNER_LENGTH) = My.Resources.RESOURCE_DESCR_LANCE_IL
            m_cForm.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_RADIUS
            m_cForm.FieldDescription(FIELD_DEPTH) = My.Resources.RESOURCE_DESCR_LANCE_D
            m_cForm.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_LANCE_W
            m_cForm.FieldDescription(FIELD_SLOT_WIDTH) = My.Resources.RESOURCE_DESCR_LANCE_SW

            ISMForm_OnEdit = m_cForm.Edit()
        Else
            DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If

        m_cForm.CleanupObjects()
    End Function

    ''' <summary>
    ''' Runs a non-interactive update. No return value is assigned, so the function returns
    ''' Integer's default of 0 on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If (m_cForm.InitializeUpdate(Shape)) Then
            InitializeUnits()
            m_cForm.Update()
        Else
            DisplayFormingInitializationError()
        End If

        m_cForm.CleanupObjects()
    End Function

    ''' <summary>
    ''' Like ISMForm_OnUpdate, but it hands the new dimensions and sheet thickness to the
    ''' initializer. The return value is likewise left at 0.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, _
    ByRef Dimensions As CDimensionTable, _
    ByVal SheetThickness As Double) As Integer

        m_cForm = New CForm

        If (m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness)) Then
            InitializeUnits()
            m_cForm.UpdateThickness_Renamed()
        Else
            DisplayFormingInitializationError()
        End If

        m_cForm.CleanupObjects()
    End Function

End Class
