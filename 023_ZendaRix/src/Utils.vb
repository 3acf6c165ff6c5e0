' Provides module-level helpers: tolerance checks on doubles, opening a help file through WinHelp
' or HTML Help, warning message boxes, late-bound reads and edits on shape objects typed by the
' EyeShape enumerations, and degree-based geometry formulas. RemoveGeneralPathComponents
' dispatches by shape type to RemoveExtrudePathComponents. The position and anchor readers depend
' on GetPositionComponent and GetAnchorComponent returning Nothing when a shape lacks that
' component. GetAnglesInDegreesFromRadians scales dimension-table columns through
' MultiplyColumnsByValue. No state is shared beyond constants.
Imports DordaTra
Module Utils

#Region "Windows API Functions"

    Public Const HELP_CONTENTS = 3

    ''' <summary>
    ''' Declare without a charset modifier marshals strings as ANSI, which matches the A entry
    ''' points named in both help declarations.
    ''' </summary>
    Public Declare Function WinHelp Lib "user32" Alias "WinHelpA" (ByVal hWnd As IntPtr, ByVal lpHelpFile As String, _
    ByVal wCommand As Integer, ByVal dwData As Integer) As Integer

    Public Declare Function HTMLHelp Lib "hhctrl.ocx" Alias "HtmlHelpA" (ByVal hWnd As IntPtr, ByVal lpHelpFile As String, _
    ByVal uCommand As Integer, ByVal dwData As Integer) As Integer

    Public Const HH_DISPLAY_TOPIC = &H0

#End Region

#Region "Math/Geometry Functions"

    ''' <summary>
    ''' This is the half-width of the band used by both WithinTol checks, so values within 1e-12 of
    ''' a bound or of zero count as matching.
    ''' </summary>
    Public Const DLG_TOLERANCE As Double = 0.000000000001
    Public Const PI As Double = 3.14159265358979
    Public Const GEOM_ARC_90 As Double = 0.2071067811865475
    Public Const TRANSACTION_FLAG_UNDO_NEEDED As Short = 0
    Public Const TRANSACTION_FLAG_UNDO_NOT_NEEDED As Short = 1

    ' Return code of an OnEdit whose initialization failed (its error already shown).
    Public Const ercErrorReportedStay As Integer = 1
    Public Const POUNCH_ERROR As Integer = 1

    ''' <summary>
    ''' Both bounds are inclusive and widened by DLG_TOLERANCE, so Value = Upper + 5e-13 still
    ''' returns True.
    ''' </summary>
    Public Function IsValueInRangeWithinTol(ByRef Value As Double, ByRef Lower As Double, ByRef Upper As Double) As Boolean

        Return (Value >= Lower - DLG_TOLERANCE And Value <= Upper + DLG_TOLERANCE)
    End Function

    Public Function IsZeroWithinTol(ByRef Value As Double) As Boolean
        ' This is True when the absolute value is at most 1e-12, for either sign.
        IsZeroWithinTol = ((Math.Abs(Value) - DLG_TOLERANCE) <= 0)
    End Function

    Public Function DisplayHelpTopic(ByRef hWnd As Integer, ByVal lpHelpFile As String, ByRef wCommand As Integer, ByRef dwData As Integer)
        ' The engine is chosen by file name. Any name containing ".hlp" goes to WinHelp and
        ' everything else to HTML Help; the Contains match is case-sensitive.
        If lpHelpFile.Contains(".hlp") Then
            ' WinHelp reports failure with 0. The retry opens the contents page instead of the
            ' requested command.
            If WinHelp(hWnd, lpHelpFile, wCommand, dwData) = 0 Then
                WinHelp(hWnd, lpHelpFile, HELP_CONTENTS, 0)
            End If
        Else
            ' HTML Help returns a window handle, so zero or less means nothing was shown. The
            ' retry passes command 0, the value of HH_DISPLAY_TOPIC, with no topic data.
            If HTMLHelp(hWnd, lpHelpFile, wCommand, dwData) <= 0 Then
                HTMLHelp(hWnd, lpHelpFile, 0, 0)
            End If
        End If

    End Function

    Public Sub DisplayInitializationError()
        ' The leading newline puts a blank line above the message text.
        MessageBox.Show(Environment.NewLine & My.Resources.RESOURCE_ERROR_INITIALIZE_MSG, _
                        My.Resources.RESOURCE_ERROR_INITIALIZE_PUNCH_TITLE, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
    End Sub

    Public Sub DisplayFormingInitializationError()
        ' This shows the same message as DisplayInitializationError, only under the forming title.
        MessageBox.Show(Environment.NewLine & My.Resources.RESOURCE_ERROR_INITIALIZE_MSG, _
                My.Resources.RESOURCE_ERROR_INITIALIZE_FORM_TITLE, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
    End Sub

    Public Sub DisplayEvaluationError(ByVal Message As String)
        ' The caller's text is wrapped in newlines above and below for spacing.
        MessageBox.Show(Environment.NewLine & Message & Environment.NewLine, My.Resources.RESOURCE_EVAL_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Public Function RemoveGeneralPathComponents(ByRef Shape As Object)
        ' Spin shapes reach the same extrude routine through RemoveSpinPathComponents. Any other
        ' type returns Nothing and leaves the shape untouched.
        Select Case Shape.Type
            Case EyeShapeTypes.eyeSpinShape
                RemoveGeneralPathComponents = RemoveSpinPathComponents(Shape)
            Case EyeShapeTypes.eyeExtrudeShape
                RemoveGeneralPathComponents = RemoveExtrudePathComponents(Shape)
            Case Else
                RemoveGeneralPathComponents = Nothing
        End Select
    End Function


    Public Function RemoveSpinPathComponents(ByRef Shape As Object)
        RemoveSpinPathComponents = RemoveExtrudePathComponents(Shape)
    End Function

    Public Function RemoveExtrudePathComponents(ByRef Shape As Object)
        'Removes path components of an extrude (or spin) shape so we can reuse the path to create some updated ref. planes

        'Make sure we actually are working with an extrude shape!

        If Shape.Type = EyeShapeTypes.eyeExtrudeShape Or Shape.Type = EyeShapeTypes.eyeSpinShape Then

            Dim i As Integer, NumComponents As Integer
            Dim Components As Object

            ' This needs at least one profile component; only the curves of the first profile are
            ' stripped.
            Components = Shape.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1).Profile.Components(EyeShapeComponentTypes.eyeCurveComponent)
            NumComponents = Components.Count


            ' Removal runs from the end so the remaining indices stay valid. With 3 curves, i = 1,
            ' 2, 3 removes items 3, 2, 1, leaving the collection empty.
            For i = 1 To NumComponents
                Components.Remove(Components.Item(NumComponents + 1 - i))
            Next

            ' Curve IDs are reset only after every curve is gone, before the path is reused.
            Shape.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1).ResetCurveIDs()

            ' The emptied curve collection itself is returned, so callers can add curves back into
            ' this profile.
            RemoveExtrudePathComponents = Components
        Else
            RemoveExtrudePathComponents = Nothing
        End If

    End Function

    ''' <summary>
    ''' If the shape has no position component, X, Y and Z keep whatever values the caller passed
    ''' in.
    ''' </summary>
    Public Sub GetShapePosition(ByRef Shape As Object, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        Dim PositionComponent As Object

        PositionComponent = GetPositionComponent(Shape)

        If Not PositionComponent Is Nothing Then
            X = PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionXVariable).Value
            Y = PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionYVariable).Value
            Z = PositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionZVariable).Value
        End If

        PositionComponent = Nothing

    End Sub

    ''' <summary>
    ''' The anchor is read through the same eyePosition X/Y/Z variable ids used for position. When
    ''' no anchor exists, the outputs are left unchanged.
    ''' </summary>
    Public Sub GetShapeAnchor(ByRef Shape As Object, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        Dim AnchorComponent As Object

        AnchorComponent = GetAnchorComponent(Shape)

        If Not AnchorComponent Is Nothing Then
            X = AnchorComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionXVariable).Value
            Y = AnchorComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionYVariable).Value
            Z = AnchorComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionZVariable).Value
        End If

        AnchorComponent = Nothing

    End Sub

    ''' <summary>
    ''' Only the first anchor component is used. Nothing tells callers the shape has none, and they
    ''' check for it before reading variables.
    ''' </summary>
    Public Function GetAnchorComponent(ByRef Shape As Object) As Object
        If Shape.Components(EyeShapeComponentTypes.eyeAnchorShapeComponent).Count > 0 Then
            GetAnchorComponent = Shape.Components(EyeShapeComponentTypes.eyeAnchorShapeComponent).Item(1)
        Else
            GetAnchorComponent = Nothing
        End If
    End Function

    Public Function GetPositionComponent(ByRef Shape As Object) As Object
        If Shape.Components(EyeShapeComponentTypes.eyePositionShapeComponent).Count > 0 Then
            GetPositionComponent = Shape.Components(EyeShapeComponentTypes.eyePositionShapeComponent).Item(1)
        Else
            GetPositionComponent = Nothing
        End If
    End Function

    Public Sub SetExtrudeDistance(ByRef Shape As Object, ByRef Distance As Double)
        ' Non-extrude shapes are ignored without error. Only Distance1 of the first extrude
        ' component is set.
        If Shape.Type = EyeShapeTypes.eyeExtrudeShape Then
            Shape.Components(EyeShapeComponentTypes.eyeExtrudeShapeComponent).Item(1).Variable(EyeSolidComponentVariables.eyeExtrudeShapeComponentDistance1).Value = Distance
        End If
    End Sub

    ''' <summary>
    ''' The result is a new table filled by CopyDimensionTable, and only its flagged columns are
    ''' scaled. Nothing in gives Nothing out. Columns are 1-based, so ColumnsToMultiply needs an
    ''' upper bound of at least Fields, and element 0 is never read. Fields = 0 returns an unscaled
    ''' copy.
    ''' </summary>
    Public Function MultiplyColumnsByValue(ByRef Dimensions As SelroRo.CDimensionTable, _
                                           ByRef ColumnsToMultiply() As Boolean, ByRef Factor As Double, _
                                           ByRef Fields As Integer) As SelroRo.CDimensionTable
        Dim i As Integer

        If Not Dimensions Is Nothing Then
            MultiplyColumnsByValue = New SelroRo.CDimensionTable

            MultiplyColumnsByValue.CopyDimensionTable(Dimensions)

            For i = 1 To Fields
                If ColumnsToMultiply(i) = True Then
                    MultiplyColumnsByValue.MultiplyColumnValuesByValue(i, Factor)
                End If
            Next
        Else
            MultiplyColumnsByValue = Nothing
        End If
    End Function

    Public Function GetAnglesInDegreesFromRadians(ByRef Dimensions As SelroRo.CDimensionTable, _
                                                  ByRef FieldIsAngle() As Boolean, ByRef Fields As Integer) _
                                                  As SelroRo.CDimensionTable


        ' The factor 180/PI is about 57.2958, so a flagged value of 1.5708 becomes about 90.
        GetAnglesInDegreesFromRadians = MultiplyColumnsByValue(Dimensions, FieldIsAngle, 180 / PI, Fields)

    End Function

    Public Function GetRadiusFromAngleAndHeight(ByRef Angle As Double, ByRef Height As Double) As Double
        ' Angle is in degrees. With s = sin(Angle/2), this solves Height = r/s - r for r, giving r
        ' = Height*s/(1 - s). For Angle 90 and Height 1, s = 0.7071 and r = 2.414. At 180, s = 1
        ' and the division gives an infinite Double.
        Dim dblHorizontal = Height * Math.Sin(Angle / 2 * (PI / 180))
        GetRadiusFromAngleAndHeight = -(dblHorizontal) / (Math.Sin(Angle / 2 * (PI / 180)) - 1)
    End Function

    Public Function GetEdgeOffsetFromAngleAndRadius(ByRef Angle As Double, ByRef Radius As Double) As Double
        Dim X, Y, Temp, Slope As Double

        ' Outside the open range 0 to 180 degrees, the offset is 0.
        If Angle > 0 And Angle < 180 Then
            ' At 90 degrees the tangent below would be enormous. The formula's limit there is
            ' Radius, which is returned directly.
            If Angle = 90 Then
                GetEdgeOffsetFromAngleAndRadius = Radius
            Else
                ' Need to start with the angle of the flange... remember that the y - intercept will be at y = 0
                Slope = Math.Tan((180 - Angle) * (PI / 180))

                ' Find x position at the y - intercept. Find the location of the vertical tangent of the arc and 
                ' add the x component of the arc at the tangent
                X = Radius * Math.Sin((90 - Angle) * (PI / 180)) + Radius

                ' Find the y component of the arc at the tangent. Subtract it from the vert. tang. of the arc.
                Temp = Radius * Math.Cos((90 - Angle) * (PI / 180))
                ' For Angle 45 and Radius 1: Slope = -1, X = 1.7071, Temp = 0.7071, Y = 2.4142, so
                ' the result is 2.4142. For Angle 120 the result is 0.5774.
                Y = X - Temp * Slope

                ' TURN THE Y INTERCEPT POSITIVE
                GetEdgeOffsetFromAngleAndRadius = -Y / Slope
            End If
        Else
            GetEdgeOffsetFromAngleAndRadius = 0
        End If

    End Function

    ''' <summary>
    ''' dblRadius belongs to a circle centred on the height axis that touches the origin and passes
    ''' through (Length, Height). dblNumber is the chord to that point. A Height of zero divides by
    ''' zero.
    ''' </summary>
    Public Function GetEllipticalRatio(ByRef dblHeight As Double, ByRef dblLength As Double) As Double
        'construct circle using length and hieght
        Dim dblRadius = (Math.Pow(dblLength, 2) + Math.Pow(dblHeight, 2)) / (2 * dblHeight)

        'construct a triangle from center of circle to both points on circle
        Dim dblNumber = Math.Pow(Math.Pow(dblHeight, 2) + Math.Pow(dblLength, 2), 0.5)

        Dim a As Double = 1
        Dim b As Double = -2 * dblRadius
        Dim c As Double = Math.Pow(dblNumber / 2, 2)
        'Solve for next triangle point of circle

        'Apply qudratic to find missing triangle point
        Dim QuadraticNumerator As Double = -b - Math.Pow(Math.Pow(b, 2) - 4 * a * c, 0.5)

        Dim QuadraticDenominator As Double = 2 * a

        'Triangle opposite
        Dim dblOpp = QuadraticNumerator / QuadraticDenominator

        'return ratio
        GetEllipticalRatio = dblOpp / dblNumber
    End Function
#End Region

End Module
