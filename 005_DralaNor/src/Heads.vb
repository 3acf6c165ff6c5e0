' Builds hexagonal heads as shapes under a given parent: a plain hexagonal prism, a hex standing
' on a round washer, and a hex standing on a spun flange. Each builder gets a shape from Shapes
' and fills its components. Where a component is needed, the builder reuses the first one or adds
' one. It then draws a closed outline in the sketch and calls Update and ResetSizeBox.
' CreateHexWasher and CreateHexFlange build their base first, then call CreateHex and pass back
' its typHeadData unchanged. CreateHex hands the top of the prism to CreateHeadReshaping and
' reports the across-corners diameter and the top position.
Partial Module Heads

    '****************************************************************************************************************************
    '*** Create Hex Head                                                                                                      ***
    '****************************************************************************************************************************
    Public Function CreateHex(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation, Optional ByVal blnIsMember As Boolean = False) As typHeadData
        ' Despite its name, dblCirDiam holds the corner radius of the hexagon, which is half the
        ' across-corners width.
        Dim objTmpExt As Object, objTmpCylProfile As Object, objTmpSketch As Object, objHeadExt As Object, objTmpCylinder As Object, objTmpCirProfile As Object, dblCirDiam As Double
        Dim tOrientation As typShapeOrientation
        Dim tHeadData As typHeadData
        objHeadExt = Shapes.Extrude(objParent)
        objHeadExt.Name = My.Resources.IDS_SN_HEX_HEAD
        ' Each component is taken as Item(1) when the new extrude already has one and is added
        ' otherwise, so either case works. The anchor origin is then zeroed before the shape is
        ' placed with tPosition.
        If objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPositionAndAnchor).Count = 0 Then
            objTmpCylinder = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPositionAndAnchor).Add() 'Set start point
        Else
            objTmpCylinder = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPositionAndAnchor).Item(1)
        End If
        objTmpCylinder.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorOriginX).Value = 0
        objTmpCylinder.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorOriginY).Value = 0
        objTmpCylinder.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorOriginZ).Value = 0

        If objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentSolidGeometry).Count = 0 Then
            objTmpExt = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentSolidGeometry).Add() 'Set start point
        Else
            objTmpExt = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentSolidGeometry).Item(1)
        End If
        ' The extrusion length is the head height, the same amount by which the top position is
        ' advanced below.
        objTmpExt.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrusionLength).Value = dblHeadHeight
        If objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Count = 0 Then
            objTmpCylProfile = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Add()
        Else
            objTmpCylProfile = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Item(1)
        End If
        objTmpSketch = objTmpCylProfile.Profile
        Shapes.SetPosition(objHeadExt, tPosition)
        objTmpCirProfile = objTmpSketch.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()
        ' The corner radius comes from the flat width: half the flat width divided by cos 30
        ' degrees. For example, a flat width of 10 gives 5 / 0.8660 = 5.7735, so the
        ' across-corners diameter is 11.547.
        dblCirDiam = 1 / Math.Cos(Math.PI / 6) * (dblFlatWidth / 2)

        ' The six corners are traced clockwise from the top corner (0, r) and closed back on it.
        ' The side corners sit at x = ±r·cos30, which equals ±flatwidth/2. For width 10 they lie
        ' at (5, 2.887) and (5, -2.887), so the vertical edges are flats 10 apart.
        objTmpCirProfile.SetStartPoint(0, dblCirDiam)
        objTmpCirProfile.AddLineTo(dblCirDiam * Math.Cos(Math.PI / 6), dblCirDiam * Math.Sin(Math.PI / 6))
        objTmpCirProfile.AddLineTo(dblCirDiam * Math.Cos(Math.PI / 6), -(dblCirDiam * Math.Sin(Math.PI / 6)))
        objTmpCirProfile.AddLineTo(0, -dblCirDiam)
        objTmpCirProfile.AddLineTo(-(dblCirDiam * Math.Cos(Math.PI / 6)), -(dblCirDiam * Math.Sin(Math.PI / 6)))
        objTmpCirProfile.AddLineTo(-(dblCirDiam * Math.Cos(Math.PI / 6)), dblCirDiam * Math.Sin(Math.PI / 6))
        objTmpCirProfile.AddLineTo(0, dblCirDiam)

        ' Update is called only after the outline is closed, and ResetSizeBox comes after Update,
        ' so the size box is recomputed from the finished prism.
        objHeadExt.Update()
        objHeadExt.ResetSizeBox()
        ' The top position is built on the local tOrientation, so the Z advance by the head height
        ' is not written into tPosition. The reshaping at the top receives the flat width, the
        ' across-corners diameter and 30.
        SetPositionsEqual(tOrientation, tPosition)
        tOrientation.dblZpos = tOrientation.dblZpos + dblHeadHeight  'Advance Z of cylinder
        CreateHeadReshaping(objParent, dblFlatWidth, dblCirDiam * 2, 30, tOrientation)

        ' The reported diameter is across the corners, not across the flats; a width of 10 gives
        ' 11.547.
        tHeadData.dblHeadDiameter = dblCirDiam * 2
        SetPositionsEqual(tHeadData.tPositionAtTop, tOrientation)
        CreateHex = tHeadData
    End Function

    '****************************************************************************************************************************
    '*** Create Hex Washer Head                                                                                               ***
    '****************************************************************************************************************************
    Public Function CreateHexWasher(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblWasherDiameter As Double, ByVal dblWasherHeight As Double, ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objTmpExt As Object, objTmpCylProfile As Object, objTmpSketch As Object, objHeadExt As Object, objTmpCylinder As Object, objTmpCirProfile As Object
        Dim tOrientation As typShapeOrientation, tHeadData As typHeadData

        objHeadExt = Shapes.Extrude(objParent)
        objHeadExt.Name = My.Resources.IDS_SN_HEX_WASHER
        If objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPositionAndAnchor).Count = 0 Then
            objTmpCylinder = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPositionAndAnchor).Add() 'Set start point
        Else
            objTmpCylinder = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPositionAndAnchor).Item(1)
        End If
        objTmpCylinder.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorOriginX).Value = 0
        objTmpCylinder.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorOriginY).Value = 0
        objTmpCylinder.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorOriginZ).Value = 0

        If objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentSolidGeometry).Count = 0 Then
            objTmpExt = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentSolidGeometry).Add() 'Set start point
        Else
            objTmpExt = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentSolidGeometry).Item(1)
        End If
        ' The washer is extruded by dblWasherHeight, while dblHeadHeight is only passed on to
        ' CreateHex for the hex above it.
        objTmpExt.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrusionLength).Value = dblWasherHeight
        If objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Count = 0 Then
            objTmpCylProfile = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Add()
        Else
            objTmpCylProfile = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Item(1)
        End If
        objTmpSketch = objTmpCylProfile.Profile
        Shapes.SetPosition(objHeadExt, tPosition)
        objTmpCirProfile = objTmpSketch.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()
        'Create circular washer
        objTmpCirProfile.SetStartPoint(0, 0)
        ' A single circle of radius dblWasherDiameter/2 centred on the origin forms the washer
        ' outline; a diameter of 15 gives a radius of 7.5.
        objTmpCirProfile.AddEllipse(0, 0, dblWasherDiameter / 2)
        objHeadExt.Update()
        objHeadExt.ResetSizeBox()

        ' The hex starts where the washer ends, at tPosition's Z plus the washer height. The
        ' returned top therefore sits at Z plus washer height plus head height, for example 0 + 1
        ' + 4 = 5.
        SetPositionsEqual(tOrientation, tPosition)
        tOrientation.dblZpos = tOrientation.dblZpos + dblWasherHeight 'Advance Z of cylinder
        tHeadData = CreateHex(objParent, dblFlatWidth, dblHeadHeight, tOrientation, True)
        ' The result is the hex head's data, so dblHeadDiameter is the hex across-corners size,
        ' not the washer diameter.
        CreateHexWasher = tHeadData
    End Function

    '****************************************************************************************************************************
    '*** Create Hex Flange Head                                                                                               ***
    '****************************************************************************************************************************
    Public Function CreateHexFlange(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblFlangeDiameter As Double, ByVal dblWrenchingHeight As Double, ByVal dblEdgeThickness As Double, ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objTmpCylProfile As Object, objTmpSketch As Object, objHeadExt As Object, objTmpCirProfile As Object
        Dim dblCalcFlangeWidth As Double, dblCalcFlangeHeight As Double
        Dim tHeadData As typHeadData

        ' Unlike the other two heads, the flange is a spin shape that gets only a sketch
        ' component; no position or extrusion component is set here.
        objHeadExt = Shapes.Spin(objParent)
        objHeadExt.Name = My.Resources.IDS_SN_HEX_FLANGE

        If objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Count = 0 Then
            objTmpCylProfile = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Add()
        Else
            objTmpCylProfile = objHeadExt.Components(DordaTra.EyeShapeComponentTypes.eyeShapeComponentPrimitiveSketch2d).Item(1)
        End If
        objTmpSketch = objTmpCylProfile.Profile
        Shapes.SetPosition(objHeadExt, tPosition)
        objTmpCirProfile = objTmpSketch.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()
        'Calculate depth on flange outer edge
        dblCalcFlangeWidth = (dblFlangeDiameter - dblFlatWidth) / 2
        dblCalcFlangeHeight = dblCalcFlangeWidth * Math.Tan(0.43633231299858194) 'tan(25)
        ' If the slope rise plus edge thickness stays below the non-wrenching part of the head,
        ' half the shortfall is added to the edge thickness. For example, with head height 8,
        ' wrenching height 4, edge 1 and rise 2.33, the sum 3.33 is below 4. The edge becomes 1 +
        ' (8 − 2.33 − 5)/2 = 1.335, and the flange top rises to 3.67.
        If (dblCalcFlangeHeight + dblEdgeThickness) < (dblHeadHeight - dblWrenchingHeight) Then
            dblEdgeThickness = dblEdgeThickness + (dblHeadHeight - dblCalcFlangeHeight - (dblWrenchingHeight + dblEdgeThickness)) / 2
        End If

        ' The closed outline starts at the origin and goes up to the flange top, then out to half
        ' the flat width. It runs down the slope to the rim at half the flange diameter and
        ' edge-thickness height, drops to zero, and returns to the origin.
        objTmpCirProfile.SetStartPoint(0, 0)
        objTmpCirProfile.AddLineTo(0, dblCalcFlangeHeight + dblEdgeThickness)
        objTmpCirProfile.AddLineTo(dblFlatWidth / 2, dblCalcFlangeHeight + dblEdgeThickness)
        objTmpCirProfile.AddLineTo(dblFlangeDiameter / 2, dblEdgeThickness)
        objTmpCirProfile.AddLineTo(dblFlangeDiameter / 2, 0)
        objTmpCirProfile.AddLineTo(0, 0)

        objHeadExt.Update()
        objHeadExt.ResetSizeBox()
        'Create Generic Hex Flange Head
        tHeadData = CreateHex(objParent, dblFlatWidth, dblHeadHeight, tPosition, True)
        CreateHexFlange = tHeadData
    End Function

End Module
