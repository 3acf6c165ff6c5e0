' Builds a lug-shaped ring as an extruded shape under the given parent object. It gets or creates
' the extrude's profile component, solid body component and sketch component, sets the anchor
' variables to zero and the body's thickness, and applies the orientation. It then derives the
' outline from the two diameters and the hole radius and draws one closed path, mirrored about the
' Y axis. Finally it updates the shape and resets its size box.
Option Strict Off
Option Explicit On

Imports DordaTra
Imports System.Math

Partial Module Rings

	Public Sub CreateLugExternal(ByRef objParent As Object, ByRef dblInsideDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblThickness As Double, ByRef dblHoleRadius As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
        Dim Extrude As Object = Shapes.Extrude(objParent)
        Extrude.Name = My.Resources.IDS_SN_LUG_EXTERNAL_RING
		
        'Create the Profile Components
		Dim ProfileComponents As Object
		Dim ProfileComponent As Object
		' This get-or-add pattern reuses the first existing component instead of adding another,
		' so running it on an extrude that already has components creates no duplicates.
		If Extrude.Components(CType(5, EyeShapeComponentTypes)).count = 0 Then
            'UPGRADE_WARNING: Couldn't resolve default property of object Extrude.Components(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ProfileComponents = Extrude.Components(CType(5, EyeShapeComponentTypes)).add
		Else
            'UPGRADE_WARNING: Couldn't resolve default property of object Extrude.Components(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ProfileComponents = Extrude.Components(CType(5, EyeShapeComponentTypes)).item(1)
		End If
		
        'Set the positioning variables
        ProfileComponents.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = 0
        ProfileComponents.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = 0
        ProfileComponents.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = 0
		
        'Create the SolidBodyFeatureComponents
		Dim ExtBodyComponents As Object
		Dim ExtBodyComponent As Object
		If Extrude.Components(CType(14, EyeShapeComponentTypes)).Count = 0 Then
			ExtBodyComponents = Extrude.Components(CType(14, EyeShapeComponentTypes)).add
		Else
			ExtBodyComponents = Extrude.Components(CType(14, EyeShapeComponentTypes)).item(1)
		End If
		
		' The thickness goes into variable 55 of the solid body component. The remaining inputs
		' only shape the sketch outline.
		ExtBodyComponents.Variable(CType(55, EyeSolidComponentVariables)).Value = dblThickness
		
		'Create the ProfileSketch Dispatch
		Dim objProfileSketch As Object
		
		If Extrude.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
			ExtBodyComponent = Extrude.Components(CType(15, EyeShapeComponentTypes)).add
		Else
			ExtBodyComponent = Extrude.Components(CType(15, EyeShapeComponentTypes)).item(1)
		End If
		
		' The outline drawn further down goes into this Profile of the type 15 component.
		objProfileSketch = ExtBodyComponent.Profile
        'Set the external surface of the shape and give it a name
		Shapes.SetPosition(Extrude, tPosition)
		
		Dim TubeDiameter As Double
		Dim TubeRadius As Double
		Dim EarDiameter As Double
		Dim InsideCurveStartX As Double
		Dim InsideCurveStartY As Double
		Dim InsideCurveRadius As Double
		Dim InsideCurveEndX As Double
		Dim InsideCurveEndY As Double
		Dim OutsideCurveStartX As Double
		Dim OutsideCurveStartY As Double
		Dim OutsideCurveRadius As Double
		Dim OutsideCurveEndX As Double
		Dim OutsideCurveEndY As Double
		Dim PinDiameter As Double
		Dim EarRadius As Double
		
		' Worked example with OD 100, ID 60 and hole radius 5: TubeRadius is 10, InsideCurveStartX
		' is -5, TubeDiameter is 40 and EarDiameter is (40 - 10) / 2 = 15.
		TubeRadius = (dblOutsideDiameter - dblInsideDiameter) / 4
		InsideCurveStartX = -(TubeRadius / 2)
		TubeDiameter = (dblOutsideDiameter - dblInsideDiameter)
		
		EarDiameter = (TubeDiameter - (dblHoleRadius * 2)) / 2
		' create outer eye outline
        InsideCurveEndY = -Pow(Pow(dblInsideDiameter / 2, 2) - Pow(InsideCurveStartX / 2, 2), 1 / 2)
        InsideCurveStartY = InsideCurveEndY - TubeDiameter
        OutsideCurveStartY = -Pow(Pow(((dblOutsideDiameter + EarDiameter) / 2), 2) - Pow(InsideCurveEndY, 2), 1 / 2)
		OutsideCurveEndY = InsideCurveEndY
		' The denominator has the sign of InsideCurveStartX, which is negative for positive
		' diameters. Example: 59.90 / -10 ≈ -5.99. In the same way, OutsideCurveRadius ≈ 79.90 /
		' -98.24 ≈ -0.81.
		InsideCurveRadius = ((dblInsideDiameter / 2) + Abs(InsideCurveEndY)) / (2 * InsideCurveStartX)
		OutsideCurveRadius = ((dblOutsideDiameter / 2) + Abs(OutsideCurveEndY)) / (2 * OutsideCurveStartY)

        'UPGRADE_WARNING: Couldn't resolve default property of object objProfileSketch.Components. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        With objProfileSketch.Components(CType(3, EyeShapeComponentTypes)).Add
            ' The path runs down the left side at x = InsideCurveStartX, crosses the bottom
            ' through the outer arcs and climbs the right side at x = -InsideCurveStartX. The last
            ' arc ends at this start point, which closes the profile.
            .SetStartPoint(InsideCurveStartX, InsideCurveEndY)
            .AddLineTo(InsideCurveStartX, InsideCurveEndY - EarDiameter)
            .AddArcTo(InsideCurveStartX, InsideCurveStartY + EarDiameter, -0.5)
            .AddLineTo(InsideCurveStartX, InsideCurveStartY)
            .AddLineTo(InsideCurveStartX - (TubeDiameter / 2), InsideCurveStartY)
            .AddArcTo(OutsideCurveStartY, OutsideCurveEndY, -0.05)
            ' This arc joins the two mirrored points at ±OutsideCurveStartY using the negated
            ' radius. The arcs beside it use fixed third arguments of -0.05 and -0.5.
            .AddArcTo(-OutsideCurveStartY, OutsideCurveEndY, -OutsideCurveRadius)
            .AddArcTo(-InsideCurveStartX + TubeDiameter / 2, InsideCurveStartY, -0.05)
            .AddLineTo(-InsideCurveStartX, InsideCurveStartY)
            .AddLineTo(-InsideCurveStartX, InsideCurveStartY + EarDiameter)
            .AddArcTo(-InsideCurveStartX, InsideCurveEndY - EarDiameter, -0.5)
            .AddLineTo(-InsideCurveStartX, InsideCurveEndY)
            .AddArcTo(InsideCurveStartX, InsideCurveEndY, InsideCurveRadius)
        End With
		
		' Update runs only after the whole outline has been drawn, and the size box is reset after
		' that.
		Extrude.Update()
		Extrude.ResetSizeBox()
	End Sub
	
End Module
