Imports DordaTra

Partial Friend Module Washers

#Region "Plain Washer"

    '******************************************************************************
    'Subroutine     : CreatePlain
    'Input          : objParent as Object - The Parent which can be a Part or a subAssembly.
    '                 dblInsideDiameter as Double - The Inside Diameter of the Washer.
    '                 dblOutsideDiameter as Double - The Outside Diameter of the Washer.
    '                 dblHeight as Double - The Height of the Washer.
    '                 tPosition As typShapeOrientation - The Position of the Washer. 
    'Output         : Nothing
    'Function       : Creates the Plain Washer.
    'Date Created   : 5/23/2009 
    'Date Modified  : 5/25/2009 - 6/19/2009 - Text & Icon string & Default Multiline Format 
    '                 6/29/2009 - Subroutine name Changed from PlainWasher() to CreatePlain().
    '******************************************************************************
    Public Sub CreatePlain(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, _
                             ByVal dblHeight As Double, ByRef tPosition As typShapeOrientation)
        ' Builds the washer as one extruded sketch of two concentric circles; the inner circle
        ' leaves the hole.
        Dim objExtrude As Object
        Dim objProfile As Object
        Dim objExtrudeComp As Object
        Dim objProfileSketch As Object
        Dim objSketchCurves As Object
        Dim objInnerCircle As Object
        Dim objOuterCircle As Object

        objExtrude = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_PLAIN_WASHER     '6/19/2009

        'Setting the Dimensions
        If (objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfile)).Count = 0 Then
            objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfile).Add()
        Else
            objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfile).Item(1)
        End If
        objProfile.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorLocationX).Value = 0
        objProfile.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorLocationY).Value = 0
        objProfile.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorLocationZ).Value = 0

        If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeShapeExtrude).Count = 0 Then
            objExtrudeComp = objExtrude.Components _
               (DordaTra.EyeShapeComponentTypes.eyeShapeExtrude).Add()
        Else
            objExtrudeComp = objExtrude.Components _
               (DordaTra.EyeShapeComponentTypes.eyeShapeExtrude).Item(1)
        End If
        ' The height goes in as the extrude length.
        objExtrudeComp.Variable _
            (DordaTra.EyeSolidComponentVariables.eyeSolidLength).Value = dblHeight

        If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfileSketch).Count = 0 Then
            objProfileSketch = objExtrude.Components _
              (DordaTra.EyeShapeComponentTypes.eyeShapeProfileSketch).Add()
        Else
            objProfileSketch = objExtrude.Components _
            (DordaTra.EyeShapeComponentTypes.eyeShapeProfileSketch).Item(1)
        End If
        objSketchCurves = objProfileSketch.Profile
        ' Positioning happens before the circles are drawn, so the sketch is laid out in the
        ' shape's own coordinates.
        Shapes.SetPosition(objExtrude, tPosition)

        objInnerCircle = objSketchCurves.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()
        objInnerCircle.SetStartPoint(0, 0)
        objInnerCircle.AddEllipse(0, 0, dblInsideDiameter / 2)

        objOuterCircle = objSketchCurves.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()
        objOuterCircle.SetStartPoint(0, 0)
        objOuterCircle.AddEllipse(0, 0, dblOutsideDiameter / 2)

        ' The shape is rebuilt from the new sketch first, then its size box is reset to the
        ' rebuilt geometry.
        objExtrude.Update()
        objExtrude.ResetSizeBox()
    End Sub
#End Region

#Region "Chamfered Washer"

    '******************************************************************************
    'Subroutine     : CreateChamfered
    'Input          : objParent as Object - The Parent which can be a Part or a subAssembly.
    '                 dblInsideDiameter as Double - The Inside Diameter of the Washer.
    '                 dblOutsideDiameter as Double - The Outside Diameter of the Washer.
    '                 dblHeight as Double - The Height of the Washer.
    '                 dblChamferAngle as Double - The Chamfer Angle of the Washer.
    '                 tPosition As typShapeOrientation - The Position of the Washer. 
    'Output         : Nothing
    'Function       : Creates the Chamfered Washer.
    'Date Created   : 4/30/2009 
    'Date Modified  : 5/25/2009 - 6/19/2009 - 6/19/2009 - Text & Icon string & Default Multiline Format 
    '                 6/29/2009 - Subroutine name Changed from ChamferedWasher() to CreateChamfered().
    '******************************************************************************
    Public Sub CreateChamfered(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, _
                              ByVal dblHeight As Double, ByVal dblChamferAngle As Double, ByRef tPosition As typShapeOrientation)
        Dim objSpin As Object
        Dim objRevolveSketch As Object
        Dim objCrvCollection As Object

        objSpin = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_CHAMFERED_WASHER     '6/19/2009

        If (objSpin.Components(DordaTra.EyeShapeComponentTypes.eyeShapeProfileSketch)).Count = 0 Then
            objRevolveSketch = objSpin.Components _
               (DordaTra.EyeShapeComponentTypes.eyeShapeProfileSketch).Add()
        Else
            objRevolveSketch = objSpin.Components _
               (DordaTra.EyeShapeComponentTypes.eyeShapeProfileSketch).Item(1)
        End If
        objCrvCollection = objRevolveSketch.Profile

        Shapes.SetPosition(objSpin, tPosition)

        Dim objInnerArc As Object
        Dim dblTheta, dblSh_setback, dblFilletRadius As Double

        objInnerArc = objCrvCollection.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()

        ' The washer data decides the form. A fillet radius wins over a bevel, and values up to
        ' 0.000001 count as unset. The chamfer angle is used only in the last branch.
        dblFilletRadius = UIHelper.m_WasherData.m_R
        Dim dblBevelRadius = UIHelper.m_WasherData.m_B

        If dblFilletRadius > 0.000001 Then ' Na punutama arba erdvinta plovine

            ' This is the drop of a sphere of radius R between the inner and outer radius. R must
            ' be at least half the outside diameter, or the root gives NaN. For R=10, Di=6, Do=16:
            ' 9.539 - 6 = 3.539.
            dblSh_setback = Math.Sqrt(dblFilletRadius * dblFilletRadius - dblInsideDiameter * dblInsideDiameter / 4) - Math.Sqrt(dblFilletRadius * dblFilletRadius - dblOutsideDiameter * dblOutsideDiameter / 4)

            ' Half the chord from the inner corner to the outer one: sqrt(5^2 + 3.539^2) * 0.5 =
            ' 3.063.
            Dim dblStrutLength = Math.Sqrt(((dblOutsideDiameter - dblInsideDiameter) / 2) ^ 2 + dblSh_setback ^ 2) * 0.5
            ' The angle in degrees that the chord spans on the sphere: 2*atan(3.063/9.519) = 35.7.
            dblTheta = 2 * Math.Atan(dblStrutLength / Math.Sqrt(dblFilletRadius * dblFilletRadius - dblStrutLength * dblStrutLength)) * 180 / 3.14159265358979
            Dim dblEllipticalRatio = GetEllipticalRatioFromAngle(dblTheta, dblOutsideDiameter / 2)

            ' The profile is given as (radius, height). It starts at the inner bottom corner and
            ' ends there again, so the loop is closed.
            objInnerArc.SetStartPoint(dblInsideDiameter / 2, 0)
            objInnerArc.AddArcTo(dblOutsideDiameter / 2, dblSh_setback, -dblEllipticalRatio)
            objInnerArc.AddLineTo(dblOutsideDiameter / 2, dblHeight)
            objInnerArc.AddLineTo(dblInsideDiameter / 2, dblHeight)
            objInnerArc.AddLineTo(dblInsideDiameter / 2, 0)

        ElseIf dblBevelRadius > 0.000001 Then ' Nupjova (nefaskinta) plovine

            objInnerArc.SetStartPoint(dblInsideDiameter / 2, 0)
            objInnerArc.AddLineTo(dblOutsideDiameter / 2, 0)
            objInnerArc.AddLineTo(dblOutsideDiameter / 2, dblHeight)
            ' The bevel value is treated as a diameter and halved here.
            objInnerArc.AddLineTo(dblBevelRadius / 2, dblHeight)
            ' The edge falls at 30 degrees toward the hole. For B=12, Di=6, H=2 it drops 1.732, so
            ' it ends at 0.268. It stays above the base only while (B-Di)/2*tan30 < H.
            objInnerArc.AddLineTo(dblInsideDiameter / 2, dblHeight - (dblBevelRadius - dblInsideDiameter) / 2 * Math.Tan(0.5235987755982984)) ' 30 degrees
            objInnerArc.AddLineTo(dblInsideDiameter / 2, 0)

        Else ' Kampuota plovine

            objInnerArc.SetStartPoint(dblInsideDiameter / 2, 0)
            objInnerArc.AddLineTo(dblOutsideDiameter / 2, 0)
            ' The outer wall rises straight for half the height. The top half is then cut at the
            ' chamfer angle, given in degrees.
            objInnerArc.AddLineTo(dblOutsideDiameter / 2, dblHeight / 2)
            ' The top is inset by (H/2)/tan(angle); for H=2 at 45 degrees that is 1. An angle of
            ' zero divides by zero.
            objInnerArc.AddLineTo(dblOutsideDiameter / 2 - dblHeight / 2 / Math.Tan(dblChamferAngle * 0.017453292519943278), dblHeight)
            objInnerArc.AddLineTo(dblInsideDiameter / 2, dblHeight)
            objInnerArc.AddLineTo(dblInsideDiameter / 2, 0)

        End If

        objSpin.Update()
        objSpin.ResetSizeBox()
    End Sub

#End Region

End Module
