''' <summary>
''' Supplies the dimension fields, validation and outline for one extruded shape by answering the
''' events of a CPunch that it creates anew on each OnUpdate or OnEdit call. Each entry point
''' initializes that CPunch from the shape and flags both fields as page-length values before
''' running Update or Edit. The handlers here supply the diagram picture, check field values and
''' trace a closed band between two arcs sized by the radius and width fields.
''' </summary>
<System.Runtime.InteropServices.Guid("25B2E9FA-31AB-4C91-A58B-8651AB800BEB"), _
 System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
 System.Runtime.InteropServices.ProgId("ZendaRix.CRadius")> Public Class CRadius
Inherits SelroRo.ISMExtrude
   Const DIAGRAM_PICTURE As Int16 = 113
   Const FIELD_RADIUS As Int16 = 1
   Const FIELD_WIDTH As Int16 = 2

   ''' <summary>
   ''' Declared WithEvents so the Handles clauses below bind to whichever CPunch is currently
   ''' assigned. It stays Nothing until an entry point creates one.
   ''' </summary>
   Private WithEvents m_cPunch As CPunch

   Public Sub New()
       MyBase.New
       m_cPunch = Nothing
   End Sub

   Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture
       Picture = My.Resources.RESOURCE_BMP_113
   End Sub
   Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As SelroRo.CDimensionTable) Handles m_cPunch.UpdateGeometry
      Dim Path As Object
      Dim Radius, Width, FilletRadius As Double

      Path = PathComponents.Add()
      ' Both lookups pass 1 as the first argument and pick the field with the second; CDbl
      ' converts each result to Double.
      Radius = CDbl(Dimensions.GetValue(FIELD_RADIUS, FIELD_RADIUS))
      Width = CDbl(Dimensions.GetValue(FIELD_RADIUS, FIELD_WIDTH))
      FilletRadius = 0.2071067811865475

      ' With Radius 10 and Width 2 the points run (8,-2), (10,-2), (10,0), then an arc to (0,10),
      ' then (-2,10) and (-2,8), then an arc back to the start (8,-2). The outer and inner arcs
      ' run in opposite directions and take opposite-signed last arguments.
      Path.SetStartPoint(Radius - Width, -Width)
      Path.AddLineTo(Radius, -Width)
      Path.AddLineTo(Radius, 0)
      Path.AddArcTo(0, Radius, -FilletRadius)
      Path.AddLineTo(-Width, Radius)
      Path.AddLineTo(-Width, Radius - Width)
      Path.AddArcTo(Radius - Width, -Width, FilletRadius)
   End Sub
   Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
       Dim Msg As String

       Msg = String.Empty
       ValueOK = True

       Select Case Field
           Case FIELD_RADIUS, FIELD_WIDTH
               ' A zero or negative radius or width is rejected. Any other field number leaves
               ' ValueOK True, and no message is shown.
               If Value <= 0 Then
                   Msg = My.Resources.RESOURCE_ERROR_ALL_FIELDS_GTZ
                   ValueOK = False
               End If
       End Select

       If Not ValueOK Then
           Utils.DisplayEvaluationError(Msg)
       End If
   End Sub
   ''' <summary>
   ''' Returns 1 when initialization fails. On success nothing assigns the result, so the Integer
   ''' default 0 is returned.
   ''' </summary>
   Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
       m_cPunch = New CPunch()
       If (m_cPunch.InitializeUpdate(Shape) = True) Then
           m_cPunch.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
           m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
           m_cPunch.Update()
       Else
           Utils.DisplayInitializationError()
           ISMExtrude_OnUpdate = 1
       End If

       ' CleanupObjects runs even when initialization fails (the function then returns 1).
       m_cPunch.CleanupObjects()
   End Function

   Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
       m_cPunch = New CPunch()
       If (m_cPunch.InitializeEdit(Shape) = True) Then
           m_cPunch.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
           m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
           m_cPunch.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS
           m_cPunch.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
           m_cPunch.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R
           m_cPunch.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
           m_cPunch.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_RADIUS_RADII
           m_cPunch.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_CIRCLED_WIDTH
           ISMExtrude_OnEdit = m_cPunch.Edit()
       Else
           Utils.DisplayInitializationError()
           ISMExtrude_OnEdit = 1
       End If
       m_cPunch.CleanupObjects()
   End Function
End Class
