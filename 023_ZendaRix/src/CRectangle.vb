''' <summary>
''' Describes a rectangle punch centered on the origin through a CPunch created anew on each
''' OnUpdate or OnEdit call. This class answers that CPunch's events with the diagram picture,
''' positive-size checks and a four-sided outline built from the length and width fields. Both
''' fields are flagged as page-length values before Update or Edit. OnEdit also gives each field a
''' display name, a variable name and a description from resources before calling Edit.
''' </summary>
<System.Runtime.InteropServices.Guid("25B2E9FC-31AB-4C91-A58B-8651AB800BEB"), _
 System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
 System.Runtime.InteropServices.ProgId("ZendaRix.CRectangle")> Public Class CRectangle
Inherits SelroRo.ISMExtrude
   Const FIELD_LENGTH As Int16 = 1
   Const FIELD_WIDTH As Int16 = 2

   Private WithEvents m_cPunch As CPunch

   Public Sub New()
       MyBase.New
       m_cPunch = Nothing
   End Sub

   Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture
       Picture = My.Resources.RESOURCE_BMP_109
   End Sub
   Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As SelroRo.CDimensionTable) Handles m_cPunch.UpdateGeometry
       Dim Path As Object
       Dim Length, Width As Double

       ' Both dimensions are halved so the rectangle is centered: length 10 and width 4 give
       ' corners (-5,2), (5,2), (5,-2) and (-5,-2). The last line returns to (-5,2) to close the
       ' outline.
       Length = Dimensions.GetValue(FIELD_LENGTH, FIELD_LENGTH) / 2
       Width = Dimensions.GetValue(FIELD_LENGTH, FIELD_WIDTH) / 2
       Path = PathComponents.Add()

       Path.SetStartPoint(-Length, Width)
       Path.AddLineTo(Length, Width)
       Path.AddLineTo(Length, -Width)
       Path.AddLineTo(-Length, -Width)
       Path.AddLineTo(-Length, Width)
   End Sub
   Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
       Dim Msg As String

       Msg = String.Empty
       ValueOK = True

      Select Case Field
            Case FIELD_LENGTH, FIELD_WIDTH
                ' Length and width must both be greater than zero. The error message is shown only
                ' when this check fails.
                If Value <= 0 Then
                    Msg = My.Resources.RESOURCE_ERROR_L_AND_W_GTZ
                    ValueOK = False
                End If
        End Select

      If Not ValueOK Then
          Utils.DisplayEvaluationError(Msg)
      End If
   End Sub

   ''' <summary>
   ''' Returns 1 if initialization fails. Otherwise nothing assigns the result, so it comes back as
   ''' 0.
   ''' </summary>
   Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
       m_cPunch = New CPunch()
       If (m_cPunch.InitializeUpdate(Shape) = True) Then
           m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
           m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
           m_cPunch.Update()
       Else
           Utils.DisplayInitializationError()
           ISMExtrude_OnUpdate = 1
       End If

       ' Cleanup runs whether or not initialization succeeded; a failed one returns 1.
       m_cPunch.CleanupObjects()
   End Function

   Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
       m_cPunch = New CPunch()
       If (m_cPunch.InitializeEdit(Shape) = True) Then
           m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
           m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
           m_cPunch.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
           m_cPunch.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
           m_cPunch.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L
           m_cPunch.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
           m_cPunch.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_RECT_L
           m_cPunch.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_RECT_W
           ' OnEdit returns whatever Edit yields, or 1 when the shape cannot be initialized.
           ISMExtrude_OnEdit = m_cPunch.Edit()
       Else
           Utils.DisplayInitializationError()
           ISMExtrude_OnEdit = 1
       End If
       m_cPunch.CleanupObjects()
   End Function
End Class
