' Builds a symmetric trapezoid punch outline with rounded corners from a length, height, corner
' radius and side angle, and supplies its editing metadata and validation. Each OnUpdate or OnEdit
' call creates a new CPunch in the WithEvents field, which routes its diagram, geometry and
' validation events to the handlers here, and then calls CleanupObjects. Length, height and radius
' are flagged as page length units and the angle as page angle units. UpdateGeometry turns the
' angle into a horizontal offset that pulls both lower corners inward from the full top length.
Option Explicit On

Imports System.Drawing
Imports System.Math
Imports System.Runtime.InteropServices

Imports ICAOCommon.CGlobals
Imports FendaLor

Imports SelroRo

<Guid("25B2EA14-31AB-4C91-A58B-8651AB800BEB")>
<ClassInterface(ClassInterfaceType.None)>
<ProgId("ZendaRix.CTrapezoid")>
Public Class CTrapezoid
    Inherits ISMExtrude

    '-------------------------------------------------------------------
    ' Constants
    '-------------------------------------------------------------------

    Private Const FIELD_LENGTH As Short = 1
    Private Const FIELD_HEIGHT As Short = 2
    Private Const FIELD_RADIUS As Short = 3
    ''' <summary>
    ''' These values serve as indexes into the local args array in UpdateGeometry and as the field
    ''' numbers passed to CPunch. OnEdit uses the same values as the literals 1 to 4.
    ''' </summary>
    Private Const FIELD_ANGLE As Short = 4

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
        Picture = My.Resources.RESOURCE_BMP_101
    End Sub

    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry
        Dim pathBuilder As Object
        Dim offset As Double
        ' The upper bound of 4 gives indexes 0 to 4. Index 0 is never used, so each field constant
        ' maps straight to its own slot.
        Dim args(4) As Double

        '-------------------------------------------------------------------------------------
        ' Get our path builder so we can define our shape
        '-------------------------------------------------------------------------------------

        ' Get the dimensions from the dimension table and put them in the local array for
        ' convenience sake

        args(FIELD_LENGTH) = Dimensions.GetValue(Dimension.Field, FIELD_LENGTH)
        args(FIELD_HEIGHT) = Dimensions.GetValue(Dimension.Field, FIELD_HEIGHT)
        args(FIELD_RADIUS) = Dimensions.GetValue(Dimension.Field, FIELD_RADIUS)
        args(FIELD_ANGLE) = Dimensions.GetValue(Dimension.Field, FIELD_ANGLE)

        ' Vertical offset is a function of the angle and the height of the shape
        offset = args(FIELD_HEIGHT) * Tan(args(FIELD_ANGLE) * 0.017453292519943278)

        pathBuilder = PathComponents.Add
        ' The top edge spans the full length at y = H/2, and the bottom edge sits at y = -H/2,
        ' shortened by the offset at each end. With length 10, height 4 and offset 4, the path
        ' runs (-5,2) to (5,2), down to (1,-2), across to (-1,-2) and back to (-5,2), which closes
        ' it.
        pathBuilder.SetStartPoint(-args(FIELD_LENGTH) / 2.0, args(FIELD_HEIGHT) / 2.0)
        pathBuilder.AddLineTo(args(FIELD_LENGTH) / 2.0, args(FIELD_HEIGHT) / 2.0)
        pathBuilder.AddLineTo(args(FIELD_LENGTH) / 2.0 - offset, -args(FIELD_HEIGHT) / 2.0)
        pathBuilder.AddLineTo(-args(FIELD_LENGTH) / 2.0 + offset, -args(FIELD_HEIGHT) / 2.0)
        pathBuilder.AddLineTo(-args(FIELD_LENGTH) / 2.0, args(FIELD_HEIGHT) / 2.0)

        '-------------------------------------------------------------------------------------
        ' These functions will add an arc at the position of the line specified by the first
        ' parameter. Therefore, we want to closeout the shape first, prior to adding arcs
        '-------------------------------------------------------------------------------------

        pathBuilder.AddFilletAt(1, args(FIELD_RADIUS))
        pathBuilder.AddFilletAt(3, args(FIELD_RADIUS))
        pathBuilder.AddFilletAt(5, args(FIELD_RADIUS))
        pathBuilder.AddFilletAt(7, args(FIELD_RADIUS))
    End Sub

    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
        Dim strErrorMessage As String

        strErrorMessage = String.Empty
        ValueOK = True

        '-------------------------------------------------------------------------------------
        ' Run each field through its test cases to ensure its value is valid
        '-------------------------------------------------------------------------------------
        Select Case Field
            ' These three fields share one rule: zero or negative values are rejected with the
            ' greater-than-zero message.
            Case FIELD_LENGTH, FIELD_HEIGHT, FIELD_RADIUS
                If Value <= 0.0 Then
                    strErrorMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            Case FIELD_ANGLE
                ' Value is multiplied by AngleToDegreeRatio, and the product must lie strictly
                ' between 0 and 90. Both bounds are exclusive, so a product of exactly 0 or 90 is
                ' rejected, while 45 passes.
                If Not (Value * m_cPunch.AngleToDegreeRatio > 0.0 And Value * m_cPunch.AngleToDegreeRatio < 90.0) Then
                    strErrorMessage = My.Resources.RESOURCE_ERROR_ANGLE_GT_0_LT_90_DEG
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

        ' Unit flags belong to the CPunch instance, so they are set again on each new object
        ' before Update. The function returns 1 if initialization fails and otherwise the Integer
        ' default of 0.
        If m_cPunch.InitializeUpdate(Shape) Then
            m_cPunch.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
            m_cPunch.FieldUsesPageAngleUnits(FIELD_ANGLE) = True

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
            m_cPunch.FieldUsesPageLengthUnits(3) = True
            m_cPunch.FieldUsesPageAngleUnits(4) = True

            m_cPunch.FieldUserName(1) = My.Resources.RESOURCE_LENGTH
            m_cPunch.FieldUserName(2) = My.Resources.RESOURCE_HEIGHT
            m_cPunch.FieldUserName(3) = My.Resources.RESOURCE_RADIUS
            m_cPunch.FieldUserName(4) = My.Resources.RESOURCE_ANGLE

            m_cPunch.FieldVariableName(1) = My.Resources.RESOURCE_L
            m_cPunch.FieldVariableName(2) = My.Resources.RESOURCE_H
            m_cPunch.FieldVariableName(3) = My.Resources.RESOURCE_R
            m_cPunch.FieldVariableName(4) = My.Resources.RESOURCE_LEFT_ANGLE

            m_cPunch.FieldDescription(1) = My.Resources.RESOURCE_DESCR_LENGTH_L
            m_cPunch.FieldDescription(2) = My.Resources.RESOURCE_DESCR_HEIGHT_L
            m_cPunch.FieldDescription(3) = My.Resources.RESOURCE_DESCR_RADIUS
            m_cPunch.FieldDescription(4) = My.Resources.RESOURCE_DESCR_LEFT_ANGLE

            ' The result of Edit is passed back unchanged. A return of 1 signals initialization
            ' failure, and CleanupObjects runs on both paths.
            iReturnCode = m_cPunch.Edit()
        Else
            Utils.DisplayInitializationError()
            iReturnCode = 1
        End If

        m_cPunch.CleanupObjects()

        Return iReturnCode
    End Function
End Class
