' Builds two nut solids inside a parent object: a spun knurled nut and a swept lifting nut. Each
' routine creates its shape through Shapes, reuses an existing component item or adds one when the
' collection is empty, and draws closed 2D profiles point by point from the nut data arguments. It
' then calls Update and ResetSizeBox so the solid and its bounds reflect the new profiles. The
' knurled routine picks one of two outlines depending on whether dNutData5 is positive, while the
' lifting routine places a circular cross-section at a zeroed origin and derives its path's arc
' and end point from tangent geometry.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports DordaTra
Partial Module Nuts
    Public Sub CreateKnurlledShape(ByRef objParent As Object, ByRef dblFlatWidth As Double, ByRef dblHeight As Double, ByRef dNutData1 As Double, ByRef dNutData2 As Double, ByRef dNutData3 As Double, ByRef dNutData4 As Double, ByRef dNutData5 As Double, ByRef dblNominalSize As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
        'Create a Single Shape by User ---------------------------------------------
        Dim objShape As Object
        Dim objTapShape As Object
        Dim objBodyShape As Object
        Dim objCompProfile1 As Object
        Dim objProfile1 As Object
        Dim objCompProfile2 As Object
        Dim objProfile2 As Object
        Dim dblRatio As Double
        Dim dblExtraDiamForChamfer As Double

        ' Pushes the outer edge of each body profile 30 units past the nut's outer radius, e.g.
        ' flat width 20 puts the far edge at x = 10 + 30 = 40.
        Dim dblTopOffset As Double = 30 'This facilitates extrusion for body shape

        ' The extra 0.2 is only read in the positive branch below. For nominal size 8 it widens
        ' the tap half-width from 4 to (8 + 0.2) / 2 = 4.1.
        If dNutData5 > 0 Then
            dblExtraDiamForChamfer = 0.2
        End If

        'Create New Shape
        objShape = Shapes.Spin(objParent)

        objShape.Name = My.Resources.IDS_SN_KNURLLED_NUT 'Set Name

        objShape.Components(CType(14, EyeShapeComponentTypes)).Item(1).Variable(CType(1, EyeSolidComponentVariables)).Value = CType(1, EyeShapeOperationTypes)

        'Create tap shape (if primary)
        If dNutData5 > 0 Then
            'Create Profile Collection
            If objShape.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
                ' Adds an item only when the collection is empty; otherwise the first existing
                ' item is used.
                objTapShape = objShape.Components(CType(15, EyeShapeComponentTypes)).Add
            Else
                objTapShape = objShape.Components(CType(15, EyeShapeComponentTypes)).Item(1)
            End If

            objCompProfile1 = objTapShape.Profile
            'Create profile
            Call Shapes.SetPosition(objShape, tPosition)
            ' Closed rectangle from the axis (x = 0) out to the widened half-diameter, reaching
            ' down to depth dNutData3 and returning to the start point.
            objProfile1 = objCompProfile1.Components(CType(3, EyeShapeComponentTypes)).Add()
            objProfile1.SetStartPoint(0, 0)
            objProfile1.AddLineTo((dblNominalSize + dblExtraDiamForChamfer) / 2, 0)
            objProfile1.AddLineTo((dblNominalSize + dblExtraDiamForChamfer) / 2, -dNutData3)
            objProfile1.AddLineTo(0, -dNutData3)
            objProfile1.AddLineTo(0, 0)

            'Create Body Shape for tap
            If objShape.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
                objBodyShape = objShape.Components(CType(15, EyeShapeComponentTypes)).Add
            Else
                ' After the tap step the collection is no longer empty, so this lookup takes the
                ' Else path and returns the first item, and the body profile is added to that
                ' item's profile collection.
                objBodyShape = objShape.Components(CType(15, EyeShapeComponentTypes)).Item(1)
            End If

            ' Passes the radial gap between flat width and dNutData2, halved, and the height less
            ' dNutData1. For example, 20, 10, 8 and 3 give the arguments (5, 5).
            dblRatio = Heads.GetEllipticalRatio((dblFlatWidth - dNutData2) / 2, dblHeight - dNutData1)

            objCompProfile2 = objBodyShape.Profile
            'Create profile
            Call Shapes.SetPosition(objShape, tPosition)
            objProfile2 = objCompProfile2.Components(CType(3, EyeShapeComponentTypes)).Add()
            ' Outline: start at the inner radius at the top, drop by dNutData4, arc out to the
            ' flat half-width at depth height minus dNutData1, run out by the offset, rise to 0,
            ' then close back at the inner radius.
            objProfile2.SetStartPoint(dNutData2 / 2, 0)
            objProfile2.AddLineTo(dNutData2 / 2, -dNutData4)
            objProfile2.AddArcTo(dblFlatWidth / 2, -(dblHeight - dNutData1), -dblRatio)
            objProfile2.AddLineTo(dblFlatWidth / 2 + dblTopOffset, -(dblHeight - dNutData1))
            objProfile2.AddLineTo(dblFlatWidth / 2 + dblTopOffset, 0)
            objProfile2.AddLineTo(dNutData2 / 2, 0)
        Else
            'Create Body Shape
            If objShape.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
                objBodyShape = objShape.Components(CType(15, EyeShapeComponentTypes)).Add
            Else
                objBodyShape = objShape.Components(CType(15, EyeShapeComponentTypes)).Item(1)
            End If

            ' Fixed ratio used for the arc when dNutData5 is zero or negative and no tap profile
            ' is drawn.
            dblRatio = 0.25

            objCompProfile2 = objBodyShape.Profile
            'Create profile
            Call Shapes.SetPosition(objShape, tPosition)
            objProfile2 = objCompProfile2.Components(CType(3, EyeShapeComponentTypes)).Add()
            objProfile2.SetStartPoint(dNutData2 / 2, 0)
            ' Rounded corner of equal reach both ways. With dNutData2 = 10 and dNutData3 = 2 the
            ' path runs (5,0) → arc to (7,-2) → (37,-2) → (37,0) → (5,0).
            objProfile2.AddArcTo(dNutData2 / 2 + dNutData3, -dNutData3, -dblRatio)
            objProfile2.AddLineTo(dNutData2 / 2 + dNutData3 + dblTopOffset, -dNutData3)
            objProfile2.AddLineTo(dNutData2 / 2 + dNutData3 + dblTopOffset, 0)
            objProfile2.AddLineTo(dNutData2 / 2, 0)
        End If

        ' Both branches end here, so the shape is rebuilt and its size box recomputed only after
        ' every profile is drawn.
        Call objShape.Update
        Call objShape.ResetSizeBox
    End Sub

    Public Sub CreateLifting1(ByRef objParent As Object, ByRef dblFlatWidth As Double, ByRef dblHeight As Double, ByRef dblNominalSize As Double, ByRef dNutData1 As Double, ByRef dNutData2 As Double, ByRef dNutData3 As Double, ByRef dNutData4 As Double, ByRef dNutData5 As Double, ByRef dblThreadsPerInch As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation, Optional ByRef intFinish As Short = 0)
        Dim objShapeItem As Object
        Dim objSweepDtShape As Object
        Dim objSweepShape As Object
        Dim objSweepShapeItem As Object
        Dim objCompProfile1 As Object
        Dim objProfile1 As Object
        Dim objCompProfile2 As Object
        Dim objProfile2 As Object
        Dim objTapProfile As Object
        Dim objTapSweepShapeItem As Object
        Dim dEdgeOffX As Double
        Dim dEdgeOffY As Double
        Dim dEdgeOffZ As Double
        Dim dHGC As Double
        Dim dHEC As Double
        Dim dADC As Double
        Dim dA1 As Double
        Dim dA2 As Double
        Dim dA3 As Double
        Dim dChamL1 As Double 'xish value
        Dim dEZR As Double

        'Create New Sweep Shape ---------------------------------------------------
        objSweepDtShape = Shapes.Sweep(objParent)
        objSweepDtShape.Name = My.Resources.IDS_SN_LIFTING_NUT

        If objSweepDtShape.Components(CType(14, EyeShapeComponentTypes)).Count = 0 Then
            objSweepShape = objSweepDtShape.Components(CType(14, EyeShapeComponentTypes)).Add
        Else
            objSweepShape = objSweepDtShape.Components(CType(14, EyeShapeComponentTypes)).Item(1)
        End If

        If objSweepDtShape.Components(CType(15, EyeShapeComponentTypes)).Count = 0 Then
            objSweepShapeItem = objSweepDtShape.Components(CType(15, EyeShapeComponentTypes)).Add
        Else
            objSweepShapeItem = objSweepDtShape.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If

        Dim objPositionComp As Object ' IEyeShapeComponent
        ' Zeroes the first position item's X, Y and Z, and the following lines read them back, so
        ' later placements use whatever values the component holds after assignment.
        objPositionComp = objSweepDtShape.Components(CType(5, EyeShapeComponentTypes)).Item(1)

        objPositionComp.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = 0
        objPositionComp.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = 0
        objPositionComp.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = 0

        Dim dblXcord As Double = objPositionComp.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value
        Dim dblYcord As Double = objPositionComp.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value
        Dim dblZcord As Double = objPositionComp.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value

        objCompProfile1 = objSweepShapeItem.Profile
        objProfile1 = objCompProfile1.Components(CType(3, EyeShapeComponentTypes))
        objTapProfile = objProfile1.Add

        ' Places the cross-section profile at the read-back coordinates, passing zero for the two
        ' trailing arguments.
        Call Utils.setPosition(objCompProfile1, dblXcord, dblYcord, dblZcord, 0.0, 0.0)

        objTapProfile.SetStartPoint(0, 0)
        ' Circular cross-section centred on the profile origin and sized from half of dNutData3.
        objTapProfile.AddEllipse(0, 0, dNutData3 / 2)

        objCompProfile2 = objSweepDtShape.Components(CType(24, EyeShapeComponentTypes))
        objShapeItem = objCompProfile2.Item(1)
        objCompProfile1 = objShapeItem.Profile
        'Create line for the Landing Length
        If objCompProfile1.Components(CType(4, EyeShapeComponentTypes)).Count > 0 Then
            objTapSweepShapeItem = objCompProfile1.Components(CType(4, EyeShapeComponentTypes)).Item(1)

            objTapSweepShapeItem.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = dblXcord  'X
            objTapSweepShapeItem.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = dblYcord 'Y
            objTapSweepShapeItem.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = dblZcord  'Z
            objTapSweepShapeItem = Nothing
        End If
        '******************************
        '*        BODY SHAPE          *
        '******************************
        'Create accurate edge for group of hole

        dHGC = (dNutData2 - dblHeight - dNutData3 / 2 - dNutData5) ^ 2 + (dNutData1 / 2 - dNutData3 - dNutData5 - dNutData4 / 2) ^ 2
        ' dHGC is a squared distance with dx = dNutData2 − height − dNutData3/2 − dNutData5 and dy
        ' = dNutData1/2 − dNutData3 − dNutData5 − dNutData4/2. Subtracting r² with r = dNutData5 +
        ' dNutData3/2 gives a tangent length, which is real only while dHGC ≥ r².
        dHEC = Sqrt(dHGC - ((dNutData5 + dNutData3 / 2) ^ 2))

        dADC = (dNutData2 - dblHeight - dNutData3 / 2 - dNutData5) / (dNutData1 / 2 - dNutData3 - dNutData5 - dNutData4 / 2)
        dA2 = (dNutData5 + dNutData3 / 2) / dHEC

        ' Example: dNutData2 = 20, height = 14, dNutData1 = 14, dNutData3 = 2, dNutData4 = 4 and
        ' dNutData5 = 1 give dx = 4, dy = 2 and r = 2. This yields dHEC = 4 and dA3 = atan 2 −
        ' atan 0.5 ≈ 0.6435 rad (36.87°), with dA1 ≈ 143.13°.
        dA3 = Atan(dADC) - Atan(dA2)
        dA1 = 3.14159265358979 - dA3

        ' Arc end point from the example: X = 20 − (4·0.6 + 14) = 3.6, Y = 4·0.8 + 2 = 5.2, and
        ' the final line's X is 20 − 1 = 19.
        dEdgeOffX = dNutData2 - (dHEC * Sin(dA3) + dblHeight)
        dEdgeOffY = dHEC * Cos(dA3) + dNutData4 / 2
        dEdgeOffZ = dNutData2 - dNutData3 / 2

        ' The example gives 5.2 − (2.4 + 14 − 1) / 0.75 ≈ −15.33 for the final point's Y.
        dChamL1 = dEdgeOffY - (dHEC * Sin(dA3) + dblHeight - dNutData3 / 2) / Tan(dA3)

        ' Adds a new profile to the path shape's profile collection fetched just above, not to the
        ' cross-section's collection.
        objProfile1 = objCompProfile1.Components(CType(3, EyeShapeComponentTypes))
        objProfile2 = objProfile1.Add

        ' The supplementary angle is converted to degrees before the call (143.13° in the example)
        ' and paired with radius r.
        dEZR = Washers.GetEllipticalRatioFromAngle(dA1 * 180 / 3.14159265358979, dNutData5 + dNutData3 / 2)

        objProfile2.SetStartPoint(0, 0)
        ' The example path runs (0,0) → (0, 4) → arc to (3.6, 5.2) → (19, −15.33).
        objProfile2.AddLineTo(0, dNutData1 / 2 - dNutData3 - dNutData5)
        objProfile2.AddArcTo(dEdgeOffX, dEdgeOffY, dEZR)
        objProfile2.AddLineTo(dEdgeOffZ, dChamL1)

        Call objSweepDtShape.Update
        Call objSweepDtShape.ResetSizeBox
    End Sub

End Module
