' Defines a sheet-metal forming feature for a lance. It is built from two forming shapes whose
' closed trapezoid profiles are sized from four dimension fields: length, width, top angle and
' side angle. Each public entry point creates a new CForm, initializes it for edit, update or
' thickness change, sets each field's unit kind, runs the form and then calls CleanupObjects. The
' form raises events handled here. UpdateGeometry rebuilds both profiles and anchors the add shape
' from the remove shape's position. UpdateThickness resets extrude depth and anchor height, and
' ValidateField checks values entered in the fields.
Option Strict Off
Option Explicit On

Imports SelroRo
Imports FendaLor
Imports System.Runtime.InteropServices
Imports System.Math

<Guid("25B2E9F6-31AB-4C91-A58B-8651AB800BEB"), ClassInterface(ClassInterfaceType.None), ProgId("ZendaRix.CPopUpLance")> _
Public Class CPopUpLance
    Inherits SelroRo.ISMForm

    ''' <summary>
    ''' Field numbers shared by Dimensions.GetValue (always read from row 1),
    ''' ExpressionServer.FieldValue and the CForm field properties, so one index must name the same
    ''' dimension in all three.
    ''' </summary>
    Private Const FIELD_LENGTH As Short = 1
    Private Const FIELD_WIDTH As Short = 2
    Private Const FIELD_TOP_ANGLE As Short = 3
    Private Const FIELD_SIDE_ANGLE As Short = 4
    ''' <summary>
    ''' Indices passed to FormingShapeArray.GetShape. Shape 1 gets the centred profile and supplies
    ''' the position, and shape 2 gets the base-aligned profile and the anchor.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1
    Private Const FORMING_SHAPE_ADD As Short = 2

    ''' <summary>
    ''' Replaced by a new CForm at the start of each ISMForm entry point.
    ''' </summary>
    Private WithEvents m_cForm As CForm = Nothing

    ''' <summary>
    ''' Rebuilds one forming shape's profile as a closed trapezoid. The base edge is W wide, and the
    ''' far edge is narrowed by ProtrusionLen at each end, so it is W - 2*ProtrusionLen wide. With
    ''' W=20, L=10 and A1=30, the far corners sit at x=±4.23. Any FormingShape other than 1 or 2
    ''' still strips the extrude path components but adds no spline.
    ''' </summary>
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)

        Dim ProfileSplines
        Dim Profile
        Dim L As Double
        Dim W As Double
        Dim A1 As Double
        Dim ProtrusionLen As Double

        L = Dimensions.GetValue(1, FIELD_LENGTH)
        W = Dimensions.GetValue(1, FIELD_WIDTH)
        A1 = Dimensions.GetValue(1, FIELD_TOP_ANGLE)
        ' Converts A1 from degrees to radians. The inset shrinks each end of the far edge. For
        ' example, L=10 and A1=30 give ProtrusionLen=5.77.
        ProtrusionLen = L * Tan(A1 * 0.017453292519943278)

        Profile = Utils.RemoveExtrudePathComponents(FormingShapeArray.GetShape(FormingShape))

        Select Case FormingShape

            ' Centred on the origin, spanning y from -L/2 to L/2.
            Case FORMING_SHAPE_REMOVE
                ProfileSplines = Profile.Add
                ProfileSplines.SetStartPoint(-W / 2.0#, -L / 2.0#)
                ProfileSplines.AddLineTo(W / 2.0#, -L / 2.0#)
                ProfileSplines.AddLineTo(W / 2.0# - ProtrusionLen, L / 2.0#)
                ProfileSplines.AddLineTo(-(W / 2.0# - ProtrusionLen), L / 2.0#)
                ProfileSplines.AddLineTo(-W / 2.0#, -L / 2.0#)

            ' Same outline shifted so its base lies on y=0 and it runs to y=L.
            Case FORMING_SHAPE_ADD
                ProfileSplines = Profile.Add
                ProfileSplines.SetStartPoint(-W / 2.0#, 0)
                ProfileSplines.AddLineTo(W / 2.0#, 0)
                ProfileSplines.AddLineTo(W / 2.0# - ProtrusionLen, L)
                ProfileSplines.AddLineTo(-(W / 2.0# - ProtrusionLen), L)
                ProfileSplines.AddLineTo(-W / 2.0#, 0)

        End Select

    End Sub

    ''' <summary>
    ''' Supplies the fixed diagram image for the form.
    ''' </summary>
    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture

        Picture = My.Resources.RESOURCE_BMP_121

    End Sub

    ''' <summary>
    ''' Reads the remove shape's position before rebuilding both profiles, then sets the add shape's
    ''' anchor from it. If the add shape has no position component, the profiles are still rebuilt
    ''' but the anchor is left unchanged.
    ''' </summary>
    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry

        Dim L As Double
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim Anchor

        ' Outputs are passed in Y, X, Z order, so the first one feeds U and the second feeds V
        ' below.
        Utils.GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), Y, X, Z)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_ADD, Dimensions, SheetThickness)

        L = Dimensions.GetValue(1, FIELD_LENGTH)
        Anchor = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_ADD))

        If (Anchor IsNot Nothing) Then

            Anchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablesU).Value = Y
            ' Offset by half the length: with X=0 and L=10, V becomes -5. This matches the add
            ' profile, which starts at its base (y=0), while the remove profile is centred.
            Anchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablesV).Value = X - L / 2.0#

            ' Places the anchor one sheet thickness below the remove shape: Z=2 and
            ' SheetThickness=1.5 give W=0.5. The anchor angle below is taken directly from the
            ' side angle field.
            Anchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablesW).Value = Z - SheetThickness
            Anchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablesE).Value = 1

            Anchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablesAngle).Value = Dimensions.GetValue(1, FIELD_SIDE_ANGLE)

        End If

    End Sub

    ''' <summary>
    ''' Only depth-related values change here. Both shapes get the new extrude distance, and only
    ''' the anchor's W is recomputed, so the profiles, U, V and angle keep their earlier values.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness

        Dim Z As Double
        Dim Y As Double
        Dim X As Double
        Dim Anchor

        Utils.SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)
        Utils.SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_ADD), SheetThickness)
        Utils.GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), Y, X, Z)

        Anchor = Utils.GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_ADD))

        If (Anchor IsNot Nothing) Then

            Anchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariablesW).Value = Z - SheetThickness
            Anchor = Nothing

        End If

    End Sub

    ''' <summary>
    ''' ValueOK starts true, so the top angle field and any unlisted field always pass. On failure,
    ''' one error message is shown at the end.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField

        Dim ErrorMsg As String
        Dim A2LessThanMaxAngle As Boolean

        ErrorMsg = String.Empty
        ValueOK = True

        ' Computed from the expression server's current field values rather than from Value. The
        ' top angle is converted to degrees by AngleToDegreeRatio, then to radians. With W=20,
        ' L=10 and a top angle of 30 degrees, 10 > 5.77 holds; with W=10, 5 > 5.77 fails.
        A2LessThanMaxAngle = (ExpressionServer.FieldValue(FIELD_WIDTH) / 2) > (ExpressionServer.FieldValue(FIELD_LENGTH) * Tan(ExpressionServer.FieldValue(FIELD_TOP_ANGLE) * m_cForm.AngleToDegreeRatio * PI / 180.0#))

        Select Case Field

            Case FIELD_LENGTH, FIELD_WIDTH

                ' Zero is rejected along with negative values.
                If (Value <= 0.0#) Then

                    ErrorMsg = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False

                End If

            Case FIELD_SIDE_ANGLE

                ' The side angle is converted to degrees and must lie between 0 and 90 within
                ' tolerance. Only then is the width-against-top-angle result applied.
                If (Utils.IsValueInRangeWithinTol(Value * m_cForm.AngleToDegreeRatio, 0.0, 90.0) = True) Then

                    If (A2LessThanMaxAngle = False) Then

                        ErrorMsg = My.Resources.RESOURCE_ERROR_ANGLE_TOO_LARGE
                        ValueOK = False

                    End If

                Else

                    ErrorMsg = My.Resources.RESOURCE_ERROR_ANGLE_GT_0_LTOET_90_DEG
                    ValueOK = False

                End If

        End Select

        If (ValueOK = False) Then

            Utils.DisplayEvaluationError(ErrorMsg)

        End If

    End Sub

    ''' <summary>
    ''' Length and width follow the page's length units, and both angles follow its angle units.
    ''' Each entry point calls this only after its initialization succeeds.
    ''' </summary>
    Private Sub InitializeUnits()

        m_cForm.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH) = True

        m_cForm.FieldUsesPageAngleUnits(FIELD_TOP_ANGLE) = True
        m_cForm.FieldUsesPageAngleUnits(FIELD_SIDE_ANGLE) = True

    End Sub

    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        ' A new form is created on each call, and WithEvents moves the handlers over to it.
        ' CleanupObjects runs whether or not initialization succeeded. These functions return 0,
        ' except an edit whose initialization fails, which returns 1.
        m_cForm = New CForm

        If (m_cForm.InitializeEdit(Shape) = True) Then

            InitializeUnits()

            ' User names, variable names and descriptions are set only on the edit path, before
            ' Edit() is called; the update paths skip them.
            m_cForm.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
            m_cForm.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cForm.FieldUserName(FIELD_TOP_ANGLE) = My.Resources.RESOURCE_ANGLE_1
            m_cForm.FieldUserName(FIELD_SIDE_ANGLE) = My.Resources.RESOURCE_ANGLE_2

            m_cForm.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L
            m_cForm.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
            m_cForm.FieldVariableName(FIELD_TOP_ANGLE) = My.Resources.RESOURCE_A1
            m_cForm.FieldVariableName(FIELD_SIDE_ANGLE) = My.Resources.RESOURCE_A2

            m_cForm.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_LANCE_OL
            m_cForm.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_LANCE_W
            m_cForm.FieldDescription(FIELD_TOP_ANGLE) = My.Resources.RESOURCE_DESCR_LANCE_A1
            m_cForm.FieldDescription(FIELD_SIDE_ANGLE) = My.Resources.RESOURCE_DESCR_LANCE_A2

            m_cForm.Edit()

        Else

            Utils.DisplayFormingInitializationError()
            ISMForm_OnEdit = 1

        End If

        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Runs the update with units set but without field labels.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If (m_cForm.InitializeUpdate(Shape) = True) Then

            InitializeUnits()
            m_cForm.Update()

        Else

            Utils.DisplayFormingInitializationError()

        End If

        m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Hands the new Dimensions and SheetThickness to the form's initialization, then runs the
    ''' thickness update.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer

        m_cForm = New CForm

        If (m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) = True) Then

            InitializeUnits()
            m_cForm.UpdateThickness_Renamed()

        Else

            Utils.DisplayFormingInitializationError()

        End If

        m_cForm.CleanupObjects()

    End Function

End Class
