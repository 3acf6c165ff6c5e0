' Builds nut solids from sketched profiles under a parent object by driving late-bound shape
' components. For each new shape the code first gets or adds its solid, box and profile
' components, then positions the shape and draws closed outlines on profile workplanes. Quad
' variants extrude a ring between the nominal-size circle and the flat-width circle, then stack a
' standard nut from CreateStandard at a Z offset derived from the passed position. The flange
' variant also adds a flange through AddFlange. The insert variant spins a thin rectangular
' section into a ring instead of extruding.
Imports System.Math

Partial Module Nuts

#Region "Method"
    ''' <summary> Creates a quad with solid across flats </summary>
    Public Sub CreateQuad(ByVal objParent As Object, _
                          ByVal dblFlatWidth As Double, ByVal dblHeight As Double, _
                          ByVal dblNominalSize As Double, ByVal dblThreadsPerInch As Double, _
                          ByVal dblQuadHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, _
                          Optional ByVal intFinish As Short = 0)
        Dim objShape As Object
        Dim objComponent As Object
        Dim objBoxComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As Object
        Dim objWorkPlane2 As Object
        Dim objWorkPlane As Object

        objShape = Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_NUT_FACE
        ' Reuses the first solid component when one exists rather than adding a second, so the
        ' three origin variables below are set on a single component. The box and profile blocks
        ' follow the same get-or-add rule.
        If objShape.Components(IECSolidComponent).Count = 0 Then
            objComponent = objShape.Components(IECSolidComponent).Add()
        Else
            objComponent = objShape.Components(IECSolidComponent).Item(1)
        End If
        objComponent.Variable(IECOX).Value = 0
        objComponent.Variable(IECOY).Value = 0
        objComponent.Variable(IECOZ).Value = 0

        If objShape.Components(IECShapeBox).Count = 0 Then
            objBoxComponent = objShape.Components(IECShapeBox).Add()
        Else
            objBoxComponent = objShape.Components(IECShapeBox).Item(1)
        End If
        ' The box end value is the quad height, and the standard nut below is raised by this same
        ' amount so the two solids meet without a gap.
        objBoxComponent.Variable(IECEndzBox).Value = dblQuadHeight

        If objShape.Components(IECProfileSolid).Count = 0 Then
            objProfileComponent = objShape.Components(IECProfileSolid).Add()
        Else
            objProfileComponent = objShape.Components(IECProfileSolid).Item(1)
        End If
        objProfile = objProfileComponent.Profile

        'Standard workplane
        Shapes.SetPosition(objShape, tPosition)

        'Big circle
        objWorkPlane = objProfile.Components(IECWorkplane).Add()
        objWorkPlane.SetStartPoint(0, 0)
        ' Both circles share the centre (0,0), so the profile is an annulus, e.g. nominal 0.5 and
        ' flat width 0.75 give radii 0.25 and 0.375.
        objWorkPlane.AddEllipse(0, 0, dblNominalSize / 2)
        'Small circle
        objWorkPlane2 = objProfile.Components(IECWorkplane).Add()
        objWorkPlane2.SetStartPoint(0, 0)
        objWorkPlane2.AddEllipse(0, 0, dblFlatWidth / 2)
        'Set Surface Finish
        Utils.SetSurfaceFinish(objParent, intFinish)

        'Add to MPR file
        SetSurfaceFinish(objShape, dblThreadsPerInch, dblNominalSize, _
                         dblFlatWidth / 2, dblFlatWidth / 2, dblQuadHeight / 2)
        'Create standard nut
        Dim tTopPos As Globals_Renamed.typShapeOrientation
        ' Copies the caller's position so that moving the top nut leaves tPosition unchanged, e.g.
        ' Z 5 with quad height 3 puts the standard nut at Z 8.
        SetPositionsEqual(tTopPos, tPosition)
        tTopPos.dblZpos = tPosition.dblZpos + dblQuadHeight
        CreateStandard(objParent, dblFlatWidth, dblHeight, dblNominalSize, _
                       dblThreadsPerInch, tTopPos, intFinish)

    End Sub

    ''' <summary> Creates a quad and flange with solid across flats </summary>
    Public Sub CreateQuadAndFlange(ByVal objParent As Object, _
                                   ByVal dblFlatWidth As Double, ByVal dblHeight As Double, _
                                   ByVal dblWrenchingWidth As Double, ByVal dblWrenchingHeight As Double, _
                                   ByVal dblNominalSize As Double, ByVal dblThreadsPerInch As Double, _
                                   ByVal dblQuadAndFlangeHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, _
                                   Optional ByVal intFinish As Short = 0)

        Dim objShape As Object
        Dim objComponent As Object
        Dim objBoxComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As Object
        Dim objWorkPlane2 As Object
        Dim objWorkPlane As Object
        Dim tTopPos As Globals_Renamed.typShapeOrientation
        Dim tHeadPos As Globals_Renamed.typShapeOrientation
        Dim objUtils As New ICAOCommon.UnitUtils

        ' tPosition is ByRef, so raising it by the nut height here also changes the caller's value
        ' after the call. The quad is then built at the raised Z.
        tPosition.dblZpos = tPosition.dblZpos + dblHeight
        objShape = Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_NUT_FACE
        If objShape.Components(IECSolidComponent).Count = 0 Then
            objComponent = objShape.Components(IECSolidComponent).Add()
        Else
            objComponent = objShape.Components(IECSolidComponent).Item(1)
        End If
        objComponent.Variable(IECOX).Value = 0
        objComponent.Variable(IECOY).Value = 0
        objComponent.Variable(IECOZ).Value = 0

        If objShape.Components(IECShapeBox).Count = 0 Then
            objBoxComponent = objShape.Components(IECShapeBox).Add()
        Else
            objBoxComponent = objShape.Components(IECShapeBox).Item(1)
        End If
        ' Same extrusion setup as CreateQuad, but the box end uses the combined quad-and-flange
        ' height.
        objBoxComponent.Variable(IECEndzBox).Value = dblQuadAndFlangeHeight


        If objShape.Components(IECProfileSolid).Count = 0 Then
            objProfileComponent = objShape.Components(IECProfileSolid).Add()
        Else
            objProfileComponent = objShape.Components(IECProfileSolid).Item(1)
        End If
        objProfile = objProfileComponent.Profile

        'Standard workplane
        Shapes.SetPosition(objShape, tPosition)
        'Big circle
        objWorkPlane = objProfile.Components(IECWorkplane).Add()
        objWorkPlane.SetStartPoint(0, 0)
        objWorkPlane.AddEllipse(0, 0, dblNominalSize / 2)
        'Small circle
        objWorkPlane2 = objProfile.Components(IECWorkplane).Add()
        objWorkPlane2.SetStartPoint(0, 0)
        objWorkPlane2.AddEllipse(0, 0, dblFlatWidth / 2)
        'Set Surface Finish
        Utils.SetSurfaceFinish(objParent, intFinish)
        'Add to MPR file
        SetSurfaceFinish(objShape, dblThreadsPerInch, dblNominalSize, _
                         dblFlatWidth / 2, dblFlatWidth / 2, dblQuadAndFlangeHeight / 2)

        ' Create standard quad
        SetPositionsEqual(tTopPos, tPosition)
        ' Undoes the earlier raise, so the standard nut sits at the caller's original Z. With
        ' original Z 0 and height 10, the quad is at 10 and the nut is at 0.
        tTopPos.dblZpos = tTopPos.dblZpos - dblHeight
        CreateStandard(objParent, dblFlatWidth, dblHeight, dblNominalSize, _
                       dblThreadsPerInch, tTopPos, intFinish)

        ' Create flange
        SetPositionsEqual(tHeadPos, tPosition)
        ' The flange starts from the same lowered Z as the standard nut. It gets an X rotation
        ' flag of 1 and an angle of 180 degrees converted to radians, which is about 3.1416.
        tHeadPos.dblXRot = 1
        tHeadPos.dblZpos = tHeadPos.dblZpos - dblHeight
        tHeadPos.dblRotAngle = objUtils.ConvertUnits(objPage, 180.0#, _
                                 ICAOCommon.UnitUtils.ICUnit.icDegree, ICAOCommon.UnitUtils.ICUnit.icRad)
        ' Unlike the quad calls, AddFlange takes no thread or finish data, only the flat and
        ' wrenching sizes plus the rotated position.
        AddFlange(objParent, dblFlatWidth, dblHeight, dblWrenchingWidth, dblWrenchingHeight, tHeadPos)
    End Sub

    ''' <summary>
    ''' Creates a Type A Insert Round
    ''' </summary>
    ''' <param name="objParent">The Parent</param>
    ''' <param name="dRoundData1">Nominal Data 1 (From Datapath)</param>
    ''' <param name="dRoundData2">Nominal Data 2 (From Datapath)</param>
    ''' <param name="tPosition">Position Data (Structure)</param>
    Public Sub CreateInsertRoundA(ByVal objParent As Object, _
                                  ByVal dRoundData1 As Double, _
                                  ByVal dRoundData2 As Double, _
                                  ByRef tPosition As Globals_Renamed.typShapeOrientation)
        Dim objShape As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim objWorkPlane As Object
        Dim objSpinComponent As Object
        Dim UtilConv As ICAOCommon.UnitUtils = New ICAOCommon.UnitUtils
        ' The chamfer width is fixed at 1 millimetre and converted to metres, 0.001, through a
        ' converter tied to the parent's page. It sets how thick the ring wall is.
        Dim dChamfer As Double = 1
        UtilConv = New ICAOCommon.UnitUtils
        UtilConv.Page = objParent.Page
        dChamfer = UtilConv.ConvertUnits(Nothing, dChamfer, ICAOCommon.UnitUtils.ICUnit.icMillimeter, ICAOCommon.UnitUtils.ICUnit.icMeter)
        UtilConv = Nothing

        objShape = Spin(objParent)
        objShape.Name = My.Resources.IDS_SN_NUT_INSERTROUNDA
        ' Item(1) is read directly without a count check, so the spun shape needs a box component
        ' already in place. Its operation is set to add material.
        objShape.Components(IECShapeBox).Item(1).Variable(IECOperation).Value = IecAddMaterial
        'Ensure solid component
        If objShape.Components(IECSolidComponent).Count = 0 Then
            objSpinComponent = objShape.Components(IECSolidComponent).Add()
        Else
            objSpinComponent = objShape.Components(IECSolidComponent).Item(1)
        End If
        'Ensure profile to spin
        If objShape.Components(IECProfileSolid).Count = 0 Then
            objComponent = objShape.Components(IECProfileSolid).Add()
        Else
            objComponent = objShape.Components(IECProfileSolid).Item(1)
        End If
        objProfile = objComponent.Profile
        'Set standard 2D position
        Shapes.SetPosition(objShape, tPosition)
        'Add workplanes
        objWorkPlane = objProfile.Components(IECWorkplane).Add()
        ' Traces a closed rectangle in the profile plane, from x equal to half the first value out
        ' to that plus the chamfer, and from 0 up to the second value. For example, 0.01 and 0.02
        ' give x from 0.005 to 0.006 and y from 0 to 0.02. Spinning this rectangle yields a ring.
        objWorkPlane.SetStartPoint(dRoundData1 / 2, 0)
        objWorkPlane.AddLineTo(dRoundData1 / 2, dRoundData2)
        objWorkPlane.AddLineTo(dRoundData1 / 2 + dChamfer, dRoundData2)
        objWorkPlane.AddLineTo(dRoundData1 / 2 + dChamfer, 0)
        ' Returns to the start point so the outline is closed before the spin.
        objWorkPlane.AddLineTo(dRoundData1 / 2, 0)
        'Update the shape to display the correct color
        objShape.Update()
        objShape.ResetSizeBox()

    End Sub

#End Region

End Module
