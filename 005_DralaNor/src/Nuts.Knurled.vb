' Builds nut solids as extrusions under a parent object: a round hole cut into one face, and a
' knurled nut made of a profiled body plus extra knurl and reshaping solids. Both routines follow
' the same order. Each one creates an extrusion, gets or adds its type 5, 14 and 15 components,
' and zeroes the type 5 position. It then sets the extrusion depth, places the shape with
' tPosition and adds circles to the profile. Last, it applies the parent finish and then the
' shape's own finish.
Option Strict Off
Option Explicit On
Partial Module Nuts

	''' <summary>
	''' Cuts a round hole into the parent, using dRoundData1 as the hole diameter and dRoundData2 as
	''' the cut depth.
	''' </summary>
	Public Sub CreateDrilledHoleInOneFaceB(ByRef objParent As Object, ByRef dRoundData1 As Double, ByRef dRoundData2 As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, ByRef dblThreadsPerInch As Double, Optional ByRef intFinish As Short = 0)
		Dim obIC As Object
		Dim objEye As Object
		Dim IcFacet1 As Object
		Dim objProfileComponent As Object
		Dim Profile As Object
		Dim HoleShape As Object
		
		
		obIC = Shapes.Extrude(objParent)
		obIC.Name = My.Resources.IDS_SN_NUT_DRILLEDHOLEINONEFACEB
		' Each component lookup reuses the first existing component of that type and adds one only
		' when the collection is empty, so the extrusion never gets a second component of these
		' types.
		If obIC.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
			objEye = obIC.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Add
		Else
			objEye = obIC.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Item(1)
		End If
		objEye.Variable(DordaTra.EyePositionAndAnchorComponentVariables.icPLV_PositionX).Value = 0
		objEye.Variable(DordaTra.EyePositionAndAnchorComponentVariables.icPLV_PositionY).Value = 0
		objEye.Variable(DordaTra.EyePositionAndAnchorComponentVariables.icPLV_PositionZ).Value = 0
		If obIC.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
			IcFacet1 = obIC.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Add
		Else
			IcFacet1 = obIC.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Item(1)
		End If
		' The extrusion type is set to remove, so the extrusion cuts dRoundData2 deep into the
		' parent rather than adding material.
		IcFacet1.Variable(DordaTra.EyeSolidComponentVariables.icSFV_extrusionType).Value = DordaTra.EyeShapeOperationTypes.eyeShapeOperationTypeRemove
		IcFacet1.Variable(DordaTra.EyeSolidComponentVariables.icSFV_extrusionDepth).Value = dRoundData2
		If obIC.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
			objProfileComponent = obIC.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Add
		Else
			objProfileComponent = obIC.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Item(1)
		End If
		Profile = objProfileComponent.Profile
		
		
		Call Shapes.SetPosition(obIC, tPosition)
		
		
		HoleShape = Profile.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
		Call HoleShape.SetStartPoint(0, 0)
		' The single radius argument gives a circle of half the diameter, for example dRoundData1
		' = 6 gives radius 3.
		Call HoleShape.AddEllipse(0, 0, dRoundData1 / 2)
		
		'************************************************************************************************************************
		' Apply Surface Finish.
		Call Utils.SetSurfaceFinish(objParent, intFinish)
		
		' The last argument is half the cut depth, for example depth 10 gives 5.
		Call SetSurfaceFinish(obIC, dblThreadsPerInch, dRoundData1, 0, 0, dRoundData2 / 2)
		
	End Sub
	
	''' <summary>
	''' Extrudes the nut body to dblHeight, then adds the knurl solid on its top face and one or two
	''' reshaping solids chamfered by nominal size.
	''' </summary>
	Public Sub CreateKnurlled(ByRef objParent As Object, ByRef dblFlatWidth As Double, ByRef dblHeight As Double, ByRef dNutData1 As Double, ByRef dNutData2 As Double, ByRef dNutData3 As Double, ByRef dNutData4 As Double, ByRef dNutData5 As Double, ByRef dblNominalSize As Double, ByRef dblThreadsPerInch As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, ByRef ntype As Short, Optional ByRef intFinish As Short = 0)
		Dim obIC As Object
		Dim objEye As Object
		Dim IcFacet1 As Object
		Dim objProfileComponent As Object
		Dim Profile As Object
		Dim HoleShape As Object
		Dim obShape As Object
		Dim dblRadius As Double
		Dim uUtil As ICAOCommon.UnitUtils = New ICAOCommon.UnitUtils
		
		obIC = Shapes.Extrude(objParent)
		obIC.Name = My.Resources.IDS_SN_KNURLLED_NUT
		If obIC.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
			objEye = obIC.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Add
		Else
			objEye = obIC.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Item(1)
		End If
		objEye.Variable(DordaTra.EyePositionAndAnchorComponentVariables.icPLV_PositionX).Value = 0
		objEye.Variable(DordaTra.EyePositionAndAnchorComponentVariables.icPLV_PositionY).Value = 0
		objEye.Variable(DordaTra.EyePositionAndAnchorComponentVariables.icPLV_PositionZ).Value = 0
		
		If obIC.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
			IcFacet1 = obIC.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Add
		Else
			IcFacet1 = obIC.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Item(1)
		End If
		IcFacet1.Variable(DordaTra.EyeSolidComponentVariables.icSFV_extrusionDepth).Value = dblHeight
		
		If obIC.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
			objProfileComponent = obIC.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Add
		Else
			objProfileComponent = obIC.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Item(1)
		End If
		Profile = objProfileComponent.Profile
		
		Call Shapes.SetPosition(obIC, tPosition)
		
		' dblRadius is half the flat width, so dblRadius * 2 below gives the full flat width back.
		dblRadius = dblFlatWidth / 2
		
		HoleShape = Profile.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
		Call HoleShape.SetStartPoint(0, 0)
		' Both circles are centred on the origin of one profile, for example nominal 6 and flat
		' width 10 give radii 3 and 5.
		Call HoleShape.AddEllipse(0, 0, dblNominalSize / 2)
		
		
		obShape = Profile.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
		Call obShape.SetStartPoint(0, 0)
		Call obShape.AddEllipse(0, 0, dblFlatWidth / 2)

		'************************************************************************************************************************
		' Apply Surface Finish.
		Call Utils.SetSurfaceFinish(objParent, intFinish)
		
		Call SetSurfaceFinish(obIC, dblThreadsPerInch, dblNominalSize, dblFlatWidth / 2, dblRadius, dblHeight / 2)

		Dim tShapePosition As Globals_Renamed.typShapeOrientation
		Dim tHeadPosition As Globals_Renamed.typShapeOrientation
		Dim dChamfer As Double
		
		' The chamfer steps with nominal size. Nominal 6 falls in the under-8 band, so the chamfer
		' is 0.5, and flat width 10 then gives a reshaping width of 10 - 2 * 0.5 = 9.
		If dblNominalSize < 3 Then
			dChamfer = 0.2
		ElseIf dblNominalSize < 5 Then 
			dChamfer = 0.3
		ElseIf dblNominalSize < 8 Then 
			dChamfer = 0.5
		Else 
			dChamfer = 0.8
		End If

		' The knurl position copies tPosition and is raised by dblHeight to the top face. Its
		' rotation is stored in radians, so 90 degrees is converted first.
		Call Shapes.SetPositionsEqual(tHeadPosition, tPosition)
		tHeadPosition.dblZpos = tHeadPosition.dblZpos + dblHeight
		tHeadPosition.dblRotAngle = uUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.ICDEGREES, ICAOCommon.UnitUtils.ICUnit.ICRADIANS)
		
		Call CreateKnurlledShape(objParent, dblFlatWidth, dblHeight, dNutData1, dNutData2, dNutData3, dNutData4, dNutData5, dblNominalSize, tHeadPosition)
		
		' The upper reshaping runs only when dNutData5 is zero, placed dNutData1 above the base
		' position.
		If dNutData5 = 0 Then
			Call Shapes.SetPositionsEqual(tShapePosition, tPosition)
			tShapePosition.dblZpos = tShapePosition.dblZpos + dNutData1
			
			Call CreateHeadReshaping(objParent, dblFlatWidth - 2 * dChamfer, dblRadius * 2, 45, tShapePosition)
		End If
		
		' tHeadPosition is reset from tPosition, which drops the earlier height offset and
		' 90-degree angle. The lower reshaping at the base then gets dblXRot = 1 and a 180-degree
		' angle in radians.
		Call Shapes.SetPositionsEqual(tHeadPosition, tPosition)
		tHeadPosition.dblXRot = 1 
		tHeadPosition.dblRotAngle = uUtil.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.ICDEGREES, ICAOCommon.UnitUtils.ICUnit.ICRADIANS)
		
		Call CreateHeadReshaping(objParent, dblFlatWidth - 2 * dChamfer, dblRadius * 2, 45, tHeadPosition)
		
	End Sub
	
End Module
