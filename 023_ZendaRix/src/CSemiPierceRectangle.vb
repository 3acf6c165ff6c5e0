Imports System.Runtime.InteropServices
Imports FendaLor
Imports SelroRo
Imports DordaTra

''' <summary>
''' COM-creatable forming built from two extruded rectangles: shape 1 is removed from the sheet and
''' shape 2 is added. With ClassInterface None, COM callers reach it only through the interfaces it
''' inherits.
''' </summary>
<Guid("25B2EA0C-31AB-4C91-A58B-8651AB800BEB")> <ProgId("ZendaRix.CSemiPierceRectangle")> <ClassInterface(ClassInterfaceType.None)> Public Class CSemiPierceRectangle
    Inherits ISMForm

    ''' <summary>
    ''' These field numbers index both the dimension table and the dialog fields. All six are stored
    ''' under shape 1, including the ones that size and deepen shape 2.
    ''' </summary>
    Private Const FIELD_PUNCH_LENGTH As Short = 1
    Private Const FIELD_PIERCE_LENGTH As Short = 2
    Private Const FIELD_PUNCH_WIDTH As Short = 3
    Private Const FIELD_PIERCE_WIDTH As Short = 4
    Private Const FIELD_PUNCH_HEIGHT As Short = 5
    Private Const FIELD_PIERCE_HEIGHT As Short = 6

    ''' <summary>
    ''' Shape indexes into the forming shape array. UpdateGeometry rebuilds REMOVE before ADD.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1
    Private Const FORMING_SHAPE_ADD As Short = 2

    WithEvents m_cForm As CForm = Nothing


    ' ######################################################################
    ' Forming Specific Code. Modify for your specific forming
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)

        Dim PierceLength As Double
        Dim PiercedLength As Double
        Dim PierceWidth As Double
        Dim PiercedWidth As Double
        Dim PierceHeight As Double
        Dim PiercedHeight As Double
        Dim Path As Object
        Dim PathComponents As Object

        ' Every value is read from row FORMING_SHAPE_REMOVE, even when FormingShape is ADD.
        PierceLength = Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PUNCH_LENGTH)
        PiercedLength = Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PIERCE_LENGTH)
        PierceWidth = Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PUNCH_WIDTH)
        PiercedWidth = Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PIERCE_WIDTH)
        PierceHeight = Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PUNCH_HEIGHT)
        PiercedHeight = Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PIERCE_HEIGHT)

        ' Get the PathComponents object
        ' The cs object is passed in to enable the RemoveExtrudePathComponents to retrieve the Coordinate System to setup the Path
        PathComponents = RemoveExtrudePathComponents(FormingShapeArray.GetShape(FormingShape))

        ' Setup the shape depending on which shape is passed in
        Select Case FormingShape
            Case FORMING_SHAPE_REMOVE
                Path = PathComponents.Add

                ' Rectangle centred on the origin, traced through four corners and closed by
                ' repeating the start point. Length 20 and width 10 give corners at (±10, ±5).
                Path.SetStartPoint(-PierceLength / 2, -PierceWidth / 2)
                ' point 2
                Path.AddLineTo(-PierceLength / 2, PierceWidth / 2)
                ' point 3
                Path.AddLineTo(PierceLength / 2, PierceWidth / 2)
                ' point 4
                Path.AddLineTo(PierceLength / 2, -PierceWidth / 2)
                ' point 5
                Path.AddLineTo(-PierceLength / 2, -PierceWidth / 2)

            Case FORMING_SHAPE_ADD
                Path = PathComponents.Add

                ' Same outline sized by the pierced length and width, so both shapes share a
                ' centre whatever their sizes.
                Path.SetStartPoint(-PiercedLength / 2, -PiercedWidth / 2)
                ' point 2
                Path.AddLineTo(-PiercedLength / 2, PiercedWidth / 2)
                ' point 3
                Path.AddLineTo(PiercedLength / 2, PiercedWidth / 2)
                ' point 4
                Path.AddLineTo(PiercedLength / 2, -PiercedWidth / 2)
                ' point 5
                Path.AddLineTo(-PiercedLength / 2, -PiercedWidth / 2)
        End Select
    End Sub

    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As Image) Handles m_cForm.GetDiagramPicture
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
        Picture = My.Resources.RESOURCE_BMP_135
    End Sub

    ''' <summary>
    ''' Profiles are rebuilt first, then depths are set, and the anchor distance comes last. Shape 2
    ''' takes its depth from FIELD_PIERCE_HEIGHT in row 1.
    ''' </summary>
    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        ' Update first component
        UpdateProfileGeometry(FormingShapeArray:=FormingShapeArray, FormingShape:=FORMING_SHAPE_REMOVE, Dimensions:=Dimensions, SheetThickness:=SheetThickness)

        ' Update second component
        UpdateProfileGeometry(FormingShapeArray:=FormingShapeArray, FormingShape:=FORMING_SHAPE_ADD, Dimensions:=Dimensions, SheetThickness:=SheetThickness)

        ' Update the depth of the first component
        Call SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PUNCH_HEIGHT))

        ' Update the depth of the second component
        Call SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_ADD), Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PIERCE_HEIGHT))

        ' ##################################################################################
        ' Some formings require more than just setting the shape to value stored
        ' in the Dimensions object. Complex Formings may need to set other variables
        ' but they should be done here after the object has been defined.
        ' For example setting the distance of a plane to the sheet. Sheet formings
        ' that have counter sink holes usually pierce a circle with a larger diameter
        ' and set a plane to accept the counter sink head of the fastener.
        ' ##################################################################################
        ' Update the forming Depth variable
        Dim Anchor As Object

        ' The anchor distance is minus (sheet thickness minus punch height), so thickness 2 and
        ' height 0.5 give -1.5. A height greater than the thickness makes the distance positive.
        ' When the shape has no anchor component, the distance is left as it was.
        Anchor = GetAnchorComponent(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE))
        If Anchor IsNot Nothing Then
            Anchor.Variable(EyePositionAndAnchorComponentVariables.EyePosAndAnchorCompDistToSheet).Value = -(SheetThickness - Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PUNCH_HEIGHT))
        End If
    End Sub

    ''' <summary>
    ''' Only the anchor distance depends on sheet thickness, so a thickness change leaves the
    ''' profiles and depths alone. This formula must match the one in UpdateGeometry.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        Dim anchor As Object = GetAnchorComponent(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE))

        If anchor IsNot Nothing Then
            anchor.Variable(EyePositionAndAnchorComponentVariables.EyePosAndAnchorCompDistToSheet).Value = -(SheetThickness - Dimensions.GetValue(FORMING_SHAPE_REMOVE, FIELD_PUNCH_HEIGHT))
            anchor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Field numbers outside the six known ones are always accepted. Not (Value &gt; 0) also
    ''' rejects NaN, which a plain Value &lt;= 0 test would let through.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim LocalizedErrorMessage As String = String.Empty

        ' Examine each possible field.  If valid set ValueOK to True, else set it to 
        ' False and pass back a localized error string.

        ValueOK = True
        Select Case Field
            ' This simple component has all dimensions greater than zero
            Case FIELD_PUNCH_LENGTH, FIELD_PIERCE_LENGTH, FIELD_PUNCH_WIDTH, FIELD_PIERCE_WIDTH, FIELD_PUNCH_HEIGHT, FIELD_PIERCE_HEIGHT
                If Not (Value > 0) Then
                    LocalizedErrorMessage = My.Resources.RESOURCE_ERROR_ALL_FIELDS_GTZ
                    ValueOK = False
                End If
        End Select

        If Not ValueOK Then
            Call DisplayEvaluationError(LocalizedErrorMessage)
        End If
    End Sub

    ' ######################################################################
    ' Place standard entries in DB for Common Forming Object properties
    Private Sub InitializeUnits()
        ' All six dimensions are lengths in page units. This runs after every successful
        ' initialisation, before the dialog or the recompute.
        m_cForm.FieldUsesPageLengthUnits(FIELD_PUNCH_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_PIERCE_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_PUNCH_WIDTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_PIERCE_WIDTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_PUNCH_HEIGHT) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_PIERCE_HEIGHT) = True
    End Sub

    ''' <summary>
    ''' Each edit creates a fresh CForm, and assigning it to the WithEvents field wires this class's
    ''' handlers to it. CleanupObjects runs whether or not initialisation succeeded. If
    ''' initialisation fails, 1 is returned.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
        Dim RetVal As ISMReturn

        m_cForm = New CForm

        If m_cForm.InitializeEdit(Shape) Then

            Call InitializeUnits()

            ' Set up geography window with language independent object/variable name
            m_cForm.FieldUserName(FIELD_PUNCH_LENGTH) = My.Resources.RESOURCE_LENGTH
            m_cForm.FieldUserName(FIELD_PIERCE_LENGTH) = My.Resources.RESOURCE_P_LENGTH
            m_cForm.FieldUserName(FIELD_PUNCH_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cForm.FieldUserName(FIELD_PIERCE_WIDTH) = My.Resources.RESOURCE_P_WIDTH
            m_cForm.FieldUserName(FIELD_PUNCH_HEIGHT) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldUserName(FIELD_PIERCE_HEIGHT) = My.Resources.RESOURCE_P_HEIGHT

            m_cForm.FieldVariableName(FIELD_PUNCH_LENGTH) = My.Resources.RESOURCE_L
            m_cForm.FieldVariableName(FIELD_PIERCE_LENGTH) = My.Resources.RESOURCE_PL
            m_cForm.FieldVariableName(FIELD_PUNCH_WIDTH) = My.Resources.RESOURCE_W
            m_cForm.FieldVariableName(FIELD_PIERCE_WIDTH) = My.Resources.RESOURCE_PW
            m_cForm.FieldVariableName(FIELD_PUNCH_HEIGHT) = My.Resources.RESOURCE_H
            m_cForm.FieldVariableName(FIELD_PIERCE_HEIGHT) = My.Resources.RESOURCE_PH

            ' Set up description with language independent object/variable name
            m_cForm.FieldDescription(FIELD_PUNCH_LENGTH) = My.Resources.RESOURCE_DESCR_PIERCE_L
            m_cForm.FieldDescription(FIELD_PIERCE_LENGTH) = My.Resources.RESOURCE_DESCR_PIERCE_PL
            m_cForm.FieldDescription(FIELD_PUNCH_WIDTH) = My.Resources.RESOURCE_DESCR_PIERCE_W
            m_cForm.FieldDescription(FIELD_PIERCE_WIDTH) = My.Resources.RESOURCE_DESCR_PIERCE_PW
            m_cForm.FieldDescription(FIELD_PUNCH_HEIGHT) = My.Resources.RESOURCE_DESCR_PIERCE_H
            m_cForm.FieldDescription(FIELD_PIERCE_HEIGHT) = My.Resources.RESOURCE_DESCR_PIERCE_PH

            ' Display Dialog
            RetVal = m_cForm.Edit

        Else
            Call DisplayFormingInitializationError()
            RetVal = 1
        End If

        ' Unhook the events
        m_cForm.CleanupObjects()

        Return RetVal
    End Function

    ''' <summary>
    ''' Recomputes the shape without calling Edit, so only the unit flags are set, not names or
    ''' descriptions.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
        m_cForm = New CForm

        If m_cForm.InitializeUpdate(Shape) Then

            Call InitializeUnits()

            ' Recompute Shape
            m_cForm.Update()
        Else
            Call DisplayFormingInitializationError()
        End If

        ' Unhook the events
        m_cForm.CleanupObjects()
    End Function

    ''' <summary>
    ''' The dimension table and the new sheet thickness are handed to the form's initialisation. No
    ''' Edit call is made here, so only the unit flags are set.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer
        m_cForm = New CForm

        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then

            Call InitializeUnits()

            ' Compute Dimensions
            m_cForm.UpdateThickness_Renamed()
        Else
            Call DisplayFormingInitializationError()
        End If

        ' Unhook the events
        m_cForm.CleanupObjects()
    End Function
End Class
