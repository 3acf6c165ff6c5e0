Option Strict Off
Option Explicit On 
Option Infer Off

Imports System.Runtime.InteropServices
Imports SelroRo
Imports DordaTra
Imports System 
Imports System.Drawing

''' <summary>
''' COM class with a fixed GUID and ProgId. Anything that creates it through COM by either
''' identifier stops finding it if one of them changes.
''' </summary>
<Guid("25B2E9C7-31AB-4C91-A58B-8651AB800BEB"), _
ProgId("ZendaRix.CBead"), _
ClassInterface(ClassInterfaceType.None)> _
Public Class CBead                                                      ' Class module for Bead wall profile
    Inherits ISMForm

    ''' <summary>
    ''' Field numbers are the column passed to Dimensions.GetValue and
    ''' ExpressionServer.FieldValue, and the key for every CForm Field* property. Keep them in
    ''' step with the stored dimension table.
    ''' </summary>
    Private Const FIELD_LENGTH As Short = 1                             ' Bead length  (depth)
    Private Const FIELD_WIDTH As Short = 2                              ' Bead width   (width)
    Private Const FIELD_HEIGHT As Short = 3                             ' Bead height  (height)
    Private Const FIELD_RADIUS As Short = 4                             ' Periphery corner reducii radius
    Private Const FIELD_ANGLE As Short = 5                              ' Slant angle of bead
    ''' <summary>
    ''' Shape numbers are positions in the forming shape array. Both spin shapes get the same
    ''' profile and differ only in where they are placed.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1
    Private Const FORMING_SHAPE_BEAD As Short = 2
    Private Const FORMING_SHAPE_SPIN_1 As Short = 3
    Private Const FORMING_SHAPE_SPIN_2 As Short = 4

    ''' <summary>
    ''' WithEvents ties the handlers below to whichever CForm is current. Each OnEdit, OnUpdate
    ''' and OnUpdateThickness call assigns a new one, which rebinds them.
    ''' </summary>
    Private WithEvents m_cForm As CForm = Nothing

    ''' <summary>
    ''' Rebuilds the sketch of one forming shape from the five dimensions and the sheet
    ''' thickness. Each call recomputes every intermediate value, so the four shapes always
    ''' agree.
    ''' </summary>
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, _
                                      ByRef FormingShape As Integer, _
                                      ByRef Dimensions As CDimensionTable, _
                                      ByRef SheetThickness As Double)

        Dim GeneralPath As Object
        Dim GeneralPathComponent As Object
       
        Dim TotalLength As Double
        Dim TotalWidth As Double
        Dim ArcRadius As Double
        Dim Height As Double
        Dim Width As Double
        Dim EdgeOffset As Double
        Dim Length As Double
        Dim EdgeOff As Double
        Dim CornerRadius As Double
        Dim Angle As Double                                 ' Slant angle of bead (degrees)
        Dim SlantLength As Double                           ' Slant length of inclined face of bead
        Dim D2 As Double                                    ' Vertical position in YES space of tangent curves
        Dim Ratio As Double                                 ' Ellipse major/minor ratio
        Dim HorizontalOffset As Double                      ' Horizontal offset of Ellipse (center of arc)

        ' Get dimensions.                                                                                
        Length = Dimensions.GetValue(1, FIELD_LENGTH)                   ' Bead length
        Width = Dimensions.GetValue(1, FIELD_WIDTH)                     ' Bead width
        Height = Dimensions.GetValue(1, FIELD_HEIGHT)                   ' Bead height
        CornerRadius = Dimensions.GetValue(1, FIELD_RADIUS)             ' Chamfer radius
        Angle = Dimensions.GetValue(1, FIELD_ANGLE)                     ' Slant angle

        ' The plate's corner is tangent to the circle at two points.
        ' The incedence angle of the corner must be just slightly greater than 90 degrees.
        ' Find the distance between the two tangent points in prospective
        ' to the distance d.
        EdgeOffset = GetEdgeOffsetFromAngleAndRadius(90 + (Angle / 2), CornerRadius) * 1.05

        ' EdgeOffset is the tangent offset for a corner of 90 + Angle/2 degrees, enlarged by
        ' 5%. It is added on both sides, so Length 30, Width 10 and EdgeOffset 2 give a 34 by
        ' 14 outline.
        TotalLength = Length + (2 * EdgeOffset)
        TotalWidth = Width + (2 * EdgeOffset)

        ' Get the distance to the slant face at the sheet thickness. So that the bead face will lie
        ' completly in the sheet metal face.
        SlantLength = (Width / 2) * System.Math.Tan(((90 - (Angle / 2)) * (System.Math.PI / 180)))

        ' Find the Elliptical arc radius from the distance to the slant face without the sheet metal
        ' under.
        ArcRadius = GetRadiusFromAngleAndHeight(Angle, SlantLength - Height)

        ' SlantLength is the apex height of a V with apex angle Angle over base Width. Width
        ' 10 at 90 degrees gives 5 * tan(45) = 5, and 180 degrees gives 0. Only when this apex
        ' rises above Height is there room for the elliptical arc.
        If SlantLength > Height Then
            ' Find the points at which the Angle's curve meets the YES plane, and
            ' the radius of the Elliptical arc curving up to the sheet thickness
            ' 1. Find the distance of the xy plane to center of arc.
            EdgeOff = GetEdgeOffsetFromAngleAndRadius(90 + (Angle / 2), ArcRadius)
            ' HorizontalOffset = EdgeOff * (1 + cos(90 - Angle/2)), so at 90 degrees it is
            ' about 1.707 * EdgeOff. D2 is set so that Height + SheetThickness - D2 equals
            ' EdgeOff * sin(90 - Angle/2). That vertical drop and HorizontalOffset set the
            ' ellipse ratio.
            HorizontalOffset = EdgeOff + (EdgeOff * System.Math.Cos((90 - (Angle / 2)) * (System.Math.PI / 180)))

            ' Find the distance from the workplane to the center of the arc.
            D2 = Height + SheetThickness - EdgeOff * System.Math.Sin((90 - (Angle / 2)) * (System.Math.PI / 180))

            ' 2. Get the ratio of the ellipse
            Ratio = GetEllipticalRatio(Height + SheetThickness - D2, HorizontalOffset)
        Else
            ' No arc fits here. The radius computed above from a non-positive height is
            ' discarded, HorizontalOffset is 0 and Ratio keeps its default of 0. D2 becomes
            ' the apex of the V on the upper face.
            ArcRadius = 0                                           ' Test if the slant length is less than the height
            HorizontalOffset = 0
            D2 = SheetThickness + SlantLength
        End If

        GeneralPath = FormingShapeArray.GetShape(FormingShape)
        GeneralPathComponent = RemoveGeneralPathComponents(GeneralPath)

        Select Case FormingShape     ' Add the geometry to the GeneralPath
            Case FORMING_SHAPE_REMOVE
                ' Obround outline: the straight sides run between ±(TotalLength -
                ' TotalWidth)/2 and half-round ends of diameter TotalWidth close it. With 34
                ' by 14 the sides run from -10 to 10 and the ends reach ±17. When Length
                ' equals Width the sides collapse and the outline is a circle.
                With GeneralPathComponent.Add()                     ' Sketch should be beyond the sheet metal part
                    .SetStartPoint(-((TotalLength - TotalWidth) / 2), TotalWidth / 2)
                    .AddLineTo((TotalLength - TotalWidth) / 2, TotalWidth / 2)
                    .AddArcTo((TotalLength - TotalWidth) / 2, -(TotalWidth / 2), 0.5)
                    .AddLineTo(-((TotalLength - TotalWidth) / 2), -(TotalWidth / 2))
                    .AddArcTo(-((TotalLength - TotalWidth) / 2), TotalWidth / 2, 0.5)
                End With
               
            Case FORMING_SHAPE_BEAD
                ' The upper edge lies at SheetThickness and the lower edge at 0, so the wall
                ' is one sheet thick. The apex is at SlantLength on both faces, and the path
                ' ends at its start point.
                With GeneralPathComponent.Add()                     ' Sketch is shape of cross section of bead
                    .SetStartPoint(-(TotalWidth / 2), 0)
                    .AddLineTo(-(TotalWidth / 2), SheetThickness)
                    .AddLineTo(-(Width / 2), SheetThickness)
                    .AddLineTo(0, SlantLength + SheetThickness)
                    .AddLineTo(Width / 2, SheetThickness)
                    .AddLineTo(TotalWidth / 2, SheetThickness)
                    .AddLineTo(TotalWidth / 2, 0)
                    .AddLineTo(Width / 2, 0)
                    .AddLineTo(0, SlantLength)
                    .AddLineTo(-(Width / 2), 0)
                    .AddLineTo(-(TotalWidth / 2), 0)
                    ' The fillet indices are positions within the path just built. Adding,
                    ' removing or reordering a segment above moves which corners get
                    ' CornerRadius or ArcRadius.
                    .AddFilletAt(3, CornerRadius)
                    .AddFilletAt(5, ArcRadius)
                    .AddFilletAt(7, CornerRadius)
                    .AddFilletAt(11, CornerRadius)
                    .AddFilletAt(13, ArcRadius)
                    .AddFilletAt(15, CornerRadius)
                End With

            Case FORMING_SHAPE_SPIN_1, _
                 FORMING_SHAPE_SPIN_2
                ' Only the half profile from TotalWidth/2 in to x = 0 is drawn. The outer
                ' curve ends at Height + SheetThickness and the inner one at Height. The two
                ' arcs use opposite signs of the same ratio.
                With GeneralPathComponent.Add()
                    .SetStartPoint(TotalWidth / 2, 0)
                    .AddLineTo(TotalWidth / 2, SheetThickness)
                    .AddLineTo(Width / 2, SheetThickness)
                    .AddLineTo(HorizontalOffset, D2)
                    .AddArcTo(0, Height + SheetThickness, -Ratio)
                    .AddLineTo(0, Height)
                    .AddArcTo(HorizontalOffset, D2 - SheetThickness, Ratio)
                    .AddLineTo(Width / 2, 0)
                    .AddLineTo(TotalWidth / 2, 0)
                    .AddFilletAt(3, CornerRadius)
                    .AddFilletAt(9, CornerRadius)
                End With
        End Select
    End Sub

    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
        Picture = My.Resources.RESOURCE_BMP_134
    End Sub

    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry

        Dim EyePositionComponent As Object
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim SketchShape As Object
        Dim Length As Double
        Dim Width As Double

        ' The remove shape's position is read before the profiles are rebuilt. The bead and
        ' both spin shapes are all placed relative to it.
        Call GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), X, Y, Z)

        ' Update the remove and sketch forming shapes
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_BEAD, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_1, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_2, Dimensions, SheetThickness)

        Length = Dimensions.GetValue(1, FIELD_LENGTH)                   ' Bead length
        Width = Dimensions.GetValue(1, FIELD_WIDTH)                     ' Bead width

        ' Validation allows Length = Width. Then the straight run has no length, so the bead
        ' is suppressed instead of being extruded by zero. It is still repositioned below.
        If (Length - Width) > 0 Then
            FormingShapeArray.GetShape(FORMING_SHAPE_BEAD).Suppressed = False
            SketchShape = FormingShapeArray.GetShape(FORMING_SHAPE_BEAD)
            SetExtrudeDistance(SketchShape, Length - Width)
        Else
            FormingShapeArray.GetShape(FORMING_SHAPE_BEAD).Suppressed = True
        End If

        ' Get the eyeposition component of the bead shape and set the
        ' origin of the part.
        SketchShape = FormingShapeArray.GetShape(FORMING_SHAPE_BEAD)
        EyePositionComponent = GetPositionComponent(SketchShape)
        If Not EyePositionComponent Is Nothing Then
            ' The offsets are half of Length - Width. With Length 30 and Width 10 the bead and
            ' spin 2 sit at X + 10 and spin 1 at X - 10.
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableX).Value = X + (Length - Width) / 2
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableY).Value = Y
            ' All sketches sit one sheet thickness below the remove shape's Z. The profiles
            ' are drawn from 0 up through SheetThickness, so this level is their base.
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value = Z - SheetThickness
            EyePositionComponent = Nothing
        End If

        SketchShape = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_1)
        EyePositionComponent = GetPositionComponent(SketchShape)
        If Not EyePositionComponent Is Nothing Then
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableX).Value = X - (Length - Width) / 2
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableY).Value = Y
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value = Z - SheetThickness
            EyePositionComponent = Nothing
        End If

        SketchShape = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_2)
        EyePositionComponent = GetPositionComponent(SketchShape)
        If Not EyePositionComponent Is Nothing Then
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableX).Value = X + (Length - Width) / 2
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableY).Value = Y
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value = Z - SheetThickness
            EyePositionComponent = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Only Z is moved here. X and Y keep their current values because a thickness change
    ''' leaves length and width as they are.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness

        Dim EyePositionComponent As Object
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim SketchShape As Object

        ' Update extrusion
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)

        ' Update the blank shape and cutter shape.
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_BEAD, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_1, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_2, Dimensions, SheetThickness)

        ' Get the coordinates of the part and set the position of the
        ' cutter shape using the new coordinates.
        Call GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), X, Y, Z)

        ' Z is read after the remove shape is extruded to the new thickness and rebuilt, so
        ' the offset uses the new SheetThickness.
        SketchShape = FormingShapeArray.GetShape(FORMING_SHAPE_BEAD)
        EyePositionComponent = GetPositionComponent(SketchShape)
        If Not EyePositionComponent Is Nothing Then
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value = Z - SheetThickness
            EyePositionComponent = Nothing
        End If

        SketchShape = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_1)
        EyePositionComponent = GetPositionComponent(SketchShape)
        If Not EyePositionComponent Is Nothing Then
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value = Z - SheetThickness
            EyePositionComponent = Nothing
        End If

        SketchShape = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_2)
        EyePositionComponent = GetPositionComponent(SketchShape)
        If Not EyePositionComponent Is Nothing Then
            EyePositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value = Z - SheetThickness
            EyePositionComponent = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Length and width are checked against each other's stored value. To make the width larger
    ''' than the current length, the length has to be raised first. All errors are reported
    ''' through one message at the end.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField

        Dim CurrentError As String

        CurrentError = ""
        ValueOK = True

        Select Case Field
            Case FIELD_LENGTH
                If Value > 0 Then
                    If Not Value >= ExpressionServer.FieldValue(FIELD_WIDTH) Then
                        CurrentError = My.Resources.RESOURCE_ERROR_BEAD_LENGTH_WIDTH
                        ValueOK = False
                    End If
                Else
                    CurrentError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_WIDTH
                If Value > 0 Then
                    If Not Value <= ExpressionServer.FieldValue(FIELD_LENGTH) Then
                        CurrentError = My.Resources.RESOURCE_ERROR_BEAD_LENGTH_WIDTH
                        ValueOK = False
                    End If
                Else
                    CurrentError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_HEIGHT
                If Not Value > 0 Then
                    CurrentError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_RADIUS
                If Not Value > 0 Then
                    CurrentError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_ANGLE
                ' The value is converted to degrees before the check, and the valid range is
                ' above 0 up to 180. At 180 the slant length becomes 0, so the no-arc branch
                ' of the geometry is always taken. Near 0 the slant length grows without
                ' bound.
                If Not (Value * m_cForm.AngleToDegreeRatio > 0 And Value * m_cForm.AngleToDegreeRatio <= 180) Then
                    CurrentError = My.Resources.RESOURCE_ERROR_LESS_THAN_180_DEG
                    ValueOK = False
                End If
        End Select

        If Not ValueOK Then
            Call DisplayEvaluationError(CurrentError)                                             ' Display error message
        End If

    End Sub

    Private Sub InitializeUnits()

        ' Store the length and angular units to the m_cForm class.
        m_cForm.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
        m_cForm.FieldUsesPageAngleUnits(FIELD_ANGLE) = True

    End Sub

    ''' <summary>
    ''' A new CForm is made on every call and cleaned up on both paths. When initialization
    ''' fails, the error is shown and the function returns 1.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
        ' The OnEdit function is called when the ISMForm needs to be edited.
        ' When the function is called, the Shape argument contains the first forming shape passed
        ' when the ISMWizard was first executed on the forming request.

        ' Create a new instance of the common form class.
        m_cForm = New CForm

        ' The common class contains a function that ensures that
        ' the correct number of forming shapes are passed when the ISMWizard
        ' was first executed.  In the event that it did not, CForm will
        ' display an error message.
        If m_cForm.InitializeEdit(Shape) Then

            ' Units are set only after initialization succeeds and before Edit runs, so the
            ' fields are set up before the form is shown.
            InitializeUnits()                                                   ' Store forming shape units to common form class

            ' Form name fields
            m_cForm.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
            m_cForm.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cForm.FieldUserName(FIELD_HEIGHT) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS
            m_cForm.FieldUserName(FIELD_ANGLE) = My.Resources.RESOURCE_ANGLE

            ' Set the variable name for each field
            m_cForm.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L
            m_cForm.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
            m_cForm.FieldVariableName(FIELD_HEIGHT) = My.Resources.RESOURCE_H
            m_cForm.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R
            m_cForm.FieldVariableName(FIELD_ANGLE) = My.Resources.RESOURCE_A

            ' Set the the current field description
            m_cForm.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_BEAD_L
            m_cForm.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_BEAD_W
            m_cForm.FieldDescription(FIELD_HEIGHT) = My.Resources.RESOURCE_DESCR_BEAD_H
            m_cForm.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_BEAD_R
            m_cForm.FieldDescription(FIELD_ANGLE) = My.Resources.RESOURCE_DESCR_BEAD_A

            ' Call the common m_cForm's edit feature
            ISMForm_OnEdit = m_cForm.Edit()
        Else
            ' The common initialization function returned False.  Display a common error message.
            Call DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If

        ' Cleanup Objects
        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' The return value is never assigned, so this always returns 0. Apart from calling Update
    ''' instead of Edit, the flow matches OnEdit.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer

        ' The OnUpdate function is called when the ISMWizard detects that a known forming
        ' shape detail changed and would require an update.  This occurs when the ISMWizard detects that
        ' the sheet metal thickness changed. The sheth_update would usually modify the dimensions,
        ' but the ISMWizard does not detect that. When the sheth_update is performed, it also
        ' triggers a ISMForm_OnUpdate call.

        ' When the function is called, the Shape argument contains the first forming shape passed
        ' when the ISMWizard was first executed on the forming request.

        ' Create a new instance of the common form class.
        m_cForm = New CForm

        ' The common class contains a function that ensures that
        ' the correct number of forming shapes are passed when the ISMWizard
        ' was first executed.  In the event that it did not, CForm will
        ' display an error message.
        If m_cForm.InitializeUpdate(Shape) Then

            InitializeUnits()                                                   ' Store forming shape units to common form class

            ' Call the common form's update feature
            m_cForm.Update()

        Else

            ' The common initialization function returned False.  Display a common error message.
            Call DisplayFormingInitializationError()
        End If

        ' Cleanup objects
        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Dimensions and the new SheetThickness go straight to CForm. The UpdateThickness handler
    ''' above then refits the remove shape and lowers the sketches to match.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, _
                                                        ByRef Dimensions As CDimensionTable, _
                                                        ByVal SheetThickness As Double) As Integer

        ' The OnUpdateThickness method is called when the ISMWizard detects that
        ' the sheet metal thickness parameter changed and that the sheet metal thickness
        ' definition variable value does not match the current sheet metal thickness.

        ' This data is usually changed with the sheth_update tool.  The ISM data is
        ' does not get updated until the ISMWizard is executed.  When the ISMWizard
        ' executes and finds the data out of sync with the part, it calls OnUpdateThickness

        ' Create a new instance of the common form class.
        m_cForm = New CForm

        ' The common class contains a function that ensures that
        ' the correct number of forming shapes are passed when the ISMWizard
        ' was first executed.  In the event that it did not, CForm will
        ' display an error message.
        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then

            InitializeUnits()                                                   ' Store forming shape units to common form class
            m_cForm.UpdateThickness_Renamed()                                   ' Execute forming shape update code, so that the
            ' remove shape can be adjusted to follow the sheet metal part.
        Else
            ' The common initialization function returned False.  Display a common error message.
            Call DisplayFormingInitializationError()
        End If

        ' Cleanup Objects
        m_cForm.CleanupObjects()

    End Function
End Class
