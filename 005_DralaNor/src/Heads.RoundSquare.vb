Option Strict Off
Option Explicit On

Imports System.Math
Imports DordaTra
Imports ICAOCommon.UnitUtils
Imports ICAOCommon.CodeProfiler
Imports ICAOCommon.GlobalUtils
Imports DralaNor.UIHelper

Partial Module Heads

    ''' <summary>
    ''' Builds the square neck first, then the round head, then reshapes the flats. The neck and the
    ''' reshaping both take tPosition as the head reference.
    ''' </summary>
    Public Function CreateRoundSquare(ByVal objParent As Object, ByVal dblHeadHeight As Double, ByVal dblHeadDiameter As Double, ByVal dblSquareDepth As Double, ByVal dblSquareFilletRadius As Double, ByVal dblBodyDiameter As Double, ByRef tPosition As typShapeOrientation) As typHeadData
        'B182.1 7.2 ROUND SQUARE HEAD
        Dim objShape As Object
        Dim objExtrude As Object
        Dim objCylinderComponent As Object
        Dim objBox As Object
        Dim objBoxComponent As Object
        Dim objProfile As Object
        Dim objLineCollection As Object
        Dim tShape As typShapeOrientation
        Dim IUnit As New ICAOCommon.UnitUtils
        Dim dblBoxDia As Double

        'Create the square cylinder.
        objShape = Shapes.Extrude(objParent)

        objShape.Name = My.Resources.IDS_SN_SQUARE

        'If the cylinder component already exists, Update it to preserve color.
        If objShape.Components(CType(5, EyeShapeComponentTypes)).Count = 0 Then
            objCylinderComponent = objShape.Components(CType(5, EyeShapeComponentTypes)).Add
        Else
            objCylinderComponent = objShape.Components(CType(5, EyeShapeComponentTypes)).Item(1)
        End If

        'Set coordinates.
        objCylinderComponent.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = 0
        objCylinderComponent.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = 0
        objCylinderComponent.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = 0

        'If the box component already exists, Update it to preserve color.
        If objShape.Components(CType(14, EyeShapeComponentTypes)).Count = 0 Then
            objBox = objShape.Components(CType(14, EyeShapeComponentTypes)).Add
        Else
            objBox = objShape.Components(CType(14, EyeShapeComponentTypes)).Item(1)
        End If

        'Set the depth
        objBox.Variable(CType(55, EyeSolidComponentVariables)).Value = dblSquareDepth

        'If the box component already exists, Update it to preserve color.
        If objShape.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
            objBoxComponent = objShape.Components(CType(15, EyeShapeComponentTypes)).Add
        Else
            objBoxComponent = objShape.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If

        objProfile = objBoxComponent.Profile

        'Orient the square to the bottom of the cylinder.
        SetPositionsEqual(tShape, tPosition)
        If m_PartType = 0 Then
            ' For part type 0 the neck drops by the square depth, so it sits directly below the
            ' position. Other types also drop only by the square depth.
            tShape.dblZpos = tPosition.dblZpos - dblSquareDepth
        Else
            tShape.dblZpos = tPosition.dblZpos - dblSquareDepth
        End If

        Shapes.SetPosition(objShape, tShape)

        ' Half the diagonal of a square whose side equals the body diameter, (d/2)·√2. For d = 10
        ' it is about 7.071, so the diamond below has vertices 7.071 from the center and sides of
        ' exactly 10.
        dblBoxDia = ((((dblBodyDiameter / 2) ^ 2) * 2) ^ 0.5)
        objLineCollection = objProfile.Components(CType(3, EyeShapeComponentTypes)).Add

        ' Nonzero part types get the square turned 45° as a diamond with its vertices on the axes.
        ' Part type 0 gets an axis-aligned square with corners at ±d/2. Both have side d.
        If m_PartType <> 0 Then
            'Set the centerpoints
            objLineCollection.SetStartPoint(0, dblBoxDia)
            objLineCollection.AddLineTo(dblBoxDia, 0)
            'Add the rest of the lines for the square
            objLineCollection.AddLineTo(0, -dblBoxDia)
            objLineCollection.AddLineTo(-dblBoxDia, 0)
            objLineCollection.AddLineTo(0, dblBoxDia)
            'Fillets
            objLineCollection.AddFilletAt(1, dblSquareFilletRadius)
            objLineCollection.AddFilletAt(3, dblSquareFilletRadius)
            objLineCollection.AddFilletAt(5, dblSquareFilletRadius)
            objLineCollection.AddFilletAt(7, dblSquareFilletRadius)
        Else
            'Set the centerpoints
            objLineCollection.SetStartPoint(dblBodyDiameter / 2, dblBodyDiameter / 2)
            'Add the lines.
            objLineCollection.AddLineTo(dblBodyDiameter / 2, -dblBodyDiameter / 2)
            objLineCollection.AddLineTo(-dblBodyDiameter / 2, -dblBodyDiameter / 2)
            objLineCollection.AddLineTo(-dblBodyDiameter / 2, dblBodyDiameter / 2)
            objLineCollection.AddLineTo(dblBodyDiameter / 2, dblBodyDiameter / 2)
            'START FILLETS
            'Top right corner
            objLineCollection.AddFilletAt(1, dblSquareFilletRadius)
            'Bottom left corner
            objLineCollection.AddFilletAt(3, dblSquareFilletRadius)
            'Bottom right corner
            objLineCollection.AddFilletAt(5, dblSquareFilletRadius)
            'Top left corner
            objLineCollection.AddFilletAt(7, dblSquareFilletRadius)
            'End fillets
        End If

        objShape.Update()
        objShape.ResetSizeBox()

        'Create the round head.
        'Fix for G-2237
        Call CreateRound(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

        'Orient the square properly.
        SetPositionsEqual(tShape, tPosition)
        ' This offset is the square depth alone for every part type, matching the neck placement
        ' above.
        tShape.dblZpos = tPosition.dblZpos - dblSquareDepth
        tShape.dblXRot = 1
        'Rotate the square 180 degrees to fit the 77 series drawings.
        'Fix for G-2463
        tShape.dblRotAngle = IUnit.ConvertUnits(Globals.objPage, 180, ICUnit.icUnitAngleDegree, ICUnit.icUnitSystemDefault)
        'Apply reshaping command.
        'Fix for G-2237
        'Orient the flats on the square head
        If m_PartType <> 0 Then
            ' The second width is the span across corners: 2 × dblBoxDia, about 14.142 for d = 10,
            ' for the diamond. The square branch passes only d.
            CreateHeadReshaping(objParent, dblBodyDiameter, (dblBoxDia * 2), 30, tShape)
        Else
            CreateHeadReshaping(objParent, dblBodyDiameter, dblBodyDiameter, 30, tShape)
        End If
    End Function

End Module
