' Builds two sweep solids for the Heads module: an eyelet cylinder and a U-shaped head, each made
' by sweeping a circular cross-section along a drawn path. Both functions follow the same order:
' create a sweep under the parent, get or add its position-and-anchor and control components, zero
' the sweep anchor, draw the circle on the control profile, and move the first path edge onto the
' anchor. They then add a path region and finish with Update followed by ResetSizeBox. Option
' Strict Off lets the late-bound calls on Object values compile.
Option Strict Off
Option Explicit On

Imports DordaTra
Imports DralaNor.CustomHelper
Imports CX_ICAOCommon.Utilities
Partial Module Heads
	''' <summary>
	''' Sweeps a circle of dblDiameter along an arc-then-line path sized from dblFlatWidth and
	''' dblHeadHeight, then places the shape using a copy of tPosition.
	''' </summary>
	Public Function CreateEyeletCylinder2(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblDiameter As Double, ByRef tPosition As Globals.typShapeOrientation)

		Dim objShape As Object = Shapes.Sweep(objParent)

		objShape.Name = My.Resources.IDS_SN_EYELET_CYLINDER2_SHAPE

		Dim objPositionComponents As Object
		Dim objProfileComponents As Object
		Dim objPosition As Object

		Dim objHeadComponents As Object
		' A freshly created sweep may already hold this component, so the first one is reused and
		' another is added only when the collection is empty.
		If objShape.Components(EyeShapeComponentTypes.ISCT_PositionAndAnchor).Count = 0 Then
			objHeadComponents = objShape.Components(EyeShapeComponentTypes.ISCT_PositionAndAnchor).Add
		Else
			objHeadComponents = objShape.Components(EyeShapeComponentTypes.ISCT_PositionAndAnchor).Item(1)
		End If


		Dim objHeadControlComponents As Object
		If objShape.Components(EyeShapeComponentTypes.ISCT_Control).Count = 0 Then
			objHeadControlComponents = objShape.Components(EyeShapeComponentTypes.ISCT_Control).Add
		Else
			objHeadControlComponents = objShape.Components(EyeShapeComponentTypes.ISCT_Control).Item(1)
		End If

		Dim objExtrudeProfile As Object
		Dim dblLocationX As Double
		Dim dblLocationY As Double
		Dim dblLocationZ As Double
		Dim objPositionAnchorComponent As Object

		' Item(1) requires the sweep to already own a sweep anchor. The location is zeroed and
		' then read back, so later steps use whatever values the component actually stores.
		objPositionAnchorComponent = objShape.Components(EyeShapeComponentTypes.ISCT_SweepAnchor).Item(1)
		objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationX).Value = 0
		objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationY).Value = 0
		objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationZ).Value = 0
		dblLocationX = objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationX).Value
		dblLocationY = objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationY).Value
		dblLocationZ = objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationZ).Value

		objExtrudeProfile = objHeadControlComponents.Profile
		objProfileComponents = objExtrudeProfile.Components(EyeShapeComponentTypes.ISCT_Region)
		objPosition = objProfileComponents.Add


		Utils.setPosition(objExtrudeProfile, dblLocationX, dblLocationY, dblLocationZ, 0, 0)
		objPosition.SetStartPoint(0, 0)
		' The circle is centred on the profile origin with radius dblDiameter / 2, which sets the
		' thickness of the swept rod.
		objPosition.AddEllipse(0, 0, dblDiameter / 2)

		Dim colEdges As Object
		Dim objEdge As Object

		colEdges = objShape.Components(EyeShapeComponentTypes.ISCT_SweepPath)
		objEdge = colEdges.Item(1)

		objExtrudeProfile = objEdge.Profile()
		' Only when the path profile has an edge is its first edge moved to the anchor location,
		' so the path starts where the circular profile sits.
		If objExtrudeProfile.Components(EyeShapeComponentTypes.ISCT_Edge).Count > 0 Then
			objEdge = objExtrudeProfile.Components(EyeShapeComponentTypes.ISCT_Edge).Item(1)

			objEdge.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationX).Value = dblLocationX
			objEdge.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationY).Value = dblLocationY
			objEdge.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationZ).Value = dblLocationZ

			objEdge = Nothing
		End If

		objPositionComponents = objExtrudeProfile.Components(EyeShapeComponentTypes.ISCT_Region)
		objPosition = objPositionComponents.Add

		' Worked example with dblFlatWidth 10, dblHeadHeight 40 and dblDiameter 6: this value is
		' 40 - 6 - 5 = 29 and the half span (10 + 6) / 2 is 8. It must be at least the half span,
		' or Math.Sqrt below returns NaN.
		Dim dblLOriginWidthWithSep As Double = dblHeadHeight - dblDiameter - dblFlatWidth / 2
		Dim dblLX As Double
		Dim dblLY As Double
		Dim dblEllipticalAngle As Double
		' This first dblLY, √(29² - 8²) ≈ 27.87, only feeds the angle. The angle is atan(8 /
		' 27.87) ≈ 0.2795 rad (about 16°). dblLX becomes (1 + 0.276) × 8 ≈ 10.21, and dblLY is
		' then overwritten with 0.961 × 8 ≈ 7.69.
		dblLY = Math.Sqrt(dblLOriginWidthWithSep * dblLOriginWidthWithSep - (dblFlatWidth + dblDiameter) * (dblFlatWidth + dblDiameter) / 4)
		dblEllipticalAngle = Math.Atan((dblFlatWidth + dblDiameter) / 2 / dblLY)
		dblLX = (1 + Math.Sin(dblEllipticalAngle)) * (dblFlatWidth + dblDiameter) / 2
		dblLY = Math.Cos(dblEllipticalAngle) * (dblFlatWidth + dblDiameter) / 2
		Dim dblEllipticalRatio As Double
		' The angle is converted from radians to degrees and offset by 90, giving about 106° in
		' the example, with the half span 8 as the second argument.
		dblEllipticalRatio = GetEllipticalRatioFromAngle(90 + dblEllipticalAngle * 180 / 3.14159265358979, (dblFlatWidth + dblDiameter) / 2)
		Dim x As Double
		Dim z As Double
		' The end of the straight segment. In the example x = 37 - 3 / 0.287 ≈ 26.55 and z is 3,
		' one radius.
		x = (dblHeadHeight - dblDiameter / 2) - dblDiameter / 2 / Math.Tan(dblEllipticalAngle)
		z = dblDiameter / 2

		' The path runs from the origin along an arc to (dblLX, dblLY) and then straight to (x,
		' z).
		objPosition.SetStartPoint(0, 0)
		objPosition.AddArcTo(dblLX, dblLY, dblEllipticalRatio)
		objPosition.AddLineTo(x, z)
		Dim tHeadOrientation As typShapeOrientation

		Shapes.SetPositionsEqual(tHeadOrientation, tPosition)

		' The orientation is raised by dblHeadHeight minus one radius, and dblYRot and dblRotAngle
		' are set to 1 and 90 before the shape is positioned.
		tHeadOrientation.dblZpos = tHeadOrientation.dblZpos + dblHeadHeight - dblDiameter / 2
		tHeadOrientation.dblYRot = 1
		tHeadOrientation.dblRotAngle = 90
		Shapes.SetPosition(objShape, tHeadOrientation)

		' Update runs before ResetSizeBox so the size box is recomputed after the geometry is
		' rebuilt.
		objShape.Update()
		objShape.ResetSizeBox()

	End Function

	''' <summary>
	''' Same profile setup as the eyelet, but the diameter comes from shared bolt data and the path
	''' is a single arc. tPosition is not used here, so the shape is not placed.
	''' </summary>
	Public Function CreateUShapeHead(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As Globals.typShapeOrientation)


		Dim objShape As Object = Shapes.Sweep(objParent)

		objShape.Name = My.Resources.IDS_SN_USHAPE_HEAD

		Dim objPositionComponents As Object
		Dim objProfileComponents As Object
		Dim objPosition As Object

		Dim objHeadComponents As Object
		If objShape.Components(EyeShapeComponentTypes.ISCT_PositionAndAnchor).Count = 0 Then
			objHeadComponents = objShape.Components(EyeShapeComponentTypes.ISCT_PositionAndAnchor).Add
		Else
			objHeadComponents = objShape.Components(EyeShapeComponentTypes.ISCT_PositionAndAnchor).Item(1)
		End If


		Dim objHeadControlComponents As Object
		If objShape.Components(EyeShapeComponentTypes.ISCT_Control).Count = 0 Then
			objHeadControlComponents = objShape.Components(EyeShapeComponentTypes.ISCT_Control).Add
		Else
			objHeadControlComponents = objShape.Components(EyeShapeComponentTypes.ISCT_Control).Item(1)
		End If

		Dim objExtrudeProfile As Object
		Dim dblLocationX As Double
		Dim dblLocationY As Double
		Dim dblLocationZ As Double
		Dim objPositionAnchorComponent As Object

		objPositionAnchorComponent = objShape.Components(EyeShapeComponentTypes.ISCT_SweepAnchor).Item(1)
		objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationX).Value = 0
		objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationY).Value = 0
		objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationZ).Value = 0
		dblLocationX = objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationX).Value
		dblLocationY = objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationY).Value
		dblLocationZ = objPositionAnchorComponent.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationZ).Value

		objExtrudeProfile = objHeadControlComponents.Profile
		objProfileComponents = objExtrudeProfile.Components(EyeShapeComponentTypes.ISCT_Region)
		objPosition = objProfileComponents.Add


		Utils.setPosition(objExtrudeProfile, dblLocationX, dblLocationY, dblLocationZ, 0, 0)

		' UIHelper.m_BoltData must be filled before this call, because the rod diameter is read
		' from it rather than passed in.
		Dim dblDiameter As Double = UIHelper.m_BoltData.m_Dia

		objPosition.SetStartPoint(0, 0)
		objPosition.AddEllipse(0, 0, dblDiameter / 2)

		Dim colEdges As Object
		Dim objEdge As Object

		colEdges = objShape.Components(EyeShapeComponentTypes.ISCT_SweepPath)
		objEdge = colEdges.Item(1)

		objExtrudeProfile = objEdge.Profile()
		If objExtrudeProfile.Components(EyeShapeComponentTypes.ISCT_Edge).Count > 0 Then
			objEdge = objExtrudeProfile.Components(EyeShapeComponentTypes.ISCT_Edge).Item(1)

			objEdge.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationX).Value = dblLocationX
			objEdge.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationY).Value = dblLocationY
			objEdge.Variable(EyePositionAndAnchorComponentVariables.IPACV_LocationZ).Value = dblLocationZ

			objEdge = Nothing
		End If

		objPositionComponents = objExtrudeProfile.Components(EyeShapeComponentTypes.ISCT_Region)
		objPosition = objPositionComponents.Add

		objPosition.SetStartPoint(0, 0)
		' The arc runs from the origin to (2 × dblFlatWidth + dblDiameter, 0) with 1/2 as the
		' third argument. With flat width 10 and diameter 6 it ends at (26, 0).
		objPosition.AddArcTo(dblFlatWidth * 2 + dblDiameter, 0, 1 / 2)

		objShape.Update()
		objShape.ResetSizeBox()

	End Function

End Module
