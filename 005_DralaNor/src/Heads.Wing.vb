' Builds a wing-style fastener head under objParent from two shapes: a spun boss and an extruded
' pair of wings. The boss is a half profile in the radius/height plane that is revolved around the
' axis. The wings are one flat profile with two mirrored outlines, extruded to the wing thickness.
' Both shapes take their placement from tPosition. The wing shape is also turned a quarter turn
' about X and offset along Y, so that its flat outline stands upright across the boss.
#Region "Imports"

Imports System.Math

Imports DordaTra
Imports DralaNor.Globals_Renamed
Imports DralaNor.FastenerSupport

Imports ICAOCommon.UnitUtils

#End Region

Partial Module Heads

	#Region " Heads "

	Public Function CreateWing( _
																objParent As Object, _
																dblWingSpread As Double, _
																dblWingHeight As Double, _
																dblWingThickness As Double, _
																dblBetweenWings As Double, _
																dblBossDiameter As Double, _
																dblBossHeight As Double, _
																dblNominalSize As Double, _
														ByRef tPosition As typShapeOrientation _
															) As typHeadData

		' Define the profile for the feature

		Dim objShape As Object
		Dim objBossProfile As Object
		Dim objShapes As Object
		Dim objProfile As Object
		Dim objLine As Object
		Dim sngEllipse As Double

		Dim tWingPosition As typShapeOrientation

		Dim dblHeight1 As Double
		Dim dblHeight2 As Double
		Dim dblWidth1 As Double
		Dim dblWidth2 As Double
		Dim dblWidth3 As Double
		Dim dblAngle1 As Double

		Dim objUnits As New UnitUtils

		' Create boss

		objBossProfile = Shapes.Spin(objParent)
		objBossProfile.Name = My.Resources.IDS_SN_WING_HEAD_BASE

		' Reuses the first profile component when the new shape already has one, so a second
		' outline is not added beside it.
		If objBossProfile.Components(EyeShapeComponentTypes.eyeProfile).Count = 0 Then
			objShapes = objBossProfile.Components(EyeShapeComponentTypes.eyeProfile).Add
		Else
			objShapes = objBossProfile.Components(EyeShapeComponentTypes.eyeProfile).Item(1)
		End If

		objProfile = objShapes.Profile

		' Set the orientation

		Shapes.SetPosition(objBossProfile, tPosition)

		objLine = objProfile.Components(EyeShapeComponentTypes.eyeLine).Add

		' The closing arc rises dblBossHeight/4 over a run of dblBetweenWings/2, so the ratio is
		' taken from those two extents; the value is negated when the arc is drawn.
		sngEllipse = GetEllipticalRatio((dblBossHeight / 4), (dblBetweenWings / 2))

		' The outline runs from the axis out to the boss radius, then up to a quarter of the boss
		' height, and then inward to the wing gap at the full boss height. It then arcs back onto
		' the axis at 1.25 times the boss height.
		objLine.SetStartPoint(0, 0)

		objLine.AddLineTo(dblBossDiameter / 2, 0)
		objLine.AddLineTo(dblBossDiameter / 2, dblBossHeight / 4)
		objLine.AddLineTo(dblBetweenWings / 2, dblBossHeight)
		objLine.AddArcTo(0, dblBossHeight + (dblBossHeight / 4), -sngEllipse)
		objLine.AddLineTo(0, 0)

		objBossProfile.Update()
		objBossProfile.ResetSizeBox()

		' Create wings

		objShape = Shapes.Extrude(objParent)
		objShape.Name = My.Resources.IDS_SN_WING_HEAD_WINGS

		If objShape.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Count = 0 Then
            objShapes = objShape.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Add
		Else
            objShapes = objShape.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
		End If

		' The wing shape's own anchor is zeroed so that its placement comes only from
		' tWingPosition below.
		objShapes.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponent_X_Position).Value = 0
		objShapes.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponent_Y_Position).Value = 0
		objShapes.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponent_Z_Position).Value = 0

		If objShape.Components(EyeShapeComponentTypes.eyeSolid).Count = 0 Then
			objShapes = objShape.Components(EyeShapeComponentTypes.eyeSolid).Add
		Else
			objShapes = objShape.Components(EyeShapeComponentTypes.eyeSolid).Item(1)
		End If

		objShapes.Variable(EyeSolidComponentVariables.eyeSolidHeight).Value = dblWingThickness

		If objShape.Components(EyeShapeComponentTypes.eyeProfile).Count = 0 Then
			objShapes = objShape.Components(EyeShapeComponentTypes.eyeProfile).Add
		Else
			objShapes = objShape.Components(EyeShapeComponentTypes.eyeProfile).Item(1)
		End If

		objProfile = objShapes.Profile

		' Set the orientation

		Shapes.SetPositionsEqual(tWingPosition, tPosition)
		' The copy is shifted along Y by half the extrusion height, and the original tPosition is
		' not changed.
		tWingPosition.dblYPos = tWingPosition.dblYPos + (dblWingThickness / 2)
		tWingPosition.dblXRot = 1
		tWingPosition.dblRotAngle = objUnits.ConvertUnits(objPage, 90#, ICUnit.eyeUnitDegrees, ICUnit.eyeUnitRadians)
		Shapes.SetPosition(objShape, tWingPosition)

		dblHeight1 = dblWingHeight - dblBossHeight
		dblHeight2 = dblWingHeight
		' This is where the inner wing edge meets the wing height, rising at 66 degrees from the
		' boss top at the wing gap. For example, with wing height 20, boss height 8 and gap 6:
		' 12/tan 66° ≈ 5.34, plus 3 gives 8.34.
		dblWidth1 = dblHeight1 / Tan(66 * (PI / 180)) + (dblBetweenWings / 2)
		dblWidth2 = dblWingSpread / 2
		dblAngle1 = -31.38 * (PI / 180)
		' dblWidth3 is a height, not a width: the top edge falls at 31.38 degrees from the inner
		' corner to the tip. Continuing the example with spread 40: 20 − tan(31.38°)·(20 − 8.34) ≈
		' 12.89.
		dblWidth3 = Tan(dblAngle1) * (dblWidth2 - dblWidth1) + dblWingHeight

		objLine = objProfile.Components(EyeShapeComponentTypes.eyeLine).Add
		objLine.SetStartPoint(dblNominalSize / 2, 0)
		objLine.AddLineTo(dblNominalSize / 2, dblBossHeight)
		objLine.AddLineTo(dblBetweenWings / 2, dblBossHeight)
		objLine.AddLineTo(dblWidth1, dblHeight2)
		objLine.AddLineTo(dblWidth2, dblWidth3)

		' The arc runs from the wing tip back down to the boss radius on the base line, and the
		' outline then closes at the nominal radius.
		objLine.AddArcTo(dblBossDiameter / 2, 0, 0.1365)
		objLine.AddLineTo(dblNominalSize / 2, 0)
		' These round three vertices of this outline by index, using radii of one eighth and one
		' fifth of the boss height.
		objLine.AddFilletAt(3, dblBossHeight / 8)
		objLine.AddFilletAt(5, dblBossHeight / 5)
		objLine.AddFilletAt(7, dblBossHeight / 5)

        objLine = objProfile.Components(EyeShapeComponentTypes.eyeLine).Add
		' This is the mirror image of the first outline, with every X negated; the arc value is
		' negated too, so that it bows the mirrored way.
		objLine.SetStartPoint(-(dblNominalSize / 2), 0)
		objLine.AddLineTo(-(dblNominalSize / 2), dblBossHeight)
		objLine.AddLineTo(-(dblBetweenWings / 2), dblBossHeight)
		objLine.AddLineTo(-dblWidth1, dblHeight2)
        objLine.AddLineTo(-dblWidth2, dblWidth3)

		objLine.AddArcTo(-(dblBossDiameter / 2), 0, -0.1365)
		objLine.AddLineTo(-(dblNominalSize / 2), 0)
		objLine.AddFilletAt(3, dblBossHeight / 8)
		objLine.AddFilletAt(5, dblBossHeight / 5)
		objLine.AddFilletAt(7, dblBossHeight / 5)

		' Runs only after both outlines are complete, as was done for the boss.
		objShape.Update()
		objShape.ResetSizeBox()

	End Function

	#End Region

End Module
