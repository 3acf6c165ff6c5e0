' Builds an extruded ring solid under objParent. It reuses or adds the position, solid and profile
' components, places the shape, then draws one closed outline mirrored about X = 0 and two
' circular holes at mirrored X positions. Update and ResetSizeBox run only after every curve is
' added.
Imports DordaTra.EyeShapeComponentTypes
Imports DordaTra.EyePositionAndAnchorComponentVariables
Imports DordaTra.EyeSolidComponentVariables

Partial Module Rings

	Public Sub CreateExternal _
	(ByVal objParent As Object, _
	 ByVal dblInsideDiameter As Double, _
	 ByVal dblOutsideDiameter As Double, _
	 ByVal dblThickness As Double, _
	 ByVal dblHoleRadius As Double, _
	 ByRef tPosition As Globals_Renamed.typShapeOrientation)

		'Create the shape itself and add the components needed
		Dim objExternal As Object = Extrude(objParent)
		objExternal.Name = My.Resources.IDS_SN_EXTERNAL_RING

		Dim objPositionAndAnchor As Object
		' Each lookup reuses the first existing component and adds one only when the collection is
		' empty, so repeated calls do not duplicate components.
		If objExternal.Components(ccPositionAndAnchor).Count = 0 Then
			objPositionAndAnchor = objExternal.Components(ccPositionAndAnchor).Add
		Else
			objPositionAndAnchor = objExternal.Components(ccPositionAndAnchor).Item(1)
		End If
		' The anchor is zeroed; actual placement comes from Shapes.SetPosition with tPosition.
		objPositionAndAnchor.Variable(acPositionX).Value = 0
		objPositionAndAnchor.Variable(acPositionY).Value = 0
		objPositionAndAnchor.Variable(acPositionZ).Value = 0

		Dim objSolid As Object
		If objExternal.Components(ccSolid).Count = 0 Then
			objSolid = objExternal.Components(ccSolid).Add
		Else
			objSolid = objExternal.Components(ccSolid).Item(1)
		End If
		objSolid.Variable(acSolidThickness).Value = dblThickness

		Dim objProfileComponent As Object
		If objExternal.Components(ccProfile).Count = 0 Then
			objProfileComponent = objExternal.Components(ccProfile).Add
		Else
			objProfileComponent = objExternal.Components(ccProfile).Item(1)
		End If

		Dim objProfile As Object
		objProfile = objProfileComponent.Profile

		'Position it
		Shapes.SetPosition(objExternal, tPosition)

		Dim objProfileElement As Object ' IjciProfileElement
		Dim dblX, dblY As Double
		Dim dblCornerRadius As Double
		Dim dblInsideRadius As Double
		Dim dblOutsideRadius As Double
		Dim dblRingWidth As Double

		'Calculate the coordinates of the ring
		dblCornerRadius = ((dblOutsideDiameter - dblInsideDiameter) / 4)
		' The result is negative: with ID 10 and OD 18 it is 8/4 = 2, then -1. Equal diameters
		' make it zero, so the hole-slot divisions below become infinite or NaN.
		dblCornerRadius = -(dblCornerRadius / 2)
		dblRingWidth = dblOutsideDiameter - dblInsideDiameter

		'Calculate the two halves of the ring
		Dim dblInsideHoleSlotRadiusX As Double
		Dim dblOutsideHoleSlotRadiusX As Double

		' Example: -sqrt(25 - 0.25) ≈ -4.975, so dblX ≈ -12.975. A negative term under the root
		' makes Math.Pow return NaN.
		dblY = -(Math.Pow(((dblInsideDiameter / 2) ^ 2) - ((dblCornerRadius / 2) ^ 2), 0.5)) 'SQRT((ID/2)^2-(CR/2)^2)

		dblX = dblY - dblRingWidth

		' This is the X on the outer circle at height dblY: -sqrt(81 - 24.75) = -7.5.
		dblOutsideRadius = -(Math.Pow(((dblOutsideDiameter / 2) ^ 2) - (dblY ^ 2), 0.5))
		dblInsideRadius = dblY

		Dim dblSplitPointX As Double

		dblSplitPointX = (dblCornerRadius - (dblOutsideDiameter - dblInsideDiameter)) / 2

		Dim dblHoleSlotX As Double
		Dim dblHoleSlotY As Double

		dblHoleSlotX = (dblY + dblX) / 2
		' Example: (5 + 4.975) / (2 × -1) ≈ -4.99 for the closing arc. Below, (9 + 4.975) / -15 ≈
		' -0.93 for the outer arc.
		dblHoleSlotY = ((dblInsideDiameter / 2) + Math.Abs(dblY)) / (2 * dblCornerRadius)

		dblInsideHoleSlotRadiusX = dblHoleSlotY

		dblHoleSlotY = ((dblOutsideDiameter / 2) + Math.Abs(dblInsideRadius)) / (2 * dblOutsideRadius)

		dblOutsideHoleSlotRadiusX = dblHoleSlotY

		objProfileElement = objProfile.Components(ccCurve).Add
		' In the example, the outline passes (-1, -12.975), (-9, -12.975), (-7.5, -4.975) and
		' (7.5, -4.975), then mirrors back and closes at this start point.
		objProfileElement.SetStartPoint(dblCornerRadius, dblY)


		objProfileElement.AddLineTo(dblCornerRadius, dblX)
		objProfileElement.AddLineTo(dblCornerRadius - dblRingWidth, dblX)
		objProfileElement.AddArcTo(dblOutsideRadius, dblInsideRadius, -0.18)
		objProfileElement.AddArcTo(-dblOutsideRadius, dblInsideRadius, -dblOutsideHoleSlotRadiusX)
		objProfileElement.AddArcTo(-dblCornerRadius + dblRingWidth, dblX, -0.18)
		objProfileElement.AddLineTo(-dblCornerRadius, dblX)

		objProfileElement.AddLineTo(-dblCornerRadius, dblY)
		objProfileElement.AddArcTo(dblCornerRadius, dblY, dblInsideHoleSlotRadiusX)

		objProfileElement = objProfile.Components(ccCurve).Add
		' Each hole is a separate curve. In the example its centre is (-4.5, -8.975), and the
		' second hole sits at (4.5, -8.975).
		objProfileElement.SetStartPoint(dblSplitPointX, dblHoleSlotX)
		objProfileElement.AddEllipse(dblSplitPointX, dblHoleSlotX, dblHoleRadius)

		'Do the same for the second half
		objProfileElement = objProfile.Components(ccCurve).Add
		objProfileElement.SetStartPoint(-dblSplitPointX, dblHoleSlotX)
		objProfileElement.AddEllipse(-dblSplitPointX, dblHoleSlotX, dblHoleRadius)

		objExternal.Update()
		objExternal.ResetSizeBox()

	End Sub

End Module
