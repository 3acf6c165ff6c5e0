' Builds a dimple-hole forming feature. Each edit, update or thickness change creates a new CForm,
' sets up the four dimension fields and runs it. The form then calls back through events for the
' diagram, field validation and geometry. On geometry or thickness events, shape 1 of the
' forming-shape array gets a circular outline and shape 2 a closed seven-point outline, both sized
' from the dimension table and sheet thickness. Shape 2 is then placed at shape 1's X and Y, one
' sheet thickness lower in Z, and CleanupObjects runs at the end of each entry point.
Imports System.Runtime.InteropServices
Imports SelroRo
Imports FendaLor
Imports ICAOCommon
Imports System.Math
Imports DordaTra

<Guid("25B2E9DC-31AB-4C91-A58B-8651AB800BEB"), ProgId("ZendaRix.CDimpleHole"),ClassInterface(ClassInterfaceType.None)> _
Public Class CDimpleHole
    Inherits ISMForm

    ''' <summary>
    ''' Field numbers are used both as form field indices and as the column passed to
    ''' Dimensions.GetValue, so they must match the dimension table layout.
    ''' </summary>
    Private Const FIELD_DIAMETER As Short = 1
    Private Const FIELD_HOLE_DIAMETER As Short = 2
    Private Const FIELD_DEPTH As Short = 3
    Private Const FIELD_ANGLE As Short = 4

    ''' <summary>
    ''' Indices into the forming-shape array: shape 1 gets the circle and shape 2 the closed
    ''' outline; the event handlers pass these as the literals 1 and 2.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1
    Private Const FORMING_SHAPE_SPIN As Short = 2

   ''' <summary>
   ''' Replaced by a new instance in each entry point; its events reach the m_cForm_ handlers below.
   ''' </summary>
   Private WithEvents m_cForm As CForm = Nothing

    ''' <summary>
    ''' Rebuilds the chosen shape from the profile returned by RemoveGeneralPathComponents; a
    ''' FormingShape other than 1 or 2 adds no path.
    ''' </summary>
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)
       Dim Profile As Object
       Dim ShapePath As Object
       Dim Diameter As Double
       Dim HoleDiameter As Double
       Dim Depth As Double
       Dim Angle As Double
       Dim DiamTan As Double

       ' The row index and FIELD_DIAMETER are both 1, so this reads the same cell as GetValue(1,
       ' FIELD_DIAMETER).
       Diameter = Dimensions.GetValue(FIELD_DIAMETER, 1)
       HoleDiameter = Dimensions.GetValue(1, FIELD_HOLE_DIAMETER)
       Depth = Dimensions.GetValue(1, FIELD_DEPTH)
       Angle = Dimensions.GetValue(1, FIELD_ANGLE)

       ' Widens the diameter by the run of the angled wall on both sides, with the angle taken as
       ' degrees and halved: Diameter 10, Depth 2 and Angle 90 give 2·2·tan(45°) + 10 = 14.
       DiamTan = (Depth * Tan(Angle / 2 * (3.14159265358979 / 180))) * 2 + Diameter

       Profile = RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))

       Select Case FormingShape
           Case FORMING_SHAPE_REMOVE
          ShapePath = Profile.Add()

          ' A circle of radius DiamTan/2 about the origin, 7 in the example above; it does not
          ' depend on sheet thickness.
          ShapePath.SetStartPoint(0, 0)
          ShapePath.AddEllipse(0, 0, DiamTan / 2)

           Case FORMING_SHAPE_SPIN
          ShapePath = Profile.Add()

          ' Closed outline ending where it starts; with DiamTan 14, Diameter 10, HoleDiameter 4,
          ' Depth 2 and thickness 1 the points are (7,0), (7,1), (5,3), (2,3), (2,2), (5,2),
          ' (7,0).
          ShapePath.SetStartPoint(DiamTan / 2, 0)
          ShapePath.AddLineTo(DiamTan / 2, SheetThickness)

          ShapePath.AddLineTo(Diameter / 2, SheetThickness + Depth)
          ShapePath.AddLineTo(HoleDiameter / 2, SheetThickness + Depth)
          ShapePath.AddLineTo(HoleDiameter / 2, Depth)
          ShapePath.AddLineTo(Diameter / 2, Depth)
          ShapePath.AddLineTo(DiamTan / 2, 0)
       End Select
    End Sub

    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
        Picture = My.Resources.Resources.RESOURCE_BMP_126
    End Sub

    ''' <summary>
    ''' Reads shape 1's position before either outline is rebuilt, then rebuilds both and moves
    ''' shape 2 to the same X and Y with Z lowered by the thickness, e.g. Z 5 and thickness 1 give
    ''' 4. If shape 2 has no position component, its position is left as it is.
    ''' </summary>
    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        Dim Position As Object
        Dim NewX As Double
        Dim NewY As Double
        Dim NewZ As Double

        GetShapePosition(FormingShapeArray.GetShape(1), NewX, newY, newZ)

        UpdateProfileGeometry(FormingShapeArray, 1, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, 2, Dimensions, SheetThickness)

        Position = GetPositionComponent(FormingShapeArray.GetShape(2))
        If Not Position Is Nothing Then
            Position.Variable(EyePositionAndAnchorComponentVariables.eyePositionX).Value = NewX
            Position.Variable(EyePositionAndAnchorComponentVariables.eyePositionY).Value = newY
            Position.Variable(EyePositionAndAnchorComponentVariables.eyePositionZ).Value = newZ - SheetThickness
            Position = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Only shape 2's outline is rebuilt, because shape 1's circle does not use SheetThickness;
    ''' shape 2 keeps its X and Y and only its Z is set again.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        Dim Position As Object
        Dim NewX As Double
        Dim NewY As Double
        Dim NewZ As Double

        SetExtrudeDistance(FormingShapeArray.GetShape(1), SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, 2, Dimensions, SheetThickness)
        GetShapePosition(FormingShapeArray.GetShape(1), NewX, newY, newZ)

        Position = GetPositionComponent(FormingShapeArray.GetShape(2))
        If Not Position Is Nothing Then
            Position.Variable(EyePositionAndAnchorComponentVariables.eyePositionZ).Value = newZ - SheetThickness
            Position = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets ValueOK for one field, checking it against other fields' current values from
    ''' ExpressionServer, and shows the matching error text when the check fails.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim strError As String = String.Empty

        ValueOK = True

        Select Case Field
            Case FIELD_DIAMETER
                ' Diameter must be positive and strictly larger than the hole diameter; the hole
                ' diameter check below is the mirror rule, so equal values fail either way.
                If Value > 0 Then
                    If Not (Value > ExpressionServer.FieldValue(FIELD_HOLE_DIAMETER)) Then
                        strError = My.Resources.RESOURCE_ERROR_DIMPLE_HOLE_DIAMTER
                        ValueOK = False
                    End If
                Else
                    strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_HOLE_DIAMETER
                If Value > 0 Then
                    If Not (Value < ExpressionServer.FieldValue(FIELD_DIAMETER)) Then
                        strError = My.Resources.RESOURCE_ERROR_DIMPLE_HOLE_DIAMTER
                        ValueOK = False
                    End If
                Else
                    strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_DEPTH
                If Not (Value > 0) Then
                    strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_ANGLE
                ' Value times AngleToDegreeRatio gives degrees. It must lie strictly between 0 and
                ' 180 so the half angle passed to Tan in UpdateProfileGeometry stays below 90
                ' degrees.
                If Not (Value * m_cForm.AngleToDegreeRatio > 0 And Value * m_cForm.AngleToDegreeRatio < 180) Then
                    strError = My.Resources.RESOURCE_ERROR_LESS_THAN_180_DEG
                    ValueOK = False
                End If
        End Select

        If Not ValueOK Then
           DisplayEvaluationError(strError)
        End If
    End Sub

   ''' <summary>
   ''' Each entry point calls this only after a successful initialization and before Edit, Update or
   ''' UpdateThickness_Renamed.
   ''' </summary>
   Private Sub InitializeUnits()

      m_cForm.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
      m_cForm.FieldUsesPageLengthUnits(FIELD_HOLE_DIAMETER) = True
      m_cForm.FieldUsesPageLengthUnits(FIELD_DEPTH) = True
      m_cForm.FieldUsesPageAngleUnits(FIELD_ANGLE) = True

   End Sub


    ''' <summary>
    ''' A new CForm is created for each call, and CleanupObjects runs whether or not initialization
    ''' succeeded. A failed initialization returns 1; otherwise the function returns 0.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

      m_cForm = New CForm
        If m_cForm.InitializeEdit(Shape) Then

         InitializeUnits()

            m_cForm.FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cForm.FieldUserName(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_HOLE_DIAMETER
            m_cForm.FieldUserName(FIELD_DEPTH) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldUserName(FIELD_ANGLE) = My.Resources.RESOURCE_ANGLE

            m_cForm.FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_D
            m_cForm.FieldVariableName(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_HD
            m_cForm.FieldVariableName(FIELD_DEPTH) = My.Resources.RESOURCE_H
            m_cForm.FieldVariableName(FIELD_ANGLE) = My.Resources.RESOURCE_A

            m_cForm.FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_DIMPLE_D
            m_cForm.FieldDescription(FIELD_HOLE_DIAMETER) = My.Resources.RESOURCE_DESCR_DIMPLE_HD
            m_cForm.FieldDescription(FIELD_DEPTH) = My.Resources.RESOURCE_DESCR_DIMPLE_H
            m_cForm.FieldDescription(FIELD_ANGLE) = My.Resources.RESOURCE_DESCR_DIMPLE_A

            m_cForm.Edit()
        Else
           DisplayFormingInitializationError()
           ISMForm_OnEdit = 1
        End If
        m_cForm.CleanupObjects()
    End Function


    ''' <summary>
    ''' The function value is never assigned, so it returns 0 even when initialization fails and
    ''' only the error is shown.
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
    ''' Initialization receives the new dimensions and thickness directly; as in ISMForm_OnUpdate,
    ''' the return value stays 0 on failure.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer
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
