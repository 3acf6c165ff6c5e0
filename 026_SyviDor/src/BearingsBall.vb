Option Explicit On

Imports DordaTra

''' <summary>
''' Each routine sketches section profiles in radius and height coordinates (X is radius, Y runs
''' from 0 to dblThickness), builds them through the spin-shape helpers, then patterns the balls.
''' </summary>
Module BearingsBall
    ''' <summary>
    ''' This function creates a ball bearing with contact angle.
    ''' </summary>
    ''' <param name="Parent">This object will be the parent of the new shape.</param>
    ''' <param name="dblBoreDiameter">This is a pointer to the diameter of the cylinder the bearing will fit over.</param>
    ''' <param name="dblOutsideDiameter">THis is a pointer to the diameter of the cylinder that will fit inside the bearing.</param>
    ''' <param name="dblThickness">This is a pointer to the width of the bearing.</param>
    ''' <param name="dblInsideRingOuterDiameter">This is the outside diameter of the inside ring.</param>
    ''' <param name="dblOutsideRingInnerDiameter">This is the inside diameter of the outside ring.</param>
    ''' <param name="dblBlendRadius">This is a pointer to radius of the blends for the bearing.</param>
    ''' <param name="dblBallDiameter">This is a pointer to the diameter of the ball bearings.</param>
    Public Function CreateBC( _
ByRef Parent As Object, _
ByRef dblBoreDiameter As Double, _
ByRef dblOutsideDiameter As Double, _
ByRef dblThickness As Double, _
ByRef dblInsideRingOuterDiameter As Double, _
ByRef dblOutsideRingInnerDiameter As Double, _
ByRef dblBlendRadius As Double, _
ByRef dblBallDiameter As Double, _
ByRef cBearingPosition As ICAOCommon.ICPosition) As Utils.tBasicBearing
        ' Single-row bearing: each ring is revolved from one closed profile with a curved groove,
        ' and then one row of balls is placed on the pitch circle.
        Dim Spin As Utils.tSpinShapeData
        Dim objShape As Object
        Dim objOutsideRingShape As Object
        Dim objPath As Object
        Dim dblBallBearingSweepOffset As Double
        Dim dblBallBearingSweepCircleIntersect As Double
        Dim Bearing As tBasicBearing

        ' The pitch diameter throughout is the mean of the inner ring's outside diameter and the
        ' outer ring's inside diameter; 30 and 40 give 35. Among these routines only CreateBK
        ' passes True as the last argument.
        dblBallBearingSweepOffset = _
GetBallBearingBottomOffset(dblBallDiameter, _
                               (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2, _
                               dblInsideRingOuterDiameter, dblThickness, False)
        dblBallBearingSweepCircleIntersect = _
        GetBallBearingIntersection(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2, dblInsideRingOuterDiameter)

        Spin = AddSpinShape(Parent)

        'now start with inner ring sketch
        objPath = Spin.objPath
        ' The inner ring shape is kept here because Spin is reassigned for the outer ring below,
        ' and this reference is what goes into the result.
        objShape = Spin.cPart.Shape


        'Here we start drawing the inside ring
        'Make the bearing using a sweep
        objPath.SetStartPoint(dblBoreDiameter / 2, 0)
        objPath.AddLineTo(dblBoreDiameter / 2, dblThickness)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblThickness)
        'Arc actually looks like it is only the inside of a circle
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, CDbl(dblThickness - dblBallBearingSweepOffset))
        ' The third argument is groove depth over chord. The arc runs from t - offset down to
        ' offset, so the chord is t - 2 * offset. Example: intersect 1.5, t 10 and offset 2 give
        ' -1.5 / 6 = -0.25. The minus sign bows this arc the opposite way to the outer ring's arc,
        ' which is drawn in the same direction with a positive ratio.
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2, dblBallBearingSweepOffset, -(dblBallBearingSweepCircleIntersect / (dblThickness - (dblBallBearingSweepOffset * 2))))
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, 0)
        objPath.AddLineTo(dblBoreDiameter / 2, 0)
        ' Fillet positions count along the path as drawn above. Adding or removing a segment
        ' before them moves the blend to another corner.
        objPath.AddFilletAt(1, dblBlendRadius)
        objPath.AddFilletAt(3, dblBlendRadius)
        '255 is the circle
        '4 is the one on the bottom
        '5 is the one going out

        UpdateSpinShape(Spin)

        'now start with outer ring sketch
        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_OUTSIDE_RING
        objPath = Spin.objPath
        objOutsideRingShape = Spin.cPart.Shape

        objPath.SetStartPoint(dblOutsideRingInnerDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, CDbl(dblThickness - dblBallBearingSweepOffset))
        objPath.AddArcTo(dblOutsideRingInnerDiameter / 2, dblBallBearingSweepOffset, dblBallBearingSweepCircleIntersect / (dblThickness - (dblBallBearingSweepOffset * 2)))
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, 0)
        objPath.AddFilletAt(2, dblBlendRadius)
        objPath.AddFilletAt(4, dblBlendRadius)

        UpdateSpinShape(Spin)

        Dim iBearingBallCount As Integer
        'Now start adding ball bearings
        iBearingBallCount = _
GetBallBearingCount(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2)

        'Add spherical bearings for the old style bearing
        CreateBallBearings(Parent, _
                           iBearingBallCount, dblBallDiameter, _
                           ((dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2), _
                           dblThickness)

        ' The returned rings let CreateBL add filling slots to both ring histories after the
        ' bearing has been built.
        Bearing.cInsideRing = New ICAOCommon.ICShape
        Bearing.cOutsideRing = New ICAOCommon.ICShape


        Bearing.cInsideRing.Shape = objShape
        Bearing.cOutsideRing.Shape = objOutsideRingShape

        DestructSpinShapeData(Spin)

        CreateBC = Bearing
    End Function

    ''' <summary>
    ''' This function creates a ball bearing with contact angle.
    ''' </summary>
    ''' <param name="Parent">This object will be the parent of the new shape.</param>
    ''' <param name="dblBoreDiameter">This is a pointer to the diameter of the cylinder the bearing will fit over.</param>
    ''' <param name="dblOutsideDiameter">THis is a pointer to the diameter of the cylinder that will fit inside the bearing.</param>
    ''' <param name="dblThickness">This is a pointer to the width of the bearing.</param>
    ''' <param name="dblInsideRingOuterDiameter">This is the outside diameter of the inside ring.</param>
    ''' <param name="dblOutsideRingInnerDiameter">This is the inside diameter of the outside ring.</param>
    ''' <param name="dblBlendRadius">This is a pointer to radius of the blends for the bearing.</param>
    ''' <param name="dblBallDiameter">This is a pointer to the diameter of the ball bearings.</param>
    ''' <param name="dblFillingSlotDiameter">This is the diameter of the filling slots.</param>
    Public Sub CreateBL( _
ByRef Parent As Object, _
ByRef dblBoreDiameter As Double, _
ByRef dblOutsideDiameter As Double, _
ByRef dblThickness As Double, _
ByRef dblInsideRingOuterDiameter As Double, _
ByRef dblOutsideRingInnerDiameter As Double, _
ByRef dblBlendRadius As Double, _
ByRef dblBallDiameter As Double, _
ByRef dblFillingSlotDiameter As Double, _
ByRef cBearingPosition As ICAOCommon.ICPosition)
        ' Builds the CreateBC bearing, then adds the same filling-slot sketch to the inner ring
        ' and to the outer ring.
        Dim Bearing As tBasicBearing
        Dim objHistory As Object
        Dim cShape As ICAOCommon.ICShape
        Dim cPosition As ICAOCommon.ICPosition
        Dim objProfile As Object
        Dim dblBallBearingSweepOffset As Double
        Dim dblFillingSlotSweepOffset As Double
        Dim dblFillingSlotSweepCircleIntersect As Double

        Bearing = _
CreateBC(Parent, dblBoreDiameter, dblOutsideDiameter, dblThickness, _
         dblInsideRingOuterDiameter, dblOutsideRingInnerDiameter, dblBlendRadius, dblBallDiameter, cBearingPosition)

        dblBallBearingSweepOffset = _
GetBallBearingBottomOffset(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2, dblInsideRingOuterDiameter, dblThickness, False)
        'Make the bearing using a sweep
        dblFillingSlotSweepOffset = ((dblOutsideDiameter / 2 + dblBoreDiameter / 2) / 2) - (dblFillingSlotDiameter / 2)
        ' Both values start from the mean of the outside radius and the bore radius. Example: OD
        ' 52 and bore 20 give 18. Slot diameter 8 then makes the slot offset 14, and an inner ring
        ' OD of 30 makes this intersect 3.
        dblFillingSlotSweepCircleIntersect = (((dblOutsideDiameter / 2) + (dblBoreDiameter / 2)) / 2) - (dblInsideRingOuterDiameter / 2)

        'Draw the filling slot
        objHistory = Bearing.cInsideRing.History
        'Add a Sketch
        cShape = New ICAOCommon.ICShape
        cShape.Shape = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeSketches).Add
        cPosition = cShape.Position
        cShape.Component(EyeSolidComponentTypes.eyeComponentShapeProfile).Variable(EyeSolidComponentVariables.eyeProfilePlaneOperation).Value = EyeShapeOperationTypes.eyeShapeReplace
        ' Zeroed first so that the PosX below is measured from the origin. The sketch then sits on
        ' the pitch radius, e.g. 17.5 for ring diameters 30 and 40.
        cPosition.Zero(ICAOCommon.ICPosition.ICZeroParameters.ICNoRotation)
        cPosition.PosX = (dblInsideRingOuterDiameter / 2 + dblOutsideRingInnerDiameter / 2) / 2
        cPosition.SetShapePosition()


        objProfile = cShape.Shape.Profile

        ' A closed four-sided profile in sketch coordinates. It runs along the top face from X 0
        ' to the slot offset, slants down to the intersect X at the groove-offset height, then
        ' returns along X 0.
        objHistory = objProfile.Components(EyeShapeComponentTypes.eyeShapeLine).Add
        objHistory.SetStartPoint(0, CDbl(dblThickness))
        objHistory.AddLineTo(CDbl(dblFillingSlotSweepOffset), CDbl(dblThickness))

        objHistory.AddLineTo(CDbl(dblFillingSlotSweepCircleIntersect), CDbl(dblBallBearingSweepOffset))
        objHistory.AddLineTo(0, CDbl(dblBallBearingSweepOffset))
        objHistory.AddLineTo(0, CDbl(dblThickness))
        cShape.Shape.Update()
        cShape.Shape.ResetSizeBox()


        ' The same slot profile and position are repeated for the outer ring, so the two blocks
        ' must be kept in step.
        objHistory = Bearing.cOutsideRing.History
        'Add a Sketch
        cShape = New ICAOCommon.ICShape
        cShape.Shape = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeSketches).Add
        cPosition = cShape.Position
        cShape.Component(EyeSolidComponentTypes.eyeComponentShapeProfile).Variable(EyeSolidComponentVariables.eyeProfilePlaneOperation).Value = EyeShapeOperationTypes.eyeShapeReplace
        cPosition.Zero(ICAOCommon.ICPosition.ICZeroParameters.ICNoRotation)
        cPosition.PosX = (dblInsideRingOuterDiameter / 2 + dblOutsideRingInnerDiameter / 2) / 2
        cPosition.SetShapePosition()


        objProfile = cShape.Shape.Profile

        objHistory = objProfile.Components(EyeShapeComponentTypes.eyeShapeLine).Add
        objHistory.SetStartPoint(0, CDbl(dblThickness))
        objHistory.AddLineTo(CDbl(dblFillingSlotSweepOffset), CDbl(dblThickness))

        objHistory.AddLineTo(CDbl(dblFillingSlotSweepCircleIntersect), CDbl(dblBallBearingSweepOffset))
        objHistory.AddLineTo(0, CDbl(dblBallBearingSweepOffset))
        objHistory.AddLineTo(0, CDbl(dblThickness))
        cShape.Shape.Update()
        cShape.Shape.ResetSizeBox()

        cShape = Nothing
        cPosition = Nothing
    End Sub

    ''' <summary>
    ''' This function creates a ball bearing with contact angle.
    ''' </summary>
    ''' <param name="Parent">This object will be the parent of the new shape.</param>
    ''' <param name="dblBoreDiameter">This is a pointer to the diameter of the cylinder the bearing will fit over.</param>
    ''' <param name="dblOutsideDiameter">THis is a pointer to the diameter of the cylinder that will fit inside the bearing.</param>
    ''' <param name="dblThickness">This is a pointer to the width of the bearing.</param>
    ''' <param name="dblInsideRingOuterDiameter">This is the outside diameter of the inside ring.</param>
    ''' <param name="dblOutsideRingInnerDiameter">This is the inside diameter of the outside ring.</param>
    ''' <param name="dblBlendRadius">This is a pointer to radius of the blends for the bearing.</param>
    ''' <param name="dblBallDiameter">This is a pointer to the diameter of the ball bearings.</param>
    ''' <param name="dblAngularDimension">This pointer contains the arc value used to size the cam</param>
    Public Sub CreateBZ( _
                   ByRef Parent As Object, _
                   ByRef dblBoreDiameter As Double, _
                   ByRef dblOutsideDiameter As Double, _
                   ByRef dblThickness As Double, _
                   ByRef dblInsideRingOuterDiameter As Double, _
                   ByRef dblOutsideRingInnerDiameter As Double, _
                   ByRef dblBlendRadius As Double, _
                   ByRef dblBallDiameter As Double, _
                   ByRef dblAngularDimension As Double, _
                   ByRef cBearingPosition As ICAOCommon.ICPosition)
        ' The inner ring is split at mid-thickness into a bottom ring and a top ring, and each
        ' half carries one half of the groove.
        Dim Spin As Utils.tSpinShapeData
        Dim objPath As Object
        Dim dblBallBearingSweepOffset As Double
        Dim dblBallBearingSweepCircleIntersect As Double
        Dim dblFillingSlotSweepRatio As Double
        Dim dblEliptRatio As Double
        Dim Bearing As tBasicBearing
        Dim iBearingBallCount As Integer

        dblBallBearingSweepOffset = _
GetBallBearingBottomOffset(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2, dblInsideRingOuterDiameter, dblThickness, False)
        'Make the bearing using a sweep
        dblBallBearingSweepCircleIntersect = _
        GetBallBearingIntersection(dblBallDiameter,(dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2, dblInsideRingOuterDiameter)

        ' The height each half-groove arc spans, from the groove offset to mid-thickness. Example:
        ' t 12 and offset 2 give 4.
        dblFillingSlotSweepRatio = (dblThickness / 2) - dblBallBearingSweepOffset

        dblEliptRatio = GetEllipticalRatio(dblBallBearingSweepCircleIntersect, dblFillingSlotSweepRatio)
        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_INSIDE_BOTTOM_RING
        objPath = Spin.objPath


        'Here we start drawing the inside bottom ring
        objPath.SetStartPoint(dblBoreDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblBallBearingSweepOffset)
        ' Ends at mid-thickness, pulled in by the intersect, which is exactly where the top ring's
        ' profile starts. Both halves also share dblEliptRatio, so the groove stays continuous
        ' across the split.
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2 - dblBallBearingSweepCircleIntersect, dblThickness / 2, dblEliptRatio)
        objPath.AddLineTo(dblBoreDiameter / 2, dblThickness / 2)
        objPath.AddLineTo(dblBoreDiameter / 2, 0)
        objPath.AddFilletAt(1, dblBlendRadius)
        objPath.AddFilletAt(6, CDbl(dblBlendRadius / 2))

        UpdateSpinShape(Spin)

        'Here we start drawing the top inside ring
        Spin = AddSpinShape(Parent)
        Spin.cPart.Shape.Name = My.Resources.IDS_SN_INSIDE_TOP_RING
        objPath = Spin.objPath
        objPath.SetStartPoint(dblBoreDiameter / 2, CDbl((dblThickness / 2)))
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2 - dblBallBearingSweepCircleIntersect, CDbl(dblThickness / 2))
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2, CDbl(dblThickness - dblBallBearingSweepOffset), dblEliptRatio)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, (dblThickness / 2))
        objPath.AddFilletAt(1, CDbl(dblBlendRadius / 2))
        objPath.AddFilletAt(6, dblBlendRadius)

        UpdateSpinShape(Spin)

        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_OUTSIDE_RING
        objPath = Spin.objPath

        objPath.SetStartPoint(dblOutsideRingInnerDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness - dblBallBearingSweepOffset)
        ' The same depth-over-chord ratio as CreateBC's outer ring, with a chord of t - 2 *
        ' offset.
        objPath.AddArcTo(dblOutsideRingInnerDiameter / 2, dblBallBearingSweepOffset, dblBallBearingSweepCircleIntersect / (dblThickness - (2 * dblBallBearingSweepOffset)))
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, 0)
        objPath.AddFilletAt(2, dblBlendRadius)
        objPath.AddFilletAt(4, dblBlendRadius)

        UpdateSpinShape(Spin)

        'Now start adding ball bearings
        iBearingBallCount = GetBallBearingCount(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2)

        'Add spherical bearings for the old style bearing
        CreateBallBearings(Parent, _
                           iBearingBallCount, dblBallDiameter, _
                           ((dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2), _
                           dblThickness)

        DestructSpinShapeData(Spin)
    End Sub

    ''' <summary>
    ''' This function creates a ball bearing with contact angle.
    ''' </summary>
    ''' <param name="Parent">This object will be the parent of the new shape.</param>
    ''' <param name="dblBoreDiameter">This is a pointer to the diameter of the cylinder the bearing will fit over.</param>
    ''' <param name="dblOutsideDiameter">THis is a pointer to the diameter of the cylinder that will fit inside the bearing.</param>
    ''' <param name="dblThickness">This is a pointer to the width of the bearing.</param>
    ''' <param name="dblInsideRingOuterDiameter">This is the outside diameter of the inside ring.</param>
    ''' <param name="dblOutsideRingInnerDiameter">This is the inside diameter of the outside ring.</param>
    ''' <param name="dblBlendRadius">This is a pointer to radius of the blends for the bearing.</param>
    ''' <param name="dblBallDiameter">This is a pointer to the diameter of the ball bearings.</param>
    ''' <param name="cBearingPosition">A pointer to position data used to locate the bearing</param>
    Public Sub CreateBK( _
                   ByRef Parent As Object, _
                   ByRef dblBoreDiameter As Double, _
                   ByRef dblOutsideDiameter As Double, _
                   ByRef dblThickness As Double, _
                   ByRef dblInsideRingOuterDiameter As Double, _
                   ByRef dblOutsideRingInnerDiameter As Double, _
                   ByRef dblBlendRadius As Double, _
                   ByRef dblBallDiameter As Double, _
                   ByRef cBearingPosition As ICAOCommon.ICPosition)
        ' Two grooves per ring, and two ball rows spaced by (t - 2 * BallDiameter) / 3, so three
        ' equal gaps and two balls fill the thickness. Example: t 20 and D 5 give about 3.33. The
        ' second row is angle-shifted.
        Dim Spin As Utils.tSpinShapeData
        Dim objPath As Object
        Dim dblBallBearingSweepOffset As Double
        Dim dblEliptRatio As Double
        Dim iBearingBallCount As Integer

        dblBallBearingSweepOffset = _
GetBallBearingBottomOffset(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2, dblInsideRingOuterDiameter, dblThickness, True)
        'Make the bearing using a sweep
        dblEliptRatio = GetBallBearingIntersection(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2, dblInsideRingOuterDiameter) / (dblThickness / 2 - (1.5 * dblBallBearingSweepOffset))
        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_INSIDE_RING
        objPath = Spin.objPath
        'Here we start drawing the inside ring
        objPath.SetStartPoint(dblBoreDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblBallBearingSweepOffset)
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2, dblThickness / 2 - dblBallBearingSweepOffset / 2, dblEliptRatio)
        ' A straight land of width offset between the two grooves, centred on mid-thickness.
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblThickness / 2 + dblBallBearingSweepOffset / 2)
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2, dblThickness - dblBallBearingSweepOffset, dblEliptRatio)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, 0)
        objPath.AddFilletAt(1, dblBlendRadius)
        objPath.AddFilletAt(9, dblBlendRadius)
        '255 is the circle
        '4 is the one on the bottom
        '5 is the one going out


        UpdateSpinShape(Spin)

        'now start with outer ring sketch
        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_OUTSIDE_RING
        objPath = Spin.objPath

        objPath.SetStartPoint(dblOutsideRingInnerDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness - dblBallBearingSweepOffset)
        ' The outer ring's arcs are drawn downward with the same positive ratio the inner ring
        ' uses going upward, so they bow the opposite way.
        objPath.AddArcTo(dblOutsideRingInnerDiameter / 2, dblThickness / 2 + dblBallBearingSweepOffset / 2, dblEliptRatio)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness / 2 - dblBallBearingSweepOffset / 2)
        objPath.AddArcTo(dblOutsideRingInnerDiameter / 2, dblBallBearingSweepOffset, dblEliptRatio)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, 0)
        objPath.AddFilletAt(2, dblBlendRadius)
        objPath.AddFilletAt(4, dblBlendRadius)

        UpdateSpinShape(Spin)

        'Now start adding ball bearings
        iBearingBallCount = GetBallBearingCount(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2)

        'Add spherical bearings for the old style bearing
        CreateBallBearings(Parent, _
                           iBearingBallCount, dblBallDiameter, _
                           ((dblInsideRingOuterDiameter) + dblOutsideRingInnerDiameter) / 2, _
                           dblThickness, True, (dblThickness - (dblBallDiameter * 2)) / 3, True)
        '3 is the bottom side of the bearing
        '4 is not filleted

        DestructSpinShapeData(Spin)
    End Sub

    ''' <summary>
    ''' This function creates a ball bearing with contact angle.
    ''' </summary>
    ''' <param name="Parent">This object will be the parent of the new shape.</param>
    ''' <param name="dblBoreDiameter">This is a pointer to the diameter of the cylinder the bearing will fit over.</param>
    ''' <param name="dblOutsideDiameter">THis is a pointer to the diameter of the cylinder that will fit inside the bearing.</param>
    ''' <param name="dblThickness">This is a pointer to the width of the bearing.</param>
    ''' <param name="dblInsideRingOuterDiameter">This is the outside diameter of the inside ring.</param>
    ''' <param name="dblOutsideRingInnerDiameter">This is the inside diameter of the outside ring.</param>
    ''' <param name="dblBlendRadius">This is a pointer to radius of the blends for the bearing.</param>
    ''' <param name="dblBallDiameter">This is a pointer to the diameter of the ball bearings.</param>
    ''' <param name="dblAngularDimension">This pointer contains the arc value used to size the cam</param>
    ''' <param name="cBearingPosition">A pointer to position data used to locate the bearing</param>
    Public Sub CreateBG( _
                   ByRef Parent As Object, _
                   ByRef dblBoreDiameter As Double, _
                   ByRef dblOutsideDiameter As Double, _
                   ByRef dblThickness As Double, _
                   ByRef dblInsideRingOuterDiameter As Double, _
                   ByRef dblOutsideRingInnerDiameter As Double, _
                   ByRef dblBlendRadius As Double, _
                   ByRef dblBallDiameter As Double, _
                   ByRef dblAngularDimension As Double, _
                   ByRef cBearingPosition As ICAOCommon.ICPosition)
        ' The balls are placed on diameter dblOutsideRingInnerDiameter - dblBallDiameter, so their
        ' centres sit one ball radius inside the outer ring (40 and 6 give radius 17). The count
        ' still uses the mean pitch diameter, and the second row is not angle-shifted.
        Dim Spin As Utils.tSpinShapeData
        Dim objPath As Object
        Dim dblBallBearingSweepOffset As Double
        Dim dblBallBearingSweepCircleDiameter As Double
        Dim dblEliptRatio As Double
        Dim iBearingBallCount As Integer
        Dim dblBearingDiameter As Double
        Dim dblFillingSlotPosition As Double

        dblBearingDiameter = (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2
        ' The depth of the inner ring's channel: the inner ring radius minus the outer ring's
        ' inside radius less one ball. Example: 30, 40 and ball 6 give 15 - 14 = 1.
        dblFillingSlotPosition = dblInsideRingOuterDiameter / 2 - (dblOutsideRingInnerDiameter / 2 - dblBallDiameter)

        ' Half the chord that a circle of radius dblBallDiameter / 2 cuts at that depth. Example:
        ' radius 3 and depth 1 give sqrt(9 - 4) ≈ 2.24.
        dblBallBearingSweepCircleDiameter = _
        ((((dblBallDiameter / 2) ^ 2) - (((dblBallDiameter / 2) - dblFillingSlotPosition) ^ 2)) ^ 0.5)
        ' Thickness less four of those half-chords, split in three. Example: t 20 gives (20 -
        ' 8.94) / 3 ≈ 3.69.
        dblBallBearingSweepOffset = (dblThickness - (dblBallBearingSweepCircleDiameter * 4)) / 3

        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_INSIDE_RING
        objPath = Spin.objPath


        dblEliptRatio = GetEllipticalRatio(dblFillingSlotPosition, dblBallBearingSweepCircleDiameter)
        'Here we start drawing the inside ring
        objPath.SetStartPoint(dblBoreDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblBallBearingSweepOffset)
        ' The inner ring channel: an arc down to dblFillingSlotPosition over one half-chord in Z,
        ' a straight bottom, then an arc back out. It runs between Z offset and t - offset.
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2 - dblFillingSlotPosition, dblBallBearingSweepOffset + dblBallBearingSweepCircleDiameter, dblEliptRatio)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2 - dblFillingSlotPosition, dblThickness - (dblBallBearingSweepOffset + dblBallBearingSweepCircleDiameter))
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2, dblThickness - dblBallBearingSweepOffset, dblEliptRatio)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, 0)
        objPath.AddFilletAt(1, dblBlendRadius)
        objPath.AddFilletAt(9, dblBlendRadius)
        '255 is the circle
        '4 is the one on the bottom
        '5 is the one going out


        UpdateSpinShape(Spin)

        'now start with outer ring sketch
        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_OUTSIDE_RING
        objPath = Spin.objPath

        objPath.SetStartPoint(dblOutsideRingInnerDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness)
        ' The outer ring's face steps inward by the same depth around mid-thickness, between t/2 ±
        ' (offset/2 + half-chord).
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness / 2 + dblBallBearingSweepOffset / 2 + dblBallBearingSweepCircleDiameter)
        objPath.AddArcTo(dblOutsideRingInnerDiameter / 2 - dblFillingSlotPosition, dblThickness / 2 + dblBallBearingSweepOffset / 2, dblEliptRatio)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2 - dblFillingSlotPosition, dblThickness / 2 - dblBallBearingSweepOffset / 2)
        objPath.AddArcTo(dblOutsideRingInnerDiameter / 2, dblThickness / 2 - dblBallBearingSweepOffset / 2 - dblBallBearingSweepCircleDiameter, dblEliptRatio)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, 0)
        UpdateSpinShape(Spin)


        'Now start adding ball bearings
        iBearingBallCount = GetBallBearingCount(dblBallDiameter, dblBearingDiameter)

        'Add spherical bearings for the old style bearing
        CreateBallBearings(Parent, _
                           iBearingBallCount, dblBallDiameter, _
                           dblOutsideRingInnerDiameter - dblBallDiameter, _
                           dblThickness, True, (dblThickness - (dblBallDiameter * 2)) / 3, False)
        '3 is the bottom side of the bearing
        '4 is not filleted

        DestructSpinShapeData(Spin)
    End Sub

    ''' <summary>
    ''' This function creates a ball bearing with contact angle.
    ''' </summary>
    ''' <param name="Parent">This object will be the parent of the new shape.</param>
    ''' <param name="dblBoreDiameter">This is a pointer to the diameter of the cylinder the bearing will fit over.</param>
    ''' <param name="dblOutsideDiameter">THis is a pointer to the diameter of the cylinder that will fit inside the bearing.</param>
    ''' <param name="dblThickness">This is a pointer to the width of the bearing.</param>
    ''' <param name="dblInsideRingOuterDiameter">This is the outside diameter of the inside ring.</param>
    ''' <param name="dblOutsideRingInnerDiameter">This is the inside diameter of the outside ring.</param>
    ''' <param name="dblBlendRadius">This is a pointer to radius of the blends for the bearing.</param>
    ''' <param name="dblBallDiameter">This is a pointer to the diameter of the ball bearings.</param>
    ''' <param name="cBearingPosition">A pointer to position data used to locate the bearing</param>
    Public Sub CreateBS( _
                   ByRef Parent As Object, _
                   ByRef dblBoreDiameter As Double, _
                   ByRef dblOutsideDiameter As Double, _
                   ByRef dblThickness As Double, _
                   ByRef dblInsideRingOuterDiameter As Double, _
                   ByRef dblOutsideRingInnerDiameter As Double, _
                   ByRef dblBlendRadius As Double, _
                   ByRef dblBallDiameter As Double, _
                   ByRef cBearingPosition As ICAOCommon.ICPosition)
        ' Double row with zero gap. The first row starts at the bottom face, and the second is
        ' placed at Thickness - BallDiameter and angle-shifted.
        Dim Spin As Utils.tSpinShapeData
        Dim objPath As Object
        Dim dblBallBearingSweepOffset As Double
        Dim dblBallBearingSweepCircleDiameter As Double
        Dim dblEliptRatio As Double
        Dim iBearingBallCount As Integer
        Dim dblBearingDiameter As Double
        Dim dblUpSideRingOffset As Double
        Dim dblEdgeRatio As Double

        dblBearingDiameter = (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2
        ' Half the chord the ball circle cuts on the inner ring's outside diameter. Example: ball
        ' 6, pitch 35 and inner OD 30 give sqrt(9 - 2.5²) ≈ 1.66.
        dblBallBearingSweepCircleDiameter = _
         ((((dblBallDiameter / 2) ^ 2) - ((dblBearingDiameter / 2 - dblInsideRingOuterDiameter / 2) ^ 2)) ^ 0.5)
        ' The ball radius minus that half-chord; with the same numbers, 3 - 1.66 ≈ 1.34.
        dblBallBearingSweepOffset = (dblBallDiameter / 2 - dblBallBearingSweepCircleDiameter)


        dblEdgeRatio = GetBallBearingIntersection(dblBallDiameter, dblBearingDiameter, dblInsideRingOuterDiameter)


        Spin = AddSpinShape(Parent)

        'Here we start drawing the inside ring
        Spin.cPart.Shape.Name = My.Resources.IDS_SN_INSIDE_RING
        objPath = Spin.objPath
        ' The outer ring section reassigns dblEliptRatio, so this value serves only the inner
        ' profile drawn next.
        dblEliptRatio = dblEdgeRatio / ((dblThickness - (dblBallBearingSweepOffset * 3)) / 2)

        objPath.SetStartPoint(dblBoreDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblBallBearingSweepOffset)
        ' Each groove arc spans 2 * half-chord in Z. The lower arc starts at the offset, and the
        ' upper arc ends the offset below the top face.
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2, dblBallBearingSweepOffset + (2 * dblBallBearingSweepCircleDiameter), dblEliptRatio)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblThickness - (dblBallBearingSweepOffset + 2 * dblBallBearingSweepCircleDiameter))
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2, dblThickness - dblBallBearingSweepOffset, dblEliptRatio)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, 0)
        objPath.AddFilletAt(1, dblBlendRadius)
        objPath.AddFilletAt(9, dblBlendRadius)
        '255 is the circle
        '4 is the one on the bottom
        '5 is the one going out


        UpdateSpinShape(Spin)

        'now start with outer ring sketch
        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_OUTSIDE_RING
        objPath = Spin.objPath

        ' The radius to a point at R and t/2, less R. Example: R 20 and t 10 give sqrt(425) - 20 ≈
        ' 0.62, and dividing by t below gives a ratio of ≈ 0.062.
        dblUpSideRingOffset = ((((dblOutsideRingInnerDiameter / 2) ^ 2) + ((dblThickness / 2) ^ 2)) ^ 0.5) - (dblOutsideRingInnerDiameter / 2)
        dblEliptRatio = dblUpSideRingOffset / dblThickness


        objPath.SetStartPoint(dblOutsideRingInnerDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness)
        ' One arc spans the whole inner face of the outer ring from top to bottom, with no
        ' straight lands.
        objPath.AddArcTo(dblOutsideRingInnerDiameter / 2, 0, dblEliptRatio)
        objPath.AddFilletAt(2, dblBlendRadius)
        objPath.AddFilletAt(4, dblBlendRadius)
        UpdateSpinShape(Spin)

        'Now start adding ball bearings
        iBearingBallCount = GetBallBearingCount(dblBallDiameter, dblBearingDiameter)

        'Add spherical bearings for the old style bearing
        CreateBallBearings(Parent, iBearingBallCount, dblBallDiameter, dblBearingDiameter, dblThickness, True, 0, True)
        '3 is the bottom side of the bearing
        '4 is not filleted

        DestructSpinShapeData(Spin)
    End Sub

    ''' <summary>
    ''' This function creates a ball bearing with slanted flanges.
    ''' </summary>
    ''' <param name="Parent">This object will be the parent of the new shape.</param>
    ''' <param name="dblBoreDiameter">This is a pointer to the diameter of the cylinder the bearing will fit over.</param>
    ''' <param name="dblOutsideDiameter">THis is a pointer to the diameter of the cylinder that will fit inside the bearing.</param>
    ''' <param name="dblThickness">This is a pointer to the width of the bearing.</param>
    ''' <param name="dblInsideRingOuterDiameter">This is the outside diameter of the inside ring.</param>
    ''' <param name="dblOutsideRingInnerDiameter">This is the inside diameter of the outside ring.</param>
    ''' <param name="dblBlendRadius">This is a pointer to radius of the blends for the bearing.</param>
    ''' <param name="dblBallDiameter">This is a pointer to the diameter of the ball bearings.</param>
    ''' <param name="dblBlendRadius2">This pointer contains the small fillet applied to the shape</param>
    ''' <param name="dblAngularDimension">This pointer contains the arc value used to size the cam</param>
    ''' <param name="cBearingPosition">A pointer to position data used to locate the bearing</param>
    Public Sub CreateBA( _
ByRef Parent As Object, _
ByRef dblBoreDiameter As Double, _
ByRef dblOutsideDiameter As Double, _
ByRef dblThickness As Double, _
ByRef dblInsideRingOuterDiameter As Double, _
ByRef dblOutsideRingInnerDiameter As Double, _
ByRef dblBlendRadius As Double, _
ByRef dblBallDiameter As Double, _
ByRef dblBlendRadius2 As Double, _
ByRef dblAngularDimension As Double, _
ByRef cBearingPosition As ICAOCommon.ICPosition)
        ' The inner ring keeps its full outside diameter only near Z 0 and is cut back by the
        ' groove depth above mid-thickness. The outer ring keeps its full inside diameter only
        ' near the top face and is cut back below mid-thickness.
        Dim Spin As Utils.tSpinShapeData
        Dim objPath As Object
        Dim dblBallBearingSweepOffset As Double
        Dim dblBallBearingSweepCircleIntersect As Double
        Dim dblFillingSlotSweepRatio As Double
        Dim dblEliptRatio As Double
        Dim iBearingBallCount As Integer
        Dim dblBearingDiameter As Double

        dblBearingDiameter = (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2

        dblBallBearingSweepOffset = _
        GetBallBearingBottomOffset(dblBallDiameter, dblBearingDiameter, dblInsideRingOuterDiameter, dblThickness, False)
        'Make the bearing using a sweep
        dblBallBearingSweepCircleIntersect = _
GetBallBearingIntersection(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2, dblInsideRingOuterDiameter)
        dblFillingSlotSweepRatio = (dblThickness / 2) - dblBallBearingSweepOffset

        dblEliptRatio = GetEllipticalRatio(dblBallBearingSweepCircleIntersect, dblFillingSlotSweepRatio)
        'now start with inner ring sketch
        Spin = AddSpinShape(Parent)

        'Here we start drawing the inside ring
        Spin.cPart.Shape.Name = My.Resources.IDS_SN_INSIDE_RING
        objPath = Spin.objPath
        objPath.SetStartPoint(dblBoreDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, 0)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2, dblBallBearingSweepOffset)
        objPath.AddArcTo(dblInsideRingOuterDiameter / 2 - dblBallBearingSweepCircleIntersect, dblThickness / 2, dblEliptRatio)
        objPath.AddLineTo(dblInsideRingOuterDiameter / 2 - dblBallBearingSweepCircleIntersect, dblThickness)
        'Arc actually looks like it is only the inside of a circle
        objPath.AddLineTo(dblBoreDiameter / 2, dblThickness)
        objPath.AddLineTo(dblBoreDiameter / 2, 0)
        objPath.AddFilletAt(1, dblBlendRadius)
        objPath.AddFilletAt(7, dblBlendRadius)
        '255 is the circle
        '4 is the one on the bottom
        '5 is the one going out

        UpdateSpinShape(Spin)

        'now start with outer ring sketch
        Spin = AddSpinShape(Parent)

        Spin.cPart.Shape.Name = My.Resources.IDS_SN_OUTSIDE_RING
        objPath = Spin.objPath

        ' Starts at the stepped-out radius so that the profile closes there at Z 0, where it ends.
        objPath.SetStartPoint(dblOutsideRingInnerDiameter / 2 + dblBallBearingSweepCircleIntersect, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, 0)
        objPath.AddLineTo(dblOutsideDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2, dblThickness - dblBallBearingSweepOffset)
        objPath.AddArcTo(dblOutsideRingInnerDiameter / 2 + dblBallBearingSweepCircleIntersect, dblThickness / 2, dblEliptRatio)
        objPath.AddLineTo(dblOutsideRingInnerDiameter / 2 + dblBallBearingSweepCircleIntersect, 0)
        ' Index 2 of the outer ring takes dblBlendRadius2, while every other fillet here uses
        ' dblBlendRadius.
        objPath.AddFilletAt(2, dblBlendRadius2)
        objPath.AddFilletAt(4, dblBlendRadius)
        UpdateSpinShape(Spin)

        'Now start adding ball bearings
        iBearingBallCount = GetBallBearingCount(dblBallDiameter, (dblInsideRingOuterDiameter + dblOutsideRingInnerDiameter) / 2)

        'Add spherical bearings for the old style bearing
        CreateBallBearings(Parent, _
                           iBearingBallCount, dblBallDiameter, _
                           ((dblInsideRingOuterDiameter) + dblOutsideRingInnerDiameter) / 2, _
                           dblThickness)

        DestructSpinShapeData(Spin)
    End Sub

    ''' <summary>
    ''' Draws bearings along the profile of a circle.
    ''' </summary>
    ''' <param name="Parent">The parent object to us as the root of the shapes created for the spline.</param>
    ''' <param name="Number">The number of balls to include in the bearing.</param>
    ''' <param name="BallDiameter">The diameter of the rollers.</param>
    ''' <param name="BearingDiameter">The diameter of the bearing.  Used to offset the rollers to the perimeter of the bearing.</param>
    ''' <param name="Thickness">The thickness of the rollers.</param>
    Private Sub CreateBallBearings(ByRef Parent As Object, ByRef Number As Integer, ByRef BallDiameter As Double, ByRef BearingDiameter As Double, ByRef Thickness As Double, Optional ByRef bDoubleRow As Boolean = False, Optional ByRef dblOffset As Double = 0, Optional ByRef bShiftAngle As Boolean = True)
        ' Builds a named pattern that holds one ball sketch at angle 0 and copies it round the
        ' pitch circle. For double rows it copies each of those balls again into a second row. The
        ' ByRef parameters are never written.
        Dim history As Object
        Dim NewShape As ICAOCommon.ICShape
        Dim ShapePosition As ICAOCommon.ICPosition
        Dim NewPartShape As ICAOCommon.ICShape
        Dim profile As Object
        Dim objProfile As Object
        Dim objCirclesForDoubleRow() As Object
        Dim Angle As Double
        Dim PolarAngle As Double
        Dim dblX As Double
        Dim dblY As Double
        Dim i As Integer

        'Get the component's history
        history = GetShapeHistory(Parent)

        'Add a shape
        NewShape = New ICAOCommon.ICShape
        NewShape.Shape = history.Shapes(EyeShapeTypes.eyePatterns).Add()

        'Set the shape's position
        ShapePosition = New ICAOCommon.ICPosition

        'Set the pattern at the origin
        ShapePosition.Shape = NewShape.Shape
        ShapePosition.Zero(ICAOCommon.ICPosition.ICZeroParameters.ICNoRotation)
        ShapePosition.SetShapePosition()

        'Turn size box arrows off.  Checking for "if entity type = eyePart or eyeAssembly" may
        'include i-Link containers in error.
        TurnOffSizeboxHandles(NewShape.Shape)

        'Assign a name
        NewShape.Shape.Name = My.Resources.IDS_SN_BALLS

        'Get the named pattern's history
        history = GetShapeHistory(NewShape.Shape)

        'Add a sketch
        NewPartShape = New ICAOCommon.ICShape
        'MOS03 changed patterns to sketches
        NewPartShape.Shape = history.Shapes(EyeShapeTypes.eyeSketches).Add()

        NewPartShape.Shape.Name = My.Resources.IDS_SN_BALL

        ShapePosition = NewPartShape.Position
        ShapePosition.Zero(ICAOCommon.ICPosition.ICZeroParameters.ICNoRotation)
        If bDoubleRow Then
            ' For double rows the caller's gap places the first row, and the second row's Z is
            ' derived from the same gap below.
            ShapePosition.PosZ = dblOffset
        Else
            ' Starts the ball profile at t/2 - D/2, so its BallDiameter-long chord ends at t/2 +
            ' D/2 and its middle is at mid-thickness. Example: t 12 and D 6 give 3.
            ShapePosition.PosZ = (Thickness / 2 - (BallDiameter / 2))
        End If
        ShapePosition.SetShapePosition()

        NewShape = New ICAOCommon.ICShape
        history = NewPartShape.History
        'Add a sketch
        NewShape.Shape = history.Shapes(EyeShapeTypes.eyeSketches).Add()
        ShapePosition = NewShape.Position
        ShapePosition.Zero(ICAOCommon.ICPosition.ICZeroParameters.ICNoRotation)

        ShapePosition.SetShapePosition()

        profile = NewShape.Shape.Profile

        objProfile = profile.Components(EyeShapeComponentTypes.eyeShapeLine).Add()

        objProfile.SetStartPoint(0, 0)
        objProfile.AddLineTo(0, CDbl(BallDiameter))

        ' This uses the same depth-over-chord ratio as the ring grooves. 0.5 over the chord from
        ' (0,0) to (0,BallDiameter) closes the outline as a half circle.
        objProfile.AddArcTo(0, 0, 0.5)

        NewShape.Shape.Update()
        NewShape.Shape.ResetSizeBox()
        'SHEET MCW01
        'Setup the arrays to hold the balls.
        If bDoubleRow Then
            ' An upper bound of Number gives slots 0 to Number. Slot 0 stays empty and the balls
            ' sit in slots 1 to Number, so slot i + 1 holds the ball at angle i * Angle. Number
            ' must be at least 1 here, because slot 1 is written next.
            ReDim objCirclesForDoubleRow(Number)
            'Put the first ball into the array just to keep the arrays in register.
            objCirclesForDoubleRow(1) = NewShape.Shape
        End If


        'Put the rest of the balls in a loop
        Angle = 6.28318530717958 / Number
        ' Runs Number - 1 times. The original sketch is the ball at angle 0, so i starts at 1.
        ' With Number 1 no copies are made.
        For i = 1 To Integer.Parse(Number - 1)
            PolarAngle = (i * Angle)

            dblX = Math.Cos(PolarAngle) * (BearingDiameter / 2)
            dblY = Math.Sin(PolarAngle) * (BearingDiameter / 2)

            Dim copy As ICAOCommon.ICShape = New ICAOCommon.ICShape
            Dim copyPosition As New ICAOCommon.ICPosition

            copy.Shape = NewShape.Shape.Copy(True)

            copyPosition = copy.Position
            ' Added to the copy's inherited position, which is still the zeroed origin of the
            ' original at this point, so the result is the polar point itself. Example:
            ' BearingDiameter 35, Number 10, i 1 gives X = cos(0.628) * 17.5 ≈ 14.16 and Y ≈
            ' 10.29.
            copyPosition.PosX = copyPosition.PosX + dblX
            copyPosition.PosY = copyPosition.PosY + dblY

            copyPosition.SetShapePosition()

            If bDoubleRow Then
                objCirclesForDoubleRow(i + 1) = copy.Shape
            End If
        Next

        'If this bearing is a double row with no separator bearings then set up the second ball bearing

        ShapePosition = NewShape.Position
        'set it up to match the radius of the ball bearings
        ShapePosition.PosX = (ShapePosition.PosX + (BearingDiameter / 2))
        ShapePosition.SetShapePosition()

        If bDoubleRow Then
            'reuse this temp copy
            For i = 1 To Number
                ' Each second-row ball starts as a copy of the first-row ball in the same slot.
                ' ShapePosition is repointed at that copy before its fields are set.
                ShapePosition.Shape = objCirclesForDoubleRow(i).Copy(True)
                'shift the roller
                ShapePosition.PosZ = Thickness - (2 * dblOffset + BallDiameter)
                'Do we slide the ring over or not, for double ring bearings?
                If bShiftAngle Then
                    'Shift angle of second set of balls to provide better roller retention
                    PolarAngle = (((i - 1) * Angle) + (Angle / 2))
                Else
                    ' Over slots 1 to Number these angles are the same set as the first row's,
                    ' because Number * Angle is a full turn, so the two rows line up.
                    PolarAngle = (i * Angle)
                End If
                dblX = Math.Cos(PolarAngle) * (BearingDiameter / 2)
                dblY = Math.Sin(PolarAngle) * (BearingDiameter / 2)
                'set the new angle
                ShapePosition.PosX = dblX
                ShapePosition.PosY = dblY
                ShapePosition.SetShapePosition()
            Next
        End If

        'Clear out all the pointers
        NewShape = Nothing
        ShapePosition = Nothing
        NewPartShape = Nothing
        history = Nothing
        profile = Nothing
    End Sub
End Module
