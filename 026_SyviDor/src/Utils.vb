' Shared helpers for building bearing parts in a 3D scene, kept as module-level state plus
' stand-alone routines. SetApplicationObjects must run first: it stores the application, its
' active page and a unit converter, and ConvertMMtoScene and ConverArrayFromMMToScene read these
' to scale millimetre sizes into page units. AddSpinShape nests a lathe shape inside a compound
' shape in an assembly's history and hands back the profile line to draw on. Bearing routines size
' and count rolling elements, and a small 2D toolkit of points and slope-intercept lines does
' perpendiculars, intersections and mirroring. CleanupObjects drops the shared references when
' work ends.
Option Explicit On

Imports DordaTra
Imports ICAOCommon.UnitUtils
Imports ICAOCommon.UnitUtils.ICUnit
Imports System.Windows.Forms
Imports ICAOCommon
Module Utils
    ' ============================================================================
    ' Structure:   tPoint
    ' Description: Stores point data
    ' ============================================================================
    Public Structure tPoint
        Dim X As Double
        Dim Y As Double
    End Structure
    ' ============================================================================
    ' Structure:   tSlopeEquation
    ' Description: Stores linear slope equation
    ' ============================================================================
    Public Structure tSlopeEquation
        ''' <summary>
        ''' Line in slope-intercept form, y = M*x + b; a vertical line cannot be held, since its
        ''' slope would be infinite.
        ''' </summary>
        Dim M As Double
        Dim b As Double
    End Structure
    ' ============================================================================
    ' Structure:   tBasicBearing
    ' Description: Stores Basic Bearing data
    ' ============================================================================
    Public Structure tBasicBearing
        ''' <summary>
        ''' Wrapper for the inner ring shape of a bearing; the next field holds the outer ring.
        ''' </summary>
        Dim cInsideRing As ICAOCommon.ICShape
        Dim cOutsideRing As ICAOCommon.ICShape
    End Structure

    ' ============================================================================
    ' Constant:    PI
    ' Description: Pi constant
    ' ============================================================================
    Public Const PI As Double = 3.14159265358979
    ''' <summary>
    ''' Application object, set by SetApplicationObjects and cleared by CleanupObjects.
    ''' </summary>
    Public objApp As Object
    ''' <summary>
    ''' Page that was active when SetApplicationObjects ran; every millimetre conversion is measured
    ''' against this page.
    ''' </summary>
    Public objPage As Object
    ''' <summary>
    ''' Only released here, in CleanupObjects; nothing in this module assigns it.
    ''' </summary>
    Public objParent As Object
    ''' <summary>
    ''' Unit converter created by SetApplicationObjects; ConvertMMtoScene needs it to be set first.
    ''' </summary>
    Public cPageUnits As UnitUtils


    ' ============================================================================
    ' Structure:   tSpinShapeData
    ' Description: Spin data structure
    ' ============================================================================
    Public Structure tSpinShapeData
        Dim cPart As ICAOCommon.ICShape
        Dim cSpin As ICAOCommon.ICShape
        Dim objPath As Object
    End Structure
    ' ============================================================================
    ' Subroutine:  DestructSpinShapeData
    ' Description: Destructor for Spin object data.
    '              Nothing not destroyed
    ' ============================================================================
    Public Sub DestructSpinShapeData(ByRef SpinShapeData As tSpinShapeData)
        ' Only the two wrappers are released; objPath keeps its reference.
        SpinShapeData.cPart = Nothing
        SpinShapeData.cSpin = Nothing
    End Sub
    ' ============================================================================
    ' Subroutine:  UpdateSpinShape
    ' Description: Update spin shape geometry
    ' ============================================================================
    Public Sub UpdateSpinShape(ByRef SpinShapeData As tSpinShapeData)
        ' Geometry is regenerated before the size box is reset, so the reset runs against the
        ' updated shape.
        SpinShapeData.cSpin.Shape.Update()
        SpinShapeData.cSpin.Shape.ResetSizeBox()
    End Sub
    ' ============================================================================
    ' Function:  AddSpinShape
    ' Description: Adds a blank frustum shape to the Shape passed in. A spin feature
    '              is added to the frustum and the shape path object is
    '              declared to build the part on.
    ' ============================================================================
    Public Function AddSpinShape(ByRef Assembly_Renamed As Object) As tSpinShapeData
        ' Both wrappers are created before any scene work, so the returned structure holds wrapper
        ' objects even if a later call fails.
        With AddSpinShape
            .cPart = New ICAOCommon.ICShape
            .cSpin = New ICAOCommon.ICShape
        End With
        Dim objPart As Object
        Dim objSpin As Object
        Dim pos As New ICAOCommon.ICPosition
        Dim objSpinComponent As Object
        Dim objPath As Object

        ' One zeroed position is reused for both new shapes, so the compound part and the lathe
        ' inside it both sit at the origin with no rotation.
        pos.Zero(ICAOCommon.ICPosition.ICZeroParameters.ZeroAll)
        ' The compound part goes into the history of the shape passed in, and the lathe goes into
        ' the compound's own history on the next lines, so the lathe is nested inside the part.
        objPart = GetShapeHistory(Assembly_Renamed).Shapes(EyeShapeTypes.eCompound).Add
        pos.Shape = objPart
        pos.SetShapePosition()
        objSpin = GetShapeHistory(objPart).Shapes(EyeShapeTypes.eLathe).Add
        pos.Shape = objSpin
        pos.SetShapePosition()
        ' A spin component is reused if the lathe already has one (collections are 1-based, hence
        ' Item(1)); otherwise one is added. Either way exactly one is then used.
        If objSpin.Components(EyeShapeComponentTypes.eSpinComponent).Count = 0 Then
            objSpinComponent = objSpin.Components(EyeShapeComponentTypes.eSpinComponent).Add
        Else
            objSpinComponent = objSpin.Components(EyeShapeComponentTypes.eSpinComponent).Item(1)
        End If
        ' A new profile line is added to the spin component's profile and returned as objPath, so
        ' the profile can be drawn through it.
        objPath = objSpinComponent.Profile.Components(EyeShapeComponentTypes.eProfileLine).Add
        With AddSpinShape
            .cPart.Shape = objPart
            .cSpin.Shape = objSpin
            .objPath = objPath
        End With
        pos = Nothing
    End Function
    ' ============================================================================
    ' Subroutine:  SetApplicationObjects
    ' Description: Pass in a shape from the application to get and set the
    '              commonly used application objects. The objects are defined
    '              here so that the application does not call the application
    '              every time the objects are needed
    ' ============================================================================
    Public Sub SetApplicationObjects(ByRef Shape As Object)
        ' Late-bound calls: any object exposing Application works. The active page is read once
        ' and cached, so later page changes are not seen.
        objApp = Shape.Application
        objPage = objApp.ActivePage
        cPageUnits = New UnitUtils
    End Sub
    ' ============================================================================
    ' Subroutine:  SetShapePosition
    ' Description: Set the shape position using the structure passed in
    ' ============================================================================
    Sub SetShapePosition(ByRef Position As Object, ByRef Shape As Object)

        ' A throwaway ICPosition copies the seven position and rotation members by late binding.
        ' Any object with PosX..RotAngle can be passed; a missing member fails at run time.
        With New ICAOCommon.ICPosition
            .Shape = Shape
            .PosX = Position.PosX
            .PosY = Position.PosY
            .PosZ = Position.PosZ
            .RotX = Position.RotX
            .RotY = Position.RotY
            .RotZ = Position.RotZ
            .RotAngle = Position.RotAngle
            .SetShapePosition()
        End With

    End Sub
    ' ============================================================================
    ' Function:  ConvertMMtoScene
    ' Description: Perform a conversion from MM to the designated units
    ' ============================================================================
    Public Function ConvertMMtoScene(ByRef Value As Double) As Double
        Static dblMMConversion As Double
        Static bFoundConversion As Boolean

        ' The factor for one millimetre is fetched again on every call from the cached page, using
        ' cPageUnits; both must have been set by SetApplicationObjects. For example, a factor of
        ' 0.1 turns 25 into 2.5.
        dblMMConversion = cPageUnits.ConvertUnits(objPage, 1, UNIT_MILLIMETERS, UNIT_PAGEUNITS)

        ConvertMMtoScene = Value * dblMMConversion

    End Function
    ' ============================================================================
    ' Subroutine:  ConverArrayFromMMToScene
    ' Description: Convert array of doubles from MM to Scene units
    ' ============================================================================
    Public Sub ConverArrayFromMMToScene(ByRef dblFromArray() As Double,
                                        ByRef dblToArray() As Double,
                                        ParamArray ValuesNotToConvert() As Object)
        Dim i As Integer
        Dim j As Integer
        Dim L As Integer
        Dim U As Integer
        Dim Covert As Boolean

        ' Conversion starts at index 1 even when the array is zero-based.
        L = LBound(dblFromArray)

        If L = 0 Then L = 1

        U = UBound(dblFromArray)

        ' Each ParamArray entry is an index, not a value: it is compared numerically with i. For
        ' example, passing 3 and 5 copies elements 3 and 5 unchanged and converts the rest.
        Dim ParamLow As Integer = LBound(ValuesNotToConvert)

        Dim ParamHigh As Integer = UBound(ValuesNotToConvert)

        ' ReDim without Preserve makes dblToArray a new zero-based array as long as the source,
        ' dropping what it held before.
        ReDim dblToArray(U)

        For i = L To U

            Covert = True

            For j = ParamLow To ParamHigh
                If i = CDbl(ValuesNotToConvert(j)) Then Covert = False
            Next

            If Covert Then
                dblToArray(i) = ConvertMMtoScene(dblFromArray(i))
            Else
                dblToArray(i) = dblFromArray(i)
            End If

        Next

    End Sub
    ' ============================================================================
    ' Function:  GetShapeHistory
    ' Description: Get the shape history directory
    ' ============================================================================
    Public Function GetShapeHistory(ByRef Shape As Object) As Object
        ' A new SceneUtils is made on each call just to forward the request.
        Dim TempShape As ICAOCommon.SceneUtils = New ICAOCommon.SceneUtils
        GetShapeHistory = TempShape.GetShapeHistory(Shape)
    End Function
    ' ============================================================================
    ' Function:  GetBallBearingCount
    ' Description: Calculate ball\roller bearing element count
    ' ============================================================================
    Public Function GetBallBearingCount(ByRef BallDiameter As Double,
                                        ByRef MeanBearingDiameter As Double) As Integer
        Dim dblAngle As Double
        Dim iCount As Integer

        ' Half the ball diameter over half the mean diameter gives the angle each ball subtends
        ' from the bearing centre, and the 1.5 factor adds spacing. Example: ball 10, mean 100
        ' gives atan(0.1) = 0.0997 rad, and times 1.5 is 0.1495.
        dblAngle = Math.Atan((BallDiameter / 2) / (MeanBearingDiameter / 2)) * 1.5

        ' Continuing the example: 2π / 0.1495 = 42.03, halved is 21.01, and Int gives 21. A zero
        ' ball diameter makes the angle zero, the quotient infinite, and the Integer assignment
        ' throws an overflow.
        iCount = Int(2 * PI / dblAngle / 2)

        ' Mod 2 is nonzero for odd counts, and Integer to Boolean treats nonzero as True, so an
        ' odd count drops by one. In the example, 21 becomes 20.
        If iCount Mod 2 Then

            iCount -= 1

        End If

        GetBallBearingCount = iCount

    End Function
    ' ============================================================================
    ' Function:  GetRollerBearingCount
    ' Description: Calculate roller bearing element count
    ' ============================================================================
    Public Function GetRollerBearingCount(ByRef RollerDiameter As Double,
                                          ByRef MeanRollerDiameter As Double) As Integer

        ' Roller counts use exactly the same angular spacing and even-count rule as balls.
        Return GetBallBearingCount(RollerDiameter, MeanRollerDiameter)

    End Function
    ' ============================================================================
    ' Function:  GetCylindricalThrustRollerCount
    ' Description: Calculate thrust roller count
    ' ============================================================================
    Public Function GetCylindricalThrustRollerCount(ByRef RollerDiameter As Double,
                                                    ByRef InsideRollerRadius As Double) As Integer
        Dim dblAngle As Double
        Dim iCount As Integer

        ' The angle uses the inner radius directly and is scaled by 2 and 1.5. Example: roller 10,
        ' inner radius 50 gives atan(0.1) × 3 = 0.2990 rad.
        dblAngle = Math.Atan((RollerDiameter / 2) / InsideRollerRadius) * 2 * 1.5
        ' CShort rounds to the nearest whole number rather than truncating; 2π / 0.2990 = 21.01
        ' becomes 21, which the next step makes 20. A zero angle, or a quotient above 32767,
        ' throws an overflow.
        iCount = CShort(2 * PI / dblAngle)

        ' Make sure count divies evently into the number of plate clips.
        If iCount Mod 2 Then

            iCount -= 1

        End If

        Return iCount

    End Function
    ' ============================================================================
    ' Function:  TurnOffSizeboxHandles
    ' Description: Turn off all sizebox handles
    ' ============================================================================
    Public Sub TurnOffSizeboxHandles(ByRef Shape As Object)

        Dim cTempNewShape As New ICAOCommon.ICShape
        Dim objSizebox As Object

        ' The raw shape is wrapped so its size box component can be looked up through ICShape.
        cTempNewShape.Shape = Shape

        objSizebox = cTempNewShape.Component(EyeShapeComponentTypes.eSizeboxComponent)

        ' Each of the three handle variables (front, side, top) is set to 1.
        objSizebox.Variable(EyeSizeboxComponentVariables.eSizeboxShowFrontHandles).Value = 1
        objSizebox.Variable(EyeSizeboxComponentVariables.eSizeboxShowSideHandles).Value = 1
        objSizebox.Variable(EyeSizeboxComponentVariables.eSizeboxShowTopHandles).Value = 1

    End Sub
    ' ============================================================================
    ' Function:  GetBallBearingBottomOffset
    ' Description: Get ball bearing bottom offset value
    ' ============================================================================
    Function GetBallBearingBottomOffset(ByRef BallDiameter As Double,
                                        ByRef BearingDiameter As Double,
                                        ByRef InsideRingOuterDiameter As Double,
                                        ByRef Thickness As Double,
                                        Optional ByRef bDoubleRow As Boolean = False) As Double

        ' The radial gap from the ball centre to the inner ring's outer surface is used to get
        ' half the chord the ball cuts at that surface. Example: ball 10, bearing 50, ring OD 46
        ' gives a gap of 2 and sqrt(25 − 4) = 4.583. A gap larger than the ball radius makes the
        ' root NaN.
        GetBallBearingBottomOffset = Math.Pow(Math.Pow(BallDiameter / 2, 2) - Math.Pow((BearingDiameter / 2) - (InsideRingOuterDiameter / 2), 2), 0.5)

        If bDoubleRow Then

            ' Two rows leave two chords across the thickness, split into three equal gaps.
            ' Example: thickness 20 gives (20 − 18.33) / 3 = 0.557.
            GetBallBearingBottomOffset = (Thickness - (GetBallBearingBottomOffset * 4)) / 3

        Else

            ' One row centres a single chord, leaving equal margins on each side. Example:
            ' thickness 20 gives (20 − 9.165) / 2 = 5.417.
            GetBallBearingBottomOffset = (Thickness - (GetBallBearingBottomOffset * 2)) / 2

        End If

    End Function
    ' ============================================================================
    ' Function:  GetBallBearingIntersection
    ' Description: Get ball bearing intersection of balls and rings
    ' ============================================================================
    Public Function GetBallBearingIntersection(ByRef BallDiameter As Double,
                                               ByRef BearingDiameter As Double,
                                               ByRef InsideRingOuterDiameter As Double) As Double

        ' This is how far the ball's inner edge reaches past the ring's outer radius. Example:
        ' ring OD 46, bearing 50, ball 10 gives 23 − (25 − 5) = 3. A negative result means the
        ' ball clears the ring.
        GetBallBearingIntersection = (InsideRingOuterDiameter / 2) - ((BearingDiameter / 2) - (BallDiameter / 2))

    End Function
    ' ============================================================================
    ' Function:  GetEllipticalRatio
    ' Description: Get data for fit elliptical curve
    ' ============================================================================
    Public Function GetEllipticalRatio(ByRef dblHeight As Double,
                                       ByRef dblLength As Double) As Double
        Dim R As Double
        Dim A As Double
        Dim B As Double
        Dim C As Double

        ' B is the radius of the circle through the apex and the two ends of an arc with height
        ' dblHeight and half-width dblLength. A zero height divides by zero.
        B = (dblLength ^ 2 + dblHeight ^ 2) / (2 * dblHeight)
        ' C is the straight distance from an arc end to its apex.
        C = (dblHeight ^ 2 + dblLength ^ 2) ^ 0.5
        A = 1
        R = -2 * B
        B = (C / 2) ^ 2
        ' This takes the smaller root of x² − 2·radius·x + (C/2)² = 0, which is the height of the
        ' same circle's arc over chord C, and divides it by C. Example: height 1, length 1 gives
        ' radius 1, C = 1.4142, root 0.2929, ratio 0.2071.
        GetEllipticalRatio = ((-R - ((R ^ 2 - 4 * A * B) ^ 0.5)) / (2 * A)) / C

    End Function
    ' ============================================================================
    ' Function:  GetEllipticalRatioFromSegmentLength
    ' Description: Calculate the ellipse to circle ratio for a given segment length
    ' ============================================================================
    Public Function GetEllipticalRatioFromSegmentLength(ByVal SegmentLength As Double,
                                                        ByVal CircleRadius As Double) As Double
        Dim dblTempDiff As Double

        ' This is the distance from the circle centre to a chord of SegmentLength. A segment
        ' longer than the diameter makes the root NaN.
        dblTempDiff = (((CircleRadius) ^ 2) - (((SegmentLength / 2) ^ 2))) ^ 0.5
        ' The arc height over the chord is divided by the chord, the same ratio as
        ' GetEllipticalRatio. Example: radius 1, segment 1.4142 gives (1 − 0.7071) / 1.4142 =
        ' 0.2071.
        GetEllipticalRatioFromSegmentLength = (CircleRadius - dblTempDiff) / SegmentLength

    End Function
    ' ============================================================================
    ' Function:  GetPointDistance
    ' Description: Get distance between points
    ' ============================================================================
    Public Function GetPointDistance(ByRef PointOne As tPoint,
                                     ByRef PointTwo As tPoint) As Double
        Dim dblX As Double
        Dim dblY As Double

        dblX = PointTwo.X - PointOne.X
        dblY = PointTwo.Y - PointOne.Y

        ' Plain Euclidean distance; the order of the two points does not matter.
        GetPointDistance = (dblX ^ 2 + dblY ^ 2) ^ 0.5

    End Function
    ' ============================================================================
    ' Function:  GetRollerDiameter
    ' Description: Get roller diameter based on bearing diameters
    ' ============================================================================
    Public Function GetRollerDiameter(ByRef BoreDiameter As Double,
                                      ByRef OutsideDiameter As Double) As Double

        ' Sixty percent of the radial ring section. Example: bore 20, outside 52 gives 16 × 0.6 =
        ' 9.6.
        GetRollerDiameter = ((OutsideDiameter - BoreDiameter) / 2) * 0.6

    End Function
    ' ============================================================================
    ' Function:  GetLineIntersectPoint
    ' Description: From two linear slope equations return the location
    '              point of intersection
    ' ============================================================================
    Public Function GetLineIntersectPoint(ByVal tLineOne As tSlopeEquation,
                                          ByVal tLineTwo As tSlopeEquation) As tPoint
        Dim dblTemp As Double
        Dim dblDivide As Double

        ' Setting M1·x + b1 = M2·x + b2 gives x = (b1 − b2) / (M2 − M1). Example: y = 2x + 1 and y
        ' = −x + 4 meet at X = −3 / −3 = 1, Y = 3. Parallel lines divide by zero, giving an
        ' infinite or NaN X.
        dblTemp = tLineOne.b - tLineTwo.b
        dblDivide = tLineTwo.M - tLineOne.M
        GetLineIntersectPoint.X = dblTemp * (1 / dblDivide)
        GetLineIntersectPoint.Y = (tLineOne.M * GetLineIntersectPoint.X) + tLineOne.b

    End Function
    ' ============================================================================
    ' Function:  GetLineEquationForTwoPoints
    ' Description: Get linear slope equation between two points
    ' ============================================================================
    Public Function GetLineEquationForTwoPoints(ByVal PointOne As tPoint,
                                                ByVal PointTwo As tPoint) As tSlopeEquation

        ' Points with equal X give an infinite or NaN slope. Example: (0,1) and (2,5) give M = 2,
        ' b = 1.
        GetLineEquationForTwoPoints.M = (PointTwo.Y - PointOne.Y) / (PointTwo.X - PointOne.X)
        GetLineEquationForTwoPoints.b = PointOne.Y + (PointOne.X * (-GetLineEquationForTwoPoints.M))

    End Function
    ' ============================================================================
    ' Function:  MovePointAlongLineByDistance
    ' Description: Move a point along the linear slope equation by a given distance
    ' ============================================================================
    Public Function MovePointAlongLineByDistance(ByVal Point As tPoint,
                                                 ByVal Line As tSlopeEquation,
                                                 ByVal Distance As Double) As tPoint
        Dim dblRoot As Double
        Dim dblX As Double
        Dim dblY As Double

        ' (1, M) is scaled to unit length, so a positive Distance always moves towards larger X
        ' and a negative one moves back. Example: M = 0.75 gives direction (0.8, 0.6), so distance
        ' 5 from (0,0) reaches (4,3).
        dblRoot = 1 / ((1 + (Line.M ^ 2)) ^ 0.5)
        dblX = dblRoot * 1
        dblY = dblRoot * Line.M

        MovePointAlongLineByDistance.X = Point.X + (Distance * dblX)
        MovePointAlongLineByDistance.Y = Point.Y + (Distance * dblY)

    End Function
    ' ============================================================================
    ' Function:  InverseEquationAboutPoint
    ' Description: Return an inversely calculated linear slope equation about
    '              the given point value
    ' ============================================================================
    Public Function InverseEquationAboutPoint(ByRef Point As tPoint,
                                              ByRef Equation As tSlopeEquation) As tSlopeEquation
        Dim tNewEquation As tSlopeEquation

        ' The negative reciprocal slope gives the perpendicular, passed through Point. Example:
        ' slope 2 at (1,3) gives M = −0.5, b = 3.5. A horizontal input line gives an infinite
        ' slope.
        tNewEquation.M = (1 / -Equation.M)
        tNewEquation.b = Point.Y + (Point.X * -tNewEquation.M)
        InverseEquationAboutPoint.M = tNewEquation.M
        InverseEquationAboutPoint.b = tNewEquation.b

    End Function
    ' ============================================================================
    ' Function:  GetEquationFromPointAndSlope
    ' Description: Return a linear slope equation based on the point and slope given
    ' ============================================================================
    Public Function GetEquationFromPointAndSlope(ByRef Point As tPoint,
                                                 ByRef Slope As Double) As tSlopeEquation

        GetEquationFromPointAndSlope.M = Slope
        GetEquationFromPointAndSlope.b = Point.Y + (Point.X * -Slope)

    End Function
    ' ============================================================================
    ' Function:  GetShortestDistanceToPointFromLine
    ' Description: Get shortest distance to point from line
    ' ============================================================================
    Public Function GetShortestDistanceToPointFromLine(ByRef Point As tPoint,
                                                       ByRef Line As tSlopeEquation) As Double
        Dim tInverseEquation As tSlopeEquation
        Dim tIntersectPoint As tPoint

        ' The foot of the perpendicular from Point is found, and its distance to Point is the
        ' shortest distance. Example: origin and y = x + 2 give the foot (−1,1) and distance
        ' 1.414. A horizontal line makes the perpendicular infinite, so the result is not finite.
        tInverseEquation = InverseEquationAboutPoint(Point, Line)
        tIntersectPoint = GetLineIntersectPoint(tInverseEquation, Line)
        GetShortestDistanceToPointFromLine = GetPointDistance(tIntersectPoint, Point)

    End Function
    ' ============================================================================
    ' Function:  MirrorPointAboutLine
    ' Description: Mirror point about a given line
    ' ============================================================================
    Public Function MirrorPointAboutLine(ByRef Point As tPoint,
                                         ByRef Line As tSlopeEquation) As tPoint
        Dim tInverseEquation As tSlopeEquation
        Dim tIntersectPoint As tPoint
        Dim dblX As Double
        Dim dblY As Double

        tInverseEquation = InverseEquationAboutPoint(Point, Line)
        tIntersectPoint = GetLineIntersectPoint(tInverseEquation, Line)
        ' The step from Point to the foot of the perpendicular is added again past the foot.
        ' Example: origin and y = x + 2 mirror to (−2,2).
        dblX = tIntersectPoint.X - Point.X : dblY = tIntersectPoint.Y - Point.Y
        MirrorPointAboutLine.X = tIntersectPoint.X + dblX
        MirrorPointAboutLine.Y = tIntersectPoint.Y + dblY

    End Function
    ' ============================================================================
    ' Subroutine:  SetShapeBehavior
    ' Description: Get Shape component add-on 
    ' ============================================================================
    Public Sub SetShapeBehavior(ByRef objShape As Object,
                                ByRef strClassID As String)
        Dim objAddOn As Object

        ' Both the behaviour component and the add-on component are reused if present, taking the
        ' first item; otherwise they are added. objAddOn is then pointed at the add-on component
        ' for the class ID.
        If objShape.Components(EyeShapeComponentTypes.eBehaviorComponent).Count = 0 Then
            objAddOn = objShape.Components(EyeShapeComponentTypes.eBehaviorComponent).Add
        Else
            objAddOn = objShape.Components(EyeShapeComponentTypes.eBehaviorComponent).Item(1)
        End If

        ' The behaviour type is set to the open-edit event action, and the next block stores
        ' strClassID on the add-on component.
        objAddOn.Variable(EyeBehaviorComponentVariables.eBehaviorComponentBehaviorTypeVariable).Value = EyeEventActions.eEventActionOpenEdit

        If objShape.Components(EyeShapeComponentTypes.eAddOnComponent).Count = 0 Then
            objAddOn = objShape.Components(EyeShapeComponentTypes.eAddOnComponent).Add
        Else
            objAddOn = objShape.Components(EyeShapeComponentTypes.eAddOnComponent).Item(1)
        End If

        objAddOn.Variable(EyeAddOnComponentVariables.eAddOnComponentClassIDVariable).Value = strClassID

    End Sub
    ' ============================================================================
    ' Subroutine:  SetNamingConvention
    ' Description: Set the naming convention for the bearing
    ' ============================================================================
    Public Sub SetNamingConvention(ByRef objAssembly As Object,
                                   ByVal dblBoreDiameter As Double,
                                   ByVal strBearingName As String)
        Dim strPartName As String

        ' Str puts a leading space before positive numbers and always uses a period as the decimal
        ' mark; Trim removes the space. Example: bore 25 and name "X" give "25X" followed by the
        ' resource text.
        strPartName = Trim(Str(dblBoreDiameter)) & strBearingName & My.Resources.IDS_SN_NAMING_CONVENTION

        objAssembly.Name = strPartName

    End Sub
    ' ============================================================================
    ' Subroutine:  CleanupObjects
    ' Description: Cleanup the object variables created and set them to nothing
    ' ============================================================================
    Public Sub CleanupObjects()
        ' Shared references and the UIHelper form fields are set to Nothing so nothing here keeps
        ' those objects alive. GC.Collect then forces an immediate collection instead of waiting
        ' for the runtime.
        objApp = Nothing
        objPage = Nothing
        objParent = Nothing
        UIHelper.objEditBearing = Nothing
        UIHelper.objEditBearingShape = Nothing
        UIHelper.objValidateField = Nothing
        GC.Collect()

    End Sub
End Module
