' Builds bolt-head solids on a parent shape: a spun half-section for a slotted capstan head,
' extruded circular cuts for its cross holes, and a countersunk head with a square neck. Each
' capstan builder places its shape at the caller's position raised by the head height and draws a
' closed outline downward from there. It returns a typHeadData carrying that top position.
' CreateSlottedCapstanTypeB then calls CreateSlottedCapstanHole twice, with hole positions derived
' from the head's top. The capstan and hole builders reuse or add components on the new shape,
' then end with Update followed by ResetSizeBox.
Option Strict Off
Option Explicit On

Imports DordaTra

Partial Module Heads


	''' <summary>
	''' Cuts one round hole by extruding a circle of diameter HoleDia as a remove-material solid,
	''' placing it at tHolePosition and turning it by AxisRotAngle. The extrusion length is 2 *
	''' HeadHeight + 4, for example 24 for a head height of 10, so it is longer than the head is
	''' tall. tHolePosition is only read, never changed.
	''' </summary>
	Public Sub CreateSlottedCapstanHole(ByVal objParent As Object, ByVal HoleDia As Double, ByVal HeadHeight As Double, ByVal AxisRotAngle As Double, ByRef tHolePosition As typShapeOrientation)
		Dim oCylinderComponent As Object
		Dim oCylinderSolid As Object
		Dim tNewPosition As typShapeOrientation
		Dim oEyeComponent As Object
		Dim oEyeProfile As Object
		Dim oSolidComponent As Object
		Dim oRectComponent As Object
		Dim oUnitUtil As ICAOCommon.UnitUtils

		oUnitUtil = New ICAOCommon.UnitUtils

		oCylinderSolid = Extrude(objParent)
		oCylinderSolid.Name = My.Resources.IDS_SN_HEAD_HOLE
		' Reuses the first existing component of this type if the solid already has one, otherwise
		' adds one; the same get-or-add pattern follows for the other component types.
		If oCylinderSolid.Components(CType(5, EyeShapeComponentTypes)).Count = 0 Then
			oCylinderComponent = oCylinderSolid.Components(CType(5, EyeShapeComponentTypes)).Add
		Else
			oCylinderComponent = oCylinderSolid.Components(CType(5, EyeShapeComponentTypes)).Item(1)
		End If

		With oCylinderComponent
			.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = 0
			.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = 0
			.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = 0
		End With

		If oCylinderSolid.Components(CType(14, EyeShapeComponentTypes)).Count = 0 Then
			oSolidComponent = oCylinderSolid.Components(CType(14, EyeShapeComponentTypes)).Add
		Else
			oSolidComponent = oCylinderSolid.Components(CType(14, EyeShapeComponentTypes)).Item(1)
		End If

		' Set the operation to be remove material before setting any other values
		oSolidComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableShapeOperation).Value = EyeShapeOperationTypes.eyeShapeRemoveMaterial

		' Set the length of the cylinder
		oSolidComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrusionLength).Value = 2 * HeadHeight + 4

		If oCylinderSolid.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
			oEyeComponent = oCylinderSolid.Components(CType(15, EyeShapeComponentTypes)).Add
		Else
			oEyeComponent = oCylinderSolid.Components(CType(15, EyeShapeComponentTypes)).Item(1)
		End If
		oEyeProfile = oEyeComponent.Profile()

		setPositionsEqual(tNewPosition, tHolePosition)
		oRectComponent = oEyeProfile.Components(CType(3, EyeShapeComponentTypes)).Add
		With oRectComponent
			.SetStartPoint(0, 0)
			' The circle is centred on the profile origin, so the hole's location comes entirely
			' from tNewPosition.
			.AddEllipse(0, 0, HoleDia / 2)
		End With

		setPositionsEqual(tNewPosition, tHolePosition)

		Shapes.SetPosition(oCylinderSolid, tNewPosition)


		' Callers in this module pass 0 here, so the hole's orientation comes from the rotation
		' fields of the position.
		oCylinderSolid.Rotate(CType(2, EyePositionAndAnchorComponentVariables), AxisRotAngle)

		oCylinderSolid.Update()

		' Shrink the BOX
		oCylinderSolid.ResetSizeBox()


	End Sub

	''' <summary>
	''' Builds the slotted capstan head and then cuts two cross holes through it, one along each
	''' horizontal axis.
	''' </summary>
	Public Function CreateSlottedCapstanTypeB(ByVal objParent As Object, ByVal dblHeadHeight As Double, ByVal dblHeadDia As Double, ByVal dblRadiusOfHeadSlot As Double, ByVal dblDiaOfHole As Double, ByVal dblZPositionOfHole As Double, ByRef tPosition As typShapeOrientation) As typHeadData

		Dim objProfile As Object
		Dim sm_Component As Object
		Dim oEllipseComp As Object
		Dim oCurveComp As Object
		Dim tNewPosition As typShapeOrientation
		Dim tHoleNewPosition As typShapeOrientation
		Dim oHeadData As typHeadData
		Dim oUnitUtil As ICAOCommon.UnitUtils
		Dim length1, theta, Ratio As Double

		oUnitUtil = New ICAOCommon.UnitUtils

		objProfile = Spin(objParent)
		objProfile.Name = My.Resources.IDS_SN_SLOTTEDCAPSTAN_HEAD

		If objProfile.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
			sm_Component = objProfile.Components(CType(15, EyeShapeComponentTypes)).Add
		Else
			sm_Component = objProfile.Components(CType(15, EyeShapeComponentTypes)).Item(1)
		End If

		oEllipseComp = sm_Component.Profile

		setPositionsEqual(tNewPosition, tPosition)
		' tNewPosition is the top of the head, the caller's Z plus the head height; the outline
		' below uses negative Y values to reach down from it.
		tNewPosition.dblZpos = tPosition.dblZpos + dblHeadHeight
		Shapes.SetPosition(objProfile, tNewPosition)


		' Create the ellipse component
		oCurveComp = oEllipseComp.Components(CType(3, EyeShapeComponentTypes)).Add

		' length1 is the drop of an arc of radius R across a chord equal to the head diameter D.
		' For example, R=10 and D=12 give sqrt(400-144)=16, halved to 8, so length1=10-8=2. This
		' requires 2R >= D, because a negative value under the square root gives NaN.
		length1 = dblRadiusOfHeadSlot - (4 * dblRadiusOfHeadSlot ^ 2 - dblHeadDia ^ 2) ^ 0.5 / 2
		' theta is the half-angle the chord subtends at the arc's centre. With the same numbers,
		' atan(12/16) is about 0.6435 rad, about 36.87 degrees after conversion. When 2R = D the
		' division gives +Infinity, so theta becomes 90 degrees.
		theta = System.Math.Atan(dblHeadDia / (4 * dblRadiusOfHeadSlot ^ 2 - dblHeadDia ^ 2) ^ 0.5)
		theta = theta * 180 / 3.1415926
		Ratio = GetEllipticalRatioFromAngle(theta, dblRadiusOfHeadSlot)

		With oCurveComp
			.SetStartPoint(0, 0)
			' The outline runs as an arc from the axis at the top out to the rim at depth length1,
			' then straight down the rim to -HeadHeight, then back to the axis, then up to close.
			.AddArcTo(dblHeadDia / 2, -length1, Ratio)
			.AddLineTo(dblHeadDia / 2, -dblHeadHeight)
			.AddLineTo(0, -dblHeadHeight)
			.AddLineTo(0, 0)
		End With

		objProfile.Update()

		' Shrink the BOX
		objProfile.ResetSizeBox()

		' Create the hole in the slotted capstan

		setPositionsEqual(tHoleNewPosition, tNewPosition)
		tHoleNewPosition.dblYPos = tHoleNewPosition.dblYPos - dblHeadDia
		tHoleNewPosition.dblXRot = 1
		' The head-height terms cancel, so the hole sits at tPosition.dblZpos +
		' dblZPositionOfHole. For example, a top at 30 with a head height of 10 and a hole Z of 4
		' gives 24.
		tHoleNewPosition.dblZpos = tHoleNewPosition.dblZpos - dblHeadHeight + dblZPositionOfHole
		' A quarter turn, -90 degrees in radians; CreateSlottedCapstanHole passes it on unchanged.
		tHoleNewPosition.dblRotAngle = oUnitUtil.ConvertUnits(objPage, -90, ICAOCommon.UnitUtils.ICUnit.icUnitAngleDegree, ICAOCommon.UnitUtils.ICUnit.icUnitAngleRadian)
		CreateSlottedCapstanHole(objParent, dblDiaOfHole, dblHeadHeight, 0, tHoleNewPosition)

		' The second hole gets Y set back to the head's Y, X shifted by one head diameter, and is
		' turned about Y instead of X.
		tHoleNewPosition.dblYPos = tNewPosition.dblYPos
		' dblZpos and dblRotAngle carry over from the first hole, so the second hole is also
		' turned by -90 degrees. Only X, Y and the axis flags change.
		tHoleNewPosition.dblXPos = tHoleNewPosition.dblXPos + dblHeadDia
		tHoleNewPosition.dblXRot = 0
		tHoleNewPosition.dblYRot = 1
		CreateSlottedCapstanHole(objParent, dblDiaOfHole, dblHeadHeight, 0, tHoleNewPosition)

		' Only tPositionAtTop is set; the other fields of typHeadData keep their default values.
		setPositionsEqual(oHeadData.tPositionAtTop, tNewPosition)
		oUnitUtil = Nothing
		Return oHeadData

	End Function

	''' <summary>
	''' Builds the same head profile through the same steps as CreateSlottedCapstanTypeB, but cuts
	''' no holes.
	''' </summary>
	Public Function CreateSlottedCapstan(ByVal objParent As Object, ByVal dblHeadHeight As Double, ByVal dblHeadDia As Double, ByVal dblRadiusOfHeadSlot As Double, ByVal dblDiaOfHole As Double, ByVal dblZPositionOfHole As Double, ByRef tPosition As typShapeOrientation) As typHeadData

		Dim objProfile As Object
		Dim sm_Component As Object
		Dim oEllipseComp As Object
		Dim oCurveComp As Object
		Dim tNewPosition As typShapeOrientation

		Dim oHeadData As typHeadData
		Dim oUnitUtil As ICAOCommon.UnitUtils
		Dim length1, theta, Ratio As Double

		oUnitUtil = New ICAOCommon.UnitUtils

		objProfile = Spin(objParent)
		objProfile.Name = My.Resources.IDS_SN_SLOTTEDCAPSTAN_HEAD

		If objProfile.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
			sm_Component = objProfile.Components(CType(15, EyeShapeComponentTypes)).Add
		Else
			sm_Component = objProfile.Components(CType(15, EyeShapeComponentTypes)).Item(1)
		End If

		oEllipseComp = sm_Component.Profile

		setPositionsEqual(tNewPosition, tPosition)
		tNewPosition.dblZpos = tPosition.dblZpos + dblHeadHeight
		Shapes.SetPosition(objProfile, tNewPosition)


		' Create the ellipse component
		oCurveComp = oEllipseComp.Components(CType(3, EyeShapeComponentTypes)).Add

		length1 = dblRadiusOfHeadSlot - (4 * dblRadiusOfHeadSlot ^ 2 - dblHeadDia ^ 2) ^ 0.5 / 2
		theta = System.Math.Atan(dblHeadDia / (4 * dblRadiusOfHeadSlot ^ 2 - dblHeadDia ^ 2) ^ 0.5)
		theta = theta * 180 / 3.1415926
		Ratio = GetEllipticalRatioFromAngle(theta, dblRadiusOfHeadSlot)

		With oCurveComp
			.SetStartPoint(0, 0)
			.AddArcTo(dblHeadDia / 2, -length1, Ratio)
			.AddLineTo(dblHeadDia / 2, -dblHeadHeight)
			.AddLineTo(0, -dblHeadHeight)
			.AddLineTo(0, 0)
		End With

		objProfile.Update()

		' Shrink the BOX
		objProfile.ResetSizeBox()

		setPositionsEqual(oHeadData.tPositionAtTop, tNewPosition)
		oUnitUtil = Nothing
		Return oHeadData

	End Function

	''' <summary>
	''' Declared without an As clause, so it returns an Object holding the typHeadData from
	''' CreateCounterSunk1.
	''' </summary>
	Public Function CreateCounterSunkSquareNeck(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation)
		Dim objCounterSunkSquareSolid As Object
		Dim dblNeckdia, dblNeckHeight As Double
		Dim oHeadData As typHeadData

		' The neck size comes from the module-level m_BoltData rather than from parameters, so its
		' values at call time decide the neck.
		dblNeckdia = m_BoltData.m_DiaMid
		dblNeckHeight = m_BoltData.m_HoleLen

		oHeadData = CreateCounterSunk1(objParent, dblFlatWidth, dblHeadHeight, dblNeckdia, tPosition)
		' The head and the neck are both placed from the same tPosition, and only the head's data
		' is returned.
		CreateSquareNeck(objParent, dblNeckHeight, dblHeadHeight, tPosition)
		Return oHeadData
	End Function

End Module
