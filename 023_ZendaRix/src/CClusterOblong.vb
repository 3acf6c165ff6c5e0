Option Strict Off
Option Explicit On
Imports SelroRo
Imports FendaLor

''' <summary>
''' Fields 1 to 7 are also read by literal number in UpdateGeometry, so renumbering must change both
''' places.
''' </summary>
<System.Runtime.InteropServices.Guid("25B2E9CE-31AB-4C91-A58B-8651AB800BEB"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("ZendaRix.CClusterOblong")> Public Class CClusterOblong
    Inherits ISMExtrude

    'Field constants
    Private Const FIELD_WIDTH As Short = 1
    Private Const FIELD_HEIGHT As Short = 2
    Private Const FIELD_ROWS As Short = 3
    Private Const FIELD_COLS As Short = 4
    Private Const FIELD_SPACING_X As Short = 5
    Private Const FIELD_SPACING_Y As Short = 6
    Private Const FIELD_INDENT As Short = 7


    Dim WithEvents m_cPunch As CPunch
    Dim WithEvents m_cClusterEngine As CClusterEngine
    ''' <summary>
    ''' Width, height and the path collection are kept in fields because the cluster event handler
    ''' has no other way to reach them; they must be set before Cluster runs.
    ''' </summary>
    Dim m_dWidth As Double
    Dim m_dHeight As Double
    Dim m_objPathComponents As Object

    Public Sub New()
        MyBase.New()
        m_cPunch = Nothing
        m_objPathComponents = Nothing
    End Sub

    '------------------------------------------------------
    'CClusterOblong
    '
    'Handles all events necessary to create a cluster of
    'oblongs punch
    '------------------------------------------------------
    Private Sub m_cClusterEngine_ClusterPositionCalculated(ByRef X As Double, ByRef Y As Double, ByRef Row As Integer, ByRef Column As Integer) Handles m_cClusterEngine.ClusterPositionCalculated
        ' One vertical oblong centred on (X, Y): semicircular ends of diameter Width joined by
        ' straight sides of length Height minus Width. Width 4 and height 10 at the origin give
        ' start (-2, 3), arc to (2, 3), line to (2, -3), arc to (-2, -3), then a line back to the
        ' start.
        Dim objPolygon As Object

        'Add an oblong to the path
        objPolygon = m_objPathComponents.Add
        With objPolygon
            .SetStartPoint(X - (m_dWidth / 2), Y + (m_dHeight / 2) - (m_dWidth / 2))
            ' Both end arcs share 0.5, so the top and bottom ends are drawn alike.
            .AddArcTo(X + (m_dWidth / 2), Y + (m_dHeight / 2) - (m_dWidth / 2), 0.5)
            .AddLineTo(X + (m_dWidth / 2), Y - (m_dHeight / 2) + (m_dWidth / 2))
            .AddArcTo(X - (m_dWidth / 2), Y - (m_dHeight / 2) + (m_dWidth / 2), 0.5)
            .AddLineTo(X - (m_dWidth / 2), Y + (m_dHeight / 2) - (m_dWidth / 2))
        End With
    End Sub

    '-------------------------------------------
    'FUNCTION:     m_cPunch_GetDiagramPicture
    'PURPOSE:      Initialize picture handler
    'IN:           returned - Picture to use
    'RETURNED:     NA
    '-------------------------------------------
    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture

        Picture = My.Resources.RESOURCE_BMP_117
    End Sub

    '-----------------------------------------------------
    'FUNCTION:     m_cPunch_UpdateGeometry (SUB)
    'PURPOSE:      Fired by punch class to update extrude
    'IN:           ByVal PathComponents - Reference to output object
    '               ByVal Dimensions - Inputs
    'RETURNED:
    '-----------------------------------------------------
    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry

        'Set object based vars so they can be used in _ClusterPositionCalculated
        m_objPathComponents = PathComponents

        m_dWidth = Dimensions.GetValue(1, FIELD_WIDTH)     'Width
        m_dHeight = Dimensions.GetValue(1, FIELD_HEIGHT)     'Height

        'Clusters the geometry using the Cluster class
        'Create a new cluster engine
        m_cClusterEngine = New CClusterEngine

        'Set the cluster engine properites
        m_cClusterEngine.Centered = True
        ' CInt rounds to the nearest integer, with halves going to even.
        m_cClusterEngine.Rows = CInt(Dimensions.GetValue(1, FIELD_ROWS))      'Rows
        m_cClusterEngine.Columns = CInt(Dimensions.GetValue(1, FIELD_COLS))   'Columns
        ' Row spacing comes from field 6 (Spacing Y) and column spacing from field 5 (Spacing X),
        ' the reverse of field order.
        m_cClusterEngine.RowSpacing = Dimensions.GetValue(1, FIELD_SPACING_Y)      'Spacing Y
        m_cClusterEngine.ColSpacing = Dimensions.GetValue(1, FIELD_SPACING_X)      'Spacing X
        m_cClusterEngine.Indent = Dimensions.GetValue(1, FIELD_INDENT)     'Indent

        'Call the function that simultaneously calulcated and draws the oblong
        '(_CLusterCaalculated, above)
        m_cClusterEngine.Cluster()
    End Sub


    '-----------------------------------------------------
    'FUNCTION:     m_cPunch_ValidateField (SUB)
    'PURPOSE:      CPunch will call this function to validate a
    '               field value before an evaluation is performed.
    'IN:           ByVal Field - Field to validate
    '               ByVal Value - Value to validate
    '               ByRef ExpressionServer - Expression server (can be used to get
    '                       other field values
    '               ByRef ValueOK - Set to TRUE if value OK, FALSE otherwise
    'RETURNED:
    '-----------------------------------------------------
    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
        Dim strError As String

        strError = String.Empty
        ValueOK = True

        Select Case Field
            Case FIELD_ROWS, FIELD_COLS
                ' CShort rounds, so any fractional value fails the equality; values outside the
                ' Short range fail before CShort is reached.
                If Value >= Short.MinValue AndAlso Value <= Short.MaxValue AndAlso CShort(Value) = Value Then
                    ' Zero and negative counts are rejected; a count of 0 would produce no
                    ' oblongs.
                    If Not (Value > 0) Then
                        strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                        ValueOK = False
                    End If
                Else
                    strError = My.Resources.RESOURCE_ERROR_ROWS_COLUMNS_WHOLE
                    ValueOK = False
                End If
            Case FIELD_WIDTH, FIELD_HEIGHT
                If Not (Value > 0) Then
                    strError = My.Resources.RESOURCE_ERROR_W_AND_H_GTZ
                    ValueOK = False
                End If
            ' Spacing and indent accept any value, including zero and negative.
            Case FIELD_SPACING_X
            Case FIELD_SPACING_Y
            Case FIELD_INDENT
        End Select

        'Handle errors
        If (Not ValueOK) Then
            DisplayEvaluationError(strError)
        End If
    End Sub

    '	Expose the ISMExtrude interface functions so that the user can invoke
    '	with this object.
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
        'Updates the shape from saved data
        m_cPunch = New CPunch()

        ' Rows and columns are counts, so they are not flagged for page length units; the same
        ' five fields are flagged in OnEdit.
        If (m_cPunch.InitializeUpdate(Shape)) Then

            m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_X) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_Y) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_INDENT) = True

            m_cPunch.Update()
        Else
            'Display error and abort
            DisplayInitializationError()
            ISMExtrude_OnUpdate = 1
        End If
        ' Releasing the engine unhooks its event handler, and clearing the path collection drops
        ' the reference to the shape's output. Cleanup runs whether or not initialization
        ' succeeded.
        m_cClusterEngine = Nothing
        m_objPathComponents = Nothing
        m_cPunch.CleanupObjects()
    End Function

    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
        'Create a punch object

        m_cPunch = New CPunch

        ' Returns 1 when initialization fails, otherwise the result of Edit.
        If (m_cPunch.InitializeEdit(Shape)) Then

            m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_X) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_Y) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_INDENT) = True


            m_cPunch.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cPunch.FieldUserName(FIELD_HEIGHT) = My.Resources.RESOURCE_HEIGHT
            m_cPunch.FieldUserName(FIELD_ROWS) = My.Resources.RESOURCE_ROWS
            m_cPunch.FieldUserName(FIELD_COLS) = My.Resources.RESOURCE_COLUMNS
            m_cPunch.FieldUserName(FIELD_SPACING_X) = My.Resources.RESOURCE_SPACING_X
            m_cPunch.FieldUserName(FIELD_SPACING_Y) = My.Resources.RESOURCE_SPACING_Y
            m_cPunch.FieldUserName(FIELD_INDENT) = My.Resources.RESOURCE_INDENT

            'Initialize variable names
            m_cPunch.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
            m_cPunch.FieldVariableName(FIELD_HEIGHT) = My.Resources.RESOURCE_H
            m_cPunch.FieldVariableName(FIELD_ROWS) = My.Resources.RESOURCE_R
            m_cPunch.FieldVariableName(FIELD_COLS) = My.Resources.RESOURCE_C
            m_cPunch.FieldVariableName(FIELD_SPACING_X) = My.Resources.RESOURCE_X
            m_cPunch.FieldVariableName(FIELD_SPACING_Y) = My.Resources.RESOURCE_Y
            m_cPunch.FieldVariableName(FIELD_INDENT) = My.Resources.RESOURCE_I

            'Initialize field descriptions
            m_cPunch.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_OBROUND_W
            m_cPunch.FieldDescription(FIELD_HEIGHT) = My.Resources.RESOURCE_DESCR_OBROUND_H
            m_cPunch.FieldDescription(FIELD_ROWS) = My.Resources.RESOURCE_DESCR_ROWS
            m_cPunch.FieldDescription(FIELD_COLS) = My.Resources.RESOURCE_DESCR_COLS
            m_cPunch.FieldDescription(FIELD_SPACING_X) = My.Resources.RESOURCE_DESCR_X_SPACING
            m_cPunch.FieldDescription(FIELD_SPACING_Y) = My.Resources.RESOURCE_DESCR_Y_SPACING
            m_cPunch.FieldDescription(FIELD_INDENT) = My.Resources.RESOURCE_DESCR_INDENT

            'Edit the punch object
            ISMExtrude_OnEdit = m_cPunch.Edit
        Else
            'Display error and abort
            DisplayInitializationError()
            ISMExtrude_OnEdit = 1
        End If

        ' The same release and cleanup as in OnUpdate, run on both outcomes.
        m_cClusterEngine = Nothing
        m_objPathComponents = Nothing
        m_cPunch.CleanupObjects()
    End Function


End Class
