' Builds ring solids by sweeping a 2D cross-section sketch, and can cut notches or holes into them
' with extruded subtracting shapes. CreateForAxile picks the cross-section from m_RingData.m_Flag:
' flag 4 draws a circle, flag 3 a plain rectangle, and flags 1 and 2 a rectangle with a chamfered
' outer corner and an optional sloped inner corner. For flag 4, and for flags 1 and 2 when m_L is
' positive, it calls CreateRemoveShape and then positions the cutter relative to tPosition.
' CreateRemoveShape makes an extrusion whose solid operation is subtract, with a rectangle, circle
' or pair of circles as its outline. Both reuse the first existing component of each kind before
' adding one, and both finish with Update then ResetSizeBox.
Partial Module Rings

    Public Sub CreateForAxile(ByRef objParent As Object, ByRef dblInsideDiameter As Double, ByRef dblOutsideDiameter As Double, _
       ByRef dblThickness As Double, ByRef tPosition As typShapeOrientation)

        Dim objSweepFeat As Object
        Dim objSweepComp As Object
        Dim objProfileSketch As Object
        Dim objEllipse As Object
        Dim objRemoveFeature As Object

        Dim pPosition As New typShapeOrientation
        Dim Unit As New ICAOCommon.UnitUtils

        objSweepFeat = Spin(objParent)

        If m_RingData.m_Flag = 4 Then
            objSweepFeat.Name = My.Resources.IDS_SN_IRON_RING   '= "Iron Ring"
        Else
            objSweepFeat.Name = My.Resources.IDS_SN_FORAXILE_RING   '= "For-Axile Ring"
        End If

        ' The first existing profile component is reused, so repeated calls do not stack several
        ' cross-sections on one sweep.
        If objSweepFeat.Components(eySweepProfileComponent).Count = 0 Then
            objSweepComp = objSweepFeat.Components(eySweepProfileComponent).Add
        Else
            objSweepComp = objSweepFeat.Components(eySweepProfileComponent).Item(1)
        End If

        objProfileSketch = objSweepComp.Profile

        ' The feature is placed before the profile is drawn, so every coordinate below is local to
        ' the ring's own axis.
        Shapes.SetPosition(objSweepFeat, tPosition)

        '!!!! --> PROVIDING SOME USEFUL INFORMATION
        ' SweepProfile component ALWAYS lays on the PLANE perpendicular
        ' to the AXE, along which SweepPath is drawing.

        'create profile component
        objEllipse = objProfileSketch.Components(eyEllipseComponent).Add
        Dim RemoveFeatOffet As Double
        If m_RingData.m_Flag = 4 Then
            ' For-Axle Iron
            If dblOutsideDiameter > 0.000001 And dblInsideDiameter = 0 Then
                ' With only the outside diameter given, the circle of diameter d3 is centred at (D
                ' - d3)/2 so that it touches the outer radius. For example, D=100 and d3=10 give
                ' centre 45 and radius 5, spanning 40 to 50.
                objEllipse.SetStartPoint((dblOutsideDiameter - m_RingData.m_d3) / 2, 0)
                objEllipse.AddEllipse((dblOutsideDiameter - m_RingData.m_d3) / 2, 0, m_RingData.m_d3 / 2)
                ' This is the depth of the flat cut. D=100, d3=10 and B=30 give sqrt(80^2 - 900),
                ' about 74.16, so the offset is about 12.92.
                RemoveFeatOffet = (dblOutsideDiameter - Math.Sqrt((dblOutsideDiameter - 2 * m_RingData.m_d3) ^ 2 - m_RingData.m_B ^ 2)) / 2
            ElseIf dblOutsideDiameter = 0 And dblInsideDiameter > 0.000001 Then
                ' With only the inside diameter given, the circle is centred at (d + d3)/2, which
                ' puts its inner edge on the inner radius.
                objEllipse.SetStartPoint((dblInsideDiameter + m_RingData.m_d3) / 2, 0)
                objEllipse.AddEllipse((dblInsideDiameter + m_RingData.m_d3) / 2, 0, m_RingData.m_d3 / 2)
                ' This needs d >= B, because otherwise Math.Sqrt gets a negative value and returns
                ' NaN. If neither diameter case matches, the offset stays 0 and the ellipse gets
                ' no geometry.
                RemoveFeatOffet = (dblInsideDiameter - Math.Sqrt(dblInsideDiameter ^ 2 - m_RingData.m_B ^ 2)) / 2 + m_RingData.m_d3
            End If
            ' create removefeat
            objRemoveFeature = CreateRemoveShape(objParent, m_RingData.m_B, RemoveFeatOffet, m_RingData.m_d3, tPosition, 0)
            SetPositionsEqual(pPosition, tPosition)
            ' Shifting X by -B/2 centres the rectangle's length on the ring axis.
            pPosition.dblXPos = -m_RingData.m_B / 2
            If dblOutsideDiameter > 0.000001 And dblInsideDiameter = 0 Then
                ' The rectangle spans from D/2 - offset up to D/2. In the example above, that is
                ' from about 37.08 to 50.
                pPosition.dblYPos = (dblOutsideDiameter / 2) - RemoveFeatOffet
            ElseIf dblOutsideDiameter = 0 And dblInsideDiameter > 0.000001 Then
                pPosition.dblYPos = (dblInsideDiameter / 2) - RemoveFeatOffet + m_RingData.m_d3
            End If
            ' Shifting Z by -d3/2 centres the d3-deep extrusion on the plane of the circular
            ' cross-section.
            pPosition.dblZpos = -m_RingData.m_d3 / 2
            Shapes.SetPosition(objRemoveFeature, pPosition)
            objRemoveFeature.Update()
            objRemoveFeature.ResetSizeBox()

        ElseIf m_RingData.m_Flag = 3 Then
            ' This is a closed rectangle from the inner radius to the outer radius, dblThickness
            ' high.
            objEllipse.SetStartPoint(dblInsideDiameter / 2, 0)
            objEllipse.AddLineTo(dblOutsideDiameter / 2, 0)
            objEllipse.AddLineTo(dblOutsideDiameter / 2, dblThickness)
            objEllipse.AddLineTo(dblInsideDiameter / 2, dblThickness)
            objEllipse.AddLineTo(dblInsideDiameter / 2, 0)

        ElseIf m_RingData.m_Flag = 1 Or m_RingData.m_Flag = 2 Then
            'IF r1 is too small than we have rectangle array - without arc
            If m_RingData.m_r1 > 0.000001 Then
                ' The outer top corner is cut back by m_c at 45 degrees.
                objEllipse.SetStartPoint(dblInsideDiameter / 2, 0)
                objEllipse.AddLineTo(dblOutsideDiameter / 2, 0)
                objEllipse.AddLineTo(dblOutsideDiameter / 2, dblThickness - m_RingData.m_c)
                objEllipse.AddLineTo(dblOutsideDiameter / 2 - m_RingData.m_c, dblThickness)
                objEllipse.AddLineTo(m_RingData.m_r1 / 2, dblThickness)
                ' Both legs of this segment equal d/2 - r1/2, so the edge is at 45 degrees. For
                ' example, d=20, r1=30 and T=10 give a line from (15,10) to (10,5).
                objEllipse.AddLineTo(dblInsideDiameter / 2, dblThickness - m_RingData.m_r1 / 2 + dblInsideDiameter / 2)
                objEllipse.AddLineTo(dblInsideDiameter / 2, 0)
            Else
                objEllipse.SetStartPoint(dblInsideDiameter / 2, 0)
                objEllipse.AddLineTo(dblOutsideDiameter / 2, 0)
                objEllipse.AddLineTo(dblOutsideDiameter / 2, dblThickness - m_RingData.m_c)
                objEllipse.AddLineTo(dblOutsideDiameter / 2 - m_RingData.m_c, dblThickness)
                objEllipse.AddLineTo(dblInsideDiameter / 2, dblThickness)
                objEllipse.AddLineTo(dblInsideDiameter / 2, 0)
            End If
            'in case where L = 0 - there is no chamfer at all
            If m_RingData.m_L > 0.000001 Then
                ' Type 1 gives a circle of diameter d3 extruded dblThickness deep. It is then
                ' offset along Y by m_L.
                objRemoveFeature = CreateRemoveShape(objParent, m_RingData.m_d3, m_RingData.m_d3, dblThickness, tPosition, 1)
                SetPositionsEqual(pPosition, tPosition)
                pPosition.dblYPos = m_RingData.m_L
                Shapes.SetPosition(objRemoveFeature, pPosition)
                objRemoveFeature.Update()
                objRemoveFeature.ResetSizeBox()
            End If
        End If

        ' The sweep is updated only after any cutter exists, so the final size box is computed
        ' last.
        objSweepFeat.Update()
        objSweepFeat.ResetSizeBox()

    End Sub


    ''' <summary>
    ''' iReShapeType 0 draws a length by width rectangle, 1 a circle of diameter dblLength, and 2
    ''' concentric circles of diameters dblWidth and dblLength. Any other value still gets the
    ''' washer name but no outline.
    ''' </summary>
    Public Function CreateRemoveShape(ByRef objParent As Object, ByRef dblLength As Double, ByRef dblWidth As Double,
                                      ByRef dblHeight As Double, ByRef tPosition As typShapeOrientation, ByRef iReShapeType As Short) As Object

        Dim objRemoveFeature As Object
        Dim objRemoveSolid As Object
        Dim objRemoveSketch As Object
        Dim obj2D As Object
        Dim objCurve As Object

        'DONE ON 07 SEP 08 ----------------> Start_____________
        Dim objProfileSketch As Object
        'Done on 07-09-08>-------------<End---------------------
        objRemoveFeature = Extrude(objParent)

        'remove feature component
        If iReShapeType = 1 Then
            objRemoveFeature.Name = My.Resources.IDS_SN_REMOVESHAPE_CYLINDER
        ElseIf iReShapeType = 2 Then
            objRemoveFeature.Name = My.Resources.IDS_SN_REMOVESHAPE_RING
        Else
            objRemoveFeature.Name = My.Resources.IDS_SN_WASHER_TRIBLOCK
        End If

        If objRemoveFeature.Components(eySweepComponent).Count = 0 Then
            objCurve = objRemoveFeature.Components(eySweepComponent).Add
        Else
            objCurve = objRemoveFeature.Components(eySweepComponent).Item(1)
        End If

        'dropping outline envolope for the object
        objCurve.Variable(eyePositionXVariable).Value = 0
        objCurve.Variable(eyePositionYVariable).Value = 0
        objCurve.Variable(eyePositionZVariable).Value = 0


        If objRemoveFeature.Components(eySolidComponent).Count = 0 Then
            objRemoveSolid = objRemoveFeature.Components(eySolidComponent).Add
        Else
            objRemoveSolid = objRemoveFeature.Components(eySolidComponent).Item(1)
        End If

        ' dblHeight is the extrusion depth, and the subtract operation makes this solid cut
        ' material away rather than add it.
        objRemoveSolid.Variable(eySweepSolidHeight).Value = dblHeight
        objRemoveSolid.Variable(eySolidOperation).Value = eyeSolidSubtract

        'There must be just ONE obect - SweepProfile for a ring
        'DONE ON 07 SEP 08 ----------------> Start_____________

        If objRemoveFeature.Components(eySweepProfileComponent).Count = 0 Then
            objProfileSketch = objRemoveFeature.Components(eySweepProfileComponent).Add
        Else
            objProfileSketch = objRemoveFeature.Components(eySweepProfileComponent).Item(1)
        End If
        objRemoveSketch = objProfileSketch.Profile

        'Done on 07-09-08>-------------<End---------------------

        'new object - sketchable
        obj2D = objRemoveSketch.Components(eyEllipseComponent).Add

        If iReShapeType = 0 Then 'rectangle
            obj2D.SetStartPoint(0, 0)
            obj2D.AddLineTo(dblLength, 0)
            obj2D.AddLineTo(dblLength, dblWidth)
            obj2D.AddLineTo(0, dblWidth)
            obj2D.AddLineTo(0, 0)

        ElseIf iReShapeType = 1 Then 'circle
            obj2D.SetStartPoint(0, 0)
            obj2D.AddEllipse(0, 0, dblLength / 2)

        ElseIf iReShapeType = 2 Then 'ring
            'inside circle
            obj2D.SetStartPoint(0, 0)
            obj2D.AddEllipse(0, 0, dblWidth / 2)

            'outside circle
            obj2D = objRemoveSketch.Components(eyEllipseComponent).Add
            obj2D.SetStartPoint(0, 0)
            obj2D.AddEllipse(0, 0, dblLength / 2)

        End If

        objRemoveFeature.Update()
        objRemoveFeature.ResetSizeBox()

        ' The feature is returned already updated, and callers still set its position and update
        ' it again.
        CreateRemoveShape = objRemoveFeature

    End Function

End Module
