''' <summary>
''' Describes a rectangle with rounded corners through a CPunch created anew on each OnUpdate or
''' OnEdit call, and answers its events with the diagram picture, field validation and an outline.
''' The outline is a rectangle centered on the origin, built from the length and width fields and
''' then filleted with the radius field. Validation links the fields: besides requiring positive
''' values, it rejects a radius that is not smaller than half the shorter side.
''' </summary>
<System.Runtime.InteropServices.Guid("25B2E9FE-31AB-4C91-A58B-8651AB800BEB"), _
 System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
 System.Runtime.InteropServices.ProgId("ZendaRix.CRectangleRounded")> Public Class CRectangleRounded
Inherits SelroRo.ISMExtrude
   Const FIELD_LENGTH As Int16 = 1
   Const FIELD_WIDTH As Int16 = 2
   Const FIELD_RADIUS As Int16 = 3

   Private WithEvents m_cPunch As CPunch

   Public Sub New()
       MyBase.New
       m_cPunch = Nothing
   End Sub

   Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture
       Picture = My.Resources.RESOURCE_BMP_106
   End Sub
   Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As SelroRo.CDimensionTable) Handles m_cPunch.UpdateGeometry
       Dim Path As Object
       Dim Length, Width, Radius As Double

       ' Length and width are halved to center the rectangle on the origin, but Radius is used at
       ' its full value.
       Length = Dimensions.GetValue(FIELD_LENGTH, FIELD_LENGTH) / 2
       Width = Dimensions.GetValue(FIELD_LENGTH, FIELD_WIDTH) / 2
       Radius = Dimensions.GetValue(FIELD_LENGTH, FIELD_RADIUS)
       Path = PathComponents.Add()

       Path.SetStartPoint(-Length, Width)
       Path.AddLineTo(Length, Width)
       Path.AddLineTo(Length, -Width)
       Path.AddLineTo(-Length, -Width)
       Path.AddLineTo(-Length, Width)

       ' The closed rectangle is traced first. AddFilletAt is then called with indices 1, 3, 5 and
       ' 7, each time with the same Radius.
       Path.AddFilletAt(1, Radius)
       Path.AddFilletAt(3, Radius)
       Path.AddFilletAt(5, Radius)
       Path.AddFilletAt(7, Radius)
   End Sub
    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
        Dim Msg As String
        Dim ValueError As Boolean

        Msg = String.Empty
        ValueOK = True
        ' ValueError reads all three current values from ExpressionServer, whichever field is
        ' being checked. The radius must stay below half the smaller side, and when length and
        ' width are equal the length branch applies. With length 10 and width 4, a radius of 2 or
        ' more sets the flag, while 1.9 passes.
        ValueError = (ExpressionServer.FieldValue(FIELD_LENGTH) > ExpressionServer.FieldValue(FIELD_WIDTH) And ExpressionServer.FieldValue(FIELD_RADIUS) >= (ExpressionServer.FieldValue(FIELD_WIDTH) / 2)) Or _
                     (ExpressionServer.FieldValue(FIELD_WIDTH) >= ExpressionServer.FieldValue(FIELD_LENGTH) And ExpressionServer.FieldValue(FIELD_RADIUS) >= (ExpressionServer.FieldValue(FIELD_LENGTH) / 2))

        ' Length and width edits are checked only for being positive. ValueError matters only when
        ' the radius field is validated.
        Select Case Field
            Case FIELD_LENGTH, FIELD_WIDTH
                If Value <= 0 Then
                    Msg = My.Resources.RESOURCE_ERROR_L_AND_W_GTZ
                    ValueOK = False
                End If
            Case FIELD_RADIUS
                ' Value must be positive first. The size test then uses the radius held by
                ' ExpressionServer, not Value.
                If Value > 0 Then
                    If ValueError = True Then
                        ' Repeats the length-versus-width comparison so the message names the side
                        ' that limited the radius, which is width in the 10 by 4 example.
                        If ExpressionServer.FieldValue(FIELD_LENGTH) > ExpressionServer.FieldValue(FIELD_WIDTH) Then
                            Msg = My.Resources.RESOURCE_ERROR_RADIUS_LESS_THAN + " " + My.Resources.RESOURCE_WIDTH + "."
                        Else
                            Msg = My.Resources.RESOURCE_ERROR_RADIUS_LESS_THAN + " " + My.Resources.RESOURCE_LENGTH + "."
                        End If
                        ValueOK = False
                    End If
                Else
                    Msg = My.Resources.RESOURCE_ERROR_RADIUS_GTZ
                    ValueOK = False
                End If
        End Select

      If Not ValueOK Then
          Utils.DisplayEvaluationError(Msg)
      End If
   End Sub

   ''' <summary>
   ''' Returns 1 on failed initialization. Otherwise the result stays at the Integer default 0.
   ''' </summary>
   Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
       m_cPunch = New CPunch()
       If (m_cPunch.InitializeUpdate(Shape) = True) Then
           m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
           m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
           m_cPunch.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
           m_cPunch.Update()
       Else
           Utils.DisplayInitializationError()
           ISMExtrude_OnUpdate = 1
       End If

       ' Cleanup runs even when initialization fails, and 1 is returned then.
       m_cPunch.CleanupObjects()
   End Function

   Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
       m_cPunch = New CPunch()
       ' All three fields are flagged as page-length values and given names and descriptions
       ' before Edit runs.
       If (m_cPunch.InitializeEdit(Shape) = True) Then
           m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
           m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
           m_cPunch.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
           m_cPunch.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
           m_cPunch.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
           m_cPunch.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS
           m_cPunch.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L
           m_cPunch.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
           m_cPunch.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R
           m_cPunch.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_RECT_L
           m_cPunch.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_RECT_W
           m_cPunch.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_RADIUS
           ISMExtrude_OnEdit = m_cPunch.Edit()
       Else
           Utils.DisplayInitializationError()
           ISMExtrude_OnEdit = 1
       End If
       m_cPunch.CleanupObjects()
   End Function
End Class
