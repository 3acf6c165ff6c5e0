' Builds and maintains the geometry of a rectangular emboss forming feature with rounded corners
' and sloped walls, driven by five fields: length, width, corner radius, wall angle and depth.
' Each public entry point creates a fresh CForm, initializes it for an edit, an update or a
' thickness update, and registers the field units. The CForm raises events that this class handles
' to supply a diagram, validate fields and rebuild shapes. A geometry rebuild redraws the profiles
' of eight forming shapes through UpdateProfileGeometry, sets extrusion lengths, and moves each
' shape's position component relative to the location of the first shape. The thickness path
' redoes only the parts that depend on sheet thickness.
Imports SelroRo
Imports FendaLor
Imports System.Math
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports DordaTra.EyePositionAndAnchorComponentVariables

''' <summary>
''' COM-visible form class with a fixed ProgId and Guid; ClassInterfaceType.None means no class
''' interface is generated, so callers reach it through the interfaces it implements, here through
''' the inherited ISMForm overrides.
''' </summary>
<ClassInterface(ClassInterfaceType.None), ProgId("ZendaRix.CRectangularEmboss"), Guid("25B2EA00-31AB-4C91-A58B-8651AB800BEB")> _
Public Class CRectangularEmboss
    Inherits ISMForm
    'field IDs
    Const FIELD_LENGTH As Short = 1
    ''' <summary>
    ''' Field IDs serve as column indexes into row 1 of the dimension table and as keys for the
    ''' ExpressionServer and CForm field properties, so each number must mean the same field
    ''' everywhere.
    ''' </summary>
    Const FIELD_WIDTH As Short = 2
    Const FIELD_RADIUS As Short = 3
    Const FIELD_ANGLE As Short = 4
    Const FIELD_DEPTH As Short = 5

    'Form shape types
    Const FORMING_SHAPE_REMOVE As Short = 1
    ''' <summary>
    ''' Shape type values are the 1-based indexes handed to FormingShapeArray.GetShape; shape 1, the
    ''' remove shape, also supplies the base position used to place the others.
    ''' </summary>
    Const FORMING_SHAPE_SPAN As Short = 2
    Const FORMING_SHAPE_LEFT_RIB As Short = 3
    Const FORMING_SHAPE_RIGHT_RIB As Short = 4
    Const FORMING_SHAPE_SPIN_UL As Short = 5 'upper left spin selection direction
    Const FORMING_SHAPE_SPIN_LL As Short = 6 'lower left spin selection direction
    Const FORMING_SHAPE_SPIN_UR As Short = 7 'upper right spin selection direction
    Const FORMING_SHAPE_SPIN_LR As Short = 8 'lower right spin selection direction

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below follow whichever CForm instance is stored
    ''' here; each entry point replaces it with a new instance before initializing it.
    ''' </summary>
    Dim WithEvents m_cForm As CForm = Nothing

    ''' <summary>
    ''' Rebuilds the 2D path of one forming shape from row 1 of the dimension table, clearing its
    ''' existing path components first so repeated calls do not stack outlines. TanA is the
    ''' horizontal run of a sloped wall of height Depth, so the outer footprint grows by TanA on
    ''' each side. Example: Length 100, Width 50, Radius 5, Angle 45 and Depth 10 give TanA 10,
    ''' NewLength 120, NewWidth 70 and NewDepth 15.
    ''' </summary>
    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)
        Dim Length As Double
        Dim Width As Double
        Dim Radius As Double
        Dim Angle As Double
        Dim Depth As Double
        Dim TanA As Double
        Dim NewLength As Double
        Dim NewWidth As Double
        Dim NewDepth As Double

        Length = Dimensions.GetValue(1, FIELD_LENGTH)
        Width = Dimensions.GetValue(1, FIELD_WIDTH)
        Radius = Dimensions.GetValue(1, FIELD_RADIUS)
        Angle = Dimensions.GetValue(1, FIELD_ANGLE)
        Depth = Dimensions.GetValue(1, FIELD_DEPTH)
        ' The factor converts the angle from degrees to radians before Math.Tan.
        TanA = Depth * Tan(Angle * 0.017453292519943278)
        NewLength = Length + TanA * 2
        NewWidth = Width + TanA * 2
        NewDepth = Radius + TanA

        ' Add gives the result of RemoveGeneralPathComponents a new path, and every call in the
        ' With block draws into that path; if FormingShape matches no case, nothing is drawn into
        ' it.
        With RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape)).Add
            Select Case FormingShape
                ' Closed outline of the outer footprint. The straight edges lie at plus or minus
                ' NewLength/2 and NewWidth/2, while the corner endpoints keep Length/2 - Radius
                ' and Width/2 - Radius, so each corner arc spans Radius + TanA in both directions.
                ' In the example the top edge runs from x -45 to 45 at y 35, and the first arc
                ' ends at (60, 20). This outline has no SheetThickness term.
                Case FORMING_SHAPE_REMOVE
                    .SetStartPoint(-(Length / 2 - Radius), NewWidth / 2)
                    .AddLineTo(Length / 2 - Radius, NewWidth / 2)
                    .AddArcTo(NewLength / 2, Width / 2 - Radius, 0.2071067811865475)
                    .AddLineTo(NewLength / 2, -(Width / 2 - Radius))
                    .AddArcTo(Length / 2 - Radius, -(NewWidth / 2), 0.2071067811865475)
                    .AddLineTo(-(Length / 2 - Radius), -(NewWidth / 2))
                    .AddArcTo(-(NewLength / 2), -(Width / 2 - Radius), 0.2071067811865475)
                    .AddLineTo(-(NewLength / 2), Width / 2 - Radius)
                    .AddArcTo(-(Length / 2 - Radius), NewWidth / 2, 0.2071067811865475)

                ' Cross-section across the width. An outer top line sits at Depth + SheetThickness
                ' and an inner one at Depth, and two sloped walls drop TanA outward to the base at
                ' plus or minus NewWidth/2, closing back at the start point. The geometry handler
                ' extrudes it along Length - 2 * Radius.
                Case FORMING_SHAPE_SPAN
                    .SetStartPoint(-(NewWidth / 2), 0)
                    .AddLineTo(-(NewWidth / 2), SheetThickness)
                    .AddLineTo(-(Width / 2), Depth + SheetThickness)
                    .AddLineTo(Width / 2, Depth + SheetThickness)
                    .AddLineTo(NewWidth / 2, SheetThickness)
                    .AddLineTo(NewWidth / 2, 0)
                    .AddLineTo(Width / 2, Depth)
                    .AddLineTo(-(Width / 2), Depth)
                    .AddLineTo(-(NewWidth / 2), 0)

                ' One wall section: from the origin the wall climbs to x = TanA (NewDepth -
                ' Radius) at the top, then a flat strip of width Radius ends at NewDepth, which is
                ' 15 in the example.
                Case FORMING_SHAPE_LEFT_RIB
                    .SetStartPoint(0, 0)
                    .AddLineTo(0, SheetThickness)
                    .AddLineTo(NewDepth - Radius, SheetThickness + Depth)
                    .AddLineTo(NewDepth, SheetThickness + Depth)
                    .AddLineTo(NewDepth, Depth)
                    .AddLineTo(NewDepth - Radius, Depth)
                    .AddLineTo(0, 0)

                ' Mirror of the left rib: a flat strip of width Radius starting at x = 0, then the
                ' wall dropping outward to NewDepth at the base.
                Case FORMING_SHAPE_RIGHT_RIB
                    .SetStartPoint(0, SheetThickness + Depth)
                    .AddLineTo(Radius, SheetThickness + Depth)
                    .AddLineTo(NewDepth, SheetThickness)
                    .AddLineTo(NewDepth, 0)
                    .AddLineTo(Radius, Depth)
                    .AddLineTo(0, Depth)
                    .AddLineTo(0, SheetThickness + Depth)

                ' All four corner shapes reuse the right rib profile unchanged; only their
                ' positions differ, and the geometry handler sets those at the four corner
                ' centres.
                Case FORMING_SHAPE_SPIN_UL, FORMING_SHAPE_SPIN_LL, FORMING_SHAPE_SPIN_UR, FORMING_SHAPE_SPIN_LR
                    .SetStartPoint(0, SheetThickness + Depth)
                    .AddLineTo(Radius, SheetThickness + Depth)
                    .AddLineTo(NewDepth, SheetThickness)
                    .AddLineTo(NewDepth, 0)
                    .AddLineTo(Radius, Depth)
                    .AddLineTo(0, Depth)
                    .AddLineTo(0, SheetThickness + Depth)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Supplies the bitmap from the project resources as the diagram for the form.
    ''' </summary>
    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture
        Picture = My.Resources.RESOURCE_BMP_131
    End Sub

    ''' <summary>
    ''' Full rebuild when dimensions change: redraw all eight profiles, then set the extrusions,
    ''' then move each shape's position component. The base coordinates come from shape 1, so this
    ''' handler does not change that shape's own position.
    ''' </summary>
    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        Dim Obj As Object
        Dim filletpos As Object
        Dim baseX As Double
        Dim baseY As Double
        Dim BaseZ As Double
        Dim Length As Double
        Dim Width As Double
        Dim Radius As Double
        Dim TanA As Double

        ' Fills baseY, baseX and BaseZ in that argument order; below, baseY feeds the arCYC_C4V_C
        ' variable and baseX feeds arCYC_C4V_CZ.
        Utils.GetShapePosition(FormingShapeArray.GetShape(1), baseY, baseX, BaseZ)

        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPAN, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LEFT_RIB, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_RIGHT_RIB, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_UL, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_LL, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_UR, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_LR, Dimensions, SheetThickness)

        Length = Dimensions.GetValue(1, FIELD_LENGTH)
        Width = Dimensions.GetValue(1, FIELD_WIDTH)
        Radius = Dimensions.GetValue(1, FIELD_RADIUS)
        ' Same TanA as in UpdateProfileGeometry, computed again here because that method keeps it
        ' local.
        TanA = Dimensions.GetValue(1, FIELD_DEPTH) * Tan(Dimensions.GetValue(1, FIELD_ANGLE) * 0.017453292519943278)

        'Shift Forming shapes
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPAN)
        ' The straight parts stop Radius short of each end, leaving the corners to the spin
        ' shapes: with Length 100 and Radius 5 the span extrudes 90, and with Width 50 the ribs
        ' extrude 40.
        SetExtrudeDistance(Obj, Length - Radius * 2)
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_LEFT_RIB)
        SetExtrudeDistance(Obj, Width - Radius * 2)
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_RIGHT_RIB)
        SetExtrudeDistance(Obj, Width - Radius * 2)

        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPAN)
        filletpos = GetPositionComponent(Obj)
        ' Shapes without a position component are skipped silently. The Variable calls are
        ' late-bound and resolved at run time because filletpos is Object, and setting it to
        ' Nothing drops the reference before the variable is reused.
        If Not filletpos Is Nothing Then
            ' The span is placed Length/2 - Radius from the base along C and centred in CZ; for
            ' every shape, Z sits one sheet thickness below the base.
            filletpos.Variable(arCYC_C4V_C).Value = baseY + Length / 2 - Radius
            filletpos.Variable(arCYC_C4V_CZ).Value = baseX
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_LEFT_RIB)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            ' The left rib starts TanA beyond the far end so its wall base lines up with the outer
            ' footprint, at -60 in the example. The right rib below starts at 45, the inner edge
            ' of its flat strip.
            filletpos.Variable(arCYC_C4V_C).Value = baseY - Length / 2 - TanA
            filletpos.Variable(arCYC_C4V_CZ).Value = baseX + Width / 2 - Radius
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_RIGHT_RIB)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_C).Value = baseY + Length / 2 - Radius
            filletpos.Variable(arCYC_C4V_CZ).Value = baseX + Width / 2 - Radius
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        ' Corner shapes sit at plus or minus (Length/2 - Radius) along C and plus or minus
        ' (Width/2 - Radius) along CZ from the base, which is (-45, 20) for upper left in the
        ' example; the signs follow the UL, LL, UR and LR naming.
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_UL)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_C).Value = baseY - Length / 2 + Radius
            filletpos.Variable(arCYC_C4V_CZ).Value = baseX + Width / 2 - Radius
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_LL)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_C).Value = baseY - Length / 2 + Radius
            filletpos.Variable(arCYC_C4V_CZ).Value = baseX - Width / 2 + Radius
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_UR)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_C).Value = baseY + Length / 2 - Radius
            filletpos.Variable(arCYC_C4V_CZ).Value = baseX + Width / 2 - Radius
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_LR)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_C).Value = baseY + Length / 2 - Radius
            filletpos.Variable(arCYC_C4V_CZ).Value = baseX - Width / 2 + Radius
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Thickness-only update. The remove outline has no thickness term, so only its extrusion is
    ''' set to the new thickness, while the other seven profiles are redrawn because their heights
    ''' include SheetThickness.
    ''' </summary>
    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        Dim Obj As Object
        Dim filletpos As Object
        Dim baseX As Double
        Dim baseY As Double
        Dim BaseZ As Double

        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE)
        SetExtrudeDistance(Obj, SheetThickness)

        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPAN, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_LEFT_RIB, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_RIGHT_RIB, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_UL, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_LL, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_UR, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN_LR, Dimensions, SheetThickness)

        ' C and CZ do not depend on thickness, so only each shape's Z is moved to follow the new
        ' thickness.
        Utils.GetShapePosition(FormingShapeArray.GetShape(1), baseY, baseX, BaseZ)

        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPAN)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_LEFT_RIB)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_RIGHT_RIB)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_UL)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_LL)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_UR)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If
        Obj = FormingShapeArray.GetShape(FORMING_SHAPE_SPIN_LR)
        filletpos = GetPositionComponent(Obj)
        If Not filletpos Is Nothing Then
            filletpos.Variable(arCYC_C4V_Z).Value = BaseZ - SheetThickness
            filletpos = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Validates one edited field, sets ValueOK on every call and shows a single error message on
    ''' failure. RadiusCheck reads the current field values from ExpressionServer; because And binds
    ''' tighter than Or, it requires the radius to be under half of the smaller of length and width.
    ''' Example: Length 100, Width 50 and Radius 30 fail, because 30 is not under 25.
    ''' </summary>
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim msg As String
        Dim RadiusCheck As Boolean
        msg = String.Empty

        ValueOK = True

        ' And and Or do not short-circuit, so all field values are read even when the first
        ' comparison already decides the result.
        RadiusCheck = ExpressionServer.FieldValue(FIELD_LENGTH) > ExpressionServer.FieldValue(FIELD_WIDTH) And ExpressionServer.FieldValue(FIELD_RADIUS) < (ExpressionServer.FieldValue(FIELD_WIDTH) / 2) _
                      Or ExpressionServer.FieldValue(FIELD_WIDTH) >= ExpressionServer.FieldValue(FIELD_LENGTH) And ExpressionServer.FieldValue(FIELD_RADIUS) < (ExpressionServer.FieldValue(FIELD_LENGTH) / 2)
        Select Case Field
            Case FIELD_LENGTH, FIELD_WIDTH, FIELD_DEPTH
                ' Written as Not Value > 0, so a NaN value is also rejected, since any comparison
                ' with NaN is False.
                If Not Value > 0 Then
                    msg = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If
            Case FIELD_RADIUS
                If Value > 0 Then
                    If Not RadiusCheck Then
                        ' The message names the smaller of the two sides, the one the radius limit
                        ' came from.
                        If ExpressionServer.FieldValue(FIELD_LENGTH) > ExpressionServer.FieldValue(FIELD_WIDTH) Then
                            msg = My.Resources.RESOURCE_ERROR_RADIUS_LESS_THAN & " " & My.Resources.RESOURCE_WIDTH & "."
                        Else
                            msg = My.Resources.RESOURCE_ERROR_RADIUS_LESS_THAN & " " & My.Resources.RESOURCE_LENGTH & "."
                        End If
                        ValueOK = False
                    End If
                Else
                    msg = My.Resources.RESOURCE_ERROR_RADIUS_GTZ
                    ValueOK = False
                End If
            Case FIELD_ANGLE
                ' AngleToDegreeRatio converts the entered value to degrees; the open range from 0
                ' to 90 keeps the tangent used for TanA positive and finite.
                If Not (Value * m_cForm.AngleToDegreeRatio > 0 And Value * m_cForm.AngleToDegreeRatio < 90) Then
                    msg = My.Resources.RESOURCE_ERROR_ANGLE_GT_0_LT_90_DEG
                    ValueOK = False
                End If
        End Select

        If Not ValueOK Then
            DisplayEvaluationError(msg)
        End If
    End Sub

    ''' <summary>
    ''' Marks which fields use the page's length units and which use its angle units; each entry
    ''' point calls this only after its CForm initialization succeeds.
    ''' </summary>
    Private Sub InitializeUnits()
        m_cForm.FieldUsesPageLengthUnits(FIELD_LENGTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_RADIUS) = True
        m_cForm.FieldUsesPageAngleUnits(FIELD_ANGLE) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_DEPTH) = True
    End Sub

    ''' <summary>
    ''' Initializes a new CForm for editing Shape and returns the result of CForm.Edit, or 1 when
    ''' initialization fails; cleanup runs on both branches.
    ''' </summary>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        m_cForm = New CForm
        If m_cForm.InitializeEdit(Shape) Then
            InitializeUnits()

            ' Display names, short variable names and descriptions come from resources and are all
            ' set before Edit runs.
            m_cForm.FieldUserName(FIELD_LENGTH) = My.Resources.RESOURCE_LENGTH
            m_cForm.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cForm.FieldUserName(FIELD_RADIUS) = My.Resources.RESOURCE_RADIUS
            m_cForm.FieldUserName(FIELD_ANGLE) = My.Resources.RESOURCE_ANGLE
            m_cForm.FieldUserName(FIELD_DEPTH) = My.Resources.RESOURCE_HEIGHT

            m_cForm.FieldVariableName(FIELD_LENGTH) = My.Resources.RESOURCE_L
            m_cForm.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
            m_cForm.FieldVariableName(FIELD_RADIUS) = My.Resources.RESOURCE_R
            m_cForm.FieldVariableName(FIELD_ANGLE) = My.Resources.RESOURCE_A
            m_cForm.FieldVariableName(FIELD_DEPTH) = My.Resources.RESOURCE_H

            m_cForm.FieldDescription(FIELD_LENGTH) = My.Resources.RESOURCE_DESCR_EMBOSS_L
            m_cForm.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_EMBOSS_W
            m_cForm.FieldDescription(FIELD_RADIUS) = My.Resources.RESOURCE_DESCR_EMBOSS_R
            m_cForm.FieldDescription(FIELD_ANGLE) = My.Resources.RESOURCE_DESCR_EMBOSS_A
            m_cForm.FieldDescription(FIELD_DEPTH) = My.Resources.RESOURCE_DESCR_EMBOSS_H

            ISMForm_OnEdit = m_cForm.Edit()
            m_cForm.CleanupObjects()
        Else
            DisplayFormingInitializationError()
            ISMForm_OnEdit = 1
            m_cForm.CleanupObjects()
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the shape through CForm.Update without editing; no return value is assigned, so it
    ''' returns the Integer default of 0 on both paths.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer
        m_cForm = New CForm
        If m_cForm.InitializeUpdate(Shape) Then
            InitializeUnits()
            m_cForm.Update()
        Else
            DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()
    End Function

    ''' <summary>
    ''' Same pattern for a sheet thickness change, passing the dimensions and thickness to the
    ''' initializer; it also returns 0.
    ''' </summary>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, ByRef Dimensions As SelroRo.CDimensionTable, ByVal SheetThickness As Double) As Integer
        m_cForm = New CForm
        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then
            InitializeUnits()
            m_cForm.UpdateThickness_Renamed()
        Else
            DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()
    End Function

End Class
