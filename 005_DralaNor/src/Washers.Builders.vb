Imports DordaTra

Partial Module Washers

    ''' <summary>
    ''' The double coil spring washer: two single coils of section dblThickness, the second laid on
    ''' the first, so the pair stands dblFreeHeight high when dblFreeHeight is twice the section.
    ''' </summary>
    Public Sub CreateDoubleCoil(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, _
                                ByVal dblThickness As Double, ByVal dblFreeHeight As Double, ByRef tPosition As typShapeOrientation)
        Dim tUpper As typShapeOrientation
        CreateSingleCoil(objParent, dblInsideDiameter, dblOutsideDiameter, dblThickness, tPosition)
        Shapes.SetPositionsEqual(tUpper, tPosition)
        tUpper.dblZpos = tUpper.dblZpos + dblFreeHeight - dblThickness
        CreateSingleCoil(objParent, dblInsideDiameter, dblOutsideDiameter, dblThickness, tUpper)
    End Sub

    ''' <summary>
    ''' The round taper washer: a ring spun from its half section, dblHeight thick at the bore and
    ''' tapering to half that at the outside diameter.
    ''' </summary>
    Public Sub CreateRoundTaper(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, _
                                ByVal dblHeight As Double, ByRef tPosition As typShapeOrientation)
        Dim objSpin As Object = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_WASHER_ROUND_TAPER
        Dim cProfile As Object
        cProfile = If(objSpin.Components(eyeProfileComponent).Count = 0, objSpin.Components(eyeProfileComponent).Add(), _
                      objSpin.Components(eyeProfileComponent).Item(1))
        Shapes.SetPosition(objSpin, tPosition)
        Dim cLine As Object = cProfile.Profile.Components(eyeLineToComponent).Add
        cLine.SetStartPoint(dblInsideDiameter / 2, 0)
        cLine.AddLineTo(dblOutsideDiameter / 2, 0)
        cLine.AddLineTo(dblOutsideDiameter / 2, dblHeight / 2)
        cLine.AddLineTo(dblInsideDiameter / 2, dblHeight)
        cLine.AddLineTo(dblInsideDiameter / 2, 0)
        objSpin.Update()
        objSpin.ResetSizeBox()
    End Sub

End Module
