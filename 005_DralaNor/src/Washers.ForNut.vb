' Builds a for-nut washer as three shapes under one parent: a revolved cross-section, an extruded
' outline with two groups of three radial tabs, and an extruded strip that reaches the inner bore.
' Sizes come partly from the arguments and partly from the shared UIHelper.m_WasherData fields
' (m_S, m_H, m_B, m_M, m_R), which must be filled before the call. Each shape reuses its first
' component of a kind if one exists and otherwise adds one. Each shape is updated and has its size
' box reset once its profile is drawn. Only the spin shape is placed with tPosition; the two
' extrudes get Y, ground Y and RX set to zero.
Option Strict Off
Option Explicit On

Imports System.Math
Imports DordaTra.EyeShapeComponentTypes
Imports DordaTra.EyePositionAndAnchorComponentVariables
Imports DordaTra.EyeSolidComponentVariables
Imports DordaTra.EyeShapeOperationTypes

Partial Module Washers

    Public Sub CreateForNut(ByRef objParent As Object, ByRef dblInsideDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
        Const PI As Double = 3.14159265358979
        Dim dJ As Double
        Dim objComponent As Object
        Dim objProfile As Object
        Dim objLineTo As Object
        Dim dblR As Double
        Dim dblX2 As Double
        Dim dblH As Double

        Dim dblM As Double
        Dim dblB As Double
        Dim dblS As Double
        Dim dCurveAngle As Double
        Dim dCurveAngle1 As Double
        Dim dCurveAngle2 As Object
        Dim dCurveAngle3 As Double
        Dim dCurveLength As Double
        Dim dCurveLength2 As Double

        Dim objExtrude As Object
        Dim objSolid As Object
        Dim objSpin As Object

        ' dblS is the rise of the sloped outer flange, used by the spin profile and to derive the
        ' tab-tip radius dblX2.
        dblS = UIHelper.m_WasherData.m_S - UIHelper.m_WasherData.m_H


        'create a spin shape
        objSpin = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_FORNUT_WASHER

        ' Shapes.Spin may return a shape that already has a profile component, so the first one is
        ' reused rather than a second being added.
        If (objSpin.Components(eyeShapeProfile).Count = 0) = True Then
            objComponent = objSpin.Components(eyeShapeProfile).Add
        Else
            objComponent = objSpin.Components(eyeShapeProfile).Item(1)
        End If
        objProfile = objComponent.Profile

        Shapes.SetPosition(objSpin, tPosition)

        objLineTo = objProfile.Components(eyeProfileCurve).Add
        ' The profile is traced in the (radius, height) plane and closes on its start point; the
        ' third and fourth points step out by dblS over the fixed-angle slope, so the outer wall
        ' leans outward and the top is raised by dblS.
        objLineTo.SetStartPoint(dblInsideDiameter / 2, 0)

        objLineTo.AddLineTo(dblOutsideDiameter / 2, 0)
        objLineTo.AddLineTo(dblOutsideDiameter / 2 + dblS / Math.Tan(0.43633231299858194), dblS)

        objLineTo.AddLineTo(dblOutsideDiameter / 2 + dblS / Math.Tan(0.43633231299858194), dblHeight + dblS)
        objLineTo.AddLineTo(dblOutsideDiameter / 2, dblHeight)
        objLineTo.AddLineTo(dblInsideDiameter / 2, dblHeight)
        objLineTo.AddLineTo(dblInsideDiameter / 2, 0)
        objSpin.Update()
        objSpin.ResetSizeBox()


        ' dblR and dblX2 are the two radii the tab outline alternates between, and dblH is half
        ' the tab width; each radius used with dblH must exceed it, or Math.Sqrt returns NaN and
        ' so do the angles.
        dblR = dblOutsideDiameter / 2
        dblX2 = dblR + dblS / Math.Tan(0.43633231299858194)
        dblH = UIHelper.m_WasherData.m_B / 2
        ' With m_M = 1 the tabs centre at 15, 45 and 75 degrees (pitch 30); with 2 they centre at
        ' 20, 40 and 60. Any other value leaves dblM and dblB at zero, so all three tabs in a
        ' group share one centre.
        If UIHelper.m_WasherData.m_M = 1.0# Then
            dblM = 15.0#
            dblB = 30.0#
        ElseIf UIHelper.m_WasherData.m_M = 2.0# Then
            dblM = 20.0#
            dblB = 20.0#
        End If

        objExtrude = Shapes.Extrude(objParent) 'create a extrude shape
        objExtrude.Name = My.Resources.IDS_SN_WASHER_TRIBLOCK

        If (objExtrude.Components(eyeShapePosition).Count = 0) = True Then
            objComponent = objExtrude.Components(eyeShapePosition).Add
        Else
            objComponent = objExtrude.Components(eyeShapePosition).Item(1)
        End If
        objComponent.Variable(eyePositionY).Value = 0
        objComponent.Variable(eyePositionGroundY).Value = 0
        objComponent.Variable(eyeQuaternionRX).Value = 0

        If (objExtrude.Components(eyeShapeSolid).Count = 0) = True Then
            objSolid = objExtrude.Components(eyeShapeSolid).Add
        Else
            objSolid = objExtrude.Components(eyeShapeSolid).Item(1)
        End If
        ' The triblock is extruded through the full m_S thickness as a new body.
        objSolid.Variable(eyeSolidLength).Value = UIHelper.m_WasherData.m_S
        objSolid.Variable(eyeShapeOperation).Value = eyeShapeOpNewBody

        If (objExtrude.Components(eyeShapeProfile).Count = 0) = True Then
            objProfile = objExtrude.Components(eyeShapeProfile).Add
        Else
            objProfile = objExtrude.Components(eyeShapeProfile).Item(1)
        End If

        objProfile = objProfile.Profile

        objLineTo = objProfile.Components(eyeProfileCurve).Add

        ' Atan(h / Sqrt(r² − h²)) equals asin(h/r), the half-angle where a strip of half-width h
        ' crosses radius r, which keeps the tab sides parallel. Example: R = 10 and h = 2 give
        ' 11.54°, so the first tab at 15° starts at 3.46°.
        dCurveAngle = dblM * PI / 180 - Math.Atan(dblH / Math.Sqrt(dblR ^ 2 - dblH ^ 2))
        dCurveAngle1 = Math.Atan(dblH / Math.Sqrt(dblX2 ^ 2 - dblH ^ 2))
        ' dJ comes from the tab's angular span at dblX2 and is passed negated to AddArcTo for
        ' every tip arc.
        dJ = GetEllipticalRatioFromAngle(2 * dCurveAngle1 * 180 / PI, dblX2)

        ' Gap along dblR between neighbouring tabs, the pitch minus one tab's span: with B = 30
        ' this is 30 − 23.07 = 6.93°.
        dCurveAngle2 = dblB * PI / 180 - 2 * Math.Atan(dblH / Math.Sqrt(dblR ^ 2 - dblH ^ 2))
        dCurveLength2 = GetEllipticalRatioFromAngle(dCurveAngle2 * 180 / PI, dblR)

        objLineTo.SetStartPoint(dblR * Math.Cos(dCurveAngle), dblR * Math.Sin(dCurveAngle))

        ' Each pass draws one tab: a side out to dblX2, the tip arc, and a side back to dblR. The
        ' i < 2 test leaves out the gap arc after the third tab, which is drawn as the long arc
        ' below.
        For i As Int16 = 0 To 2
            dCurveAngle = (i * dblB + dblM) * PI / 180 - Math.Atan(dblH / Math.Sqrt(dblX2 ^ 2 - dblH ^ 2))
            objLineTo.AddLineTo(dblX2 * Math.Cos(dCurveAngle), dblX2 * Math.Sin(dCurveAngle))
            dCurveAngle = (i * dblB + dblM) * PI / 180 + Math.Atan(dblH / Math.Sqrt(dblX2 ^ 2 - dblH ^ 2))
            objLineTo.AddArcTo(dblX2 * Math.Cos(dCurveAngle), dblX2 * Math.Sin(dCurveAngle), -dJ)
            dCurveAngle = (i * dblB + dblM) * PI / 180 + Math.Atan(dblH / Math.Sqrt(dblR ^ 2 - dblH ^ 2))
            objLineTo.AddLineTo(dblR * Math.Cos(dCurveAngle), dblR * Math.Sin(dCurveAngle))
            If i < 2 Then
                dCurveAngle = ((i + 1) * dblB + dblM) * PI / 180 - Math.Atan(dblH / Math.Sqrt(dblR ^ 2 - dblH ^ 2))
                objLineTo.AddArcTo(dblR * Math.Cos(dCurveAngle), dblR * Math.Sin(dCurveAngle), -dCurveLength2)
            End If
        Next

        ' The long arc runs from the end of the first group to the start of the second group,
        ' whose tabs centre at 270−2B, 270−B and 270. With the example it goes from 86.54° to
        ' 198.46°, a 111.92° sweep.
        dCurveAngle3 = (270 - 2 * dblB) * PI / 180 - Math.Atan(dblH / Math.Sqrt(dblR ^ 2 - dblH ^ 2))
        dCurveLength = GetEllipticalRatioFromAngle((dCurveAngle3 - dCurveAngle) * 180 / PI, dblR)
        objLineTo.AddArcTo(dblR * Math.Cos(dCurveAngle3), dblR * Math.Sin(dCurveAngle3), -dCurveLength)

        ' This loop repeats the first loop's steps for the second group.
        For i As Int16 = 0 To 2
            dCurveAngle = ((i - 2) * dblB + 270) * PI / 180 - Math.Atan(dblH / Math.Sqrt(dblX2 ^ 2 - dblH ^ 2))
            objLineTo.AddLineTo(dblX2 * Math.Cos(dCurveAngle), dblX2 * Math.Sin(dCurveAngle))
            dCurveAngle = ((i - 2) * dblB + 270) * PI / 180 + Math.Atan(dblH / Math.Sqrt(dblX2 ^ 2 - dblH ^ 2))
            objLineTo.AddArcTo(dblX2 * Math.Cos(dCurveAngle), dblX2 * Math.Sin(dCurveAngle), -dJ)
            dCurveAngle = ((i - 2) * dblB + 270) * PI / 180 + Math.Atan(dblH / Math.Sqrt(dblR ^ 2 - dblH ^ 2))
            objLineTo.AddLineTo(dblR * Math.Cos(dCurveAngle), dblR * Math.Sin(dCurveAngle))
            If i < 2 Then
                dCurveAngle = ((i - 1) * dblB + 270) * PI / 180 - Math.Atan(dblH / Math.Sqrt(dblR ^ 2 - dblH ^ 2))
                objLineTo.AddArcTo(dblR * Math.Cos(dCurveAngle), dblR * Math.Sin(dCurveAngle), -dCurveLength2)
            End If
        Next

        ' The closing arc returns to the start point. 2π is added because the last angle is past
        ' 270° and larger than the start, e.g. 363.46 − 281.54 = 81.92°.
        dCurveAngle3 = dblM * PI / 180 - Math.Atan(dblH / Math.Sqrt(dblR ^ 2 - dblH ^ 2))

        dCurveLength = GetEllipticalRatioFromAngle((2 * PI + dCurveAngle3 - dCurveAngle) * 180 / PI, dblR)
        objLineTo.AddArcTo(dblR * Math.Cos(dCurveAngle3), dblR * Math.Sin(dCurveAngle3), -dCurveLength)

        ' A second closed curve in the same profile, a circle 0.1 beyond the tab tips.
        objLineTo = objProfile.Components(eyeProfileCurve).Add
        objLineTo.SetStartPoint(0, 0)

        objLineTo.AddEllipse(0, 0, dblX2 + 0.1)

        objExtrude.Update()
        objExtrude.ResetSizeBox()

        ' objSpin now refers to the third shape, an extrude, and the spin shape is no longer
        ' referenced.
        objSpin = Shapes.Extrude(objParent)
        objSpin.Name = My.Resources.IDS_SN_WASHER_BLOCKSHAPE

        If (objSpin.Components(eyeShapePosition).Count = 0) = True Then
            objComponent = objSpin.Components(eyeShapePosition).Add
        Else
            objComponent = objSpin.Components(eyeShapePosition).Item(1)
        End If
        objComponent.Variable(eyePositionY).Value = 0
        objComponent.Variable(eyePositionGroundY).Value = 0
        objComponent.Variable(eyeQuaternionRX).Value = 0

        If (objSpin.Components(eyeShapeSolid).Count = 0) = True Then
            objSolid = objSpin.Components(eyeShapeSolid).Add
        Else
            objSolid = objSpin.Components(eyeShapeSolid).Item(1)
        End If
        ' No shape operation is set here, unlike the triblock.
        objSolid.Variable(eyeSolidLength).Value = UIHelper.m_WasherData.m_S

        If (objSpin.Components(eyeShapeProfile).Count = 0) = True Then
            objProfile = objSpin.Components(eyeShapeProfile).Add
        Else
            objProfile = objSpin.Components(eyeShapeProfile).Item(1)
        End If

        objProfile = objProfile.Profile

        objLineTo = objProfile.Components(eyeProfileCurve).Add

        ' This is the same asin form, the half-angle where the strip meets the inner bore, and it
        ' needs dblInsideDiameter/2 > dblH.
        dCurveAngle = Math.Atan(dblH / Math.Sqrt(dblInsideDiameter ^ 2 / 4 - dblH ^ 2))

        dCurveLength = GetEllipticalRatioFromAngle(2 * dCurveAngle * 180 / PI, dblInsideDiameter / 2)
        ' The strip is m_B wide and runs from y = ID/2 − m_R down to the bottom of the bore. Since
        ' cos(π/2 − a) gives x = ±dblH, the bore points lie at y = −Sqrt(ID²/4 − h²). The bottom
        ' arc passes a positive value, opposite in sign to the tab arcs.
        objLineTo.SetStartPoint(-dblH, dblInsideDiameter / 2 - UIHelper.m_WasherData.m_R)
        objLineTo.AddLineTo(dblH, dblInsideDiameter / 2 - UIHelper.m_WasherData.m_R)
        objLineTo.AddLineTo(1 / 2 * dblInsideDiameter * Math.Cos(PI / 2 - dCurveAngle), -1 / 2 * dblInsideDiameter * Math.Sin(PI / 2 - dCurveAngle))
        objLineTo.AddArcTo(-1 / 2 * dblInsideDiameter * Math.Cos(PI / 2 - dCurveAngle), -1 / 2 * dblInsideDiameter * Math.Sin(PI / 2 - dCurveAngle), dCurveLength)
        objLineTo.AddLineTo(-dblH, dblInsideDiameter / 2 - UIHelper.m_WasherData.m_R)

        objSpin.Update()
        objSpin.ResetSizeBox()
    End Sub
End Module
