' Builds a round nut as an extruded solid, then cuts the features that the type code ntype
' selects. CreateStandardRound extrudes the parent and zeroes its anchor. It sets the loft
' distance to the nut height and draws two concentric circles on the profile, one for the nominal
' size and one for the flat width. It then applies the surface finish and cuts the features
' through Heads and module helpers: head reshapings, inserts, drilled holes and rings of small
' rounds. Each feature is placed from tPosition plus its own offsets, and cases 18 and 21 also
' read the shared m_NutData.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Array
Imports DordaTra
Imports ICAOCommon
Imports IeComponentType = DordaTra.EyeShapeComponentTypes
Imports ePositionAndAnchorVariables = DordaTra.EyePositionAndAnchorComponentVariables
Imports eSldVariables = DordaTra.EyeSolidComponentVariables

Partial Module Nuts

    ''' <summary>
    ''' dRoundData1 to dRoundData3 mean different things in each case below. ntype values 13 to 21
    ''' add features, and any other value leaves only the base body. dRoundData3 is ByVal, so the
    ''' reassignment in case 14 never reaches the caller.
    ''' </summary>
    Public Sub CreateStandardRound(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeight As Double, ByVal dRoundData1 As Double, ByVal dRoundData2 As Double, ByVal dRoundData3 As Double, ByVal dblNominalSize As Double, ByVal dblThreadsPerInch As Double, ByRef tPosition As typShapeOrientation, ByRef ntype As Short, Optional ByVal intFinish As Short = 0)
        Dim oUtil As New UnitUtils
        Dim oParent As Object
        Dim oInsert As Object
        Dim oInsert1 As Object
        Dim halfFlatW As Double
        Dim oSketch As Object
        Dim oLayer As Object
        Dim oLayer1 As Object
        Dim oLayer2 As Object
        Dim i As Short
        Dim Unit As Double
        Dim N As Short
        Dim dblLoopNutHeight As Double
        ' Placement for the threaded hole in cases 18 and 21. It is kept apart from the two
        ' reshaping orientations so the earlier features' offsets don't carry into it.
        Dim tposLoopNut As typShapeOrientation

        'set type shape orientation to new position
        Dim tposReshaping As typShapeOrientation
        ' tposReshaping and tposReshaping2 are scratch orientations. Each case resets them from
        ' tPosition before adding offsets, so one feature's offsets never carry over into the
        ' next.
        Dim tposReshaping2 As typShapeOrientation


        ' The extruded body receives the name and the component lookups below, while the feature
        ' helpers in the Select Case are passed objParent.
        oParent = Shapes.Extrude(objParent)
        oParent.Name = My.Resources.IDS_SN_NUT_STANDARD_ROUND

        '<ICAOCM-16> 
        If oParent.Components(IeComponentType.eCOMP_POSITION_AND_ANCHOR).Count = 0 Then
            ' An existing position-and-anchor component is reused as Item(1), so that building on
            ' a body that already has one doesn't add a second.
            oInsert = oParent.Components(IeComponentType.eCOMP_POSITION_AND_ANCHOR).Add
        Else
            oInsert = oParent.Components(IeComponentType.eCOMP_POSITION_AND_ANCHOR).Item(1)
        End If

        ' The anchor is zeroed here, and the real placement comes from Shapes.SetPosition with
        ' tPosition further down.
        oInsert.Variable(ePositionAndAnchorVariables.ePNAV_POSITION_X).Value = 0
        oInsert.Variable(ePositionAndAnchorVariables.ePNAV_POSITION_Y).Value = 0
        oInsert.Variable(ePositionAndAnchorVariables.ePNAV_POSITION_Z).Value = 0

        ' <ICAOCM-157> 
        If oParent.Components(IeComponentType.eCOMP_LOFT_BASE).Count = 0 Then
            ' The loft base follows the same reuse-or-add rule as the anchor component.
            oInsert1 = oParent.Components(IeComponentType.eCOMP_LOFT_BASE).Add
        Else
            oInsert1 = oParent.Components(IeComponentType.eCOMP_LOFT_BASE).Item(1)
        End If
        ' The loft distance equals dblHeight, so a height of 8 gives a body 8 units tall along its
        ' own Z.
        oInsert1.Variable(eSldVariables.eSldLOFT_DISTANCE).Value = dblHeight '<ICAOCM-53>reversal distance and height

        '<ICAOCM-16>
        If oParent.Components(IeComponentType.eCOMP_PROFILE).Count = 0 Then
            ' The profile component is also reused when present, and its Profile receives both
            ' circle layers.
            oSketch = oParent.Components(IeComponentType.eCOMP_PROFILE).Add
        Else
            oSketch = oParent.Components(IeComponentType.eCOMP_PROFILE).Item(1)
        End If

        oLayer = oSketch.Profile   'set active profile for bottom layer

        ' Placement is applied after the anchor is zeroed, so tPosition alone decides where the
        ' body sits.
        Call Shapes.SetPosition(oParent, tPosition)


        halfFlatW = dblFlatWidth / 2

        ' First layer: a circle at the origin with radius dblNominalSize / 2; a nominal size of 10
        ' gives radius 5.
        oLayer1 = oLayer.Components(IeComponentType.eCOMP_LAYER).Add
        oLayer1.SetStartPoint(0, 0)
        oLayer1.AddEllipse(0, 0, dblNominalSize / 2)

        '<ICAOCM-53>
        oLayer2 = oLayer.Components(IeComponentType.eCOMP_LAYER).Add
        ' Second layer: a circle at the same centre with radius dblFlatWidth / 2, so the two
        ' layers are concentric.
        oLayer2.SetStartPoint(0, 0)
        oLayer2.AddEllipse(0, 0, dblFlatWidth / 2)

        ' The finish code goes to the unextruded objParent, while the overload below works on the
        ' extruded body.
        Call Utils.SetSurfaceFinish(objParent, intFinish)

        ' Passes the thread pitch and three derived sizes. With a flat width of 20 and a height of
        ' 8, these are 10 (half width), 5 (quarter width) and 4 (half height).
        Call SetSurfaceFinish(oParent, dblThreadsPerInch, dblNominalSize, dblFlatWidth / 2, halfFlatW / 2, dblHeight / 2)
        '</ICAOCM-53>

        Select Case ntype
            ' The insert is raised by half of what the height leaves after dRoundData2. For
            ' example, a height of 10 and dRoundData2 of 4 give an offset of 3.
            Case 13

                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblZpos = tposReshaping.dblZpos + (dblHeight - dRoundData2) / 2
                tposReshaping.dblXRot = 1
                Call CreateInsertRoundA(objParent, dRoundData1, dRoundData2, tposReshaping) 'A上面開孔
            ' Same top insert as case 13, plus an optional second insert from the base.
            Case 14
                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblZpos = tposReshaping.dblZpos + (dblHeight - dRoundData2) / 2
                tposReshaping.dblXRot = 1
                Call CreateInsertRoundA(objParent, dRoundData1, dRoundData2, tposReshaping) 'A上面開孔
                ' dRoundData3 becomes the height left over. With a height of 10 and dRoundData3 of
                ' 6 this gives 4, while any value of 10 or more gives 0 or less.
                dRoundData3 = dblHeight - dRoundData3
                ' The lower insert is skipped when nothing is left over, so a zero or negative
                ' depth is never passed on.
                If dRoundData3 > 0 Then
                    Call SetPositionsEqual(tposReshaping2, tPosition)
                    tposReshaping2.dblXRot = 1
                    Call CreateInsertRoundB(objParent, dblNominalSize, dRoundData3, tposReshaping2) 'B下面開孔
                End If
            Case 15  '<ICAOCM-58>  沉头六角槽-六角形开口
                'C+D 六角
                If dblNominalSize < 24 Then
                    ' Unit steps with the nominal size at 24, 80 and 160. For example, nominal 30
                    ' gives Unit 1, so a flat width of 20 becomes a reshape width of 18.
                    Unit = 0.5
                ElseIf dblNominalSize < 80 Then
                    Unit = 1
                ElseIf dblNominalSize < 160 Then
                    Unit = 1.5
                Else
                    Unit = 2
                End If

                ' N sets how many small rounds go in the ring below: 4 up to nominal 105,
                ' otherwise 6.
                If dblNominalSize < 105 Then
                    N = 4
                Else
                    N = 6
                End If

                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblZpos = tposReshaping.dblZpos + dblHeight
                ' The top reshaping sits at Z + height. It gets the reduced width and the full
                ' flat width (halfFlatW * 2), with 45 as the angle argument.
                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 45, tposReshaping)   '可能是C 長度

                Call SetPositionsEqual(tposReshaping2, tPosition)
                tposReshaping2.dblXRot = 1
                ' A 180° turn about X, converted to radians, points the second reshaping at the
                ' base face.
                tposReshaping2.dblRotAngle = oUtil.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)


                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 45, tposReshaping2)

                ' Spaces N rounds evenly on a circle of radius dblFlatWidth / 2. With N = 4 and a
                ' flat width of 20, the offsets are (10,0), (0,10), (-10,0) and (0,-10), at 0°,
                ' 90°, 180° and 270°.
                For i = 0 To N - 1  'loop 
                    Call SetPositionsEqual(tposReshaping, tPosition)
                    tposReshaping.dblZRot = i
                    tposReshaping.dblXPos = tposReshaping.dblXPos + Cos(i * 2 * PI / N) * (dblFlatWidth / 2)
                    tposReshaping.dblYPos = tposReshaping.dblYPos + Sin(i * 2 * PI / N) * (dblFlatWidth / 2) ' for Y-Z 則可改公式成 Y-Z 
                    tposReshaping.dblRotAngle = oUtil.ConvertUnits(objPage, i * 360 / N, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                    ' Every round in the ring gets the full height and the same dRoundData1 and
                    ' dRoundData2, so only position and angle change per step.
                    Call CreateSmallRound(objParent, dblHeight, dRoundData1, dRoundData2, tposReshaping)

                Next

            ' Matches case 15 except for the Unit steps (22, 36 and 160) and the angle argument of
            ' 30 for the top reshaping.
            Case 16  '<ICAOCM-58>  沉头六角槽-圆锥形开口
                'C+D 六角
                If dblNominalSize < 22 Then
                    Unit = 0.5
                ElseIf dblNominalSize < 36 Then
                    Unit = 1
                ElseIf dblNominalSize < 160 Then
                    Unit = 1.5
                Else
                    Unit = 2
                End If

                If dblNominalSize < 105 Then
                    N = 4
                Else
                    N = 6
                End If


                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblZpos = tposReshaping.dblZpos + dblHeight
                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 30, tposReshaping)

                Call SetPositionsEqual(tposReshaping2, tPosition)
                tposReshaping2.dblXRot = 1
                tposReshaping2.dblRotAngle = oUtil.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)

                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 45, tposReshaping2)

                ' The same ring of N small rounds as in case 15.
                For i = 0 To N - 1  'loop 
                    Call SetPositionsEqual(tposReshaping, tPosition)
                    tposReshaping.dblZRot = i
                    tposReshaping.dblXPos = tposReshaping.dblXPos + Cos(i * 2 * PI / N) * (dblFlatWidth / 2)
                    tposReshaping.dblYPos = tposReshaping.dblYPos + Sin(i * 2 * PI / N) * (dblFlatWidth / 2) ' for Y-Z 則可改公式成 Y-Z 
                    tposReshaping.dblRotAngle = oUtil.ConvertUnits(objPage, i * 360 / N, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                    Call CreateSmallRound(objParent, dblHeight, dRoundData1, dRoundData2, tposReshaping)

                Next
                '<ICAOCM-58> 
            Case 17 '沉头方槽-圆柱口
                'B
                If dblNominalSize < 3 Then '#5~#8
                    ' Five Unit steps at nominal 3, 4, 6 and 10. Nominal 5, for instance, gives
                    ' 0.4. Only the base face is reshaped in this case.
                    Unit = 0.2
                ElseIf dblNominalSize < 4 Then '#10
                    Unit = 0.3
                ElseIf dblNominalSize < 6 Then
                    Unit = 0.4
                ElseIf dblNominalSize < 10 Then
                    Unit = 0.5
                Else
                    Unit = 0.8
                End If

                Call SetPositionsEqual(tposReshaping2, tPosition)
                tposReshaping2.dblXRot = 1
                tposReshaping2.dblRotAngle = oUtil.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                ' The base reshaping uses 30 as its angle argument here, and no top reshaping is
                ' made.
                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 30, tposReshaping2)

                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblXRot = 1
                ' Two drilled holes are mirrored at ±dRoundData1 / 2 on X. For example,
                ' dRoundData1 of 12 puts them at x = ±6, and both use dRoundData2 and dRoundData3.
                tposReshaping.dblXPos = tposReshaping.dblXPos + dRoundData1 / 2
                Call CreateDrilledHoleInOneFaceA(objParent, dRoundData2, dRoundData3, tposReshaping)

                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblXRot = 1
                tposReshaping.dblXPos = tposReshaping.dblXPos - dRoundData1 / 2
                Call CreateDrilledHoleInOneFaceA(objParent, dRoundData2, dRoundData3, tposReshaping)

            ' The same base reshaping and hole pair as case 17, followed by a threaded hole sized
            ' from m_NutData.
            Case 18 '沉头方槽-螺纹柱
                'B
                If dblNominalSize < 3 Then '#5~#8
                    Unit = 0.2
                ElseIf dblNominalSize < 4 Then '#10
                    Unit = 0.3
                ElseIf dblNominalSize < 6 Then
                    Unit = 0.4
                ElseIf dblNominalSize < 10 Then
                    Unit = 0.5
                Else
                    Unit = 0.8
                End If

                Call SetPositionsEqual(tposReshaping2, tPosition) 'B head
                tposReshaping2.dblXRot = 1
                tposReshaping2.dblRotAngle = oUtil.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                ' Unit here follows the same steps as case 17.
                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 30, tposReshaping2)

                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblXRot = 1
                tposReshaping.dblXPos = tposReshaping.dblXPos + dRoundData1 / 2
                Call CreateDrilledHoleInOneFaceA(objParent, dRoundData2, dRoundData3, tposReshaping)

                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblXRot = 1
                tposReshaping.dblXPos = tposReshaping.dblXPos - dRoundData1 / 2
                Call CreateDrilledHoleInOneFaceA(objParent, dRoundData2, dRoundData3, tposReshaping)

                'C
                Dim dRoundData5 As Double

                ' Reads the shared m_NutData, so it must hold the current nut's values before this
                ' routine runs.
                dblLoopNutHeight = m_NutData.m_H
                dRoundData5 = m_NutData.m_S

                Call SetPositionsEqual(tposLoopNut, tPosition)
                tposLoopNut.dblXRot = 1
                ' The threaded hole starts m_S below the top face, at Z + height − m_S.
                tposLoopNut.dblZpos = tposLoopNut.dblZpos + dblHeight - dRoundData5
                tposLoopNut.dblRotAngle = oUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                ' Passes the half flat width, the thread pitch and the finish code, along with the
                ' m_H depth.
                Call CreateDrilledHoleInOneFaceB(objParent, dblLoopNutHeight, dblFlatWidth / 2, tposLoopNut, dblThreadsPerInch, intFinish)
            Case 19 '沉头花槽-圆柱口
                'B
                If dblNominalSize < 3 Then '#5~#8
                    Unit = 0.2
                ElseIf dblNominalSize < 4 Then '#10
                    Unit = 0.3
                ElseIf dblNominalSize < 6 Then
                    Unit = 0.4
                ElseIf dblNominalSize < 10 Then
                    Unit = 0.5
                Else
                    Unit = 0.8
                End If

                ' N is set here, but the four side holes below are written out one per side rather
                ' than in a loop.
                N = 4  'best to set like that

                Call SetPositionsEqual(tposReshaping, tPosition) 'down surfase
                tposReshaping.dblZpos = tposReshaping.dblZpos + dblHeight
                ' Both faces are reshaped with 45 as the angle argument: the top at Z + height,
                ' and the base flipped 180° about X.
                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 45, tposReshaping)

                Call SetPositionsEqual(tposReshaping2, tPosition)
                tposReshaping2.dblXRot = 1
                tposReshaping2.dblRotAngle = oUtil.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)

                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 45, tposReshaping2)

                Call SetPositionsEqual(tposReshaping, tPosition) 'Y-Z
                tposReshaping.dblYRot = 1
                ' Four holes at mid height, one per side, in this order: −X (about Y, 90°), +Y
                ' (about X, 90°), +X (about Y, 270°) and −Y (about X, 270°).
                tposReshaping.dblZpos = tposReshaping.dblZpos + dblHeight / 2
                tposReshaping.dblXPos = tposReshaping.dblXPos - dblFlatWidth / 2
                tposReshaping.dblYPos = tposReshaping.dblYPos
                tposReshaping.dblRotAngle = oUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                Call CreateDrilledHoleInOneFaceA(objParent, dRoundData1, dRoundData2, tposReshaping)

                Call SetPositionsEqual(tposReshaping, tPosition) 'X-Z
                tposReshaping.dblXRot = 1
                tposReshaping.dblZpos = tposReshaping.dblZpos + dblHeight / 2
                tposReshaping.dblXPos = tposReshaping.dblXPos
                tposReshaping.dblYPos = tposReshaping.dblYPos + dblFlatWidth / 2
                tposReshaping.dblRotAngle = oUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                ' The +Y side hole uses the same dRoundData1 and dRoundData2 as the other three.
                Call CreateDrilledHoleInOneFaceA(objParent, dRoundData1, dRoundData2, tposReshaping)

                Call SetPositionsEqual(tposReshaping, tPosition) 'Y-Z
                tposReshaping.dblYRot = 1
                tposReshaping.dblZpos = tposReshaping.dblZpos + dblHeight / 2
                tposReshaping.dblXPos = tposReshaping.dblXPos + dblFlatWidth / 2
                tposReshaping.dblYPos = tposReshaping.dblYPos
                tposReshaping.dblRotAngle = oUtil.ConvertUnits(objPage, 270, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                Call CreateDrilledHoleInOneFaceA(objParent, dRoundData1, dRoundData2, tposReshaping)

                Call SetPositionsEqual(tposReshaping, tPosition) 'X-Z
                tposReshaping.dblXRot = 1
                tposReshaping.dblZpos = tposReshaping.dblZpos + dblHeight / 2
                tposReshaping.dblXPos = tposReshaping.dblXPos
                tposReshaping.dblYPos = tposReshaping.dblYPos - dblFlatWidth / 2
                tposReshaping.dblRotAngle = oUtil.ConvertUnits(objPage, 270, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                Call CreateDrilledHoleInOneFaceA(objParent, dRoundData1, dRoundData2, tposReshaping)

            Case 20  '产生沉头花槽-十字口
                'B
                If dblNominalSize < 2 Then
                    ' Finer Unit steps at nominal 2, 4, 5, 8 and 12, which reach down to 0.1 for
                    ' the smallest sizes.
                    Unit = 0.1
                ElseIf dblNominalSize < 4 Then
                    Unit = 0.2
                ElseIf dblNominalSize < 5 Then
                    Unit = 0.3
                ElseIf dblNominalSize < 8 Then
                    Unit = 0.4
                ElseIf dblNominalSize < 12 Then
                    Unit = 0.5
                Else
                    Unit = 0.8
                End If

                Call SetPositionsEqual(tposReshaping2, tPosition)
                tposReshaping2.dblXRot = 1
                tposReshaping2.dblRotAngle = oUtil.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)

                ' Only the base face is reshaped here, flipped 180° about X, with 30 as the angle
                ' argument.
                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 30, tposReshaping2)

                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblYRot = 1
                tposReshaping.dblXPos = tposReshaping.dblXPos - dblFlatWidth / 2
                tposReshaping.dblRotAngle = oUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                ' One small round starts at the −X edge, turned 90° about Y. It gets the flat
                ' width, dRoundData2 and height − dRoundData1; a height of 10 with dRoundData1 of
                ' 3 gives 7.
                Call CreateSmallRound(objParent, dblFlatWidth, dRoundData2, dblHeight - dRoundData1, tposReshaping)
                '<ICAOCM-58> 
            Case 21  '产生沉头花槽-十字口-孔
                'B
                If dblNominalSize < 2 Then
                    Unit = 0.1
                ElseIf dblNominalSize < 4 Then
                    Unit = 0.2
                ElseIf dblNominalSize < 5 Then
                    Unit = 0.3
                ElseIf dblNominalSize < 8 Then
                    Unit = 0.4
                ElseIf dblNominalSize < 12 Then
                    Unit = 0.5
                Else
                    Unit = 0.8
                End If

                Call SetPositionsEqual(tposReshaping2, tPosition)
                tposReshaping2.dblXRot = 1
                tposReshaping2.dblRotAngle = oUtil.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)

                ' The base reshaping and the −X small round below repeat case 20 unchanged.
                Call Heads.CreateHeadReshaping(objParent, dblFlatWidth - 2 * Unit, halfFlatW * 2, 30, tposReshaping2)

                Call SetPositionsEqual(tposReshaping, tPosition)
                tposReshaping.dblYRot = 1
                tposReshaping.dblXPos = tposReshaping.dblXPos - dblFlatWidth / 2
                tposReshaping.dblRotAngle = oUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                Call CreateSmallRound(objParent, dblFlatWidth, dRoundData2, dblHeight - dRoundData1, tposReshaping)


                ' The threaded hole is added only above nominal 2. It sits on the +Y edge at Z +
                ' height − dRoundData3 and takes the full flat width, where case 18 passes half of
                ' it.
                If dblNominalSize > 2 Then
                    dblLoopNutHeight = m_NutData.m_H
                    Call SetPositionsEqual(tposLoopNut, tPosition)
                    tposLoopNut.dblXRot = 1 'rot around x,  relate to loop
                    tposLoopNut.dblYPos = tposLoopNut.dblYPos + dblFlatWidth / 2
                    tposLoopNut.dblZpos = tposLoopNut.dblZpos + dblHeight - dRoundData3
                    tposLoopNut.dblRotAngle = oUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.icuDEG, ICAOCommon.UnitUtils.ICUnit.icuRAD)
                    ' This hole also depends on m_NutData.m_H being set beforehand, and it carries
                    ' the thread pitch and finish code through.
                    Call CreateDrilledHoleInOneFaceB(objParent, dblLoopNutHeight, dblFlatWidth, tposLoopNut, dblThreadsPerInch, intFinish)
                End If

        End Select
        '</ICAOCM-16> 
    End Sub
End Module
