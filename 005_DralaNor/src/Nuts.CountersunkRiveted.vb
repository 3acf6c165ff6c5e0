Imports DordaTra
Imports Globals_Renamed
Imports Compatibility_Renamed
Imports ICADShape

Partial Module Nuts

    '       *******************************************************
    '       *          CreateCountersunkHeadRiveted         *
    '       *******************************************************
    '**
    '* build the Countersunk head riveted nuts
    '* @param objParent - reference to the parent object
    '* @param dblFlatWidth - outer diameter of the barrel
    '* @param dblHeight - total height of the nut
    '* @param dblNominalSize - nominal thread size
    '* @param dNutData1 - diameter at the bottom of the nut
    '* @param dNutData2 - countersunk diameter
    '* @param dNutData3 - height of the countersunk head side
    '* @param dNutData4 - height at which the barrel side ends
    '* @param dNutData5 - fillet radius
    '* @param dblThreadsPerInch - used in calculating thread
    '* @param tPosition - position and orientation structure
    '* @param intFinish - surface finish of the part.
    Public Sub CreateCountersunkHeadRiveted(ByRef objParent As Object, ByRef dblFlatWidth As Double, ByRef dblHeight As Double, _
                                ByRef dblNominalSize As Double, _
                                ByRef dNutData1 As Double, ByRef dNutData2 As Double, _
                                ByRef dNutData3 As Double, ByRef dNutData4 As Double, _
                                ByRef dNutData5 As Double, ByRef dblThreadsPerInch As Double, _
                                ByRef tPosition As typShapeOrientation, Optional ByRef intFinish As Short = 0)

        Dim ICADPart, parallelSegment, shapeLines
        Dim nutProfile
        Dim cbtTips

        ' Every nut is a spun shape, so the outline below is drawn as radius against height: each
        ' x value is half of a catalogue diameter.
        shapeLines = Shapes.Spin(objParent)

        shapeLines.Name = My.Resources.IDS_SN_COUNTERSUNKHEADRIVETED_NUT

        ' Reuse the first tip component if the shape already has one, so this call never adds a
        ' second one; the collection is indexed from 1.
        If shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Count = 0 Then
            cbtTips = shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Add
        Else
            cbtTips = shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Item(1)
        End If

        ' The profile component that holds the outline follows the same reuse rule.
        If shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Count = 0 Then
            nutProfile = shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Add
        Else
            nutProfile = shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Item(1)
        End If

        ICADPart = nutProfile.Profile

        Shapes.SetPosition(shapeLines, tPosition)

        parallelSegment = ICADPart.Components(CType(3, EyeShapeComponentTypes)).Add
        ' The outline starts at the countersunk radius at height 0 and returns to that same point
        ' after seven lines, giving a closed loop.
        parallelSegment.SetStartPoint(dNutData2 / 2, 0)
        ' The countersink line after this one climbs one unit for each unit it moves inward, since
        ' tan 45° is 1. For example, dNutData2 10, dblNominalSize 6 and dNutData3 2 give a line
        ' from (5, 2) to (3, 4). It needs dNutData2 above dblNominalSize: equal values give a
        ' zero-length line, and a smaller value makes it slope downward.
        parallelSegment.AddLineTo(dNutData2 / 2, dNutData3)
        'draw 45 degree countersink sides
        parallelSegment.AddLineTo(dblNominalSize / 2, dNutData3 + (((dNutData2 - dblNominalSize) * Math.Tan(45 * (pi / 180))) / 2))
        parallelSegment.AddLineTo(dblNominalSize / 2, dblHeight)
        parallelSegment.AddLineTo(dblFlatWidth / 2, dblHeight)
        ' The barrel side drops to height dNutData4, and the next line tapers from there to the
        ' bottom radius dNutData1 / 2 at height 0.
        parallelSegment.AddLineTo(dblFlatWidth / 2, dNutData4)
        parallelSegment.AddLineTo(dNutData1 / 2, 0)
        ' This line closes the loop at the start point. The fillet after it picks its corner by
        ' position 6 in this point sequence, so adding or removing a line moves the fillet to a
        ' different corner.
        parallelSegment.AddLineTo(dNutData2 / 2, 0)
        'draw the fillet
        parallelSegment.AddFilletAt(6, dNutData5)

        ' The finish is applied to objParent, not to the spun shape. In the tip call, 3 / 4 is
        ' floating division in Visual Basic, so the last argument is dNutData3 plus 0.75 of the
        ' nominal size. For example, 2 + 0.75 × 8 gives 8.
        Utils.SetSurfaceFinish(objParent, intFinish)
        ' tip set
        SetSurfaceFinish(shapeLines, dblThreadsPerInch, dblNominalSize, (dblFlatWidth / 2), dblFlatWidth / 2, dNutData3 + (3 / 4 * dblNominalSize))
    End Sub


    '       *******************************************************
    '       *          CreateSmallCountersunkHeadRiveted         *
    '       *******************************************************
    '**
    '* build the Small Countersunk head riveted nuts
    '* @param objParent - reference to the parent object
    '* @param dblFlatWidth - outer diameter of the barrel
    '* @param dblHeight - total height of the nut
    '* @param dblNominalSize - nominal thread size
    '* @param dNutData1 - diameter at the bottom of the nut
    '* @param dNutData2 - countersunk diameter
    '* @param dNutData3 - height of the countersunk head side
    '* @param dNutData4 - height at which the barrel side ends
    '* @param dNutData5 - fillet radius
    '* @param dblThreadsPerInch - used in calculating thread
    '* @param tPosition - position and orientation structure
    '* @param intFinish - surface finish of the part.
    Public Sub CreateSmallCountersunkHeadRiveted(ByRef objParent As Object, ByRef dblFlatWidth As Double, ByRef dblHeight As Double, _
                               ByRef dblNominalSize As Double, _
                               ByRef dNutData1 As Double, ByRef dNutData2 As Double, _
                               ByRef dNutData3 As Double, ByRef dNutData4 As Double, _
                               ByRef dNutData5 As Double, ByRef dblThreadsPerInch As Double, _
                               ByRef tPosition As typShapeOrientation, Optional ByRef intFinish As Short = 0)

        Dim ICADPart, parallelSegment, shapeLines
        Dim nutProfile
        Dim cbtTips

        ' The steps match CreateCountersunkHeadRiveted, including the outline, fillet corner,
        ' finish and tip; only the shape name resource differs.
        shapeLines = Shapes.Spin(objParent)

        shapeLines.Name = My.Resources.IDS_SN_SMALLCOUNTERSUNKHEADRIVETED_NUT

        ' Reuse an existing tip component so that a second one is never added.
        If shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Count = 0 Then
            cbtTips = shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Add
        Else
            cbtTips = shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Item(1)
        End If

        If shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Count = 0 Then
            nutProfile = shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Add
        Else
            nutProfile = shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Item(1)
        End If

        ICADPart = nutProfile.Profile

        Shapes.SetPosition(shapeLines, tPosition)

        parallelSegment = ICADPart.Components(CType(3, EyeShapeComponentTypes)).Add
        ' This is the same closed seven-line loop, with the countersink drawn at 45° and the
        ' fillet at position 6.
        parallelSegment.SetStartPoint(dNutData2 / 2, 0)
        parallelSegment.AddLineTo(dNutData2 / 2, dNutData3)
        'draw 45 degree countersink sides
        parallelSegment.AddLineTo(dblNominalSize / 2, dNutData3 + (((dNutData2 - dblNominalSize) * Math.Tan(45 * (pi / 180))) / 2))
        parallelSegment.AddLineTo(dblNominalSize / 2, dblHeight)
        parallelSegment.AddLineTo(dblFlatWidth / 2, dblHeight)
        parallelSegment.AddLineTo(dblFlatWidth / 2, dNutData4)
        parallelSegment.AddLineTo(dNutData1 / 2, 0)
        parallelSegment.AddLineTo(dNutData2 / 2, 0)
        'draw the fillet
        parallelSegment.AddFilletAt(6, dNutData5)

        Utils.SetSurfaceFinish(objParent, intFinish)
        ' tip set
        SetSurfaceFinish(shapeLines, dblThreadsPerInch, dblNominalSize, (dblFlatWidth / 2), dblFlatWidth / 2, dNutData3 + (3 / 4 * dblNominalSize))
    End Sub


    '       *******************************************************
    '       *          CreateSmallCountersunkHeadRiveted120Degree        *
    '       *******************************************************
    '**
    '* build the Small Countersunk head riveted nuts
    '* @param objParent - reference to the parent object
    '* @param dblFlatWidth - outer diameter of the barrel
    '* @param dblHeight - total height of the nut
    '* @param dblNominalSize - nominal thread size
    '* @param dNutData1 - diameter at the bottom of the nut
    '* @param dNutData2 - countersunk diameter
    '* @param dNutData3 - height of the countersunk head side
    '* @param dNutData4 - height at which the barrel side ends
    '* @param dNutData5 - fillet radius
    '* @param dblThreadsPerInch - used in calculating thread
    '* @param tPosition - position and orientation structure
    '* @param intFinish - surface finish of the part.
    Public Sub CreateSmallCountersunkHeadRiveted120Degree(ByRef objParent As Object, ByRef dblFlatWidth As Double, ByRef dblHeight As Double, _
                               ByRef dblNominalSize As Double, _
                               ByRef dNutData1 As Double, ByRef dNutData2 As Double, _
                               ByRef dNutData3 As Double, ByRef dNutData4 As Double, _
                               ByRef dNutData5 As Double, ByRef dblThreadsPerInch As Double, _
                               ByRef tPosition As typShapeOrientation, Optional ByRef intFinish As Short = 0)

        Dim ICADPart, parallelSegment, shapeLines
        Dim nutProfile
        Dim cbtTips

        ' The steps again match CreateCountersunkHeadRiveted; only the shape name resource
        ' and the countersink slope differ.
        shapeLines = Shapes.Spin(objParent)

        shapeLines.Name = My.Resources.IDS_SN_SMALLCOUNTERSUNKHEADRIVETED120DEGREE_NUT

        ' Reuse an existing tip component so that a second one is never added.
        If shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Count = 0 Then
            cbtTips = shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Add
        Else
            cbtTips = shapeLines.Components(EyeShapeComponentTypes.eyeShapeTipComponent).Item(1)
        End If

        If shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Count = 0 Then
            nutProfile = shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Add
        Else
            nutProfile = shapeLines.Components(EyeShapeComponentTypes.eyeShapeProfileComponent).Item(1)
        End If

        ICADPart = nutProfile.Profile

        Shapes.SetPosition(shapeLines, tPosition)

        parallelSegment = ICADPart.Components(CType(3, EyeShapeComponentTypes)).Add
        ' The countersink line here uses a 30° slope, giving a 120° included countersink.
        parallelSegment.SetStartPoint(dNutData2 / 2, 0)
        parallelSegment.AddLineTo(dNutData2 / 2, dNutData3)
        'draw 120 degree countersink sides
        parallelSegment.AddLineTo(dblNominalSize / 2, dNutData3 + (((dNutData2 - dblNominalSize) * Math.Tan(30 * (pi / 180))) / 2))
        parallelSegment.AddLineTo(dblNominalSize / 2, dblHeight)
        parallelSegment.AddLineTo(dblFlatWidth / 2, dblHeight)
        parallelSegment.AddLineTo(dblFlatWidth / 2, dNutData4)
        parallelSegment.AddLineTo(dNutData1 / 2, 0)
        parallelSegment.AddLineTo(dNutData2 / 2, 0)
        'draw the fillet
        parallelSegment.AddFilletAt(6, dNutData5)

        Utils.SetSurfaceFinish(objParent, intFinish)
        ' tip set
        SetSurfaceFinish(shapeLines, dblThreadsPerInch, dblNominalSize, (dblFlatWidth / 2), dblFlatWidth / 2, dNutData3 + (3 / 4 * dblNominalSize))
    End Sub


End Module
