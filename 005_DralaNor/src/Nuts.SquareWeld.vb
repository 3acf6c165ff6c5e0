' Builds nut geometry as shapes under a parent object. CreateTightShape extrudes a D-shaped
' profile as a subtracting cut. CreateSquareWeld extrudes a square body with a round bore, applies
' surface finishes, and then adds a subtracting revolved shape that trims the body. Both routines
' follow the same order: create the shape, reuse the existing anchor, solid and profile components
' or add them, zero the anchor, set the solid variables, place the shape with tPosition, and then
' draw closed curves into the profile. The curves are drawn around the origin, so tPosition alone
' decides where the result sits.
Imports ICAOCommon
Imports DordaTra

Partial Module Nuts

    ''' <summary>
    ''' Cuts a pocket of depth dblHeight with a D-shaped cross section: a strip one unit wide joined
    ''' to a half circle of diameter dRoundData1.
    ''' </summary>
    Public Sub CreateTightShape(ByRef objParent As Object, ByRef dblHeight As Double, ByRef dRoundData1 As Double, ByRef tPosition As typShapeOrientation)

        Dim objExtrude As Object
        Dim objCylinder As Object
        Dim objContour As Object
        Dim objArcTo As Object
        Dim objArcSolidComponent As Object
        Dim objAnchor As Object
        Dim dEllipticalRatio As Double
        Dim util As New UnitUtils

        objExtrude = Shapes.Extrude(objParent)
        With objExtrude

            ' Reuses the first component when one is already present, so calling this again on the
            ' same extrude does not stack duplicate anchors.
            If .Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Count = 0 Then
                objAnchor = .Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Add
            Else
                objAnchor = .Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Item(1)
            End If

            'EYE Position and Anchor Component
            With objAnchor
                .Variable(EyePositionAndAnchorComponentVariables.eVariableXPosition).Value = 0
                .Variable(EyePositionAndAnchorComponentVariables.eVariableYPosition).Value = 0
                .Variable(EyePositionAndAnchorComponentVariables.eVariableZPosition).Value = 0
            End With

            If .Components(EyeShapeComponentTypes.eEyeSolidComponent).Count = 0 Then
                objCylinder = .Components(EyeShapeComponentTypes.eEyeSolidComponent).Add
            Else
                objCylinder = .Components(EyeShapeComponentTypes.eEyeSolidComponent).Item(1)
            End If
            With objCylinder
                'EYE SOLID COMPONENT VARIABLES
                .Variable(EyeSolidComponentVariables.eVariableShapeMergeParameters).Value = EyeShapeOperationTypes.eShapeOpSubtract
                ' Because the merge mode is subtract, this length is the depth of the cut, not the
                ' height of added material.
                .Variable(EyeSolidComponentVariables.eVariableLength).Value = dblHeight
            End With

            If .Components(EyeShapeComponentTypes.eEyeProfileComponent).Count = 0 Then
                objArcSolidComponent = .Components(EyeShapeComponentTypes.eEyeProfileComponent).Add
            Else
                objArcSolidComponent = .Components(EyeShapeComponentTypes.eEyeProfileComponent).Item(1)
            End If

            objContour = objArcSolidComponent.Profile

            ' Placement happens before any curve is added, and it uses the caller's orientation
            ' unchanged.
            Shapes.SetPosition(objExtrude, tPosition)
            objArcTo = objContour.Components(EyeShapeComponentTypes.eEyeCurveComponent).Add

            ' The ratio is for a 180-degree arc with radius dRoundData1 / 2, so the closing arc is
            ' a half circle between the two ends of the diameter.
            dEllipticalRatio = Washers.GetEllipticalRatioFromAngle(180, dRoundData1 / 2)
            With objArcTo
                ' Set a point on the diameter 
                .SetStartPoint(0, -dRoundData1 / 2)
                ' These three lines form the flat side: with dRoundData1 = 10, the path runs
                ' (0,-5) to (-1,-5) to (-1,5) to (0,5), and the arc returns to (0,-5).
                .AddLineTo(-1, -dRoundData1 / 2)
                .AddLineTo(-1, dRoundData1 / 2)
                .AddLineTo(0, dRoundData1 / 2)
                .AddArcTo(0, -dRoundData1 / 2, dEllipticalRatio)
            End With

            ' The extrude is rebuilt from the new profile, and its bounding box is then reset to
            ' match.
            objExtrude.Update
            objExtrude.ResetSizeBox

        End With

    End Sub

    ''' <summary>
    ''' Builds a square weld nut: a body of height dblHeight + dNutData1 with a bore of diameter
    ''' dblNominalSize, trimmed by a spun cut that uses dblFlatWidth, dblHeight and dNutData1.
    ''' </summary>
    Public Sub CreateSquareWeld(ByRef objParent As Object, _
                                ByRef dblFlatWidth As Double, ByRef dblHeight As Double, ByRef dblNominalSize As Double, _
                                ByRef dNutData1 As Double, ByRef dNutData2 As Double, ByRef dblThreadsPerInch As Double, _
                                ByRef tPosition As typShapeOrientation, _
                                Optional ByRef intFinish As Short = 0)

        Dim objExtrude As Object
        Dim objCircular As Object
        Dim objContour As Object
        Dim objCircle As Object
        Dim objFlat As Object
        Dim objRectangle As Object
        Dim objAnchor As Object
        Dim dblDiameter As Double
        Dim tSpinPosition As typShapeOrientation
        Dim objSpin As Object
        Dim objSpinProfileCyl As Object
        Dim objXSection1 As Object
        Dim objXSection2 As Object
        Dim util As New UnitUtils

        ' The extrude stays in the default merge mode, so it adds material; the spin later in this
        ' routine is the part that subtracts.
        objExtrude = Shapes.Extrude(objParent)

        objExtrude.Name = My.Resources.IDS_SN_SQUAREWELD_NUT

        If objExtrude.Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Count = 0 Then
            objAnchor = objExtrude.Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Add
        Else
            objAnchor = objExtrude.Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Item(1)
        End If

        'EYE Position and Anchor Component
        With objAnchor
            .Variable(EyePositionAndAnchorComponentVariables.eVariableXPosition).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eVariableYPosition).Value = 0
            .Variable(EyePositionAndAnchorComponentVariables.eVariableZPosition).Value = 0
        End With

        If objExtrude.Components(EyeShapeComponentTypes.eEyeSolidComponent).Count = 0 Then
            objCircular = objExtrude.Components(EyeShapeComponentTypes.eEyeSolidComponent).Add
        Else
            objCircular = objExtrude.Components(EyeShapeComponentTypes.eEyeSolidComponent).Item(1)
        End If
        ' The extra dNutData1 gives the body stock below dblHeight, which the second spun section
        ' later shapes.
        With objCircular
            'EYE SOLID COMPONENT VARIABLES
            .Variable(EyeSolidComponentVariables.eVariableLength).Value = dblHeight + dNutData1
        End With

        If objExtrude.Components(EyeShapeComponentTypes.eEyeProfileComponent).Count = 0 Then
            objFlat = objExtrude.Components(EyeShapeComponentTypes.eEyeProfileComponent).Add
        Else
            objFlat = objExtrude.Components(EyeShapeComponentTypes.eEyeProfileComponent).Item(1)
        End If

        ' Both the square and the circle go into the same profile, so the circle leaves a bore
        ' through the square.
        objContour = objFlat.Profile

        Shapes.SetPosition(objExtrude, tPosition)
        objRectangle = objContour.Components(EyeShapeComponentTypes.eEyeCurveComponent).Add

        ' The half-diagonal of a square whose flat-to-flat width is dblFlatWidth. For example, a
        ' width of 1 gives about 0.7071.
        dblDiameter = (2 ^ 0.5) * (dblFlatWidth / 2)

        ' The vertices lie on the axes, so this is a square turned 45 degrees. Its sides are
        ' dblFlatWidth long, and opposite flats are dblFlatWidth apart.
        With objRectangle
            .SetStartPoint(0, dblDiameter)
            .AddLineTo(dblDiameter, 0)
            .AddLineTo(0, -dblDiameter)
            .AddLineTo(-dblDiameter, 0)
            .AddLineTo(0, dblDiameter)
        End With

        objCircle = objContour.Components(EyeShapeComponentTypes.eEyeCurveComponent).Add
        With objCircle
            .SetStartPoint(0, 0)
            .AddEllipse(0, 0, dblNominalSize / 2)
        End With

        ' The finish is set on the parent first, and the thread finish is then applied to the
        ' extrude. The half-diagonal is passed for both size arguments.
        Utils.SetSurfaceFinish(objParent, intFinish)

        'Add a surface finish to the threads
        SetSurfaceFinish(objExtrude, dblThreadsPerInch, dblNominalSize, dblDiameter, dblDiameter, dblHeight / 2)

        ' Cut the bottom
        objSpin = Shapes.Spin(objParent)
        With objSpin
            .Name = My.Resources.IDS_SN_SQUAREWELD_NUT
            ' Item(1) is read without a count check, so the new spin must already carry a solid
            ' component for this merge mode to be set.
            .Components(EyeShapeComponentTypes.eEyeSolidComponent).Item(1).Variable(EyeSolidComponentVariables.eVariableShapeMergeParameters).Value = EyeShapeOperationTypes.eShapeOpSubtract

            If .Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Count = 0 Then
                objSpinProfileCyl = .Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Add
            Else
                objSpinProfileCyl = .Components(EyeShapeComponentTypes.eEyePositionAndAnchorComponent).Item(1)
            End If

            If .Components(EyeShapeComponentTypes.eEyeProfileComponent).Count = 0 Then
                objFlat = .Components(EyeShapeComponentTypes.eEyeProfileComponent).Add
            Else
                objFlat = .Components(EyeShapeComponentTypes.eEyeProfileComponent).Item(1)
            End If

            objContour = objFlat.Profile

            ' The spin starts from the nut's own placement and is then turned 180 degrees about X.
            ' The degrees are converted to radians through ConvertUnits against objPage.
            Shapes.SetPositionsEqual(tSpinPosition, tPosition)
            tSpinPosition.dblXRot = 1
            tSpinPosition.dblRotAngle = util.ConvertUnits(objPage, 180, UnitUtils.ICUnit.eICAngle, UnitUtils.ICUnit.eICRadian)
            Shapes.SetPosition(objSpin, tSpinPosition)

            ' The band runs from radius dblFlatWidth / 2 out to the half-diagonal plus 2, with a
            ' depth of one unit. When spun, it removes a one-unit ring everywhere outside the
            ' circle inscribed in the square.
            objXSection1 = objContour.Components(EyeShapeComponentTypes.eEyeCurveComponent).Add
            objXSection1.SetStartPoint(dblFlatWidth / 2, 0)
            objXSection1.AddLineTo(dblFlatWidth / 2, -1)
            objXSection1.AddLineTo(dblDiameter + 2, -1)
            objXSection1.AddLineTo(dblDiameter + 2, 0)
            objXSection1.AddLineTo(dblFlatWidth / 2, 0)

            ' The outer edge moves dNutData1 outward as it drops dNutData1, so it slopes at 45
            ' degrees. With dblFlatWidth = 1, dblHeight = 0.5 and dNutData1 = 0.1, the points are
            ' (0,-0.5), (0.5,-0.5), (0.6,-0.6) and (0,-0.6).
            objXSection2 = objContour.Components(EyeShapeComponentTypes.eEyeCurveComponent).Add
            objXSection2.SetStartPoint(0, -(dblHeight))
            objXSection2.AddLineTo(dblFlatWidth / 2, -(dblHeight))
            objXSection2.AddLineTo(dblFlatWidth / 2 + dNutData1, -(dblHeight + dNutData1))
            objXSection2.AddLineTo(0, -(dblHeight + dNutData1))
            objXSection2.AddLineTo(0, -(dblHeight))
            ' The spin is rebuilt only after both sections are in its profile. ResetSizeBox falls
            ' inside the With block, so it applies to the spin.
            objSpin.Update
            .ResetSizeBox

        End With
    End Sub

End Module
