' Builds bolt-head solids by revolving closed 2D outlines. Each builder gets a spin shape from
' Shapes.Spin under the parent and names it. It reuses the spin's first profile component or adds
' one, positions the spin, and traces the outline on a line component before calling Update and
' ResetSizeBox. The composite hex builders call CreateHex first and then add a sink, slot, holes
' or flange at the same orientation, reading some sizes from the shared UIHelper.m_BoltData. The
' typHeadData results give callers the head diameter and a top position.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DordaTra

Partial Module Heads

	''' <summary>
	''' Traces the outline from the axis out to the body radius at the base, then tapers to the head
	''' radius at dblHeight. It adds a fixed 0.065 band and returns along the axis. For example,
	''' body 10, head 16 and height 4 give (0,0),(5,0),(8,4),(8,4.065),(0,4.065),(0,0). The returned
	''' top position is a plain copy of tPosition.
	''' </summary>
	Public Function CreatePlain(ByVal objParent As Object, ByVal dblHeight As Double, ByVal dblBodyDiameter As Double, ByVal dblAngle As Double, ByRef tPosition As typShapeOrientation, ByVal dblHeadDia As Double) As typHeadData

		Dim objSpin As Object
		Dim objProfile As Object
		Dim objLine1 As Object
		Dim typPosition As typShapeOrientation
		Dim dblRadius As Double

		objSpin = Shapes.Spin(objParent)
		objSpin.Name = My.Resources.IDS_SN_PLAIN_HEAD
		' Taking Item(1) when a profile already exists keeps the spin to one profile; the lines
		' are then drawn on that component's Profile sub-object.
		If objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Count = 0 Then
			objProfile = objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Add
		Else
			objProfile = objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Item(1)
		End If

		objProfile = objProfile.Profile
		SetPositionsEqual(typPosition, tPosition)
		typPosition.dblZpos = tPosition.dblZpos
		Shapes.SetPosition(objSpin, typPosition)

		objLine1 = objProfile.Components(EyeShapeComponentTypes.EyeShapeLineComponent2D).Add
		objLine1.SetStartPoint(0, 0)
		objLine1.AddLineTo(dblBodyDiameter / 2.0, 0)
		objLine1.AddLineTo(dblHeadDia / 2.0, dblHeight)
		objLine1.AddLineTo(dblHeadDia / 2.0, dblHeight + 0.065)
		objLine1.AddLineTo(0, dblHeight + 0.065)
		objLine1.AddLineTo(0, 0)

		' Called only once the outline is closed, so the spin is rebuilt from the complete profile
		' and its size box matches the new solid.
		objSpin.Update()
		objSpin.ResetSizeBox()

		CreatePlain.dblHeadDiameter = dblHeadDia 'Diameter of Circle

		SetPositionsEqual(CreatePlain.tPositionAtTop, tPosition)


	End Function

	''' <summary>
	''' CreateGBOval passes the half diameter and (head height minus cylinder height), so diameter
	''' 20, head 6 and cylinder 2 give an inner end radius of 10 - 4 = 6.
	''' </summary>
	Public Function GetRadiusOfOval(ByVal dblRadius As Double, ByVal dblHeadHeight As Double)

		GetRadiusOfOval = dblRadius - dblHeadHeight

	End Function

	''' <summary>
	''' The spin is raised by head height plus side height, and the outline is drawn downward in
	''' negative Y. Its lowest edge at -(side + head) therefore lands on the caller's Z. The outline
	''' runs as an arc from the axis to the rim, then straight down by the cylinder height, then in
	''' to the inner radius, then back to the axis.
	''' </summary>
	Public Function CreateGBOval(ByVal objParent As Object, ByVal dblDiameter As Double, ByVal dblHeadHeight As Double, ByVal dblSideHeight As Double, ByVal dblBaseDiameter As Double, ByVal dblArcRad As Double, ByVal dblHeightOfCylinder As Double, ByRef tPosition As typShapeOrientation) As typHeadData
		Dim objSpin As Object
		Dim objProfile As Object
		Dim objLine1 As Object
		Dim dblEndPt1Inner As Double
		Dim dblAngle As Double
		Dim dblRatio As Double

		Dim typPosition As typShapeOrientation

		objSpin = Shapes.Spin(objParent)
		objSpin.Name = My.Resources.IDS_SN_OVAL_HEAD
		If objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Count = 0 Then
			objProfile = objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Add
		Else
			objProfile = objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Item(1)
		End If

		objProfile = objProfile.Profile
		SetPositionsEqual(typPosition, tPosition)
		typPosition.dblZpos = typPosition.dblZpos + dblHeadHeight + dblSideHeight
		Shapes.SetPosition(objSpin, typPosition)

		objLine1 = objProfile.Components(EyeShapeComponentTypes.EyeShapeLineComponent2D).Add
		dblEndPt1Inner = CDbl(GetRadiusOfOval(dblDiameter / 2, dblHeadHeight - dblHeightOfCylinder))

		' Converts the arctangent to degrees. For example, diameter 20, arc radius 15 and side
		' height 5 give atan(10 / 10) = 45; that angle and the arc radius produce the ratio that
		' AddArcTo uses for the arc.
		dblAngle = System.Math.Atan(dblDiameter / (2 * (dblArcRad - dblSideHeight))) * 180 / 3.14159265358979

		dblRatio = GetEllipticalRatioFromAngle(dblAngle, dblArcRad)


		objLine1.SetStartPoint(0, 0)
		objLine1.AddArcTo(dblDiameter / 2, -dblSideHeight, dblRatio)
		objLine1.AddLineTo(dblDiameter / 2, -dblSideHeight - dblHeightOfCylinder)
		objLine1.AddLineTo(dblEndPt1Inner, -(dblSideHeight + dblHeadHeight))
		objLine1.AddLineTo(0, -(dblSideHeight + dblHeadHeight))
		objLine1.AddLineTo(0, 0)

		objSpin.Update()
		objSpin.ResetSizeBox()

		CreateGBOval.dblHeadDiameter = dblDiameter

		SetPositionsEqual(CreateGBOval.tPositionAtTop, tPosition)
		' The top position is the caller's position moved up by 1.02 times the side height.
		CreateGBOval.tPositionAtTop.dblZpos = CreateGBOval.tPositionAtTop.dblZpos + (dblSideHeight * 1.02)

	End Function

	''' <summary>
	''' Draws a ring-shaped outline that never touches the axis. It starts at half the flat width
	''' and drops to a depth of dblWrenchY plus the wrenching height. It then slants out to half the
	''' wrenching width at -dblWrenchingHeight, rises to 0 and closes.
	''' </summary>
	Public Sub AddFlange(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeight As Double, ByVal dblWrenchingWidth As Double, ByVal dblWrenchingHeight As Double, ByRef tPosition As typShapeOrientation)

		Dim objSpin As Object
		Dim objProfile As Object
		Dim objLine1 As Object
		Dim dblX As Double
		Dim dblWrenchY As Double
		Dim dblAngle As Double

		objSpin = Shapes.Spin(objParent)
		objSpin.Name = My.Resources.IDS_SN_HEX_FLANGE
		If objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Count = 0 Then
			objProfile = objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Add
		Else
			objProfile = objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Item(1)
		End If

		objProfile = objProfile.Profile
		Shapes.SetPosition(objSpin, tPosition)
		objLine1 = objProfile.Components(EyeShapeComponentTypes.EyeShapeLineComponent2D).Add
		dblX = dblFlatWidth / 2
		dblAngle = 0.43633231299858194
		' The slant's extra depth is half the width difference times the tangent of the fixed
		' angle, so for a given angle the slope stays constant and only its length changes with
		' the widths.
		dblWrenchY = ((dblWrenchingWidth - dblFlatWidth) / 2) * System.Math.Tan(dblAngle)

		objLine1.SetStartPoint(dblX, 0)
		objLine1.AddLineTo(dblX, -(dblWrenchY + dblWrenchingHeight))
		objLine1.AddLineTo(dblWrenchingWidth / 2, -dblWrenchingHeight)
		objLine1.AddLineTo(dblWrenchingWidth / 2, 0)
		objLine1.AddLineTo(dblX, 0)

		objSpin.Update()
		objSpin.ResetSizeBox()

	End Sub

	''' <summary>
	''' The round sink radius is 20% of the head height, so a head height of 5 gives 1; the sink is
	''' placed at the same tPosition as the hex.
	''' </summary>
	Public Function CreateHexRoundSink(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation)
		Dim dblFinalRadius As Double

		Dim typHeadData As typHeadData

		typHeadData = CreateHex(objParent, dblFlatWidth, dblHeadHeight, tPosition, True)
		dblFinalRadius = dblHeadHeight * 0.2
		Call CreateRoundSink(objParent, dblFlatWidth, dblHeadHeight, dblFinalRadius, tPosition)

	End Function

	''' <summary>
	''' The slot length and diameter come from UIHelper.m_BoltData rather than parameters, so that
	''' data must be filled before this is called; the hex's head data is what gets returned.
	''' </summary>
	Public Function CreateHexSlotSink(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation) As typHeadData

		Dim typHeadData As typHeadData
		Dim typPosition As typShapeOrientation
		Dim dblHoleLen As Double
		Dim dblHoleDia As Double

		typHeadData = CreateHex(objParent, dblFlatWidth, dblHeadHeight, tPosition, True)
		CreateHexSlotSink = typHeadData
		dblHoleLen = UIHelper.m_BoltData.m_HoleLen
		dblHoleDia = UIHelper.m_BoltData.m_HoleDia

		' Move slot on to head of counterbore
		SetPositionsEqual(typPosition, tPosition)
		typPosition.dblZpos = typPosition.dblZpos + dblHeadHeight
		Call CreateSlot(objParent, dblHoleLen, dblHoleDia, dblFlatWidth, typPosition)
	End Function

	''' <summary>
	''' The two holes use the same tPosition as the hex, with no height offset here.
	''' </summary>
	Public Function CreateHexTwoHole(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation)

		Dim typHeadData As typHeadData

		typHeadData = CreateHex(objParent, dblFlatWidth, dblHeadHeight, tPosition, True)
		Call CreateTwoHoleOnHead(objParent, tPosition)

	End Function

	''' <summary>
	''' Builds the hex, then a flange whose height is the head height minus (m_DiaMid plus
	''' dblCrstsm). The flange edge thickness and diameter come from m_BoltData.m_HoleLen and
	''' m_HoleDia. Finally a round sink is added whose radius reuses dblCrstsm.
	''' </summary>
	Public Function CreateHexFlangeRoundSink(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation)

		Dim typHeadData As typHeadData
		Dim dblFlangeEdgeDiameter As Double
		Dim dblFlangeHeight As Double
		Dim dblFlangeEdgeThickness As Double
		Dim dblFinalRadius As Double
		Dim dblCrstsm As Double
		Dim dblCosTApothem As Double

		typHeadData = CreateHex(objParent, dblFlatWidth, dblHeadHeight, tPosition, True)

		'#1353
		dblCosTApothem = (1 / System.Math.Cos(0.5235987755982984)) - 1
		' dblCrstsm is (1 / cos(a) - 1) times half the flat width times tan(a) for the fixed angle
		' a, so it scales linearly with the flat width.
		dblCrstsm = dblCosTApothem * (dblFlatWidth / 2) * System.Math.Tan(0.5235987755982984)
		dblFlangeHeight = dblHeadHeight - (UIHelper.m_BoltData.m_DiaMid + dblCrstsm)
		dblFlangeEdgeThickness = UIHelper.m_BoltData.m_HoleLen
		dblFlangeEdgeDiameter = UIHelper.m_BoltData.m_HoleDia
		Call CreateFlange(objParent, dblFlatWidth, dblHeadHeight, dblFlangeEdgeDiameter, dblFlangeHeight, dblFlangeEdgeThickness, tPosition)

		dblFinalRadius = dblCrstsm
		Call CreateRoundSink(objParent, dblFlatWidth, dblHeadHeight, dblFinalRadius, tPosition)

	End Function

	''' <summary>
	''' The outline goes up the axis to the flange height and out to half the flat width, then
	''' slants to half the edge diameter at the edge thickness, drops to the base and closes. For
	''' example, flat width 10, edge diameter 14, height 3 and thickness 1 give
	''' (0,0),(0,3),(5,3),(7,1),(7,0),(0,0).
	''' </summary>
	Public Function CreateFlange(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblFlangeEdgeDiameter As Double, ByVal dblFlangeHeight As Double, ByVal dblFlangeEdgeThickness As Double, ByRef tPosition As typShapeOrientation)
		Dim objProfile As Object
		Dim objLine1 As Object

		Dim objSpin As Object = Shapes.Spin(objParent)
		objSpin.Name = My.Resources.IDS_SN_FLANGE_SHAPE
		If objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Count = 0 Then
			objProfile = objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Add
		Else
			objProfile = objSpin.Components(EyeShapeComponentTypes.EyeShapeProfileComponent).Item(1)
		End If

		objProfile = objProfile.Profile
		Shapes.SetPosition(objSpin, tPosition)
		objLine1 = objProfile.Components(EyeShapeComponentTypes.EyeShapeLineComponent2D).Add
		objLine1.SetStartPoint(0, 0)
		objLine1.AddLineTo(0, dblFlangeHeight)
		objLine1.AddLineTo(dblFlatWidth / 2, dblFlangeHeight)
		objLine1.AddLineTo(dblFlangeEdgeDiameter / 2, dblFlangeEdgeThickness)
		objLine1.AddLineTo(dblFlangeEdgeDiameter / 2, 0)
		objLine1.AddLineTo(0, 0)

		objSpin.Update()
		objSpin.ResetSizeBox()

	End Function

End Module
