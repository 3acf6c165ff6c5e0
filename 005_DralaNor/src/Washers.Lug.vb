' Builds a lug washer as an extruded solid whose profile holds a circular bore plus an outer
' outline chosen by m_WasherData.m_S. When m_S is 3 it also builds a second extruded block shape.
' CreateLug extrudes from objParent and makes sure profile, extrusion and solid components exist.
' It then sets height and position and adds contours to the solid's profile before calling Update
' and ResetSizeBox. Every outline size apart from the diameters and height comes from the shared
' m_WasherData, and each arc's ratio comes from GetEllipticalRatioFromAngle fed with a sweep angle
' in degrees.
Imports System.Math
Imports ICAOCommon.UnitUtils
Imports DordaTra
Imports DralaNor.Shapes

Partial Module Washers

    ''' <summary>
    ''' Each component block reuses the first existing component of its type or adds one, so this
    ''' works whether or not Extrude already supplied it. An m_S other than 1, 2 or 3 leaves the
    ''' outer contour empty, so the profile holds only the bore.
    ''' </summary>
    Public Sub CreateLug(ByRef objParent As Object, ByRef dblInsideDiameter As Double,
                            ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, ByRef tPosition As typShapeOrientation)

        Dim objShape As Object
        Dim objShapeComponent As Object

        objShape = Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_LUG_WASHER

        'create Profile
        If objShape.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Count = 0 Then
            objShapeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Add()
        Else
            objShapeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Item(1)
        End If
        ' The profile is anchored at the origin, so every contour coordinate below is relative to
        ' the washer centre.
        objShapeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorX).Value = 0
        objShapeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorY).Value = 0
        objShapeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorZ).Value = 0

        'create Extrusion
        If objShape.Components(EyeShapeComponentTypes.eyeShapeComponentExtrusion).Count = 0 Then
            objShapeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentExtrusion).Add()
        Else
            objShapeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentExtrusion).Item(1)
        End If
        objShapeComponent.Variable(EyeSolidComponentVariables.eyeSolidExtrusionHeight).Value = dblHeight


        If objShape.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Count = 0 Then
            objShapeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Add()
        Else
            objShapeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Item(1)
        End If

        Dim objProfile As Object
        objProfile = objShapeComponent.Profile

        ' Position is applied before the contours are added, and the Update at the end rebuilds
        ' the geometry from them.
        Shapes.SetPosition(objShape, tPosition)

        Dim objContour1 As Object
        objContour1 = objProfile.Components(EyeShapeComponentTypes.eyeShapeComponentContour).Add()
        objContour1.SetStartPoint(0, 0)
        ' The inner contour is the bore, a circle of radius dblInsideDiameter / 2 centred at the
        ' origin.
        objContour1.AddEllipse(0, 0, dblInsideDiameter / 2)

        Dim objContour2 As Object
        objContour2 = objProfile.Components(EyeShapeComponentTypes.eyeShapeComponentContour).Add()
        Dim dblHyp As Double
        Dim dblX As Double
        Dim dblY As Double
        Dim dblX2 As Double
        Dim dblAngle As Double
        Dim dblAngle2 As Double
        Dim dblRatio As Double
        Dim dblRatio2 As Double

        ' dblX is half of m_B, and dblY is where a line at that offset meets the outer circle,
        ' found by Pythagoras. For example, outside diameter 20 and m_B 6 give dblX 3 and dblY =
        ' Sqrt(100 - 9) ≈ 9.539. If dblX exceeds the outer radius, Math.Sqrt returns NaN.
        dblX = m_WasherData.m_B / 2
        dblY = Math.Sqrt((dblOutsideDiameter * dblOutsideDiameter / 4) - (dblX * dblX))
        If m_WasherData.m_S = 1 Then
            dblHyp = m_WasherData.m_M / 2
            dblX2 = Math.Sqrt((dblOutsideDiameter * dblOutsideDiameter / 4) - (dblHyp * dblHyp))
            ' Both sweep angles are turned into degrees before the ratio lookup. dblAngle runs
            ' from the lug edge to the line at y = dblHyp, and dblAngle2 spans ±dblHyp on the far
            ' side, twice Atan(dblHyp / dblX2).
            dblAngle = (Atan(dblHyp / dblX2) - Atan(dblX / dblY)) * 180 / 3.14159265358979
            dblAngle2 = 2 * Atan(dblHyp / dblX2) * 180 / 3.14159265358979
            dblRatio = GetEllipticalRatioFromAngle(dblAngle, dblOutsideDiameter / 2)
            dblRatio2 = GetEllipticalRatioFromAngle(dblAngle2, dblOutsideDiameter / 2)

            ' The outline starts at the lug end x = -m_L and runs along its upper edge. It arcs to
            ' y = dblHyp, crosses straight to the right, arcs down to -dblHyp, crosses back, arcs
            ' to the lower lug edge and closes at the lug end.
            objContour2.SetStartPoint(-m_WasherData.m_L, dblX)
            objContour2.AddLineTo(-dblY, dblX)
            objContour2.AddArcTo(-dblX2, dblHyp, dblRatio)
            objContour2.AddLineTo(dblX2, dblHyp)
            objContour2.AddArcTo(dblX2, -dblHyp, dblRatio2)
            objContour2.AddLineTo(-dblX2, -dblHyp)
            objContour2.AddArcTo(-dblY, -dblX, dblRatio)
            objContour2.AddLineTo(-m_WasherData.m_L, -dblX)
            objContour2.AddLineTo(-m_WasherData.m_L, dblX)
            ' Fillets of radius m_R go on vertices 2 and 8 by the contour's vertex numbering, so
            ' adding or removing a segment above shifts which corners get rounded.
            objContour2.AddFilletAt(2, m_WasherData.m_R)
            objContour2.AddFilletAt(8, m_WasherData.m_R)
        ElseIf m_WasherData.m_S = 2 Then
            dblHyp = m_WasherData.m_M
            ' 4.712388980384685 is 3π/2, so the arc sweeps 270 degrees minus the lug opening. With
            ' the example numbers that is 270 - 2 × 17.45 ≈ 235.1 degrees, from the lug's upper
            ' edge round to (dblX, -dblY).
            dblAngle = (4.712388980384685 - 2 * Atan(dblX / dblY)) * 180 / 3.14159265358979
            dblRatio = GetEllipticalRatioFromAngle(dblAngle, dblOutsideDiameter / 2)
            objContour2.SetStartPoint(-m_WasherData.m_L, dblX)
            objContour2.AddLineTo(-dblY, dblX)
            ' After the arc the outline drops straight to y = -m_M, since dblHyp here is the full
            ' m_M rather than half. It then steps back through (-dblX, -dblX) to the lug.
            objContour2.AddArcTo(dblX, -dblY, dblRatio)
            objContour2.AddLineTo(dblX, -dblHyp)
            objContour2.AddLineTo(-dblX, -dblHyp)
            objContour2.AddLineTo(-dblX, -dblX)
            objContour2.AddLineTo(-m_WasherData.m_L, -dblX)
            objContour2.AddLineTo(-m_WasherData.m_L, dblX)
            ' This outline has one segment fewer than the m_S = 1 outline, so the second fillet
            ' sits at vertex 7 rather than 8.
            objContour2.AddFilletAt(2, m_WasherData.m_R)
            objContour2.AddFilletAt(7, m_WasherData.m_R)

        ElseIf (m_WasherData.m_S = 3) Then
            ' π plus twice Atan(dblY / dblX) is the long way round between (dblX, dblY) and
            ' (-dblX, dblY). The example gives 180 + 2 × 72.55 ≈ 325.1 degrees.
            dblAngle = (3.14159265358979 + 2 * Atan(dblY / dblX)) * 180 / 3.14159265358979
            dblRatio = GetEllipticalRatioFromAngle(dblAngle, dblOutsideDiameter / 2)
            ' This outline puts the lug along +y, ending at y = m_L, and adds no fillets.
            objContour2.SetStartPoint(-dblX, m_WasherData.m_L)
            objContour2.AddLineTo(dblX, m_WasherData.m_L)
            objContour2.AddLineTo(dblX, dblY)
            objContour2.AddArcTo(-dblX, dblY, dblRatio)
            objContour2.AddLineTo(-dblX, m_WasherData.m_L)
        End If

        'Finish him
        objShape.Update()
        ' ResetSizeBox is called only after Update, once the geometry is final.
        objShape.ResetSizeBox()

        ' uu is used only by the block shape, for its degree-to-radian conversion.
        Dim uu As New ICAOCommon.UnitUtils

        'block shape
        If (m_WasherData.m_S = 3) Then


            'create Profile
            Dim objShape2 As Object
            ' The block uses the same component setup as the washer, and dblAngle still holds its
            ' value from the m_S = 3 branch above.
            objShape2 = Extrude(objParent)
            objShape2.Name = My.Resources.IDS_SN_WASHER_BLOCKSHAPE

            If objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Count = 0 Then
                objShapeComponent = objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Add()
            Else
                objShapeComponent = objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentProfile).Item(1)
            End If
            objShapeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorX).Value = 0
            objShapeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorY).Value = 0
            objShapeComponent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorZ).Value = 0

            'create Extrusion
            If objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentExtrusion).Count = 0 Then
                objShapeComponent = objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentExtrusion).Add()
            Else
                objShapeComponent = objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentExtrusion).Item(1)
            End If
            objShapeComponent.Variable(EyeSolidComponentVariables.eyeSolidExtrusionHeight).Value = dblHeight

            If objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Count = 0 Then
                objShapeComponent = objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Add()
            Else
                objShapeComponent = objShape2.Components(EyeShapeComponentTypes.eyeShapeComponentSolid).Item(1)
            End If

            Dim objProfile2 As Object
            objProfile2 = objShapeComponent.Profile

            Shapes.SetPosition(objShape2, tPosition)

            Dim objContour As Object
            objContour = objProfile2.Components(EyeShapeComponentTypes.eyeShapeComponentContour).Add()
            ' The block's arc takes the complementary short sweep, 360 - 325.1 ≈ 34.9 degrees in
            ' the example, and its ratio is passed negated.
            dblAngle2 = 360 - dblAngle
            dblRatio2 = GetEllipticalRatioFromAngle(dblAngle2, dblOutsideDiameter / 2)

            ' The block outline runs from y = 0 up to dblY - m_L, where the arc sits, which is the
            ' lug outline's top arc shifted down by m_L.
            objContour.SetStartPoint(-dblX, 0)
            objContour.AddLineTo(dblX, 0)
            objContour.AddLineTo(dblX, dblY - m_WasherData.m_L)
            objContour.AddArcTo(-dblX, dblY - m_WasherData.m_L, -dblRatio2)
            objContour.AddLineTo(-dblX, 0)
            Dim tPosition2 As typShapeOrientation

            ' tPosition2 begins as a copy of tPosition. It then gets Y position m_L - m_H, dblXRot
            ' set to 1, and an extra -90 degrees converted to radians through objPage.
            SetPositionsEqual(tPosition2, tPosition)

            tPosition2.dblYPos = m_WasherData.m_L - m_WasherData.m_H
            Dim dblRotation As Double = uu.ConvertUnits(objPage, -90, ICAOCommon.UnitUtils.ICUnit.ict_DEGREES, ICAOCommon.UnitUtils.ICUnit.ict_RADIANS)
            tPosition2.dblXRot = 1
            tPosition2.dblRotAngle = tPosition2.dblRotAngle + dblRotation

            ' This call replaces the position set from tPosition earlier for this shape.
            Shapes.SetPosition(objShape2, tPosition2)

            'Finish him again 
            objShape2.Update()
            objShape2.ResetSizeBox()

        End If

    End Sub

End Module
