' Builds two kinds of fastener head as revolved solids under a parent shape and reports where each
' head ends. Each function makes a spin, names it, reuses its first profile or adds one, positions
' it, then traces a closed outline whose x values are radii and y values are heights. It returns
' the head diameter and the input orientation raised in Z by the head height.
Imports DordaTra

Partial Module Heads


#Region "Head creation methods"

    Public Function CreateSocket(ByVal objParent As Object, _
        ByVal dblDiameter As Double, _
        ByVal dblHeadHeight As Double, _
        ByVal dblChamfer As Double, _
        ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objSpin As Object = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_SOCKET_HEAD
        Dim objProfile As Object
        ' An existing profile component is reused instead of adding a second one.
        If objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Count = 0 Then
            objProfile = objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Add()
        Else
            objProfile = objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1)
        End If
        Dim objBaseBoss As Object = objProfile.Profile
        Dim tHeadData As typHeadData

        ' Position iron
        Shapes.SetPosition(objSpin, tPosition)

        'draw circle seg base outline
        With objBaseBoss.Components(EyeShapeComponentTypes.eyeCurveComponent).Add
            ' For diameter 10, height 6 and chamfer 1, the outline runs (0,0), (0,6), (4,6), down
            ' the chamfer to (5,5), then (5,0) and back to (0,0).
            .SetStartPoint(0, 0)
            .AddLineTo(0, dblHeadHeight)
            .AddLineTo(dblDiameter / 2 - dblChamfer, dblHeadHeight)
            .AddLineTo(dblDiameter / 2, dblHeadHeight - dblChamfer)
            .AddLineTo(dblDiameter / 2, 0)
            .AddLineTo(0, 0)
        End With
        objSpin.Update()
        objSpin.ResetSizeBox()

        With tHeadData
            .dblHeadDiameter = dblDiameter
            ' The top position is a copy of the input orientation with only Z moved, so Z 2 and
            ' height 6 give 8.
            Call SetPositionsEqual(.tPositionAtTop, tPosition)
            .tPositionAtTop.dblZpos = _
                .tPositionAtTop.dblZpos + dblHeadHeight
        End With
        Return tHeadData
    End Function

    Public Function CreateOval(ByVal objParent As Object, _
                               ByVal dblDiameter As Double, _
                               ByVal dblHeadHeight As Double, _
                               ByVal dblSideHeight As Double, _
                               ByVal dblBaseDiameter As Double, _
                               ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objSpin As Object = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_OVAL_HEAD
        Dim objProfile As Object
        If objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Count = 0 Then
            objProfile = objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Add()
        Else
            objProfile = objSpin.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1)
        End If
        Dim objBaseBoss As Object = objProfile.Profile
        Dim tHeadData As typHeadData
        Dim dEllipseCurvature As Double

        ' Position iron
        Shapes.SetPosition(objSpin, tPosition)

        'draw circle seg base outline
        With objBaseBoss.Components(EyeShapeComponentTypes.eyeCurveComponent).Add
            ' The curvature comes from the drop from top to side, which is head height minus side
            ' height, and from the radius.
            dEllipseCurvature = GetEllipticalRatio(dblHeadHeight - dblSideHeight, dblDiameter / 2)
            .SetStartPoint(0, 0)
            ' For diameter 10, height 4, side height 1 and base diameter 8, the outline runs to
            ' (0,4), arcs out to (5,1), then goes in to (4,0) and back to (0,0).
            .AddLineTo(0, dblHeadHeight)
            .AddArcTo(dblDiameter / 2, dblSideHeight, dEllipseCurvature)
            .AddLineTo(dblBaseDiameter / 2, 0)
            .AddLineTo(0, 0)
        End With
        objSpin.Update()
        objSpin.ResetSizeBox()

        With tHeadData
            .dblHeadDiameter = dblDiameter
            Call SetPositionsEqual(.tPositionAtTop, tPosition)
            ' The top is raised by the full head height, not by the side height.
            .tPositionAtTop.dblZpos = .tPositionAtTop.dblZpos + dblHeadHeight
        End With
        Return tHeadData
    End Function

#End Region


End Module
