' Defines a partial bridge lance as a sheet-metal forming feature made of three extruded shapes: a
' remove outline, a side flange and a top. The edit, update and thickness-update entry points each
' create a new CForm, set up its field units and let it run. The form calls back through its
' events for field validation, the diagram picture and geometry updates. The geometry handlers
' rebuild each shape's four-sided profile from the five dimension values and the sheet thickness.
' They then place the side and top shapes relative to the remove shape's anchor, with
' GetTotalLength as the shared measure for profiles, positions and the top-angle check.
Option Explicit On

Imports System.Math
Imports System.Runtime.InteropServices
Imports FendaLor
Imports SelroRo

<ProgId("ZendaRix.CPartialBridgeLance"), _
 ClassInterface(ClassInterfaceType.None), _
 Guid("25B2E9F4-31AB-4C91-A58B-8651AB800BEB")> _
Public Class CPartialBridgeLance
    Inherits ISMForm

#Region "Private Constants"
    ''' <summary>
    ''' Field indices into the dimension table and expression server. InitializeUnits and
    ''' ISMForm_OnEdit use the same 1 to 5 numbering as literals, so both must stay in step with
    ''' these constants.
    ''' </summary>
    Private Const FIELD_LENGTH As Short = 1
    Private Const FIELD_WIDTH As Short = 2
    Private Const FIELD_HEIGHT As Short = 3
    Private Const FIELD_TOP_ANGLE As Short = 4
    Private Const FIELD_SIDE_ANGLE As Short = 5

    ''' <summary>
    ''' Indices of the three shapes in the forming shape array. They also select the outline drawn
    ''' in UpdateProfileGeometry.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1
    Private Const FORMING_SHAPE_SIDE As Short = 2
    Private Const FORMING_SHAPE_TOP As Short = 3
#End Region

#Region "Private Members"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below receive the form's callbacks. Each entry
    ''' point replaces it with a new CForm, so the handlers work against the form of the current
    ''' call.
    ''' </summary>
    Private WithEvents m_cForm As CForm = Nothing
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Returns through Y and Z the top shape's offset from the remove anchor, which the callers add
    ''' to Variable(2) and Variable(3). Example: length 10, height 5, side angle 90 and thickness 1
    ''' give width 6 and total 15. Then Y = 6 * 0 - 1 - 7.5 = -8.5 and Z = 6 * 1 + 1 * 0 - 2 = 4.
    ''' </summary>
    Private Sub GetTopShapePosition(ByRef Dimensions As CDimensionTable, _
                                    ByRef SheetThickness As Double, _
                                    ByRef Y As Double, _
                                    ByRef Z As Double)

        Dim dWidth As Double
        Dim dTopHeight As Double
        Dim dAngle As Double
        Dim dZOffset As Double
        Dim dYOffset As Double

        dTopHeight = Dimensions.GetValue(1, FIELD_HEIGHT)
        dAngle = Dimensions.GetValue(1, FIELD_SIDE_ANGLE)

        ' Angles from the dimension table are treated as degrees and turned into radians with the
        ' pi/180 factor.
        dYOffset = SheetThickness * Sin(dAngle * 0.017453292519943278)
        dZOffset = SheetThickness * (1 - Cos(dAngle * 0.017453292519943278))

        ' The slanted side width is the height plus the bend term, divided by sin of the side
        ' angle. A side angle of zero gives an infinite Double here rather than an exception.
        dWidth = (dTopHeight + dZOffset) / Sin(dAngle * 0.017453292519943278)

        Y = dWidth * Cos(dAngle * 0.017453292519943278) - dYOffset - GetTotalLength(Dimensions, SheetThickness) / 2
        Z = dWidth * Sin(dAngle * 0.017453292519943278) + SheetThickness * Cos(dAngle * 0.017453292519943278) - 2 * SheetThickness


    End Sub

    ''' <summary>
    ''' Total lance length is the slanted side width plus the length field, less thickness times sin
    ''' of the side angle. Example: length 10, height 5, side angle 90 and thickness 1 give width (5
    ''' + 1 * (1 - 0)) / 1 = 6 and offset 1, so total = 6 + 10 - 1 = 15. ValidateField repeats this
    ''' formula from page values, so both must change together.
    ''' </summary>
    Private Function GetTotalLength(ByRef Dimensions As CDimensionTable, _
                                    ByRef SheetThickness As Double) As Double

        Dim dLength As Double
        Dim dWidth As Double
        Dim dHeight As Double
        Dim dAngle As Double

        Dim dYOffset As Double


        dLength = Dimensions.GetValue(1, FIELD_LENGTH)
        dHeight = Dimensions.GetValue(1, FIELD_HEIGHT)
        dAngle = Dimensions.GetValue(1, FIELD_SIDE_ANGLE)

        dWidth = (dHeight + SheetThickness * (1 - Cos(dAngle * 0.017453292519943278))) / Sin(dAngle * 0.017453292519943278)

        dYOffset = SheetThickness * Sin(dAngle * 0.017453292519943278)

        GetTotalLength = dWidth + dLength - dYOffset

    End Function



    ''' <summary>
    ''' Clears the chosen shape's path through RemoveExtrudePathComponents and draws a closed
    ''' four-sided outline for it. The fifth point repeats the start to close the outline. The width
    ''' field sets the wide edge, and the top angle pulls each side inward by the far edge's
    ''' distance times tan(top angle).
    ''' </summary>
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, _
                                      ByRef FormingShape As Integer, _
                                      ByRef Dimensions As CDimensionTable, _
                                      ByRef SheetThickness As Double)

        Dim oBoxProfileComponent As Object
        Dim oProfileLineComponent As Object

        Dim dLanceLength As Double
        Dim dLanceWidth As Double
        Dim dAngle As Double
        Dim dSideAngle As Double
        Dim dTotalLength As Double
        Dim dMiteredWidth As Double
        Dim dMiteredHeight As Double
        Dim dYOffset As Double
        Dim dZOffset As Double

        ' The width field is the edge across the lance, and the height field becomes the slanted
        ' side width below. The local names therefore do not match the field names.
        dLanceLength = Dimensions.GetValue(1, FIELD_WIDTH)
        dLanceWidth = Dimensions.GetValue(1, FIELD_HEIGHT)
        dAngle = Dimensions.GetValue(1, FIELD_TOP_ANGLE)
        dSideAngle = Dimensions.GetValue(1, FIELD_SIDE_ANGLE)
        dTotalLength = GetTotalLength(Dimensions, SheetThickness)

        dZOffset = SheetThickness * Sin(dSideAngle * 0.017453292519943278)
        dYOffset = SheetThickness * (1 - Cos(dSideAngle * 0.017453292519943278))

        ' This is the same slanted width as in GetTotalLength. Here dYOffset holds the bend term,
        ' thickness times (1 - cos).
        dLanceWidth = (dLanceWidth + dYOffset) / Sin(dSideAngle * 0.017453292519943278)

        ' Each mitre is how far one side moves inward over a given distance at the top angle.
        ' Example: total length 15 at a top angle of 30 gives 15 * tan 30 ≈ 8.66 per side.
        dMiteredWidth = dTotalLength * Tan(dAngle * 0.017453292519943278)
        dMiteredHeight = dLanceWidth * Tan(dAngle * 0.017453292519943278)

        oBoxProfileComponent = RemoveExtrudePathComponents(FormingShapeArray.GetShape(FormingShape))

        ' The side outline spans the slanted width from 0, and the top outline spans the rest of
        ' the total length, so together their heights equal the remove outline's. The top's wide
        ' edge, W - 2 * dMiteredHeight, matches the side's narrow edge.
        Select Case FormingShape
            Case FORMING_SHAPE_REMOVE
                oProfileLineComponent = oBoxProfileComponent.Add

                ' The remove outline is centred on its origin and runs from -total/2 to +total/2.
                ' This is why the handlers shift the side shape back by half the total length.
                oProfileLineComponent.SetStartPoint(-dLanceLength / 2, -dTotalLength / 2)
                oProfileLineComponent.AddLineTo(dLanceLength / 2, -dTotalLength / 2)
                oProfileLineComponent.AddLineTo(dLanceLength / 2 - dMiteredWidth, dTotalLength / 2)
                oProfileLineComponent.AddLineTo(-dLanceLength / 2 + dMiteredWidth, dTotalLength / 2)
                oProfileLineComponent.AddLineTo(-dLanceLength / 2, -dTotalLength / 2)

            Case FORMING_SHAPE_SIDE
                oProfileLineComponent = oBoxProfileComponent.Add

                oProfileLineComponent.SetStartPoint(-dLanceLength / 2, 0)
                oProfileLineComponent.AddLineTo(dLanceLength / 2, 0)
                oProfileLineComponent.AddLineTo(dLanceLength / 2 - dMiteredHeight, dLanceWidth)
                oProfileLineComponent.AddLineTo(-dLanceLength / 2 + dMiteredHeight, dLanceWidth)
                oProfileLineComponent.AddLineTo(-dLanceLength / 2, 0)

            Case FORMING_SHAPE_TOP
                oProfileLineComponent = oBoxProfileComponent.Add

                oProfileLineComponent.SetStartPoint(-(dLanceLength / 2 - dMiteredHeight), 0)
                oProfileLineComponent.AddLineTo(dLanceLength / 2 - dMiteredHeight, 0)
                oProfileLineComponent.AddLineTo(dLanceLength / 2 - dMiteredWidth, dTotalLength - dLanceWidth)
                oProfileLineComponent.AddLineTo(-(dLanceLength / 2 - dMiteredWidth), dTotalLength - dLanceWidth)
                oProfileLineComponent.AddLineTo(-(dLanceLength / 2 - dMiteredHeight), 0)

        End Select

    End Sub

#End Region

#Region "Forming Class Form Events"
    ''' <summary>
    ''' Hands the form the bitmap resource it asks for as its diagram picture.
    ''' </summary>
    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
        Picture = My.Resources.RESOURCE_BMP_122
    End Sub

    ''' <summary>
    ''' Reads the remove shape's anchor once, rebuilds all three profiles, then sets the side and
    ''' top positions from that same anchor, so both follow the remove shape.
    ''' </summary>
    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, _
                                       ByRef Dimensions As CDimensionTable, _
                                       ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry

        Dim dTotalLength As Double
        Dim oPositionComponent As Object
        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double
        Dim dY_Top As Double
        Dim dZ_Top As Double


        dTotalLength = GetTotalLength(Dimensions, SheetThickness)
        'Get the anchor point from the outside track (remove).
        Call GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), dY, dX, dZ)

        'Update Remove Shape
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)

        'Update Side Shape
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SIDE, Dimensions, SheetThickness)

        'Update Top Shape
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TOP, Dimensions, SheetThickness)

        ' Variable(2) is moved back by half the total length to the remove outline's start edge,
        ' and Variable(3) down by one thickness. Variable(4) is set to 1, and Variable(7) gets the
        ' side angle as stored in the table. A shape without a position component is skipped.
        oPositionComponent = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SIDE))
        If Not oPositionComponent Is Nothing Then
            oPositionComponent.Variable(1).Value = dY
            oPositionComponent.Variable(2).Value = dX - dTotalLength / 2
            oPositionComponent.Variable(3).Value = dZ - SheetThickness
            oPositionComponent.Variable(4).Value = 1
            oPositionComponent.Variable(7).Value = Dimensions.GetValue(1, FIELD_SIDE_ANGLE)

            oPositionComponent = Nothing
        End If

        oPositionComponent = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TOP))
        If Not oPositionComponent Is Nothing Then
            ' The top's Y offset already includes minus half the total length, so it is added
            ' straight to the anchor.
            Call GetTopShapePosition(Dimensions, SheetThickness, dY_Top, dZ_Top)
            oPositionComponent.Variable(1).Value = dY
            oPositionComponent.Variable(2).Value = dX + dY_Top
            oPositionComponent.Variable(3).Value = dZ + dZ_Top

            oPositionComponent = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Unlike UpdateGeometry, this handler reads the anchor after the profiles are rebuilt. It
    ''' leaves the side shape's Variable(4) and Variable(7) untouched.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, _
                                        ByRef Dimensions As CDimensionTable, _
                                        ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness

        Dim oPositionComponent As Object
        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double
        Dim dY_Top As Double
        Dim dZ_Top As Double

        ' All three shapes get their extrude depth here and are rebuilt because their sizes
        ' depend on thickness.
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_SIDE), SheetThickness)
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_TOP), SheetThickness)

        'Update Remove Shape
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)

        'Update Side Shape
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SIDE, Dimensions, SheetThickness)

        'Update Top Shape
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_TOP, Dimensions, SheetThickness)

        'Get the anchor point from the outside track (remove).
        Call GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), dY, dX, dZ)

        oPositionComponent = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SIDE))
        If Not oPositionComponent Is Nothing Then
            ' Only the length and depth of the side and top shapes are refreshed. The other
            ' position variables keep the values set by the last full update.
            oPositionComponent.Variable(2).Value = dX - GetTotalLength(Dimensions, SheetThickness) / 2
            oPositionComponent.Variable(3).Value = dZ - SheetThickness
            oPositionComponent = Nothing
        End If

        oPositionComponent = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_TOP))
        If Not oPositionComponent Is Nothing Then
            ' Both top offsets depend on thickness through the bend terms, so they are recomputed
            ' with the new value.
            Call GetTopShapePosition(Dimensions, SheetThickness, dY_Top, dZ_Top)
            oPositionComponent.Variable(2).Value = dX + dY_Top
            oPositionComponent.Variable(3).Value = dZ + dZ_Top
            oPositionComponent = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Judges one field while the current values of all fields come from ExpressionServer. On
    ''' failure it sets ValueOK to False and shows a single message.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, _
                                      ByRef Value As Double, _
                                      ByRef ExpressionServer As ExpressionServer, _
                                      ByRef ValueOK As Boolean) Handles m_cForm.ValidateField

        Dim dTotalLength As Double
        Dim dSideAngle As Double
        Dim bAngleOK As Boolean
        Dim sMessage As String

        sMessage = String.Empty
        ValueOK = True

        ' The lance length as GetTotalLength gives it, from the page values, with
        ' AngleToDegreeRatio turning page angle units into degrees before the degree-to-radian
        ' factor. The top angle passes only when half the width exceeds that length times
        ' tan(top angle), which keeps the narrow edge of the remove outline longer than zero.
        dSideAngle = ExpressionServer.FieldValue(FIELD_SIDE_ANGLE) * m_cForm.AngleToDegreeRatio * 0.017453292519943278
        dTotalLength = (ExpressionServer.FieldValue(FIELD_HEIGHT) + m_cForm.SheetThickness * (1 - Cos(dSideAngle))) / Sin(dSideAngle) + ExpressionServer.FieldValue(FIELD_LENGTH) - m_cForm.SheetThickness * Sin(dSideAngle)
        ' Example: with width 20 and total length 15, a top angle of 30 gives 15 * tan 30 ≈ 8.66 <
        ' 10 and passes, while 35 gives about 10.5 and fails.
        bAngleOK = ExpressionServer.FieldValue(FIELD_WIDTH) / 2 > dTotalLength * Tan((ExpressionServer.FieldValue(FIELD_TOP_ANGLE) * m_cForm.AngleToDegreeRatio * 0.017453292519943278))

        ' Length, width, height and side angle must be above zero, and Not (Value > 0) also
        ' rejects NaN. The top angle is judged only by bAngleOK, which uses the server's values
        ' rather than Value. Any other field index passes. dTotalLength is computed for every
        ' field, even though only the top-angle case uses it.
        Select Case Field
            Case FIELD_LENGTH, FIELD_WIDTH, FIELD_HEIGHT, FIELD_SIDE_ANGLE
                If Not (Value > 0) Then
                    sMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            Case FIELD_TOP_ANGLE
                If Not bAngleOK Then
                    sMessage = My.Resources.RESOURCE_ERROR_ANGLE_TOO_LARGE
                    ValueOK = False
                End If

        End Select

        If Not ValueOK Then
            Call DisplayEvaluationError(sMessage)
        End If

    End Sub

#End Region

#Region "Units"
    ''' <summary>
    ''' Marks fields 1 to 3 as lengths and fields 4 and 5 as angles in page units. Each entry point
    ''' calls this only after its initialization succeeds.
    ''' </summary>
    Private Sub InitializeUnits()

        m_cForm.FieldUsesPageLengthUnits(1) = True
        m_cForm.FieldUsesPageLengthUnits(2) = True
        m_cForm.FieldUsesPageLengthUnits(3) = True
        m_cForm.FieldUsesPageAngleUnits(4) = True
        m_cForm.FieldUsesPageAngleUnits(5) = True

    End Sub
#End Region

#Region "Shape Edit/Update"
    ''' <summary>
    ''' Opens the form for editing. The label, variable name and description for each of the five
    ''' fields are set before m_cForm.Edit runs, and its result is returned. CleanupObjects runs
    ''' whether or not initialization succeeded.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer
        m_cForm = New CForm
        If m_cForm.InitializeEdit(Shape) Then

            Call InitializeUnits()

            m_cForm.FieldUserName(1) = My.Resources.RESOURCE_LENGTH
            m_cForm.FieldUserName(2) = My.Resources.RESOURCE_WIDTH
            m_cForm.FieldUserName(3) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldUserName(4) = My.Resources.RESOURCE_ANGLE_1
            m_cForm.FieldUserName(5) = My.Resources.RESOURCE_ANGLE_2

            m_cForm.FieldVariableName(1) = My.Resources.RESOURCE_L
            m_cForm.FieldVariableName(2) = My.Resources.RESOURCE_W
            m_cForm.FieldVariableName(3) = My.Resources.RESOURCE_H
            m_cForm.FieldVariableName(4) = My.Resources.RESOURCE_A1
            m_cForm.FieldVariableName(5) = My.Resources.RESOURCE_A2

            m_cForm.FieldDescription(1) = My.Resources.RESOURCE_DESCR_LANCE_L
            m_cForm.FieldDescription(2) = My.Resources.RESOURCE_DESCR_LANCE_W
            m_cForm.FieldDescription(3) = My.Resources.RESOURCE_DESCR_LANCE_H
            m_cForm.FieldDescription(4) = My.Resources.RESOURCE_DESCR_LANCE_A1
            m_cForm.FieldDescription(5) = My.Resources.RESOURCE_DESCR_LANCE_A2

            ' If initialization fails, the function returns 1.
            ISMForm_OnEdit = m_cForm.Edit
        Else
            Call DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
        End If

        Call m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Recomputes the shape through the form without the edit step. No return value is set, so
    ''' Visual Basic returns 0 on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeUpdate(Shape) Then

            Call InitializeUnits()
            Call m_cForm.Update()

        Else
            Call DisplayFormingInitializationError()

        End If

        Call m_cForm.CleanupObjects()

    End Function

    ''' <summary>
    ''' Reapplies a new sheet thickness with the given dimensions. SheetThickness is passed ByVal
    ''' here, while the event handlers take it ByRef. No return value is set, so the result is 0.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As CDimensionTable, ByVal SheetThickness As Double) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then

            Call InitializeUnits()
            Call m_cForm.UpdateThickness_Renamed()

        Else
            Call DisplayFormingInitializationError()

        End If

        Call m_cForm.CleanupObjects()

    End Function

#End Region


End Class
