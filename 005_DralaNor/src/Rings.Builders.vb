Imports DordaTra

Partial Module Rings

    ''' <summary>
    ''' The external screw locking ring: a flat ring on a shaft of dblShaftDiameter, dblLength deep
    ''' radially and dblThickness thick.
    ''' </summary>
    Public Sub CreateExternalSL(ByVal objParent As Object, ByVal dblShaftDiameter As Double, ByVal dblLength As Double, _
                                ByVal dblThickness As Double, ByRef tPosition As typShapeOrientation)
        CreateFlatRing(objParent, My.Resources.IDS_SN_RING_ESL, dblShaftDiameter, dblShaftDiameter + 2 * dblLength, dblThickness, tPosition)
    End Sub

    ''' <summary>
    ''' The internal screw locking ring: a flat ring in a bore of dblBoreDiameter, dblLength deep
    ''' radially and dblThickness thick.
    ''' </summary>
    Public Sub CreateInternalSL(ByVal objParent As Object, ByVal dblLength As Double, ByVal dblBoreDiameter As Double, _
                                ByVal dblThickness As Double, ByRef tPosition As typShapeOrientation)
        CreateFlatRing(objParent, My.Resources.IDS_SN_RING_ISL, dblBoreDiameter - 2 * dblLength, dblBoreDiameter, dblThickness, tPosition)
    End Sub

    ''' <summary>
    ''' The iron lock ring: bore d1, outside d2, d3 wide (thick).
    ''' </summary>
    Public Sub CreateIronLock(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, _
                              ByVal dblWidth As Double, ByRef tPosition As typShapeOrientation)
        CreateFlatRing(objParent, My.Resources.IDS_SN_RING_IRONLOCK, dblInsideDiameter, dblOutsideDiameter, dblWidth, tPosition)
    End Sub

    ''' <summary>
    ''' The bulge ratio (height over chord) of an arc of radius dblRadius that spans dblTurn of a full
    ''' turn, as AddArcTo takes it: a half turn gives 0.5.
    ''' </summary>
    Public Function GetEccentricityFromCurve(ByVal dblTurn As Double, ByVal dblRadius As Double) As Double
        Dim dblHalfAngle As Double = dblTurn * PI
        Dim dblChord As Double = 2 * dblRadius * Math.Sin(dblHalfAngle)
        If Math.Abs(dblChord) < MATH_ZERO Then Return 0
        Return dblRadius * (1 - Math.Cos(dblHalfAngle)) / dblChord
    End Function

    ' An annulus from dblInsideDiameter to dblOutsideDiameter extruded dblThickness.
    Private Sub CreateFlatRing(ByVal objParent As Object, ByVal strName As String, ByVal dblInsideDiameter As Double, _
                               ByVal dblOutsideDiameter As Double, ByVal dblThickness As Double, ByRef tPosition As typShapeOrientation)
        Dim objShape As Object = Extrude(objParent)
        objShape.Name = strName
        Dim objSolid As Object = If(objShape.Components(eyeSolidComponent).Count = 0, objShape.Components(eyeSolidComponent).Add, _
                                    objShape.Components(eyeSolidComponent).Item(1))
        objSolid.Variable(eySolidDepth).Value = dblThickness
        Dim objProfile As Object = If(objShape.Components(eyeProfileComponent).Count = 0, objShape.Components(eyeProfileComponent).Add, _
                                      objShape.Components(eyeProfileComponent).Item(1))
        Shapes.SetPosition(objShape, tPosition)
        Dim objInner As Object = objProfile.Profile.Components(eyEllipseComponent).Add
        objInner.SetStartPoint(0, 0)
        objInner.AddEllipse(0, 0, dblInsideDiameter / 2)
        Dim objOuter As Object = objProfile.Profile.Components(eyEllipseComponent).Add
        objOuter.SetStartPoint(0, 0)
        objOuter.AddEllipse(0, 0, dblOutsideDiameter / 2)
        objShape.Update()
        objShape.ResetSizeBox()
    End Sub

End Module
