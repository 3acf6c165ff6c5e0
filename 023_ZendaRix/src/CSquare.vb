Imports System.Runtime.InteropServices
Imports FendaLor
Imports SelroRo

''' <summary>
''' Punched square cut-out sized by a single side length.
''' </summary>
<Guid("25B2EA10-31AB-4C91-A58B-8651AB800BEB")> <ProgId("ZendaRix.CSquare")> <ClassInterface(ClassInterfaceType.None)> Public Class CSquare
    Inherits ISMExtrude

    ''' <summary>
    ''' The only field, read from row 1 of the dimension table.
    ''' </summary>
    Private Const FIELD_LENGTH As Short = 1
    ' Component CPunch object
    WithEvents m_cPunch As CPunch = Nothing

    ' ######################################################################
    ' Drilling Specific Code. Modify for your specific Component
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
        Picture = My.Resources.RESOURCE_BMP_108
    End Sub

    ' ######################################################################
    ' Drilling Specific Code. Modify for your specific Punch
    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry

        ' X is half the side, so the square is centred on the origin. A side of 12 gives corners
        ' at (±6, ±6).
        Dim Path As Object
        Dim X As Double

        ' Construct the geometry
        X = Dimensions.GetValue(1, FIELD_LENGTH) / 2

        ' point 1
        Path = PathComponents.Add

        ' Traced clockwise from the top-left corner; the final line back to (-X, X) closes the
        ' outline.
        Path.SetStartPoint(-X, X)
        ' point 2
        Path.AddLineTo(X, X)
        ' point 3
        Path.AddLineTo(X, -X)
        ' point 4
        Path.AddLineTo(-X, -X)
        ' Return to Start

        Path.AddLineTo(-X, X)

    End Sub

    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
        Dim LocalizedErrorMessage As String = String.Empty

        ValueOK = True

        Select Case Field
            Case FIELD_LENGTH
                ' Not Value > 0 parses as Not (Value > 0), so zero, negative values and NaN are
                ' all rejected.
                If Not Value > 0 Then
                    LocalizedErrorMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
        End Select

        If Not ValueOK Then
            Call DisplayEvaluationError(LocalizedErrorMessage)
        End If
    End Sub

    ''' <summary>
    ''' A failed initialisation shows an error and returns 1, and CleanupObjects runs either way.
    ''' </summary>
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer

        ' Instantiate CPunch class and intialize forming state
        m_cPunch = New CPunch

        If m_cPunch.InitializeUpdate(Shape) Then
            ' Set to use the PageLengthUnits on the dimension page
            m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True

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
            m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True

            ' Set up geography window with language independent object/variable name
            m_cPunch.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH

            m_cPunch.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L

            ' Set up description with language independent object/variable name
            m_cPunch.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_SQUARE_L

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
