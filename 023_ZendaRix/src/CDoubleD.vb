' Defines a punch outline made from a circle of the given diameter with two parallel flats a given
' width apart. Each update or edit creates a new CPunch, marks both fields as page length units
' and runs it. The punch calls back through events for the diagram, field validation and the
' outline, and CleanupObjects runs at the end of each call.
Imports System.Runtime.InteropServices
Imports SelroRo
Imports FendaLor
Imports ICAOCommon
Imports System.Math

<Guid("25B2E9DE-31AB-4C91-A58B-8651AB800BEB"), ProgId("ZendaRix.CDoubleD"),ClassInterface(ClassInterfaceType.None)> _
Public Class CDoubleD
    Inherits ISMExtrude

   Private Const FIELD_DIAMETER As Short = 1
   Private Const FIELD_WIDTH As Short = 2

   Private WithEvents m_cPunch As CPunch = Nothing

   Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture
      Picture = My.Resources.Resources.RESOURCE_BMP_112
   End Sub

   ''' <summary>
   ''' Adds one path made of two circular arcs joined by two straight flats.
   ''' </summary>
   Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As SelroRo.CDimensionTable) Handles m_cPunch.UpdateGeometry
       Dim ShapePath As Object
       Dim Diameter As Double
       Dim Width As Double
       Dim X As Double
       Dim Y As Double

       ' use General Path component
       ShapePath = PathComponents.Add()

       Diameter = Dimensions.GetValue(1, FIELD_DIAMETER)
       Width = Dimensions.GetValue(1, FIELD_WIDTH)

       X = Width / 2
       ' X is half the width and Y the height where each flat meets the circle: Diameter 10 and
       ' Width 6 give X = 3 and Y = sqrt(25 - 9) = 4.
       Y = ((Diameter / 2) ^ 2 - X ^ 2) ^ 0.5

       ShapePath.SetStartPoint(-X, Y)

       ' The third argument is the arc's rise above its chord divided by the chord length W, here
       ' (5 - 4) / 6 = 1/6. The path runs through the top arc, the right flat at x = X, the bottom
       ' arc, and then the left flat back to the start.
       ShapePath.AddArcTo(X, Y, (Diameter / 2 - Y) / Width)
       ShapePath.AddLineTo(X, -Y)

       ShapePath.AddArcTo(-X, -Y, (Diameter / 2 - Y) / Width)
       ShapePath.AddLineTo(-X, Y)
   End Sub

   Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
      Dim strError As String = String.Empty

      ValueOK = True

      Select Case Field
         Case FIELD_DIAMETER
            If Value > 0 Then
               ' A diameter smaller than the width would make the square root in the outline
               ' negative, so it is rejected.
               If Not Value >= ExpressionServer.FieldValue(FIELD_WIDTH) Then
                  strError = My.Resources.RESOURCE_ERROR_DIAM_GT_WIDTH_2
                  ValueOK = False
               End If
            Else
               strError = My.Resources.RESOURCE_ERROR_DIAM_GREATER_THAN_ZERO
               ValueOK = False
            End If
         Case FIELD_WIDTH
            ' Width must be positive and strictly less than the diameter.
            If Not (Value > 0 And Value < ExpressionServer.FieldValue(FIELD_DIAMETER)) Then
               strError = My.Resources.RESOURCE_ERROR_DIAM_GT_WIDTH_2
               ValueOK = False
            End If
      End Select

      If Not ValueOK Then
         DisplayEvaluationError(strError)
      End If
   End Sub

   ''' <summary>
   ''' Returns 1 when initialization fails and 0 otherwise; field names and descriptions are set
   ''' only on the edit path.
   ''' </summary>
   Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
      m_cPunch = New CPunch

      If m_cPunch.InitializeUpdate(Shape) Then

         m_cPunch.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
         m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True

         m_cPunch.Update()
      Else
         DisplayInitializationError()
         ISMExtrude_OnUpdate = 1
      End If
      m_cPunch.CleanupObjects()
   End Function

   Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
      m_cPunch = New CPunch

      If m_cPunch.InitializeEdit(Shape) Then

         m_cPunch.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
         m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True

         m_cPunch.FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
         m_cPunch.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH

         m_cPunch.FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_D
         m_cPunch.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W

         m_cPunch.FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_DIAM_CIRC
         m_cPunch.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_CIRCLED_WIDTH

         ' The result of Edit becomes the return value on success.
         ISMExtrude_OnEdit = m_cPunch.Edit
      Else
         DisplayInitializationError()
         ISMExtrude_OnEdit = 1
      End If
      m_cPunch.CleanupObjects()
   End Function
End Class
