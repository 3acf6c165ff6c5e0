' Builds a louver forming feature from five dimension fields (length, width, radius, angle, depth)
' and five forming shapes: a removal cut, a sloped lip wall, a tail, and two spin pieces. Each
' entry point (edit, update, thickness update) creates a new CForm in m_cForm, initializes it for
' the given shape, sets field units, runs it, and then cleans it up. The form's events are handled
' here to supply the diagram, validate fields, and rebuild geometry. On a geometry update, every
' profile is redrawn through UpdateProfileGeometry, the lip and tail extrusions are sized or
' suppressed, and the four forming shapes are placed as offsets from the removal shape's position.
' A thickness update redraws only the thickness-dependent profiles and moves their Z.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports SelroRo
Imports FendaLor
Imports ICAOCommon
Imports DordaTra


''' <summary>
''' COM clients reach the class by its ProgId. With ClassInterfaceType.None, no class interface is
''' generated, so only its interfaces are exposed.
''' </summary>
<Guid("25B2E9E6-31AB-4C91-A58B-8651AB800BEB"), ClassInterface(ClassInterfaceType.None), ProgId("ZendaRix.CFlatLouver")> _
Public Class CFlatLouver
    Inherits ISMForm
    '
    ' Field Constants
    '
    Const FIELD_LENGTH As Short = 1
    Const FIELD_WIDTH As Short = 2
    Const FIELD_RADIUS As Short = 3
    Const FIELD_ANGLE As Short = 4
    Const FIELD_DEPTH As Short = 5
    '
    ' Forming Shape Constants
    '
    Const FORMING_SHAPE_REMOVE As Short = 1
    ''' <summary>
    ''' Shape numbers are the indexes passed to FormingShapeArray.GetShape. The two spin shapes
    ''' share one profile in UpdateProfileGeometry and differ only in where UpdateGeometry places
    ''' them.
    ''' </summary>
    Const FORMING_SHAPE_LIP As Short = 2
    Const FORMING_SHAPE_TAIL As Short = 3
    Const FORMING_SHAPE_BOTTOM_SPIN As Short = 4
    Const FORMING_SHAPE_TOP_SPIN As Short = 5
    '
    ' CForm object
    '
    Private WithEvents m_cForm As CForm = Nothing

    '
    ' UpdateProfileGeometry
    '
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double)
        ' Reads all five dimensions from row 1 of the table and redraws the profile of the single
        ' shape numbered FormingShape in that shape's own sketch coordinates. Callers set
        ' positions separately. Profile is late-bound, so its drawing calls are resolved at run
        ' time.
        Dim Profile As Object
        Dim dWidth As Double
        Dim dLength As Double
        Dim dAngle As Double
        Dim dDepth As Double
        Dim dLip As Double
        Dim dRadius As Double
        '
        ' Get Form Values
        '
        dWidth = Dimensions.GetValue(1, FIELD_LENGTH)
        ' dWidth was just read from the length field, and dLength comes from the width field. So
        ' the profiles' Y span follows the length field and their X reach follows the width field.
        dLength = Dimensions.GetValue(1, FIELD_WIDTH)
        dRadius = Dimensions.GetValue(1, FIELD_RADIUS)
        dAngle = Dimensions.GetValue(1, FIELD_ANGLE)
        dDepth = Dimensions.GetValue(1, FIELD_DEPTH)
        '
        ' Calculate Lip
        '
        dLip = dDepth * Math.Tan(dAngle * 0.017453292519943278)
        '
        ' Total Width
        '
        Dim dTotalWidth As Double = dWidth + 2 * dLip
        '
        ' Total Length and Flute Width
        '
        Dim dTotalLength As Double = dLength + dLip
        ' Lip is depth times the tangent of the angle, taken as degrees. With length 10, width 8,
        ' radius 3, angle 45 and depth 2: lip = 2, total width 14, total length 10, flute width 5,
        ' and the pie width below is (10 − 6)/2 = 2.
        Dim dFluteWidth As Double = dRadius + dLip
        '
        ' Get 3 Pie Shape Width
        '
        Dim d3PieWidth As Double = (dWidth - 2 * dRadius) / 2
        '
        ' Create Profile
        '
        Profile = RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape)).Add()

        ' There is no Case Else, so a shape number outside 1 to 5 leaves the newly added profile
        ' empty. Each case returns to its start point to close the outline.
        Select Case FormingShape
            Case FORMING_SHAPE_REMOVE
                '
                ' Define Profile
                '
                Profile.SetStartPoint(0, dTotalWidth / 2)
                Profile.AddLineTo(0, (-dTotalWidth / 2))
                Profile.AddLineTo(-(dTotalLength - dFluteWidth), (-dTotalWidth / 2))
                Profile.AddArcTo(-dTotalLength, (-d3PieWidth), 0.2071067811865475)
                Profile.AddLineTo(-dTotalLength, d3PieWidth)
                Profile.AddArcTo(-(dTotalLength - dFluteWidth), dTotalWidth / 2, 0.2071067811865475)
                Profile.AddLineTo(0, dTotalWidth / 2)
            Case FORMING_SHAPE_LIP
                '
                ' Define Profile
                '
                Profile.SetStartPoint(0, -(dTotalWidth / 2))
                Profile.AddLineTo(-SheetThickness, (-dTotalWidth / 2))
                Profile.AddLineTo(-(SheetThickness + dDepth), (-dWidth / 2))
                Profile.AddLineTo(-(SheetThickness + dDepth), dWidth / 2)
                Profile.AddLineTo(-SheetThickness, dTotalWidth / 2)
                Profile.AddLineTo(0, dTotalWidth / 2)
                Profile.AddLineTo(-dDepth, dWidth / 2)
                Profile.AddLineTo(-dDepth, -(dWidth / 2))
                Profile.AddLineTo(0, (-dTotalWidth / 2))
            Case FORMING_SHAPE_TAIL
                '
                ' Define Profile
                '
                Profile.SetStartPoint(0, 0)
                Profile.AddLineTo(0, SheetThickness)
                Profile.AddLineTo(dLip, SheetThickness + dDepth)
                Profile.AddLineTo(dFluteWidth, SheetThickness + dDepth)
                Profile.AddLineTo(dFluteWidth, dDepth)
                Profile.AddLineTo(dLip, dDepth)
                Profile.AddLineTo(0, 0)
            Case FORMING_SHAPE_BOTTOM_SPIN, FORMING_SHAPE_TOP_SPIN
                '
                ' Define Profile
                '
                Profile.SetStartPoint(0, (SheetThickness + dDepth))
                Profile.AddLineTo(dRadius, SheetThickness + dDepth)
                Profile.AddLineTo(dFluteWidth, SheetThickness)
                Profile.AddLineTo(dFluteWidth, 0)
                Profile.AddLineTo(dRadius, dDepth)
                Profile.AddLineTo(0, dDepth)
                Profile.AddLineTo(0, SheetThickness + dDepth)
        End Select
        ' Drops the reference to the late-bound profile before returning.
        Profile = Nothing
    End Sub

    ''' <summary>
    ''' Whenever the form asks for a diagram, it hands back the same bitmap resource and ignores the
    ''' incoming Picture.
    ''' </summary>
    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As Image) Handles m_cForm.GetDiagramPicture
        '
        ' Load diagram
        '
        Picture = My.Resources.RESOURCE_BMP_123
    End Sub

    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        Dim Shape As Object
        Dim X As Double
        Dim Y As Double
        ' X, Y and Z receive the removal shape's position, read before any profile is redrawn.
        ' Every other shape is placed as an offset from this point.
        Dim Z As Double
        '
        ' Get Starting Point
        '
        GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), X, Y, Z)
        '
        ' Update 5 forming shapes
        '
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LIP, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TAIL, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_BOTTOM_SPIN, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TOP_SPIN, Dimensions, SheetThickness)
        '
        ' Get Lip
        '
        Dim dLip As Double = Dimensions.GetValue(1, FIELD_DEPTH) * Math.Tan(Dimensions.GetValue(1, FIELD_ANGLE) * 0.017453292519943278)
        '
        ' Get 3 Pie Width, lip radius, and flute width
        '
        Dim d3PieWidth As Double = Dimensions.GetValue(1, FIELD_WIDTH) - Dimensions.GetValue(1, FIELD_RADIUS)
        ' These differ from the profile's pie width. Here pie width is width minus radius and lip
        ' radius is length minus twice the radius: width 8, length 10, radius 3 give 5 and 4.
        Dim dLipRadius As Double = Dimensions.GetValue(1, FIELD_LENGTH) - 2 * Dimensions.GetValue(1, FIELD_RADIUS)
        '
        ' Reset suppression of lip and tail
        '
        If d3PieWidth > 0 Then
            ' The lip is extruded by the pie width only when it is positive; otherwise it is
            ' suppressed and its extrusion is left untouched. ValidateField accepts width equal to
            ' radius, which gives 0 here and suppresses the lip.
            FormingShapeArray.GetShape(FORMING_SHAPE_LIP).Suppressed = False
            SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_LIP), d3PieWidth)
        Else
            FormingShapeArray.GetShape(FORMING_SHAPE_LIP).Suppressed = True
        End If
        If dLipRadius > 0 Then
            ' Likewise for the tail: length exactly twice the radius, such as 6 with radius 3,
            ' passes validation, gives 0, and suppresses the tail.
            FormingShapeArray.GetShape(FORMING_SHAPE_TAIL).Suppressed = False
            SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_TAIL), dLipRadius)
        Else
            FormingShapeArray.GetShape(FORMING_SHAPE_TAIL).Suppressed = True
        End If
        '
        ' Set Lip Forming Shape
        '
        Shape = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_LIP))
        ' When GetPositionComponent returns Nothing, the shape keeps its old position. Suppressed
        ' shapes are still repositioned, so they are placed correctly if later unsuppressed.
        If Not Shape Is Nothing Then
            ' Lip sits the pie width behind X on the Y centre, one sheet thickness below Z. With
            ' the origin at zero, thickness 1 and the example values: (−5, 0, −1).
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableX).Value = X - d3PieWidth
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableY).Value = Y
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableZ).Value = Z - SheetThickness
            Shape = Nothing
        End If
        '
        ' Set Tail Forming Shape
        '
        Shape = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TAIL))
        If Not Shape Is Nothing Then
            ' The tail's X steps back by the width plus the lip, and its Y shifts by half the
            ' length minus the radius. Example: (−10, 2, −1).
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableX).Value = X - (Dimensions.GetValue(1, FIELD_WIDTH) + dLip)
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableY).Value = Y + Dimensions.GetValue(1, FIELD_LENGTH) / 2 - Dimensions.GetValue(1, FIELD_RADIUS)
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableZ).Value = Z - SheetThickness
            Shape = Nothing
        End If
        '
        ' Set Bottom Spin Forming Shape
        '
        Shape = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_BOTTOM_SPIN))
        If Not Shape Is Nothing Then
            ' Bottom spin mirrors the top spin across Y. Example: (−5, −2, −1).
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableX).Value = X - d3PieWidth
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableY).Value = Y - Dimensions.GetValue(1, FIELD_LENGTH) / 2 + Dimensions.GetValue(1, FIELD_RADIUS)
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableZ).Value = Z - SheetThickness
            Shape = Nothing
        End If
        '
        ' Set Top Spin Forming Shape
        '
        Shape = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TOP_SPIN))
        If Not Shape Is Nothing Then
            ' Top spin shares its Y offset with the tail. Example: (−5, 2, −1).
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableX).Value = X - d3PieWidth
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableY).Value = Y + Dimensions.GetValue(1, FIELD_LENGTH) / 2 - Dimensions.GetValue(1, FIELD_RADIUS)
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableZ).Value = Z - SheetThickness
            Shape = Nothing
        End If

    End Sub

    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        ' The removal shape's extrusion becomes the sheet thickness, and its profile is not
        ' redrawn because it has no thickness term. Only the Z of the other four shapes changes;
        ' their X and Y, suppression, and lip and tail extrusions stay as the last geometry update
        ' left them.
        Dim Shape As Object
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        '
        ' Update Remove Shape
        '
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)
        '
        ' Update Forming Shapes
        '
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LIP, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TAIL, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_BOTTOM_SPIN, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TOP_SPIN, Dimensions, SheetThickness)
        '
        ' Get Locations
        '
        GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), Y, X, Z)
        '
        ' Update 4 Forming Shapes
        '
        Shape = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_LIP))
        ' Only Z from the position read is used, and X and Y, passed in swapped order, are not
        ' read afterwards. Each shape is lowered to one sheet thickness below the removal shape,
        ' as in the geometry update.
        If Not Shape Is Nothing Then
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableZ).Value = Z - SheetThickness
            Shape = Nothing
        End If
        Shape = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TAIL))
        If Not Shape Is Nothing Then
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableZ).Value = Z - SheetThickness
            Shape = Nothing
        End If
        Shape = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_BOTTOM_SPIN))
        If Not Shape Is Nothing Then
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableZ).Value = Z - SheetThickness
            Shape = Nothing
        End If
        Shape = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TOP_SPIN))
        If Not Shape Is Nothing Then
            Shape.Variable(EyePositionAndAnchorComponentVariables.eyeVariableZ).Value = Z - SheetThickness
            Shape = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Checks one field at a time and sets ValueOK. Cross-field limits are read from
    ''' ExpressionServer rather than from Value, and a single message is shown at the end.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim sMessage As String = String.Empty
        ValueOK = True
        '
        ' Get Parameters
        '
        Dim IsLengthGreaterThan3xRadius As Boolean = ExpressionServer.FieldValue(FIELD_LENGTH) >= ExpressionServer.FieldValue(FIELD_RADIUS) * 2.0
        ' The flags compare length with twice the radius and width with the radius itself. For
        ' example, length 5 with radius 3 fails the first flag, since 5 < 6.
        Dim IsWidthGreaterThan3xRadius As Boolean = ExpressionServer.FieldValue(FIELD_WIDTH) >= ExpressionServer.FieldValue(FIELD_RADIUS)
        '
        ' Check value is within range
        '
        Select Case Field
            Case FIELD_LENGTH
                ' Value itself is only checked to be positive. The radius relation comes from the
                ' flags, so a non-positive value gets the greater-than-zero message first.
                If Value > 0 Then
                    If Not IsLengthGreaterThan3xRadius Then
                        sMessage = My.Resources.RESOURCE_ERROR_LOUVER_RADIUS_LENGTH
                        ValueOK = False
                    End If
                Else
                    sMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_WIDTH
                If Value > 0 Then
                    If Not IsWidthGreaterThan3xRadius Then
                        sMessage = My.Resources.RESOURCE_ERROR_LOUVER_RADIUS_WIDTH
                        ValueOK = False
                    End If
                Else
                    sMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_RADIUS
                If Value > 0 Then
                    ' When both relations fail, the length message wins, because the first branch
                    ' needs the length relation to hold.
                    If IsLengthGreaterThan3xRadius AndAlso Not IsWidthGreaterThan3xRadius Then
                        sMessage = My.Resources.RESOURCE_ERROR_LOUVER_RADIUS_WIDTH
                        ValueOK = False
                    ElseIf Not IsLengthGreaterThan3xRadius Then
                        sMessage = My.Resources.RESOURCE_ERROR_LOUVER_RADIUS_LENGTH
                        ValueOK = False
                    End If
                Else
                    sMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_ANGLE
                ' Value is scaled to degrees by the form's ratio and must lie strictly between 0
                ' and 90, so 0 and 90 are both rejected. And evaluates both sides.
                If Not ((Value * m_cForm.AngleToDegreeRatio > 0) And (Value * m_cForm.AngleToDegreeRatio < 90)) Then
                    sMessage = My.Resources.RESOURCE_ERROR_ANGLE_GT_0_LT_90_DEG
                    ValueOK = False
                End If
            Case FIELD_DEPTH
                ' Written as Not (Value > 0), so NaN is rejected as well as zero and negatives.
                If Not (Value > 0) Then
                    sMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
        End Select
        '
        ' Display any error message here
        '
        If Not ValueOK Then
            ' Field numbers outside the five cases leave ValueOK True, and nothing is shown.
            DisplayEvaluationError(sMessage)
        End If

    End Sub

    ''' <summary>
    ''' Length, width, radius and depth follow the page's length units, while angle follows its
    ''' angle units. Each entry point calls this only after the form's initialization succeeds.
    ''' </summary>
    Private Sub InitializeUnits()
        '
        ' Field Default Units
        '
        m_cForm.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
        m_cForm.FieldUsesPageAngleUnits(FIELD_ANGLE) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_DEPTH) = True
    End Sub

    ''' <summary>
    ''' A fresh CForm replaces any earlier one in the WithEvents field, so its events reach the
    ''' handlers above while the dialog runs. Returns Edit's result on success and 1 when
    ''' initialization fails. CleanupObjects runs on both branches.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
        '
        ' Create Form
        '
        m_cForm = New CForm
        '
        ' Initialize form
        '
        If m_cForm.InitializeEdit(Shape) Then
            '
            '
            ' Initialize Units from Page
            '
            Call InitializeUnits()
            '
            '
            ' Field Captions
            '
            m_cForm.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
            ' Captions, variable names and tooltips are set only on this edit path. The update
            ' paths skip them.
            m_cForm.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cForm.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS
            m_cForm.FieldUserName(FIELD_ANGLE) = My.Resources.RESOURCE_ANGLE
            m_cForm.FieldUserName(FIELD_DEPTH) = My.Resources.RESOURCE_DEPTH
            '
            ' Field Names
            '
            m_cForm.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L
            m_cForm.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
            m_cForm.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R
            m_cForm.FieldVariableName(FIELD_ANGLE) = My.Resources.RESOURCE_A
            m_cForm.FieldVariableName(FIELD_DEPTH) = My.Resources.RESOURCE_D
            '
            ' Tool tips
            '
            m_cForm.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_LOUVER_L
            m_cForm.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_LOUVER_W
            m_cForm.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_LOUVER_R
            m_cForm.FieldDescription(FIELD_ANGLE) = My.Resources.RESOURCE_DESCR_LOUVER_A
            m_cForm.FieldDescription(FIELD_DEPTH) = My.Resources.RESOURCE_DESCR_LOUVER_D
            '
            ' Show Dialog
            '
            ISMForm_OnEdit = m_cForm.Edit
        Else
            '
            ' Unable to initialize form
            '
            Call DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If
        '
        ' Clean up
        '
        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Same sequence as the edit path but without captions or a dialog: after units are set, the
    ''' form's Update runs directly. CleanupObjects runs whether or not initialization succeeded.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
        '
        ' Create Form
        '
        m_cForm = New CForm
        '
        ' Initialize form
        '
        If m_cForm.InitializeUpdate(Shape) Then
            '
            ' Initialize Units from Page
            '
            Call InitializeUnits()
            '
            ' Update Shape
            '
            m_cForm.Update()
        Else
            '
            ' Unable to initialize form
            '
            Call DisplayFormingInitializationError()
        End If
        '
        ' Clean up
        '
        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' The caller's dimension table and sheet thickness go into the form's initialization.
    ''' SheetThickness is passed by value, so the caller's copy is never changed here. After units
    ''' are set, UpdateThickness_Renamed runs, followed by the same cleanup as the other entry
    ''' points.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer
        '
        ' Create Form
        '
        m_cForm = New CForm
        '
        ' Initialize form
        '
        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then
            '
            ' Initialize Units from Page
            '
            Call InitializeUnits()
            '
            ' Update Shape
            '
            m_cForm.UpdateThickness_Renamed()
        Else
            '
            ' Unable to initialize form
            '
            Call DisplayFormingInitializationError()
        End If
        '
        ' Clean up
        '
        m_cForm.CleanupObjects()

    End Function

End Class
