' Builds nut solids inside a parent shape object by driving late-bound shape components.
' CreateWeldShape lofts the parent and reads the position of its first 2D rectangle. It gets or
' adds annulus, profile-section and cuboid components, then adds two cuboids at that position.
' Each cuboid gets spin angle 0 and a closed triangular profile; the second sits dNutData1 higher
' and is widened by a 25 degree taper. CreateFlatHeadRiveted spins the parent, traces a closed
' outline whose x values are half widths, fillets one corner and applies surface finish settings.
Imports DordaTra

Partial Module Nuts
	Public Sub CreateWeldShape(ByRef objParent As Object, ByRef dNutData1 As Double, ByRef dNutData2 As Double, _
								ByRef tPosition As Globals_Renamed.typShapeOrientation)

Dim oUnit As New ICAOCommon.UnitUtils
Dim oShape As Object = Shapes.Loft(objParent)
' Item(1) expects the lofted shape to already hold a 2D rectangle; its X, Y, Z become the base
' location for both cuboids below.
Dim oNutHeightIndicator As Object = oShape.Components(EyeShapeComponentTypes.EyeShapeCompRectangles2D).Item(1)
Dim LocationNutX As Double = oNutHeightIndicator.Variable(EyePositionAndAnchorComponentVariables.EyePosPX).Value
Dim LocationNutY As Double = oNutHeightIndicator.Variable(EyePositionAndAnchorComponentVariables.EyePosPY).Value
Dim LocationNutZ As Double = oNutHeightIndicator.Variable(EyePositionAndAnchorComponentVariables.EyePosPZ).Value
Dim oNutSubparts As Object
Dim oNutSubpart As Object
Dim oNut As Object

	'Create the bounding Box 
	If oShape.Components(EyeShapeComponentTypes.EyeShapeCompAnnulus2D).Count = 0 Then
		oNutSubpart = oShape.Components(EyeShapeComponentTypes.EyeShapeCompAnnulus2D).Add
	Else
		oNutSubpart = oShape.Components(EyeShapeComponentTypes.EyeShapeCompAnnulus2D).Item(1)
	End If

	'Create the Solid 
	If oShape.Components(EyeShapeComponentTypes.EyeShapeCompProfileSection).Count = 0 Then
		oNutSubparts = oShape.Components(EyeShapeComponentTypes.EyeShapeCompProfileSection).Add
	Else
		oNutSubparts = oShape.Components(EyeShapeComponentTypes.EyeShapeCompProfileSection).Item(1)
	End If
'put the position back
	Shapes.SetPosition(oShape, tPosition)


	Dim oProf As Object
	Dim oPoint As Object

	' The profile must be taken now, because oNutSubparts is reassigned to the cuboid component
	' further down.
	oProf = oNutSubparts.Profile

	' Create rectangular shape that follows the bounding box

	oPoint = oProf.Components(EyeShapeComponentTypes.EyeShapeCompPoint).Add
	oPoint.SetStartPoint(0, 0)

	oPoint.AddLineTo(dNutData1, 0)

'create the nut

	If oShape.Components(EyeShapeComponentTypes.EyeShapeCompCuboids).Count = 0 Then
		oNutSubparts = oShape.Components(EyeShapeComponentTypes.EyeShapeCompCuboids).Add
	Else
		oNutSubparts = oShape.Components(EyeShapeComponentTypes.EyeShapeCompCuboids).Item(1)
	End If

	'create the nut 

	Dim dHexHeight As Double
	Dim dNutAcrossFlats As Double

	' Multiplying by tan 60 (about 1.732) turns dNutData2 into the half span of the first
	' triangle, e.g. dNutData2 = 1 gives 1.732.
	dNutAcrossFlats = (dNutData2 * (Math.Tan(60 * PI / 180)))
	' The base grows by dNutData1 * tan 25 before the same tan 60 scaling. With dNutData1 = 1 and
	' dNutData2 = 1 this is (1 + 0.466) * 1.732, about 2.54.
	dHexHeight = ((dNutData2 + dNutData1 * Math.Tan(25 * PI / 180)) * (Math.Tan(60 * PI / 180)))

	' Bounds 0 to 2 are declared; only indexes 1 and 2 are filled and looped over.
	Dim oNut_Subparts(2)

	'this is the cube to spin
	oNut_Subparts(1) = oNutSubparts.Shapes(EyeShapeTypes.EyeShapeTypesCuboid).Add	              ' Add first cuboid    
	oNut_Subparts(1).ResetSizeBox()
	Utils.setPosition(oNut_Subparts(1), LocationNutX, LocationNutY, LocationNutZ, 1, 0)

	'this is to spin the nut
	If oNut_Subparts(1).Components(EyeShapeComponentTypes.EyeShapeCompPosAndAnchor).Count = 0 Then
		oNut = oNut_Subparts(1).Components(EyeShapeComponentTypes.EyeShapeCompPosAndAnchor).Add
	Else
		oNut = oNut_Subparts(1).Components(EyeShapeComponentTypes.EyeShapeCompPosAndAnchor).Item(1)
	End If
	oNut.Variable("Spinangle").Value = 0

	'create the 2D profile
	oPoint = oNut_Subparts(1).Components(EyeShapeComponentTypes.EyeShapeCompPoint).Add
	oPoint.SetStartPoint(0, 0)
	' Draws a triangle with its apex at the origin and its base at x = -dNutData2, spanning plus
	' and minus dNutAcrossFlats.
	oPoint.AddLineTo(-dNutData2, -dNutAcrossFlats)
	oPoint.AddLineTo(-dNutData2, dNutAcrossFlats)
	oPoint.AddLineTo(0, 0)
	oPoint.Closed = 1


	'this is the cube to spin 
	oNut_Subparts(2) = oNutSubparts.Shapes(EyeShapeTypes.EyeShapeTypesCuboid).Add	              ' Add second cuboid    
	oNut_Subparts(2).ResetSizeBox()
	' Same location as the first cuboid, but raised in Z by dNutData1, the height over which the
	' 25 degree widening in dHexHeight is measured.
	Utils.setPosition(oNut_Subparts(2), LocationNutX, LocationNutY, LocationNutZ + dNutData1, 1, 0)

	'this is to spin the nut
	If oNut_Subparts(2).Components(EyeShapeComponentTypes.EyeShapeCompPosAndAnchor).Count = 0 Then
		oNut = oNut_Subparts(2).Components(EyeShapeComponentTypes.EyeShapeCompPosAndAnchor).Add
	Else
		oNut = oNut_Subparts(2).Components(EyeShapeComponentTypes.EyeShapeCompPosAndAnchor).Item(1)
	End If
		oNut.Variable("Spinangle").Value = 0

	'create the 2D profile 
	oPoint = oNut_Subparts(2).Components(EyeShapeComponentTypes.EyeShapeCompPoint).Add
	oPoint.SetStartPoint(0, 0)
	oPoint.AddLineTo(-(dNutData2 + dNutData1 * Math.Tan(25 * PI / 180)), -dHexHeight)
	oPoint.AddLineTo(-(dNutData2 + dNutData1 * Math.Tan(25 * PI / 180)), dHexHeight)
	oPoint.AddLineTo(0, 0)
	oPoint.Closed = 1

	Dim i As Int16
	For i = 1 To 2
		' Runs only after both profiles exist, since it reaches Item(1) of each cuboid's point
		' component.
		oNut_Subparts(i).Components(EyeShapeComponentTypes.EyeShapeCompPoint).Item(1).SetMatchPoint(1, 1)
	Next

	' Update comes before ResetSizeBox so the size box is computed from the finished geometry.
	oShape.Update()			'Redraw the shape
	oShape.ResetSizeBox()		'Redraw the size Box 

End Sub

Public Sub CreateFlatHeadRiveted(ByRef objParent As Object, ByRef dblFlatWidth As Double, ByRef dblHeight As Double, _
		                            ByRef dblNominalSize As Double, ByRef dNutData1 As Double, _
		                            ByRef dNutData2 As Double, ByRef dNutData3 As Double, _
		                            ByRef dNutData4 As Double, ByRef dNutData5 As Double, _
		                            ByRef dblThreadsPerInch As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, _
		                            Optional ByRef intFinish As Int16 = 0)

	Dim oShape As Object = Shapes.Spin(objParent)
	oShape.Name = My.Resources.IDS_SN_FLATHEADRIVETED_NUT

	'Create the bounding Box 
	Dim oNutSubpart As Object
	If oShape.Components(EyeShapeComponentTypes.EyeShapeCompRectangles2D).Count = 0 Then
		oNutSubpart = oShape.Components(EyeShapeComponentTypes.EyeShapeCompRectangles2D).Add
	Else
		oNutSubpart = oShape.Components(EyeShapeComponentTypes.EyeShapeCompRectangles2D).Item(1)
	End If
	'Create the Solid 
	Dim oNutSubparts As Object
	If oShape.Components(EyeShapeComponentTypes.EyeShapeCompProfileSection).Count = 0 Then
		oNutSubparts = oShape.Components(EyeShapeComponentTypes.EyeShapeCompProfileSection).Add
	Else
		oNutSubparts = oShape.Components(EyeShapeComponentTypes.EyeShapeCompProfileSection).Item(1)
	End If
	Dim oProf As Object
	oProf = oNutSubparts.Profile
	'put the position back
	Shapes.SetPosition(oShape, tPosition)

	' Create 3D shape that follows the 2D Bounding box
	Dim oPoint As Object
	oPoint = oProf.Components(EyeShapeComponentTypes.EyeShapeCompPoint).Add

	oPoint.SetStartPoint(dNutData2 / 2, 0)

	oPoint.AddLineTo(dNutData2 / (2), dNutData3)
	' tan(PI/4) is 1, so this is a 45 degree chamfer. For example, dNutData2 = 1 and nominal size
	' 0.5 move the radius from 0.5 to 0.25 while y rises by 0.25.
	oPoint.AddLineTo(dblNominalSize / (2), dNutData3 + (dNutData2 - dblNominalSize) * Math.Tan(PI / 4) / 2)
	oPoint.AddLineTo(dblNominalSize / 2, dblHeight + dNutData4)
	oPoint.AddLineTo(dblFlatWidth / 2, dblHeight + dNutData4)
	oPoint.AddLineTo(dblFlatWidth / 2, dNutData4)
	oPoint.AddLineTo(dNutData1 / 2, dNutData4)
	oPoint.AddLineTo(dNutData1 / 2, 0)
	' Returning to the start point closes the outline.
	oPoint.AddLineTo(dNutData2 / 2, 0)
	' The fillet of radius dNutData5 is tied to point index 6, so inserting or removing an
	' AddLineTo above moves it to another corner.
	oPoint.AddFilletAt(6, dNutData5)

	Utils.SetSurfaceFinish(objParent, intFinish)

	' The unqualified call is a different routine from the Utils one above. It receives the thread
	' data, half the flat width twice, and a height of dNutData3 + 0.75 * nominal size, e.g. 0.2 +
	' 0.375 = 0.575 for a 0.5 nominal size.
	SetSurfaceFinish(oShape, dblThreadsPerInch, dblNominalSize, dblFlatWidth / 2, dblFlatWidth / 2, dNutData3 + 0.75 * dblNominalSize)

End Sub


End Module
