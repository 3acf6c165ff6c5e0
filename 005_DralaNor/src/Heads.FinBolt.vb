' Builds bolt and nut head solids in the parent shape: a spun countersunk head, a bolt head with
' two fins plus a round head, and a spun ring that is cut from the head to chamfer its corners.
' Each builder creates a shape from Shapes, reuses or adds its components, positions it with
' Shapes.SetPosition, draws a closed line profile, then calls Update and ResetSizeBox.
' GetEllipticalRatio is a standalone calculation. Angles arrive in degrees and are converted to
' radians before any trigonometry.
Imports System.Math
Imports ICAOCommon
Imports ICAOCommon.Messages
Imports ICAOStandard.Standards
Imports DralaNor.Classes
Imports DordaTra

Module Heads

    Public Function CreateCountersunk(ByVal objParent As Object, ByVal dblHeight As Double, ByVal dblBodyDiameter As Double, ByVal dblAngle As Double, ByRef tPosition As typShapeOrientation) As typHeadData

        ' Returns shape data which includes head diameter

        Dim objSpin As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim objLine As Object

        Dim dblHeadDiameter As Double
        Dim tTempPosition As typShapeOrientation


        objSpin = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_COUNTERSUNK_HEAD
        If objSpin.Components(EyeShapeComponentTypes.eyeCompProfile).Count = 0 Then
            objComponent = objSpin.Components(EyeShapeComponentTypes.eyeCompProfile).Add()
        Else
            objComponent = objSpin.Components(EyeShapeComponentTypes.eyeCompProfile).Item(1)
        End If
        objProfile = objComponent.Profile

        With tTempPosition
            Call SetPositionsEqual(tTempPosition, tPosition)
            .dblZpos = tPosition.dblZpos
        End With
        Call Shapes.SetPosition(objSpin, tTempPosition)

        objLine = objProfile.Components(EyeProfileComponentTypes.eyePrfCompLine).Add()
        ' The head radius is the body radius plus the height divided by the tangent of half the
        ' supplement of the angle. For example, height 5, body 10 and angle 90 give (180-90)/2 =
        ' 45°, tan 1, so the radius is 5+5 = 10.
        dblHeadDiameter = dblBodyDiameter / 2 + (dblHeight / Tan((180 - dblAngle) * (PI / 180) / 2))

        ' The closed half-section has its left edge at x = 0. Its bottom edge runs out to the body
        ' radius, and its top edge ends at the head radius at the full height.
        objLine.SetStartPoint(0, 0)
        objLine.AddLineTo(dblBodyDiameter / 2, 0)
        objLine.AddLineTo(dblHeadDiameter, dblHeight)
        objLine.AddLineTo(0, dblHeight)
        objLine.AddLineTo(0, 0)

        objSpin.Update()
        objSpin.ResetSizeBox()

        With CreateCountersunk
            ' The radius is doubled so that callers get a diameter. Using the example above, they
            ' get 20.
            .dblHeadDiameter = dblHeadDiameter * 2
            Call SetPositionsEqual(.tPositionAtTop, tPosition)
        End With

    End Function

    Public Function CreateFinBolt(ByVal objParent As Object, ByVal dblHeight As Double, ByVal dblDiameter As Double, ByVal dblFinThickness As Double, ByVal dblFinDepth As Double, ByVal dblDistanceAcrossFins As Double, ByVal dblBodyDiameter As Double, ByRef tPosition As typShapeOrientation) As typHeadData

        Dim objComponent As Object, objProfile As Object
        Dim objExtrude As Object, objLine As Object
        Dim objFinExtrude As Object, objFinSolidComponent As Object

        Dim dblFinMaxLength As Double, dblLength As Double
        Dim tTempPosition As typShapeOrientation
        Dim tOtherTempPosition As typShapeOrientation
        Dim objOtherFinExtrude As Object
        Dim dblOtherFinAngle As Double

        Dim objUnitUtils As New UnitUtils

        objExtrude = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_FIN
        If objExtrude.Components(EyeShapeComponentTypes.eyeCompPositionAndAnchor).Count = 0 Then
            objFinExtrude = objExtrude.Components(EyeShapeComponentTypes.eyeCompPositionAndAnchor).Add()
        Else
            objFinExtrude = objExtrude.Components(EyeShapeComponentTypes.eyeCompPositionAndAnchor).Item(1)
        End If

        ' The anchor position is zeroed before the shape is placed by Shapes.SetPosition below.
        With objFinExtrude.Variable(EyePositionAndAnchorComponentVariables.eyePositionX)
            .Value = 0
        End With
        With objFinExtrude.Variable(EyePositionAndAnchorComponentVariables.eyePositionY)
            .Value = 0
        End With
        With objFinExtrude.Variable(EyePositionAndAnchorComponentVariables.eyePositionZ)
            .Value = 0
        End With

        If objExtrude.Components(EyeShapeComponentTypes.eyeCompSolid).Count = 0 Then
            objFinSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeCompSolid).Add()
        Else
            objFinSolidComponent = objExtrude.Components(EyeShapeComponentTypes.eyeCompSolid).Item(1)
        End If

        ' Each fin spans the radial gap between the body and the across-fins width. For example,
        ' 30 across the fins and a body of 10 give 10.
        dblFinMaxLength = (dblDistanceAcrossFins - dblBodyDiameter) / 2
        ' The extrude length is the hypotenuse of the fin span and the fin depth. With span 10 and
        ' depth 10 it is about 14.14, so the slanted fin reaches the outer edge.
        dblLength = ((dblFinMaxLength ^ 2) + (dblFinDepth ^ 2)) ^ 0.5
        With objFinSolidComponent.Variable(EyeSolidComponentVariables.eyeCrvVariableExtrudeLength)
            .Value = dblLength
        End With


        If objExtrude.Components(EyeShapeComponentTypes.eyeCompProfile).Count = 0 Then
            objComponent = objExtrude.Components(EyeShapeComponentTypes.eyeCompProfile).Add()
        Else
            objComponent = objExtrude.Components(EyeShapeComponentTypes.eyeCompProfile).Item(1)
        End If
        objProfile = objComponent.Profile

        Call Shapes.SetPosition(objExtrude, tPosition)

        objLine = objProfile.Components(EyeProfileComponentTypes.eyePrfCompLine).Add()

        ' This is a triangle with its apex at the origin and its base at x = -span, and the fin
        ' thickness is its width.
        objLine.SetStartPoint(0, 0)
        objLine.AddLineTo(-dblFinMaxLength, -dblFinThickness / 2)
        objLine.AddLineTo(-dblFinMaxLength, dblFinThickness / 2)
        objLine.AddLineTo(0, 0)

        objExtrude.Update()
        objExtrude.ResetSizeBox()

        ' The copy is taken after Update so it carries the finished profile. It becomes the second
        ' fin.
        objOtherFinExtrude = objExtrude.Copy(True)

        SetPositionsEqual(tTempPosition, tPosition)
        SetPositionsEqual(tOtherTempPosition, tPosition)
        tTempPosition.dblXPos = tPosition.dblXPos + dblBodyDiameter / 2
        tTempPosition.dblZpos = tPosition.dblZpos - dblFinDepth

        tTempPosition.dblYRot = 1
        ' The tilt from vertical is atan(span/depth) in degrees, which is 45° for equal span and
        ' depth. It is then converted between the UnitUtils 180 and 360 angle conventions.
        dblOtherFinAngle = Atan(dblFinMaxLength / dblFinDepth) * (180 / PI)
        dblOtherFinAngle = objUnitUtils.ConvertUnits(objPage, dblOtherFinAngle, objUnitUtils.conAngle180, objUnitUtils.conAngle360)
        tTempPosition.dblRotAngle = dblOtherFinAngle

        Shapes.SetPosition(objExtrude, tTempPosition)

        ' The second fin mirrors the first across the axis, with negative X and a negative tilt.
        ' It is then rotated by PI about Z so its triangle points the other way.
        tOtherTempPosition.dblXPos = tPosition.dblXPos - dblBodyDiameter / 2
        tOtherTempPosition.dblZpos = tPosition.dblZpos - dblFinDepth
        tOtherTempPosition.dblYRot = 1
        dblOtherFinAngle = -Atan(dblFinMaxLength / dblFinDepth) * (180 / PI)
        dblOtherFinAngle = objUnitUtils.ConvertUnits(objPage, dblOtherFinAngle, objUnitUtils.conAngle180, objUnitUtils.conAngle360)
        tOtherTempPosition.dblRotAngle = dblOtherFinAngle

        Shapes.SetPosition(objOtherFinExtrude, tOtherTempPosition)

        objOtherFinExtrude.Rotate(EyePositionAndAnchorComponentVariables.eyePositionZ, PI)

        ' The returned head data comes from the round head built at the original position, not
        ' from the fins.
        CreateFinBolt = CreateRound(objParent, dblDiameter, dblHeight, tPosition)

    End Function

    Public Sub CreateHeadReshaping(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblCornerWidth As Double, ByVal dblTaper As Double, ByRef tPosition As typShapeOrientation)

        ' We are only interested in half of the cross-section from the flat
        ' to the central axis, for short-end bushes

        Dim objSpin As Object
        Dim objComponent As Object
        Dim objProfile As Object
        Dim objLine As Object
        Dim dblInnerTaperHeight As Double
        ' A margin of 1 mm is converted to metres. It makes the cutting ring extend past the
        ' corner and above the top face.
        Dim dblIncrement As Double = 1.0#
        Dim objUnitUtils As New UnitUtils
        With objUnitUtils
            .Page = objParent.Page
            dblIncrement = .ConvertUnits(Nothing, dblIncrement, .conLengthMM, .conLengthM)
        End With
        objUnitUtils = Nothing

        objSpin = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_HEAD_RESHAPING
        ' The spun ring is cut from the head solid, which chamfers its corners.
        objSpin.Components(EyeShapeComponentTypes.eyeCompSolid).Item(1).Variable(EyeSolidComponentVariables.eyeOperationType).Value = EyeShapeOperationTypes.eyeShapeCut

        If objSpin.Components(EyeShapeComponentTypes.eyeCompProfile).Count = 0 Then
            objComponent = objSpin.Components(EyeShapeComponentTypes.eyeCompProfile).Add()
        Else
            objComponent = objSpin.Components(EyeShapeComponentTypes.eyeCompProfile).Item(1)
        End If
        objProfile = objComponent.Profile

        Call Shapes.SetPosition(objSpin, tPosition)

        objLine = objProfile.Components(EyeProfileComponentTypes.eyePrfCompLine).Add()
        ' The taper height is the vertical drop across the distance from flat to corner. For
        ' example, taper 30°, corner width 20 and flat width 17.32 give tan 30° × (10-8.66) ≈
        ' 0.77. If the part type matches no case, the value stays 0.
        Select Case m_PartType
            Case enumPartType.eBolt
                ' When the bolt spec name contains this marker, the drop is taken from the bolt
                ' data instead: head height minus m_DiaMid.
                If InStr(UIHelper.m_BoltData.m_SpecName, "·½Í·ÂÝË¨") > 0 Then
                    dblInnerTaperHeight = UIHelper.m_BoltData.m_HeadHeight - UIHelper.m_BoltData.m_DiaMid
                Else
                    dblInnerTaperHeight = Tan(dblTaper * (PI / 180)) * (dblCornerWidth / 2 - dblFlatWidth / 2)
                End If
            Case enumPartType.eScrew
                dblInnerTaperHeight = Tan(dblTaper * (PI / 180)) * (dblCornerWidth / 2 - dblFlatWidth / 2)
            Case enumPartType.eNut
                dblInnerTaperHeight = Tan(dblTaper * (PI / 180)) * (dblCornerWidth / 2 - dblFlatWidth / 2)
            Case enumPartType.eWasher
                dblInnerTaperHeight = Tan(dblTaper * (PI / 180)) * (dblCornerWidth / 2 - dblFlatWidth / 2)
        End Select

        ' The ring runs from the flat radius down the taper to the corner radius, out by the
        ' margin, up to the margin above the top, and back. Whatever the spin sweeps outside the
        ' taper line is removed.
        objLine.SetStartPoint(dblFlatWidth / 2, 0)
        objLine.AddLineTo(dblCornerWidth / 2, -dblInnerTaperHeight)
        objLine.AddLineTo(dblCornerWidth / 2 + dblIncrement, -dblInnerTaperHeight)
        objLine.AddLineTo(dblCornerWidth / 2 + dblIncrement, dblIncrement)
        objLine.AddLineTo(dblFlatWidth / 2, dblIncrement)
        objLine.AddLineTo(dblFlatWidth / 2, 0)

        objSpin.Update()
        objSpin.ResetSizeBox()

    End Sub

    Public Function GetEllipticalRatio(ByVal dblHeight As Double, ByVal dblLength As Double) As Double
        'Returns the ratio of width to length for an ellipse-based oval head based
        'upon the length and height of the oval head

        Dim dblk As Double
        Dim dblRadius As Double
        Dim dblA As Double
        Dim dblB As Double
        Dim dblC As Double
        Dim dblWidth As Double

        ' k and R come from the oval head's height H and length L. The width is the smaller root
        ' of w² - 2kw + (R/2)² = 0.
        dblk = (dblLength ^ 2 + dblHeight ^ 2) / (2 * dblHeight)
        dblRadius = (dblHeight ^ 2 + dblLength ^ 2) ^ 0.5

        dblA = 1
        dblB = -2 * dblk
        dblC = (dblRadius / 2) ^ 2

        ' The minus sign selects the smaller root. dblHeight must be nonzero. For nonzero height
        ' the discriminant 4k² - R² is never negative, because R ≥ |H|.
        dblWidth = (-dblB - ((dblB ^ 2 - 4 * dblA * dblC) ^ (1 / 2))) / (2 * dblA)

        ' For example, H=3 and L=4 give k≈4.167, R=5 and c=6.25. The discriminant is 69.44-25 =
        ' 44.44 with root 6.667, so w = (8.333-6.667)/2 ≈ 0.833 and the ratio is ≈0.167.
        GetEllipticalRatio = dblWidth / dblRadius

    End Function


End Module
