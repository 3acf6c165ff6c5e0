Option Strict Off
Option Explicit On

Imports System.Math
Imports StrDef = DalleRo.My.Resources.Resources
Imports DordaTra
Imports ICAOCommon
Imports ICAOCommon.SceneUtils
Imports ICAOCommon.ICLine
Imports ICAOCommon.ICPosition
Imports ICAOCommon.UnitUtils
Imports ICAOCommon.UnitUtils.ICUnit

Partial Module GearMod

#Region " Create the Rack Gear shape "

    Public Sub CreateRackGear(ByVal objParent As Object)
        Dim objSceneUtils As New SceneUtils
        Dim objUnitUtils As New UnitUtils

        Dim objSolid As Object
        Dim objProfile As Object
        Dim objLine As Object
        Dim objICPosition As New ICPosition
        Dim objShape As Object

        Dim dblRackThickness As Double
        Dim dblRackLength As Double
        Dim dblBaseHeight As Double
        Dim intNumberTeeth As Short
        Dim lngToothProfile As Gear.ToothProfiles
        Dim dblPressureAngleDeg As Double
        Dim dblPressureAngleRad As Double
        Dim bFilletTeeth As Boolean

        Const dblPI As Double = 3.14159265358979

        Dim dblPitchDiameter As Double
        Dim dblPLength As Double
        Dim dblKConst As Double
        Dim dblM As Double
        Dim dblUValue As Double
        Dim dblNValue As Double
        Dim dblKValue As Double
        Dim dblDValue As Double

        ' Use the current document settings
        dblRackThickness = typRackGearData.dblRackThickness
        dblRackLength = typRackGearData.dblRackLength
        dblBaseHeight = typRackGearData.dblBaseHeight
        intNumberTeeth = typRackGearData.intNumberTeeth
        lngToothProfile = typRackGearData.lngToothProfile
        dblPressureAngleDeg = typRackGearData.dblPressureAngle
        ' Radians feed the Tan of the flank run, while the degree value is still used to scale the
        ' spline control points.
        dblPressureAngleRad = dblPressureAngleDeg * (dblPI / 180)
        bFilletTeeth = typRackGearData.bFilletTeeth

        ' Create the shape
        objShape = objSceneUtils.GetShapeHistory(objParent).Shapes(EyeShapeTypes.eyeShapeAssembly).Add

        objShape.Name = StrDef.IDS_SN_RACK_GEAR
        If objShape.Components(EyeShapeComponentTypes.eyeAnySizeboxType).count = 0 Then
            objShape.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Add()
        Else
            objShape.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1)
        End If
        objShape.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxXLength).Value = dblRackLength
        objShape.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxYLength).Value = dblBaseHeight
        objShape.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxZLength).Value = dblRackThickness
        objShape.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxLengthFromPoints).Value = 1
        objShape.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxWidthFromPoints).Value = 1
        objICPosition.Shape = objShape
        ' The anchor sits at the middle of the length and thickness at Y = 0, with a −90 degree
        ' turn about X converted from degrees to radians.
        objICPosition.AnchorPosX = dblRackLength / 2
        objICPosition.AnchorPosY = 0
        objICPosition.AnchorPosZ = dblRackThickness / 2
        objICPosition.AnchorRotX = 1
        objICPosition.AnchorRotAngle = objUnitUtils.ConvertUnits(objPage, -90, eyeUnitDegrees, eyeUnitRadians)
        objICPosition.SetAnchorPosition()
        objICPosition.SetShapePosition()

        ' Add a solid to the shape
        If objShape.Components(EyeShapeComponentTypes.eyeAnySolidType).count = 0 Then
            objSolid = objShape.Components(EyeShapeComponentTypes.eyeAnySolidType).Add
        Else
            objSolid = objShape.Components(EyeShapeComponentTypes.eyeAnySolidType).Item(1)
        End If

        ' Keep this equal to the size box Z length so the extrusion and the size box agree.
        objSolid.Variable(EyeSolidComponentVariables.eyeSolidZthickness).Value = dblRackThickness

        If objShape.Components(EyeShapeComponentTypes.eyeAnyProfileType).count = 0 Then
            objProfile = objShape.Components(EyeShapeComponentTypes.eyeAnyProfileType).Add
        Else
            objProfile = objShape.Components(EyeShapeComponentTypes.eyeAnyProfileType).Item(1)
        End If
        objLine = objProfile.Profile.Components(EyeShapeComponentTypes.eyeAnyLineType).Add

        ' Involute calc based on pitch diameter and number of teeth
        dblPitchDiameter = dblRackLength / 6.381045918338901

        ' With N teeth and pitch diameter D, this is D·N/2 divided by (N/2 − 1.25), which is
        ' positive only when N is 3 or more. Example: a length of 100 gives D ≈ 15.671, and with N
        ' = 10 this is 78.357 / 3.75 ≈ 20.895.
        dblUValue = (dblPitchDiameter * intNumberTeeth) / 2 / ((intNumberTeeth / 2) - 1.25)

        ' the center arc of the back-to-back involutes has the same radius as the tooth
        dblM = dblUValue + (1 / (intNumberTeeth / (2 * dblUValue)))

        ' Since dblKConst is N/(2U), the addendum is 2U/N, the dedendum is 1.25 times that and the
        ' whole depth is 2.25 times that. For U ≈ 20.895 and N = 10 these are about 4.179, 5.224
        ' and 9.403.
        dblNValue = 2 * dblUValue

        ' the circumference must be divided equally for each tooth
        dblKConst = intNumberTeeth / dblNValue

        ' the addendum becomes
        dblDValue = 1 / dblKConst

        ' the dedendum becomes
        dblKValue = 1.25 / dblKConst

        ' so the whole tooth depth becomes
        dblPLength = dblDValue + dblKValue

        ' Set up
        Dim dblX0 As Double
        Dim dblY0 As Double
        Dim dblX1 As Double
        Dim dblY1 As Double
        Dim dblX2 As Double
        Dim dblY2 As Double

        Dim dblXEndOfLine As Double   ' Current end of line in x direction
        Dim dblYEndOfLine As Double   ' Current end of line in y direction

        Dim intTeethCount As Short
        Dim intFilletIndex As Short
        Dim intFilletNumber As Short

        Dim dblToothChord As Double
        Dim dblFlankOffset As Double
        Dim dblTopLandLength As Double
        Dim dblLandAllowance As Double
        Dim dblRootLandLength As Double
        Dim dblHalfToothThicknessAngle_Root As Double
        Dim dblArcDegreesBetweenTeeth As Double
        Dim dblBaseCircumferencePitch As Double

        Dim dblHalfTopLandAngle As Double
        Dim dblRootHalfAngle As Double
        Dim dblSmallRadius As Double

        ' chord across one tooth on the pitch line
        dblToothChord = dblNValue * Sin(dblPI / 2 / intNumberTeeth)

        ' horizontal run of each tooth flank
        dblFlankOffset = dblPLength * Tan(dblPressureAngleRad)

        ' distance across the tooth top or crest, divided between the crest and the root land
        dblTopLandLength = dblToothChord - 2 * (dblFlankOffset * (dblDValue / dblPLength))
        ' Only 90% of the computed crest is drawn. The remaining 10% is added to every root land
        ' below.
        dblLandAllowance = dblTopLandLength * 0.1
        dblTopLandLength = dblTopLandLength * 0.9

        dblArcDegreesBetweenTeeth = 360 / intNumberTeeth * (dblPI / 180)
        ' The pitch is 2π·D/N, about 9.846 for D ≈ 15.671 and N = 10. Tooth i is shifted right by
        ' i times this value.
        dblBaseCircumferencePitch = 360 / intNumberTeeth / 360 * 2 * dblPI * dblPitchDiameter
        ' This reduces to the allowance plus one pitch, minus the crest and both flank runs. So
        ' flank, crest, flank and root land of one tooth together span one pitch plus the 10%
        ' allowance.
        dblRootLandLength = dblLandAllowance + (2 * dblPI * dblPitchDiameter - intNumberTeeth * (dblTopLandLength + 2 * dblFlankOffset)) / intNumberTeeth

        ' Determine running offsets
        dblRootHalfAngle = 2 * Atan(dblRootLandLength / 2 / dblPitchDiameter / Sqrt(-(dblRootLandLength / 2 / dblPitchDiameter) * (dblRootLandLength / 2 / dblPitchDiameter) + 1))
        dblHalfTopLandAngle = 2 * Atan(dblTopLandLength / 2 / dblM / Sqrt(-(dblTopLandLength / 2 / dblM) * (dblTopLandLength / 2 / dblM) + 1))
        dblHalfToothThicknessAngle_Root = (dblArcDegreesBetweenTeeth - _
            dblRootHalfAngle - dblHalfTopLandAngle) / 2

        ' The fillet radius is tied to the root land so it scales with the tooth pitch.
        dblSmallRadius = 0.4 * dblRootLandLength

        'Create Gear - first point
        objLine.SetStartPoint(0, 0)

        ' initial stem line
        objLine.AddLineTo(0, dblBaseHeight)

        'Line on rack representing the root before the first tooth
        objLine.AddLineTo(dblRootLandLength, dblBaseHeight)
        ' If the loop body never runs, the closing line to the rack end starts from this point.
        dblXEndOfLine = dblRootLandLength         ' get ready to add the first tooth
        dblYEndOfLine = dblBaseHeight

        ' Tooth positions depend only on pitch and root land, not on dblRackLength. The closing
        ' line afterwards runs to dblRackLength from wherever the last tooth ended.
        For intTeethCount = 0 To intNumberTeeth - 1
            ' Progress counts teeth from 1.
            SetDisplayText(StrDef.IDS_SB_CREATING_TOOTH + " " + CStr(intTeethCount + 1) + " " + StrDef.IDS_SB_OF + " " + CStr(intNumberTeeth) + StrDef.IDS_SB_ELLIPSES)

            ' Compute the coordinates of important points on the tooth
            dblX0 = dblRootLandLength + (intTeethCount * dblBaseCircumferencePitch + dblFlankOffset)
            ' Teeth are drawn upward from the base height, so the crest sits at base height plus
            ' whole depth.
            dblY0 = dblBaseHeight + dblPLength
            dblX1 = dblRootLandLength + (intTeethCount * dblBaseCircumferencePitch + (dblFlankOffset + dblTopLandLength))
            dblY1 = dblBaseHeight + dblPLength
            dblX2 = dblRootLandLength + (intTeethCount * dblBaseCircumferencePitch + (2 * dblFlankOffset + dblTopLandLength))
            dblY2 = dblBaseHeight
            dblXEndOfLine = dblRootLandLength + (intTeethCount * dblBaseCircumferencePitch + (2 * dblFlankOffset + dblTopLandLength + dblRootLandLength))
            dblYEndOfLine = dblBaseHeight

            Dim dblXM1 As Double, dblYM1 As Double
            Dim dblXM2 As Double, dblYM2 As Double  'for spline teeth

            ' Code the tooth
            Select Case lngToothProfile
                Case Gear.ToothProfiles.StraightTeeth
                    objLine.AddLineTo(dblX0, dblY0)
                    objLine.AddLineTo(dblX1, dblY1)
                    objLine.AddLineTo(dblX2, dblY2)
                    objLine.AddLineTo(dblXEndOfLine, dblYEndOfLine)
                Case Gear.ToothProfiles.ArcTeeth
                    ' The 0.05 passed to AddArcTo is a fixed value and does not scale with the
                    ' rack size.
                    objLine.AddArcTo(dblX0, dblY0, 0.05)
                    objLine.AddLineTo(dblX1, dblY1)
                    objLine.AddArcTo(dblX2, dblY2, 0.05)
                    objLine.AddLineTo(dblXEndOfLine, dblYEndOfLine)
                Case Gear.ToothProfiles.SplineTeeth
                    ' 60 = Control Point position relative to length from start to end point of Spline
                    dblXM1 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Cos(0.7912598516902705)
                    dblYM1 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Sin(0.7912598516902705)
                    dblXM2 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Cos(3.93285250528006)
                    dblYM2 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Sin(3.93285250528006)
                    objLine.AddSplineTo(dblX0, dblY0, dblXM1, dblYM1, dblXM2, dblYM2)
                    objLine.AddLineTo(dblX1, dblY1)
                    ' Negating the angles keeps the X offsets of the rising flank's control points
                    ' and flips their Y offsets for the falling flank.
                    dblXM1 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Cos(-0.7912598516902705)
                    dblYM1 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Sin(-0.7912598516902705)
                    dblXM2 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Cos(-3.93285250528006)
                    dblYM2 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Sin(-3.93285250528006)
                    objLine.AddSplineTo(dblX2, dblY2, dblXM1, dblYM1, dblXM2, dblYM2)
                    objLine.AddLineTo(dblXEndOfLine, dblYEndOfLine)
                Case Gear.ToothProfiles.RatchetTeeth
                    ' Go straight up from the root to the tooth tip, then back down to the root
                    dblX0 = dblRootLandLength + intTeethCount * dblBaseCircumferencePitch
                    dblY0 = dblBaseHeight + dblKValue
                    objLine.AddLineTo(dblX0, dblY0)
                    objLine.AddLineTo(dblXEndOfLine, dblYEndOfLine)
                Case Gear.ToothProfiles.HypoidTeeth
                    objLine.AddArcTo(dblX0, dblY0, 0.05)
                    objLine.AddLineTo(dblX1, dblY1)
                    dblXM1 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Cos(-0.8813912722571354)
                    dblYM1 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Sin(-0.8813912722571354)
                    dblXM2 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Cos(1.160643952576228)
                    dblYM2 = (60 + dblPressureAngleDeg) / 100 * dblTopLandLength * Sin(1.160643952576228)
                    objLine.AddSplineTo(dblX2, dblY2, dblXM1, dblYM1, dblXM2, dblYM2)
                    objLine.AddLineTo(dblXEndOfLine, dblYEndOfLine)
            End Select
        Next
        ' Add last rack pt of line
        objLine.AddLineTo(dblRackLength, dblYEndOfLine)

        ' Add last rack line to home as tooth root
        objLine.AddLineTo(dblRackLength, 0)

        ' Add it to home
        objLine.AddLineTo(0, 0)

        ' Set the fillets
        If bFilletTeeth = True Then
            If lngToothProfile = Gear.ToothProfiles.RatchetTeeth Then
                objLine.AddFilletAt(2, dblSmallRadius)
                intFilletNumber = 2
                'Add the fillets to all the teeth ultimately ending with the bottom outer corner of the next profile
                For intFilletIndex = 4 To 3 * intNumberTeeth Step 3
                    SetDisplayText(StrDef.IDS_SB_ADDING_FILLET + " " + CStr(intFilletNumber) + " " + StrDef.IDS_SB_OF + " " + CStr(1 * intNumberTeeth) + StrDef.IDS_SB_ELLIPSES)
                    objLine.AddFilletAt(intFilletIndex, dblSmallRadius)  'add fillet to start next curve
                    If (3 * intNumberTeeth - intFilletIndex) < 3 Then Exit For
                    intFilletNumber = intFilletNumber + 1
                Next
                objLine.AddFilletAt(intFilletIndex + 3, dblSmallRadius)    'fillet to home line
            Else
                objLine.AddFilletAt(3, dblSmallRadius)
                intFilletNumber = 3
                'Add the fillets to all the teeth ultimately ending with the bottom outer corner of the next profile
                For intFilletIndex = 7 To 6 * intNumberTeeth Step (3 * 2)
                    SetDisplayText(StrDef.IDS_SB_ADDING_FILLET + " " + CStr(intFilletNumber) + " " + StrDef.IDS_SB_OF + " " + CStr(2 * intNumberTeeth) + StrDef.IDS_SB_ELLIPSES)
                    objLine.AddFilletAt(intFilletIndex, dblSmallRadius)  'add first fillets to start next curve
                    SetDisplayText(StrDef.IDS_SB_ADDING_FILLET + " " + CStr(intFilletNumber + 1) + " " + StrDef.IDS_SB_OF + " " + CStr(2 * intNumberTeeth) + StrDef.IDS_SB_ELLIPSES)
                    objLine.AddFilletAt(intFilletIndex + 2, dblSmallRadius)  'set second fillet to last fillet next curve
                    If (6 * intNumberTeeth - intFilletIndex) < 6 Then Exit For
                    intFilletNumber = intFilletNumber + 2
                Next
                objLine.AddFilletAt(intFilletIndex + 6, dblSmallRadius)  'set second fillet to last fillet next curve
            End If
        End If

        objICPosition = Nothing
        objUnitUtils = Nothing

    End Sub

#End Region


End Module
