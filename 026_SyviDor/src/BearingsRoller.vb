' Builds roller-bearing solids under a parent shape. Each public routine works out ring and roller
' dimensions from the measurements it is given, draws every ring as a closed 2D profile that Utils
' turns into a spin shape, and then calls CreateRollerBearings to place the rollers in a circle.
' The profiles use X as the radial distance from the spin axis and Y as the axial position.
' Routines with plain cylindrical rollers pass roller diameter, height, axial offset and pitch
' diameter as arguments. CreateSL, CreateTS and CreateTDO instead fill the module-level
' tRollerData record first, and CreateRollerBearings reads that record only when one of its
' optional flags is set, so the record must be written before each flagged call.
Option Explicit On

Friend Module BearingsRoller

#Region "Definitions"
    ''' <summary>
    ''' Used for every degree-to-radian conversion in the module and for the 2π / count spacing of
    ''' rollers, so all angles share the same value.
    ''' </summary>
    Private Const PI As Double = 3.14159265358979
    ''' <summary>
    ''' A 15 degree chamfer in radians. Multiplying its tangent by dblBottomOffset gives the radial
    ''' run of a chamfer; an offset of 3 gives 3 × tan 15° ≈ 0.80.
    ''' </summary>
    Private Const ROLLER_RING_CHAMFER_ANGLE As Double = 15 * (PI / 180)
    ''' <summary>
    ''' Geometry of one non-cylindrical roller in the ring profile plane. CreateSL, CreateTS and
    ''' CreateTDO write it; CreateRollerBearings reads it only in its spherical and taper branches.
    ''' </summary>
    Private Structure tSphericalRollerData
        ''' <summary>
        ''' Full width of the roller profile at its base; the drawn half-profile uses half of it.
        ''' </summary>
        Dim dblBaseWidth As Double
        ''' <summary>
        ''' Full width at the far end of a tapered roller; only the taper branch reads it, and
        ''' CreateSL leaves it unchanged.
        ''' </summary>
        Dim dblTopWidth As Double
        Dim dblMaximumWidth As Double
        Dim dblHeight As Double
        ''' <summary>
        ''' Ratio passed, negated, to AddArcTo for the curved side of the spherical profile.
        ''' </summary>
        Dim dblEllipticalRatio As Double
        ''' <summary>
        ''' Bearing thickness; the spherical branch adds half of it to dblYPos to get the roller's
        ''' Z.
        ''' </summary>
        Dim dblBearingThickness As Double
        ''' <summary>
        ''' Roller tilt in radians; CreateRollerBearings applies its negative through
        ''' eyeCompnentAngle.
        ''' </summary>
        Dim dblAngle As Double
        ''' <summary>
        ''' Radial distance of the roller centre from the spin axis; in the flagged branches it is
        ''' the radius of the circular pattern.
        ''' </summary>
        Dim dblXPos As Double
        ''' <summary>
        ''' Axial position of the roller: used directly as Z in the taper branch, and offset by half
        ''' the thickness in the spherical branch.
        ''' </summary>
        Dim dblYPos As Double
    End Structure
    ''' <summary>
    ''' Module-level, so values persist between calls; a flagged call uses whatever was last
    ''' written, including fields the current caller did not set.
    ''' </summary>
    Private tRollerData As tSphericalRollerData
#End Region

#Region "Rollers"
    ''' <summary>
    ''' Inner ring has a straight outer face at dblFlatEdgeDiameter with chamfers at both ends. The
    ''' outer ring has an outward groove, dblRib deep and as tall as the rollers, in which the
    ''' rollers sit. Example: OD 100, outer ring inner diameter 80, flat edge 60 gives a rib of 2.5,
    ''' a roller diameter of 12.5 and a pitch diameter of 72.5. The rollers then span radius 30 to
    ''' 42.5, touching the flat edge and the groove floor at 40 + 2.5.
    ''' </summary>
    Public Sub CreateRU(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblThickness As Double, ByRef dblRollerHeight As Double, ByRef dblFlatEdgeDiameter As Double, ByRef dblOutsideRingInnerDiam As Double, ByRef dblRadius1 As Double, ByRef dblRadius3 As Double)

        Dim shpSpinShape As Utils.tSpinShapeData = Nothing
        Dim objPath As Object
        Dim lngNumber As Integer

        'Calculate dimensions
        Dim dblBottomOffset As Double = (dblThickness - dblRollerHeight) / 2.0#
        Dim dblChamfer As Double = dblBottomOffset * System.Math.Tan(ROLLER_RING_CHAMFER_ANGLE)
        ' A quarter of the outer ring's radial wall; a wall of (100 − 80) / 2 = 10 gives 2.5.
        Dim dblRib As Double = (dblOutsideDiameter - dblOutsideRingInnerDiam) / 2.0# * 0.25
        ' Roller diameter is the radial gap between the flat edge and the outer ring bore, plus
        ' the groove depth, so the roller fills the space from the flat face to the groove floor.
        Dim dblBearingDiameter As Double = (dblOutsideRingInnerDiam - dblFlatEdgeDiameter) / 2.0# + dblRib
        ' Pitch diameter of the roller centres: flat edge diameter plus one roller diameter puts
        ' each centre half a roller outside the flat face.
        Dim dblOutsideRingPathLength As Double = dblFlatEdgeDiameter + dblBearingDiameter

        'Create inside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_INSIDE_RING
        objPath = shpSpinShape.objPath
        ' Traced from the bore at the bottom, out to the chamfer, up the flat face and back to the
        ' bore, so the path closes on its start point.
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, 0)
        objPath.AddLineTo(dblFlatEdgeDiameter / 2.0# - dblChamfer, 0)
        objPath.AddLineTo(dblFlatEdgeDiameter / 2.0#, dblBottomOffset)
        objPath.AddLineTo(dblFlatEdgeDiameter / 2.0#, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblFlatEdgeDiameter / 2.0# - dblChamfer, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, 0)
        ' Fillet indices follow vertex order in the path, so inserting or removing a segment above
        ' changes which corners are rounded.
        objPath.AddFilletAt(1, dblRadius3)
        objPath.AddFilletAt(7, dblRadius3)
        Utils.UpdateSpinShape(shpSpinShape)

        'Create outside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_OUTSIDE_RING
        objPath = shpSpinShape.objPath
        ' Walks the outer face, then steps in at dblBottomOffset and out by dblRib to cut the
        ' groove between the two offsets.
        objPath.SetStartPoint(dblOutsideRingInnerDiam / 2.0#, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0# + dblRib, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0# + dblRib, dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, 0)
        objPath.AddFilletAt(2, dblRadius1)
        objPath.AddFilletAt(4, dblRadius1)
        Utils.UpdateSpinShape(shpSpinShape)

        'Add rollers
        lngNumber = Utils.GetRollerBearingCount(dblBearingDiameter, dblOutsideRingPathLength)
        CreateRollerBearings(Parent, lngNumber, dblBearingDiameter, dblRollerHeight, dblBottomOffset, dblOutsideRingPathLength)

        'Cleanup
        Utils.DestructSpinShapeData(shpSpinShape)

    End Sub
    ''' <summary>
    ''' The inverse of CreateRU: the inner ring carries the inward groove and the outer ring has the
    ''' chamfered flat face. Example: bore 40, inner ring outer diameter 60, flat edge 80. The rib
    ''' is 7.5, the roller diameter 17.5 and the pitch diameter 62.5, so the rollers span radius
    ''' 22.5 to 40, from the groove floor at 30 − 7.5 to the flat face.
    ''' </summary>
    Public Sub CreateRN(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblThickness As Double, ByRef dblRollerHeight As Double, ByRef dblInsideRingOuterDiam As Double, ByRef dblFlatEdgeDiameter As Double, ByRef dblRadius3 As Double)

        Dim shpSpinShape As Utils.tSpinShapeData = Nothing
        Dim objPath As Object
        Dim lngNumber As Integer

        'Calculate dimensions
        Dim dblBottomOffset As Double = (dblThickness - dblRollerHeight) / 2.0#
        Dim dblChamfer As Double = dblBottomOffset * System.Math.Tan(ROLLER_RING_CHAMFER_ANGLE)
        ' Three quarters of the inner ring's radial wall; (60 − 40) / 2 × 0.75 = 7.5.
        Dim dblRib As Double = (dblInsideRingOuterDiam - dblBoreDiameter) / 2.0# * 0.75
        Dim dblBearingDiameter As Double = (dblFlatEdgeDiameter - dblInsideRingOuterDiam) / 2.0# + dblRib
        ' Subtracting the roller diameter puts each centre half a roller inside the flat face.
        Dim dblInsideRingPathLength As Double = dblFlatEdgeDiameter - dblBearingDiameter

        'Create inside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_INSIDE_RING
        objPath = shpSpinShape.objPath
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, 0)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, 0)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, dblBottomOffset)
        ' Moves inward by dblRib between the two offsets, cutting the groove into the inner ring.
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0# - dblRib, dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0# - dblRib, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, 0)
        objPath.AddFilletAt(1, dblRadius3)
        objPath.AddFilletAt(9, dblRadius3)
        Utils.UpdateSpinShape(shpSpinShape)

        'Create outside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_OUTSIDE_RING
        objPath = shpSpinShape.objPath
        ' The outer ring starts at the outer end of the chamfer, so its bore slopes in to
        ' dblFlatEdgeDiameter over the first dblBottomOffset of height.
        objPath.SetStartPoint(dblFlatEdgeDiameter / 2.0# + dblChamfer, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblFlatEdgeDiameter / 2.0# + dblChamfer, dblThickness)
        objPath.AddLineTo(dblFlatEdgeDiameter / 2.0#, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblFlatEdgeDiameter / 2.0#, dblBottomOffset)
        objPath.AddLineTo(dblFlatEdgeDiameter / 2.0# + dblChamfer, 0)
        objPath.AddFilletAt(2, dblRadius3)
        objPath.AddFilletAt(4, dblRadius3)
        Utils.UpdateSpinShape(shpSpinShape)

        'Add rollers
        lngNumber = Utils.GetRollerBearingCount(dblBearingDiameter, dblInsideRingPathLength)
        CreateRollerBearings(Parent, lngNumber, dblBearingDiameter, dblRollerHeight, dblBottomOffset, dblInsideRingPathLength)

        'Cleanup
        Utils.DestructSpinShapeData(shpSpinShape)

    End Sub
    ''' <summary>
    ''' Roller diameter comes from Utils.GetRollerDiameter using only bore and OD, and the rollers
    ''' sit on the circle midway between the two ring diameters. The rib is sized so the inner
    ''' ring's cut-back face meets the rollers. Example: ring diameters 60 and 80 give a pitch of
    ''' 70; a roller of 12 gives a rib of (60 − 58) / 2 = 1. The rollers then span 29 to 41,
    ''' matching the inner face at 30 − 1 and the outer groove floor at 40 + 1.
    ''' </summary>
    Public Sub CreateRJ(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblThickness As Double, ByRef dblRollerHeight As Double, ByRef dblInsideRingOuterDiam As Double, ByRef dblOutsideRingInnerDiam As Double, ByRef dblRadius1 As Double)

        Dim shpSpinShape As Utils.tSpinShapeData = Nothing
        Dim objPath As Object
        Dim lngNumber As Integer

        'Calculate dimensions
        Dim dblBottomOffset As Double = (dblThickness - dblRollerHeight) / 2.0#
        Dim dblChamfer As Double = dblBottomOffset * System.Math.Tan(ROLLER_RING_CHAMFER_ANGLE)
        Dim dblRollerDiameter As Double = Utils.GetRollerDiameter(dblBoreDiameter, dblOutsideDiameter)
        Dim dblPitchCircleDiam As Double = (dblOutsideRingInnerDiam + dblInsideRingOuterDiam) / 2.0#
        ' Half the difference between the inner ring diameter and the roller's innermost diameter,
        ' pitch minus roller.
        Dim dblRib As Double = (dblInsideRingOuterDiam - (dblPitchCircleDiam - dblRollerDiameter)) / 2.0#

        'Create inside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_INSIDE_RING
        objPath = shpSpinShape.objPath
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, 0)
        ' Below the rollers the inner ring is cut back by dblRib plus a chamfer at the bottom
        ' edge, so it keeps full diameter only above the rollers.
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0# - (dblChamfer + dblRib), 0)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0# - dblRib, dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0# - dblRib, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, 0)
        objPath.AddFilletAt(1, dblRadius1)
        objPath.AddFilletAt(8, dblRadius1)
        Utils.UpdateSpinShape(shpSpinShape)

        'Create outside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_OUTSIDE_RING
        objPath = shpSpinShape.objPath
        objPath.SetStartPoint(dblOutsideRingInnerDiam / 2.0#, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0# + dblRib, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0# + dblRib, dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, 0)
        objPath.AddFilletAt(2, dblRadius1)
        objPath.AddFilletAt(4, dblRadius1)
        Utils.UpdateSpinShape(shpSpinShape)

        'Add rollers
        lngNumber = Utils.GetRollerBearingCount(dblRollerDiameter, dblPitchCircleDiam)
        CreateRollerBearings(Parent, lngNumber, dblRollerDiameter, dblRollerHeight, dblBottomOffset, dblPitchCircleDiam)

        'Cleanup
        Utils.DestructSpinShapeData(shpSpinShape)

    End Sub
    ''' <summary>
    ''' Same sizing as CreateRJ, but the inner ring is built as two pieces: a flat lower washer
    ''' dblBottomOffset high, and an upper piece with the flange above the rollers. No chamfer is
    ''' drawn.
    ''' </summary>
    Public Sub CreateRT(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblThickness As Double, ByRef dblRollerHeight As Double, ByRef dblInsideRingOuterDiam As Double, ByRef dblOutsideRingInnerDiam As Double, ByRef dblRadius3 As Double)

        Dim shpSpinShape As Utils.tSpinShapeData = Nothing
        Dim objPath As Object
        Dim lngNumber As Integer

        'Calculate dimensions
        Dim dblBottomOffset As Double = (dblThickness - dblRollerHeight) / 2.0#
        Dim dblRollerDiameter As Double = Utils.GetRollerDiameter(dblBoreDiameter, dblOutsideDiameter)
        Dim dblPitchCircleDiam As Double = (dblOutsideRingInnerDiam + dblInsideRingOuterDiam) / 2.0#
        Dim dblRib As Double = (dblInsideRingOuterDiam - (dblPitchCircleDiam - dblRollerDiameter)) / 2.0#

        'Create lower inside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_LOWER_INSIDE_RING
        objPath = shpSpinShape.objPath
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, 0)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, 0)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, dblBottomOffset)
        ' The lower piece ends at height dblBottomOffset, where the upper piece starts, so the two
        ' meet without overlap.
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblBottomOffset)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, 0)
        objPath.AddFilletAt(1, dblRadius3)
        Utils.UpdateSpinShape(shpSpinShape)

        'Create top inside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_TOP_INSIDE_RING
        objPath = shpSpinShape.objPath
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0# - dblRib, dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0# - dblRib, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblBottomOffset)
        ' Only one corner of each inner piece is filleted; the faces where they meet stay sharp.
        objPath.AddFilletAt(6, dblRadius3)
        Utils.UpdateSpinShape(shpSpinShape)

        'Create outside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_OUTSIDE_RING
        objPath = shpSpinShape.objPath
        objPath.SetStartPoint(dblOutsideRingInnerDiam / 2.0#, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0# + dblRib, dblThickness - dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0# + dblRib, dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblBottomOffset)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, 0)
        objPath.AddFilletAt(2, dblRadius3)
        objPath.AddFilletAt(4, dblRadius3)
        Utils.UpdateSpinShape(shpSpinShape)

        'Add rollers
        lngNumber = Utils.GetRollerBearingCount(dblRollerDiameter, dblPitchCircleDiam)
        ' Explicit False flags select the cylindrical branch, as the defaults would.
        CreateRollerBearings(Parent, lngNumber, dblRollerDiameter, dblRollerHeight, dblBottomOffset, dblPitchCircleDiam, False, False)

        'Cleanup
        Utils.DestructSpinShapeData(shpSpinShape)

    End Sub
    ''' <summary>
    ''' The inner ring's outer face is two elliptical arcs joined by a straight section. The outer
    ''' ring's bore is a single arc, with an optional tapered groove in its outer face. The roller
    ''' size and tilt come from the geometry of these arcs, written into tRollerData, and the
    ''' spherical branch of CreateRollerBearings builds two opposed rows.
    ''' </summary>
    Public Sub CreateSL(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblThickness As Double, ByRef dblInsideRingOuterDiam As Double, ByRef dblOutsideRingInnerDiam As Double, ByRef dblRadius1 As Double, ByRef dblGrooveWidth As Double, ByRef dblHoleDiameter As Double)

        Dim shpSpinShape As Utils.tSpinShapeData = Nothing
        Dim objPath As Object
        Dim lngNumber As Integer

        Dim dblFilletRadius As Double
        Dim blnGroove As Boolean
        Dim dblEllipticalRatio As Double
        ' The constant is 1/13, so a thickness of 26 gives a chamfer of 2.
        Dim dblChamfer As Double = dblThickness * 0.07692307692307693
        Dim dblRY As Double
        Dim dblRX As Double
        Dim dblRadius As Double
        Dim dblSlope As Double
        Dim dblRollerDiam As Double
        Dim dblRollerHeight As Double
        Dim dblRollerWidth As Double
        Dim dblRollerRatio As Double
        Dim dblRollerAngle As Double
        Dim dblPathLength As Double

        Dim tPoint As Utils.tPoint
        Dim tRadiiPoint As Utils.tPoint
        Dim tContactPoint As Utils.tPoint
        Dim tIntersectPoint As Utils.tPoint
        Dim tLineEq As Utils.tSlopeEquation
        Dim tRadLineEq As Utils.tSlopeEquation


        'Calculate dimensions
        Dim dblDeltaX, dblRadiiDistance As Double
        ' Distance from the profile origin to the point (outer ring bore radius, half thickness);
        ' a bore of 80 and thickness 26 give √1769 ≈ 42.06.
        dblRadiiDistance = System.Math.Pow((System.Math.Pow((dblOutsideRingInnerDiam / 2.0#), 2.0#) + System.Math.Pow((dblThickness / 2.0#), 2.0#)), 0.5)
        ' Half the thickness less the chamfer, the axial reach of each inner-ring arc; 12 in the
        ' example.
        dblRX = (dblThickness - dblChamfer) / 2.0#
        ' The sagitta R − √(R² − RX²). RX is always below half the thickness, and so below
        ' dblRadiiDistance, which keeps the square root real. The example gives 42.06 − 40.31 ≈
        ' 1.75.
        dblDeltaX = System.Math.Pow((System.Math.Pow(dblRadiiDistance, 2.0#) - System.Math.Pow(dblRX, 2.0#)), 0.5)
        dblDeltaX = dblRadiiDistance - dblDeltaX

        'Create inside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_INSIDE_RING
        objPath = shpSpinShape.objPath
        dblEllipticalRatio = Utils.GetEllipticalRatio(dblDeltaX, dblRX)
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, 0)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0#, 0)
        ' The face bulges out by dblDeltaX over the first dblRX of height, runs straight, then
        ' curves back to the outer diameter at the top.
        objPath.AddArcTo(dblInsideRingOuterDiam / 2.0# + dblDeltaX, dblRX, dblEllipticalRatio)
        objPath.AddLineTo(dblInsideRingOuterDiam / 2.0# + dblDeltaX, dblThickness - dblRX)
        objPath.AddArcTo(dblInsideRingOuterDiam / 2.0#, dblThickness, dblEllipticalRatio)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, 0)
        objPath.AddFilletAt(1, dblRadius1)
        objPath.AddFilletAt(7, dblRadius1)
        Utils.UpdateSpinShape(shpSpinShape)

        'Create outside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_OUTSIDE_RING
        objPath = shpSpinShape.objPath
        ' Arc ratio for the outer ring bore: how far dblRadiiDistance exceeds the bore radius,
        ' relative to the thickness.
        dblEllipticalRatio = (dblRadiiDistance - dblOutsideRingInnerDiam / 2.0#) / dblThickness
        ' Groove depth is one sixth of the outer ring wall; a wall of 10 gives about 1.67.
        dblRY = (dblOutsideDiameter - dblOutsideRingInnerDiam) / 2.0# * (1 / 6.0#)
        ' The groove is drawn only when both the width and the hole diameter are positive; zero in
        ' either drops it.
        blnGroove = (dblGrooveWidth > 0.0# And dblHoleDiameter > 0.0#)
        objPath.SetStartPoint(dblOutsideRingInnerDiam / 2.0#, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, 0)
        If (blnGroove = True) Then
            objPath.AddLineTo(dblOutsideDiameter / 2.0#, (dblThickness - dblGrooveWidth) / 2.0#)
            ' The groove narrows from dblGrooveWidth at the outer face to dblHoleDiameter at depth
            ' dblRY, centred on half the thickness.
            objPath.AddLineTo(dblOutsideDiameter / 2.0# - dblRY, (dblThickness - dblHoleDiameter) / 2.0#)
            objPath.AddLineTo(dblOutsideDiameter / 2.0# - dblRY, (dblThickness + dblHoleDiameter) / 2.0#)
            objPath.AddLineTo(dblOutsideDiameter / 2.0#, (dblThickness + dblGrooveWidth) / 2.0#)
        End If
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiam / 2.0#, dblThickness)
        objPath.AddArcTo(dblOutsideRingInnerDiam / 2.0#, 0, dblEllipticalRatio)
        ' The groove inserts four vertices before the top corners, so the second fillet index
        ' moves from 4 to 8 to stay on the same corner.
        If (blnGroove = True) Then
            objPath.AddFilletAt(2, dblRadius1)
            objPath.AddFilletAt(8, dblRadius1)
        Else
            objPath.AddFilletAt(2, dblRadius1)
            objPath.AddFilletAt(4, dblRadius1)
        End If
        Utils.UpdateSpinShape(shpSpinShape)

        'Get Radii line and line going up from the radii
        dblRadius = dblRadiiDistance
        tRadiiPoint.X = 0.0#
        tRadiiPoint.Y = 0.0#
        ' tPoint lies dblRadius beyond the inner ring's outer radius at mid-thickness. The line
        ' from the origin through it sets the roller tilt.
        tPoint.X = dblInsideRingOuterDiam / 2.0# + dblRadius
        tPoint.Y = dblThickness / 2.0#
        dblSlope = (tPoint.Y - tRadiiPoint.Y) / (tPoint.X - tRadiiPoint.X)
        dblRollerAngle = System.Math.Atan(dblSlope)
        dblFilletRadius = System.Math.Pow((System.Math.Pow((tPoint.X - tRadiiPoint.X), 2.0#) + System.Math.Pow((tPoint.Y - tRadiiPoint.Y), 2.0#)), 0.5)
        ' Roller height (later the maximum width) is twice the radius less the origin-to-tPoint
        ' distance.
        dblRollerHeight = (2.0# * dblRadius) - dblFilletRadius

        'Get Line XY out from points
        tContactPoint.X = dblInsideRingOuterDiam / 2.0# + dblDeltaX
        ' The contact point sits at the outer edge of the inner bulge, half a chamfer above the
        ' bottom face.
        tContactPoint.Y = dblChamfer / 2.0#
        tLineEq.M = dblSlope
        tLineEq.b = 0.0#
        ' Perpendicular to the tilt line. Because dblSlope is positive, |M| equals −M, so this
        ' intercept makes the line pass through the contact point.
        tRadLineEq.M = -(1 / dblSlope)
        tRadLineEq.b = tContactPoint.Y + tContactPoint.X * System.Math.Abs(tRadLineEq.M)

        'Get circle diam at roller center
        tIntersectPoint = Utils.GetLineIntersectPoint(tLineEq, tRadLineEq)
        ' Roller diameter is twice the distance from the contact point to the foot of the
        ' perpendicular on the tilt line.
        dblRollerDiam = System.Math.Pow((System.Math.Pow((tContactPoint.X - tIntersectPoint.X), 2.0#) + System.Math.Pow((tIntersectPoint.Y - tContactPoint.Y), 2.0#)), 0.5) * 2.0#

        'Get the Width at the correct circle diam
        dblRollerWidth = System.Math.Pow((System.Math.Pow(dblRadius, 2.0#) - System.Math.Pow((dblRollerDiam / 2.0#), 2.0#)), 0.5)
        dblRollerWidth = dblRollerHeight - (2.0# * (dblRadius - dblRollerWidth))

        'Get the end curvature of the roller
        dblRollerRatio = ((dblRollerHeight - dblRollerWidth) / 2.0#) / dblRollerDiam

        'Add rollers
        dblPathLength = ((dblRollerWidth / 2.0#) * System.Math.Cos(dblRollerAngle) + tContactPoint.X - (dblRollerDiam / 2.0#) * System.Math.Sin(dblRollerAngle)) * 2.0#
        ' The count uses the roller height, the largest extent, not its diameter.
        lngNumber = Utils.GetRollerBearingCount(dblRollerHeight, dblPathLength)
        With tRollerData
            .dblAngle = dblRollerAngle
            .dblBaseWidth = dblRollerWidth
            .dblEllipticalRatio = dblRollerRatio
            .dblMaximumWidth = dblRollerHeight
            ' The roller centre is the contact point moved half the base width along the tilt
            ' direction.
            .dblXPos = tContactPoint.X + dblRollerWidth / 2.0# * Math.Cos(dblRollerAngle)
            .dblYPos = tContactPoint.Y + dblRollerWidth / 2.0# * Math.Sin(dblRollerAngle)
            .dblHeight = dblRollerDiam
            .dblBearingThickness = dblThickness
        End With
        ' The spherical branch takes the pattern radius from tRollerData.dblXPos, so the zeros are
        ' unused and dblPathLength matters only for the count above.
        CreateRollerBearings(Parent, lngNumber, 0.0#, 0.0#, 0.0#, dblPathLength, True, False)

        'Cleanup
        Utils.DestructSpinShapeData(shpSpinShape)

    End Sub
    ''' <summary>
    ''' The outer ring is a sloped cup. The inner ring gets a sloped raceway, a rib above it, and a
    ''' lane face parallel to the roller base. The roller is a trapezoid whose base lies on the line
    ''' from tEdgePoint to the outer raceway's lower end, tilted to that line.
    ''' </summary>
    Public Sub CreateTS(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, ByRef dblRadius1 As Double, ByRef dblInsideRingHeight As Double, ByRef dblRadius3 As Double, ByRef dblOutsideRingHeight As Double, ByRef dblSID As Double, ByRef dblContactAngle As Double)

        Dim shpSpinShape As Utils.tSpinShapeData = Nothing
        Dim objPath As Object
        Dim lngNumber As Integer

        Dim dblRollerWidth As Double
        Dim dblTopWidth As Double
        Dim dblRollerHeight As Double
        Dim dblPathLength As Double

        Dim tPoint As Utils.tPoint
        Dim tPoint2 As Utils.tPoint
        Dim tAxisPoint As Utils.tPoint
        Dim tEdgePoint As Utils.tPoint
        Dim tRollerPoint As Utils.tPoint
        Dim tLineEq As Utils.tSlopeEquation
        Dim tLaneFilletEq As Utils.tSlopeEquation
        Dim tInvEquation As Utils.tSlopeEquation
        Dim LineIntersect As Utils.tPoint

        'Calculate dimensions
        dblContactAngle = dblContactAngle * (PI / 180)
        tPoint.X = dblSID / 2.0#
        tPoint.Y = dblHeight
        ' tPoint2 is the lower end of the outer raceway, moved outward by tan(angle) × height; 15°
        ' and height 10 give about 2.68.
        tPoint2.X = tPoint.X + (System.Math.Tan(dblContactAngle) * dblOutsideRingHeight)
        tPoint2.Y = dblHeight - dblOutsideRingHeight

        'Get line that runs through the outside ring
        tLineEq = Utils.GetLineEquationForTwoPoints(tPoint, tPoint2)
        tAxisPoint.X = 0.0#
        ' The raceway line's Y intercept on the spin axis is the apex the other lines are built
        ' from.
        tAxisPoint.Y = tLineEq.b
        ' Apex-to-raceway-end distance, reused below as a radius about the apex.
        dblPathLength = Utils.GetPointDistance(tAxisPoint, tPoint2)
        tEdgePoint.X = dblSID / 2.0# - ((dblOutsideDiameter / 2.0#) - tPoint2.X)
        ' tEdgePoint lies on the circle of that radius about the apex, below it. Its X must not
        ' exceed dblPathLength, or the root is of a negative number and yields NaN.
        tEdgePoint.Y = tAxisPoint.Y - System.Math.Pow((System.Math.Pow(dblPathLength, 2.0#) - System.Math.Pow(tEdgePoint.X, 2.0#)), 0.5)

        'Get the lane line
        tInvEquation = Utils.GetLineEquationForTwoPoints(tEdgePoint, tPoint2)
        tPoint.X = dblSID / 2.0#
        tPoint.Y = dblHeight
        tLaneFilletEq = Utils.GetEquationFromPointAndSlope(tPoint, tInvEquation.M)
        tLineEq = Utils.GetLineEquationForTwoPoints(tAxisPoint, tEdgePoint)
        ' The apex-to-edge line meets the lane line at the far end of the roller side.
        LineIntersect = Utils.GetLineIntersectPoint(tLineEq, tLaneFilletEq)

        'Create inside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_INSIDE_RING
        objPath = shpSpinShape.objPath
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, 0)
        objPath.AddLineTo(dblSID / 2.0#, 0)
        ' Vertical at half dblSID up to where the base line crosses it.
        objPath.AddLineTo(dblSID / 2.0#, ((dblSID / 2.0#) * tInvEquation.M) + tInvEquation.b)
        objPath.AddLineTo(tEdgePoint.X, tEdgePoint.Y)
        objPath.AddLineTo(LineIntersect.X, LineIntersect.Y)
        ' X where the lane line reaches dblInsideRingHeight, from x = (y − b) / M; a zero lane
        ' slope would divide by zero.
        objPath.AddLineTo((dblInsideRingHeight - tLaneFilletEq.b) / tLaneFilletEq.M, dblInsideRingHeight)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblInsideRingHeight)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, 0)
        objPath.AddFilletAt(1, dblRadius1)
        ' The fillet is a third of the rib height above the intersection, with 0.1 below 0.3.
        ' Heights of 0.9 and 0.2 give 0.3 and 0.1, and exactly 0.3 gives 0.1 in either branch.
        If (dblInsideRingHeight - LineIntersect.Y < 0.3) Then
            objPath.AddFilletAt(7, 0.1)
        Else
            objPath.AddFilletAt(7, (dblInsideRingHeight - LineIntersect.Y) / 3.0#)
        End If
        Utils.UpdateSpinShape(shpSpinShape)

        'Create outside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_OUTSIDE_RING
        objPath = shpSpinShape.objPath
        objPath.SetStartPoint(dblSID / 2.0#, dblHeight)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, dblHeight)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, (dblHeight - dblOutsideRingHeight))
        objPath.AddLineTo((dblSID / 2.0# + ((System.Math.Tan(dblContactAngle)) * dblOutsideRingHeight)), (dblHeight - dblOutsideRingHeight))
        objPath.AddLineTo(dblSID / 2.0#, dblHeight)
        objPath.AddFilletAt(2, dblRadius3)
        Utils.UpdateSpinShape(shpSpinShape)

        'Fetch the bearing point after fillet
        tPoint.X = tPoint.X + (System.Math.Tan(dblContactAngle) * dblOutsideRingHeight)
        tPoint.Y = dblHeight - dblOutsideRingHeight
        ' Base width is the length of the base line between the outer raceway end and tEdgePoint.
        dblTopWidth = Utils.GetPointDistance(tPoint, tEdgePoint)

        tPoint.X = dblSID / 2.0#
        tPoint.Y = dblHeight
        ' The far-end width runs from the outer ring's top corner to LineIntersect along the lane
        ' line.
        dblRollerWidth = Utils.GetPointDistance(tPoint, LineIntersect)

        'Add rollers
        tRollerPoint = Utils.MovePointAlongLineByDistance(tEdgePoint, tInvEquation, dblTopWidth / 2.0#)
        lngNumber = Utils.GetRollerBearingCount(dblTopWidth, tRollerPoint.X * 2.0#)
        tLineEq = Utils.InverseEquationAboutPoint(tRollerPoint, tInvEquation)
        ' Roller height is the perpendicular distance from the base midpoint to the parallel lane
        ' line.
        dblRollerHeight = Utils.GetShortestDistanceToPointFromLine(tRollerPoint, tLaneFilletEq)
        With tRollerData
            ' Tilt is the right angle less the angle of the line InverseEquationAboutPoint returns
            ' at the base midpoint.
            .dblAngle = (PI / 2.0#) - (System.Math.Atan(-tLineEq.M))
            .dblBaseWidth = dblTopWidth
            .dblTopWidth = dblRollerWidth
            .dblXPos = tRollerPoint.X
            .dblYPos = tRollerPoint.Y
            .dblHeight = dblRollerHeight
        End With
        ' The taper branch reads the pattern radius, Z, widths, height and tilt from tRollerData,
        ' so the zero arguments are unused.
        CreateRollerBearings(Parent, lngNumber, 0.0#, 0.0#, 0.0#, 0.0#, False, True)

        'Cleanup
        Utils.DestructSpinShapeData(shpSpinShape)

    End Sub
    ''' <summary>
    ''' Two rows mirrored about Y = 0 share one outer cup. Each half has its own inner ring, drawn
    ''' once and mirrored by negating Y, and the same tRollerData serves both roller rows with only
    ''' position and tilt changed. Positions are fixed fractions of the radial section; bore 50 and
    ''' OD 100 give a section of 25.
    ''' </summary>
    Public Sub CreateTDO(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, ByRef dblCupHeight As Double, ByRef dblRadius1 As Double, ByRef dblContactAngle As Double)

        Dim shpSpinShape As Utils.tSpinShapeData = Nothing
        Dim objPath As Object
        Dim lngNumber As Integer
        ' The spacer is an eighth of the cup height; each half's geometry starts half of it away
        ' from the mid-plane.
        Dim dblSpacerHeight As Double = 0.125 * dblCupHeight
        Dim dblRollerWidth As Double
        Dim dblTopWidth As Double
        Dim dblRollerHeight As Double
        Dim dblTaperAngle As Double
        Dim dblRib As Double

        Dim tPoint As Utils.tPoint
        Dim tPoint2 As Utils.tPoint
        Dim tAxisPoint As Utils.tPoint
        Dim tCollarEnd As Utils.tPoint
        Dim tEdgePoint As Utils.tPoint
        Dim tTopTaperP1 As Utils.tPoint
        Dim tLineEq As Utils.tSlopeEquation
        Dim tLaneFilletEq As Utils.tSlopeEquation
        Dim tInvEquation As Utils.tSlopeEquation
        Dim tLineEq2 As Utils.tSlopeEquation
        Dim LaneIntersect As Utils.tPoint

        'Calculate dimensions
        dblContactAngle = dblContactAngle * (PI / 180.0#)
        ' Full radial section, (100 − 50) / 2 = 25 in the example.
        dblRib = (dblOutsideDiameter - dblBoreDiameter) / 2.0#

        tPoint.Y = dblSpacerHeight / 2.0#
        ' Inner raceway end of the cup at 37% of the section in from the OD, 50 − 9.25 = 40.75 in
        ' the example.
        tPoint.X = (dblOutsideDiameter / 2.0#) - (0.37 * dblRib)
        tPoint2.Y = dblCupHeight / 2.0#
        ' Raceway top at half the cup height, moved out by tan(angle) over the height climbed from
        ' the spacer.
        tPoint2.X = tPoint.X + (System.Math.Tan(dblContactAngle) * (tPoint2.Y - (dblSpacerHeight / 2.0#)))

        tCollarEnd.X = dblOutsideDiameter / 2.0#
        ' The collar ends an eighth of the spacer height above the spacer's half-height.
        tCollarEnd.Y = (dblSpacerHeight / 2.0#) + (dblSpacerHeight / 8.0#)

        ' 90% of the way from tPoint to the OD, 49.075 in the example.
        tEdgePoint.X = tPoint.X + (((dblOutsideDiameter / 2.0#) - tPoint.X) * 0.9)
        tEdgePoint.Y = dblSpacerHeight / 2.0#

        Dim dblRadiiDistance, dblLaneAngle As Double

        ' Cotangent of the contact angle, the slope of the line through tPoint whose axis
        ' intercept gives the apex.
        dblLaneAngle = 1 / System.Math.Tan(dblContactAngle)
        tLineEq = Utils.GetEquationFromPointAndSlope(tPoint, dblLaneAngle)
        tAxisPoint.X = 0.0#
        tAxisPoint.Y = tLineEq.b
        dblRadiiDistance = Utils.GetPointDistance(tAxisPoint, tPoint)

        tTopTaperP1.X = (dblBoreDiameter / 2.0#) + 0.2 * dblRib
        ' X at 20% of the section out from the bore (30 in the example). Y comes from the
        ' apex-to-tPoint radius less the apex intercept's magnitude.
        tTopTaperP1.Y = ((dblRadiiDistance ^ 2) - (tTopTaperP1.X ^ 2)) ^ 0.5 - Math.Abs(tAxisPoint.Y)
        ' Both are X positions, at 27.5% and 50% of the section out from the bore: 31.875 and 37.5
        ' in the example.
        Dim dblRollerDiam As Double = ((dblBoreDiameter / 2.0#) + 0.275 * dblRib)
        Dim dblLanePoint As Double = (dblBoreDiameter / 2.0#) + 0.5 * dblRib

        tLineEq2 = Utils.GetLineEquationForTwoPoints(tTopTaperP1, tPoint)
        ' The lane line runs through the cup's raceway top, parallel to the inner raceway from
        ' tTopTaperP1 to tPoint.
        tLaneFilletEq = Utils.GetEquationFromPointAndSlope(tPoint2, tLineEq2.M)

        tInvEquation = Utils.GetLineEquationForTwoPoints(tAxisPoint, tTopTaperP1)
        ' The apex-to-tTopTaperP1 line meets the lane line at the far end of the roller side.
        LaneIntersect = Utils.GetLineIntersectPoint(tLaneFilletEq, tInvEquation)

        'Create inside top ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_TOP_INSIDE_RING
        objPath = shpSpinShape.objPath
        ' Traced from the bore at the spacer's half-height, out and up the raceway, along the
        ' lane, and up to half the total height.
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, dblSpacerHeight / 2.0#)
        objPath.AddLineTo(dblRollerDiam, dblSpacerHeight / 2.0#)
        objPath.AddLineTo(dblRollerDiam, (tLineEq2.M * dblRollerDiam) + tLineEq2.b)
        objPath.AddLineTo(tTopTaperP1.X, tTopTaperP1.Y)
        objPath.AddLineTo(LaneIntersect.X, LaneIntersect.Y)
        objPath.AddLineTo(dblLanePoint, (tLaneFilletEq.M * dblLanePoint) + tLaneFilletEq.b)
        objPath.AddLineTo(dblLanePoint, dblHeight / 2.0#)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblHeight / 2.0#)
        objPath.AddLineTo(dblBoreDiameter / 2.0#, dblSpacerHeight / 2.0#)
        objPath.AddFilletAt(8, dblRadius1)
        Utils.UpdateSpinShape(shpSpinShape)

        'Create inside bottom ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_BOTTOM_INSIDE_RING
        objPath = shpSpinShape.objPath
        ' Mirror of the top ring with every Y negated; the vertex order is unchanged, so fillet
        ' index 8 hits the mirrored corner.
        objPath.SetStartPoint(dblBoreDiameter / 2.0#, -(dblSpacerHeight / 2.0#))
        objPath.AddLineTo(dblRollerDiam, -(dblSpacerHeight / 2.0#))
        objPath.AddLineTo(dblRollerDiam, -((tLineEq2.M * dblRollerDiam) + tLineEq2.b))
        objPath.AddLineTo(tTopTaperP1.X, -tTopTaperP1.Y)
        objPath.AddLineTo(LaneIntersect.X, -LaneIntersect.Y)
        objPath.AddLineTo(dblLanePoint, -((tLaneFilletEq.M * dblLanePoint) + tLaneFilletEq.b))
        objPath.AddLineTo(dblLanePoint, -(dblHeight / 2.0#))
        objPath.AddLineTo(dblBoreDiameter / 2.0#, -(dblHeight / 2.0#))
        objPath.AddLineTo(dblBoreDiameter / 2.0#, -(dblSpacerHeight / 2.0#))
        objPath.AddFilletAt(8, dblRadius1)
        Utils.UpdateSpinShape(shpSpinShape)

        'Create outside ring
        shpSpinShape = Utils.AddSpinShape(Parent)
        shpSpinShape.cPart.Shape.Name = My.Resources.Resources.IDS_SN_OUTSIDE_RING
        objPath = shpSpinShape.objPath
        ' One closed path traces the upper raceway, collar and edge notch, then their mirror
        ' images, so the cup is a single solid.
        objPath.SetStartPoint(tPoint.X, tPoint.Y)
        objPath.AddLineTo(tPoint2.X, tPoint2.Y)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, tPoint2.Y)
        objPath.AddLineTo(tCollarEnd.X, tCollarEnd.Y)
        objPath.AddLineTo(tEdgePoint.X, tEdgePoint.Y)
        objPath.AddLineTo(tEdgePoint.X, -tEdgePoint.Y)
        objPath.AddLineTo(tCollarEnd.X, -tCollarEnd.Y)
        objPath.AddLineTo(dblOutsideDiameter / 2.0#, -tPoint2.Y)
        objPath.AddLineTo(tPoint2.X, -tPoint2.Y)
        objPath.AddLineTo(tPoint.X, -tPoint.Y)
        objPath.AddLineTo(tPoint.X, tPoint.Y)
        Utils.UpdateSpinShape(shpSpinShape)

        'Get points to add rollers to top area
        dblRollerWidth = Utils.GetPointDistance(LaneIntersect, tPoint2)
        dblTopWidth = Utils.GetPointDistance(tTopTaperP1, tPoint)

        ' Roller origin at the middle of the inner raceway segment; the bottom row uses its mirror
        ' in Y.
        Dim TapLine As Utils.tPoint = Utils.MovePointAlongLineByDistance(tTopTaperP1, tLineEq2, dblTopWidth / 2.0#)
        Dim tBottomTapLine As Utils.tPoint
        tBottomTapLine.X = TapLine.X
        tBottomTapLine.Y = -TapLine.Y
        Dim tLineEq3 As Utils.tSlopeEquation

        tLineEq3 = Utils.GetLineEquationForTwoPoints(tAxisPoint, TapLine)
        ' Tilt from the line through the apex and the roller origin.
        dblTaperAngle = Math.Atan(1 / tLineEq3.M)
        ' Both rows use this count, since they are mirror images.
        lngNumber = Utils.GetRollerBearingCount(dblTopWidth, TapLine.X * 2.0#)
        dblRollerHeight = Utils.GetShortestDistanceToPointFromLine(TapLine, tLaneFilletEq)
        With tRollerData
            .dblAngle = -dblTaperAngle
            .dblBaseWidth = dblTopWidth
            .dblTopWidth = dblRollerWidth
            .dblXPos = TapLine.X
            .dblYPos = TapLine.Y
            .dblHeight = dblRollerHeight
        End With
        CreateRollerBearings(Parent, lngNumber, 0.0#, 0.0#, 0.0#, 0.0#, False, True)

        'Get points to add rollers to bottom area
        tRollerData.dblXPos = tBottomTapLine.X
        tRollerData.dblYPos = tBottomTapLine.Y
        tRollerData.dblAngle = -(PI - dblTaperAngle)
        CreateRollerBearings(Parent, lngNumber, 0.0#, 0.0#, 0.0#, 0.0#, False, True)

        'Cleanup
        Utils.DestructSpinShapeData(shpSpinShape)

    End Sub
#End Region

#Region "Roller Bearings"
    ''' <summary>
    ''' Puts every roller under one new instance shape at the origin. One roller is built as a spin
    ''' shape from a half-profile, then n − 1 copies are spaced around the circle, and the original
    ''' is moved last to angle zero. Cylindrical rollers take their size from the arguments and
    ''' their pattern radius from dblBearingDiameter / 2; the spherical and taper branches use
    ''' tRollerData. The spherical branch adds a second, opposed row offset by half a step.
    ''' </summary>
    Private Sub CreateRollerBearings(ByRef objParent As Object, ByRef lngNumber As Integer, ByRef dblRollerDiameter As Double, ByRef dblRollerHeight As Double, ByRef dblBottomOffset As Double, ByRef dblBearingDiameter As Double, Optional ByRef bIsSphericalRoller As Boolean = False, Optional ByRef bIsTaperRoller As Boolean = False)

        Dim objShapeHistory As Object = Utils.GetShapeHistory(objParent)
        Dim objParentShape As Object
        Dim oRollerShape As ICAOCommon.ICShape
        Dim oRollerPosition As ICAOCommon.ICPosition
        Dim oShape As ICAOCommon.ICShape
        Dim oHistory As Object
        Dim oSpinShape As Object
        Dim dblTheta, dblIncrement, dblX, dblY As Double
        Dim oCopyShape As ICAOCommon.ICShape
        Dim oPos As ICAOCommon.ICPosition
        Dim lngIndex As Integer

        'Create parent shape
        objParentShape = objShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeInstance).Add()
        oRollerPosition = New ICAOCommon.ICPosition
        oRollerPosition.Shape = objParentShape
        oRollerPosition.Zero(ICAOCommon.ICPosition.ICZeroParameters.eX Or ICAOCommon.ICPosition.ICZeroParameters.eY Or ICAOCommon.ICPosition.ICZeroParameters.eZ)
        oRollerPosition.SetShapePosition()
        Utils.TurnOffSizeboxHandles(objParentShape)
        objParentShape.Name = My.Resources.Resources.IDS_SN_ROLLERS

        'Create single roller shape
        objShapeHistory = Utils.GetShapeHistory(objParentShape)
        oRollerShape = New ICAOCommon.ICShape
        oRollerShape.Shape = objShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeSpinShape).Add()
        If (bIsSphericalRoller = True) Then
            oRollerShape.Shape.Name = My.Resources.Resources.IDS_SN_SPHERICAL_ROLLER
        Else
            oRollerShape.Shape.Name = My.Resources.Resources.IDS_SN_ROLLER
        End If
        oRollerPosition = oRollerShape.Position
        oRollerPosition.Zero(ICAOCommon.ICPosition.ICZeroParameters.eX Or ICAOCommon.ICPosition.ICZeroParameters.eY Or ICAOCommon.ICPosition.ICZeroParameters.eZ)
        ' Z is half the thickness plus dblYPos for spherical rollers, dblYPos for tapered ones,
        ' and the bottom offset otherwise.
        If (bIsSphericalRoller = True) Then
            oRollerPosition.PosZ = oRollerPosition.PosZ + ((tRollerData.dblBearingThickness / 2.0#) + tRollerData.dblYPos)
        Else
            If bIsTaperRoller Then
                oRollerPosition.PosZ = oRollerPosition.PosZ + tRollerData.dblYPos
            Else
                oRollerPosition.PosZ = oRollerPosition.PosZ + dblBottomOffset
            End If
        End If
        oRollerPosition.SetShapePosition()
        oShape = New ICAOCommon.ICShape
        oHistory = oRollerShape.History
        ' The numeric shape type 6 and, below, component 15 and component type 3 are passed as
        ' they stand to reach the roller's profile.
        oShape.Shape = oHistory.Shapes(CType(6, DordaTra.EyeShapeTypes)).Add()
        oRollerPosition = oShape.Position
        oRollerPosition.Zero(ICAOCommon.ICPosition.ICZeroParameters.eX Or ICAOCommon.ICPosition.ICZeroParameters.eY Or ICAOCommon.ICPosition.ICZeroParameters.eZ)
        oRollerPosition.SetShapePosition()
        oSpinShape = oShape.Component(15, True).Profile.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add()
        ' Every profile is a half-section from the axis at X = 0 out to half the width, so
        ' spinning it gives the full roller.
        If (bIsSphericalRoller = True) Then
            oSpinShape.SetStartPoint(0, 0)
            oSpinShape.AddLineTo(tRollerData.dblBaseWidth / 2.0#, 0)
            ' The negated ratio makes the arc bulge the way the spherical roller side needs.
            oSpinShape.AddArcTo(tRollerData.dblBaseWidth / 2.0#, tRollerData.dblHeight, -tRollerData.dblEllipticalRatio)
            oSpinShape.AddLineTo(0, tRollerData.dblHeight)
            oSpinShape.AddLineTo(0, 0)
        ElseIf bIsTaperRoller Then
            oSpinShape.SetStartPoint(0, 0)
            oSpinShape.AddLineTo(tRollerData.dblBaseWidth / 2.0#, 0)
            oSpinShape.AddLineTo(tRollerData.dblTopWidth / 2.0#, tRollerData.dblHeight)
            oSpinShape.AddLineTo(0, tRollerData.dblHeight)
            oSpinShape.AddLineTo(0, 0)
        Else
            oSpinShape.SetStartPoint(0, 0)
            oSpinShape.AddLineTo(dblRollerDiameter / 2.0#, 0)
            oSpinShape.AddLineTo(dblRollerDiameter / 2.0#, dblRollerHeight)
            oSpinShape.AddLineTo(0, dblRollerHeight)
            oSpinShape.AddLineTo(0, 0)
        End If
        oShape.Shape.Update()
        oShape.Shape.ResetSizeBox()

        ' For 12 rollers this is π / 6, or 30°; a count of 0 gives an infinite step, and the loops
        ' below do not run.
        dblIncrement = (PI * 2.0#) / lngNumber

        'Create flat to flat pairs of bearings
        For lngIndex = 1 To (lngNumber - 1)
            dblTheta = lngIndex * dblIncrement
            ' The flagged branches use tRollerData.dblXPos as the pattern radius; the cylindrical
            ' branch uses half of dblBearingDiameter.
            If (bIsSphericalRoller = True) Or (bIsTaperRoller = True) Then
                dblX = Math.Cos(dblTheta) * tRollerData.dblXPos
                dblY = Math.Sin(dblTheta) * tRollerData.dblXPos
            Else
                dblX = Math.Cos(dblTheta) * (dblBearingDiameter / 2.0#)
                dblY = Math.Sin(dblTheta) * (dblBearingDiameter / 2.0#)
            End If
            oCopyShape = New ICAOCommon.ICShape
            ' Copies are taken while the original is still at zero X and Y, and each copy is
            ' offset from the position it reports.
            oCopyShape.Shape = oRollerShape.Shape.Copy(True)
            oPos = New ICAOCommon.ICPosition
            oPos = oCopyShape.Position
            oPos.PosX = oPos.PosX + dblX
            oPos.PosY = oPos.PosY + dblY
            oPos.SetShapePosition()
            If (bIsSphericalRoller = True) Or (bIsTaperRoller) Then
                ' Tilted rollers are turned by the pattern angle, then by the negated tilt, so
                ' each leans the same way relative to its own radius.
                oPos.Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyeCompnentTranslate, dblTheta)
                oPos.Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyeCompnentAngle, -tRollerData.dblAngle)
            End If
        Next
        If (bIsSphericalRoller = True) Then
            ' Indices 1 to n fall at 1.5, 2.5, … steps, and the last wraps to 2π + half a step, so
            ' for 12 rollers this fills 45° to 345° and 15° once each.
            For lngIndex = 1 To lngNumber
                dblTheta = (lngIndex * dblIncrement) + (dblIncrement / 2.0#)
                dblX = Math.Cos(dblTheta) * tRollerData.dblXPos
                dblY = Math.Sin(dblTheta) * tRollerData.dblXPos
                oCopyShape = New ICAOCommon.ICShape
                oCopyShape.Shape = oRollerShape.Shape.Copy(True)
                oPos = New ICAOCommon.ICPosition
                oPos = oCopyShape.Position
                oPos.PosX = oPos.PosX + dblX
                oPos.PosY = oPos.PosY + dblY
                ' Lowering Z by 2 × dblYPos moves a roller from half-thickness + dblYPos to
                ' half-thickness − dblYPos, a mirror about the mid-plane if the copy reports the
                ' original's Z.
                oPos.PosZ = oPos.PosZ - (2.0# * tRollerData.dblYPos)
                oPos.SetShapePosition()
                ' A half-turn through eyeCompnentRotate turns the opposed row over, and it is
                ' placed with the angle negated.
                oPos.Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyeCompnentRotate, PI)
                oPos.Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyeCompnentTranslate, -dblTheta)
                oPos.Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyeCompnentAngle, -tRollerData.dblAngle)
            Next
        End If
        ' The original moves out to its pattern radius only after all copies are made, so the
        ' copies' offsets are not added to its own.
        oPos = New ICAOCommon.ICPosition
        oPos = oRollerShape.Position
        If (bIsSphericalRoller = True) Or (bIsTaperRoller = True) Then
            oPos.PosX = oPos.PosX + (tRollerData.dblXPos)
        Else
            oPos.PosX = oPos.PosX + (dblBearingDiameter / 2.0#)
        End If
        oPos.SetShapePosition()
        If (bIsSphericalRoller = True) Or (bIsTaperRoller = True) Then
            oPos.Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyeCompnentAngle, -tRollerData.dblAngle)
        End If
        ' Releases the references held for the roller shapes and positions.
        oRollerShape = Nothing
        oShape = Nothing
        oRollerPosition = Nothing
        oCopyShape = Nothing
        oPos = Nothing

    End Sub
#End Region

End Module
