' Builds thrust bearing models inside a parent shape. Each Create routine works out ring profiles
' from the given sizes and draws each ring as a closed path in a spin shape: AddSpinShape, then
' the path, then UpdateSpinShape. It then calls CreateThrustBearings to fill the raceway with
' balls or rollers. Paths are drawn in a radius–height plane, with X as distance from the axis and
' Y as height above the base. CreateThrustBearings draws one rolling element and copies it around
' the pitch circle, and PositionRoller turns and tilts each roller. CreateTA and CreateTDA build
' one-row and two-row ball bearings, CreateTP builds flat washers with cylindrical rollers, and
' CreateTS builds barrel rollers on conical and arc raceways.
Option Strict Off
Option Explicit On
Imports ICAOCommon
Imports VB = Microsoft.VisualBasic

Module BearingsThrust
Private Const SURFACE_INTERSECTION As Double = 0.5

''' <summary>
''' Single-row ball thrust bearing with grooved bottom and top rings and one ball row centred at
''' half the height. Each ring's grooved face sits where the ball surface is exactly one ring
''' thickness from the pitch circle, so the groove meets the flat face at its edge. This needs
''' dblBallDiameter / 2 &gt;= that thickness, otherwise the square root of a negative number gives
''' NaN.
''' </summary>
Public Sub CreateTA(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, _
    ByRef dblTopRingOutsideDiameter As Double, ByRef dblBottomRingInsideDiameter As Double, ByRef dblRadius1 As Double, ByRef dblBallDiameter As Double)

    Dim udtProf As tSpinShapeData
    Dim objCurve As Object 'maths curve
    Dim i As Integer
    Dim dblPitchRadius As Double
    Dim dblRingThickness As Double
    Dim dblTopRingHeight As Double
    Dim dblBallRadius As Double
    Dim dblBallCenterHeight As Double
    Dim dblBallCenterDisp As Double

    ' This is the middle of the bottom ring's radial band. For example, an inside diameter of 20
    ' and an outside diameter of 60 give 10 + 40 / 4 = 20.
    dblPitchRadius = dblBottomRingInsideDiameter / 2 + (dblOutsideDiameter - dblBottomRingInsideDiameter) / 4
    dblRingThickness = (dblOutsideDiameter - dblBottomRingInsideDiameter) / 2 * 0.25
    ' The ring thickness is 5 for those sizes. With height 20 and ball diameter 12 this gives 10 -
    ' sqrt(36 - 25) ≈ 6.683.
    dblTopRingHeight = dblHeight / 2 - (((dblBallDiameter / 2) ^ 2 - dblRingThickness ^ 2) ^ 0.5)
    ' Holds the groove depth, which is how far the ball dips below the ring face: 6 - (10 - 6.683)
    ' ≈ 2.683.
    dblBallRadius = dblBallDiameter / 2 - (dblHeight / 2 - dblTopRingHeight)
    ' Depth divided by chord width, here 2.683 / 10 ≈ 0.268. The ball profile uses 0.5 for a half
    ' circle, which fits a depth-to-chord ratio.
    dblBallCenterDisp = dblBallRadius / (dblRingThickness * 2)

    'create bottom ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_BOTTOM_RING
    With udtProf.objPath
        .SetStartPoint(dblBottomRingInsideDiameter / 2, 0)
        .AddLineTo(dblOutsideDiameter / 2, 0) 'bore diameter
        .AddLineTo(dblOutsideDiameter / 2, dblTopRingHeight)
        .AddLineTo(dblPitchRadius + dblRingThickness, dblTopRingHeight)
        ' The groove's chord spans pitch radius ± ring thickness.
        .AddArcTo(dblPitchRadius - dblRingThickness, dblTopRingHeight, dblBallCenterDisp)
        .AddLineTo(dblBottomRingInsideDiameter / 2, dblTopRingHeight)
        .AddLineTo(dblBottomRingInsideDiameter / 2, 0) 'bottom ring OD
        .AddFilletAt(1, dblRadius1)
        .AddFilletAt(3, dblRadius1)
    End With
    Call UpdateSpinShape(udtProf)
    
    'create top ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_TOP_RING
    With udtProf.objPath
        .SetStartPoint(dblBoreDiameter / 2, dblHeight - dblTopRingHeight)
        .AddLineTo(dblBoreDiameter / 2, dblHeight) 'bore diameter
        .AddLineTo(dblTopRingOutsideDiameter / 2, dblHeight)
        .AddLineTo(dblTopRingOutsideDiameter / 2, dblHeight - dblTopRingHeight) 'outside diameter
        .AddLineTo(dblPitchRadius + dblRingThickness, dblHeight - dblTopRingHeight)
        ' The negated ratio flips the bulge, so the groove cuts upward into the top ring even
        ' though the arc is drawn in the same inward direction as the bottom ring's.
        .AddArcTo(dblPitchRadius - dblRingThickness, dblHeight - dblTopRingHeight, -dblBallCenterDisp)
        .AddLineTo(dblBoreDiameter / 2, dblHeight - dblTopRingHeight) 'shoulder
        ' Fillet indices count positions in the path just built, so adding or removing segments
        ' before them shifts which corner is rounded.
        .AddFilletAt(2, dblRadius1)
        .AddFilletAt(4, dblRadius1)
    End With
    Call UpdateSpinShape(udtProf)
    i = GetBallBearingCount(dblBallDiameter, dblPitchRadius * 2)
    ' topRingHeight minus the groove depth reduces to H/2 - D/2 (4 in the example). The ball is
    ' drawn from its base up one diameter, so it ends up centred at mid-height.
    Call CreateThrustBearings(Parent, i, dblTopRingHeight - dblBallRadius, dblBallDiameter, dblPitchRadius * 2)
    ' udtProf is reused for every ring, and only the last ring's data is passed here.
    Call DestructSpinShapeData(udtProf)
    
End Sub

''' <summary>
''' Double-direction ball thrust bearing with two ball rows separated by a middle ring. The height
''' left over after two ball diameters is split into three equal gaps: below the lower row, between
''' the rows, and above the upper row.
''' </summary>
Public Sub CreateTDA(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, _
    ByRef dblBottomRingInsideDiameter As Double, ByRef dblMiddleRingThickness As Double, ByRef dblRadius1 As Double, ByRef dblRadius3 As Double, _
    ByRef dblBallDiameter As Double)

    Dim udtProf As tSpinShapeData
    Dim objCurve As Object 'maths curve
    Dim i As Integer 'integer counter
    Dim dblPitchRadius As Double
    Dim dblBallCenterOffset As Double
    Dim dblRingThickness As Double
    Dim dblTopRingHeight As Double
    Dim dblBallRadius As Double
    Dim dblBallCenterDisp As Double
    Dim dblBallCenterHeight As Double
    Dim dblMiddleBallRadius As Double
    Dim dblMiddleBallCenterHeight As Double
    Dim dblMiddleBallCenterDisp As Double

    ' This is a fraction of the height. For H 40 and D 10 it is (5 + 20 / 3) / 40, which puts the
    ' lower ball centre at 11.667.
    dblBallCenterOffset = (dblBallDiameter / 2 + (dblHeight - dblBallDiameter * 2) / 3) / dblHeight
    dblRingThickness = (dblOutsideDiameter - dblBottomRingInsideDiameter) / 2 * 0.25
    ' With outside diameter 72 and inside diameter 40 the thickness is 4. Then 11.667 - sqrt(25 -
    ' 16) = 8.667, the groove depth is 5 - 3 = 2, and the arc ratio is 2 / 8 = 0.25.
    dblTopRingHeight = (dblHeight * dblBallCenterOffset) - (((dblBallDiameter / 2) ^ 2 - dblRingThickness ^ 2) ^ 0.5)
    dblBallRadius = dblBallDiameter / 2 - (dblHeight * dblBallCenterOffset - dblTopRingHeight)
    dblBallCenterDisp = dblBallRadius / (dblRingThickness * 2)
    ' Same pitch radius as in CreateTA, rearranged: (72 + 40) / 4 = 28.
    dblPitchRadius = (dblOutsideDiameter + dblBottomRingInsideDiameter) / 4

    'create bottom ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_BOTTOM_RING
    With udtProf.objPath
        .SetStartPoint(dblBottomRingInsideDiameter / 2, 0)    'ok
        .AddLineTo(dblOutsideDiameter / 2, 0)
        .AddLineTo(dblOutsideDiameter / 2, dblTopRingHeight)
        .AddLineTo(dblPitchRadius + dblRingThickness, dblTopRingHeight)
        .AddArcTo(dblPitchRadius - dblRingThickness, dblTopRingHeight, dblBallCenterDisp)
        .AddLineTo(dblBottomRingInsideDiameter / 2, dblTopRingHeight)    'ok
        .AddLineTo(dblBottomRingInsideDiameter / 2, 0)    'ok
        .AddFilletAt(1, dblRadius1)
        .AddFilletAt(3, dblRadius1)
    End With

    Call UpdateSpinShape(udtProf)

    ' Top of the lower ball (10 - 2 + 8.667 = 16.667) minus the middle ring's lower face (14 for a
    ' thickness of 12) gives 2.667, how far the ball reaches into the middle ring.
    dblMiddleBallCenterHeight = dblBallDiameter - dblBallRadius + dblTopRingHeight - (dblHeight / 2 - dblMiddleRingThickness / 2)
    ' Half-chord where the ball sphere crosses that face: sqrt(25 - 2.333²) ≈ 4.422. This makes
    ' the ratio 2.667 / 8.844 ≈ 0.30.
    dblMiddleBallRadius = ((dblBallDiameter / 2) ^ 2 - (dblBallDiameter / 2 - dblMiddleBallCenterHeight) ^ 2) ^ 0.5
    dblMiddleBallCenterDisp = dblMiddleBallCenterHeight / (dblMiddleBallRadius * 2)

    'create middle ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_MIDDLE_RING
    With udtProf.objPath
        .SetStartPoint(dblBoreDiameter / 2, dblHeight / 2 - dblMiddleRingThickness / 2)
        .AddLineTo(dblPitchRadius - dblMiddleBallRadius, dblHeight / 2 - dblMiddleRingThickness / 2)
        ' Both face arcs use the same positive ratio but are drawn in opposite directions, so each
        ' groove cuts into the ring, one from below and one from above.
        .AddArcTo(dblPitchRadius + dblMiddleBallRadius, dblHeight / 2 - dblMiddleRingThickness / 2, dblMiddleBallCenterDisp)
        .AddLineTo(dblOutsideDiameter / 2, dblHeight / 2 - dblMiddleRingThickness / 2)
        .AddLineTo(dblOutsideDiameter / 2, dblHeight / 2 + dblMiddleRingThickness / 2)
        .AddLineTo(dblPitchRadius + dblMiddleBallRadius, dblHeight / 2 + dblMiddleRingThickness / 2)
        .AddArcTo(dblPitchRadius - dblMiddleBallRadius, dblHeight / 2 + dblMiddleRingThickness / 2, dblMiddleBallCenterDisp)
        .AddLineTo(dblBoreDiameter / 2, dblHeight / 2 + dblMiddleRingThickness / 2)
        .AddLineTo(dblBoreDiameter / 2, dblHeight / 2 - dblMiddleRingThickness / 2)
        .AddFilletAt(1, dblRadius3)
        .AddFilletAt(9, dblRadius3)
    End With
    Call UpdateSpinShape(udtProf)

    'create top ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_TOP_RING
    With udtProf.objPath
        ' The top ring runs from the bottom ring's inside diameter to the outside diameter, not
        ' from the bore. Its groove arc is drawn outward with a positive ratio so it cuts upward
        ' into the ring.
        .SetStartPoint(dblBottomRingInsideDiameter / 2, dblHeight - dblTopRingHeight)
        .AddLineTo(dblPitchRadius - dblRingThickness, dblHeight - dblTopRingHeight)
        .AddArcTo(dblPitchRadius + dblRingThickness, dblHeight - dblTopRingHeight, dblBallCenterDisp)
        .AddLineTo(dblOutsideDiameter / 2, dblHeight - dblTopRingHeight)
        .AddLineTo(dblOutsideDiameter / 2, dblHeight) 'bore diameter
        .AddLineTo(dblBottomRingInsideDiameter / 2, dblHeight)
        .AddLineTo(dblBottomRingInsideDiameter / 2, dblHeight - dblTopRingHeight) 'outside diameter
        .AddFilletAt(5, dblRadius1)
        .AddFilletAt(7, dblRadius1)
    End With
    Call UpdateSpinShape(udtProf)
    ' Works out to (H - 2D) / 3, which is 6.667 in the example, the base of the lower row.
    dblBallCenterHeight = dblTopRingHeight - dblBallRadius
    i = GetBallBearingCount(dblBallDiameter, dblPitchRadius * 2)
    Call CreateThrustBearings(Parent, i, dblBallCenterHeight, dblBallDiameter, dblPitchRadius * 2)
    ' The upper row's base is 40 - 6.667 - 10 = 23.333, which leaves the same 6.667 gap above it
    ' as below the lower row.
    Call CreateThrustBearings(Parent, i, dblHeight - dblBallCenterHeight - dblBallDiameter, dblBallDiameter, dblPitchRadius * 2)
    Call DestructSpinShapeData(udtProf)
    
End Sub

''' <summary>
''' Cylindrical roller thrust bearing made of two flat washers of thickness dblRingThickness, with
''' rollers lying radially between them.
''' </summary>
Public Sub CreateTP(ByRef Parent As Object, ByRef dblBoreDiameter As Double, _
    ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, ByRef dblTopRingInsideDiameter As Double, _
    ByRef dblBottomRingOutsideDiameter As Double, ByRef dblRingThickness As Double, ByRef dblRadius1 As Double)

    Dim udtProf As tSpinShapeData
    Dim objCurve As Object 'maths curve
    Dim i As Integer
    Dim dblBallDiameter As Double
    Dim dblPitchRadius As Double

    'create bottom ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_BOTTOM_RING
    With udtProf.objPath
        .SetStartPoint(dblBoreDiameter / 2, 0)
        .AddLineTo(dblBottomRingOutsideDiameter / 2, 0)  'inside diameter
        .AddLineTo(dblBottomRingOutsideDiameter / 2, dblRingThickness)  'lower ring OD
        .AddLineTo(dblBoreDiameter / 2, dblRingThickness)  'upper ring outside diameter
        .AddLineTo(dblBoreDiameter / 2, 0)
        .AddFilletAt(1, dblRadius1)
        .AddFilletAt(3, dblRadius1)
    End With

    Call UpdateSpinShape(udtProf)

    'create top ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_TOP_RING
    With udtProf.objPath
        .SetStartPoint(dblTopRingInsideDiameter / 2, dblHeight - dblRingThickness)
        .AddLineTo(dblOutsideDiameter / 2, dblHeight - dblRingThickness)
        .AddLineTo(dblOutsideDiameter / 2, dblHeight) 'upper ring outside diameter
        .AddLineTo(dblTopRingInsideDiameter / 2, dblHeight)  'upper ring inside diameter
        .AddLineTo(dblTopRingInsideDiameter / 2, dblHeight - dblRingThickness) 'lower ring OD
        .AddFilletAt(3, dblRadius1)
        .AddFilletAt(5, dblRadius1)
    End With
    Call UpdateSpinShape(udtProf)
    ' Roller length is 85% of the bottom washer's radial width. It is passed as the roller height,
    ' and the roller diameter is the gap between the washers.
    dblBallDiameter = (dblBottomRingOutsideDiameter - dblBoreDiameter) / 2 * 0.85
    ' Marks the roller's inner end so the roller is centred across the washer. For bore 20 and
    ' washer diameter 60, the width is 20, the length is 17 and the radius is 11.5, so the roller
    ' spans 11.5 to 28.5 with 1.5 spare on each side.
    dblPitchRadius = dblBoreDiameter / 2 + ((dblBottomRingOutsideDiameter - dblBoreDiameter) / 2 - dblBallDiameter) / 2
    i = GetCylindricalThrustRollerCount(dblHeight - 2 * dblRingThickness, dblPitchRadius)
    ' The offset works out to H/2, and the diameter H - 2t fills the gap between the washers. For
    ' H 20 and t 4, a 12-diameter roller spans heights 4 to 16. The ball diameter of 0 is not read
    ' for rollers.
    Call CreateThrustBearings(Parent, i, dblRingThickness + (dblHeight - 2 * dblRingThickness) / 2, 0, dblPitchRadius * 2, True, False, dblHeight - 2 * dblRingThickness, _
                                dblBallDiameter)
    Call DestructSpinShapeData(udtProf)
    
End Sub

''' <summary>
''' Spherical roller thrust bearing: a top ring whose conical raceway runs from its shoulder over the
''' bottom ring's bore up to its rim, a bottom ring whose raceway is an arc of radius
''' dblAngularDistance one roller diameter further out, and one row of barrel rollers between them
''' whose sides are arcs of the same radius.
''' </summary>
Public Sub CreateTS(ByRef Parent As Object, ByRef dblBoreDiameter As Double, ByRef dblOutsideDiameter As Double, ByRef dblHeight As Double, _
    ByRef dblBottomRingInsideDiameter As Double, ByRef dblTopRingOutsideDiameter As Double, ByRef dblTopRingThickness As Double, _
    ByRef dblBottomRingEdgeOffset As Double, ByRef dblBottomRingThickness As Double, ByRef dblRadius1 As Double, ByRef dblAngularDistance As Double)

    Dim udtProf As tSpinShapeData
    Dim i As Integer
    Dim tShoulder As tPoint
    Dim tRim As tPoint
    Dim tRacewayInner As tPoint
    Dim tRacewayOuter As tPoint
    Dim tRollerBase As tPoint
    Dim tRaceway As tSlopeEquation
    Dim tBottomRaceway As tSlopeEquation
    Dim dblRacewayLength As Double
    Dim dblRollerDiameter As Double
    Dim dblRollerLength As Double
    Dim dblRollerRatio As Double
    Dim dblRacewayRatio As Double

    ' The top ring's raceway: from the shoulder at the bottom ring's bore, dblTopRingThickness below
    ' the top, up to the rim at the top ring's outside diameter, dblBottomRingEdgeOffset above the base.
    tShoulder.X = dblBottomRingInsideDiameter / 2
    tShoulder.Y = dblHeight - dblTopRingThickness
    tRim.X = dblTopRingOutsideDiameter / 2
    tRim.Y = dblBottomRingEdgeOffset
    tRaceway = GetLineEquationForTwoPoints(tShoulder, tRim)
    dblRacewayLength = GetPointDistance(tShoulder, tRim)
    ' Rollers are 60% of the bottom ring's radial width thick and 80% of the raceway long.
    dblRollerDiameter = GetRollerDiameter(dblBottomRingInsideDiameter, dblOutsideDiameter)
    dblRollerLength = dblRacewayLength * 0.8

    ' The bottom ring's raceway lies one roller diameter out from the top ring's, down to where it
    ' meets the bottom ring's top face.
    tRacewayInner = MovePointAlongLineByDistance(tShoulder, InverseEquationAboutPoint(tShoulder, tRaceway), dblRollerDiameter)
    tBottomRaceway = GetEquationFromPointAndSlope(tRacewayInner, tRaceway.M)
    tRacewayOuter.Y = dblBottomRingThickness
    ' Solves y = M·x + b for x at the bottom ring's top face. A horizontal raceway (M = 0) divides
    ' by zero and gives an infinite X.
    tRacewayOuter.X = (dblBottomRingThickness - tBottomRaceway.b) / tBottomRaceway.M
    dblRacewayRatio = GetEllipticalRatioFromSegmentLength(GetPointDistance(tRacewayOuter, tRacewayInner), dblAngularDistance)

    'create bottom ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_BOTTOM_RING
    With udtProf.objPath
        .SetStartPoint(dblBottomRingInsideDiameter / 2, 0)
        .AddLineTo(dblOutsideDiameter / 2, 0)
        .AddLineTo(dblOutsideDiameter / 2, dblBottomRingThickness)
        .AddLineTo(tRacewayOuter.X, tRacewayOuter.Y)
        .AddArcTo(tRacewayInner.X, tRacewayInner.Y, dblRacewayRatio)
        .AddLineTo(dblBottomRingInsideDiameter / 2, tRacewayInner.Y)
        .AddLineTo(dblBottomRingInsideDiameter / 2, 0)
        .AddFilletAt(1, dblRadius1)
        .AddFilletAt(3, dblRadius1)
    End With
    Call UpdateSpinShape(udtProf)

    'create top ring
    udtProf = AddSpinShape(Parent)
    udtProf.cPart.Shape.Name = My.Resources.IDS_SN_TOP_RING
    With udtProf.objPath
        .SetStartPoint(dblBoreDiameter / 2, dblHeight)
        .AddLineTo(dblTopRingOutsideDiameter / 2, dblHeight)
        .AddLineTo(tRim.X, tRim.Y)
        .AddLineTo(tShoulder.X, tShoulder.Y)
        .AddLineTo(dblBoreDiameter / 2, tShoulder.Y)
        .AddLineTo(dblBoreDiameter / 2, dblHeight)
        .AddFilletAt(1, dblRadius1)
        .AddFilletAt(3, dblRadius1)
    End With
    Call UpdateSpinShape(udtProf)

    ' Each roller stands on the line midway between the raceways, as far in from the shoulder as
    ' its far end stays in from the rim, tilted to lie along the raceway. Its sides bulge to the
    ' bottom raceway's radius, so its ends are narrower than its middle.
    tRollerBase = MovePointAlongLineByDistance(tShoulder, tRaceway, (dblRacewayLength - dblRollerLength) / 2)
    tRollerBase = MovePointAlongLineByDistance(tRollerBase, InverseEquationAboutPoint(tRollerBase, tRaceway), dblRollerDiameter / 2)
    dblRollerRatio = GetEllipticalRatioFromSegmentLength(dblRollerLength, dblAngularDistance)
    ' The roller base X is a radius, so doubling it gives the pitch diameter the rollers are
    ' spread on.
    i = GetRollerBearingCount(dblRollerDiameter, tRollerBase.X * 2)
    Call CreateThrustBearings(Parent, i, tRollerBase.Y, 0, tRollerBase.X * 2, False, True, 0, 0, _
                              dblRollerDiameter - 2 * dblRollerRatio * dblRollerLength, dblRollerDiameter - 2 * dblRollerRatio * dblRollerLength, _
                              dblRollerLength, dblRollerRatio, Math.Atan(1 / tRaceway.M))
    Call DestructSpinShapeData(udtProf)

End Sub

''' <summary>
''' Adds a child shell named for rollers under the parent, holding one extruded element raised by
''' dblBottomOffset. The element's circle profile is drawn as a half circle for balls, a rectangle
''' for cylindrical rollers or a barrel for spherical ones, and is then copied around the pitch
''' circle. Only the arguments for the chosen kind are read; the cylindrical flag wins if both flags
''' are set.
''' </summary>
Public Sub CreateThrustBearings(ByRef objParent As Object, ByRef lngNumber As Integer, ByRef dblBottomOffset As Double, _
        ByRef dblBallDiameter As Double, ByRef dblBearingDiameter As Double, Optional ByRef bIsCylindricalRoller As Boolean = False, _
        Optional ByRef bIsSphericalRoller As Boolean = False, Optional ByRef dblCylindricalRollerDiameter As Double = 0#, _
        Optional ByRef dblCylindricalRollerHeight As Double = 0#, Optional ByRef dblSphericalRollerInsideDiameter As Double = 0#, _
        Optional ByRef dblSphericalRollerOutsideDiameter As Double = 0#, Optional ByRef dblSphericalRollerHeight As Double = 0#, Optional ByRef dblSphericalRollerEllipticalRatio As Double = 0#, _
        Optional ByRef dblSphericalRollerRotationAngle As Double = 0#)


    Dim objHistory As Object
    Dim objChildShellHistory As Object
    Dim rollerShell As ICAOCommon.ICShape
    Dim rollerBearing As ICAOCommon.ICShape
    Dim objNewBearing As Object
    Dim objNewBearingHistory As Object
    Dim dblAngle As Double
    Dim dblIncrement As Double
    Dim dblRadius As Double
    Dim dblX As Double, dblY As Double
    Dim i As Integer
    Dim pos As ICAOCommon.ICPosition
    Dim objNewProfileLine As Object
    Dim objBearing As Object
    Dim pBearing As ICAOCommon.ICShape

    objHistory = GetShapeHistory(objParent)


    objBearing = objHistory.Shapes.Add(DordaTra.EyeShapeTypes.eyeChildShell)

    'turn the sizebox handles off
    pos = New ICAOCommon.ICPosition With {.Shape = objBearing}
    ' Zeroing the shell means every element is placed relative to the parent's origin.
    pos.Zero(ICAOCommon.ICPosition.ICZeroParameters.ic_Pos_And_Ori)
    pos.SetShapePosition()
    Call TurnOffSizeboxHandles(objBearing)

    'name this shape
    objBearing.Name = My.Resources.IDS_SN_ROLLERS

    objChildShellHistory = GetShapeHistory(objBearing)

    rollerShell = New ICAOCommon.ICShape
    rollerShell.Shape = objChildShellHistory.Shapes.Add(DordaTra.EyeShapeTypes.eyeExtrude)

    If bIsCylindricalRoller Or bIsSphericalRoller Then
        rollerShell.Shape.Name = My.Resources.IDS_SN_ROLLER
    Else
        rollerShell.Shape.Name = My.Resources.IDS_SN_BEARING
    End If

    pos = rollerShell.Position
    pos.Zero(ICAOCommon.ICPosition.ICZeroParameters.ic_Pos_And_Ori)
    ' Every copy is made from this one element, so they all share this base height.
    pos.PosZ = pos.PosZ + dblBottomOffset
    pos.SetShapePosition()

    'this creates the empty bearing at the origin which we will copy to all the accurate positions
    rollerBearing = New ICAOCommon.ICShape
    objNewBearingHistory = rollerShell.History
    rollerBearing.Shape = objNewBearingHistory.Shapes.Add(DordaTra.EyeShapeTypes.eyeCircle)
    pos = rollerBearing.Position
    pos.Zero(ICAOCommon.ICPosition.ICZeroParameters.ic_Pos_And_Ori)
    pos.SetShapePosition()
    objNewProfileLine = rollerBearing.Component(ICAOCommon.ICShape.ICShapeTypes.ic_Shape_Profile).Profile.Components.Add
    If bIsCylindricalRoller Then
        objNewProfileLine.SetStartPoint(0#, 0#)
        objNewProfileLine.AddLineTo(dblCylindricalRollerDiameter / 2, 0#)
        objNewProfileLine.AddLineTo(dblCylindricalRollerDiameter / 2, dblCylindricalRollerHeight)
        objNewProfileLine.AddLineTo(0, dblCylindricalRollerHeight)
        objNewProfileLine.AddLineTo(0, 0#)

    ElseIf bIsSphericalRoller Then
        objNewProfileLine.SetStartPoint(0#, 0#)
        objNewProfileLine.AddLineTo(dblSphericalRollerInsideDiameter / 2, 0#)
        ' The negated ratio bows the side away from the axis, so the barrel is widest at
        ' mid-length.
        objNewProfileLine.AddArcTo(dblSphericalRollerOutsideDiameter / 2, dblSphericalRollerHeight, -dblSphericalRollerEllipticalRatio)
        objNewProfileLine.AddLineTo(0, dblSphericalRollerHeight)
        objNewProfileLine.AddLineTo(0, 0#)

    Else
        'draw the profile of the circle
        'this creates a half circle profile
        objNewProfileLine.SetStartPoint(0#, 0#)
        ' A ratio of 0.5 makes a half circle of diameter dblBallDiameter, running from the base up
        ' to base + D.
        objNewProfileLine.AddArcTo(0#, dblBallDiameter, 0.5)
        objNewProfileLine.AddLineTo(0#, 0#)
    End If

    rollerBearing.Shape.Update()
    rollerBearing.Shape.ResetSizeBox()
    'now that we have a shape at the origin lets position it all over the place
    dblIncrement = (2 * PI) / lngNumber
    ' Copies are made while the original still sits at the origin, so each copy's offset is just
    ' its cos and sin times the pitch radius. Moving the original first would add its offset to
    ' every copy. The loop makes lngNumber - 1 copies, and the original becomes the last element
    ' at angle 0.
    For i = 1 To lngNumber - 1
        dblAngle = (i * dblIncrement)
        dblX = Math.Cos(dblAngle) * (dblBearingDiameter / 2)
        dblY = Math.Sin(dblAngle) * (dblBearingDiameter / 2)

        objNewBearing = New ICAOCommon.ICShape
        objNewBearing.Shape = rollerBearing.Shape.Copy(True)
        pos = New ICAOCommon.ICPosition
        pos = objNewBearing.Position

        pos.PosX = pos.PosX + dblX
        pos.PosY = pos.PosY + dblY
        pos.SetShapePosition()
        If bIsCylindricalRoller Then
            Call PositionRoller(pos.Shape, dblAngle)
        ElseIf bIsSphericalRoller Then
            Call PositionRoller(pos.Shape, dblAngle, True, dblSphericalRollerRotationAngle)
        End If
    Next

    'create a dummy shape at the location of all the ball bearings if there are any then this will get the last one created
    pos = New ICAOCommon.ICPosition
    pos = rollerBearing.Position

    'position the shape correctly on the centerline
    pos.PosX = pos.PosX + dblBearingDiameter / 2
    pos.SetShapePosition()
    
    If bIsCylindricalRoller Then
        ' A turn of 0 around the ring still applies the same tilt that the copies received.
        Call PositionRoller(pos.Shape, 0#)
    ElseIf bIsSphericalRoller Then
        Call PositionRoller(pos.Shape, 0#, True, dblSphericalRollerRotationAngle)
    End If

    rollerBearing = Nothing
    rollerShell = Nothing
    objChildShellHistory = Nothing
    pos = Nothing

End Sub

''' <summary>
''' The first rotation turns a roller by its angle around the ring. The second tilts it, by π/2 for
''' cylindrical rollers or by the given raceway angle for spherical ones. Balls are never passed
''' here.
''' </summary>
Private Sub PositionRoller(ByRef Shape As Object, ByRef RadianAngle As Double, Optional ByRef bAngleSpecified As Boolean = False, Optional ByRef dblRotationAngle As Double = 0)
    'ensure correct dis-positioning
    Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyeOrientation, RadianAngle)
    If bAngleSpecified Then
        Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyePosition, dblRotationAngle)
    Else
        Shape.Rotate(DordaTra.EyePositionAndAnchorComponentVariables.eyePosition, PI / 2)
    End If

End Sub

End Module
