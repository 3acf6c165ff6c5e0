' Builds fastener head geometry on a parent shape: a sphere, and a countersunk head with two nibs.
' Each builder gets a new part from Spin or Extrude and names it. It then reuses or adds the
' components it needs, positions the part from the caller's orientation, draws one closed profile,
' and finishes with Update and ResetSizeBox. CreateCounterSunkWithTwoNibs reads sizes from
' UIHelper.m_BoltData and builds the cone through CreateCounterSunk2. It then calls CreateTwoNibs,
' which extrudes a bar across the flat width and chains straight into CreateTwoNibsReshap, so the
' spun cut is always made after the bar.
Option Strict Off
Option Explicit On

Imports DordaTra

Partial Module Heads

#Region "Head Creation Functions"
    ' Creates a Sphere body
    Public Function CreateSphere(ByVal objParent As Object, ByVal dblDiameter As Double, ByRef tPosition As typShapeOrientation)
        Dim ShapePart As Object
        Dim Circle As Object
        Dim lineShape As Object
        Dim face As Object

        'The shape name must be set for the command "Associate to standard features" to work properly
        ShapePart = Spin(objParent)

        ShapePart.Name = My.Resources.IDS_SN_SPHERE_SHAPE

        ' Each lookup takes the first component the Spin part already carries and adds one only
        ' when that collection is empty, so calling this never stacks duplicate components.
        If (ShapePart.Components(EyeShapeComponentTypes.eyeShapeCircularPatternComponentType).Count = 0) Then
            Circle = ShapePart.Components(EyeShapeComponentTypes.eyeShapeCircularPatternComponentType).Add
        Else
            Circle = ShapePart.Components(EyeShapeComponentTypes.eyeShapeCircularPatternComponentType).Item(1)
        End If

        If (ShapePart.Components(EyeShapeComponentTypes.eyeShapeSolidComponentType).Count = 0) Then
            lineShape = ShapePart.Components(EyeShapeComponentTypes.eyeShapeSolidComponentType).Add
        Else
            lineShape = ShapePart.Components(EyeShapeComponentTypes.eyeShapeSolidComponentType).Item(1)
        End If

        If (ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Count = 0) Then
            face = ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Add
        Else
            face = ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Item(1)
        End If

        Dim lineProfile As Object
        lineProfile = face.Profile
        'shape to be drawn.
        Shapes.SetPosition(ShapePart, tPosition)

        Dim arc As Object
        ' The outline is drawn into the profile of the chosen profile component, as a component
        ' added under the raw type value 3; the other two builders use the same value.
        arc = lineProfile.Components(CType(3, EyeShapeComponentTypes)).Add

        ' The outline lies on x = 0: a straight segment from +d/2 down to -d/2, then an arc back
        ' to the start, giving a closed half-disc for the spin; diameter 10 gives (0,5) and
        ' (0,-5).
        arc.SetStartPoint(0, dblDiameter / 2)
        arc.AddLineTo(0, -dblDiameter / 2)
        arc.AddArcTo(0, dblDiameter / 2, 0.5)

        ' A fresh orientation is filled from tPosition by SetPositionsEqual and applied again
        ' after the outline exists, so the final placement is set once the geometry is in place.
        Dim tLocalPos As New typShapeOrientation
        SetPositionsEqual(tLocalPos, tPosition)
        Shapes.SetPosition(ShapePart, tLocalPos)

        ShapePart.Update()
        ShapePart.ResetSizeBox()
    End Function

    Public Function CreateCounterSunkWithTwoNibs( _
                                            ByVal objParent As Object, _
                                            ByVal dblFlatWidth As Double, _
                                            ByVal dblHeadHeight As Double, _
                                            ByRef tPosition As typShapeOrientation)
        Dim dblConvNibWidh As Double
        Dim dblBottomWidth As Double

        ' The cone's bottom width is 85% of the bolt diameter.
        dblBottomWidth = UIHelper.m_BoltData.m_Dia * 0.85

        ' Per-side overhang of the flat width past the bottom width, e.g. flat 16 and diameter 10
        ' give bottom 8.5 and overhang (16 - 8.5) / 2 = 3.75.
        Dim dblDiaWidth As Double = (dblFlatWidth - dblBottomWidth) / 2

        dblConvNibWidh = UIHelper.m_BoltData.m_DiaMid

        ' The countersunk body is created before the nibs, with the fixed value 90 passed through
        ' unchanged.
        CreateCounterSunk2(objParent, dblFlatWidth, dblHeadHeight, 90, dblBottomWidth, tPosition)

        ' Nib height is the smaller of head height and overhang, so nibs never stand taller than
        ' either; with overhang 3.75, head 5 gives 3.75 and head 3 gives 3, and equal values take
        ' the else branch with the same result.
        If dblDiaWidth > dblHeadHeight Then
            CreateTwoNibs(objParent, dblFlatWidth, dblHeadHeight, dblConvNibWidh, tPosition)
        Else
            CreateTwoNibs(objParent, dblFlatWidth, dblDiaWidth, dblConvNibWidh, tPosition)
        End If
    End Function

    'method for creating the nibs
    Public Function CreateTwoNibs( _
                                            ByVal objParent As Object, _
                                            ByVal dblFlatWidth As Double, _
                                            ByVal dblNibHeight As Double, _
                                            ByVal dblNibWidth As Double, _
                                            ByRef tPosition As typShapeOrientation)
        Dim ShapePart As Object
        Dim Translate As Object
        Dim lineShape As Object
        Dim lineProfile As Object
        Dim face As Object

        ShapePart = Extrude(objParent)
        ShapePart.Name = My.Resources.IDS_SN_TWO_NIBS_SHAPE

        ' The extrusion's own translation is zeroed, whether reused or new, so placement comes
        ' only from SetPosition.
        If (ShapePart.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Count = 0) Then
            Translate = ShapePart.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Add
        Else
            Translate = ShapePart.Components(EyeShapeComponentTypes.eyeShapePositionAndAnchorComponent).Item(1)
        End If
        Translate.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorXValue).Value = 0
        Translate.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorYValue).Value = 0
        Translate.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorZValue).Value = 0

        If (ShapePart.Components(EyeShapeComponentTypes.eyeShapeSolidComponentType).Count = 0) Then
            lineShape = ShapePart.Components(EyeShapeComponentTypes.eyeShapeSolidComponentType).Add
        Else
            lineShape = ShapePart.Components(EyeShapeComponentTypes.eyeShapeSolidComponentType).Item(1)
        End If

        ' The extrusion depth equals the nib height chosen by the caller.
        lineShape.Variable(EyeSolidComponentVariables.eyeSolidLength).Value = dblNibHeight

        If (ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Count = 0) Then
            face = ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Add
        Else
            face = ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Item(1)
        End If
        lineProfile = face.Profile

        'shape to be drawn.
        Shapes.SetPosition(ShapePart, tPosition)

        Dim polyLine As Object
        polyLine = lineProfile.Components(CType(3, EyeShapeComponentTypes)).Add

        ' Closed rectangle centred on the origin, full flat width in x and nib width in y, ending
        ' on its start point; flat 16 and nib width 6 give x -8..8, y -3..3.
        polyLine.SetStartPoint(-dblFlatWidth / 2, dblNibWidth / 2)
        polyLine.AddLineTo(dblFlatWidth / 2, dblNibWidth / 2)
        polyLine.AddLineTo(dblFlatWidth / 2, -dblNibWidth / 2)
        polyLine.AddLineTo(-dblFlatWidth / 2, -dblNibWidth / 2)
        polyLine.AddLineTo(-dblFlatWidth / 2, dblNibWidth / 2)

        Dim tLocalPos As New typShapeOrientation
        SetPositionsEqual(tLocalPos, tPosition)
        Shapes.SetPosition(ShapePart, tLocalPos)

        ShapePart.Update()
        ShapePart.ResetSizeBox()

        ' The reshape cut is made right after the bar, with the same flat width, nib height and
        ' orientation.
        CreateTwoNibsReshap(objParent, dblFlatWidth, dblNibHeight, tPosition)

    End Function

    ''' <summary>
    ''' Spins a cut ring that starts at the flat radius and extends outward, from the nib base up to
    ''' the nib height.
    ''' </summary>
    Public Sub CreateTwoNibsReshap( _
                                        ByVal objParent As Object, _
                                        ByVal dblFlatWidth As Double, _
                                        ByVal dblNibHeight As Double, _
                                        ByRef tPosition As typShapeOrientation)
        Dim objUnitsTransform As ICAOCommon.UnitUtils
        Dim dblConvFactor As Double = 1.0

        Dim ShapePart As Object
        Dim lineProfile As Object
        Dim face As Object

        objUnitsTransform = New ICAOCommon.UnitUtils

        objUnitsTransform.Page = objParent.Page
        ' Converts one page length unit to inches, so 2 / dblConvFactor below is two inches in
        ' page units; with millimetres, 1 mm is about 0.03937 in and 2 in becomes 50.8.
        dblConvFactor = objUnitsTransform.ConvertUnits(Nothing, dblConvFactor, ICAOCommon.UnitUtils.ICUnit.eICLength, ICAOCommon.UnitUtils.ICUnit.eICInch)
        objUnitsTransform = Nothing

        ShapePart = Spin(objParent)
        ShapePart.Name = My.Resources.IDS_SN_TWONIBS_RESHAPE
        ' Item(1) is read without a count check, so this depends on Spin returning a part that
        ' already has a solid component; setting its operation to cut makes the spun outline
        ' remove material.
        ShapePart.Components(EyeShapeComponentTypes.eyeShapeSolidComponentType).Item(1).Variable(EyeSolidComponentVariables.eyeSolidOperation).Value = EyeShapeOperationTypes.eyeShapeCut

        If (ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Count = 0) Then
            face = ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Add
        Else
            face = ShapePart.Components(EyeShapeComponentTypes.eyeShapeProfileComponentType).Item(1)
        End If

        lineProfile = face.Profile

        'shape to be drawn.

        Shapes.SetPosition(ShapePart, tPosition)

        Dim polyLine As Object
        polyLine = lineProfile.Components(CType(3, EyeShapeComponentTypes)).Add

        ' Closed rectangle from x = flat/2 to flat/2 + 2 in and y = 0 to nibHeight. Spun, it cuts a
        ' ring just outside the flat width, which trims the nibs' ends. Flat 16 mm with height 3
        ' gives x 8..58.8, y 0..3.
        polyLine.SetStartPoint(dblFlatWidth / 2, 0)
        polyLine.AddLineTo(dblFlatWidth / 2 + 2 / dblConvFactor, 0)
        polyLine.AddLineTo(dblFlatWidth / 2 + 2 / dblConvFactor, dblNibHeight)
        polyLine.AddLineTo(dblFlatWidth / 2, dblNibHeight)
        polyLine.AddLineTo(dblFlatWidth / 2, 0)

        ShapePart.Update()
        ShapePart.ResetSizeBox()
    End Sub

#End Region

End Module
