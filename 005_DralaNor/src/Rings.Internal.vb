Imports DordaTra

Partial Module Rings
#Region "Internal"
    ''' <summary>
    ''' Builds the internal ring outline symmetric about the Y axis, extrudes it by dblThickness and
    ''' places it at tPosition.
    ''' </summary>
    Public Sub CreateInternal(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, ByVal dblThickness As Double, ByVal dblHoleRadius As Double, ByRef tPosition As typShapeOrientation)

        Dim objShape As Object = Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_INTERNAL_RING
        'Extrude Shape
        Dim objExtrudeComponent
        ' Reuse an existing component when the shape already has one, so repeated builds do not
        ' stack duplicates.
        If objShape.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Count = 0 Then
            objExtrudeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Add
        Else
            objExtrudeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeExtrudeComponent).Item(1)
        End If
        'Extrude Position
        With objExtrudeComponent
            ' Anchor the extrude at the origin, since the profile coordinates below are relative
            ' to it and SetPosition moves the whole part.
            .Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorPositionX).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorPositionY).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorPositionZ).Value = 0
        End With

        'Solid Extrude
        Dim objSolidComponent
        If objShape.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Count = 0 Then
            objSolidComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Add
        Else
            objSolidComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeSolidComponent).Item(1)
        End If

        objSolidComponent.Variable(EyeSolidComponentVariables.eyeSolidDistance).Value = dblThickness

        Dim objShapeComponent
        If objShape.Components(EyeShapeComponentTypes.eyeShapeShapeComponent).Count = 0 Then
            objShapeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeShapeComponent).Add
        Else
            objShapeComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeShapeComponent).Item(1)
        End If
        Dim objprofile
        objprofile = objShapeComponent.Profile 'Recover background profile

        'Set internal ring position
        Shapes.SetPosition(objShape, tPosition)

        'Initial Values
        Dim dblEndX, dblEndY, dblBulge As Double
        Dim dblCornerAngle As Double = 40, dblStep As Double = 20
        Dim dblFilletR As Double
        ' 0.017453... is Pi/180, so 40° gives 0.698 rad and the half-angle used below is 20°.
        dblCornerAngle = dblCornerAngle * 0.017453292519943278 'To Radians
        dblStep = dblStep * 0.017453292519943278 'To Radians
        ' The difference of diameters is twice the radial width: OD 50 and ID 40 give 10, and then
        ' dblBulge is 4.
        dblFilletR = (dblOutsideDiameter - dblInsideDiameter)

        'Vertexes Generation Trigonometry
        Dim dblFoutX, dblFoutY, dblFcutX, dblFcutY, dblFinoutX, dblFinoutY, dblTopX, dblTopY As Double

        dblBulge = dblFilletR / 2.5 'Fillet Radius

        'Outward Vertexes
        dblFoutX = -(dblOutsideDiameter / 2 - dblFilletR * 1.75) * Math.Sin(dblCornerAngle / 2)      ' Fillet Center X
        dblFoutY = -(dblOutsideDiameter / 2 - dblFilletR * 1.75) * Math.Cos(dblCornerAngle / 2)      ' Fillet Center Y
        dblFcutX = -(dblOutsideDiameter / 2) * Math.Sin(dblCornerAngle / 2)                          ' Fillet Cut X
        dblFcutY = -(dblOutsideDiameter / 2) * Math.Cos(dblCornerAngle / 2)                          ' Fillet Cut Y
        dblEndY = (dblOutsideDiameter / 2 + Math.Abs(dblFcutY)) / (2 * dblFcutX)                  ' Arc Center Y

        'Inward Vertexes
        dblFinoutX = -(dblInsideDiameter / 2) * Math.Sin(dblCornerAngle / 2 + dblStep)               ' Fillet Center X
        dblFinoutY = -(dblInsideDiameter / 2) * Math.Cos(dblCornerAngle / 2 + dblStep)               ' Fillet Center Y
        dblEndX = (dblInsideDiameter / 2 + Math.Abs(dblFinoutY)) / (2 * dblFinoutX)                  ' Arc Center X

        'Hole position
        dblTopX = -(dblInsideDiameter / 2 - dblHoleRadius) * Math.Sin(dblCornerAngle / 2 + dblStep / 2.5)        ' Hole Center X
        dblTopY = -(dblInsideDiameter / 2 - dblHoleRadius) * Math.Cos(dblCornerAngle / 2 + dblStep / 2.5)        ' Hole Center Y

        'Draw Profile
        Dim objLine

        'Brand Boundary
        objLine = objprofile.Components(EyeShapeComponentTypes.eyeShapeCurveComponent).Add
        objLine.SetStartPoint(dblFoutX, dblFoutY)       'Set start point
        objLine.AddLineTo(dblFcutX, dblFcutY)          'Draw line to outward vertex1
        ' Points with negated X mirror the left side, keeping the outline symmetric.
        objLine.AddArcTo(-dblFcutX, dblFcutY, -dblEndY)    'Draw arc to outward vertex2
        objLine.AddLineTo(-dblFoutX, dblFoutY)         'Draw line to outward vertex3
        objLine.AddLineTo(-dblFinoutX, dblFinoutY)      'Draw line to inward vertex1
        objLine.AddArcTo(dblFinoutX, dblFinoutY, dblEndX)     'Draw arc to inward vertex2
        objLine.AddLineTo(dblFoutX, dblFoutY)         'Draw line to outward vertex1
        ' Fillet indices follow the segment order above, so reordering or adding segments moves
        ' them to other corners.
        objLine.AddFilletAt(1, dblBulge)                   'Corner Fillet V1
        objLine.AddFilletAt(5, dblBulge)                   'Corner Fillet V2
        objLine.AddFilletAt(7, dblBulge)                   'Corner Fillet V3
        objLine.AddFilletAt(9, dblBulge)                   'Corner Fillet V4

        'First Hole
        objLine = objprofile.Components(EyeShapeComponentTypes.eyeShapeCurveComponent).Add
        objLine.SetStartPoint(dblTopX, dblTopY)         'Set start point
        objLine.AddEllipse(dblTopX, dblTopY, dblHoleRadius)      'Draw Hole1

        'Second Hole
        objLine = objprofile.Components(EyeShapeComponentTypes.eyeShapeCurveComponent).Add
        objLine.SetStartPoint(-dblTopX, dblTopY)         'Set start point
        objLine.AddEllipse(-dblTopX, dblTopY, dblHoleRadius)      'Draw Hole2

        objShape.Update()
        objShape.ResetSizeBox()

    End Sub

#End Region

End Module
