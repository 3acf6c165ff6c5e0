' Builds a lock ring as a spun profile under the given parent, then adds up to three more shapes
' from CreateRemoveShape, depending on m_RingData.m_Flag and the inside diameter. The ring outline
' is traced and the spin updated first. Each extra shape is created at tPosition, moved to its own
' orientation, then updated and its size box reset. Flag values 2 and 3 also make the surface
' finish calls, and only flag 3 adds the third shape.
Imports System.Math
Imports DordaTra
Partial Module Rings
    Public Sub CreateLockRing(ByRef objParent As Object, _
                           ByRef dblInsideDiameter As Double, _
                           ByRef dblOutsideDiameter As Double, _
                           ByRef dblThickness As Double, _
                           ByRef tPosition As typShapeOrientation)

        Dim objSpin As Object, objBaseProfile As Object
        Dim objSegment As Object
        Dim objInnerProfile As Object
        Dim objOuterShape As Object
        Dim objInnerShape As Object
        Dim objJointShape As Object
        Dim tJointPosition As typShapeOrientation
        Dim tInnerPosition As typShapeOrientation
        Dim tSlotPosition As typShapeOrientation
        Dim dblRotation As Double

        Dim objUnitUtil = New ICAOCommon.UnitUtils

        '-----------------------------
        'Create ring
        '-----------------------------
        objSpin = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_LOCKRING_RING
        ' Reuses the spin's first profile component when one exists, so the outline goes into that
        ' profile rather than a second one.
        If objSpin.Components(EyeShapeComponentTypes.icShapeProfile).Count = 0 Then
            objInnerProfile = objSpin.Components(EyeShapeComponentTypes.icShapeProfile).Add()
        Else
            objInnerProfile = objSpin.Components(EyeShapeComponentTypes.icShapeProfile).Item(1)
        End If
        objBaseProfile = objInnerProfile.Profile
        Shapes.SetPosition(objSpin, tPosition)

        objSegment = objBaseProfile.Components(EyeShapeComponentTypes.icShapeSegment).Add

        ' adds segments to the profile
        objSegment.SetStartPoint(dblInsideDiameter / 2 + 0.5, 0)

        ' The closed outline runs in radius (first value) and height (second), with outer corners
        ' chamfered by m_RingData.m_c and inner corners by 0.5. For inside 20, outside 30,
        ' thickness 3 and m_c 0.5 it goes (10.5,0), (14.5,0), (15,0.5), (15,2.5), (14.5,3),
        ' (10.5,3), (10,2.5), (10,0.5) and back to (10.5,0).
        objSegment.AddLineTo(dblOutsideDiameter / 2 - m_RingData.m_c, 0)
        objSegment.AddLineTo(dblOutsideDiameter / 2, m_RingData.m_c)
        objSegment.AddLineTo(dblOutsideDiameter / 2, dblThickness - m_RingData.m_c)
        objSegment.AddLineTo(dblOutsideDiameter / 2 - m_RingData.m_c, dblThickness)
        objSegment.AddLineTo(dblInsideDiameter / 2 + 0.5, dblThickness)
        objSegment.AddLineTo(dblInsideDiameter / 2, dblThickness - 0.5)
        objSegment.AddLineTo(dblInsideDiameter / 2, 0.5)
        objSegment.AddLineTo(dblInsideDiameter / 2 + 0.5, 0)

        ' update the shape to see the effect of adding the segments
        objSpin.Update()
        objSpin.ResetSizeBox()

        objOuterShape = CreateRemoveShape(objParent, m_RingData.m_d3, m_RingData.m_d3, dblThickness, tPosition, 1)

        ' Places the first extra shape at the outer radius on the Y axis, centred in the ring's
        ' thickness.
        tJointPosition.dblYPos = dblOutsideDiameter / 2
        tJointPosition.dblZpos = dblThickness / 2

        dblRotation = objUnitUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.icDegrees, ICAOCommon.UnitUtils.ICUnit.icRadians)

        ' Turns it 90 degrees about the X axis, converted to radians first and added to the angle
        ' the orientation already holds.
        tJointPosition.dblXRot = 1
        tJointPosition.dblRotAngle = tJointPosition.dblRotAngle + dblRotation

        Shapes.SetPosition(objOuterShape, tJointPosition)

        If m_RingData.m_Flag = 2 Or m_RingData.m_Flag = 3 Then
            Utils.SetSurfaceFinish(objParent, 0)
            Nuts.SetSurfaceFinish(objOuterShape, 20, m_RingData.m_d3 / 2, 0, 0, dblThickness / 2)
        End If

        objOuterShape.Update()
        objOuterShape.ResetSizeBox()

        If m_RingData.m_Flag = 2 Or m_RingData.m_Flag = 3 Then
            ' The second shape is added only when the inside diameter is over 30.
            If dblInsideDiameter > 30 Then


                objInnerShape = CreateRemoveShape(objParent, m_RingData.m_d3, m_RingData.m_d3, dblThickness, tPosition, 1)

                ' Sits on the outer radius at 210 degrees around from the X axis, so an outside
                ' diameter of 60 gives X -25.98 and Y -15. The rotation axis (-sin 30°, cos 30°)
                ' is perpendicular to that radial direction.
                tInnerPosition.dblXPos = -dblOutsideDiameter / 2 * Cos(PI / 6)
                tInnerPosition.dblYPos = -dblOutsideDiameter / 2 * Sin(PI / 6)
                tInnerPosition.dblZpos = dblThickness / 2

                dblRotation = objUnitUtil.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.icDegrees, ICAOCommon.UnitUtils.ICUnit.icRadians)

                tInnerPosition.dblXRot = -Sin(PI / 6)
                tInnerPosition.dblYRot = Cos(PI / 6)

                tInnerPosition.dblRotAngle = tInnerPosition.dblRotAngle + dblRotation

                Shapes.SetPosition(objInnerShape, tInnerPosition)

                Utils.SetSurfaceFinish(objParent, 0)
                Nuts.SetSurfaceFinish(objInnerShape, 20, m_RingData.m_d3 / 2, 0, 0, dblThickness / 2)

                objInnerShape.Update()
                objInnerShape.ResetSizeBox()
            End If
            If m_RingData.m_Flag = 3 Then
                objJointShape = CreateRemoveShape(objParent, dblOutsideDiameter, dblOutsideDiameter - 2 * m_RingData.m_A, m_RingData.m_B, tPosition, 2)
                ' Centres the third shape, of height m_B, in the thickness, so thickness 4 and m_B
                ' 2 give Z 1 and a span from 1 to 3.
                tSlotPosition.dblZpos = dblThickness / 2 - m_RingData.m_B / 2

                Shapes.SetPosition(objJointShape, tSlotPosition)

                objJointShape.Update()
                objJointShape.ResetSizeBox()

            End If
        End If

    End Sub

End Module
