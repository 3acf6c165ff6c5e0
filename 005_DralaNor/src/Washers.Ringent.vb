' Builds a washer as two shapes under the same parent. The first is a spun ring whose outer edge
' is chamfered at both faces. The second is an extruded union block whose spun profile is sized
' from the same diameters. For each component type, the first existing component is reused, or a
' new one is added if the shape has none. Each shape is updated and its size box reset once its
' profile is drawn.
Imports DordaTra

Partial Module Washers

    Public Sub CreateRingent(ByRef objParent As Object, ByRef dblInsideDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, ByRef tPosition As typShapeOrientation)
        ' The chamfer size comes from m_WasherData, so that data must be filled before this call.
        Dim dblSmallHeight As Double = m_WasherData.m_S
        Dim objShape As Object = Shapes.Spin(objParent)
        objShape.Name() = My.Resources.IDS_SN_RINGENT_WASHER

        Dim objSpinComponent As Object
        ' Item(1) reuses the first existing spin component, so the profile is added to it rather
        ' than to a duplicate.
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSpinComponent).Count = 0 Then
            objSpinComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSpinComponent).Add()
        Else
            objSpinComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSpinComponent).Item(1)
        End If

        Dim objProfile As Object = objSpinComponent.Profile()

        Call Shapes.SetPosition(objShape, tPosition)

        ' The first coordinate is half a diameter and the second runs from 0 to dblHeight. With
        ' inside 10, outside 20, height 3 and chamfer 0.5, the points are (5,0), (9.5,0),
        ' (10,0.5), (10,2.5), (9.5,3), (5,3) and back to (5,0).
        Dim objLine As Object = objProfile.Components(DordaTra.EyeProfileComponentTypes.eyeProfileLineToComponent).Add()
        objLine.SetStartPoint(dblInsideDiameter / 2, 0)
        objLine.AddLineTo(dblOutsideDiameter / 2 - dblSmallHeight, 0)
        objLine.AddLineTo(dblOutsideDiameter / 2, dblSmallHeight)
        objLine.AddLineTo(dblOutsideDiameter / 2, dblHeight - dblSmallHeight)
        objLine.AddLineTo(dblOutsideDiameter / 2 - dblSmallHeight, dblHeight)
        objLine.AddLineTo(dblInsideDiameter / 2, dblHeight)
        objLine.AddLineTo(dblInsideDiameter / 2, 0)

        objShape.Update()
        objShape.ResetSizeBox()

        ' This is the half-length of an outer-circle chord that touches the inner circle. With
        ' outside 20 and inside 10, it is √300/2 ≈ 8.66.
        Dim dblRth As Double = Math.Sqrt(dblOutsideDiameter ^ 2 - dblInsideDiameter ^ 2) / 2

        objShape = Shapes.Extrude(objParent)
        objShape.Name() = My.Resources.IDS_SN_WASHER_TRIBLOCK
        Dim objExtrusionComponent As Object
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeExtrusionComponent).Count = 0 Then
            objExtrusionComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeExtrusionComponent).Add()
        Else
            objExtrusionComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeExtrusionComponent).Item(1)
        End If
        ' Anchors the extrusion at the world origin.
        objExtrusionComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeExtrusionVar_WorldPoint_X).Value = 0
        objExtrusionComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeExtrusionVar_WorldPoint_Y).Value = 0
        objExtrusionComponent.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeExtrusionVar_WorldPoint_Z).Value = 0

        Dim objTriblockComponent As Object
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeTriblockComponent).Count = 0 Then
            objTriblockComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeTriblockComponent).Add()
        Else
            objTriblockComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeTriblockComponent).Item(1)
        End If
        ' The block is as tall as the ring, and it is combined with it by union.
        objTriblockComponent.Variable(DordaTra.EyeSolidComponentVariables.eyeTriblockVar_Height).Value = dblHeight
        objTriblockComponent.Variable(DordaTra.EyeSolidComponentVariables.eyeTriblockVar_Operation).Value = DordaTra.EyeShapeOperationTypes.eyeShapeOpType_Union
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSpinComponent).Count = 0 Then
            objSpinComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSpinComponent).Add()
        Else
            objSpinComponent = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeShapeSpinComponent).Item(1)
        End If
        objProfile = objSpinComponent.Profile()
        ' This profile is mirrored about zero. With the numbers above, it runs (-5,0), (5,0),
        ' (5,-6.66), (8.34,-10), (-8.34,-10), (-5,-6.66) and closes at (-5,0).
        objLine = objProfile.Components(DordaTra.EyeProfileComponentTypes.eyeProfileLineToComponent).Add()
        objLine.SetStartPoint(-dblInsideDiameter / 2, 0)
        objLine.AddLineTo(dblInsideDiameter / 2, 0)
        objLine.AddLineTo(dblInsideDiameter / 2, -dblRth + 2)
        objLine.AddLineTo(dblInsideDiameter / 2 + dblOutsideDiameter / 2 - dblRth + 2, -dblOutsideDiameter / 2)
        objLine.AddLineTo(-(dblInsideDiameter / 2 + dblOutsideDiameter / 2 - dblRth + 2), -dblOutsideDiameter / 2)
        objLine.AddLineTo(-dblInsideDiameter / 2, -dblRth + 2)
        objLine.AddLineTo(-dblInsideDiameter / 2, 0)

        ' Rebuilds the second shape only after its profile is complete.
        objShape.Update()
        objShape.ResetSizeBox()

    End Sub
End Module
