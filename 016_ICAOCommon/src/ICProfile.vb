Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports DordaTra

''' <summary>
''' Holds a 2D sketch profile as a list of outlines, each a start point plus a chain of curves read
''' from or written to IronCAD path objects. Outline storage is 1-based: slot 0 of cOutlines is
''' never filled and NumberOfOutlines is the highest valid index. The ProgId and Guid are the COM
''' identity that clients bind to, so changing either breaks existing registrations.
''' </summary>
<ProgId("ICAOCommon.ICProfile"), Guid("D296B63A-834D-30C6-B5F7-519ECEE2E3F5")>
Public Class ICProfile

    ''' <summary>
    ''' Grown by one slot on each AddOutline call, so adding n outlines reallocates the array n
    ''' times. GetProfileFromPaths cuts it back to a single unused slot before it refills it.
    ''' </summary>
    Private cOutlines() As ICOutline

    ''' <summary>
    ''' Serves as both the outline count and the highest filled index of cOutlines. Every loop in
    ''' the class runs from 1 to this value, and GetOutline checks against it, so it must stay in
    ''' step with the array's upper bound.
    ''' </summary>
    Private lngNumOutlines As Integer

    ''' <summary>
    ''' Late-bound page object whose only use is as the first argument to UnitUtils.ConvertUnits in
    ''' GetVariableValue. It stays Nothing until the Page property is set.
    ''' </summary>
    Private m_objPage As Object

    ''' <summary>
    ''' Picks which variables DeparameterizeProfile fixes on each curve after the start point. All
    ''' uses the per-type slot list, while XAxis and YAxis each fix a single slot per curve.
    ''' </summary>
    Public Enum ICDeparameterizeOptions
        ICDeparameterizeAll = 0
        ICDeparameterizeXAxis = 1
        ICDeparameterizeYAxis = 2
    End Enum

    ''' <summary>
    ''' These are the first index of a path's Variable(n, curveIndex).
    ''' </summary>
    Private Const VAR_X As Short = 1
    Private Const VAR_Y As Short = 2
    Private Const VAR_C As Short = 3
    Private Const VAR_D As Short = 4
    Private Const VAR_E As Short = 5
    Private Const VAR_F As Short = 6
    Private Const VAR_G As Short = 7
    Private Const VAR_THETA As Short = 8
    ''' <summary>
    ''' The meaning of S1 depends on the curve type: trims for lines and Beziers, HFactor for arcs,
    ''' and MinorHeight for elliptic curves, as read in GetProfileFromPaths.
    ''' </summary>
    Private Const VAR_S1 As Short = 9
    Private Const VAR_S2 As Short = 10

    ''' <summary>
    ''' Used as a Case value next to EyeCurveTypes members. Because Select Case takes the first
    ''' matching Case, an earlier EyeCurveTypes member equal to 0 would be chosen ahead of this one.
    ''' </summary>
    Private Const triFillet As Short = 0
    '----------------------------------------------------------------------------------------------------
    Public Sub New()
        ' The array is left unallocated. Loops over 1 To 0 never run, so IsProfileEmpty,
        ' IsProfileCompletelyClosed and the transform methods work on a new profile without
        ' touching cOutlines.
        lngNumOutlines = 0
    End Sub

    '----------------------------------------------------------------------------------------------------
    Public Property Page() As Object
        Get
            Page = m_objPage
        End Get
        Set(ByVal RHS As Object)
            ' Must be set before GetProfileFromPaths if any elliptic curve has an
            ' expression-driven S1 variable, because GetVariableValue hands this object to the
            ' unit conversion.
            m_objPage = RHS
        End Set
    End Property
    '----------------------------------------------------------------------------------------------------
    Public ReadOnly Property IsProfileEmpty() As Boolean
        Get
            Dim lngOutlineIndex As Integer
            Dim blnHasActiveProfile As Boolean

            ' Only an outline whose Construction equals exactly 1 counts as active. A profile with
            ' no outlines, or whose outlines all hold some other Construction value, therefore
            ' reports empty. The scan stops at the first active outline.
            blnHasActiveProfile = False
            For lngOutlineIndex = 1 To lngNumOutlines
                If (cOutlines(lngOutlineIndex).Construction = 1) Then
                    blnHasActiveProfile = True
                    Exit For
                End If
            Next lngOutlineIndex

            ' The result is just the inverse of whether an active outline was found.
            If (True = blnHasActiveProfile) Then
                IsProfileEmpty = False
            Else
                IsProfileEmpty = True
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------------------
    Public ReadOnly Property IsProfileCompletelyClosed() As Boolean
        Get
            Dim lngOutlineIndex As Integer
            Dim blnClosed As Boolean

            ' Starts as True, so a profile with no outlines, or with no outline whose Construction
            ' is 1, reports closed. For example, an open outline with Construction 0 next to a
            ' closed one with Construction 1 still gives True, because open outlines are skipped
            ' unless their Construction is 1.
            blnClosed = True
            For lngOutlineIndex = 1 To lngNumOutlines
                If (cOutlines(lngOutlineIndex).Construction = 1) Then
                    If (cOutlines(lngOutlineIndex).Closed = False) Then
                        blnClosed = False
                        Exit For
                    End If
                End If
            Next lngOutlineIndex

            IsProfileCompletelyClosed = blnClosed
        End Get
    End Property
    '----------------------------------------------------------------------------------------------------
    Public ReadOnly Property NumberOfOutlines() As Integer
        Get
            NumberOfOutlines = lngNumOutlines
        End Get
    End Property
    '----------------------------------------------------------------------------------------------------
    Public Function AddOutline() As ICOutline
        ' The count is raised first so the new outline lands at index lngNumOutlines. For the
        ' first outline a plain ReDim replaces whatever array exists, including the one-slot array
        ' left by GetProfileFromPaths. Later calls use Preserve, so the third call grows the array
        ' to (3) and keeps slots 1 and 2.
        lngNumOutlines = lngNumOutlines + 1

        If (lngNumOutlines = 1) Then
            ReDim cOutlines(lngNumOutlines)
        Else
            ReDim Preserve cOutlines(lngNumOutlines)
        End If

        ' The caller receives the same object that is stored, so setting fields on the returned
        ' outline changes this profile.
        cOutlines(lngNumOutlines) = New ICOutline

        AddOutline = cOutlines(lngNumOutlines)
    End Function
    '----------------------------------------------------------------------------------------------------
    Public Function GetOutline(ByVal lngIndex As Integer) As ICOutline
        ' Only the upper bound is checked. An index above NumberOfOutlines returns Nothing rather
        ' than raising an error, so callers have to test the result.
        If (lngIndex <= lngNumOutlines) Then
            GetOutline = cOutlines(lngIndex)
        Else
            GetOutline = Nothing
        End If
    End Function

    ''' <summary>
    ''' Fixes each path's variables at their current values by assigning every Value back to itself,
    ''' which replaces any driving expression with a plain number. The start point (curve index 0)
    ''' is always fixed in both X and Y, whatever eOptions says. The option only limits which
    ''' variables are fixed on the curves that follow.
    ''' </summary>
    Public Sub DeparameterizeProfile(ByRef objPathComponents As Object, Optional ByRef eOptions As ICDeparameterizeOptions = ICDeparameterizeOptions.ICDeparameterizeAll)
        Dim lngPathIndex As Integer
        Dim lngCurveIndex As Integer
        Dim objPath As Object
        Dim objCurves As Object
        Dim a_lngVariables As IC2DArray
        Dim lngVariableValue As Double
        Dim lngNumVariables As Integer
        Dim lngIndex As Integer
        Dim lngNumPathComponents As Integer

        ' Count is read once, so the loop covers the paths present at entry. Paths are addressed
        ' 1-based through Item.
        lngNumPathComponents = objPathComponents.Count

        For lngPathIndex = 1 To lngNumPathComponents
            objPath = objPathComponents.Item(lngPathIndex)

            ' Variable(n, 0) addresses the path's start point rather than a curve, so curve
            ' variables are read at indexes 1 to Curves.Count.
            objPath.Variable(VAR_X, 0).Value = objPath.Variable(VAR_X, 0).Value
            objPath.Variable(VAR_Y, 0).Value = objPath.Variable(VAR_Y, 0).Value

            objCurves = objPath.Curves

            For lngCurveIndex = 1 To objCurves.Count
                lngVariableValue = objPath.Variable(VAR_X, lngCurveIndex).Value - objPath.Variable(VAR_X, lngCurveIndex - 1).Value
                lngVariableValue = objPath.Variable(VAR_Y, lngCurveIndex).Value - objPath.Variable(VAR_Y, lngCurveIndex - 1).Value

                ' A new list is built for each curve as an n x 1 column of Variable slot numbers.
                ' If the curve's Type matches none of the cases, the list keeps whatever shape New
                ' gives it, and the All option then loops over that Rows count.
                a_lngVariables = New IC2DArray

                ' Each list names the Variable slots that carry data for that curve type, and it
                ' has to match the slots GetProfileFromPaths reads. For example, a fillet uses X,
                ' Y, C, E and F but not D.
                Select Case objCurves.Item(lngCurveIndex).Type
                    Case EyeCurveTypes.koLineCurve
                        'X,Y,S1,S2
                        With a_lngVariables
                            ' The row count equals the number of slots listed for the type, and
                            ' column 1 holds the slot number.
                            .SetDimensions(4, 1, False)
                            .SetValue(1, 1, VAR_X)
                            .SetValue(2, 1, VAR_Y)
                            .SetValue(3, 1, VAR_S1)
                            .SetValue(4, 1, VAR_S2)
                        End With
                    Case EyeCurveTypes.koBezierCurve
                        'X,Y,C,D,E,F,S1,S2
                        With a_lngVariables
                            .SetDimensions(8, 1, False)
                            .SetValue(1, 1, VAR_X)
                            .SetValue(2, 1, VAR_Y)
                            .SetValue(3, 1, VAR_C)
                            .SetValue(4, 1, VAR_D)
                            .SetValue(5, 1, VAR_E)
                            .SetValue(6, 1, VAR_F)
                            .SetValue(7, 1, VAR_S1)
                            .SetValue(8, 1, VAR_S2)
                        End With
                    Case EyeCurveTypes.koRadialCurve
                        'X,Y,C,D,Theta,S1,S2
                        With a_lngVariables
                            .SetDimensions(7, 1, False)
                            .SetValue(1, 1, VAR_X)
                            .SetValue(2, 1, VAR_Y)
                            .SetValue(3, 1, VAR_C)
                            .SetValue(4, 1, VAR_D)
                            .SetValue(5, 1, VAR_THETA)
                            .SetValue(6, 1, VAR_S1)
                            .SetValue(7, 1, VAR_S2)
                        End With
                    ' The elliptic list matches the five slots GetProfileFromPaths reads for
                    ' ellipses: centre X and Y, the point on the curve in C and D, and MinorHeight
                    ' in S1.
                    Case EyeCurveTypes.koEllipticCurve
                        'X,Y,C,D,S1
                        With a_lngVariables
                            .SetDimensions(5, 1, False)
                            .SetValue(1, 1, VAR_X)
                            .SetValue(2, 1, VAR_Y)
                            .SetValue(3, 1, VAR_C)
                            .SetValue(4, 1, VAR_D)
                            .SetValue(5, 1, VAR_S1)
                        End With
                    ' B-spline control points, fit points, knots and weights are read through the
                    ' curve object rather than Variable slots, so only X and Y are fixed here.
                    Case EyeCurveTypes.koBSplineCurve
                        'X,Y
                        With a_lngVariables
                            .SetDimensions(2, 1, False)
                            .SetValue(1, 1, VAR_X)
                            .SetValue(2, 1, VAR_Y)
                        End With
                    ' triFillet is 0, so this case matches curves whose Type is 0.
                    Case triFillet
                        'X,Y,C,E,F
                        With a_lngVariables
                            .SetDimensions(5, 1, False)
                            .SetValue(1, 1, VAR_X)
                            .SetValue(2, 1, VAR_Y)
                            .SetValue(3, 1, VAR_C)
                            .SetValue(4, 1, VAR_E)
                            .SetValue(5, 1, VAR_F)
                        End With
                End Select

                Select Case eOptions
                    Case ICDeparameterizeOptions.ICDeparameterizeAll
                        ' Each row's slot number is converted with CInt and used as the first
                        ' index of Variable for this curve. For example, a line under the All
                        ' option fixes Variable(1, i), Variable(2, i), Variable(9, i) and
                        ' Variable(10, i).
                        lngNumVariables = a_lngVariables.Rows

                        For lngIndex = 1 To lngNumVariables
                            With objPath.Variable(CInt(a_lngVariables.GetValue(lngIndex, 1)), lngCurveIndex)
                                ' The With block looks up the Variable once per slot, then writes
                                ' its current Value back to it.
                                lngVariableValue = .Value
                                .Value = lngVariableValue
                            End With
                        Next lngIndex

                    Case ICDeparameterizeOptions.ICDeparameterizeXAxis
                        ' Only X is fixed on each curve, so C through S2 keep any driving
                        ' expressions. The start point was already fixed in both X and Y above.
                        objPath.Variable(VAR_X, lngCurveIndex).Value = objPath.Variable(VAR_X, lngCurveIndex).Value

                    Case ICDeparameterizeOptions.ICDeparameterizeYAxis
                        objPath.Variable(VAR_Y, lngCurveIndex).Value = objPath.Variable(VAR_Y, lngCurveIndex).Value

                End Select

                ' The list is released before the next curve builds its own.
                a_lngVariables = Nothing
            Next lngCurveIndex
        Next lngPathIndex
    End Sub

    '----------------------------------------------------------------------------------------------------
    Public Function GetProfileFromPaths( _
      ByRef objPathComponents As Object) As ICProfile
        Dim lngPathIndex As Integer
        Dim objPath As Object
        Dim objPathCurve As Object
        Dim objOutline As ICOutline
        Dim lngCurveIndex As Integer
        Dim lngCurveType As Integer
        Dim objCurve As ICCurve
        Dim lngControlPointIndex As Integer
        Dim lngNumControlPoints As Integer
        Dim lngNumFitPoints As Integer
        Dim fltX As Double
        Dim fltY As Double

        ' Discards any outlines already held, so the profile ends up mirroring only the given
        ' paths. AddOutline then reallocates the array when the count reaches 1.
        lngNumOutlines = 0
        ReDim cOutlines(0)

        For lngPathIndex = 1 To objPathComponents.Count
            objPath = objPathComponents.Item(lngPathIndex)
            ' One outline is added per path, in path order, so outline i matches path i.
            ' SetProfileData later writes outlines back in this same index order.
            objOutline = AddOutline()

            ' Keeps a reference to the source path on the outline. CopyProfile does not carry this
            ' reference over.
            objOutline.PathComponent = objPath
            objOutline.Closed = CBool(objPath.Closed)
            ' Construction is copied as given. IsProfileEmpty and IsProfileCompletelyClosed later
            ' compare it against 1.
            objOutline.Construction = objPath.Construction

            objOutline.StartPointX = objPath.Variable(VAR_X, 0).Value
            objOutline.StartPointY = objPath.Variable(VAR_Y, 0).Value

            For lngCurveIndex = 1 To objPath.Curves.Count
                objPathCurve = objPath.Curves.Item(lngCurveIndex)
                lngCurveType = objPathCurve.Type
                ' AddCurve receives the raw path Type, so the curve's CurveType matches the
                ' source. A type that matches no case below gets a curve whose other fields are
                ' never set.
                objCurve = objOutline.AddCurve(lngCurveType)

                Select Case lngCurveType
                    Case EyeCurveTypes.koLineCurve
                        objCurve.X = objPath.Variable(VAR_X, lngCurveIndex).Value
                        objCurve.Y = objPath.Variable(VAR_Y, lngCurveIndex).Value
                        objCurve.StartTrim = objPath.Variable(VAR_S1, lngCurveIndex).Value
                        objCurve.EndTrim = objPath.Variable(VAR_S2, lngCurveIndex).Value
                    Case EyeCurveTypes.koBezierCurve
                        ' C and D hold the first tangent and E and F the second. SetProfileData
                        ' passes them to AddSplineTo in that same order.
                        objCurve.X = objPath.Variable(VAR_X, lngCurveIndex).Value
                        objCurve.Y = objPath.Variable(VAR_Y, lngCurveIndex).Value
                        objCurve.Tan1X = objPath.Variable(VAR_C, lngCurveIndex).Value
                        objCurve.Tan1Y = objPath.Variable(VAR_D, lngCurveIndex).Value
                        objCurve.Tan2X = objPath.Variable(VAR_E, lngCurveIndex).Value
                        objCurve.Tan2Y = objPath.Variable(VAR_F, lngCurveIndex).Value
                        objCurve.StartTrim = objPath.Variable(VAR_S1, lngCurveIndex).Value
                        objCurve.EndTrim = objPath.Variable(VAR_S2, lngCurveIndex).Value
                    ' For arcs the C and D slots hold the trims, S1 holds HFactor and S2 holds
                    ' Eccentricity. This mapping differs from lines and Beziers, where S1/S2 are
                    ' the trims.
                    Case EyeCurveTypes.koRadialCurve
                        objCurve.X = objPath.Variable(VAR_X, lngCurveIndex).Value
                        objCurve.Y = objPath.Variable(VAR_Y, lngCurveIndex).Value
                        objCurve.StartTrim = objPath.Variable(VAR_C, lngCurveIndex).Value
                        objCurve.EndTrim = objPath.Variable(VAR_D, lngCurveIndex).Value
                        objCurve.AngleMajor = objPath.Variable(VAR_THETA, lngCurveIndex).Value
                        objCurve.HFactor = objPath.Variable(VAR_S1, lngCurveIndex).Value
                        objCurve.Eccentricity = objPath.Variable(VAR_S2, lngCurveIndex).Value
                    Case EyeCurveTypes.koEllipticCurve
                        ' For ellipses the X and Y slots give the centre, not an end point. This
                        ' is why ShiftProfileData and MirrorProfileAboutAxis move both CenterX/Y
                        ' and X/Y on every curve.
                        objCurve.CenterX = objPath.Variable(VAR_X, lngCurveIndex).Value
                        objCurve.CenterY = objPath.Variable(VAR_Y, lngCurveIndex).Value
                        objCurve.XPtOnCurve = objPath.Variable(VAR_C, lngCurveIndex).Value
                        objCurve.YPtOnCurve = objPath.Variable(VAR_D, lngCurveIndex).Value
                        ' MinorHeight alone goes through GetVariableValue, which converts an
                        ' expression-driven value to page units. For that conversion Page must be
                        ' set before this call.
                        objCurve.MinorHeight = GetVariableValue(objPath, VAR_S1, lngCurveIndex)
                    Case EyeCurveTypes.koBSplineCurve
                        objCurve.X = objPath.Variable(VAR_X, lngCurveIndex).Value
                        objCurve.Y = objPath.Variable(VAR_Y, lngCurveIndex).Value
                        objCurve.BSplineClosed = CBool(objPathCurve.Closed)
                        objCurve.BSplinePeriodic = CBool(objPathCurve.Periodic)
                        ' The counts are stored before the copy loops below, because each loop is
                        ' bounded by the count held on objCurve.
                        objCurve.BSplineDegree = CInt(objPathCurve.Degree)
                        objCurve.BSplineControlPoints = CInt(objPathCurve.ControlPoints)
                        objCurve.BSplineFitPoints = CInt(objPathCurve.FitPoints)
                        objCurve.BSplineKnots = CInt(objPathCurve.Knots)
                        objCurve.BSplineWeights = CInt(objPathCurve.Weights)

                        lngNumControlPoints = objCurve.BSplineControlPoints
                        For lngControlPointIndex = 1 To lngNumControlPoints
                            ' Coordinates come back through the two ByRef variables, which are
                            ' reused for every control point and fit point.
                            objPathCurve.GetControlPoint(lngControlPointIndex, fltX, fltY)
                            objCurve.SetControlPoint(lngControlPointIndex, fltX, fltY)
                        Next lngControlPointIndex

                        lngNumFitPoints = objCurve.BSplineFitPoints
                        For lngControlPointIndex = 1 To lngNumFitPoints
                            objPathCurve.GetFitPoint(lngControlPointIndex, fltX, fltY)
                            objCurve.SetFitPoint(lngControlPointIndex, fltX, fltY)
                        Next lngControlPointIndex

                        ' Knots and weights are single values per 1-based index, moved one at a
                        ' time through Get and Set calls.
                        For lngControlPointIndex = 1 To objCurve.BSplineKnots
                            objCurve.SetKnot(lngControlPointIndex, objPathCurve.GetKnot(lngControlPointIndex))
                        Next lngControlPointIndex

                        For lngControlPointIndex = 1 To objCurve.BSplineWeights
                            objCurve.SetWeight(lngControlPointIndex, objPathCurve.GetWeight(lngControlPointIndex))
                        Next lngControlPointIndex
                    Case triFillet
                        objCurve.X = objPath.Variable(VAR_X, lngCurveIndex).Value
                        objCurve.Y = objPath.Variable(VAR_Y, lngCurveIndex).Value
                        ' For a fillet, C holds the radius and E and F the centre. SetProfileData
                        ' passes only Radius on, through AddFilletAt.
                        objCurve.Radius = objPath.Variable(VAR_C, lngCurveIndex).Value
                        objCurve.CenterX = objPath.Variable(VAR_E, lngCurveIndex).Value
                        objCurve.CenterY = objPath.Variable(VAR_F, lngCurveIndex).Value
                End Select
            Next lngCurveIndex
        Next lngPathIndex

        ' Returns this same instance, filled in, not a new profile.
        Return Me
    End Function

    '----------------------------------------------------------------------------------------------------
    Public Sub SetProfileData(ByRef objPathComponents As Object)
        Dim lngOutlineIndex As Integer
        Dim lngCurveIndex As Integer
        Dim objOutline As ICOutline
        Dim objCurve As ICCurve
        Dim objPath As Object
        Dim lngSideNumber As Integer
        Dim lngFilletIndex As Integer
        Dim dblRadius As Double
        Dim a_dblFillets(,) As Double
        Dim a_dblControlPoints(,) As Double
        Dim a_dblWeights() As Double
        Dim a_dblKnots() As Double
        Dim lngIndex As Integer
        Dim lngControlPoint As Integer
        Dim dblX As Double
        Dim dblY As Double
        Dim objBSpline As Object

        ' Each outline is appended as a new path through Add, so any paths already in the
        ' collection are left in place. Start point, segments, flags and then fillets are applied
        ' in that order.
        For lngOutlineIndex = 1 To lngNumOutlines
            objOutline = cOutlines(lngOutlineIndex)
            objPath = objPathComponents.Add
            objPath.SetStartPoint(objOutline.StartPointX, objOutline.StartPointY)

            ' Fillets are kept in a 2 x n array with the fillet number in the last dimension,
            ' because ReDim Preserve can only grow the last dimension. Row 1 holds the side number
            ' and row 2 holds the radius; column 0 is unused.
            ReDim a_dblFillets(2, 1)
            lngFilletIndex = 0

            ' The curve index counts fillets too, so a fillet's recorded side number is its
            ' position among all curves in the outline. For curves line, line, fillet, line, the
            ' fillet is recorded with side 3.
            For lngCurveIndex = 1 To objOutline.NumberOfCurves
                objCurve = objOutline.GetCurve(lngCurveIndex)

                Select Case objCurve.CurveType
                    Case EyeCurveTypes.koLineCurve
                        objPath.AddLineTo(objCurve.X, objCurve.Y)
                    Case EyeCurveTypes.koRadialCurve
                        ' Only the end point and HFactor reach AddArcTo. The arc's trims,
                        ' AngleMajor and Eccentricity are not passed.
                        objPath.AddArcTo(objCurve.X, objCurve.Y, objCurve.HFactor)
                    Case EyeCurveTypes.koEllipticCurve
                        ' A MinorHeight of -1 marks a circle. Its radius is the length of
                        ' (XPtOnCurve, YPtOnCurve), so for example (3, 4) gives 5.
                        If (objCurve.MinorHeight = -1) Then
                            'Find the radius
                            dblRadius = ((objCurve.XPtOnCurve ^ 2) + (objCurve.YPtOnCurve ^ 2)) ^ 0.5
                            objPath.AddEllipse(objCurve.CenterX, objCurve.CenterY, dblRadius)
                        Else
                            ' Passes the centre, the minor height and the point on the curve. The
                            ' circle branch above passes only the centre and the derived radius.
                            objPath.AddEllipse(objCurve.CenterX, objCurve.CenterY, objCurve.MinorHeight, objCurve.XPtOnCurve, objCurve.YPtOnCurve)
                        End If
                    Case EyeCurveTypes.koBezierCurve
                        ' Passes the end point, then the first and second tangents. Bezier trims
                        ' are not passed.
                        objPath.AddSplineTo(objCurve.X, objCurve.Y, objCurve.Tan1X, objCurve.Tan1Y, objCurve.Tan2X, objCurve.Tan2Y)
                    Case EyeCurveTypes.koBSplineCurve
                        objBSpline = objPath.AddBSplineTo(objCurve.X, objCurve.Y)
                        ' Control points go into a 0-based row per point, with X in column 1 and Y
                        ' in column 2. Column 0 stays zero. Weights and knots are likewise moved
                        ' from ICCurve's 1-based indexes to 0-based arrays.
                        ReDim a_dblControlPoints(0 To (objCurve.BSplineControlPoints - 1), 2)
                        ' Row r holds ICCurve point r + 1. For example, with 4 control points,
                        ' rows 0 to 3 are filled and ICCurve point 1 goes to row 0. A count of 0
                        ' gives an empty first dimension, and the loop does not run.
                        For lngControlPoint = 0 To objCurve.BSplineControlPoints - 1
                            objCurve.GetControlPoint(lngControlPoint + 1, dblX, dblY)
                            a_dblControlPoints(lngControlPoint, 1) = dblX
                            a_dblControlPoints(lngControlPoint, 2) = dblY
                        Next

                        ReDim a_dblWeights(0 To (objCurve.BSplineWeights - 1))

                        For lngControlPoint = 0 To objCurve.BSplineWeights - 1
                            a_dblWeights(lngControlPoint) = objCurve.GetWeight(lngControlPoint + 1)
                        Next

                        ReDim a_dblKnots(0 To (objCurve.BSplineKnots - 1))
                        For lngControlPoint = 0 To objCurve.BSplineKnots - 1
                            a_dblKnots(lngControlPoint) = objCurve.GetKnot(lngControlPoint + 1)
                        Next

                        ' Called only after the control point, weight and knot arrays are all
                        ' filled.
                        objBSpline.SetDefinition(objCurve.BSplineDegree, objCurve.BSplinePeriodic, objCurve.BSplineClosed, a_dblControlPoints, a_dblWeights, a_dblKnots)
                    ' A fillet adds no segment here. Its side number is its own curve index in the
                    ' outline, and it is applied only after every segment has been added.
                    Case triFillet
                        ' The count is raised before the array grows, so fillet k is stored in
                        ' column k. The first fillet still runs ReDim Preserve, even though the
                        ' starting (2, 1) size already fits it.
                        lngFilletIndex = lngFilletIndex + 1
                        ReDim Preserve a_dblFillets(2, lngFilletIndex)
                        a_dblFillets(1, lngFilletIndex) = lngCurveIndex
                        a_dblFillets(2, lngFilletIndex) = objCurve.Radius
                End Select
            Next lngCurveIndex

            ' Construction and Closed are set before the fillets are added, so a fillet at the
            ' last side is placed on the finished, closed path.
            objPath.Construction = objOutline.Construction
            objPath.Closed = objOutline.Closed

            ' Fillets are applied in the order they were recorded, which is ascending curve index.
            For lngIndex = 1 To lngFilletIndex
                lngSideNumber = CInt(a_dblFillets(1, lngIndex))
                dblRadius = a_dblFillets(2, lngIndex)
                objPath.AddFilletAt(lngSideNumber, dblRadius)
            Next lngIndex
        Next lngOutlineIndex
    End Sub

    '----------------------------------------------------------------------------------------------------
    Public Sub ShiftProfileData(ByVal dblAngle As Double, ByVal dblDistance As Double)
        Dim lngOutlineIndex As Integer
        Dim lngCurveIndex As Integer
        Dim objOutline As ICOutline
        Dim objCurve As ICCurve
        Dim dblShiftX As Double
        Dim dblShiftY As Double
        Dim lngControlPointIndex As Integer
        Dim dblX As Double
        Dim dblY As Double

        ' Converts the angle from degrees to radians, then splits the distance into X and Y parts.
        ' Angle 0 with distance 10 gives a shift of (10, 0). Angle 90 gives about (0, 10).
        dblShiftX = dblDistance * Math.Cos(dblAngle * (3.14159265358979 / 180))
        dblShiftY = dblDistance * Math.Sin(dblAngle * (3.14159265358979 / 180))

        For lngOutlineIndex = 1 To lngNumOutlines
            objOutline = cOutlines(lngOutlineIndex)

            ' The start point moves by the same offset as the curves, so each outline moves
            ' without changing shape.
            objOutline.StartPointX = objOutline.StartPointX + dblShiftX
            objOutline.StartPointY = objOutline.StartPointY + dblShiftY

            For lngCurveIndex = 1 To objOutline.NumberOfCurves
                objCurve = objOutline.GetCurve(lngCurveIndex)

                ' CenterX/Y and X/Y are shifted for every curve whatever its type. Tangents,
                ' trims, XPtOnCurve/YPtOnCurve, radius and B-spline weights and knots are left
                ' unchanged.
                objCurve.CenterX = objCurve.CenterX + dblShiftX
                objCurve.X = objCurve.X + dblShiftX

                objCurve.CenterY = objCurve.CenterY + dblShiftY
                objCurve.Y = objCurve.Y + dblShiftY

                ' B-spline control points and fit points are stored apart from X and Y, so each
                ' one is moved on its own. Knots and weights have no position and are left as they
                ' are.
                If (objCurve.CurveType = EyeCurveTypes.koBSplineCurve) Then
                    For lngControlPointIndex = 1 To objCurve.BSplineControlPoints
                        objCurve.GetControlPoint(lngControlPointIndex, dblX, dblY)
                        objCurve.SetControlPoint(lngControlPointIndex, dblX + dblShiftX, dblY + dblShiftY)
                    Next lngControlPointIndex

                    For lngControlPointIndex = 1 To objCurve.BSplineFitPoints
                        objCurve.GetFitPoint(lngControlPointIndex, dblX, dblY)
                        objCurve.SetFitPoint(lngControlPointIndex, dblX + dblShiftX, dblY + dblShiftY)
                    Next lngControlPointIndex
                End If
            Next lngCurveIndex
        Next lngOutlineIndex
    End Sub

    '----------------------------------------------------------------------------------------------------
    Public Sub MirrorProfileAboutAxis(ByVal lngAxis As Integer)
        Dim lngOutlineIndex As Integer
        Dim lngCurveIndex As Integer
        Dim objOutline As ICOutline
        Dim objCurve As ICCurve
        Dim dblX As Double
        Dim dblY As Double
        Dim lngControlPointIndex As Integer

        ' kxAxis negates Y values and kyAxis negates X values. Any other lngAxis value leaves
        ' every coordinate alone, but HFactor is still negated below.
        For lngOutlineIndex = 1 To lngNumOutlines
            objOutline = cOutlines(lngOutlineIndex)

            Select Case lngAxis
                Case EyeAxisTypes.kxAxis
                    objOutline.StartPointY = -objOutline.StartPointY
                Case EyeAxisTypes.kyAxis
                    objOutline.StartPointX = -objOutline.StartPointX
            End Select

            For lngCurveIndex = 1 To objOutline.NumberOfCurves
                objCurve = objOutline.GetCurve(lngCurveIndex)

                ' HFactor is negated for either axis, because a reflection reverses the turning
                ' sense of an arc.
                objCurve.HFactor = -objCurve.HFactor

                Select Case lngAxis
                    Case EyeAxisTypes.kxAxis
                        ' Every Y-type field is negated whatever the curve type, including fields
                        ' that type does not use.
                        objCurve.CenterY = -objCurve.CenterY
                        objCurve.Tan1Y = -objCurve.Tan1Y
                        objCurve.Tan2Y = -objCurve.Tan2Y
                        objCurve.Y = -objCurve.Y
                        ' Trims, Radius, MinorHeight, AngleMajor and Eccentricity are not changed
                        ' by either axis. B-spline knots and weights are not changed either.
                        objCurve.YPtOnCurve = -objCurve.YPtOnCurve
                    Case EyeAxisTypes.kyAxis
                        objCurve.CenterX = -objCurve.CenterX
                        objCurve.Tan1X = -objCurve.Tan1X
                        objCurve.Tan2X = -objCurve.Tan2X
                        objCurve.X = -objCurve.X
                        objCurve.XPtOnCurve = -objCurve.XPtOnCurve
                End Select

                If (objCurve.CurveType = EyeCurveTypes.koBSplineCurve) Then
                    For lngControlPointIndex = 1 To objCurve.BSplineControlPoints
                        objCurve.GetControlPoint(lngControlPointIndex, dblX, dblY)
                        Select Case lngAxis
                            Case EyeAxisTypes.kxAxis
                                objCurve.SetControlPoint(lngControlPointIndex, dblX, -dblY)
                            Case EyeAxisTypes.kyAxis
                                objCurve.SetControlPoint(lngControlPointIndex, -dblX, dblY)
                        End Select
                    Next lngControlPointIndex

                    For lngControlPointIndex = 1 To objCurve.BSplineFitPoints
                        objCurve.GetFitPoint(lngControlPointIndex, dblX, dblY)
                        Select Case lngAxis
                            Case EyeAxisTypes.kxAxis
                                objCurve.SetFitPoint(lngControlPointIndex, dblX, -dblY)
                            Case EyeAxisTypes.kyAxis
                                objCurve.SetFitPoint(lngControlPointIndex, -dblX, dblY)
                        End Select
                    Next lngControlPointIndex
                End If
            Next lngCurveIndex
        Next lngOutlineIndex
    End Sub

    '----------------------------------------------------------------------------------------------------
    Public Sub CopyProfile(ByRef cProfile As ICProfile)
        ' Appends cProfile's outlines after any this profile already holds, since nothing is
        ' cleared first. The loop limit is read once, so passing this same profile doubles its
        ' outlines.
        Dim lngOutlineIndex As Integer
        Dim lngCurveIndex As Integer
        Dim objNewOutline As ICOutline
        Dim objNewCurve As ICCurve
        Dim objOutline As ICOutline
        Dim objCurve As ICCurve
        Dim lngControlPointIndex As Integer
        Dim dblX As Double
        Dim dblY As Double

        For lngOutlineIndex = 1 To cProfile.NumberOfOutlines
            objOutline = cProfile.GetOutline(lngOutlineIndex)
            ' The new outline's Closed, Construction and start point are set only after its curves
            ' are copied. PathComponent is not copied.
            objNewOutline = AddOutline()

            For lngCurveIndex = 1 To objOutline.NumberOfCurves
                objCurve = objOutline.GetCurve(lngCurveIndex)
                ' The new curve is created with the source type, and then every scalar field is
                ' copied whatever that type is.
                objNewCurve = objNewOutline.AddCurve(objCurve.CurveType)
                objNewCurve.AngleMajor = objCurve.AngleMajor
                objNewCurve.CenterX = objCurve.CenterX
                objNewCurve.CenterY = objCurve.CenterY
                objNewCurve.Eccentricity = objCurve.Eccentricity
                objNewCurve.EndTrim = objCurve.EndTrim
                objNewCurve.HFactor = objCurve.HFactor
                objNewCurve.MinorHeight = objCurve.MinorHeight
                objNewCurve.Radius = objCurve.Radius
                objNewCurve.StartTrim = objCurve.StartTrim
                objNewCurve.Tan1X = objCurve.Tan1X
                objNewCurve.Tan1Y = objCurve.Tan1Y
                objNewCurve.Tan2X = objCurve.Tan2X
                objNewCurve.Tan2Y = objCurve.Tan2Y
                objNewCurve.X = objCurve.X
                objNewCurve.XPtOnCurve = objCurve.XPtOnCurve
                objNewCurve.Y = objCurve.Y
                objNewCurve.YPtOnCurve = objCurve.YPtOnCurve

                If (objCurve.CurveType = EyeCurveTypes.koBSplineCurve) Then
                    objNewCurve.BSplineClosed = objCurve.BSplineClosed
                    objNewCurve.BSplinePeriodic = objCurve.BSplinePeriodic
                    objNewCurve.BSplineDegree = objCurve.BSplineDegree

                    ' Each B-spline count is assigned before its Set loop, and that loop runs up
                    ' to the count just assigned.
                    objNewCurve.BSplineControlPoints = objCurve.BSplineControlPoints
                    For lngControlPointIndex = 1 To objNewCurve.BSplineControlPoints
                        objCurve.GetControlPoint(lngControlPointIndex, dblX, dblY)
                        objNewCurve.SetControlPoint(lngControlPointIndex, dblX, dblY)
                    Next lngControlPointIndex

                    objNewCurve.BSplineFitPoints = objCurve.BSplineFitPoints
                    For lngControlPointIndex = 1 To objNewCurve.BSplineFitPoints
                        objCurve.GetFitPoint(lngControlPointIndex, dblX, dblY)
                        objNewCurve.SetFitPoint(lngControlPointIndex, dblX, dblY)
                    Next lngControlPointIndex

                    objNewCurve.BSplineKnots = objCurve.BSplineKnots
                    For lngControlPointIndex = 1 To objNewCurve.BSplineKnots
                        objNewCurve.SetKnot(lngControlPointIndex, objCurve.GetKnot(lngControlPointIndex))
                    Next lngControlPointIndex

                    objNewCurve.BSplineWeights = objCurve.BSplineWeights
                    For lngControlPointIndex = 1 To objNewCurve.BSplineWeights
                        objNewCurve.SetWeight(lngControlPointIndex, objCurve.GetWeight(lngControlPointIndex))
                    Next lngControlPointIndex
                End If
            Next lngCurveIndex

            objNewOutline.Closed = objOutline.Closed
            objNewOutline.Construction = objOutline.Construction
            objNewOutline.StartPointX = objOutline.StartPointX
            objNewOutline.StartPointY = objOutline.StartPointY
        Next lngOutlineIndex

        ' Releases the last outline and curve references held by the loop variables.
        objNewOutline = Nothing
        objOutline = Nothing
        objNewCurve = Nothing
        objCurve = Nothing
    End Sub

    '----------------------------------------------------------------------------------------------------
    Private Function GetVariableValue(ByRef objVariable As Object, ByVal lngIndex1 As Integer, ByVal lngIndex2 As Integer) As Double
        ' A new UnitUtils instance is created on each call.
        Dim gobjUnitUtils As New UnitUtils

        With objVariable.Variable(lngIndex1, lngIndex2)
            ' If the variable has no Expression text, its Value is returned as it is. Otherwise
            ' the Value is converted from the system length units to page units, using m_objPage,
            ' which is Nothing until Page is set.
            If (Len(.Expression) = 0) Then
                GetVariableValue = objVariable.Variable(lngIndex1, lngIndex2).Value
            Else
                GetVariableValue = objVariable.Variable(lngIndex1, lngIndex2).Value
                GetVariableValue = gobjUnitUtils.ConvertUnits( _
                      m_objPage, _
                      GetVariableValue, UnitUtils.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, UnitUtils.ICUnit.UNIT_PAGEUNITS)
            End If
        End With

        gobjUnitUtils = Nothing
    End Function

End Class
