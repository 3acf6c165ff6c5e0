Module UIHelper

#Region "Structures, Enumertations, and Constants"

    'Holds the dimensions to create the rib
    Public Structure tRibData
        Dim dblThickness As Double
        Dim dblHeight As Double
        Dim dblTaperAngle As Double
        Dim dblDirAngle As Double
        Dim bToFirstFace As Boolean
    End Structure

    ''' <summary>
    ''' Shared current rib. IsValidData tests a new value against the other stored dimensions, so
    ''' SetRibData must have run first or the check uses stale or zero values.
    ''' </summary>
    Public tRib As tRibData

    Public cDirectionArrow As cUIArrow

    'Constants for the various form text boxes
    Public Const FIELD_THICKNESS As Short = 1
    Public Const FIELD_HEIGHT As Short = 2
    Public Const FIELD_ANGLE As Short = 3

    Public Const PI As Double = 3.14159265358979

    ''' <summary>
    ''' Cleared by Drop so each drop builds a new arrow; set only after Create succeeds.
    ''' </summary>
    Public g_bUIArrowCreated As Boolean

#End Region

#Region "Methods for the Rib"

    'Used to set the structure dimensions
    Public Sub SetRibData()

        'Get the Values
        tRib.dblHeight = objUIForm.GetFieldValue(FIELD_HEIGHT)
        tRib.dblThickness = objUIForm.GetFieldValue(FIELD_THICKNESS)
        tRib.dblTaperAngle = objUIForm.GetFieldValue(FIELD_ANGLE)

        'Get the direction angle
        If objUIForm.optLength.Checked = True Then
            ' Length gives an arrow angle of 90 - 90 = 0; otherwise the arrow angle is 90.
            tRib.dblDirAngle = 90
        Else
            tRib.dblDirAngle = 0
        End If

        ' Every form read also refreshes the arrow, so each preview redraw keeps the model arrow
        ' in step with the option buttons.
        UpdateDirectionArrow()

    End Sub

    ''' <summary>
    ''' Builds the arrow once per drop; later calls only rotate it, and only when the angle changed,
    ''' so the page is not updated needlessly.
    ''' </summary>
    Public Sub UpdateDirectionArrow()

        Dim oShape As ICAOCommon.ICShape
        Dim oPos As ICAOCommon.ICPosition

        'First, see if the direction arrow has already been created
        If g_bUIArrowCreated = False Or cDirectionArrow Is Nothing Then
            'Create the arrow
            cDirectionArrow = New cUIArrow

            'Get to page coordinate system of extrusion
            oShape = New ICAOCommon.ICShape
            oShape.Shape = tRibPosition.Parent
            cDirectionArrow.Parent = oShape.Parent

            cDirectionArrow.ArrowType = cUIArrow.UIArrowTypes.SingleDirection
            cDirectionArrow.Angle = 90 - tRib.dblDirAngle

            oPos = New ICAOCommon.ICPosition
            oPos.Shape = tRibPosition.Parent

            ' The rib position is copied, then carried up to page coordinates, because the arrow
            ' is added under the parent of the rib's parent shape.
            oPos.InheritPosition(tRibPosition.Position)
            oPos.TransformPositionUp(objPage)
            cDirectionArrow.Position = oPos

            ' Arrow length is the parent's bounding-box diagonal divided by 2.5. For example, a 30
            ' x 40 x 0 box has a diagonal of 50, so the length is 20 and the width is 20 / 15 =
            ' 1.33.
            cDirectionArrow.Length = (oShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBoundBoxXLen) ^ 2 + oShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBoundBoxYLen) ^ 2 + oShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBoundBoxZLen) ^ 2) ^ 0.5 / 2.5
            cDirectionArrow.Width = cDirectionArrow.Length / 15

            ' Create reads Parent, Position, Length, Width and Angle, so all of them must be set
            ' before this call.
            cDirectionArrow.Create()
            g_bUIArrowCreated = True

            'Need to update the page
            objPage.Update()

            oShape = Nothing
            oPos = Nothing

        Else
            'If the direction arrow is already drawn, see if the direction angle is still the same
            If cDirectionArrow.Angle <> 90 - tRib.dblDirAngle Then 'If the angle is different, update the new angle
                cDirectionArrow.Angle = 90 - tRib.dblDirAngle
                'Need to update the page
                objPage.Update()
            End If
        End If

    End Sub

    'Set the data in a structure equal to the data in another structure passed by reference
    Public Sub SetRibDataEqual(ByRef tToRib As tRibData, ByRef tFromRib As tRibData)

        tToRib.dblDirAngle = tFromRib.dblDirAngle
        tToRib.dblHeight = tFromRib.dblHeight
        tToRib.dblTaperAngle = tFromRib.dblTaperAngle
        tToRib.dblThickness = tFromRib.dblThickness

    End Sub

    'Make sure the data values are valid (don't need to to do everything - most checking done automatically on add)
    Public Function IsValidData(ByRef UserID As Integer, ByRef Value As Double, Optional ByRef HideErrors As Boolean = False) As Boolean

        ' A UserID that matches no case passes with no message.
        Dim bReturn As Boolean = True
        Dim strMessage As String = String.Empty
        Dim dblThickness As Double
        Dim dblHeight As Double

        Select Case UserID

            ' For a taper angle a, 2 * height * tan(a) must stay below thickness, or the two
            ' tapered sides would meet before the top. With thickness 10 and height 20, 10 degrees
            ' gives 7.05 (valid) and 15 degrees gives 10.72 (rejected).
            Case FIELD_THICKNESS, FIELD_HEIGHT 'Must make sure triangle is valid

                'First check that the value is greater than zero
                If Value <= 0 Then
                    bReturn = False
                    strMessage = My.Resources.Resources.IDS_MB_ERROR_GT_ZERO_1 & Environment.NewLine & _
                                 My.Resources.Resources.IDS_MB_ERROR_GT_ZERO_2

                Else

                    'Next, see if the thickness is large enough compared to the current rib height
                    If UserID = FIELD_THICKNESS Then
                        ' The new value is paired with the other dimension already stored in tRib.
                        dblThickness = Value
                        dblHeight = tRib.dblHeight
                        ' The message is built ahead of the check but is shown only if the taper
                        ' test fails.
                        strMessage = My.Resources.Resources.IDS_MB_ERROR_THICKNESS_TOO_SMALL_1 & Environment.NewLine & _
                                    My.Resources.Resources.IDS_MB_ERROR_THICKNESS_TOO_SMALL_2 & Environment.NewLine & _
                                    My.Resources.Resources.IDS_MB_ERROR_THICKNESS_TOO_SMALL_3
                    Else
                        dblHeight = Value
                        dblThickness = tRib.dblThickness
                        strMessage = My.Resources.Resources.IDS_MB_ERROR_HEIGHT_TOO_LARGE_1 & Environment.NewLine & _
                                    My.Resources.Resources.IDS_MB_ERROR_HEIGHT_TOO_LARGE_2 & Environment.NewLine & _
                                    My.Resources.Resources.IDS_MB_ERROR_HEIGHT_TOO_LARGE_3
                    End If

                    'Make sure side length with given taper angle is greater than thickness
                    If Math.Tan(tRib.dblTaperAngle * (PI / 180)) * dblHeight * 2 >= dblThickness Then
                        'Problem with taper angle, the hypotenuse is too short with given inputs
                        bReturn = False
                    End If

                End If

            Case FIELD_ANGLE 'Just make sure it's not zero or gt 90

                ' Zero is accepted and means no taper; the upper limit comes from the taper test,
                ' not from a fixed 90.
                If Value < 0 Then

                    bReturn = False
                    strMessage = My.Resources.Resources.IDS_MB_ERROR_TAPER_ANGLE_GT_ZERO

                Else

                    'Make sure side length with given taper angle is greater than thickness
                    If Math.Tan(Value * (PI / 180)) * tRib.dblHeight * 2 >= tRib.dblThickness Then
                        'Problem with taper angle, the hypotenuse is too short with given inputs
                        bReturn = False
                        strMessage = My.Resources.Resources.IDS_MB_ERROR_TAPER_ANGLE_TOO_LARGE
                    End If

                End If

        End Select

        ' With HideErrors set, the caller gets only the result, with no dialog.
        If bReturn = False And HideErrors = False Then
            MessageBox.Show(strMessage, _
                            My.Resources.Resources.IDS_MB_ERROR_TITLE, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End If

        Return bReturn

    End Function

    ''' <summary>
    ''' Refreshes tRib and the arrow, then redraws the preview from the new values.
    ''' </summary>
    Public Sub AttemptHotDraw()

        'Just draw on form
        SetRibData()
        HotDraw(tRib)

    End Sub

    'This sub is run on the OK click on the form
    Public Sub ClickOK()

        'On the form OK, create/modify the rib
        BeginRibCreation()

        ' DestructClasses removes the arrow and clears tRibPosition, so anything that needs them
        ' must run before this call.
        DestructClasses()

        objUIForm.Close()

    End Sub

    'Delete variables
    Public Sub DestructClasses()

        'UI Arrow
        cDirectionArrow.Destroy()
        cDirectionArrow = Nothing

        tRibPosition.Position = Nothing
        tRibPosition.Transform = Nothing
    End Sub

    'Sub used to draw a picture of a tapered rib
    Public Sub HotDraw(ByRef tRib As tRibData)

        ' Picture-box sizes in pixels, held as Integer.
        Dim dblTotalHeight As Integer
        Dim dblTotalWidth As Integer
        Dim dblRibThickness As Double
        Dim dblRibHeight As Double
        Dim dblTaperAngle As Double
        Dim dblRibAspectRatio As Double
        Dim dblPicAspectRatio As Double
        Dim intDistFromSide As Integer
        Dim intDistFromTop As Integer
        Dim arrRibTopPoints(4, 2) As Integer
        Dim intLongSideLength As Integer
        Dim intShortSideLength As Integer
        Dim intYIncrement As Integer
        Dim intPointCount As Integer
        Dim intXDif As Integer

        'Dimension shortcuts
        dblRibThickness = tRib.dblThickness
        dblRibHeight = tRib.dblHeight
        dblTaperAngle = tRib.dblTaperAngle

        'Set up a conversion for making it to screen proportion instead of actual proportion
        dblRibAspectRatio = dblRibThickness / dblRibHeight
        dblTotalHeight = objUIForm.pctPicture.Height
        dblTotalWidth = objUIForm.pctPicture.Width
        dblPicAspectRatio = dblTotalWidth / dblTotalHeight

        ' Centre of the picture, shifted 2 pixels up and left.
        intDistFromTop = dblTotalHeight * 0.5
        intDistFromSide = dblTotalWidth * 0.5
        intDistFromTop -= 2
        intDistFromSide -= 2

        'Determine whether it will best fit the height or the thinkness
        If (dblRibAspectRatio < dblPicAspectRatio) Or dblRibAspectRatio = dblPicAspectRatio Then
            'Fit the height
            intLongSideLength = dblTotalHeight - 30 + 1    'Make the same size as the extrude (keep needed margins)
            intShortSideLength = dblRibAspectRatio * intLongSideLength + 1

            'Top left point
            arrRibTopPoints(1, 1) = intDistFromSide - ((intShortSideLength - 1) / 2)
            arrRibTopPoints(1, 2) = intDistFromTop - ((intLongSideLength - 1) / 2)

            'Top right point
            arrRibTopPoints(2, 1) = intDistFromSide + ((intShortSideLength - 1) / 2)
            arrRibTopPoints(2, 2) = intDistFromTop - ((intLongSideLength - 1) / 2)

            'Bottom right point
            arrRibTopPoints(3, 1) = intDistFromSide + ((intShortSideLength - 1) / 2)
            arrRibTopPoints(3, 2) = intDistFromTop + ((intLongSideLength - 1) / 2)

            'Bottom left point
            arrRibTopPoints(4, 1) = intDistFromSide - ((intShortSideLength - 1) / 2)
            arrRibTopPoints(4, 2) = intDistFromTop + ((intLongSideLength - 1) / 2)
        Else
            'Fit the thickness
            intShortSideLength = dblTotalWidth - 30 + 1  'Make the same size as the extrude (keep needed margins)
            ' An odd length keeps (n - 1) / 2 whole, so the rectangle stays centred.
            If (intShortSideLength Mod 2) = 0 Then 'If shortside mod 2, = 0 then add 1 (always an odd number)
                intShortSideLength += 1
            End If

            ' Height is derived from the fitted thickness through the rib's own ratio.
            intLongSideLength = (intShortSideLength + 1) / dblRibAspectRatio
            If intLongSideLength Mod 2 = 0 Then 'If longside mod 2 = 0 then add 1 (always an odd number)
                intLongSideLength += 1
            End If

            'Top left point
            arrRibTopPoints(1, 1) = intDistFromSide - ((intShortSideLength - 1) / 2.0)
            arrRibTopPoints(1, 2) = intDistFromTop - ((intLongSideLength - 1) / 2.0)

            'Top right point
            arrRibTopPoints(2, 1) = intDistFromSide + ((intShortSideLength - 1) / 2.0)
            arrRibTopPoints(2, 2) = intDistFromTop - ((intLongSideLength - 1) / 2.0)

            'Bottom right point
            arrRibTopPoints(3, 1) = intDistFromSide + ((intShortSideLength - 1) / 2.0)
            arrRibTopPoints(3, 2) = intDistFromTop + ((intLongSideLength - 1) / 2.0)

            'Bottom left point
            arrRibTopPoints(4, 1) = intDistFromSide - ((intShortSideLength - 1) / 2.0)
            arrRibTopPoints(4, 2) = intDistFromTop + ((intLongSideLength - 1) / 2.0)
        End If

        'BC = AD * tan(Alpha)
        If dblTaperAngle <> 0 Then 'Change the number of points depending on whether you have a taper or not
            ' This is the vertical span between the top and bottom edges. Each top corner moves
            ' inward by tan(angle) times that span, so only the top edge narrows. With a 120 px
            ' span and 10 degrees, each corner moves about 21 px.
            intXDif = arrRibTopPoints(3, 2) - arrRibTopPoints(1, 2)
            intYIncrement = Math.Tan(dblTaperAngle * (3.14 / 180)) * intXDif
            arrRibTopPoints(1, 1) += intYIncrement
            arrRibTopPoints(2, 1) -= intYIncrement
        End If

        'Dispose of current image if exists and create a new blank one
        If objUIForm.pctPicture.Image IsNot Nothing Then
            ' The old bitmap is disposed on each redraw; otherwise every preview would hold a GDI
            ' bitmap until collection.
            objUIForm.pctPicture.Image.Dispose()
            objUIForm.pctPicture.Image = Nothing
        End If

        'Create a new bitmap picture to draw on and a graphics shell - resize the image
        Dim picBitmap As Image = New Bitmap(dblTotalWidth, dblTotalHeight)
        Dim graphicEnv As Graphics = Graphics.FromImage(picBitmap)

        Dim intX1 As Integer, intY1 As Integer, intX2 As Integer, intY2 As Integer

        'Draw the taper lines above the points
        For intPointCount = 1 To 4
            intX1 = arrRibTopPoints(intPointCount, 1)
            intY1 = arrRibTopPoints(intPointCount, 2)

            ' The fourth side joins point 4 back to point 1 to close the outline.
            If intPointCount < 4 Then
                intX2 = arrRibTopPoints(intPointCount + 1, 1)
                intY2 = arrRibTopPoints(intPointCount + 1, 2)
            Else
                intX2 = arrRibTopPoints(1, 1)
                intY2 = arrRibTopPoints(1, 2)
            End If

            DrawLine(graphicEnv, intX1, intY1, intX2, intY2)
        Next

        'Draw the height/thickness lines and numbers
        Dim intDimDistance As Integer
        Dim intXIncrement As Integer

        ' Gap in pixels between the outline and the dimension marks.
        intXIncrement = 3               'This will change the distance we get from the point to the dimension lines 
        intDimDistance = arrRibTopPoints(4, 2) - arrRibTopPoints(1, 2)

        'Check if large enough to accomodate drawing dimension lines
        If intDimDistance >= 17 Then

            'DISTANCE FROM 4 TO 1 - THICKNESS
            intX1 = arrRibTopPoints(4, 1) - (1 + intXIncrement)
            intY1 = arrRibTopPoints(4, 2) 'Thickness is single dimension
            intX2 = intX1 - 7
            intY2 = intY1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)
            intY1 = arrRibTopPoints(1, 2)
            intY2 = intY1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Draw the line vertically - incomplete
            intX1 = arrRibTopPoints(4, 1) - (4 + intXIncrement)
            intY1 = arrRibTopPoints(4, 2) 'Thickness is single dimension
            intX2 = intX1
            intY2 = intY1 - ((intDimDistance / 2) - 4)
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            intY1 = arrRibTopPoints(1, 2)
            intY2 = intY1 + ((intDimDistance / 2) - 4)
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Large arrows
            intX1 = arrRibTopPoints(4, 1) - (2 + intXIncrement)
            intY1 = arrRibTopPoints(4, 2) - (intDimDistance / 2)    'Thickness is single dimension
            intX2 = intX1 - 4
            intY2 = intY1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Small arrows base
            intY1 = arrRibTopPoints(4, 2) - ((intDimDistance / 2) + 3)
            intY2 = arrRibTopPoints(4, 2) - ((intDimDistance / 2) - 4)
            DrawLine(graphicEnv, intX1, intY1, intX1, intY2, Color.Blue)
            DrawLine(graphicEnv, intX2, intY1, intX2, intY2, Color.Blue)
        Else
            'DISTANCE FROM 4 TO 1 - THICKNESS
            intX1 = arrRibTopPoints(4, 1) - (1 + intXIncrement)
            intY1 = arrRibTopPoints(4, 2) 'Thickness is single dimension
            intX2 = intX1 - 7
            intY2 = intY1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)
            intY1 = arrRibTopPoints(1, 2)
            intY2 = intY1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Draw the line vertically - incomplete
            intX1 = arrRibTopPoints(4, 1) - (4 + intXIncrement)
            intY1 = arrRibTopPoints(4, 2) 'Thickness is single dimension
            intX2 = intX1
            intY2 = intY1 + 7
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            intY1 = arrRibTopPoints(1, 2)
            intY2 = intY1 - 7
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Large arrows
            intX1 = arrRibTopPoints(4, 1) - (2 + intXIncrement)
            intY1 = arrRibTopPoints(1, 2) - 11    'Thickness is single dimension
            intX2 = intX1 - 4
            intY2 = intY1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Small arrows base
            intY1 = intY1 + 3
            intY2 = intY1 - 7
            DrawLine(graphicEnv, intX1, intY1, intX1, intY2, Color.Blue)
            DrawLine(graphicEnv, intX2, intY1, intX2, intY2, Color.Blue)
        End If

        'HEIGHT
        intDimDistance = arrRibTopPoints(3, 1) - arrRibTopPoints(4, 1)

        ' The same choice is made for the horizontal dimension at 15 px; below that, the marker
        ' sits 8 to 13 px right of point 3.
        If intDimDistance >= 15 Then
            'DISTANCE FROM 4 TO 3
            intX1 = arrRibTopPoints(4, 1)
            intY1 = arrRibTopPoints(4, 2) + (1 + intXIncrement)
            intX2 = intX1
            intY2 = intY1 + 7
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)
            intX1 = arrRibTopPoints(3, 1)
            intX2 = intX1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Draw the line vertically - incomplete
            intX1 = arrRibTopPoints(4, 1)
            intY1 = arrRibTopPoints(4, 2) + (4 + intXIncrement)
            intX2 = intX1 + ((intDimDistance / 2) - 3)
            intY2 = intY1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            intX1 = arrRibTopPoints(3, 1)
            intX2 = intX1 - ((intDimDistance / 2) - 3)
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Large arrows
            intX1 = arrRibTopPoints(4, 1) + (intDimDistance / 2)
            intY1 = arrRibTopPoints(4, 2) + (7 + intXIncrement)
            intX2 = intX1
            intY2 = arrRibTopPoints(4, 2) + (1 + intXIncrement)
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Small arrows base
            intX1 = arrRibTopPoints(4, 1) + ((intDimDistance / 2) - 2)
            intX2 = arrRibTopPoints(4, 1) + ((intDimDistance / 2) + 3)
            DrawLine(graphicEnv, intX1, intY2, intX2, intY2, Color.Blue)
        Else
            'DISTANCE FROM 4 TO 3
            intX1 = arrRibTopPoints(4, 1)
            intY1 = arrRibTopPoints(4, 2) + (1 + intXIncrement)
            intX2 = intX1
            intY2 = intY1 + 7
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)
            intX1 = arrRibTopPoints(2, 1)
            intX2 = intX1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Draw the line vertically - incomplete
            intX1 = arrRibTopPoints(4, 1)
            intY1 = arrRibTopPoints(4, 2) + (4 + intXIncrement)
            intX2 = intX1 - 7
            intY2 = intY1
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            intX1 = arrRibTopPoints(2, 1)
            intX2 = intX1 + 7
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Large arrows
            intX1 = arrRibTopPoints(3, 1) + 10
            intY1 = arrRibTopPoints(4, 2) + (7 + intXIncrement)
            intX2 = intX1
            intY2 = arrRibTopPoints(4, 2) + (1 + intXIncrement)
            DrawLine(graphicEnv, intX1, intY1, intX2, intY2, Color.Blue)

            'Small arrows base
            intX1 = arrRibTopPoints(3, 1) + 8
            intX2 = intX1 + 5
            DrawLine(graphicEnv, intX1, intY2, intX2, intY2, Color.Blue)
        End If

        'Set the image = to the picturebox
        objUIForm.pctPicture.Image = picBitmap

        graphicEnv.Dispose()


    End Sub

    'Set the status bar text
    Public Sub SetDisplayText(ByRef strText As String)

        ' Item 0 is assumed to be the status text field.
        objUIForm.StatusStrip1.Items(0).Text = strText

    End Sub

#End Region

#Region "Drawing Methods"

    ''' <summary>
    ''' A pen is created and disposed on every call, so no GDI pen outlives a line.
    ''' </summary>
    Public Sub DrawLine(ByRef gr As Graphics, ByVal XOne As Integer, ByVal YOne As Integer, ByVal XTwo As Integer, ByVal YTwo As Integer, ByVal LineColor As Color)
        'Color for the line, black is default
        Dim penLineColor As Pen = New Pen(LineColor)

        'Draw the line
        gr.DrawLine(penLineColor, XOne, YOne, XTwo, YTwo)

        penLineColor.Dispose()

    End Sub

    ''' <summary>
    ''' Black outline overload; the dimension marks pass Color.Blue.
    ''' </summary>
    Public Sub DrawLine(ByRef gr As Graphics, ByVal XOne As Integer, ByVal YOne As Integer, ByVal XTwo As Integer, ByVal YTwo As Integer)

        DrawLine(gr, XOne, YOne, XTwo, YTwo, Color.Black)
    End Sub

#End Region

End Module

''' <summary>
''' Temporary green marker shape on the model. Its profile is a bar pointed at both ends, spanning x
''' = -Length/2 to +Length/2.
''' </summary>
Class cUIArrow
    Private m_objArrow As Object
    Private m_objParent As Object
    Private m_cPosition As ICAOCommon.ICPosition
    Private m_dblLength As Double
    Private m_dblWidth As Double
    Private m_dblAngle As Double
    Private m_intType As Short

    Enum UIArrowTypes
        SingleDirection = 1
        DoubleDirection = 2
    End Enum

    Public ReadOnly Property Arrow() As Object
        Get
            Arrow = m_objArrow
        End Get
    End Property

    Public Property Parent() As Object
        Set(ByVal Value As Object)
            m_objParent = Value
        End Set
        Get
            Parent = m_objParent
        End Get
    End Property

    Public Property Position() As ICAOCommon.ICPosition
        Set(ByVal Value As ICAOCommon.ICPosition)
            m_cPosition = Value
        End Set
        Get
            Position = m_cPosition
        End Get
    End Property

    Public Property Length() As Double
        Set(ByVal Value As Double)
            m_dblLength = Value
        End Set
        Get
            Length = m_dblLength
        End Get
    End Property

    Public Property Width() As Double
        Set(ByVal Value As Double)
            m_dblWidth = Value
        End Set
        Get
            Width = m_dblWidth
        End Get
    End Property

    ''' <summary>
    ''' Before Create, the value is only stored and Create applies it. Afterwards the shape is
    ''' rotated back by the old angle and on by the new one, so the angle stays absolute rather than
    ''' adding up.
    ''' </summary>
    Public Property Angle() As Double
        Set(ByVal Value As Double)
            If Not m_objArrow Is Nothing Then
                If Value <> m_dblAngle Then
                    m_objArrow.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyPACMAngle, -(m_dblAngle * (PI / 180)))
                    m_objArrow.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyPACMAngle, Value * (PI / 180))
                End If
            End If

            m_dblAngle = Value
        End Set
        Get
            Angle = m_dblAngle
        End Get
    End Property

    Public Property ArrowType() As UIArrowTypes
        Set(ByVal Value As UIArrowTypes)
            m_intType = Value
        End Set
        Get
            ArrowType = m_intType
        End Get
    End Property

    Public Sub Create()

        Dim objComponent As Object
        Dim objProfile As Object
        Dim oSolid As Object
        Dim cSurface As ICAOCommon.ICSurfaceFinish
        Dim dblFillet As Double
        Dim dblPosMax As Double

        'Multiply filleting the tip prism arrow peak radius by this factor to increase or decrease the radius
        Const PRISM_PEAK_RADIUS_AJUST As Double = 1.5

        'Get the component and add the arrow shape
        objComponent = m_objParent.Components(DordaTra.EyeShapeComponentTypes.eyProfileComp).Item(1)
        m_objArrow = objComponent.Shapes(DordaTra.EyeShapeTypes.eyPartType).Add

        'Position the arrow
        m_cPosition.Shape = m_objArrow
        m_cPosition.SetShapePosition()

        'Color the arrow
        cSurface = New ICAOCommon.ICSurfaceFinish
        cSurface.Shape = m_objArrow
        cSurface.SurfaceColor = RGB(0, 255, 0)
        cSurface.UpdateColor()

        'Get the profile
        objProfile = m_objArrow.Components(CType(3, DordaTra.EyeShapeComponentTypes))

        'Add filleting to arrow tip
        dblFillet = PRISM_PEAK_RADIUS_AJUST * m_dblWidth
        ' This stays positive only while 1.5 * Width < Length / 2; the Width = Length / 15 used
        ' above gives 0.4 * Length.
        dblPosMax = m_dblLength / 2 - dblFillet

        oSolid = objProfile.Add

        'Build the arrow profile
        oSolid.SetStartPoint(-(m_dblLength / 2), 0)
        oSolid.AddLineTo(-dblPosMax, dblFillet)
        oSolid.AddLineTo(-dblPosMax, m_dblWidth / 2)
        oSolid.AddLineTo(dblPosMax, m_dblWidth / 2)
        oSolid.AddLineTo(dblPosMax, dblFillet)
        oSolid.AddLineTo(m_dblLength / 2, 0)
        oSolid.AddLineTo(dblPosMax, -dblFillet)
        oSolid.AddLineTo(dblPosMax, -(m_dblWidth / 2))
        oSolid.AddLineTo(-dblPosMax, -(m_dblWidth / 2))
        oSolid.AddLineTo(-dblPosMax, -dblFillet)
        oSolid.AddLineTo(-(m_dblLength / 2), 0)

        m_objArrow.Components(DordaTra.EyeShapeComponentTypes.eyShapeFilterOptionsComponent).Item(1).Filled = True

        m_objArrow.Update()
        ' The initial rotation is applied here, which is the angle the setter later undoes before
        ' applying a new one.
        m_objArrow.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyPACMAngle, m_dblAngle * (PI / 180))

    End Sub

    Public Sub Destroy()

        ' Errors during removal are ignored, so m_cPosition is always cleared.
        On Error Resume Next
        Dim oProfileComp As Object

        oProfileComp = m_objParent.Components(DordaTra.EyeShapeComponentTypes.eyProfileComp).Item(1)
        If Not oProfileComp Is Nothing Then
            oProfileComp.Shapes.Remove(m_objArrow)
        End If
        m_cPosition = Nothing

    End Sub
    
End Class
