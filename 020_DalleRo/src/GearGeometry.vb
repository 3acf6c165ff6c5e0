Option Strict Off
Option Explicit On

Imports System.Math
Imports DordaTra
Imports ICAOCommon

''' <summary>
''' The field ids of UIForm's expression servers under the names UIForm.SpurHelicalBevelEvents
''' uses; the values are the FIELD_ constants of Utils. The bevel and helical radius ids follow
''' the radius-type combo order (0 outside, 1 pitch, 2 root).
''' </summary>
Public Enum FieldNumbers
    Fld_SpurThickness = FIELD_SPURGEAR_THICKNESS
    Fld_SpurBoreRadius = FIELD_SPURGEAR_BORERADIUS
    Fld_SpurRadiusAtOuter = FIELD_SPURGEAR_OUTSIDERADIUS
    Fld_SpurRadiusAtPitch = FIELD_SPURGEAR_PITCHRADIUS
    Fld_SpurRadiusAtRoot = FIELD_SPURGEAR_ROOTRADIUS
    Fld_SpurNumberTeeth = FIELD_SPURGEAR_NUMBERTEETH
    Fld_SpurPressureAngle = FIELD_SPURGEAR_PRESSUREANGLE
    Fld_HelicalThickness = FIELD_HELICALGEAR_THICKNESS
    Fld_HelicalBoreRadius = FIELD_HELICALGEAR_BORERADIUS
    Fld_HelicalRadiusAtOuter = FIELD_HELICALGEAR_OUTSIDERADIUS
    Fld_HelicalRadiusAtPitch = FIELD_HELICALGEAR_PITCHRADIUS
    Fld_HelicalRadiusAtRoot = FIELD_HELICALGEAR_ROOTRADIUS
    Fld_HelicalNumberTeeth = FIELD_HELICALGEAR_NUMBERTEETH
    Fld_HelicalPressureAngle = FIELD_HELICALGEAR_PRESSUREANGLE
    Fld_HelicalHelixAngle = FIELD_HELICALGEAR_HELIXANGLE
    Fld_HelicalGrooveWidth = FIELD_HELICALGEAR_GROOVEWIDTH
    Fld_HelicalStaggerRatio = FIELD_HELICALGEAR_STAGGERRATIO
    Fld_BevelThickness = FIELD_BEVELGEAR_THICKNESS
    Fld_BevelBoreRadius = FIELD_BEVELGEAR_BORERADIUS
    Fld_BevelRadiusAtSmallEnd = FIELD_BEVELGEAR_OUTSIDERADIUS
    Fld_BevelRadiusAtBackCone = FIELD_BEVELGEAR_PITCHRADIUS
    Fld_BevelPitchRadiusAtLargeEnd = FIELD_BEVELGEAR_ROOTRADIUS
    Fld_BevelNumberTeeth = FIELD_BEVELGEAR_NUMBERTEETH
    Fld_BevelPressureAngle = FIELD_BEVELGEAR_PRESSUREANGLE
    Fld_BevelPitchAngleLargeEnd = FIELD_BEVELGEAR_PITCHANGLE
    Fld_BevelSkewAngle = FIELD_BEVELGEAR_SKEWANGLE
    Fld_BevelZerolAngle = FIELD_BEVELGEAR_ZEROLANGLE
End Enum

''' <summary>The worm's field ids, as the Worm class names them.</summary>
Public Enum AttachPoints
    Worm_Length = FIELD_WORM_THREADEDLENGTH
    Shaft_Length = FIELD_WORM_SHAFTLENGTH
    Outside_Radius = FIELD_WORM_OUTSIDERADIUS
    Pitch_Radius = FIELD_WORM_PITCHRADIUS
    Root_Radius = FIELD_WORM_ROOTRADIUS
    Num_Coils = FIELD_WORM_NUMBERCOILS
    Pres_Angle = FIELD_WORM_PRESSUREANGLE
End Enum

Partial Module GearMod

    ''' <summary>The values CalculateBevelSizes returns, by its argument.</summary>
    Public Enum GearDimensions
        Height = 1
        WholeDepth = 2
        OutsideRadius = 3
        RootRadius = 4
    End Enum

    ''' <summary>The bevel tab's field ids (FIELD_BEVELGEAR_*).</summary>
    Public Enum BevelFieldCodes
        BevelGearThickness = FIELD_BEVELGEAR_THICKNESS
        BevelHoleRadius = FIELD_BEVELGEAR_BORERADIUS
        BevelOutsideRadius = FIELD_BEVELGEAR_OUTSIDERADIUS
        BevelPitchRadius = FIELD_BEVELGEAR_PITCHRADIUS
        BevelRootRadius = FIELD_BEVELGEAR_ROOTRADIUS
        BevelNumberOfTeeth = FIELD_BEVELGEAR_NUMBERTEETH
        BevelPressureAngle = FIELD_BEVELGEAR_PRESSUREANGLE
        BevelPitchAngle = FIELD_BEVELGEAR_PITCHANGLE
        BevelSkewAngle = FIELD_BEVELGEAR_SKEWANGLE
        BevelZerolAngle = FIELD_BEVELGEAR_ZEROLANGLE
    End Enum

#Region " Shared tooth outline "

    ''' <summary>
    ''' Adds the toothed gear body to the history of objParent: an extruded shape whose size box
    ''' (dblAcross by dblAcross, the thickness high) and solid hold its size and whose profile
    ''' holds the tooth outline and the bore circle. Returns the body shape.
    ''' </summary>
    Private Function AddGearBody(ByVal objParent As Object, ByVal dblThickness As Double, Optional ByVal dblAcross As Double = 0) As Object
        Dim objSceneUtils As New SceneUtils
        Dim objBody As Object

        objBody = objSceneUtils.GetShapeHistory(objParent).Shapes(EyeShapeTypes.eyeEllipsoid).Add
        objBody.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Add()
        objBody.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxXLength).Value = dblAcross
        objBody.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxYLength).Value = dblAcross
        objBody.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxZLength).Value = dblThickness
        objBody.Components(EyeShapeComponentTypes.eyeCylinder).Add()
        objBody.Components(EyeShapeComponentTypes.eyeCylinder).Item(1).Variable(CType(55, EyeSolidComponentVariables)).Value = dblThickness
        objBody.Components(EyeShapeComponentTypes.eyeAnyProfileType).Add()
        Return objBody
    End Function

    ''' <summary>
    ''' Draws a closed ring of intNumberTeeth teeth into a new path of the body's profile. The
    ''' flanks are involutes of the base circle (016's ICInvoluteCurve) for involute teeth, else
    ''' lines, arcs or Bezier curves as the rack draws them. dblTwistDeg turns the whole outline; an
    ''' internal gear's teeth point inwards. Returns the path.
    ''' </summary>
    Private Function AddToothOutline(ByVal objBody As Object, ByVal intNumberTeeth As Short, ByVal dblPitchRadius As Double, _
                                     ByVal dblOutsideRadius As Double, ByVal dblRootRadius As Double, ByVal dblPressureAngleDeg As Double, _
                                     ByVal lngToothProfile As Gear.ToothProfiles, ByVal bFilletTeeth As Boolean, ByVal bInternal As Boolean, _
                                     Optional ByVal dblTwistDeg As Double = 0) As Object
        Dim objLine As Object
        Dim dblPa As Double = dblPressureAngleDeg * PI / 180
        Dim dblBase As Double = dblPitchRadius * Cos(dblPa)
        Dim dblTip As Double = dblOutsideRadius
        Dim dblRoot As Double = dblRootRadius
        Dim dblPitchAngle As Double = 2 * PI / intNumberTeeth
        Dim dblInv As Double = Tan(dblPa) - dblPa
        Dim dblTwist As Double = dblTwistDeg * PI / 180
        Dim intTooth As Short
        Dim cInvolute As ICInvoluteCurve

        If bInternal Then
            ' Teeth of an internal gear point to the centre: tip and root change sides of the pitch circle.
            dblTip = 2 * dblPitchRadius - dblOutsideRadius
            dblRoot = 2 * dblPitchRadius - dblRootRadius
        End If
        If dblBase > dblTip Then dblBase = dblTip

        objLine = objBody.Components(EyeShapeComponentTypes.eyeAnyProfileType).Item(1).Profile.Components(EyeShapeComponentTypes.eyeAnyLineType).Add
        objLine.Closed = True

        For intTooth = 0 To intNumberTeeth - 1
            SetDisplayText(My.Resources.IDS_SB_CREATING_TOOTH & " " & CStr(intTooth + 1) & " " & My.Resources.IDS_SB_OF & " " & CStr(intNumberTeeth) & My.Resources.IDS_SB_ELLIPSES)
            Dim dblCentre As Double = dblTwist + intTooth * dblPitchAngle
            Dim dblHalf As Double = dblPitchAngle / 4
            ' Angles of the right flank at the root and at the tip, and of the left flank.
            Dim dblRightRoot As Double = dblCentre - dblHalf - dblInv
            Dim dblLeftRoot As Double = dblCentre + dblHalf + dblInv
            Dim dblRightTip As Double = dblCentre - dblHalf * 0.5
            Dim dblLeftTip As Double = dblCentre + dblHalf * 0.5

            If intTooth = 0 Then
                objLine.SetStartPoint(dblRoot * Cos(dblRightRoot), dblRoot * Sin(dblRightRoot))
            Else
                objLine.AddArcTo(dblRoot * Cos(dblRightRoot), dblRoot * Sin(dblRightRoot), 0)
            End If

            Select Case lngToothProfile
                Case Gear.ToothProfiles.InvoluteTeeth
                    cInvolute = New ICInvoluteCurve
                    cInvolute.CircleRadius = dblBase
                    cInvolute.Points = INVOLUTE_PRECISION
                    ' Right flank: counter-clockwise from the base circle up to the tip circle.
                    objLine.AddLineTo(dblBase * Cos(dblRightRoot), dblBase * Sin(dblRightRoot))
                    cInvolute.CounterClockwise = True
                    cInvolute.StartAngle = dblRightRoot
                    cInvolute.CalculatePointsThroughAngle(cInvolute.GetAngleFromInvoluteHeight(dblTip - dblBase))
                    cInvolute.DrawInvolute(objLine, True)
                    Dim dblX As Double, dblY As Double
                    ' Left flank: the mirror involute, drawn from the tip down to the base circle.
                    cInvolute.CounterClockwise = False
                    cInvolute.StartAngle = dblLeftRoot
                    cInvolute.CalculatePointsThroughAngle(cInvolute.GetAngleFromInvoluteHeight(dblTip - dblBase))
                    cInvolute.GetCalculatedPointFromIndex(INVOLUTE_PRECISION, dblX, dblY)
                    objLine.AddArcTo(dblX, dblY, 0)
                    cInvolute.DrawInvolute(objLine, False)
                    objLine.AddLineTo(dblRoot * Cos(dblLeftRoot), dblRoot * Sin(dblLeftRoot))
                    cInvolute = Nothing
                Case Gear.ToothProfiles.ArcTeeth
                    objLine.AddArcTo(dblTip * Cos(dblRightTip), dblTip * Sin(dblRightTip), 0.05)
                    objLine.AddArcTo(dblTip * Cos(dblLeftTip), dblTip * Sin(dblLeftTip), 0)
                    objLine.AddArcTo(dblRoot * Cos(dblLeftRoot), dblRoot * Sin(dblLeftRoot), 0.05)
                Case Gear.ToothProfiles.RatchetTeeth
                    objLine.AddLineTo(dblTip * Cos(dblLeftRoot), dblTip * Sin(dblLeftRoot))
                    objLine.AddLineTo(dblRoot * Cos(dblLeftRoot), dblRoot * Sin(dblLeftRoot))
                Case Gear.ToothProfiles.SplineTeeth, Gear.ToothProfiles.HypoidTeeth
                    objLine.AddSplineTo(dblTip * Cos(dblRightTip), dblTip * Sin(dblRightTip), _
                                        dblPitchRadius * Cos(dblRightRoot), dblPitchRadius * Sin(dblRightRoot), _
                                        dblTip * Cos(dblRightRoot), dblTip * Sin(dblRightRoot))
                    objLine.AddArcTo(dblTip * Cos(dblLeftTip), dblTip * Sin(dblLeftTip), 0)
                    objLine.AddSplineTo(dblRoot * Cos(dblLeftRoot), dblRoot * Sin(dblLeftRoot), _
                                        dblTip * Cos(dblLeftRoot), dblTip * Sin(dblLeftRoot), _
                                        dblPitchRadius * Cos(dblLeftRoot), dblPitchRadius * Sin(dblLeftRoot))
                Case Else ' straight teeth
                    objLine.AddLineTo(dblTip * Cos(dblRightTip), dblTip * Sin(dblRightTip))
                    objLine.AddLineTo(dblTip * Cos(dblLeftTip), dblTip * Sin(dblLeftTip))
                    objLine.AddLineTo(dblRoot * Cos(dblLeftRoot), dblRoot * Sin(dblLeftRoot))
            End Select
        Next
        ' Close the ring along the root circle back to the start point.
        objLine.AddArcTo(objLine.Variable(1, 0).Value, objLine.Variable(2, 0).Value, 0)

        If bFilletTeeth Then
            ' Round the corner at the root of each tooth's right flank.
            Dim intCurve As Integer
            Dim dblFilletRadius As Double = 0.2 * Abs(dblPitchRadius - dblRootRadius)
            For intCurve = objLine.Curves.Count To 2 Step -1
                If objLine.Curves.Item(intCurve - 1).Type = 2 Then objLine.AddFilletAt(intCurve, dblFilletRadius)
            Next
        End If
        Return objLine
    End Function

    ''' <summary>The bore (or, for an internal gear, the outer rim) as a circle path of the body's profile.</summary>
    Private Sub AddBoreCircle(ByVal objBody As Object, ByVal dblRadius As Double)
        Dim objCircle As Object
        If dblRadius <= 0 Then Exit Sub
        objCircle = objBody.Components(EyeShapeComponentTypes.eyeAnyProfileType).Item(1).Profile.Components(EyeShapeComponentTypes.eyeAnyLineType).Add
        objCircle.AddEllipse(0, 0, dblRadius)
        objCircle.Closed = True
    End Sub

#End Region

#Region " Spur, helical, bevel and worm shapes "

    ''' <summary>
    ''' Builds the spur gear of typSpurGearData in the part objParent. The body's size box is the
    ''' pitch circle across and the thickness high, as SetSpurGearData's expressions read it back.
    ''' </summary>
    Public Sub CreateSpurGear(ByVal objParent As Object)
        Dim objBody As Object
        Dim dblRadius As Double
        Dim objPaths As Object
        With typSpurGearData
            objBody = AddGearBody(objParent, .dblGearThickness, 2 * .dblPitchRadius)
            objBody.Name = "Shape1"
            ' The outside, pitch and root circles as construction paths 1 to 3, so that the bore is
            ' path 4 (SetSpurGearData reads it as Shape1\Shape1\Path4\LengthA[1]).
            objPaths = objBody.Components(EyeShapeComponentTypes.eyeAnyProfileType).Item(1).Profile.Components(EyeShapeComponentTypes.eyeAnyLineType)
            For Each dblRadius In New Double() {.dblOutsideRadius, .dblPitchRadius, .dblRootRadius}
                AddBoreCircle(objBody, dblRadius)
                objPaths.Item(objPaths.Count).Construction = 1
            Next
            AddBoreCircle(objBody, .dblHoleRadius)
            AddToothOutline(objBody, .intNumberTeeth, .dblPitchRadius, .dblOutsideRadius, .dblRootRadius, .dblPressureAngle, _
                            .lngToothProfile, .bFilletTeeth, .bInternal)
        End With
    End Sub

    ''' <summary>
    ''' Builds the helical gear of typHelicalGearData in the part objParent: each helical band is a
    ''' loft of two tooth outlines, the top one turned by the helix angle. Double helical gears have
    ''' two bands of opposite hand, apart by the groove width (conventional, staggered) or touching
    ''' (continuous); the staggered one turns its second band by the stagger ratio of a tooth pitch.
    ''' </summary>
    Public Sub CreateHelicalGear(ByVal objParent As Object)
        Dim objBody As Object
        Dim dblBand As Double
        Dim dblTwist As Double
        Dim dblStagger As Double
        Dim intBand As Integer
        Dim intBands As Integer

        With typHelicalGearData
            intBands = IIf(.lngHelicalGearType = Gear.HelicalGearTypes.SingleHelical, 1, 2)
            dblBand = .dblGearThickness
            If intBands = 2 Then
                If .lngHelicalGearType = Gear.HelicalGearTypes.DoubleHelicalContinuous Then
                    dblBand = .dblGearThickness / 2
                Else
                    dblBand = (.dblGearThickness - .dblGrooveWidth) / 2
                End If
            End If
            If .lngHelicalGearType = Gear.HelicalGearTypes.DoubleHelicalStaggered Then dblStagger = .dblStaggerRatio * 360 / .intNumberTeeth
            dblTwist = GetRotationAngleFromHelixAngle(.dblHelixAngle, dblBand, .dblPitchRadius)

            For intBand = 1 To intBands
                objBody = AddGearBody(objParent, dblBand)
                objBody.Name = "Shape" & intBand
                Dim dblStart As Double = IIf(intBand = 2, dblStagger, 0)
                Dim dblHand As Double = IIf(intBand = 2, -1, 1)
                AddToothOutline(objBody, .intNumberTeeth, .dblPitchRadius, .dblOutsideRadius, .dblRootRadius, .dblPressureAngle, _
                                .lngToothProfile, .bFilletTeeth, .bInternal, dblStart)
                AddToothOutline(objBody, .intNumberTeeth, .dblPitchRadius, .dblOutsideRadius, .dblRootRadius, .dblPressureAngle, _
                                .lngToothProfile, .bFilletTeeth, .bInternal, dblStart + dblHand * dblTwist)
                AddBoreCircle(objBody, .dblHoleRadius)
                ' The band's place along the axis.
                objBody.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Add()
                objBody.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1).Variable(EyePositionAndAnchorComponentVariables.eyePAAPositionZ).Value = _
                    (intBand - 1) * (.dblGearThickness - dblBand)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Builds the bevel gear of typBevelGearData in objParent: Shape1 a loft from the tooth outline
    ''' at the large end to the outline at the small end, scaled along the cone and, for skew, spiral
    ''' and zerol teeth, turned by the skew or zerol angle; Shape2 and Shape3 the pitch and root
    ''' cones (suppressed, for reference); Shape4 the bore, removing material. SetBevelGearData reads
    ''' the pitch radius as Shape1\SizeBox\Length / 2 and the bore radius as Shape4\SizeBox\Length / 2.
    ''' </summary>
    Public Sub CreateBevelGear(ByVal objParent As Object)
        Dim objBody As Object
        Dim objCone As Object
        Dim dblSlant As Double
        Dim dblScale As Double
        Dim dblTurn As Double
        Dim dblRadius As Double

        With typBevelGearData
            objBody = AddGearBody(objParent, .dblGearThickness, 2 * .dblPitchRadius)
            objBody.Name = "Shape1"
            dblSlant = .dblPitchRadius / Sin(.dblPitchAngle * PI / 180)
            dblScale = (dblSlant - .dblGearThickness / Cos(.dblPitchAngle * PI / 180)) / dblSlant
            If dblScale <= 0 Then dblScale = 0.5
            Select Case .lngBevelGearType
                Case Gear.BevelGearTypes.SkewTeeth, Gear.BevelGearTypes.SpiralTeeth
                    dblTurn = .dblSkewAngle
                Case Gear.BevelGearTypes.ZerolTeeth
                    dblTurn = .dblZerolAngle
            End Select
            AddToothOutline(objBody, .intNumberTeeth, .dblPitchRadius, .dblOutsideRadius, .dblRootRadius, .dblPressureAngle, _
                            .lngToothProfile, .bFilletTeeth, False)
            AddToothOutline(objBody, .intNumberTeeth, .dblPitchRadius * dblScale, .dblOutsideRadius * dblScale, .dblRootRadius * dblScale, _
                            .dblPressureAngle, .lngToothProfile, .bFilletTeeth, False, dblTurn)
            For Each dblRadius In New Double() {.dblPitchRadius, .dblRootRadius}
                objCone = AddGearBody(objParent, .dblGearThickness, 2 * dblRadius)
                objCone.Name = IIf(dblRadius = .dblPitchRadius, "PitchCone", "RootCone")
                AddBoreCircle(objCone, dblRadius)
                AddBoreCircle(objCone, dblRadius * dblScale)
                objCone.Suppressed = True
            Next
            objBody = AddGearBody(objParent, .dblGearThickness, 2 * .dblHoleRadius)
            objBody.Name = "Bore"
            AddBoreCircle(objBody, .dblHoleRadius)
            objBody.Components(EyeShapeComponentTypes.eyeCylinder).Item(1).Variable(EyeSolidComponentVariables.eySolidOperation).Value = EyeShapeOperationTypes.eyeSolidSubtract
        End With
    End Sub

    ''' <summary>
    ''' Builds the worm of typWormData in objParent: the thread, the axial tooth section swept along a
    ''' helix of the pitch radius whose lead is the axial pitch times the number of coils (starts), the
    ''' journals at both ends and the shaft (cylinders of the root radius; the shaft is the whole length).
    ''' </summary>
    Public Sub CreateWorm_New(ByVal objParent As Object)
        Dim objSceneUtils As New SceneUtils
        Dim objShaft As Object
        Dim objThread As Object
        Dim objLine As Object
        Dim objHelix As Object
        Dim dblModule As Double
        Dim dblAxialPitch As Double
        Dim dblFlank As Double

        With typWormData
            dblModule = 2 * .dblPitchRadius / (.intNumberCoils + 1.4)
            dblAxialPitch = PI * dblModule
            dblFlank = (.dblOutsideRadius - .dblRootRadius) * Tan(.dblPressureAngle * PI / 180)

            ' SetWormData reads the pitch radius and the threaded length from the thread's size box
            ' (Shape1: across, along its axis Y) and the shaft length from Shape4's height, so the
            ' thread comes first, then the journals at both ends and the shaft.
            objThread = objSceneUtils.GetShapeHistory(objParent).Shapes(EyeShapeTypes.eyeTube).Add
            objThread.Name = "Thread"
            objThread.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Add()
            objThread.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxXLength).Value = 2 * .dblPitchRadius
            objThread.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxYLength).Value = .dblWormLength
            objThread.Components(EyeShapeComponentTypes.eyeAnySizeboxType).Item(1).Variable(EyeSizeboxComponentVariables.eyeSizeboxZLength).Value = 2 * .dblPitchRadius
            For Each dblAt As Double In New Double() {0, (.dblShaftLength + .dblWormLength) / 2}
                objShaft = AddGearBody(objParent, (.dblShaftLength - .dblWormLength) / 2, 2 * .dblRootRadius)
                objShaft.Name = "Journal"
                AddBoreCircle(objShaft, .dblRootRadius)
                objShaft.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Add()
                objShaft.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1).Variable(EyePositionAndAnchorComponentVariables.eyePAAPositionZ).Value = dblAt
            Next
            objShaft = AddGearBody(objParent, .dblShaftLength, 2 * .dblRootRadius)
            objShaft.Name = "Shaft"
            AddBoreCircle(objShaft, .dblRootRadius)

            objThread.Components(EyeShapeComponentTypes.eyeAnyProfileType).Add()
            ' The axial section of one thread tooth (x along the axis, y the radius).
            objLine = objThread.Components(EyeShapeComponentTypes.eyeAnyProfileType).Item(1).Profile.Components(EyeShapeComponentTypes.eyeAnyLineType).Add
            objLine.SetStartPoint(0, .dblRootRadius)
            objLine.AddLineTo(dblFlank, .dblOutsideRadius)
            objLine.AddLineTo(dblAxialPitch / 2 - dblFlank, .dblOutsideRadius)
            objLine.AddLineTo(dblAxialPitch / 2, .dblRootRadius)
            objLine.AddLineTo(0, .dblRootRadius)
            objLine.Closed = True
            ' The sweep path: a helix of the pitch radius over the threaded length.
            objHelix = objThread.Components(EyeShapeComponentTypes.eyeAnyLineType).Add
            objHelix.Variable(1, 0).Value = .dblPitchRadius
            objHelix.Variable(2, 0).Value = .dblWormLength
            objHelix.Variable(3, 0).Value = dblAxialPitch * .intNumberCoils
            objHelix.Variable(4, 0).Value = .intNumberCoils
            objThread.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Add()
            objThread.Components(EyeShapeComponentTypes.eyePositionAndAnchor).Item(1).Variable(EyePositionAndAnchorComponentVariables.eyePAAPositionZ).Value = _
                (.dblShaftLength - .dblWormLength) / 2
        End With
    End Sub

#End Region

End Module

''' <summary>
''' A helical gear built from the dialog's helical tab. Its shape's behaviour class is this one,
''' whose DblClick edits the gear, as each other kind's does.
''' </summary>
<System.Runtime.InteropServices.Guid("22C4944A-190D-4268-8BE8-4B6E27EAAAEF"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("DalleRo.HelicalGear")>
Public Class HelicalGear
    Private objHelicalGear As Object

    Public Property GearThickness As Double
    Public Property HoleRadius As Double
    Public Property PitchRadius As Double
    Public Property NumberOfTeeth As Short
    Public Property ToothProfile As Gear.ToothProfiles
    Public Property PressureAngle As Double
    Public Property HelixAngle As Double
    Public Property HelicalGearType As Gear.HelicalGearTypes
    Public Property GrooveWidth As Double
    Public Property StaggerRatio As Double
    Public Property FilletTeeth As Boolean
    Public Property Internal As Boolean

    ReadOnly Property ClassID() As String
        Get
            ClassID = "{22C4944A-190D-4268-8BE8-4B6E27EAAAEF}"
        End Get
    End Property

    Public Property ICHelicalGear() As Object
        Get
            ICHelicalGear = objHelicalGear
        End Get
        Set(ByVal Value As Object)
            objHelicalGear = Value
        End Set
    End Property

    ''' <summary>Reads the clicked helical gear into the dialog's helical tab; OK rebuilds it.</summary>
    Public Sub DblClick(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
        Dim objSceneUtils As New SceneUtils
        Try
            ICSystemUtils.SetUiCulture()
            objApp = objShape.Application
            objPage = objApp.ActivePage
            bEditingGear = True
            cGearPosition = New ICPosition
            cGearPosition.GetPositionFromShape(objShape)
            objEditShape = objShape
            objDropParent = objSceneUtils.GetShapeParent(objShape)
            GetHelicalGearData(objShape)
            SetUpForm()
            m_objForm.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        objHelicalGear = Nothing
        GearMod.CleanupObjects()
    End Sub

    ''' <summary>The data Create stored, kept as the values an edit is compared with.</summary>
    Public Sub GetHelicalGearData(ByVal objShape As Object)
        Dim objVariables As Object
        If objShape.Components(EyeShapeComponentTypes.EyeVariable).count = 0 Then Exit Sub
        objHelicalGear = objShape
        objVariables = objShape.Components(EyeShapeComponentTypes.EyeVariable).Item(1)
        With typOldHelicalGearData
            .lngHelicalGearType = objVariables.Variable(1, VAR_HELICAL_TYPE).Value
            .bInternal = objVariables.Variable(1, VAR_HELICAL_INTERNAL).Value
            .dblGearThickness = objVariables.Variable(1, VAR_HELICAL_GEARTHICKNESS).Value
            .dblHoleRadius = objVariables.Variable(1, VAR_HELICAL_HOLERADIUS).Value
            .dblPitchRadius = objVariables.Variable(1, VAR_HELICAL_PITCHRADIUS).Value
            .dblOutsideRadius = objVariables.Variable(1, VAR_HELICAL_OUTSIDERADIUS).Value
            .dblRootRadius = objVariables.Variable(1, VAR_HELICAL_ROOTRADIUS).Value
            .intNumberTeeth = objVariables.Variable(1, VAR_HELICAL_NUMBERTEETH).Value
            .lngToothProfile = objVariables.Variable(1, VAR_HELICAL_TOOTHPROFILE).Value
            .dblPressureAngle = objVariables.Variable(1, VAR_HELICAL_PRESSUREANGLE).Value
            .bFilletTeeth = objVariables.Variable(1, VAR_HELICAL_FILLETTEETH).Value
            .dblGrooveWidth = objVariables.Variable(1, VAR_HELICAL_GROOVEWIDTH).Value
            .dblStaggerRatio = objVariables.Variable(1, VAR_HELICAL_STAGGERRATIO).Value
            .dblHelixAngle = objVariables.Variable(1, VAR_HELICAL_HELIXANGLE).Value
        End With
        objOldGear = objShape
        lngOldTab = TabIndices.Helical
    End Sub

    Private Sub SetUpForm()
        m_objForm = New UIForm
        m_objForm.InitializeServers()
        bInitializing = True
        typHelicalGearData = typOldHelicalGearData
        With typHelicalGearData
            m_objForm.ctlTab.SelectedIndex = TabIndices.Helical
            m_objForm.cboHelicalType.SelectedIndex = .lngHelicalGearType
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalThickness, .dblGearThickness)
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalBoreRadius, .dblHoleRadius)
            m_objForm.cboHelicalRadiusType.SelectedIndex = 1
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalRadiusAtOuter, .dblOutsideRadius)
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalRadiusAtRoot, .dblRootRadius)
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalRadiusAtPitch, .dblPitchRadius)
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalNumberTeeth, .intNumberTeeth)
            m_objForm.cboHelicalToothProfile.SelectedIndex = .lngToothProfile
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalPressureAngle, .dblPressureAngle)
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalHelixAngle, .dblHelixAngle)
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalGrooveWidth, .dblGrooveWidth)
            m_objForm.SetFieldValue(FieldNumbers.Fld_HelicalStaggerRatio, .dblStaggerRatio)
            m_objForm.chkHelicalFilletTeeth.CheckState = Math.Abs(CInt(.bFilletTeeth))
            m_objForm.chkHelicalInternal.CheckState = Math.Abs(CInt(.bInternal))
        End With
        GearMod.LoadGearPicture(TabIndices.Helical)
        bInitializing = False
    End Sub

    Public Function Create(ByVal objParent As Object) As Object
        Dim objPosition As New ICPosition
        Dim objSceneUtils As New SceneUtils
        Dim objVariables As Object

        GearMod.SetDisplayText(My.Resources.IDS_SB_CREATING_HELICAL_GEAR)
        objHelicalGear = objSceneUtils.GetShapeHistory(objParent).Shapes(EyeShapeTypes.EyePartShape).Add()
        Select Case HelicalGearType
            Case Gear.HelicalGearTypes.DoubleHelicalConventional
                objHelicalGear.Name = IIf(Internal, My.Resources.IDS_SN_HELICAL_GEAR_DOUBLE_CONVENTIONAL_INTERNAL, My.Resources.IDS_SN_HELICAL_GEAR_DOUBLE_CONVENTIONAL)
            Case Gear.HelicalGearTypes.DoubleHelicalStaggered
                objHelicalGear.Name = IIf(Internal, My.Resources.IDS_SN_HELICAL_GEAR_DOUBLE_STAGGERED_INTERNAL, My.Resources.IDS_SN_HELICAL_GEAR_DOUBLE_STAGGERED)
            Case Gear.HelicalGearTypes.DoubleHelicalContinuous
                objHelicalGear.Name = IIf(Internal, My.Resources.IDS_SN_HELICAL_GEAR_DOUBLE_CONTINUOUS_INTERNAL, My.Resources.IDS_SN_HELICAL_GEAR_DOUBLE_CONTINUOUS)
            Case Else
                objHelicalGear.Name = IIf(Internal, My.Resources.IDS_SN_HELICAL_GEAR_SINGLE_INTERNAL, My.Resources.IDS_SN_HELICAL_GEAR_SINGLE)
        End Select

        objPosition.Shape = objHelicalGear
        objPosition.SetAnchorPosition()
        objPosition.PosX = cGearPosition.PosX
        objPosition.PosY = cGearPosition.PosY
        objPosition.PosZ = cGearPosition.PosZ
        objPosition.RotX = cGearPosition.RotX
        objPosition.RotY = cGearPosition.RotY
        objPosition.RotZ = cGearPosition.RotZ
        objPosition.RotAngle = cGearPosition.RotAngle
        objPosition.SetShapePosition()

        With typHelicalGearData
            .lngHelicalGearType = HelicalGearType
            .bInternal = Internal
            .dblGearThickness = GearThickness
            .dblHoleRadius = HoleRadius
            .dblPitchRadius = PitchRadius
            .intNumberTeeth = NumberOfTeeth
            .dblOutsideRadius = PitchRadius + 1 / (NumberOfTeeth / (2 * PitchRadius))
            .dblRootRadius = PitchRadius - 1.25 / (NumberOfTeeth / (2 * PitchRadius))
            .lngToothProfile = ToothProfile
            .dblPressureAngle = PressureAngle
            .bFilletTeeth = FilletTeeth
            .dblGrooveWidth = GrooveWidth
            .dblStaggerRatio = StaggerRatio
            .dblHelixAngle = HelixAngle
        End With

        GearMod.CreateHelicalGear(objHelicalGear)

        objVariables = objHelicalGear.Components(EyeShapeComponentTypes.EyeVariable).Add()
        With typHelicalGearData
            objVariables.Variable(1, VAR_HELICAL_VERSION).Value = VAR_HELICAL_VERINFO
            objVariables.Variable(1, VAR_HELICAL_TYPE).Value = .lngHelicalGearType
            objVariables.Variable(1, VAR_HELICAL_INTERNAL).Value = Math.Abs(CInt(.bInternal))
            objVariables.Variable(1, VAR_HELICAL_GEARTHICKNESS).Value = .dblGearThickness
            objVariables.Variable(1, VAR_HELICAL_HOLERADIUS).Value = .dblHoleRadius
            objVariables.Variable(1, VAR_HELICAL_PITCHRADIUS).Value = .dblPitchRadius
            objVariables.Variable(1, VAR_HELICAL_OUTSIDERADIUS).Expression = "Variable\Number[5] + (1 / (Variable\Number[7] / (2 * Variable\Number[5])))"
            objVariables.Variable(1, VAR_HELICAL_ROOTRADIUS).Expression = "Variable\Number[5] - (1.25 / (Variable\Number[7] / (2 * Variable\Number[5])))"
            objVariables.Variable(1, VAR_HELICAL_NUMBERTEETH).Value = .intNumberTeeth
            objVariables.Variable(1, VAR_HELICAL_TOOTHPROFILE).Value = .lngToothProfile
            objVariables.Variable(1, VAR_HELICAL_PRESSUREANGLE).Value = .dblPressureAngle
            objVariables.Variable(1, VAR_HELICAL_FILLETTEETH).Value = Math.Abs(CInt(.bFilletTeeth))
            objVariables.Variable(1, VAR_HELICAL_GROOVEWIDTH).Value = .dblGrooveWidth
            objVariables.Variable(1, VAR_HELICAL_STAGGERRATIO).Value = .dblStaggerRatio
            objVariables.Variable(1, VAR_HELICAL_HELIXANGLE).Value = .dblHelixAngle
        End With

        GearMod.SetBehavior(objHelicalGear, ClassID)
        GearMod.SetDisplayText(My.Resources.IDS_SB_UPDATING_HELICAL_GEAR)
        objHelicalGear.Update()
        objPage.Update()
        Create = objHelicalGear
    End Function
End Class
