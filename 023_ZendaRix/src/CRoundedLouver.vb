' Builds and maintains a rounded louver forming feature from three dimensions: length, width and
' depth. Each ISMForm entry point creates a fresh CForm, initializes it for edit, update or
' thickness update, sets the field units and then runs it; the form's events are handled by the
' methods below. The geometry handler redraws the profiles of all four forming shapes from the
' dimension table and positions three of them relative to shape 1. The thickness handler
' re-extrudes the cut shape and moves only Z anchors. Field validation keeps width greater than
' depth and length at least twice the width.
Option Strict Off
Option Explicit On

Imports SelroRo.CDimensionTable
Imports DordaTra.EyePositionAndAnchorComponentVariables
Imports System.Runtime.InteropServices


<Guid("25b2ea06-31ab-4c91-a58b-8651ab800beb"), ProgId("ZendaRix.CRoundedLouver"), ClassInterface(ClassInterfaceType.None)> Public Class CRoundedLouver
    Inherits SelroRo.ISMForm
    ''' <summary>
    ''' Replaced by a new CForm in each entry point, so the event handlers only run while that call
    ''' is active.
    ''' </summary>
    Private WithEvents m_cForm As CForm
    ''' <summary>
    ''' Field indices, used both as the column in Dimensions.GetValue(1, field) and as
    ''' ExpressionServer field keys.
    ''' </summary>
    Private Const FIELD_LENGTH As Short = 1
    Private Const FIELD_WIDTH As Short = 2
    Private Const FIELD_DEPTH As Short = 3

    ''' <summary>
    ''' Indices into FormingShapeArray; shape 1 also supplies the anchor position that the other
    ''' shapes are placed against.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1
    Private Const FORMING_SHAPE_TAIL As Short = 2
    Private Const FORMING_SHAPE_BOTTOM_SPIN As Short = 3
    Private Const FORMING_SHAPE_TOP_SPIN As Short = 4
    Public Sub New()
        MyBase.New()
        m_cForm = Nothing
    End Sub
    ''' <summary>
    ''' Removes the chosen shape's existing path components, adds a new one and draws a closed
    ''' profile from the current dimensions. R is passed with opposite signs so the two arcs of a
    ''' profile bend in opposite directions.
    ''' </summary>
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double)
        Dim shp As Object
        Dim Length As Double
        Dim Width As Double
        Dim Depth As Double
        Dim R As Double

        Length = Dimensions.GetValue(1, FIELD_LENGTH)
        Width = Dimensions.GetValue(1, FIELD_WIDTH)
        Depth = Dimensions.GetValue(1, FIELD_DEPTH)
        R = Utils.GetEllipticalRatio(Depth, Width)

        ' shp is late bound, so SetStartPoint, AddLineTo and AddArcTo are resolved at run time.
        shp = Utils.RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape)).Add

        Select Case FormingShape
            Case FORMING_SHAPE_REMOVE
                ' For example, Length 40 and Width 5 give an outline from (0,20) down to (0,-20),
                ' an arc to (-5,-15), a line to (-5,15) and an arc back to the start. The two ends
                ' use the same fixed arc value, which makes them symmetric.
                shp.SetStartPoint(0, Length / 2)
                shp.AddLineTo(0, -(Length / 2))
                shp.AddArcTo(-Width, -(Length / 2 - Width), 0.2071067811865475)
                shp.AddLineTo(-Width, Length / 2 - Width)

                shp.AddArcTo(0, Length / 2, 0.2071067811865475)
            Case FORMING_SHAPE_TAIL
                ' For example, thickness 1, depth 3 and width 5 give (0,0) to (0,1), an arc to
                ' (5,4), a line to (5,3) and an arc back to (0,0): a band one sheet thick.
                shp.SetStartPoint(0, 0)
                shp.AddLineTo(0, SheetThickness)
                shp.AddArcTo(Width, SheetThickness + Depth, R)
                shp.AddLineTo(Width, Depth)
                shp.AddArcTo(0, 0, -R)
            ' Both spin shapes get the same profile. They differ only in the Y anchor set by the
            ' geometry handler.
            Case FORMING_SHAPE_BOTTOM_SPIN, FORMING_SHAPE_TOP_SPIN
                shp.SetStartPoint(0, SheetThickness + Depth)
                shp.AddArcTo(Width, SheetThickness, R)
                shp.AddLineTo(Width, 0)
                shp.AddArcTo(0, Depth, -R)
                shp.AddLineTo(0, SheetThickness + Depth)
        End Select
        shp = Nothing
    End Sub

    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As Image) Handles m_cForm.GetDiagramPicture
        Picture = My.Resources.RESOURCE_BMP_124
    End Sub

    ''' <summary>
    ''' Reads the anchor from shape 1, rebuilds all four profiles, then sizes the tail extrusion and
    ''' places the tail and spin shapes.
    ''' </summary>
    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        Dim AnchorX As Double
        Dim AnchorY As Double
        Dim AnchorZ As Double
        Dim Length As Double
        Dim Width As Double
        Dim RefPosition As Object

        Utils.GetShapePosition(FormingShapeArray.GetShape(1), AnchorX, AnchorY, AnchorZ)

        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TAIL, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_BOTTOM_SPIN, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TOP_SPIN, Dimensions, SheetThickness)

        Length = Dimensions.GetValue(1, FIELD_LENGTH)
        Width = Dimensions.GetValue(1, FIELD_WIDTH)

        ' The tail covers the straight run between the rounded ends, so Length 40 and Width 5 give
        ' an extrusion of 30. When Length equals 2 × Width there is no straight run and the tail
        ' is suppressed instead.
        If Length - 2 * Width > 0 Then
            FormingShapeArray.GetShape(FORMING_SHAPE_TAIL).Suppressed = False
            Utils.SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_TAIL), Length - 2 * Width)
        Else
            FormingShapeArray.GetShape(FORMING_SHAPE_TAIL).Suppressed = True
        End If

        ' Shapes without a position component are left where they are. For an anchor at (0,0,0),
        ' Length 40, Width 5 and thickness 1, the tail goes to (-5, 15, -1).
        RefPosition = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TAIL))
        If Not (RefPosition Is Nothing) Then
            RefPosition.Variable(ePositionAnchorX).Value = AnchorX - Width
            RefPosition.Variable(ePositionAnchorY).Value = AnchorY + (Length / 2 - Width)
            RefPosition.Variable(ePositionAnchorZ).Value = AnchorZ - SheetThickness
            RefPosition = Nothing
        End If

        ' With the same numbers, the bottom spin goes to Y = -15 and the top spin to Y = +15, both
        ' at the anchor's X and one thickness below it.
        RefPosition = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_BOTTOM_SPIN))
        If Not (RefPosition Is Nothing) Then
            RefPosition.Variable(ePositionAnchorX).Value = AnchorX
            RefPosition.Variable(ePositionAnchorY).Value = AnchorY - (Length / 2 - Width)
            RefPosition.Variable(ePositionAnchorZ).Value = AnchorZ - SheetThickness
            RefPosition = Nothing
        End If

        RefPosition = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TOP_SPIN))
        If Not (RefPosition Is Nothing) Then
            RefPosition.Variable(ePositionAnchorX).Value = AnchorX
            RefPosition.Variable(ePositionAnchorY).Value = AnchorY + (Length / 2 - Width)
            RefPosition.Variable(ePositionAnchorZ).Value = AnchorZ - SheetThickness
            RefPosition = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The cut shape's outline does not depend on thickness, so only its extrusion is reset. The
    ''' other three profiles include SheetThickness and are redrawn. X and Y anchors depend only on
    ''' length and width, so only Z changes.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness

        Dim AnchorX As Double
        Dim AnchorY As Double
        Dim AnchorZ As Double
        Dim RefPosition As Object

        Utils.SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)

        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TAIL, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_BOTTOM_SPIN, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TOP_SPIN, Dimensions, SheetThickness)

        ' Unlike the geometry handler, this reads the anchor after the profiles are rebuilt.
        Utils.GetShapePosition(FormingShapeArray.GetShape(1), AnchorX, AnchorY, AnchorZ)

        RefPosition = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TAIL))
        If Not (RefPosition Is Nothing) Then
            RefPosition.Variable(ePositionAnchorZ).Value = AnchorZ - SheetThickness
            RefPosition = Nothing
        End If

        RefPosition = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_BOTTOM_SPIN))
        If Not (RefPosition Is Nothing) Then
            RefPosition.Variable(ePositionAnchorZ).Value = AnchorZ - SheetThickness
            RefPosition = Nothing
        End If

        RefPosition = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TOP_SPIN))
        If Not (RefPosition Is Nothing) Then
            RefPosition.Variable(ePositionAnchorZ).Value = AnchorZ - SheetThickness
            RefPosition = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Value is used only for the positive test. The cross-field rules read all three fields'
    ''' current values from ExpressionServer. For width, the length rule is checked first, so only
    ''' that message shows when both rules fail. For example, L 8, W 5, D 3 fails the length rule
    ''' for length and width, while depth passes because 5 &gt; 3.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim ErrorText As String
        Dim WidthGreaterThanDepth As Boolean
        Dim LengthAtLeastTwiceWidth As Boolean

        ErrorText = String.Empty

        ValueOK = True

        WidthGreaterThanDepth = (ExpressionServer.FieldValue(FIELD_WIDTH) > ExpressionServer.FieldValue(FIELD_DEPTH))
        LengthAtLeastTwiceWidth = (ExpressionServer.FieldValue(FIELD_LENGTH) >= (ExpressionServer.FieldValue(FIELD_WIDTH) * 2))

        Select Case Field
            Case FIELD_LENGTH
                If Value > 0 Then
                    If Not (LengthAtLeastTwiceWidth) Then
                        ErrorText = My.Resources.RESOURCE_ERROR_LOUVER_WIDTH_LENGTH
                        ValueOK = False
                    End If
                Else
                    ErrorText = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_WIDTH
                If Value > 0 Then
                    If LengthAtLeastTwiceWidth Then
                        If Not (WidthGreaterThanDepth) Then
                            ErrorText = My.Resources.RESOURCE_ERROR_LOUVER_WIDTH_DEPTH
                            ValueOK = False
                        End If
                    Else
                        ErrorText = My.Resources.RESOURCE_ERROR_LOUVER_WIDTH_LENGTH
                        ValueOK = False
                    End If
                Else
                    ErrorText = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_DEPTH
                If Value > 0 Then
                    If Not (WidthGreaterThanDepth) Then
                        ErrorText = My.Resources.RESOURCE_ERROR_LOUVER_WIDTH_DEPTH
                        ValueOK = False
                    End If
                Else
                    ErrorText = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
        End Select

        ' Only one message is shown, the one from the first failing check.
        If ValueOK = False Then
            Utils.DisplayEvaluationError(ErrorText)
        End If
    End Sub

    ''' <summary>
    ''' Runs after every successful initialization, before the form edits or updates.
    ''' </summary>
    Private Sub InitializeUnits()
        m_cForm.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_DEPTH) = True
    End Sub

    ''' <summary>
    ''' Returns 1 when initialization fails. On success the return value is never assigned, so it
    ''' stays 0. CleanupObjects runs on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
        Dim Result As Boolean

        m_cForm = New CForm()
        Result = m_cForm.InitializeEdit(Shape)

        If Result = True Then
            InitializeUnits()

            ' Labels, variable names and descriptions are set only for editing. The update entry
            ' points set units only.
            m_cForm.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
            m_cForm.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cForm.FieldUserName(FIELD_DEPTH) = My.Resources.RESOURCE_DEPTH

            m_cForm.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L
            m_cForm.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
            m_cForm.FieldVariableName(FIELD_DEPTH) = My.Resources.RESOURCE_D

            m_cForm.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_LOUVER_OL
            m_cForm.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_LOUVER_OW
            m_cForm.FieldDescription(FIELD_DEPTH) = My.Resources.RESOURCE_DESCR_LOUVER_D

            m_cForm.Edit()
        Else
            Utils.DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If
        m_cForm.CleanupObjects()
    End Function

    ''' <summary>
    ''' Returns 0 whether or not initialization succeeds. The failure is reported only through the
    ''' error display.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
        Dim Result As Boolean

        m_cForm = New CForm()
        Result = m_cForm.InitializeUpdate(Shape)

        If Result = True Then
            InitializeUnits()
            m_cForm.Update()
        Else
            Utils.DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()
    End Function

    ''' <summary>
    ''' The new dimensions and thickness are passed into initialization, and then the form's
    ''' thickness update is run.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As SelroRo.CDimensionTable, ByVal SheetThickness As Double) As Integer
        Dim Result As Boolean
        m_cForm = New CForm()
        Result = m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness)

        If Result = True Then
            InitializeUnits()
            m_cForm.UpdateThickness_Renamed()
        Else
            Utils.DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()
    End Function

End Class
