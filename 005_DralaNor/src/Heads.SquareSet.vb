Imports DordaTra


Partial Module Heads

#Region " Square Set "
    ''' <summary>
    ''' Draws a Square Set Head.
    ''' </summary>
    ''' <param name="objParent">The object to draw as.</param>
    ''' <param name="dblHeadK">The K dimension of the bolt.</param>
    ''' <param name="dblHeadC">The C dimension of the bolt.</param>
    ''' <param name="dblHeadS">The S dimension of the bolt.</param>
    ''' <param name="dblHeadE">The E dimension of the bolt.</param>
    ''' <param name="tPosition">The position of the head.</param>
    ''' <returns>The new end position.</returns>
    Public Function CreateSquareSet(ByVal objParent As Object, ByVal dblHeadK As Double, ByVal dblHeadC As Double, ByVal dblHeadS As Double, ByVal dblHeadE As Double, ByRef tPosition As typShapeOrientation) As typHeadData

#If TRACING_ENABLED Then
        If Trace.m_dblTraceLevel >= Trace.LevelAlloc Then
                    Trace.WriteLine ("Heads.CreateSquareSet" )
  
        End If
#End If

        Dim objEyeIronCADSolidFeature As Object
        Dim objEyeIronCADProfile As Object
        Dim objEyeIronCADPath As Object
        Dim objEyeIronCADPrimitive As Object

        Dim objEyeIronCADSolidFilletChamfer As Object

        Dim x As Double
        Dim A As Double
        Dim r As Double

        Dim tTmpPosition As typShapeOrientation

        Dim newHeadData As typHeadData

        ' we need to draw a normal extrude but in the case of a head extrude we have to extrude the head body by the head thickness
        '  K, The height of the head minus the height of the chamfer. This will ensure that when measureing from the top face of the head,
        '      that you will be able to locate the same point from any head style.
        ' draw the chamfer
        If (dblHeadC > 0.000001) Then
            objEyeIronCADSolidFeature = Shapes.Spin(objParent)

            objEyeIronCADSolidFeature.Name = My.Resources.Resources.IDS_SN_SQUARESET_HEAD

            ' If the new feature already has a profile, the first one is reused so that no second
            ' profile is added.
            If objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Count = 0 Then
                objEyeIronCADProfile = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Add
            Else
                objEyeIronCADProfile = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Item(1)
            End If

            objEyeIronCADPath = objEyeIronCADProfile.Profile

            ' the shaft is in plane so set its position to the current position
            Call Shapes.SetPositionsEqual(tTmpPosition, tPosition)
            Call Shapes.SetPosition(objEyeIronCADSolidFeature, tTmpPosition)

            objEyeIronCADPrimitive = objEyeIronCADPath.Components(EyeShapeComponentTypes.eyePathCompLines).Add

            objEyeIronCADPrimitive.SetStartPoint(0, 0)
            ' The rectangle is E/2 wide and C high with one edge at x = 0. Spun, it gives a disc
            ' of diameter E and thickness C.
            objEyeIronCADPrimitive.AddLineTo(dblHeadE / 2, 0)
            objEyeIronCADPrimitive.AddLineTo(dblHeadE / 2, dblHeadC)
            objEyeIronCADPrimitive.AddLineTo(0, dblHeadC)
            objEyeIronCADPrimitive.AddLineTo(0, 0)


            objEyeIronCADSolidFeature.Update()
            objEyeIronCADSolidFeature.ResetSizeBox()

            ' Get the new position of the top of the head after the extrude
            Call Shapes.SetPositionsEqual(newHeadData.tPositionAtTop, tTmpPosition)

        End If
        ' draw the square head including the extra thickness
        objEyeIronCADSolidFeature = Shapes.Extrude(objParent)

        objEyeIronCADSolidFeature.Name = My.Resources.Resources.IDS_SN_SQUARESET_HEAD

        If objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompPositionFace).Count = 0 Then
            objEyeIronCADPrimitive = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompPositionFace).Add
        Else
            objEyeIronCADPrimitive = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompPositionFace).Item(1)
        End If
        ' eyeOperationNone makes this extrude add material. The reshape spin below is set to cut
        ' instead.
        objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompSolidsGraph).Item(1).Variable(EyeSolidComponentVariables.eyeSolidCompSolidCutExtrude).Value = EyeShapeOperationTypes.eyeOperationNone

        objEyeIronCADPrimitive.Variable(EyePositionAndAnchorComponentVariables.eyePositionCenterX).Value = 0
        objEyeIronCADPrimitive.Variable(EyePositionAndAnchorComponentVariables.eyePositionCenterY).Value = 0
        objEyeIronCADPrimitive.Variable(EyePositionAndAnchorComponentVariables.eyePositionCenterZ).Value = 0

        If objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompSolidsGraph).Count = 0 Then
            objEyeIronCADSolidFilletChamfer = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompSolidsGraph).Add
        Else
            objEyeIronCADSolidFilletChamfer = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompSolidsGraph).Item(1)
        End If

        ' The head thickness is now the part of the head below the chamfer. The K dimension
        ' is thickness that will remain after chamfering.
        objEyeIronCADSolidFilletChamfer.Variable(EyeSolidComponentVariables.eyeSolidCompSolidExtrusionDepth).Value = dblHeadK

        If objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Count = 0 Then
            objEyeIronCADProfile = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Add
        Else
            objEyeIronCADProfile = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Item(1)
        End If

        objEyeIronCADPath = objEyeIronCADProfile.Profile

        ' The top is measured again from tPosition, so it does not depend on whether the chamfer
        ' disc was drawn.
        Call Shapes.SetPositionsEqual(newHeadData.tPositionAtTop, tPosition)

        ' The Shaft leaves the sketch face of the head. The head is raised by the chamfer height,
        ' that is the C dimension.
        newHeadData.tPositionAtTop.dblZpos = newHeadData.tPositionAtTop.dblZpos + dblHeadC

        ' Draw the profile in plane so reset the position
        Call Shapes.SetPosition(objEyeIronCADSolidFeature, newHeadData.tPositionAtTop)

        ' find the angle to the intersection
        A = 0.5 * ((dblHeadE ^ 2 - dblHeadS ^ 2) ^ 0.5)
        ' Worked example for S = 10, E = 12: A = 0.5 * Sqr(144 - 100) ≈ 3.317 and r = 90 - 2 *
        ' 33.56 ≈ 22.89 degrees. E must exceed S. E = S gives A = 0 and r = 90, and E < S takes
        ' the root of a negative number, which gives NaN.
        r = 90 - (2 * Math.Atan(((dblHeadE / dblHeadS) ^ 2 - 1) ^ 0.5) * 180 / Math.PI)

        ' x is worked out once and passed negated to all four corner arcs, so the corners curve
        ' the same way and match.
        x = GetEllipticalRatioFromAngle(r, dblHeadE / 2)

        objEyeIronCADPrimitive = objEyeIronCADPath.Components(EyeShapeComponentTypes.eyePathCompLines).Add

        ' (S/2)^2 + A^2 = E^2/4, so every arc end point lies on the circle of diameter E. The
        ' profile is the square of width S with its corners cut back to that circle.
        objEyeIronCADPrimitive.SetStartPoint(dblHeadS / 2, A)
        objEyeIronCADPrimitive.AddArcTo(A, dblHeadS / 2, -x)
        ' first do the line without the radius to stop the weird inferences that a line insert tries to make
        objEyeIronCADPrimitive.AddLineTo(-A, dblHeadS / 2)
        objEyeIronCADPrimitive.AddArcTo(-dblHeadS / 2, A, -x)

        objEyeIronCADPrimitive.AddLineTo(-dblHeadS / 2, -A)
        objEyeIronCADPrimitive.AddArcTo(-A, -dblHeadS / 2, -x)

        objEyeIronCADPrimitive.AddLineTo(A, -dblHeadS / 2)
        objEyeIronCADPrimitive.AddArcTo(dblHeadS / 2, -A, -x)
        ' first do the line without the radius to stop the weird inferences that a line insert tries to make
        objEyeIronCADPrimitive.AddLineTo(dblHeadS / 2, A)


        objEyeIronCADSolidFeature.Update()
        objEyeIronCADSolidFeature.ResetSizeBox()

        ' add the head reshape
        objEyeIronCADSolidFeature = Shapes.Spin(objParent)

        objEyeIronCADSolidFeature.Name = My.Resources.Resources.IDS_SN_HEAD_RESHAPING

        objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompSolidsGraph).Item(1).Variable(EyeSolidComponentVariables.eyeSolidCompSolidCutExtrude).Value = EyeShapeOperationTypes.eyeOperationCut

        If objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Count = 0 Then
            objEyeIronCADProfile = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Add
        Else
            objEyeIronCADProfile = objEyeIronCADSolidFeature.Components(EyeShapeComponentTypes.eyeShapeCompProfilesGraph).Item(1)
        End If

        objEyeIronCADPath = objEyeIronCADProfile.Profile

        ' Raise the body by the insert thickness so draw the profile in plane
        newHeadData.tPositionAtTop.dblZpos = newHeadData.tPositionAtTop.dblZpos + dblHeadK

        Call Shapes.SetPosition(objEyeIronCADSolidFeature, newHeadData.tPositionAtTop)

        objEyeIronCADPrimitive = objEyeIronCADPath.Components(EyeShapeComponentTypes.eyePathCompLines).Add

        objEyeIronCADPrimitive.SetStartPoint(dblHeadE / 2, 0)
        ' Sqr(3)/3 is tan 30 degrees, so the triangle's slanted side runs at 30 degrees across the
        ' band between diameters S and E. For S = 10, E = 12 the depth at the outer edge is 1 *
        ' 0.577 = 0.577. Spinning it removes a conical ring at the corners only.
        objEyeIronCADPrimitive.AddLineTo(dblHeadE / 2, -((dblHeadE - dblHeadS) / 2) * (3 ^ 0.5) / 3)
        objEyeIronCADPrimitive.AddLineTo(dblHeadS / 2, 0)
        objEyeIronCADPrimitive.AddLineTo(dblHeadE / 2, 0)

        Return newHeadData

    End Function

#End Region

#Region " Combination square and round body head "

    ''' <summary>
    ''' Draws a round head and then a square neck sized by the hole diameter and hole length, both
    ''' starting from the same position.
    ''' </summary>
    Public Function CreateSmallHemiRoundLowSquareNeck(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation) As typHeadData
        ' --------------------------------------------------------------

        Dim newHeadData As typHeadData

#If TRACING_ENABLED Then
        If Trace.m_dblTraceLevel >= Trace.LevelAlloc Then
                    Trace.WriteLine ("Heads.CreateSmallHemiRoundLowSquareNeck" )
  
        End If
#End If

        ' Round body head

        Dim dblCarriageDia As Double = UIHelper.m_BoltData.m_DiaMid
        ' These values come from the shared UIHelper.m_BoltData, which must hold the current bolt
        ' before this is called.
        Dim dblCarriageLen As Double = UIHelper.m_BoltData.m_HoleLen
        Dim dblHoleDia As Double = UIHelper.m_BoltData.m_HoleDia

        Dim tTmpPosition As typShapeOrientation

        ' draw the head in plane
        Call Shapes.SetPositionsEqual(tTmpPosition, tPosition)
        tTmpPosition.dblZpos = tTmpPosition.dblZpos

        ' Round body head
        newHeadData = CreateLargeHemiRound(objParent, dblFlatWidth, dblHeadHeight, dblCarriageDia, dblCarriageLen, tTmpPosition, False)

        ' Neck is centered in the head
        Call CreateSquareNeck(objParent, dblHoleDia, dblCarriageLen, tTmpPosition)

        Return newHeadData

    End Function

    '--------------------------------------------------------------
    Public Function CreateStrengthHemiRoundSquareNeck(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation) As typHeadData
        ' --------------------------------------------------------------

        Dim newHeadData As typHeadData

#If TRACING_ENABLED Then
        If Trace.m_dblTraceLevel >= Trace.LevelAlloc Then
                    Trace.WriteLine ("Heads.CreateStrengthHemiRoundSquareNeck" )
  
        End If
#End If

        ' Round body head
        Dim dblCarriageDia As Double = UIHelper.m_BoltData.m_DiaMid
        Dim dblCarriageLen As Double = UIHelper.m_BoltData.m_HoleLen
        Dim dblHoleDia As Double = UIHelper.m_BoltData.m_HoleDia
        Dim dblNeckHeight As Double = UIHelper.m_BoltData.m_Dia
        Dim dblNeckGrip As Double

        ' dblNeckHeight holds the bolt diameter m_Dia. Up to 10 the grip is 0.3 and up to 20 it is
        ' 0.5. Above 20 no case matches, so the grip stays 0.
        Select Case dblNeckHeight
            Case Is <= 6
                ' M6
                dblNeckGrip = 0.3
            Case Is <= 8
                ' M8
                dblNeckGrip = 0.3
            Case Is <= 10
                ' M10
                dblNeckGrip = 0.3
            Case Is <= 12
                ' m12
                dblNeckGrip = 0.5
            Case Is <= 14
                ' m14
                dblNeckGrip = 0.5
            Case Is <= 16
                ' m16
                dblNeckGrip = 0.5
            Case Is <= 20
                ' m20
                dblNeckGrip = 0.5
        End Select

        newHeadData = CreateStrengthHemiRound(objParent, dblFlatWidth, dblHeadHeight, dblCarriageDia, _
            dblCarriageLen, dblHoleDia, dblNeckHeight, tPosition)

        ' The neck length is the hole length plus the grip allowance. For example, an M12 bolt
        ' with a hole length of 8 gives a neck of 8.5.
        Call CreateSquareNeck(objParent, dblHoleDia, dblCarriageLen + dblNeckGrip, tPosition)

        Return newHeadData

    End Function
#End Region

End Module
