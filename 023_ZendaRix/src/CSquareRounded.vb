' Builds a square punch outline with equally rounded corners, and supplies its editing metadata
' and field validation. Each OnUpdate or OnEdit call creates a fresh CPunch and stores it in the
' WithEvents field, which routes that object's GetDiagramPicture, UpdateGeometry and ValidateField
' events to the handlers below. CleanupObjects is called when the call finishes, whether
' initialization succeeded or not. The two dimension fields, side length and corner radius, are
' numbered 1 and 2 throughout.
Option Explicit On

Imports System.Drawing
Imports System.Math
Imports System.Runtime.InteropServices

Imports ICAOCommon.CGlobals
Imports FendaLor

Imports SelroRo

<Guid("25B2EA12-31AB-4C91-A58B-8651AB800BEB")>
<ClassInterface(ClassInterfaceType.None)>
<ProgId("ZendaRix.CSquareRounded")>
Public Class CSquareRounded
    Inherits ISMExtrude

    '-------------------------------------------------------------------
    ' Constants
    '-------------------------------------------------------------------

    Private Const FIELD_LENGTH As Short = 1
    ''' <summary>
    ''' These numbers index the dimension table read in UpdateGeometry and the per-field properties
    ''' set on CPunch. OnUpdate and OnEdit use the literals 1 and 2 for the same fields, so
    ''' renumbering must change both places.
    ''' </summary>
    Private Const FIELD_RADIUS As Short = 2

    '-------------------------------------------------------------------
    ' Private variables
    '-------------------------------------------------------------------

    Private WithEvents m_cPunch As CPunch

    '-------------------------------------------------------------------
    ' Construction/destruction
    '-------------------------------------------------------------------

    Public Sub New()
        MyBase.New()
        m_cPunch = Nothing
    End Sub

    '-------------------------------------------------------------------
    ' Private methods: Event handlers from the CPunch object
    '-------------------------------------------------------------------

    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As Image) Handles m_cPunch.GetDiagramPicture
        Picture = My.Resources.RESOURCE_BMP_102
    End Sub

    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry
        Dim pathBuilder As Object
        Dim halfLength As Double
        Dim radius As Double

        '-------------------------------------------------------------------------------------
        ' Get our path builder so we can define our shape
        '-------------------------------------------------------------------------------------

        halfLength = Dimensions.GetValue(Dimension.Field, FIELD_LENGTH) / 2
        radius = Dimensions.GetValue(Dimension.Field, FIELD_RADIUS)

        pathBuilder = PathComponents.Add
        ' The path starts at the top-left corner and runs clockwise along four straight edges back
        ' to the start point, which closes the outline.
        pathBuilder.SetStartPoint(-halfLength, halfLength)
        pathBuilder.AddLineTo(halfLength, halfLength)
        pathBuilder.AddLineTo(halfLength, -halfLength)
        pathBuilder.AddLineTo(-halfLength, -halfLength)
        pathBuilder.AddLineTo(-halfLength, halfLength)

        '-------------------------------------------------------------------------------------
        ' These functions will add an arc at the position of the line specified by the first
        ' parameter. Therefore, we want to closeout the shape first, prior to adding arcs
        '-------------------------------------------------------------------------------------

        pathBuilder.AddFilletAt(1, radius)
        pathBuilder.AddFilletAt(3, radius)
        pathBuilder.AddFilletAt(5, radius)
        pathBuilder.AddFilletAt(7, radius)


    End Sub

    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
        Dim strErrorMessage As String
        Dim bowOK As Boolean

        strErrorMessage = String.Empty
        ValueOK = True

        ' This cross check reads both fields from the expression server rather than using Value,
        ' and it needs the length to exceed twice the radius. Length 10 with radius 5 gives 10 >
        ' 10, which fails, while a radius of 4.9 passes.
        bowOK = ExpressionServer.FieldValue(FIELD_LENGTH) > (ExpressionServer.FieldValue(FIELD_RADIUS) * 2.0)

        '-------------------------------------------------------------------------------------
        ' Run each field through its test cases to ensure its value is valid
        '-------------------------------------------------------------------------------------

        Select Case Field
            Case FIELD_LENGTH
                ' A non-positive value gets the greater-than-zero message and skips the cross
                ' check. Otherwise both fields share the radius-versus-length message, so editing
                ' either field can be rejected because of the other field's current value.
                If Value > 0.0 Then
                    If Not bowOK Then
                        strErrorMessage = My.Resources.RESOURCE_ERROR_RADIUS_HALF_LENGTH
                        ValueOK = False
                    End If
                Else
                    strErrorMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            Case FIELD_RADIUS
                If Value > 0.0 Then
                    If Not bowOK Then
                        strErrorMessage = My.Resources.RESOURCE_ERROR_RADIUS_HALF_LENGTH
                        ValueOK = False
                    End If
                Else
                    strErrorMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
        End Select

        '-------------------------------------------------------------------------------------
        ' If unsuccessful, the framework will inform the user of the field numbers
        ' that are in error - here we display the error message that we just constructed
        '-------------------------------------------------------------------------------------

        If Not ValueOK Then Utils.DisplayEvaluationError(strErrorMessage)
    End Sub

    '-------------------------------------------------------------------
    ' Public Methods
    '-------------------------------------------------------------------

    '
    ' Update.
    '
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
        m_cPunch = New CPunch()

        ' If initialization fails the function returns 1. On success no return value is assigned,
        ' so it returns the Integer default of 0.
        If m_cPunch.InitializeUpdate(Shape) Then
            m_cPunch.FieldUsesPageLengthUnits(1) = True
            m_cPunch.FieldUsesPageLengthUnits(2) = True
            m_cPunch.Update()
        Else
            Utils.DisplayInitializationError()
            ISMExtrude_OnUpdate = 1
        End If
        m_cPunch.CleanupObjects()
    End Function

    '
    ' Edit.
    '
    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
        Dim iReturnCode As Integer

        m_cPunch = New CPunch()

        If m_cPunch.InitializeEdit(Shape) Then

            m_cPunch.FieldUsesPageLengthUnits(1) = True
            m_cPunch.FieldUsesPageLengthUnits(2) = True

            ' Display name, variable name and description are assigned per field before Edit runs,
            ' and the result of Edit becomes the return code.
            m_cPunch.FieldUserName(1) = My.Resources.RESOURCE_LENGTH
            m_cPunch.FieldUserName(2) = My.Resources.RESOURCE_RADIUS

            m_cPunch.FieldVariableName(1) = My.Resources.RESOURCE_L
            m_cPunch.FieldVariableName(2) = My.Resources.RESOURCE_R

            m_cPunch.FieldDescription(1) = My.Resources.RESOURCE_DESCR_SQUARE_L
            m_cPunch.FieldDescription(2) = My.Resources.RESOURCE_DESCR_RADIUS

            iReturnCode = m_cPunch.Edit()
        Else
            Utils.DisplayInitializationError()
            iReturnCode = 1
        End If

        m_cPunch.CleanupObjects()

        Return iReturnCode
    End Function

End Class
