Option Strict Off
Option Explicit On
Imports SelroRo
Imports FendaLor

<System.Runtime.InteropServices.Guid("25B2E9CA-31AB-4C91-A58B-8651AB800BEB"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("ZendaRix.CCloverLeaf")> Public Class CCloverLeaf
	Inherits ISMExtrude

	'Field constants
	Private Const FIELD_RADIUS As Short = 1
	Private Const FIELD_TOTAL_WIDTH As Short = 2
	Private Const FIELD_SLOT_WIDTH As Short = 3
	Private Const FIELD_ANGLE As Short = 4
	
	''' <summary>
	''' The handlers below run only while this field holds a CPunch instance; the constructor leaves
	''' it empty.
	''' </summary>
	Private WithEvents m_cPunch As CPunch
    '-------------------------------------------
    'FUNCTION:     CCloverLeaf Constructor (Sub New)
    'PURPOSE:      Runs when the class is initialized
    'IN:           NA
    'RETURNED:
    '-------------------------------------------
    Public Sub New()
        MyBase.New()
        m_cPunch = Nothing
    End Sub
    '-------------------------------------------
    'FUNCTION:     CCloverLeaf_GetDiagramPicture
    'PURPOSE:      Initialize picture handler
	'IN:           returned - Picture to use
	'RETURNED:     NA
	'-------------------------------------------
	Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture
		Picture = My.Resources.RESOURCE_BMP_107
	End Sub
	
    '-----------------------------------------------------
    'FUNCTION:     CCloverLeaf_UpdateGeometry (SUB)
    'PURPOSE:      Fired by punch class to update extrude
    'IN:           ByVal PathComponents - Reference to output object
    '               ByVal Dimensions - Inputs
    'RETURNED:
    '-----------------------------------------------------
    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry
        Dim objPolygon As Object
        Dim Radius As Double
        ' Sized 0 to 4 so the field numbers can be used directly as indexes; element 0 stays
        ' unused.
        Dim Values(4) As Double
        Dim TanOfAngleOverTwo As Double
        ' The angle field is taken as degrees here (multiplied by pi/180); at 0 degrees the offset
        ' is 0 and the lines meet the slot edges square.
        Dim TangentOffset As Double

        ' One closed outline of 16 points, traced clockwise from the top edge; each corner is a
        ' line, an arc and a line.
        objPolygon = PathComponents.Add

        'Get value of all fields
        Values(FIELD_RADIUS) = Dimensions.GetValue(1, FIELD_RADIUS)
        Values(FIELD_TOTAL_WIDTH) = Dimensions.GetValue(1, FIELD_TOTAL_WIDTH)
        Values(FIELD_SLOT_WIDTH) = Dimensions.GetValue(1, FIELD_SLOT_WIDTH)
        ' The corner arc radius is what remains of the total width after two radii and the slot:
        ' width 40, radius 5 and slot 10 give (40 - 10 - 10) / 2 = 10.
        Values(FIELD_ANGLE) = Dimensions.GetValue(1, FIELD_ANGLE)

        'Define the radius of the 4 corner arcs
        Radius = (Values(FIELD_TOTAL_WIDTH) - (2 * Values(FIELD_RADIUS)) - Values(FIELD_SLOT_WIDTH)) / 2

        'Find the remaining distance to the tangent from the point where the line
        'meets the arc to the line joining the centre of the 2 arcs
        TangentOffset = Radius * Math.Tan(Values(FIELD_ANGLE) * 0.017453292519943278)

        'Measure to corners
        TanOfAngleOverTwo = 0.2071067811865475

        'Draw corner 1
        objPolygon.SetStartPoint(-(Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset), (Values(FIELD_TOTAL_WIDTH) / 2))
        ' The top edge spans the slot width less twice the tangent offset.
        objPolygon.AddLineTo((Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset), (Values(FIELD_TOTAL_WIDTH) / 2))
        objPolygon.AddLineTo((Values(FIELD_SLOT_WIDTH) / 2), (Values(FIELD_TOTAL_WIDTH) / 2 - Radius))
        ' All four arcs use the same negated constant, so each corner curves the same way along
        ' the path.
        objPolygon.AddArcTo((Values(FIELD_TOTAL_WIDTH) / 2 - Radius), (Values(FIELD_SLOT_WIDTH) / 2), -TanOfAngleOverTwo)
        objPolygon.AddLineTo((Values(FIELD_TOTAL_WIDTH) / 2), (Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset))

        'Draw corner 2
        objPolygon.AddLineTo((Values(FIELD_TOTAL_WIDTH) / 2), -(Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset))
        objPolygon.AddLineTo((Values(FIELD_TOTAL_WIDTH) / 2 - Radius), -(Values(FIELD_SLOT_WIDTH) / 2))
        objPolygon.AddArcTo((Values(FIELD_SLOT_WIDTH) / 2), -(Values(FIELD_TOTAL_WIDTH) / 2 - Radius), -TanOfAngleOverTwo)
        objPolygon.AddLineTo((Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset), -(Values(FIELD_TOTAL_WIDTH) / 2))

        'Draw corner 3
        objPolygon.AddLineTo(-(Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset), -(Values(FIELD_TOTAL_WIDTH) / 2))
        objPolygon.AddLineTo(-(Values(FIELD_SLOT_WIDTH) / 2), -(Values(FIELD_TOTAL_WIDTH) / 2 - Radius))
        objPolygon.AddArcTo(-(Values(FIELD_TOTAL_WIDTH) / 2 - Radius), -(Values(FIELD_SLOT_WIDTH) / 2), -TanOfAngleOverTwo)
        objPolygon.AddLineTo(-(Values(FIELD_TOTAL_WIDTH) / 2), -(Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset))

        'Draw corner 4
        objPolygon.AddLineTo(-(Values(FIELD_TOTAL_WIDTH) / 2), (Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset))
        objPolygon.AddLineTo(-(Values(FIELD_TOTAL_WIDTH) / 2 - Radius), (Values(FIELD_SLOT_WIDTH) / 2))
        objPolygon.AddArcTo(-(Values(FIELD_SLOT_WIDTH) / 2), (Values(FIELD_TOTAL_WIDTH) / 2 - Radius), -TanOfAngleOverTwo)
        ' Ends at the start point, closing the outline.
        objPolygon.AddLineTo(-(Values(FIELD_SLOT_WIDTH) / 2 - TangentOffset), (Values(FIELD_TOTAL_WIDTH) / 2))
    End Sub

    '-----------------------------------------------------
    'FUNCTION:     CCloverLeaf_ValidateField (SUB)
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
        Dim nW As Double
        Dim r As Double
        Dim s As Double
        Dim nDiag As Double

        strError = vbNullString

		'Store the geometry dimensions in working variables
		r = ExpressionServer.FieldValue(FIELD_RADIUS)
		s = ExpressionServer.FieldValue(FIELD_SLOT_WIDTH)
		nW = ExpressionServer.FieldValue(FIELD_TOTAL_WIDTH)
		' Two radii plus the slot must fit in the total width, or the corner arc radius in
		' UpdateGeometry goes negative. Radius 5 and slot 10 need at least 20; exactly 20 gives
		' zero-radius corners.
		nDiag = (2 * r) + s

        'Assume valid
        ValueOK = True

        'Make sure the value is reasonable
		Select Case Field
            Case FIELD_RADIUS
				If Value > 0 Then
					' The same 2r + s <= total width rule, read from the expression server, guards
					' all three size fields.
					If nW < nDiag Then
                        strError = My.Resources.RESOURCE_ERROR_2TIMESR_PLUS_SLOT
                        ValueOK = False
                    End If
                Else
                    strError = My.Resources.RESOURCE_ERROR_R_TW_SW_GTZ
                    ValueOK = False
                End If
            Case FIELD_TOTAL_WIDTH
				If Value > 0 Then
					If nW < nDiag Then
                        strError = My.Resources.RESOURCE_ERROR_2TIMESR_PLUS_SLOT
                        ValueOK = False
                    End If
                Else
                    strError = My.Resources.RESOURCE_ERROR_R_TW_SW_GTZ
                    ValueOK = False
                End If
            Case FIELD_SLOT_WIDTH
				If Value > 0 Then
					If nW < nDiag Then
                        strError = My.Resources.RESOURCE_ERROR_2TIMESR_PLUS_SLOT
                        ValueOK = False
                    End If
                Else
                    strError = My.Resources.RESOURCE_ERROR_R_TW_SW_GTZ
                    ValueOK = False
                End If
            Case FIELD_ANGLE
                ' The angle is converted to degrees with the punch's ratio; 0 is accepted and
                ' 90 is not.
                If (Not ((Value * m_cPunch.AngleToDegreeRatio) >= 0 And (Value * m_cPunch.AngleToDegreeRatio) < 90)) Then
                    strError = My.Resources.RESOURCE_ERROR_LESS_THAN_90_DEG
                    ValueOK = False
                End If
        End Select

        'Handle errors
        If (Not ValueOK) Then
            ' strError is set on every failing branch, so the message is never empty here.
            DisplayEvaluationError(strError)
        End If
    End Sub
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
        m_cPunch = New CPunch

        If m_cPunch.InitializeUpdate(Shape) Then
            m_cPunch.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_TOTAL_WIDTH) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SLOT_WIDTH) = True
            m_cPunch.FieldUsesPageAngleUnits(FIELD_ANGLE) = True
            m_cPunch.Update()
        Else
            DisplayInitializationError()
            ISMExtrude_OnUpdate = 1
        End If
        m_cPunch.CleanupObjects()
    End Function

    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
        m_cPunch = New CPunch

        If m_cPunch.InitializeEdit(Shape) Then
            m_cPunch.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_TOTAL_WIDTH) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SLOT_WIDTH) = True
            m_cPunch.FieldUsesPageAngleUnits(FIELD_ANGLE) = True

            m_cPunch.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS
            m_cPunch.FieldUserName(FIELD_TOTAL_WIDTH) = My.Resources.RESOURCE_TOTAL_WIDTH
            m_cPunch.FieldUserName(FIELD_SLOT_WIDTH) = My.Resources.RESOURCE_SLOT_WIDTH
            m_cPunch.FieldUserName(FIELD_ANGLE) = My.Resources.RESOURCE_ANGLE

            m_cPunch.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R
            m_cPunch.FieldVariableName(FIELD_TOTAL_WIDTH) = My.Resources.RESOURCE_TW
            m_cPunch.FieldVariableName(FIELD_SLOT_WIDTH) = My.Resources.RESOURCE_SW
            m_cPunch.FieldVariableName(FIELD_ANGLE) = My.Resources.RESOURCE_A

            m_cPunch.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_CLOVERLEAF_R
            m_cPunch.FieldDescription(FIELD_TOTAL_WIDTH) = My.Resources.RESOURCE_DESCR_CLOVERLEAF_TW
            m_cPunch.FieldDescription(FIELD_SLOT_WIDTH) = My.Resources.RESOURCE_DESCR_CLOVERLEAF_SW
            m_cPunch.FieldDescription(FIELD_ANGLE) = My.Resources.RESOURCE_DESCR_CLOVERLEAF_A

            ISMExtrude_OnEdit = m_cPunch.Edit()
        Else
            DisplayInitializationError()
            ISMExtrude_OnEdit = 1
        End If
        m_cPunch.CleanupObjects()
    End Function
End Class
