' Builds an eyelet as a sweep: a circle of the given diameter is swept along a path made of an
' elliptical arc and two straight segments, then the shape is placed relative to the caller's
' orientation. The function reuses or adds the first survey point and layer, zeroes the anchor
' offsets, and copies them into the layer profile and the first face's open sketch before drawing
' the path.
Imports System.Math

Imports DordaTra
Imports DordaTra.EyeShapeComponentTypes
Imports DordaTra.EyePositionAndAnchorComponentVariables

Partial Module Heads

    Public Function CreateEyeletCylinder1(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByVal dblDiameter As Double, ByRef tPosition As typShapeOrientation) As Object

        Dim objShape As Object = Shapes.Sweep(objParent)
        objShape.Name = My.Resources.IDS_SN_EYELET_CYLINDER1_SHAPE

        ' Reuse the first existing component if there is one; otherwise add one, so later steps
        ' always have a survey point and a layer to work on.
        Dim objSurveys = If((objShape.Components(esctSurveyPoint).Count = 0), objShape.Components(esctSurveyPoint).Add(), objShape.Components(esctSurveyPoint).Item(1))
        Dim objLayers = If((objShape.Components(esctLayer).Count = 0), objShape.Components(esctLayer).Add(), objShape.Components(esctLayer).Item(1))

        Dim objPosAndAnchor = objShape.Components(esctPositionAndAnchor).Item(1)
        objPosAndAnchor.Variable(eepacvOffsetX).Value = 0
        objPosAndAnchor.Variable(eepacvOffsetY).Value = 0
        objPosAndAnchor.Variable(eepacvOffsetZ).Value = 0

        ' These read back the zeros just written, so the profile and the face sketch are both
        ' anchored at the origin.
        Dim dblX As Double = objPosAndAnchor.Variable(eepacvOffsetX).Value
        Dim dblY As Double = objPosAndAnchor.Variable(eepacvOffsetY).Value
        Dim dblZ As Double = objPosAndAnchor.Variable(eepacvOffsetZ).Value

        Dim objProfile = objLayers.Profile
        Dim objComponents As Object = objProfile.Components(esctClosedSketch)
        Dim objSketch As Object

        'Set the outside profile
        objSketch = objComponents.Add()

        ' Set the outside profile
        Utils.setPosition(objProfile, dblX, dblY, dblZ, 0, 0)

        objSketch.SetStartPoint(0, 0)
        objSketch.AddEllipse(0, 0, dblDiameter / 2)

        Dim objFacesLayer = objShape.Components(esctFace)
        Dim objFacesLayer1 = objFacesLayer.Item(1)
        objProfile = objFacesLayer1.Profile
        ' The face sketch offsets are only synced when an open sketch already exists.
        If (objProfile.Components(esctOpenSketch).Count > 0) Then
            Dim objFacesSketch1 = objProfile.Components(esctOpenSketch).Item(1)
            objFacesSketch1.Variable(eepacvOffsetX).Value = dblX
            objFacesSketch1.Variable(eepacvOffsetY).Value = dblY
            objFacesSketch1.Variable(eepacvOffsetZ).Value = dblZ
            objFacesSketch1 = Nothing
        End If

        'Set the sweep path
        objComponents = objProfile.Components(esctClosedSketch)
        objSketch = objComponents.Add()

        Dim objLayerPosition As typShapeOrientation
        Dim dblEllp As Double
        ' With dblHeadHeight 20, dblDiameter 4 and dblFlatWidth 8, dblDist is 20 - 4 - 4 = 12.
        Dim dblDist As Double = dblHeadHeight - dblDiameter - dblFlatWidth / 2
        ' Continuing the example: Sqrt(144 - 144/4) ≈ 10.39. If dblDist is shorter than half of
        ' (flat width + diameter), this yields NaN.
        Dim dblEPX = Sqrt(dblDist * dblDist - (dblFlatWidth + dblDiameter) * (dblFlatWidth + dblDiameter) / 4)
        ' Continuing the example: Atan(6 / 10.39) ≈ 30° in radians.
        Dim dblA = Math.Atan((dblFlatWidth + dblDiameter) / 2 / dblEPX)
        ' The example gives dblEx = 1.5 * 6 = 9 and dblEy ≈ -5.20.
        Dim dblEx As Double = (1 + Sin(dblA)) * (dblFlatWidth + dblDiameter) / 2
        Dim dblEy As Double = -Cos(dblA) * (dblFlatWidth + dblDiameter) / 2
        ' The angle is passed in degrees, so 90 + 30 = 120 in the example.
        dblEllp = GetEllipticalRatioFromAngle(90 + dblA * 180 / Math.PI, (dblFlatWidth + dblDiameter) / 2)

        objSketch.SetStartPoint(0, 0)
        objSketch.AddArcTo(dblEx, dblEy, -dblEllp)
        objSketch.AddLineTo(dblHeadHeight - dblDiameter / 2, 0)
        ' After reaching the head height less the radius, the path runs 5 more units along X.
        objSketch.AddLineTo(dblHeadHeight - dblDiameter / 2 + 5, 0)

        SetPositionsEqual(objLayerPosition, tPosition)
        ' Raise the shape by the head height less the radius relative to the caller's position.
        objLayerPosition.dblZpos = objLayerPosition.dblZpos + dblHeadHeight - dblDiameter / 2
        objLayerPosition.dblYRot = 1 'Flip the object
        objLayerPosition.dblRotAngle = 90

        Shapes.SetPosition(objShape, objLayerPosition)

        ' Update the shape
        objShape.Update()
        objShape.ResetSizeBox()

        Return objShape

    End Function 'CreateEyeletCylinder1

End Module
