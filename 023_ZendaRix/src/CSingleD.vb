Imports System.Runtime.InteropServices
Imports FendaLor
Imports SelroRo

''' <summary>
''' Punched round cut-out with one flat side, sized by a diameter and a width running from the far
''' edge of the circle to the flat.
''' </summary>
<Guid("25B2EA0E-31AB-4C91-A58B-8651AB800BEB")> <ProgId("ZendaRix.CSingleD")> <ClassInterface(ClassInterfaceType.None)> Public Class CSingleD
    Inherits ISMExtrude

    Private Const FIELD_DIAMETER As Short = 1
    Private Const FIELD_WIDTH As Short = 2

    ' Component CPunch object
    WithEvents m_cPunch As CPunch = Nothing

    ' ######################################################################
    ' Forming and Drilling Specific Code. Modify for your specific Component
    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As Image) Handles m_cPunch.GetDiagramPicture
        ' This event handles retrieving the image that appears in the upper thirds of the
        ' Forming Dialog.  Modify this subroutine to add your own diagram.
        ' This implementation pulls the image out of the local resources for the 
        ' component.  To use a file from disk, replace the code in this subroutine with 
        ' code similar to:
        '
        '   Picture = LoadPicture(FILENAME)
        '
        ' where FILENAME is a string containing the path and name for the image.
        '
        ' BMPs that have been inserted into the ICAO project need to be
        ' used from within the resources as follows, substituting the Object name
        ' inserted into the project for 'NEW_FORMING_BMP_FILE' below.  Be sure to
        ' include the resx extension on the object
        '
        '   Picture = My.Resources.NEW_FORMING_BMP_FILE
        '
        ' BMPs with transparent areas need to replace color with 'Grey' and the
        ' transparency key needs to be set to 'Grey' in the foreground and background
        ' color properties of the PictureBox control on the Visual Studio
        ' development form, CForm.
        Picture = My.Resources.RESOURCE_BMP_111
    End Sub

    ' ######################################################################
    ' Drilling Specific Code. Modify for your specific Punch
    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry
        ' Circle of radius D/2 centred on the origin, cut by a vertical flat at X = W - D/2, where
        ' Y is half the flat's length. D 10 and W 8 give X 3 and Y 4.
        Dim Path As Object = PathComponents.Add
        Dim X As Double
        Dim Y As Double
        Dim Diameter As Double

        ' Construct the geometry

        Diameter = Dimensions.GetValue(1, FIELD_DIAMETER)

        ' Y is real and nonzero only when 0 < W < D. ValidateField narrows this to D/2 < W < D,
        ' which keeps the flat on the positive side of the centre. If W equalled D, Y would be
        ' zero and the arc term would divide by zero.
        X = Dimensions.GetValue(1, FIELD_WIDTH) - Diameter / 2
        ' point 1
        Y = Math.Pow(Math.Pow((Diameter / 2), 2) - Math.Pow(X, 2), 0.5)
        ' The path runs down the flat and then arcs back to the start. The arc's third argument is
        ' the distance from the flat to the far edge, D/2 + X, divided by the flat's length 2Y: 8
        ' / 8 = 1 in the example above.
        Path.SetStartPoint(X, Y)
        ' point 2
        Path.AddLineTo(X, -Y)
        ' point 3
        Path.AddArcTo(X, Y, (Diameter / 2 + X) / (Y * 2))
    End Sub

    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
        Dim LocalizedErrorMessage As String = String.Empty

        ValueOK = True
        ' Accepts only D/2 < W < D, reading both fields from the expression server. With D 10, W
        ' must lie strictly between 5 and 10.
        Dim OffFlange As Boolean = (ExpressionServer.FieldValue(FIELD_DIAMETER) > ExpressionServer.FieldValue(FIELD_WIDTH) And ExpressionServer.FieldValue(FIELD_WIDTH) > ExpressionServer.FieldValue(FIELD_DIAMETER) / 2)

        Select Case Field
            ' A nonpositive diameter gets its own message before the range check is applied.
            Case FIELD_DIAMETER
                If Value > 0 Then
                    If Not OffFlange Then
                        LocalizedErrorMessage = My.Resources.RESOURCE_ERROR_DIAM_GT_WIDTH
                        ValueOK = False
                    End If
                Else
                    LocalizedErrorMessage = My.Resources.RESOURCE_ERROR_DIAM_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_WIDTH
                If Not OffFlange Then
                    LocalizedErrorMessage = My.Resources.RESOURCE_ERROR_DIAM_GT_WIDTH
                    ValueOK = False
                End If
        End Select

        If Not ValueOK Then
            Call DisplayEvaluationError(LocalizedErrorMessage)
        End If

    End Sub

    ''' <summary>
    ''' If initialisation fails, the error is shown and 1 returned, and CleanupObjects still runs.
    ''' </summary>
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer

        ' Instantiate CPunch class and intialize forming state
        m_cPunch = New CPunch

        If m_cPunch.InitializeUpdate(Shape) Then
            ' Set to use the PageLengthUnits on the dimension page
            m_cPunch.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True

            ' Recompute Shape
            m_cPunch.Update()
        Else
            Call DisplayInitializationError()
            ISMExtrude_OnUpdate = 1
        End If

        m_cPunch.CleanupObjects()
    End Function

    ''' <summary>
    ''' A failed initialisation shows an error and returns 1.
    ''' </summary>
    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
        Dim RetVal As ISMReturn

        ' Instantiate CPunch class and intialize forming state
        m_cPunch = New CPunch

        If m_cPunch.InitializeEdit(Shape) Then
            ' Set to use the PageLengthUnits on the dimension page
            m_cPunch.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True

            ' Set up geography window with language independent object/variable name
            m_cPunch.FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cPunch.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH

            m_cPunch.FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_D
            m_cPunch.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W

            ' Set up description with language independent object/variable name
            m_cPunch.FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_DIAM_CIRC
            m_cPunch.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_CIRCLED_WIDTH

            ' Display Dialog
            RetVal = m_cPunch.Edit

        Else
            Call DisplayInitializationError()
            RetVal = 1
        End If

        m_cPunch.CleanupObjects()
        Return RetVal
    End Function
End Class
