' Builds three kinds of revolved head solids, each as a spin under the given parent whose closed
' half-section is drawn in the profile's XY plane with X as the radius from the axis and Y as the
' height. Each function follows the same order: create and name the spin, reuse or add its profile
' component, place the spin at the caller's orientation, draw the outline, then call Update and
' ResetSizeBox. The outline starts and ends on the axis at (0, 0), so a full turn gives a closed
' solid. The returned typHeadData carries only tPositionAtTop, which is the input position raised
' by the head height so that the next feature can be stacked on top.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports DordaTra
Partial Module Heads

    ''' <summary>
    ''' Draws a head whose side is a circular arc from the full diameter at the base to
    ''' dblMinHeadDia at the top, with the circle's centre lying on the axis.
    ''' </summary>
    Public Function CreateHexgon(ByVal objParent As Object, _
                            ByVal dblHeadHeight As Double, _
                            ByVal dblHeadDia As Double, _
                            ByVal dblMinHeadDia As Double, _
                            ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objSpin As Object
        Dim objProfile As Object
        Dim objBranch As Object
        Dim tSpinPosition As typShapeOrientation

        Dim drR As Double
        Dim drT As Double
        Dim drP As Double
        Dim dra As Double
        Dim drRad As Double
        Dim dblTmp
        Dim dblArcR As Double

        objSpin = Shapes.Spin(objParent)

        'Set the name
        objSpin.Name = My.Resources.IDS_SN_HEXGONSOCKET_HEAD
        ' Reuses the first existing entry of this component collection when there is one, so
        ' repeated calls do not stack extra profiles.
        If (objSpin.Components(CType(15, EyeShapeComponentTypes)).Count = 0) Then
            objProfile = objSpin.Components(CType(15, EyeShapeComponentTypes)).Add
        Else
            objProfile = objSpin.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If
        objProfile = objProfile.Profile

        'Set positions.
        Shapes.SetPositionsEqual(tSpinPosition, tPosition)
        tSpinPosition.dblZpos = tPosition.dblZpos
        Shapes.SetPosition(objSpin, tSpinPosition)

        'Add the profile.
        objBranch = objProfile.Components(CType(3, EyeShapeComponentTypes)).Add
        Dim tHeadData As typHeadData
        ' drRad is the radius of the circle centred on the axis through (D/2, 0) and (d/2, H), and
        ' drP is the square of its centre height c = (d²/4 + H² − D²/4)/(2H). For D=10, d=6, H=2
        ' this gives c=−3, drP=9 and drRad=√34≈5.83.
        drT = (dblHeadDia ^ 2 / 4)
        drP = ((dblHeadDia ^ 2) / 4 - (dblMinHeadDia ^ 2) / 4 - (dblHeadHeight ^ 2)) ^ 2 / (dblHeadHeight ^ 2 * 4)
        drRad = drT + drP
        drRad = drRad ^ 0.5
        dblArcR = 0
        ' dblTmp equals −c, so the two Atan calls give the polar angles of the arc's end points
        ' seen from the centre, and their difference is the angle the arc spans. For the example,
        ' 3 gives 59.04° − 30.96° ≈ 28.07°.
        dblTmp = (dblHeadDia ^ 2 - dblMinHeadDia ^ 2) / (dblHeadHeight * 8) - dblHeadHeight / 2
        dra = Atan(dblHeadDia / (2 * (dblTmp))) * 180 / PI
        drP = Atan(dblMinHeadDia / (2 * (dblTmp + dblHeadHeight))) * 180 / PI
        dra = dra - drP
        drR = GetEllipticalRatioFromAngle(dra, drRad)
        objBranch.SetStartPoint(0, 0)
        objBranch.AddLineTo(dblHeadDia / 2, 0)
        ' The ratio is negated here, while CreateKnurledThumb passes its ratio unsigned.
        objBranch.AddArcTo(dblMinHeadDia / 2, dblHeadHeight, -drR)
        objBranch.AddLineTo(0, dblHeadHeight)

        objBranch.AddLineTo(0, 0)
        objSpin.Update()
        objSpin.ResetSizeBox()
        SetPositionsEqual(tHeadData.tPositionAtTop, tPosition)
        ' Only the Z coordinate is shifted; the other orientation values are copied unchanged from
        ' tPosition.
        tHeadData.tPositionAtTop.dblZpos = tHeadData.tPositionAtTop.dblZpos + dblHeadHeight
        Return tHeadData
    End Function


    ''' <summary>
    ''' Draws a cylinder of dblHeadDia with an arc of radius dblR spanning the chord dblB on its
    ''' side, starting at height dblH, and a dblC1 chamfer at the top outer edge.
    ''' </summary>
    Public Function CreateKnurledThumb(ByVal objParent As Object, _
                            ByVal dblHeadDia As Double, _
                            ByVal dblHeadHeight As Double, _
                            ByVal dblC1 As Double, _
                            ByVal dblR As Double, _
                            ByVal dblB As Double, _
                            ByVal dblH As Double, _
                            ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objSpin As Object
        Dim objProfile As Object
        Dim objBranch As Object
        Dim tSpinPosition As typShapeOrientation
        Dim drC As Double
        Dim drAngle As Double
        Dim drEllipseRadius As Double
        Dim dblEndOfCurve

        objSpin = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_KNURLEDTHUMB_HEAD
        If (objSpin.Components(CType(15, EyeShapeComponentTypes)).Count = 0) Then
            objProfile = objSpin.Components(CType(15, EyeShapeComponentTypes)).Add
        Else
            objProfile = objSpin.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If
        objProfile = objProfile.Profile

        'Set positions.
        Shapes.SetPositionsEqual(tSpinPosition, tPosition)
        tSpinPosition.dblZpos = tPosition.dblZpos
        Shapes.SetPosition(objSpin, tSpinPosition)

        'Add the profile.
        objBranch = objProfile.Components(CType(3, EyeShapeComponentTypes)).Add
        Dim tHeadData As typHeadData
        dblEndOfCurve = dblH + dblB / 2

        drC = dblHeadDia / 2 + ((dblR ^ 2 - (dblB ^ 2) / 4) ^ 0.5)

        ' When dblR equals dblB/2 the square root below is zero, so the arc is treated as a half
        ' circle of 180°. dblR must be at least dblB/2, or the root has a negative base.
        If Abs(dblR ^ 2 - dblB ^ 2 / 4) < 0.000001 Then
            drAngle = 180
        Else
            ' This is the angle subtended by a chord dblB in a circle of radius dblR. For R=3 and
            ' b=4 it gives 2·atan(2/√5) ≈ 83.6°.
            drAngle = 2 * Atan(dblB / (2 * ((dblR ^ 2) - (dblB ^ 2) / 4) ^ 0.5)) * 180 / PI
        End If
        drEllipseRadius = GetEllipticalRatioFromAngle(drAngle, dblR)

        objBranch.SetStartPoint(0, 0)
        objBranch.AddLineTo(dblHeadDia / 2, 0)
        objBranch.AddLineTo(dblHeadDia / 2, dblH)
        ' The arc ends directly above its start at the same radius, so the straight side continues
        ' from dblH + dblB up to the chamfer.
        objBranch.AddArcTo(dblHeadDia / 2, dblH + dblB, drEllipseRadius)
        objBranch.AddLineTo(dblHeadDia / 2, dblHeadHeight - dblC1)

        objBranch.AddLineTo(dblHeadDia / 2 - dblC1, dblHeadHeight)
        objBranch.AddLineTo(0, dblHeadHeight)

        objBranch.AddLineTo(0, 0)
        objSpin.Update()
        objSpin.ResetSizeBox()
        SetPositionsEqual(tHeadData.tPositionAtTop, tPosition)
        tHeadData.tPositionAtTop.dblZpos = tHeadData.tPositionAtTop.dblZpos + dblHeadHeight
        Return tHeadData
    End Function


    ''' <summary>
    ''' Draws a plain cylinder with equal dblC chamfers on the lower and upper outer edges. For
    ''' D=10, H=5, C=1 the outline runs (0,0), (4,0), (5,1), (5,4), (4,5), (0,5), and then back to
    ''' the axis.
    ''' </summary>
    Public Function CreateKnurled(ByVal objParent As Object, _
                            ByVal dblHeadDia As Double, _
                            ByVal dblHeadHeight As Double, _
                            ByVal dblC As Double, _
                            ByRef tPosition As typShapeOrientation) As typHeadData
        Dim objSpin As Object
        Dim objProfile As Object
        Dim objBranch As Object
        Dim tSpinPosition As typShapeOrientation

        objSpin = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_KNURLED_HEAD
        If (objSpin.Components(CType(15, EyeShapeComponentTypes)).Count = 0) Then
            objProfile = objSpin.Components(CType(15, EyeShapeComponentTypes)).Add
        Else
            objProfile = objSpin.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If
        objProfile = objProfile.Profile

        'Set positions.
        Shapes.SetPositionsEqual(tSpinPosition, tPosition)
        tSpinPosition.dblZpos = tPosition.dblZpos
        Shapes.SetPosition(objSpin, tSpinPosition)

        'Add the profile.
        objBranch = objProfile.Components(CType(3, EyeShapeComponentTypes)).Add
        objBranch.SetStartPoint(0, 0)
        ' dblC must not exceed dblHeadDia/2 or dblHeadHeight/2, or the chamfer points pass the
        ' axis or cross each other.
        objBranch.AddLineTo(dblHeadDia / 2 - dblC, 0)
        Dim tHeadData As typHeadData
        objBranch.AddLineTo(dblHeadDia / 2, dblC)
        objBranch.AddLineTo(dblHeadDia / 2, dblHeadHeight - dblC)
        objBranch.AddLineTo(dblHeadDia / 2 - dblC, dblHeadHeight)
        objBranch.AddLineTo(0, dblHeadHeight)

        objBranch.AddLineTo(0, 0)
        objSpin.Update()
        objSpin.ResetSizeBox()
        SetPositionsEqual(tHeadData.tPositionAtTop, tPosition)
        tHeadData.tPositionAtTop.dblZpos = tHeadData.tPositionAtTop.dblZpos + dblHeadHeight
        Return tHeadData
    End Function


End Module
