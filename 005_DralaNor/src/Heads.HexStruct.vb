' Builds fastener head solids inside a parent shape and returns each head's diameter and an
' orientation moved up to the head's top. Each builder gets a shape from Extrude or Spin, reuses
' the first existing component of a kind or adds one, applies the caller's orientation with
' Shapes.SetPosition, draws a profile, then calls Update and ResetSizeBox. The spun heads draw a
' closed half-section starting on the axis at (0,0), so revolving it gives the full head.
' CreateHexStruct builds a lower extruded part and hands the remaining height to CreateHex, which
' stacks the hex on top. Module-level bolt and screw data are read as shared inputs.
Imports System.Math
Imports DralaNor.Shapes
Imports ICAOCommon
Imports DordaTra

Partial Module Heads
    ''' <summary>
    ''' The result comes entirely from CreateHex. For example, a head height of 10 with m_HoleDia 3
    ''' starts the hex at Z + 3 with a height of 7.
    ''' </summary>
    Public Function CreateHexStruct(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation) As typHeadData
        Dim usUnit As New UnitUtils

        Dim objHeadCombined As Object = Extrude(objParent)
        objHeadCombined.Name = My.Resources.IDS_SN_HEX_STRUCT_SHAPE

        '' Option[Screw],使用盲孔拉伸法创建头腔
        Dim objProfile01 As Object
        ' Reusing Item(1) when a component already exists keeps the shape at one component of each
        ' kind, and the profile is then pinned to the origin.
        If objHeadCombined.Components(EyeShapeComponentTypes.eyeProfileComponent).Count = 0 Then
            objProfile01 = objHeadCombined.Components(EyeShapeComponentTypes.eyeProfileComponent).Add
        Else
            objProfile01 = objHeadCombined.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1)
        End If

        '定位属性
        objProfile01.Variable(EyePositionAndAnchorComponentVariables.eyePositionX).Value = 0
        objProfile01.Variable(EyePositionAndAnchorComponentVariables.eyePositionY).Value = 0
        objProfile01.Variable(EyePositionAndAnchorComponentVariables.eyePositionZ).Value = 0

        Dim objCircle As Object

        If objHeadCombined.Components(EyeShapeComponentTypes.eyeCircleArcComponent).Count = 0 Then
            objCircle = objHeadCombined.Components(EyeShapeComponentTypes.eyeCircleArcComponent).Add
        Else
            objCircle = objHeadCombined.Components(EyeShapeComponentTypes.eyeCircleArcComponent).Item(1)
        End If

        Dim dblHeadDia As Double
        ' This hole diameter sets the circle size and is also the Z offset and height reduction
        ' applied to the hex below.
        dblHeadDia = m_BoltData.m_HoleDia

        objCircle.Variable(EyeSolidComponentVariables.eyeSolidDiameter).Value = dblHeadDia

        '' Option[Screw],使用拉伸法创建六角螺钉结构
        Dim objStructShapeProfile01 As Object
        If objHeadCombined.Components(EyeShapeComponentTypes.eyePolyLineComponent).Count = 0 Then
            objStructShapeProfile01 = objHeadCombined.Components(EyeShapeComponentTypes.eyePolyLineComponent).Add
        Else
            objStructShapeProfile01 = objHeadCombined.Components(EyeShapeComponentTypes.eyePolyLineComponent).Item(1)
        End If

        Dim objPolyline As Object = objStructShapeProfile01.Profile

        ' In every builder, the orientation is applied after the components are prepared and
        ' before the profile is drawn.
        Shapes.SetPosition(objHeadCombined, tPosition)

        Dim objEllipsePart As Object
        objEllipsePart = objPolyline.Components(EyeShapeComponentTypes.eyeLineComponent).Add
        objEllipsePart.SetStartPoint(0, 0)
        ' The ellipse is centred on the profile origin, with a size of half of m_DiaMid.
        objEllipsePart.AddEllipse(0, 0, m_BoltData.m_DiaMid / 2)
        objHeadCombined.Update()
        objHeadCombined.ResetSizeBox()
        Dim tHexPosition As typShapeOrientation

        ' Only tHexPosition's Z is changed here; the caller's tPosition is left as passed.
        SetPositionsEqual(tHexPosition, tPosition)
        tHexPosition.dblZpos = tPosition.dblZpos + dblHeadDia
        ' If dblHeadHeight is smaller than m_HoleDia, the height passed to CreateHex is zero or
        ' negative.
        CreateHexStruct = CreateHex(objParent, dblFlatWidth, dblHeadHeight - dblHeadDia, tHexPosition, True)
    End Function
	
	''' <summary>
	''' Spins a rectangle to make a plain cylinder head. For a diameter of 8 and a height of 5, the
	''' profile is (0,0), (0,5), (4,5), (4,0) and back to (0,0).
	''' </summary>
	Public Function CreateCheese(ByVal objParent As Object, ByVal dblDiameter As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation) As typHeadData
		Dim objHeadShape As Object
		Dim objSection As Object
		Dim objProfile As Object

        objHeadShape = Spin(objParent)
		objHeadShape.Name = My.Resources.IDS_SN_CHEESE_HEAD

		If objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Count = 0 Then
			objSection = objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Add
		Else
			objSection = objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Item(1)
		End If
		objProfile = objSection.Profile

		'=========================================================================
        If (m_PartType = 1) Then
            If (m_ScrewData.m_BodyType = 5) Then
            End If
        End If


		Shapes.SetPosition(objHeadShape, tPosition)
		
        Dim objCylinder As Object
		objCylinder = objProfile.Components(EyeShapeComponentTypes.eyeLineComponent).Add
		
		objCylinder.SetStartPoint(0, 0)
		objCylinder.AddLineTo(0, dblHeadHeight)
		objCylinder.AddLineTo(dblDiameter / 2, dblHeadHeight)
        objCylinder.AddLineTo(dblDiameter / 2, 0)
		objCylinder.AddLineTo(0, 0)
		
		objHeadShape.Update()
		objHeadShape.ResetSizeBox()
        ''计算CheeseHead自身高度和大小
		CreateCheese.dblHeadDiameter = dblDiameter
		SetPositionsEqual(CreateCheese.tPositionAtTop, tPosition)
		' The top orientation is the base orientation raised by the full head height.
		CreateCheese.tPositionAtTop.dblZpos = CreateCheese.tPositionAtTop.dblZpos + dblHeadHeight

		' When the part type is 1 and the body type is 5, Z is raised again by the height minus
		' m_SlotDepth. For example, base 0, height 5 and slot depth 1 give 5 + 4 = 9.
		If (m_PartType = 1) And (m_ScrewData.m_BodyType = 5) Then
            ''十字槽螺钉的头腔和头应已经画好
            CreateCheese.tPositionAtTop.dblZpos = CreateCheese.tPositionAtTop.dblZpos + dblHeadHeight - m_ScrewData.m_SlotDepth
		End If
		
        ' InStr returns a position greater than 0 only when the spec name contains that text. The
        ' top Z is then lowered by one head height, and this can combine with the adjustment
        ' above.
        If ((m_PartType = 1) And (InStr(m_ScrewData.m_SpecName, "Ê®×Ö²Û") > 0)) Then
            CreateCheese.tPositionAtTop.dblZpos = CreateCheese.tPositionAtTop.dblZpos - dblHeadHeight
        End If

    End Function

	''' <summary>
	''' Spins a cylinder with a domed top. The centre reaches dblHeadHeight, and the rim drops to
	''' dblSideHeight.
	''' </summary>
	Public Function CreateFillister(ByVal objParent As Object, ByVal dblDiameter As Double, ByVal dblHeadHeight As Double, ByVal dblSideHeight As Double, ByRef tPosition As typShapeOrientation) As typHeadData
		Dim objHeadShape As Object
		Dim objSection As Object
		Dim objProfile As Object

        objHeadShape = Spin(objParent)
        objHeadShape.Name = My.Resources.IDS_SN_FILLISTER_HEAD
		
		If objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Count = 0 Then
			objSection = objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Add
		Else
			objSection = objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Item(1)
		End If
		objProfile = objSection.Profile


		Shapes.SetPosition(objHeadShape, tPosition)
        Dim objCylinder As Object
		objCylinder = objProfile.Components(EyeShapeComponentTypes.eyeLineComponent).Add
        Dim dblArcSideRatio As Double


		' The arc ratio comes from the dome rise and the head radius. For a diameter of 10, a
		' height of 6 and a side height of 4, the arguments are 2 and 5.
		dblArcSideRatio = GetEllipticalRatio(dblHeadHeight - dblSideHeight, (dblDiameter / 2))
		
		objCylinder.SetStartPoint(0, 0)
		objCylinder.AddLineTo(0, dblHeadHeight)
		' The arc runs from the top of the axis (0, height) down to the rim at (radius, side
		' height). The rim line and the bottom line then close the section.
		objCylinder.AddArcTo(dblDiameter / 2, dblSideHeight, dblArcSideRatio)
		
		objCylinder.AddLineTo(dblDiameter / 2, 0)
		
		objCylinder.AddLineTo(0, 0)
		
		objHeadShape.Update()
		objHeadShape.ResetSizeBox()
        ''计算Fillister Head自身高度和大小
		CreateFillister.dblHeadDiameter = dblDiameter
		SetPositionsEqual(CreateFillister.tPositionAtTop, tPosition)
		CreateFillister.tPositionAtTop.dblZpos = CreateFillister.tPositionAtTop.dblZpos + dblHeadHeight

    End Function

	''' <summary>
	''' Spins a flat-topped head whose outer top edge is rounded by dblHeadRadius.
	''' </summary>
	Public Function CreatePan(ByVal objParent As Object, ByVal dblDiameter As Double, ByVal dblHeadHeight As Double, ByVal dblHeadRadius As Double, ByRef tPosition As typShapeOrientation) As typHeadData
		Dim objHeadShape As Object
		Dim objSection As Object
		Dim objProfile As Object

        objHeadShape = Spin(objParent)
        objHeadShape.Name = My.Resources.IDS_SN_PAN_HEAD

		If objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Count = 0 Then
			objSection = objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Add
		Else
			objSection = objHeadShape.Components(EyeShapeComponentTypes.eyePolyLineComponent).Item(1)
		End If
		objProfile = objSection.Profile

		
		Shapes.SetPosition(objHeadShape, tPosition)
		
		Dim objCylinder As Object
		Dim dblArcSideRatio As Double
		objCylinder = objProfile.Components(EyeShapeComponentTypes.eyeLineComponent).Add
		' Passing the same value twice gives the ratio for a corner of equal rise and run.
		dblArcSideRatio = GetEllipticalRatio(dblHeadRadius, dblHeadRadius)
		
		objCylinder.SetStartPoint(0, 0)
		objCylinder.AddLineTo(0, dblHeadHeight)
		' For a diameter of 10, a height of 4 and a radius of 1, the top runs to (4,4), the arc
		' goes to (5,3), then the rim drops to (5,0).
		objCylinder.AddLineTo(dblDiameter / 2 - dblHeadRadius, dblHeadHeight)
		objCylinder.AddArcTo(dblDiameter / 2, dblHeadHeight - dblHeadRadius, dblArcSideRatio)
		objCylinder.AddLineTo(dblDiameter / 2, 0)
		objCylinder.AddLineTo(0, 0)
		
		objHeadShape.Update()
		objHeadShape.ResetSizeBox()
        ''计算PanHead自身高度和大小
		CreatePan.dblHeadDiameter = dblDiameter
		SetPositionsEqual(CreatePan.tPositionAtTop, tPosition)
		' As with the other spun heads, the top Z equals the base Z plus dblHeadHeight.
		CreatePan.tPositionAtTop.dblZpos = CreatePan.tPositionAtTop.dblZpos + dblHeadHeight
    End Function
End Module
