' Builds two kinds of toothed washer as extruded solids: one with teeth pointing into the hole,
' one with teeth around the rim. Each routine gets a shape from Extrude, reuses or adds its layer,
' solid and extrude-profile components, sets the thickness, and positions the shape. It then draws
' two closed curves in the profile: a circle and a ten- or twelve-tooth polyline. Both curves are
' centred on the origin, and the teeth span the band between the mean radius and one of the
' diameters.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DordaTra
Imports DralaNor.CXGlobals
Imports DralaNor.Globals_Renamed
Imports DralaNor.AssemblyGlobals


Partial Module Washers
#Region "Create Part Functions"
    ''' <summary>
    ''' Draws an outer circle of radius dblOutsideDiameter/2 and an inner toothed outline that forms
    ''' the hole, with teeth reaching in to dblInsideDiameter/2.
    ''' </summary>
    Public Sub CreateInternalTeeth(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, ByVal dblThickness As Double, ByRef tPosition As typShapeOrientation)
        Dim objShape, objeLayer, objeProfile, eCurveGroup, objCurveSeg As Object

        objShape = Extrude(objParent)

        objShape.Name = My.Resources.IDS_SN_INTERNAL_TEETH_WASHER

        ' Each component type is fetched the same way: the first existing one is reused, or one is
        ' added if none exist, so a shape that already has them gets no duplicates.
        If objShape.Components(EyeShapeComponentTypes.eLayerComponent).Count = 0 Then
            objeLayer = objShape.Components(EyeShapeComponentTypes.eLayerComponent).Add
        Else
            objeLayer = objShape.Components(EyeShapeComponentTypes.eLayerComponent).Item(1)
        End If

        ' The layer sits at the local origin, so the placement from tPosition applies on its own.
        objeLayer.Variable(EyePositionAndAnchorComponentVariables.eLyPosX).Value = 0
        objeLayer.Variable(EyePositionAndAnchorComponentVariables.eLyPosY).Value = 0
        objeLayer.Variable(EyePositionAndAnchorComponentVariables.eLyPosZ).Value = 0

        If objShape.Components(EyeShapeComponentTypes.eSolidComponent).Count = 0 Then
            objeProfile = objShape.Components(EyeShapeComponentTypes.eSolidComponent).Add
        Else
            objeProfile = objShape.Components(EyeShapeComponentTypes.eSolidComponent).Item(1)
        End If
        objeProfile.Variable(EyeSolidComponentVariables.eSlcThickness).Value = dblThickness

        ' objeProfile is reassigned here from the solid component to the extrude profile, after
        ' the thickness has already been set.
        If objShape.Components(EyeShapeComponentTypes.eExtrudeProfile).Count = 0 Then
            objeProfile = objShape.Components(EyeShapeComponentTypes.eExtrudeProfile).Add
        Else
            objeProfile = objShape.Components(EyeShapeComponentTypes.eExtrudeProfile).Item(1)
        End If

        eCurveGroup = objeProfile.Profile

        'NOTE:
        ' I Just positioning the shape BEFORE I draw the sketch profile, because that way
        ' I don't have to use the transform matrix to move the sketch into the proper
        ' position after I draw it.
        '
        Shapes.SetPosition(objShape, tPosition)

        'Add a ellipse that will be the outer edge.
        '
        objCurveSeg = eCurveGroup.Components(EyeShapeComponentTypes.eCurve).Add
        objCurveSeg.SetStartPoint(0, 0)
        objCurveSeg.AddEllipse(0, 0, dblOutsideDiameter / 2)

        '  DRAW THE TEETH SKETCH PROFILE
        '  ====================================
        objCurveSeg = eCurveGroup.Components(EyeShapeComponentTypes.eCurve).Add

        Dim R2 As Double
        Dim I As Short
        Dim iNumTeeth As Integer
        Dim dblAngle As Double
        Dim dblX As Double, dblY As Double

        ' R2/2 equals (OD/2 + ID/2)/2, the radius halfway between the two edges. For example, OD
        ' 20 and ID 10 give R2 = 15 and a mean radius of 7.5, between radii 5 and 10.
        R2 = (dblOutsideDiameter + dblInsideDiameter) / 2
        ' Ten teeth give a pitch of 36 degrees, so each tooth and each gap span 18 degrees.
        iNumTeeth = 10

        ' The outline starts on the X axis at the mean radius. The last segment ends at 360
        ' degrees on that same radius, which closes the loop.
        objCurveSeg.SetStartPoint(R2 / 2, 0)
        For I = 1 To iNumTeeth
            dblAngle = 360 / iNumTeeth * (I - 1)
            ' 0.017453292519943278 is pi/180, which converts degrees to radians for Cos and Sin.
            dblX = dblInsideDiameter / 2 * System.Math.Cos(dblAngle * 0.017453292519943278)
            dblY = dblInsideDiameter / 2 * System.Math.Sin(dblAngle * 0.017453292519943278)
            ' Each pitch first runs radially from the mean radius in to the inner radius at the
            ' pitch's start angle.
            objCurveSeg.AddLineTo(dblX, dblY)

            ' The outline then follows a chord at the inner radius to the half-pitch angle; this
            ' segment is the tooth tip.
            dblAngle = 360 / iNumTeeth * (I - 1) + (360 / iNumTeeth / 2)
            dblX = dblInsideDiameter / 2 * System.Math.Cos(dblAngle * 0.017453292519943278)
            dblY = dblInsideDiameter / 2 * System.Math.Sin(dblAngle * 0.017453292519943278)
            objCurveSeg.AddLineTo(dblX, dblY)

            dblX = R2 / 2 * System.Math.Cos(dblAngle * 0.017453292519943278)
            dblY = R2 / 2 * System.Math.Sin(dblAngle * 0.017453292519943278)
            ' From the half-pitch angle, the outline returns radially to the mean radius.
            objCurveSeg.AddLineTo(dblX, dblY)

            ' A chord at the mean radius reaches the next pitch angle and forms the gap. With I =
            ' 10 this angle is 360, back at the start point.
            dblAngle = 360 / iNumTeeth * (I)
            dblX = R2 / 2 * System.Math.Cos(dblAngle * 0.017453292519943278)
            dblY = R2 / 2 * System.Math.Sin(dblAngle * 0.017453292519943278)
            objCurveSeg.AddLineTo(dblX, dblY)

        Next I

        ' Update runs only after both curves are complete, and ResetSizeBox follows it.
        objShape.Update()

        objShape.ResetSizeBox()

    End Sub

    ''' <summary>
    ''' This routine mirrors CreateInternalTeeth with the roles swapped. The circle at
    ''' dblInsideDiameter/2 is the hole, and the toothed polyline is the outer boundary, with teeth
    ''' reaching out to dblOutsideDiameter/2.
    ''' </summary>
    Public Sub CreateExternalTeeth(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, ByVal dblThickness As Double, ByRef tPosition As typShapeOrientation)
        Dim objShape, objeLayer, objeProfile, eCurveGroup, objCurveSeg As Object

        objShape = Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_EXTERNAL_TEETH_WASHER

        If objShape.Components(EyeShapeComponentTypes.eLayerComponent).Count = 0 Then
            objeLayer = objShape.Components(EyeShapeComponentTypes.eLayerComponent).Add
        Else
            objeLayer = objShape.Components(EyeShapeComponentTypes.eLayerComponent).Item(1)
        End If
        objeLayer.Variable(EyePositionAndAnchorComponentVariables.eLyPosX).Value = 0
        objeLayer.Variable(EyePositionAndAnchorComponentVariables.eLyPosY).Value = 0
        objeLayer.Variable(EyePositionAndAnchorComponentVariables.eLyPosZ).Value = 0

        If objShape.Components(EyeShapeComponentTypes.eSolidComponent).Count = 0 Then
            objeProfile = objShape.Components(EyeShapeComponentTypes.eSolidComponent).Add
        Else
            objeProfile = objShape.Components(EyeShapeComponentTypes.eSolidComponent).Item(1)
        End If
        objeProfile.Variable(EyeSolidComponentVariables.eSlcThickness).Value = dblThickness

        If objShape.Components(EyeShapeComponentTypes.eExtrudeProfile).Count = 0 Then
            objeProfile = objShape.Components(EyeShapeComponentTypes.eExtrudeProfile).Add
        Else
            objeProfile = objShape.Components(EyeShapeComponentTypes.eExtrudeProfile).Item(1)
        End If

        eCurveGroup = objeProfile.Profile

        'NOTE:
        ' I Just positioning the shape BEFORE I draw the sketch profile, because that way
        ' I don't have to use the transform matrix to move the sketch into the proper
        ' position after I draw it.
        '
        Shapes.SetPosition(objShape, tPosition)

        'Add a ellipse that will be the center hole.
        '
        objCurveSeg = eCurveGroup.Components(EyeShapeComponentTypes.eCurve).Add
        objCurveSeg.SetStartPoint(0, 0)
        objCurveSeg.AddEllipse(0, 0, dblInsideDiameter / 2)

        '  DRAW THE TEETH SKETCH PROFILE
        '  ====================================
        objCurveSeg = eCurveGroup.Components(EyeShapeComponentTypes.eCurve).Add

        Dim R2 As Double
        Dim I As Short
        Dim iNumTeeth As Integer
        Dim dblAngle As Double
        Dim dblX As Double, dblY As Double

        R2 = (dblOutsideDiameter + dblInsideDiameter) / 2
        ' Twelve teeth give a 30-degree pitch, so each tooth spans 15 degrees.
        iNumTeeth = 12

        objCurveSeg.SetStartPoint(R2 / 2, 0)
        For I = 1 To iNumTeeth
            dblAngle = 360 / iNumTeeth * (I - 1)
            ' The tooth tips lie on the outside radius here. The mean radius is unchanged, so the
            ' teeth point outward from the hub band instead of inward.
            dblX = dblOutsideDiameter / 2 * System.Math.Cos(dblAngle * 0.017453292519943278)
            dblY = dblOutsideDiameter / 2 * System.Math.Sin(dblAngle * 0.017453292519943278)
            objCurveSeg.AddLineTo(dblX, dblY)

            dblAngle = 360 / iNumTeeth * (I - 1) + (360 / iNumTeeth / 2)
            dblX = dblOutsideDiameter / 2 * System.Math.Cos(dblAngle * 0.017453292519943278)
            dblY = dblOutsideDiameter / 2 * System.Math.Sin(dblAngle * 0.017453292519943278)
            objCurveSeg.AddLineTo(dblX, dblY)

            dblX = R2 / 2 * System.Math.Cos(dblAngle * 0.017453292519943278)
            dblY = R2 / 2 * System.Math.Sin(dblAngle * 0.017453292519943278)
            objCurveSeg.AddLineTo(dblX, dblY)

            ' With I = 12 the angle reaches 360 degrees, which returns the outline to its start at
            ' (R2/2, 0).
            dblAngle = 360 / iNumTeeth * (I)
            dblX = R2 / 2 * System.Math.Cos(dblAngle * 0.017453292519943278)
            dblY = R2 / 2 * System.Math.Sin(dblAngle * 0.017453292519943278)
            objCurveSeg.AddLineTo(dblX, dblY)

        Next I

        ' The shape is rebuilt and its size box reset only after both curves are drawn.
        objShape.Update()

        objShape.ResetSizeBox()

    End Sub
#End Region

End Module
