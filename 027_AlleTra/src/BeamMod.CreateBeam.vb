Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports IronCAD.Standard
Imports IronCAD
Imports VBCompatibility = Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports DordaTra
Partial Module BeamMod
	
	
	''' <summary>
	''' m_DataFromGrid must hold as many entries as the chosen case reads: six for C and Z, five for
	''' I, HP and S, and up to four for L. For any other beam type, all six dimensions stay at zero.
	''' </summary>
	Sub CreateBeam(ByRef objStandard As ICAOStandard.BeamStandards)
		
        Debug.Print("Entering CreateBeam()")
		
		Dim objSynapseBeam As Beam
		
		
		objSynapseBeam = New Beam
		
		Dim strDesignation As String
		
		Dim dblData1 As Double
		Dim dblData2 As Double
		Dim dblData3 As Double
		Dim dblData4 As Double
		Dim dblData5 As Double
		Dim dblData6 As Double
		
		
		dblData1 = 0.0#
		dblData2 = 0.0#
		dblData3 = 0.0#
		dblData4 = 0.0#
		dblData5 = 0.0#
		dblData6 = 0.0#
		
		objSynapseBeam.posX = cDropPosition.PosX
		objSynapseBeam.posY = cDropPosition.PosY
		objSynapseBeam.posZ = cDropPosition.PosZ
		
		objSynapseBeam.RotX = cDropPosition.RotX
		objSynapseBeam.RotY = cDropPosition.RotY
		objSynapseBeam.RotZ = cDropPosition.RotZ
		objSynapseBeam.RotAngle = cDropPosition.RotAngle
		
		
		strDesignation = objStandard.DesignationString
		
		Select Case objStandard.BeamType
			Case CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeC, CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeZ
				dblData1 = m_DataFromGrid(0)
				dblData2 = m_DataFromGrid(1)
				dblData3 = m_DataFromGrid(2)
				dblData4 = m_DataFromGrid(3)
				dblData5 = m_DataFromGrid(4)
				dblData6 = m_DataFromGrid(5)
				
			Case CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeI, CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeHP, CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeS
				dblData1 = m_DataFromGrid(0)
				dblData2 = m_DataFromGrid(1)
				dblData3 = m_DataFromGrid(2)
				dblData4 = m_DataFromGrid(3)
				dblData5 = m_DataFromGrid(4)
				
			Case CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeL
				
				' When m_bUnAng is False, grid entry 0 fills both slots 1 and 2, so the later
				' entries move up one slot. For example, a grid of 4, 0.5, 0.375 gives 4, 4, 0.5,
				' 0.375.
				If (m_bUnAng = False) Then
					dblData1 = m_DataFromGrid(0)
					dblData2 = m_DataFromGrid(0)
					dblData3 = m_DataFromGrid(1)
					dblData4 = m_DataFromGrid(2)
					
				Else
					dblData1 = m_DataFromGrid(0)
					dblData2 = m_DataFromGrid(1)
					dblData3 = m_DataFromGrid(2)
					dblData4 = m_DataFromGrid(3)
				End If
		End Select
		
		' Designation and dblCurData are filled from index 1 to 6, so index 0 is not written here.
		objSynapseBeam.Designation(1) = dblData1
		objSynapseBeam.Designation(2) = dblData2
		objSynapseBeam.Designation(3) = dblData3
		objSynapseBeam.Designation(4) = dblData4
		objSynapseBeam.Designation(5) = dblData5
		objSynapseBeam.Designation(6) = dblData6
		
		dblCurData(1) = dblData1
		dblCurData(2) = dblData2
		dblCurData(3) = dblData3
		dblCurData(4) = dblData4
		dblCurData(5) = dblData5
		dblCurData(6) = dblData6
		
		objSynapseBeam.BeamType = objStandard.BeamType
		objSynapseBeam.ShapeType = objStandard.ShapeType
		' The length field is divided by 25.4, the millimetre-to-inch factor. For example, 3048
		' gives a length of 120.
		objSynapseBeam.length = objHFSForm2.GetFieldValue(1) / 25.4
		' create runs last, after placement, dimensions, types and length are all assigned.
		objSynapseBeam.create(objDropParent)
		
		
        Debug.Print("Exiting CreateBeam()")
	End Sub
	''' <summary>
	''' All arguments are ByRef but only read here. The section is symmetric about both axes, so the
	''' depth and flange width are split evenly around the origin.
	''' </summary>
	Sub CreateWMHPShape(ByRef objParent As Object, ByRef objStandard As ICAOStandard.BeamStandards, ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblFilletRadius As Double)
		
        Debug.Print("Entering CreateWMHPShape()")
		
		Dim objSceneUtils As ICAOCommon.SceneUtils
		Dim objShapeHistory As Object
		Dim objWBHShape As Object
		Dim objShapeComp As Object
		Dim objProfComp As Object
		Dim objProfile As Object
		Dim objComp As Object
		Dim objICPosition As ICAOCommon.ICPosition
		
		
		objSceneUtils = New ICAOCommon.SceneUtils
		
		objICPosition = New ICAOCommon.ICPosition
		
		objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
		
		' Each call adds a new solid rather than reusing an existing one.
		objWBHShape = objShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeSolid).Add
		
		' For type I, a W shape type gets the W name and any other shape type gets the M name.
		' Beam types not listed keep the name that Add gave them.
		Select Case objStandard.BeamType
			Case CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeI
				If (objStandard.ShapeType = cdxCS2014DiscreteShapeTypeW) Then
					objWBHShape.Name = My.Resources.IDS_SN_WSHAPE
				Else
					objWBHShape.Name = My.Resources.IDS_SN_MSHAPE
				End If
				
			Case CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeHP
				objWBHShape.Name = My.Resources.IDS_SN_HPSHAPE
			Case CDXCS2015.BeamStandards.BeamTypes.cdxCS2015BeamTypeWMIOBeam
				objWBHShape.Name = My.Resources.IDS_SN_WSHAPE
		End Select
		
		objICPosition.Shape = objWBHShape
		
		objICPosition.SetAnchorPosition()
		objICPosition.SetShapePosition()
		
		' The first existing loft component is reused if there is one; otherwise a new one is
		' added. The profile component below follows the same rule.
		If (objWBHShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeLoftComponents).Count = 0) Then
			objShapeComp = objWBHShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeLoftComponents).Add
		Else
			objShapeComp = objWBHShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeLoftComponents).Item(1)
		End If
		
		objShapeComp.Variable(DordaTra.EyeSolidComponentVariables.eyeSolid_LoftHeight).Value = dblLength
		
		
		If (objWBHShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfileComponents).Count = 0) Then
			objProfComp = objWBHShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfileComponents).Add
		Else
			objProfComp = objWBHShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfileComponents).Item(1)
		End If
		
		objProfile = objProfComp.Profile
		
		
		objComp = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeShapeCurveLine).Add
		
		' The outline starts at the bottom-left corner and runs along the bottom flange, up the
		' right side of the web and around the top flange. It comes back to the start point. For
		' example, depth 10, flange width 5, web 0.3 and flange thickness 0.5 put the bottom
		' flange between y = -5 and -4.5 and the web between x = -0.15 and 0.15.
		objComp.SetStartPoint(-dblFlangeWidth / 2, -dblDepth / 2)
		objComp.AddLineTo(dblFlangeWidth / 2, -dblDepth / 2)
		objComp.AddLineTo(dblFlangeWidth / 2, -dblDepth / 2 + dblFlangeThickness)
		objComp.AddLineTo(dblWebThickness / 2, -dblDepth / 2 + dblFlangeThickness)
		objComp.AddLineTo(dblWebThickness / 2, dblDepth / 2 - dblFlangeThickness)
		objComp.AddLineTo(dblFlangeWidth / 2, dblDepth / 2 - dblFlangeThickness)
		objComp.AddLineTo(dblFlangeWidth / 2, dblDepth / 2)
		objComp.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2)
		objComp.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2 - dblFlangeThickness)
		objComp.AddLineTo(-dblWebThickness / 2, dblDepth / 2 - dblFlangeThickness)
		objComp.AddLineTo(-dblWebThickness / 2, -dblDepth / 2 + dblFlangeThickness)
		objComp.AddLineTo(-dblFlangeWidth / 2, -dblDepth / 2 + dblFlangeThickness)
		objComp.AddLineTo(-dblFlangeWidth / 2, -dblDepth / 2)
		
		' Count vertices from the start point as 1, and assume each fillet inserts one point ahead
		' of the later corners. Then 4, 6, 12 and 14 land on the four inner web-to-flange corners,
		' which are vertices 4, 5, 10 and 11.
		objComp.AddFilletAt(4, dblFilletRadius)
		objComp.AddFilletAt(6, dblFilletRadius)
		objComp.AddFilletAt(12, dblFilletRadius)
		objComp.AddFilletAt(14, dblFilletRadius)
		
		objICPosition = Nothing
		
		objSceneUtils = Nothing
		
        Debug.Print("Exiting CreateWMHPShape()")
		
	End Sub
	''' <summary>
	''' This works like CreateWMHPShape, but the inner flange faces are sloped, and both the web
	''' roots and the flange toes are filleted.
	''' </summary>
	Sub CreateSShape(ByRef objParent As Object, ByRef objStandard As ICAOStandard.BeamStandards, ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblGrip As Double, ByRef dblFilletRadius As Double, ByRef dblFilletRadius1 As Double)
		
        Debug.Print("Entering CreateSShape()")
		
		Dim objSceneUtils As ICAOCommon.SceneUtils
		Dim objShapeHistory As Object
		Dim objSShape As Object
		Dim objShapeComp As Object
		Dim objProfComp As Object
		Dim objProfile As Object
		Dim objComp As Object
		Dim dblHFcrv As Double
		Dim objICPosition As ICAOCommon.ICPosition
		
		Dim dblFlangeTemp As Double
		
		
		objICPosition = New ICAOCommon.ICPosition
		
		objSceneUtils = New ICAOCommon.SceneUtils
		
		objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
		
		objSShape = objShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeSolid).Add
		
		objSShape.Name = My.Resources.IDS_SN_SSHAPE
		
		objICPosition.Shape = objSShape
		
		objICPosition.SetAnchorPosition()
		objICPosition.SetShapePosition()
		
		
		
		
		If (objSShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeLoftComponents).Count = 0) Then
			objShapeComp = objSShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeLoftComponents).Add
		Else
			objShapeComp = objSShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeLoftComponents).Item(1)
		End If
		
		objShapeComp.Variable(DordaTra.EyeSolidComponentVariables.eyeSolid_LoftHeight).Value = dblLength
		
		
		If (objSShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfileComponents).Count = 0) Then
			objProfComp = objSShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfileComponents).Add
		Else
			objProfComp = objSShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfileComponents).Item(1)
		End If
		
		objProfile = objProfComp.Profile
		
		' The formula gives (flange width - web thickness) / 24. The flange becomes tf - dblHFcrv
		' thick at the tip and tf + dblHFcrv at the web. That is a rise of 1 in 6 across the
		' flange overhang, with dblFlangeThickness as the mid-overhang value. For example, width 4
		' and web 0.5 give about 0.146.
		dblHFcrv = (dblFlangeWidth / 2 - dblWebThickness / 2) / 2 * (1 / 6)
		
		objComp = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeShapeCurveLine).Add
		
		objComp.SetStartPoint(-dblFlangeWidth / 2, -dblDepth / 2)
		objComp.AddLineTo(dblFlangeWidth / 2, -dblDepth / 2)
		objComp.AddLineTo(dblFlangeWidth / 2, -dblDepth / 2 + (dblFlangeThickness - dblHFcrv))
		objComp.AddLineTo(dblWebThickness / 2, -dblDepth / 2 + (dblFlangeThickness + dblHFcrv))
		objComp.AddLineTo(dblWebThickness / 2, dblDepth / 2 - (dblFlangeThickness + dblHFcrv))
		objComp.AddLineTo(dblFlangeWidth / 2, dblDepth / 2 - (dblFlangeThickness - dblHFcrv))
		objComp.AddLineTo(dblFlangeWidth / 2, dblDepth / 2)
		objComp.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2)
		objComp.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2 - (dblFlangeThickness - dblHFcrv))
		objComp.AddLineTo(-dblWebThickness / 2, dblDepth / 2 - (dblFlangeThickness + dblHFcrv))
		objComp.AddLineTo(-dblWebThickness / 2, -dblDepth / 2 + (dblFlangeThickness + dblHFcrv))
		objComp.AddLineTo(-dblFlangeWidth / 2, -dblDepth / 2 + (dblFlangeThickness - dblHFcrv))
		objComp.AddLineTo(-dblFlangeWidth / 2, -dblDepth / 2)
		
		objComp.AddFilletAt(4, dblFilletRadius)
		objComp.AddFilletAt(6, dblFilletRadius)
		objComp.AddFilletAt(12, dblFilletRadius)
		objComp.AddFilletAt(14, dblFilletRadius)
		
		' The toe fillet radius is capped at the flange tip thickness. Because dblFilletRadius1 is
		' ByRef, the caller's variable also receives the capped value.
		dblFlangeTemp = dblFlangeThickness - dblHFcrv
		
		If dblFilletRadius1 > dblFlangeTemp Then
			dblFilletRadius1 = dblFlangeTemp
		End If
		
		
		' Under the same counting, the four earlier fillets add four points. The indices 3, 9, 13
		' and 19 then fall on the outer flange tip corners, which are original vertices 3, 6, 9
		' and 12, each shifted by the fillets before it.
		objComp.AddFilletAt(3, dblFilletRadius1)
		objComp.AddFilletAt(9, dblFilletRadius1)
		objComp.AddFilletAt(13, dblFilletRadius1)
		objComp.AddFilletAt(19, dblFilletRadius1)
		
		
		
		' Only the local helper references are cleared here. The new solid stays in the parent's
		' shape history.
		objICPosition = Nothing
		
		objSceneUtils = Nothing
		
        Debug.Print("Exiting CreateSShape()")
		
	End Sub
	
End Module
