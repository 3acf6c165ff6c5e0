' Builds channel cross-sections as extruded solids and assembles two-member combinations (beam
' plus channel, two channels, channel plus angle) under a parent object. CreateChannel is the
' shared builder: the combo routines call it, along with other shape builders in the module, and
' then place the second member with an ICPosition. Placement always follows the same steps: an
' offset is worked out from the section sizes in icLength2, converted to millimeters, applied with
' Shift, and then the member is given a quarter or half turn about Z. Every dimension is passed
' ByRef, so when CreateChannel clamps its second fillet radius, the new value is written back into
' the caller's variable.
Option Strict Off
Option Explicit On

Imports ICAOCommon
Imports ICAOStandard

Partial Module BeamMod

	' objPage (passed to every ConvertUnits call below) and PI are declared in BeamMod.vb.

	Function CreateChannel(ByRef objParent As Object, ByRef objStandard As BeamStandards, _
		ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, _
		ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblGrip As Double, _
		ByRef dblFilletRadius As Double, ByRef dblFilletRadius1 As Double) As Object
#If DEBUG Then
        Debug.Print("Entering CreateChannel()")
#End If
		Dim objResult As Object
		Dim objSceneUtils As New SceneUtils
		Dim objIC_Object As Object
		Dim objIC_ShapeHistory As Object
		Dim objIC_ShapeSolidMainComponent As Object
		Dim objIC_ShapeSolidMainCompProfile As Object
		Dim objIC_ShapeSolidMainCompProfileComponent As Object
		Dim objLine As Object
		Dim objPosition As New ICPosition
		Dim dblCorrectionOffset As Double
		Dim dblTempFilletRadius As Double

		' Each call adds a new solid main shape to the parent's shape history and returns it, so
		' callers that position a channel must keep the returned object.
		objIC_ShapeHistory = objSceneUtils.GetShapeHistory(objParent)
		objIC_Object = objIC_ShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeSolidMain).Add
		objIC_Object.Name = My.Resources.IDS_SN_CHANNEL
		objPosition.Shape = objIC_Object
		objPosition.SetAnchorPosition()
		objPosition.SetShapePosition()

		' The component is fetched if it exists or added if not; when one is present, only Item(1)
		' is used and any others are left untouched.
		If objIC_Object.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSolidMainComponent).Count = 0 Then
			objIC_ShapeSolidMainComponent = objIC_Object.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSolidMainComponent).Add
		Else
			objIC_ShapeSolidMainComponent = objIC_Object.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSolidMainComponent).Item(1)
		End If

		' The extrusion length along the member is set on the main component, while the
		' cross-section is drawn separately in the profile below.
		objIC_ShapeSolidMainComponent.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidComponentVariableLength).Value = dblLength

		If objIC_Object.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSolidMainComponentProfile).Count = 0 Then
			objIC_ShapeSolidMainCompProfile = objIC_Object.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSolidMainComponentProfile).Add
		Else
			objIC_ShapeSolidMainCompProfile = objIC_Object.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSolidMainComponentProfile).Item(1)
		End If

		objIC_ShapeSolidMainCompProfileComponent = objIC_ShapeSolidMainCompProfile.Profile

		' The inner flange faces slope 1 in 6 over the run from the web face to the toe (flange
		' width minus web thickness), and this is half the rise of that slope. For example, width
		' 60 and web 10 give 50/2/6 ≈ 4.17, so a flange thickness of 12 becomes about 7.83 at the
		' toe and 16.17 at the web. The nominal thickness therefore holds at the middle of the
		' sloped face.
		dblCorrectionOffset = (dblFlangeWidth - dblWebThickness) / 2 * (1 / 6)


		' The closed outline starts at the outer back of the web at the bottom and runs
		' counter-clockwise: bottom flange, sloped inner face, inner web face, the top flange
		' mirrored, the top edge, and back to the start point. The web is centred on x = 0 and the
		' depth on y = 0.
		objLine = objIC_ShapeSolidMainCompProfileComponent.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
		objLine.SetStartPoint((-dblWebThickness / 2), (-dblDepth / 2))
		objLine.AddLineTo((dblFlangeWidth - dblWebThickness / 2), (-dblDepth / 2))
		objLine.AddLineTo((dblFlangeWidth - dblWebThickness / 2), -dblDepth / 2 + (dblFlangeThickness - (dblCorrectionOffset)))
		objLine.AddLineTo(dblWebThickness / 2, (-dblDepth / 2 + (dblFlangeThickness + (dblCorrectionOffset))))
		objLine.AddLineTo(dblWebThickness / 2, (dblDepth / 2 - (dblFlangeThickness + (dblCorrectionOffset))))
		objLine.AddLineTo((dblFlangeWidth - dblWebThickness / 2), (dblDepth / 2 - (dblFlangeThickness - (dblCorrectionOffset))))
		objLine.AddLineTo((dblFlangeWidth - dblWebThickness / 2), (dblDepth / 2))
		objLine.AddLineTo((-dblWebThickness / 2), (dblDepth / 2))
		objLine.AddLineTo((-dblWebThickness / 2), (-dblDepth / 2))


		' Counting the drawn points from 1, index 4 is the bottom web-to-flange corner and 3 is
		' the bottom toe. Indices 6 and 9 reach the matching top corners only if each earlier
		' fillet inserts one extra point, so these calls must stay in this order.
		objLine.AddFilletAt(4, dblFilletRadius)

		objLine.AddFilletAt(6, dblFilletRadius)

		' The toe fillet may not exceed the flange thickness at the toe. Because the parameter is
		' ByRef, a reduced value also changes the caller's variable, and callers that pass the
		' same variable for both radii see the main radius reduced as well.
		dblTempFilletRadius = dblFlangeThickness - (dblCorrectionOffset)
		If dblFilletRadius1 > dblTempFilletRadius Then dblFilletRadius1 = dblTempFilletRadius

		objLine.AddFilletAt(3, dblFilletRadius1)
		
		objLine.AddFilletAt(9, dblFilletRadius1)



		objPosition = Nothing
		objSceneUtils = Nothing
		' The shape itself is returned so that callers can attach an ICPosition to it and move it
		' after creation.
		objResult = objIC_Object
#If DEBUG Then
        Debug.Print("Exiting CreateChannel()")
#End If
		Return objResult
	End Function

	Sub CreateComboWShape(ByRef objParent As Object, ByRef objStandard As BeamStandards, _
		ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, _
		ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblFilletRadius As Double, _
		ByRef dblComboDepth As Double, ByRef dblComboWebThickness As Double, ByRef dblComboFlangeWidth As Double, _
		ByRef dblComboFlangeThickness As Double, ByRef dblComboGrip As Double, ByRef dblComboFilletRadius As Double)
#If DEBUG Then
        Debug.Print("Entering CreateComboWShape()")
#End If
		Dim objUnitUtils As New UnitUtils
		Dim objChannel As Object
		Dim objPosition As ICPosition
		Dim dblOffsetY As Double

		' The main beam stays where it was built; only the channel created next is moved.
		CreateWMHPShape(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblFilletRadius)
		objChannel = CreateChannel(objParent, objStandard, dblLength, dblComboDepth, dblComboWebThickness, dblComboFlangeWidth, dblComboFlangeThickness, dblComboGrip, dblComboFilletRadius, dblComboFilletRadius)

		objPosition = New ICPosition
		objPosition.Shape = objChannel

		' The offset is half the beam depth plus half the channel web thickness. For example,
		' depth 300 and channel web 8 give 154 in icLength2, which is then converted to
		' millimeters.
		dblOffsetY = objUnitUtils.ConvertUnits(objPage, dblDepth / 2 + dblComboWebThickness / 2, _
			UnitUtils.ICUnit.icLength2, UnitUtils.ICUnit.icMillimeters)
		objPosition.Shift(0, dblOffsetY, 0, False)
		' The shift is applied before the quarter turn, so swapping these two calls would change
		' where the channel ends up.
		objPosition.Rotate(DordaTra.EyeAxisIndicators.eyeAxisZ, -PI / 2)

#If DEBUG Then
        Debug.Print("Exiting CreateComboWShape()")
#End If
	End Sub

	Sub CreateComboSShape(ByRef objParent As Object, ByRef objStandard As BeamStandards, _
		ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, _
		ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblGrip As Double, _
		ByRef dblFilletRadius As Double, ByRef dblComboDepth As Double, ByRef dblComboWebThickness As Double, _
		ByRef dblComboFlangeWidth As Double, ByRef dblComboFlangeThickness As Double, ByRef dblComboGrip As Double, _
		ByRef dblComboFilletRadius As Double)
#If DEBUG Then
        Debug.Print("Entering CreateComboSShape()")
#End If
		Dim objUnitUtils As New UnitUtils
		Dim objChannel As Object
		Dim objPosition As ICPosition
		Dim dblOffsetY As Double

		' This is the same placement as the W combination, except that the main member comes from
		' CreateSShape and its fillet radius is passed twice.
		CreateSShape(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblGrip, dblFilletRadius, dblFilletRadius)
		objChannel = CreateChannel(objParent, objStandard, dblLength, dblComboDepth, dblComboWebThickness, dblComboFlangeWidth, dblComboFlangeThickness, dblComboGrip, dblComboFilletRadius, dblComboFilletRadius)

		objPosition = New ICPosition
		objPosition.Shape = objChannel

		dblOffsetY = objUnitUtils.ConvertUnits(objPage, dblDepth / 2 + dblComboWebThickness / 2, _
			UnitUtils.ICUnit.icLength2, UnitUtils.ICUnit.icMillimeters)
		objPosition.Shift(0, dblOffsetY, 0, False)
		objPosition.Rotate(DordaTra.EyeAxisIndicators.eyeAxisZ, -PI / 2)

#If DEBUG Then
        Debug.Print("Exiting CreateComboSShape()")
#End If
	End Sub

	Sub CreateComboTwoChannels(ByRef objParent As Object, ByRef objStandard As BeamStandards, ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblGrip As Double, ByRef dblFilletRadius As Double, ByRef dblComboDepth As Double, ByRef dblComboWebThickness As Double, ByRef dblComboFlangeWidth As Double, ByRef dblComboFlangeThickness As Double, ByRef dblComboGrip As Double, ByRef dblComboFilletRadius As Double)
#If DEBUG Then
        Debug.Print("Entering CreateComboTwoChannels()")
#End If
		Dim objChannelA, objChannelB As Object
		Dim objPosition As ICPosition
		Dim dblOffsetY, dblOffsetX As Double
		Dim objUnitUtils As New UnitUtils

		' The same dblFilletRadius variable fills both radius arguments, so the toe clamp inside
		' CreateChannel can lower it before the X offset below reads it.
		objChannelA = CreateChannel(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblGrip, dblFilletRadius, dblFilletRadius)

		objPosition = New ICPosition
		objPosition.Shape = objChannelA

		' Channel A gets a half turn about Z, which makes its flanges face the opposite way, and
		' its position object is then released.
		objPosition.Rotate(DordaTra.EyeAxisIndicators.eyeAxisZ, PI)
		objPosition = Nothing

		objChannelB = CreateChannel(objParent, objStandard, dblLength, dblComboDepth, dblComboWebThickness, dblComboFlangeWidth, dblComboFlangeThickness, dblComboGrip, dblComboFilletRadius, dblComboFilletRadius)
		objPosition = New ICPosition()
		objPosition.Shape = objChannelB

		' For example, depth 300, second web 8, web 10 and radius 12 give Y = 154 and X = -22 in
		' icLength2, both converted to millimeters.
		dblOffsetY = objUnitUtils.ConvertUnits(objPage, dblDepth / 2 + dblComboWebThickness / 2, UnitUtils.ICUnit.icLength2, UnitUtils.ICUnit.icMillimeters)
		dblOffsetX = objUnitUtils.ConvertUnits(objPage, -(dblWebThickness + dblFilletRadius), UnitUtils.ICUnit.icLength2, UnitUtils.ICUnit.icMillimeters)

		objPosition.Shift(dblOffsetX, dblOffsetY, 0, False)
		' Like the other combinations, channel B is shifted first and then turned a quarter turn
		' clockwise.
		objPosition.Rotate(DordaTra.EyeAxisIndicators.eyeAxisZ, (-PI / 2))
#If DEBUG Then
        Debug.Print("Exiting CreateComboTwoChannels()")
#End If
	End Sub
	Sub CreateComboAngleChannelLong(ByRef objParent As Object, ByRef objStandard As BeamStandards, ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblGrip As Double, ByRef dblFilletRadius As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblComboFilletRadius As Double)
#If DEBUG Then
        Debug.Print("Entering CreateComboAngleChannelLong()")
#End If
		Dim objUnitUtils As New UnitUtils
		Dim objAngle As Object
		Dim objPosition As ICPosition
		Dim dblOffsetY, dblOffsetX As Double

		' The channel's return value is discarded because only the angle is moved.
		CreateChannel(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblGrip, dblFilletRadius, dblFilletRadius)
		objAngle = CreateAngle(objParent, objStandard, dblLength, dblHeight, dblWidth, dblThickness, dblComboFilletRadius)

		objPosition = New ICPosition
		objPosition.Shape = objAngle

		' For example, depth 300, angle thickness 8 and web 10 give Y = -146 and X = -9, which
		' places the angle's thickness centreline half a thickness behind the outer face of the
		' web.
		dblOffsetY = objUnitUtils.ConvertUnits(objPage, -(dblDepth / 2) + (dblThickness / 2), UnitUtils.ICUnit.icLength2, UnitUtils.ICUnit.icMillimeters)
		dblOffsetX = objUnitUtils.ConvertUnits(objPage, -(dblWebThickness / 2) - dblThickness / 2, UnitUtils.ICUnit.icLength2, UnitUtils.ICUnit.icMillimeters)

		objPosition.Shift(dblOffsetX, dblOffsetY, 0, False)
		' This combination turns the angle a positive quarter turn, the opposite direction from
		' the other combinations.
		objPosition.Rotate(DordaTra.EyeAxisIndicators.eyeAxisZ, (PI / 2))
#If DEBUG Then
        Debug.Print("Exiting CreateComboAngleChannelLong()")
#End If
	End Sub

	Sub CreateComboAngleChannelShort(ByRef objParent As Object, ByRef objStandard As BeamStandards, ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblGrip As Double, ByRef dblFilletRadius As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblComboFilletRadius As Double)
#If DEBUG Then
        Debug.Print("Entering CreateComboAngleChannelShort()")
#End If
		Dim objChannel, objAngle As Object
		Dim objPosition As ICPosition
		Dim dblOffsetY, dblOffsetX, dblOffsetZ As Double
		Dim objUnitUtils As New UnitUtils

		objChannel = CreateChannel(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblGrip, dblFilletRadius, dblFilletRadius)

		objPosition = New ICPosition
		objPosition.Shape = objChannel

		' The channel is half-turned before the angle is added, so its web faces the other way
		' compared with the long variant.
		objPosition.Rotate(DordaTra.EyeAxisIndicators.eyeAxisZ, PI)
		objPosition = Nothing

		objAngle = CreateAngle(objParent, objStandard, dblLength, dblHeight, dblWidth, dblThickness, dblComboFilletRadius)

		objPosition = New ICPosition
		objPosition.Shape = objAngle

		' This value is half of one icLength4 unit expressed in icLength2. Despite its name, it
		' only enters the X offset, and the Z shift below stays 0.
		dblOffsetZ = objUnitUtils.ConvertUnits(objPage, 1 / 2, UnitUtils.ICUnit.icLength4, UnitUtils.ICUnit.icLength2)
		dblOffsetY = objUnitUtils.ConvertUnits(objPage, -(dblDepth / 2) - (dblThickness / 2), UnitUtils.ICUnit.icLength2, UnitUtils.ICUnit.icMillimeters)
		' For example, web 10, height 75 and thickness 8 give X = 5 - dblOffsetZ - 75 + 4 = -66 -
		' dblOffsetZ, and Y = -154 for depth 300.
		dblOffsetX = objUnitUtils.ConvertUnits(objPage, dblWebThickness / 2 - dblOffsetZ - dblHeight + (dblThickness / 2), UnitUtils.ICUnit.icLength2, UnitUtils.ICUnit.icMillimeters)

		objPosition.Shift(dblOffsetX, dblOffsetY, 0, False)
		objPosition.Rotate(DordaTra.EyeAxisIndicators.eyeAxisZ, (-PI / 2))
#If DEBUG Then
        Debug.Print("Exiting CreateComboAngleChannelShort()")
#End If
	End Sub
End Module
