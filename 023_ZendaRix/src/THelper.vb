Option Strict Off
Option Explicit On
Imports SelroRo
Imports FendaLor

''' <summary>
''' Implementation of CHexagon class
''' </summary>
''' <remarks></remarks>
<System.Runtime.InteropServices.ProgId("ZendaRix.CHexagon"), System.Runtime.InteropServices.Guid("25B2E9EA-31AB-4C91-A58B-8651AB800BEB"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class CHexagon

    Inherits ISMExtrude

#Region " Constant Declarations "

    Private Const FIELD_HEIGHT As Short = 1

#End Region ' Constant Declarations

#Region " Variable Declarations "

    Private WithEvents m_cPunch As CPunch = Nothing

#End Region ' Variable Declarations

#Region " Event Handler(s) "
    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture

        Picture = My.Resources.RESOURCE_BMP_114

    End Sub ' GetDiagramPicture handler

    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As SelroRo.CDimensionTable) Handles m_cPunch.UpdateGeometry

        Dim CompPath As Object
        Dim nPointIndex As Short
        Dim dApothem As Double
        Dim dFlatToFlat As Double
        Dim dAngle As Double

        ' Get new path object
        CompPath = PathComponents.Add

        ' Calculate apothem
        dFlatToFlat = 1
        dAngle = Math.Sin(3.14159265358979 / 180 * 60)
        ' Dividing 1 by (sin 60 / (H/2)) equals (H/2) / sin 60, the distance from centre to
        ' corner when H/2 is the distance to each flat. For H = 10 this gives 5.7735, so H is
        ' the size across flats.
        dApothem = dFlatToFlat / (dAngle / (Dimensions.GetValue(1, FIELD_HEIGHT) / 2))

        ' Set start point
        CompPath.SetStartPoint(dApothem, 0)

        ' Add line to draw complete polygon
        For nPointIndex = 1 To 6

            ' Corners are placed at 60, 120, ... 360 degrees; the start point sits at 0
            ' degrees, so the sixth segment ends back on it and closes the outline.
            dAngle = (nPointIndex * 60) * (3.14159265358979 / 180)
            CompPath.AddLineTo(dApothem * Math.Cos(dAngle), dApothem * Math.Sin(dAngle))

        Next ' nPointIndex

    End Sub

    ''' <summary>
    '''   ValidateField
    ''' </summary>
    ''' <param name="Field">An integer which contains the unique identifier of the current field to have its value validated.</param>
    ''' <param name="Value">A double which contains the unevaluated value entered in the punch dialog by the user.</param>
    ''' <param name="ExpressionServer">A reference to the ExpressionServer object.</param>
    ''' <param name="ValueOK">A reference to a Boolean that will return True if the validation of value is TRUE and return False if is FALSE.</param>
    ''' <remarks>
    '''   ValidateField This event is fired for each field to ensure that the values in the punch are legal.  The tool fires this event
    '''   and preevaluates the expression strings entered by the user before it attempts to construct any geometry so that common 
    '''   geometry errors may be avoided (divide by zero, faces on top of each other, etc.) and so that the user may be informed of 
    '''   what the error is and what field caused it so that it may be corrected quickly and easily.
    ''' </remarks>
    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField

        Dim strError As String = String.Empty

        ' Initial
        ValueOK = True

        Select Case Field

            Case FIELD_HEIGHT

                ' Not (Value > 0.0) also rejects NaN. A zero height would collapse the hexagon
                ' to a single point.
                If Not (Value > 0.0) Then
                    strError = My.Resources.RESOURCE_ERROR_HEIGHT_GT_ZERO
                    ValueOK = False
                End If

        End Select

        If Not ValueOK Then

            DisplayEvaluationError(strError)

        End If

    End Sub ' ValidateField handler

#End Region ' Event Handler(s)

#Region " Interface Functions "

    ''' <summary>
    ''' A failed initialization shows the error and returns 1; otherwise 0.
    ''' </summary>
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer

        ' A new CPunch is made for each call. Because the field is declared WithEvents, its
        ' events reach the handlers above only while it is assigned to m_cPunch.
        m_cPunch = New CPunch

        With m_cPunch

            If .InitializeUpdate(Shape) Then

                ' Sets the same unit flag as ISMExtrude_OnEdit before Update runs.
                .FieldUsesPageLengthUnits(FIELD_HEIGHT) = True

                .Update()

            Else
                DisplayInitializationError()
                ISMExtrude_OnUpdate = 1
            End If

        End With

        ' Destruct object reference
        m_cPunch.CleanupObjects()

        ' Clearing the WithEvents field also detaches the handlers from this CPunch.
        m_cPunch = Nothing

    End Function ' ISMExtrude_OnUpdate

    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer

        m_cPunch = New CPunch

        With m_cPunch

            If .InitializeEdit(Shape) Then

                .FieldUsesPageLengthUnits(FIELD_HEIGHT) = True
                .FieldUserName(FIELD_HEIGHT) = My.Resources.RESOURCE_HEIGHT
                .FieldVariableName(FIELD_HEIGHT) = My.Resources.RESOURCE_H
                .FieldDescription(FIELD_HEIGHT) = My.Resources.RESOURCE_DESCR_HEIGHT_HEXAGON

                ' Returns whatever Edit returns; if initialization fails, 1 is returned
                ' instead.
                ISMExtrude_OnEdit = .Edit()

            Else
                DisplayInitializationError()
                ISMExtrude_OnEdit = 1
            End If

        End With

        ' Destruct object reference
        m_cPunch.CleanupObjects()

        m_cPunch = Nothing

    End Function ' ISMExtrude_OnEdit

#End Region ' Interface Functions

End Class ' Class

''' <summary>
''' Implementation of CKeywayIn class
''' </summary>
''' <remarks></remarks>
<System.Runtime.InteropServices.ProgId("ZendaRix.CKeywayIn"), System.Runtime.InteropServices.Guid("25B2E9EC-31AB-4C91-A58B-8651AB800BEB"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class CKeywayIn

    Inherits ISMExtrude

#Region " Constant Declarations "

    Private Const FIELD_DIAMETER As Short = 1
    Private Const FIELD_WIDTH As Short = 2
    Private Const FIELD_LENGTH As Short = 3
    Private Const FIELD_ANGLE As Short = 4

#End Region ' Constant Declarations

#Region " Variable Declarations "

    Private WithEvents m_cPunch As CPunch = Nothing

#End Region ' Variable Declarations

#Region " Event Handler(s) "

    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture

        Picture = My.Resources.RESOURCE_BMP_104

    End Sub

    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As SelroRo.CDimensionTable) Handles m_cPunch.UpdateGeometry

        ' Sized by FIELD_ANGLE so field numbers 1 to 4 index it directly; element 0 is unused.
        Dim lpDimensions(FIELD_ANGLE) As Double
        Dim dTaper As Double
        Dim dRadius As Double
        Dim dCircleCenterX As Double
        Dim dCircleCenterY As Double
        Dim dValue1 As Double
        Dim dValue2 As Double
        Dim dValue3 As Double
        Dim CompPath As Object
        Dim dBulge As Double

        ' Take the photograph
        lpDimensions(FIELD_DIAMETER) = Dimensions.GetValue(1, FIELD_DIAMETER)
        lpDimensions(FIELD_WIDTH) = Dimensions.GetValue(1, FIELD_WIDTH)
        lpDimensions(FIELD_LENGTH) = Dimensions.GetValue(1, FIELD_LENGTH)
        lpDimensions(FIELD_ANGLE) = Dimensions.GetValue(1, FIELD_ANGLE)

        ' Slope
        dTaper = Math.Tan(lpDimensions(FIELD_ANGLE) * (3.14159265358979 / 180))

        ' Calculate Radius of rounded left
        dRadius = lpDimensions(FIELD_DIAMETER) / 2

        ' Calculate Radius of rounded right
        dValue1 = lpDimensions(FIELD_WIDTH) / 2
        dValue2 = dRadius - lpDimensions(FIELD_LENGTH)
        ' Intercept c of the side line y = c + t x, chosen so the line passes through (R - L,
        ' W/2). Example with no taper: D = 20, W = 6, L = 4 gives R = 10, c = 3, x = 9.539, y
        ' = 3, and the flat at x = 6.
        dValue3 = dValue1 - dValue2 * dTaper

        ' Quadratic equation parameters
        dValue1 = (dTaper ^ 2) + 1
        ' dValue3 still holds the intercept c here. This line must stay before the next one,
        ' which overwrites dValue3 with c^2 - R^2.
        dValue2 = 2 * dValue3 * dTaper
        dValue3 = (dValue3 ^ 2) - (dRadius ^ 2)

        ' Quadratic equation
        dCircleCenterX = (-dValue2 + ((dValue2 ^ 2) - 4 * dValue1 * dValue3) ^ 0.5) / (2 * dValue1)
        ' Upper half of the circle at that x; the arc runs from (x, -y) round the far side to
        ' (x, y). The bulge is the arc's height over its chord, (R + x) / 2y, so 19.539 / 6 =
        ' 3.256 in the example above.
        dCircleCenterY = ((dRadius ^ 2) - (dCircleCenterX ^ 2)) ^ 0.5

        ' Get new path object
        CompPath = PathComponents.Add

        ' Bulge factor
        dBulge = (dRadius + dCircleCenterX) / (2 * dCircleCenterY)

        ' Set start point
        CompPath.SetStartPoint(dCircleCenterX, -dCircleCenterY)

        ' Add an arc
        CompPath.AddArcTo(dCircleCenterX, dCircleCenterY, dBulge)

        ' Add line to
        CompPath.AddLineTo(dRadius - lpDimensions(FIELD_LENGTH), lpDimensions(FIELD_WIDTH) / 2)

        ' Reset end point
        CompPath.AddLineTo(dRadius - lpDimensions(FIELD_LENGTH), -(lpDimensions(FIELD_WIDTH) / 2))

        ' Back to the beginning
        CompPath.AddLineTo(dCircleCenterX, -dCircleCenterY)

    End Sub

    ''' <summary>
    '''   ValidateField
    ''' </summary>
    ''' <param name="Field">An integer which contains the unique identifier of the current field to have its value validated.</param>
    ''' <param name="Value">A double which contains the unevaluated value entered in the punch dialog by the user.</param>
    ''' <param name="ExpressionServer">A reference to the ExpressionServer object.</param>
    ''' <param name="ValueOK">A reference to a Boolean that will return True if the validation of value is TRUE and return False if is FALSE.</param>
    ''' <remarks>
    '''   ValidateField This event is fired for each field to ensure that the values in the punch are legal.  The tool fires this event
    '''   and preevaluates the expression strings entered by the user before it attempts to construct any geometry so that common 
    '''   geometry errors may be avoided (divide by zero, faces on top of each other, etc.) and so that the user may be informed of 
    '''   what the error is and what field caused it so that it may be corrected quickly and easily.
    ''' </remarks>
    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField

        Dim strError As String = String.Empty
        Dim blnWidthOK As Boolean
        Dim blnAngleOK As Boolean

        ' Initial
        ValueOK = True

        ' Set validity in tool object
        blnWidthOK = (ExpressionServer.FieldValue(FIELD_WIDTH) > 0) And (ExpressionServer.FieldValue(FIELD_WIDTH) < ExpressionServer.FieldValue(FIELD_DIAMETER))

        ' blnWidthOK is computed above from the server's current field values, not from Value.
        ' The rule 0 < W < D is therefore rechecked whenever either the diameter or the width
        ' is validated.
        Select Case Field
            Case FIELD_DIAMETER

                If Value > 0 Then

                    ' A positive diameter still fails, with the width message, if the current
                    ' width is not below it.
                    If Not blnWidthOK Then

                        strError = My.Resources.RESOURCE_ERROR_WIDTH_GREATER_THAN_ZERO
                        ValueOK = False

                    End If

                Else

                    strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False

                End If

            Case FIELD_WIDTH

                If Not blnWidthOK Then

                    strError = My.Resources.RESOURCE_ERROR_WIDTH_GREATER_THAN_ZERO
                    ValueOK = False

                End If

            Case FIELD_LENGTH

                If Not (Value > 0) Then

                    strError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False

                End If

            Case FIELD_ANGLE

                ' The value is converted with AngleToDegreeRatio and must lie strictly between
                ' 0 and 90 degrees. Near 90 the taper slope tan(angle) grows without bound.
                blnAngleOK = (Value * m_cPunch.AngleToDegreeRatio > 0) And _
                                 (Value * m_cPunch.AngleToDegreeRatio < 90)

                If Not blnAngleOK Then

                    strError = My.Resources.RESOURCE_ERROR_LESS_THAN_90_DEG
                    ValueOK = False

                End If

        End Select

        ' Only one message is shown, for the field being validated.
        If Not ValueOK Then

            DisplayEvaluationError(strError)

        End If

    End Sub

#End Region ' Event Handler(s)

#Region " Interface Functions "

    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer

        m_cPunch = New CPunch

        With m_cPunch

            If .InitializeUpdate(Shape) Then

                .FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
                .FieldUsesPageLengthUnits(FIELD_WIDTH) = True
                .FieldUsesPageLengthUnits(FIELD_LENGTH) = True
                ' The angle is not a length, so it is not flagged for page length units.
                .FieldUsesPageLengthUnits(FIELD_ANGLE) = False


                .Update()

            Else
                DisplayInitializationError()
                ISMExtrude_OnUpdate = POUNCH_ERROR
            End If

        End With

        ' Destruct object reference
        m_cPunch.CleanupObjects()

        m_cPunch = Nothing

    End Function ' ISMExtrude_OnUpdate

    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer

        m_cPunch = New CPunch

        With m_cPunch

            If .InitializeEdit(Shape) Then

                .FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
                .FieldUsesPageLengthUnits(FIELD_WIDTH) = True
                .FieldUsesPageLengthUnits(FIELD_LENGTH) = True
                .FieldUsesPageLengthUnits(FIELD_ANGLE) = False
                .FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
                .FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
                .FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
                .FieldUserName(FIELD_ANGLE) = My.Resources.RESOURCE_ANGLE
                .FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_W
                .FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_T
                .FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_H
                .FieldVariableName(FIELD_ANGLE) = My.Resources.RESOURCE_B
                .FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_HOLE_DIAMETER_KWAY_IN
                .FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_KEY_WIDTH
                .FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_DEPTH_TO_FLAT_TANGENT_PT
                .FieldDescription(FIELD_ANGLE) = My.Resources.RESOURCE_DESCR_TAPER

                ISMExtrude_OnEdit = .Edit()

            Else
                DisplayInitializationError()
                ISMExtrude_OnEdit = POUNCH_ERROR
            End If

        End With

        ' Destruct object reference
        m_cPunch.CleanupObjects()

        m_cPunch = Nothing

    End Function ' ISMExtrude_OnEdit

#End Region ' Interface Functions

End Class ' Class

''' <summary>
''' Implementation of CKeywayOut class
''' </summary>
''' <remarks></remarks>
<System.Runtime.InteropServices.ProgId("ZendaRix.CKeywayOut"), System.Runtime.InteropServices.Guid("25B2E9EE-31AB-4C91-A58B-8651AB800BEB"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class CKeywayOut

    Inherits ISMExtrude

#Region " Constant Declarations "

    Private Const DIAGRAM_PICTURE As Short = 103

    Private Const FIELD_DIAMETER As Short = 1
    Private Const FIELD_WIDTH As Short = 2
    Private Const FIELD_LENGTH As Short = 3
    Private Const FIELD_ANGLE As Short = 4

#End Region ' Constant Declarations

#Region " Variable Declarations "

    Private WithEvents m_cPunch As CPunch = Nothing

#End Region ' Variable Declarations

#Region " Helper Functions "

    ''' <summary>
    ''' Distance from the circle's rightmost point (x = D/2) in to the chord of length W. For D
    ''' = 20, W = 6 this is 10 - sqrt(100 - 9) = 0.461. A width larger than the diameter makes
    ''' the root NaN.
    ''' </summary>
    Private Function GetRightSideOffset(ByRef Diameter As Double, ByRef Width As Double) As Double

        ' Calculate distance between origin and right side of rectangle
        GetRightSideOffset = (Diameter / 2) - ((((Diameter / 2) ^ 2) - ((Width / 2) ^ 2)) ^ 0.5)

    End Function

    ''' <summary>
    ''' How much each side of the key narrows between the chord and the key's end at x = L -
    ''' D/2. Angle is in degrees, as the pi/180 factor shows. D - offset is the span from the
    ''' circle's leftmost point to the chord, so L is measured from that leftmost point. For D =
    ''' 20, W = 6, L = 30 and 5 degrees: 30 - 19.539 = 10.461, and 10.461 * tan 5 = 0.915.
    ''' </summary>
    Private Function GetTaperOffset(ByRef Diameter As Double, ByRef Length As Double, ByRef Width As Double, ByRef Angle As Double) As Double

        Dim dRightSideOffset As Double
        Dim dDistanceToTaperStart As Double

        ' Calculate distance from origin to right side of rectangle
        dRightSideOffset = Me.GetRightSideOffset(Diameter, Width)

        ' Calculate distance from right side of rectangle to start of tapered portion
        dDistanceToTaperStart = Length - (Diameter - dRightSideOffset)

        ' Calculate angle of taper relative to right side of feature
        GetTaperOffset = (dDistanceToTaperStart * Math.Tan(Angle * (3.14159265358979 / 180)))

    End Function

#End Region ' Helper Functions

#Region " Event Handler(s) "

    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture

        Picture = My.Resources.RESOURCE_BMP_103

    End Sub

    ''' <summary>
    ''' Outline: an arc round the far side of the hole between the chord ends (x, -W/2) and (x,
    ''' W/2), then out to x = L - D/2, across, and back. The bulge is the arc's height over its
    ''' chord, (D - offset) / W. With the numbers above that is 19.539 / 6 = 3.256, the same
    ''' ratio used in CKeywayIn, and the key ends at x = 20 with half-width 3 - 0.915 = 2.085.
    ''' </summary>
    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As SelroRo.CDimensionTable) Handles m_cPunch.UpdateGeometry

        Dim lpDimensions(FIELD_ANGLE) As Double
        Dim CompPath As Object
        Dim dBulge As Double
        Dim dRightSideOffset As Double
        Dim dTaperOffset As Double

        ' Take the photograph
        lpDimensions(FIELD_DIAMETER) = Dimensions.GetValue(1, FIELD_DIAMETER)
        lpDimensions(FIELD_WIDTH) = Dimensions.GetValue(1, FIELD_WIDTH)
        lpDimensions(FIELD_LENGTH) = Dimensions.GetValue(1, FIELD_LENGTH)
        lpDimensions(FIELD_ANGLE) = Dimensions.GetValue(1, FIELD_ANGLE)

        ' Get distance from origin to right side of keyway
        dRightSideOffset = GetRightSideOffset(lpDimensions(FIELD_DIAMETER), lpDimensions(FIELD_WIDTH))

        ' Get bulge factor
        dBulge = (lpDimensions(FIELD_DIAMETER) - dRightSideOffset) / lpDimensions(FIELD_WIDTH)

        ' Get offset of taper from right side of features
        dTaperOffset = GetTaperOffset(lpDimensions(FIELD_DIAMETER), lpDimensions(FIELD_LENGTH), _
                                        lpDimensions(FIELD_WIDTH), lpDimensions(FIELD_ANGLE))

        ' Get new path object
        CompPath = PathComponents.Add

        ' Set start point
        CompPath.SetStartPoint(lpDimensions(FIELD_DIAMETER) / 2 - dRightSideOffset, _
                               -(lpDimensions(FIELD_WIDTH) / 2))

        ' Draw arc
        CompPath.AddArcTo(lpDimensions(FIELD_DIAMETER) / 2 - dRightSideOffset, _
                          lpDimensions(FIELD_WIDTH) / 2, dBulge)

        ' Draw to end of taper
        CompPath.AddLineTo(lpDimensions(FIELD_LENGTH) - lpDimensions(FIELD_DIAMETER) / 2, _
                           lpDimensions(FIELD_WIDTH) / 2 - dTaperOffset)

        ' Draw next line
        CompPath.AddLineTo(lpDimensions(FIELD_LENGTH) - lpDimensions(FIELD_DIAMETER) / 2, _
                           -(lpDimensions(FIELD_WIDTH) / 2 - dTaperOffset))

        ' Draw last line
        CompPath.AddLineTo(lpDimensions(FIELD_DIAMETER) / 2 - dRightSideOffset, _
                           -(lpDimensions(FIELD_WIDTH) / 2))

    End Sub

    ''' <summary>
    '''   ValidateField
    ''' </summary>
    ''' <param name="Field">An integer which contains the unique identifier of the current field to have its value validated.</param>
    ''' <param name="Value">A double which contains the unevaluated value entered in the punch dialog by the user.</param>
    ''' <param name="ExpressionServer">A reference to the ExpressionServer object.</param>
    ''' <param name="ValueOK">A reference to a Boolean that will return True if the validation of value is TRUE and return False if is FALSE.</param>
    ''' <remarks>
    '''   ValidateField This event is fired for each field to ensure that the values in the punch are legal.  The tool fires this event
    '''   and preevaluates the expression strings entered by the user before it attempts to construct any geometry so that common 
    '''   geometry errors may be avoided (divide by zero, faces on top of each other, etc.) and so that the user may be informed of 
    '''   what the error is and what field caused it so that it may be corrected quickly and easily.
    ''' </remarks>
    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField

        Dim strError As String = String.Empty
        Dim blnLengthOK As Boolean
        Dim blnAngleOK As Boolean
        Dim dWidth As Double
        Dim dFullWidth As Double
        Dim dLength As Double
        Dim dDiameter As Double
        Dim dAngle As Double
        Dim dTaperOffset As Double

        ' Initial
        ValueOK = True

        ' Set validity in tool object
        blnLengthOK = ExpressionServer.FieldValue(FIELD_LENGTH) > ExpressionServer.FieldValue(FIELD_DIAMETER)

        ' Work in local variables because expression server does not handle stacking
        If Not (ExpressionServer.FieldValue(FIELD_WIDTH) > 0) Then

            ' The angle check fails whenever the width is not positive, or (below) not smaller
            ' than the diameter. So the angle field reports an error for a width problem too.
            blnAngleOK = False

        Else

            If ExpressionServer.FieldValue(FIELD_WIDTH) < ExpressionServer.FieldValue(FIELD_DIAMETER) Then
                dWidth = ExpressionServer.FieldValue(FIELD_WIDTH) / 2
                dDiameter = ExpressionServer.FieldValue(FIELD_DIAMETER)
                dLength = ExpressionServer.FieldValue(FIELD_LENGTH)
                dFullWidth = ExpressionServer.FieldValue(FIELD_WIDTH)
                ' Converted to degrees because GetTaperOffset applies the degree-to-radian
                ' factor itself. This reads the server's angle field, not Value, even when the
                ' angle is the field being validated.
                dAngle = ExpressionServer.FieldValue(FIELD_ANGLE) * m_cPunch.AngleToDegreeRatio

                dTaperOffset = Me.GetTaperOffset(dDiameter, dLength, dFullWidth, dAngle)

                ' Writes the values read above back to the server unchanged; the angle field
                ' is not written back.
                ExpressionServer.FieldValue(FIELD_WIDTH) = dFullWidth
                ExpressionServer.FieldValue(FIELD_LENGTH) = dLength
                ExpressionServer.FieldValue(FIELD_DIAMETER) = dDiameter
                ' The key's end half-width, W/2 minus the taper offset, must not go below
                ' zero, or the two tapered sides would cross; equality leaves a pointed end.
                ' The angle must also be from 0 to below 90 degrees, or the sides flare out.
                blnAngleOK = dWidth >= dTaperOffset And dAngle >= 0 And dAngle < 90
            Else
                blnAngleOK = False
            End If

        End If

        ' blnLengthOK requires L > D on the server's values. This keeps the key's end, L -
        ' D/2, beyond the circle's right edge at D/2.
        Select Case Field

            Case FIELD_DIAMETER

                If Not (Value > 0) Then

                    strError = My.Resources.RESOURCE_ERROR_DIAM_GREATER_THAN_ZERO
                    ValueOK = False

                End If

            Case FIELD_WIDTH

                ' Unlike the other checks, this one tests Value against the server's current
                ' diameter.
                If Not (Value > 0 And Value < ExpressionServer.FieldValue(FIELD_DIAMETER)) Then

                    strError = My.Resources.RESOURCE_ERROR_WIDTH_GREATER_THAN_ZERO
                    ValueOK = False

                End If

            Case FIELD_LENGTH

                If Not blnLengthOK Then

                    strError = My.Resources.RESOURCE_ERROR_LENGTH_GREATER_DIAM
                    ValueOK = False

                End If

            Case FIELD_ANGLE

                If Not blnAngleOK Then

                    strError = My.Resources.RESOURCE_ERROR_ANGLE_TOO_LARGE_FOR_W
                    ValueOK = False

                End If

        End Select

        If Not ValueOK Then

            DisplayEvaluationError(strError)

        End If

    End Sub

#End Region ' Event Handler(s)

#Region " Interface Functions "

    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer

        m_cPunch = New CPunch

        With m_cPunch

            If .InitializeUpdate(Shape) Then

                .FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
                .FieldUsesPageLengthUnits(FIELD_WIDTH) = True
                .FieldUsesPageLengthUnits(FIELD_LENGTH) = True
                .FieldUsesPageLengthUnits(FIELD_ANGLE) = False


                .Update()

            Else
                DisplayInitializationError()
                ISMExtrude_OnUpdate = POUNCH_ERROR
            End If

        End With

        ' Destruct object reference
        m_cPunch.CleanupObjects()

        m_cPunch = Nothing

    End Function ' ISMExtrude_OnUpdate

    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer

        m_cPunch = New CPunch

        With m_cPunch

            If .InitializeEdit(Shape) Then

                .FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
                .FieldUsesPageLengthUnits(FIELD_WIDTH) = True
                .FieldUsesPageLengthUnits(FIELD_LENGTH) = True
                .FieldUsesPageLengthUnits(FIELD_ANGLE) = False
                .FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
                .FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
                .FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
                .FieldUserName(FIELD_ANGLE) = My.Resources.RESOURCE_ANGLE
                .FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_W
                .FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_T
                .FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_H
                .FieldVariableName(FIELD_ANGLE) = My.Resources.RESOURCE_B
                .FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_DIAMETER
                .FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_KEY_WIDTH
                .FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_DEPTH_TO_FLAT_TANGENT_PT
                .FieldDescription(FIELD_ANGLE) = My.Resources.RESOURCE_DESCR_TAPER

                ISMExtrude_OnEdit = .Edit()

            Else
                DisplayInitializationError()
                ISMExtrude_OnEdit = POUNCH_ERROR
            End If

        End With

        ' Destruct object reference
        m_cPunch.CleanupObjects()

        m_cPunch = Nothing

    End Function ' ISMExtrude_OnEdit

#End Region ' Interface Functions

End Class ' Class
