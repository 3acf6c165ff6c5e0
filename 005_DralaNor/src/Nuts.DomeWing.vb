' Builds two kinds of nut solid under a parent shape: a dome nut, made from a standard hex nut
' plus a spun cap, and a wing nut, made from a spun boss plus an extruded pair of wings. Each
' solid follows the same order: create it with Spin or Extrude, get or add its first type-15
' component, and position the solid with SetPosition. Then sketch an outline with a type-3
' component in that component's Profile, and finish with Update and ResetSizeBox. Profile X is the
' distance from the bolt axis and Y is the height above the solid's placed origin.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports DralaNor.Globals_Renamed
Imports Microsoft.VisualBasic.Compatibility
Imports DralaNor.Shapes


Partial Module Nuts

#Region "  Nut Part Creation"

    '------------------------------------------------------------------------------
    'CreateDome
    '
    ' This sub builds a dome nut: a standard hex nut with a spun dome on top
    ' of it and the threaded hole cut into the dome.
    '------------------------------------------------------------------------------
    Public Sub CreateDome(ByVal objParent As Object, _
                          ByVal dblFlatWidth As Double, _
                          ByVal dblHexHeight As Double, _
                          ByVal dblTotalHeight As Double, _
                          ByVal dblNominalSize As Double, _
                          ByVal dblThreadsPerInch As Double, _
                          ByVal dblBodyDiameter As Double, _
                          ByVal dblDrillDepth As Double, _
                          ByRef tPosition As typShapeOrientation, _
                          Optional ByVal intFinish As Short = 0)

        Dim objNut As Object
        Dim objComp As Object
        Dim objComps As Object
        Dim objCompProf As Object

        Dim dblRatio As Double

        ' The hex body comes entirely from CreateStandard with the same position and finish; the
        ' rest of this method only adds the cap that sits on top of it.
        CreateStandard(objParent, dblFlatWidth, dblHexHeight, dblNominalSize, dblThreadsPerInch, tPosition, intFinish)

        'Get the spun solid
        objNut = Spin(objParent)
        objNut.Name = My.Resources.IDS_SN_DOME_HEAD

        'Get a new component.
        If objNut.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objComps = objNut.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objComps = objNut.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If

        objCompProf = objComps.Profile

        'Offset by hexheight
        Dim dblTemp As typShapeOrientation
        SetPositionsEqual(dblTemp, tPosition)
        ' The dome's origin is raised by dblHexHeight to the top face of the hex, so profile Y = 0
        ' lies on that face and every height below is relative to it.
        dblTemp.dblZpos = dblTemp.dblZpos + dblHexHeight
        Shapes.SetPosition(objNut, dblTemp)

        'Create the start of the spun solid
        objComp = objCompProf.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
        ' The arc's ellipse ratio comes from the dome's radius and height; for example, body
        ' diameter 0.5, total height 0.5 and hex height 0.3 give a quarter ellipse with radius
        ' 0.25 and height 0.2.
        dblRatio = Heads.GetEllipticalRatio(dblBodyDiameter / 2, dblTotalHeight - dblHexHeight)

        ' The outline starts on the axis at the dome apex and arcs down to the body radius at the
        ' hex face.
        objComp.SetStartPoint(0, dblTotalHeight - dblHexHeight)

        objComp.AddArcTo(dblBodyDiameter / 2, 0, dblRatio)

        'Cut the threaded area out of the dome
        objComp.AddLineTo(dblNominalSize / 2, 0)
        ' dblDrillDepth is measured from the nut's base, so dblHexHeight is subtracted to get the
        ' local height; with drill depth 0.4 and hex height 0.3, the hole's flat end sits 0.1
        ' above the hex face. The pocket lies inside the dome only while dblDrillDepth is between
        ' dblHexHeight and dblTotalHeight.
        objComp.AddLineTo(dblNominalSize / 2, dblDrillDepth - dblHexHeight)
        objComp.AddLineTo(0, dblDrillDepth - dblHexHeight)
        ' Returning along the axis to the apex ends the outline where it began, leaving a bore of
        ' the nominal diameter cut up into the cap.
        objComp.AddLineTo(0, dblTotalHeight - dblHexHeight)
        objNut.Update()
        objNut.ResetSizeBox()

    End Sub

    '------------------------------------------------------------------------------
    'CreateWing
    '
    ' This sub builds a wing nut: a spun base with two extruded wings on top
    ' of it.
    '------------------------------------------------------------------------------
    Public Sub CreateWing(ByVal objParent As Object, _
                          ByVal dblWingSpread As Double, _
                          ByVal dblWingHeight As Double, _
                          ByVal dblWingThickness As Double, _
                          ByVal dblBetweenWings As Double, _
                          ByVal dblBossDiameter As Double, _
                          ByVal dblBossHeight As Double, _
                          ByVal dblNominalSize As Double, _
                          ByVal dblThreadsPerInch As Double, _
                          ByRef tPosition As typShapeOrientation, _
                          Optional ByVal intFinish As Short = 0)

        Const dblPI As Double = 3.14159265358979

        Dim objNut As Object
        Dim objComp As Object
        Dim objComps As Object
        Dim objCompProf As Object
        Dim objExtrude As Object
        Dim objBodyComp As Object
        Dim objExtBodyComp As Object

        ' Needed only to turn the 90 degree wing rotation into radians.
        Dim utilObj As New ICAOCommon.UnitUtils
        Dim dblAngle As Double

        'Create the base of the wing Nut
        objNut = Spin(objParent)
        objNut.Name = My.Resources.IDS_SN_WING_NUT_BASE

        'Get a new solid component.
        If objNut.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objComps = objNut.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objComps = objNut.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If

        'Get the profile object from the new component.
        objCompProf = objComps.Profile

        Shapes.SetPosition(objNut, tPosition)

        'Create the start of the spun solid
        objComp = objCompProf.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
        ' The boss outline runs from the bore radius out along the base and up a quarter of the
        ' boss height. It then slopes in to half the wing gap at full boss height, which gives a
        ' chamfered ring once spun.
        objComp.SetStartPoint(dblNominalSize / 2, 0)
        objComp.AddLineTo(dblBossDiameter / 2, 0)
        objComp.AddLineTo(dblBossDiameter / 2, dblBossHeight / 4)
        objComp.AddLineTo(dblBetweenWings / 2, dblBossHeight)
        objComp.AddLineTo(dblNominalSize / 2, dblBossHeight)
        objComp.AddLineTo(dblNominalSize / 2, 0)

        'Set Surface Finish
        Utils.SetSurfaceFinish(objParent, intFinish)
        ' The parent's finish is set from intFinish first; the overload on the solid then takes
        ' thread pitch, nominal size, the boss radius twice and half the boss height.
        SetSurfaceFinish(objNut, _
                         dblThreadsPerInch, _
                         dblNominalSize, _
                         dblBossDiameter / 2, _
                         dblBossDiameter / 2, _
                         dblBossHeight / 2)

        'Create the wings
        objExtrude = Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_WING_NUT_WINGS

        ' As with type 15, the first existing component of a type is reused when the new solid
        ' already has one, and a new one is added otherwise; types 5 and 14 follow the same
        ' pattern.
        If objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objBodyComp = objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objBodyComp = objExtrude.Components(CType(5, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If

        objBodyComp.Variable(CType(1, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0
        objBodyComp.Variable(CType(2, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0
        objBodyComp.Variable(CType(3, DordaTra.EyePositionAndAnchorComponentVariables)).Value = 0

        If objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objExtBodyComp = objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objExtBodyComp = objExtrude.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If
        ' Variable 55 of the type-14 component receives the wing thickness; besides this,
        ' dblWingThickness is used only for the half-thickness Y offset below.
        objExtBodyComp.Variable(CType(55, DordaTra.EyeSolidComponentVariables)).Value = dblWingThickness

        If objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objComps = objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objComps = objExtrude.Components(CType(15, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If

        objCompProf = objComps.Profile
        Dim dblTemp As typShapeOrientation
        SetPositionsEqual(dblTemp, tPosition)

        ' The wing sketch is shifted by half the wing thickness in Y and turned 90 degrees about X
        ' (dblXRot = 1) relative to the base's placement.
        dblTemp.dblYPos = dblTemp.dblYPos + dblWingThickness / 2
        dblTemp.dblXRot = 1
        ' The rotation angle is held in radians, so 90 degrees is converted through UnitUtils with
        ' objPage.
        dblTemp.dblRotAngle = utilObj.ConvertUnits(objPage, 90, _
                                                   ICAOCommon.UnitUtils.ICUnit.icDegrees, _
                                                   ICAOCommon.UnitUtils.ICUnit.icRadians)

        Shapes.SetPosition(objExtrude, dblTemp)

        Dim objWingComp As Object
        Dim dblPerpIntersect As Double
        Dim dblWingWidth As Double
        Dim dblIntY As Double

        ' Calculate the X and Y coordinates of the end of the wing
        dblPerpIntersect = (dblWingHeight - dblBossHeight) / Tan(dblPI / 2 - 26 / 360 * 2 * dblPI) + dblBetweenWings / 2
        dblIntY = dblWingHeight
        dblWingWidth = dblWingSpread / 2
        ' Despite its name, dblAngle is a Y coordinate: the top edge drops at 31 degrees from the
        ' inner corner to the outer tip at half the wing spread. Continuing the example with
        ' spread 2: 1 + (1 − 0.543) × −0.601 ≈ 0.725.
        dblAngle = Tan(-31 / 360 * 2 * dblPI) * _
                    (dblWingWidth - dblPerpIntersect) + dblWingHeight

        objWingComp = objCompProf.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
        ' The right wing outline climbs the bore line to boss height, steps out to the gap,
        ' follows the leaning inner edge to the top corner, drops to the outer tip, then runs back
        ' down to the boss rim at the base.
        objWingComp.SetStartPoint(dblNominalSize / 2, 0)
        objWingComp.AddLineTo(dblNominalSize / 2, _
                             dblBossHeight)

        objWingComp.AddLineTo(dblBetweenWings / 2, _
                             dblBossHeight)

        objWingComp.AddLineTo(dblPerpIntersect, _
                             dblIntY)

        objWingComp.AddLineTo(dblWingWidth, _
                             dblAngle)

        objWingComp.AddLineTo(dblBossDiameter / 2, 0)
        objWingComp.AddLineTo(dblNominalSize / 2, 0)
        ' Two corners get fillets of a fifth of the boss height; the indices refer to the vertices
        ' added above, so inserting or removing a point changes which corners are rounded.
        objWingComp.AddFilletAt(4, dblBossHeight / 5)
        objWingComp.AddFilletAt(6, dblBossHeight / 5)
        ' Closed is set explicitly even though the last point returns to the start.
        objWingComp.Closed = CType(1, DordaTra.EyeScalarATypes)

        ' Draw the wing on the other side of the shape
        Dim objMirrorComp As Object

        ' The left wing repeats every point with X negated, so any change to the right outline,
        ' including the fillet indices, must be mirrored here.
        objMirrorComp = objCompProf.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
        objMirrorComp.SetStartPoint(-(dblNominalSize / 2), 0)
        objMirrorComp.AddLineTo(-(dblNominalSize / 2), _
                               dblBossHeight)

        objMirrorComp.AddLineTo(-(dblBetweenWings / 2), _
                               dblBossHeight)

        objMirrorComp.AddLineTo(-dblPerpIntersect, _
                               dblIntY)

        objMirrorComp.AddLineTo(-dblWingWidth, _
                               dblAngle)

        objMirrorComp.AddLineTo(-(dblBossDiameter / 2), 0)
        objMirrorComp.AddLineTo(-(dblNominalSize / 2), 0)
        objMirrorComp.AddFilletAt(4, dblBossHeight / 5)
        objMirrorComp.AddFilletAt(6, dblBossHeight / 5)
        objMirrorComp.Closed = CType(1, DordaTra.EyeScalarATypes)

        ' The rebuild and size-box reset happen once, after both wing outlines are in the profile.
        objExtrude.Update()
        objExtrude.ResetSizeBox()

    End Sub

#End Region

End Module
