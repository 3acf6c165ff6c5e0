''' <summary>
''' Holds the description of a single two-dimensional curve as plain state, and exposes it to COM
''' through a fixed Guid and ProgId. Most members are simple properties that store and return a
''' value with no checks or derived results. The B-spline data is the exception: setting a count
''' property (BSplineKnots, BSplineWeights, BSplineFitPoints, BSplineControlPoints) sizes the
''' matching array, and the 1-based Get/Set methods then read or write entries within that count.
''' Callers must therefore set each count before filling its entries, and must not reset a count
''' after filling, because resizing discards the stored values.
''' </summary>
<System.Runtime.InteropServices.Guid("0A89EEB4-082B-3C61-9D3E-0F9F770D6715"), _
 System.Runtime.InteropServices.ProgId("ICAOCommon.ICCurve")> _
Public Class ICCurve
    ''' <summary>
    ''' Type code stored as given; nothing in this class reads it to choose behaviour, so every
    ''' field exists whatever its value.
    ''' </summary>
    Private lngCurveType As Integer
    Private dblStartTrim As Double
    Private dblEndTrim As Double
    Private dblXPtOnCurve As Double
    Private dblYPtOnCurve As Double
    Private dblTan1X As Double
    Private dblTan1Y As Double
    Private dblTan2X As Double
    Private dblTan2Y As Double
    Private dblCenterX As Double
    Private dblCenterY As Double
    Private dblAngleMajor As Double
    Private dblHFactor As Double
    Private dblEccentricity As Double
    Private dblMinorHeight As Double
    Private dblFilletRadius As Double
    Private dblX As Double
    Private dblY As Double

    'B_SPLINE Properties
    Private m_bBSplinePeriodic As Boolean
    Private m_bBSplineClosed As Boolean
    Private m_lBSplineDegree As Integer
    ''' <summary>
    ''' These counts are the only bounds the indexed accessors check, so they must match the arrays;
    ''' setting them through the properties keeps the two in step for counts of 1 or more.
    ''' </summary>
    Private m_lNumberOfControlPoints As Integer
    Private m_lNumberOfFitPoints As Integer
    Private m_lNumberOfWeights As Integer
    Private m_lNumberOfKnots As Integer
    ''' <summary>
    ''' Rows are point numbers from 1 to the count, and column 1 holds X while column 2 holds Y; row
    ''' 0 and column 0 are allocated but never used.
    ''' </summary>
    Private m_dControlPoints(,) As Double
    Private m_dFitPoints(,) As Double
    Private m_dWeights() As Double
    Private m_dKnots() As Double

    ''' <summary>
    ''' An out-of-range index falls through without assigning, so the function returns the Double
    ''' default of 0, which cannot be told apart from a stored knot of 0.
    ''' </summary>
    Public Function GetKnot(ByVal Index As Integer) As Double
        'Index is 1 based
        If Index >= 1 And Index <= m_lNumberOfKnots Then
            GetKnot = m_dKnots(Index)
        End If
    End Function

    ''' <summary>
    ''' Writes outside 1 to BSplineKnots are dropped without an error, so a value set before the
    ''' count is set is lost.
    ''' </summary>
    Public Sub SetKnot(ByVal Index As Integer, ByVal Knot As Double)
        'Index is 1 based
        If Index >= 1 And Index <= m_lNumberOfKnots Then
            m_dKnots(Index) = Knot
        End If
    End Sub

    ''' <summary>
    ''' Same as GetKnot: out-of-range indexes return 0 rather than raising an error.
    ''' </summary>
    Public Function GetWeight(ByVal Index As Integer) As Double
        'Index is 1 based
        If Index >= 1 And Index <= m_lNumberOfWeights Then
            GetWeight = m_dWeights(Index)
        End If
    End Function

    Public Sub SetWeight(ByVal Index As Integer, ByVal Weight As Double)
        'Index is 1 based
        If Index >= 1 And Index <= m_lNumberOfWeights Then
            m_dWeights(Index) = Weight
        End If
    End Sub

    'Just a reminder that B_SPLINE's can be closed or periodic.
    'Closed curve is a curve whose starting/ending points coincide.
    'Periodic curve requires a closed curve and is also periodic in smoothness at the closure point.
    Public Sub GetFitPoint(ByVal Index As Integer, ByRef X As Double, ByRef Y As Double)
        'Index is 1 based
        If Index >= 1 And Index <= m_lNumberOfFitPoints Then
            X = m_dFitPoints(Index, 1)
            Y = m_dFitPoints(Index, 2)
        End If
    End Sub

    Public Sub SetFitPoint(ByVal Index As Integer, ByVal X As Double, ByVal Y As Double)
        'Index is 1 based
        If Index >= 1 And Index <= m_lNumberOfFitPoints Then
            m_dFitPoints(Index, 1) = X
            m_dFitPoints(Index, 2) = Y
        End If
    End Sub

    ''' <summary>
    ''' Same rule as GetFitPoint: an invalid index leaves the caller's X and Y unchanged.
    ''' </summary>
    Public Sub GetControlPoint(ByVal Index As Integer, ByRef X As Double, ByRef Y As Double)
        'Index is 1 based
        If Index >= 1 And Index <= m_lNumberOfControlPoints Then
            X = m_dControlPoints(Index, 1)
            Y = m_dControlPoints(Index, 2)
        End If
    End Sub

    ''' <summary>
    ''' Ignored unless BSplineControlPoints has already been set to at least Index.
    ''' </summary>
    Public Sub SetControlPoint(ByVal Index As Integer, ByVal X As Double, ByVal Y As Double)
        'Index is 1 based
        If Index >= 1 And Index <= m_lNumberOfControlPoints Then
            m_dControlPoints(Index, 1) = X
            m_dControlPoints(Index, 2) = Y
        End If
    End Sub

    ''' <summary>
    ''' Setting this property resizes the array to whatever count is given.
    ''' </summary>
    Public Property BSplineKnots() As Integer
        Get
            BSplineKnots = m_lNumberOfKnots
        End Get
        Set(ByVal NumKnots As Integer)
            ' The count is stored before the size check, so 0 or a negative count is kept while
            ' the old array stays allocated. The accessors then reject every index, because no
            ' index can be at least 1 and also no greater than the count.
            m_lNumberOfKnots = NumKnots
            If m_lNumberOfKnots >= 1 Then
                ' ReDim without Preserve clears any existing knots to 0. For example, setting 4
                ' allocates slots 0 to 4, and the accessors use slots 1 to 4.
                ReDim m_dKnots(m_lNumberOfKnots)
            End If
        End Set
    End Property

    Public Property BSplineWeights() As Integer
        Get
            BSplineWeights = m_lNumberOfWeights
        End Get
        Set(ByVal NumWeights As Integer)
            m_lNumberOfWeights = NumWeights
            If m_lNumberOfWeights >= 1 Then
                ' As with knots, resizing wipes earlier weights. The weight count is independent
                ' of the control-point count and is not checked against it.
                ReDim m_dWeights(m_lNumberOfWeights)
            End If
        End Set
    End Property

    Public Property BSplineFitPoints() As Integer
        Get
            BSplineFitPoints = m_lNumberOfFitPoints
        End Get
        Set(ByVal NumPoints As Integer)
            m_lNumberOfFitPoints = NumPoints
            If m_lNumberOfFitPoints >= 1 Then
                ' Allocates rows 0 to n and columns 0 to 2. Earlier fit points are discarded.
                ReDim m_dFitPoints(m_lNumberOfFitPoints, 2)
            End If
        End Set
    End Property

    Public Property BSplineControlPoints() As Integer
        Get
            BSplineControlPoints = m_lNumberOfControlPoints
        End Get
        Set(ByVal NumPoints As Integer)
            m_lNumberOfControlPoints = NumPoints
            If m_lNumberOfControlPoints >= 1 Then
                ' Resizing clears every control point, so set this count once, before any
                ' SetControlPoint call.
                ReDim m_dControlPoints(m_lNumberOfControlPoints, 2)
            End If
        End Set
    End Property

    Public Property BSplineDegree() As Integer
        Get
            BSplineDegree = m_lBSplineDegree
        End Get
        Set(ByVal Degree As Integer)
            ' Stored without checking it against the number of control points or knots.
            m_lBSplineDegree = Degree
        End Set
    End Property

    Public Property BSplineClosed() As Boolean
        Get
            BSplineClosed = m_bBSplineClosed
        End Get
        Set(ByVal IsClosed As Boolean)
            ' Closed and periodic are independent flags here: nothing stops periodic being True
            ' while closed is False.
            m_bBSplineClosed = IsClosed
        End Set
    End Property

    Public Property BSplinePeriodic() As Boolean
        Get
            BSplinePeriodic = m_bBSplinePeriodic
        End Get
        Set(ByVal Periodic As Boolean)
            m_bBSplinePeriodic = Periodic
        End Set
    End Property

    Public Property Radius() As Double
        Get
            ' Backed by the fillet radius field; no sign or zero check is applied.
            Radius = dblFilletRadius
        End Get
        Set(ByVal rad As Double)
            dblFilletRadius = rad
        End Set
    End Property

    Public Property X() As Double
        Get
            ' This X/Y pair is stored separately from XPtOnCurve/YPtOnCurve and CenterX/CenterY;
            ' none of the three pairs updates another.
            X = dblX
        End Get
        Set(ByVal x_val As Double)
            dblX = x_val
        End Set
    End Property

    Public Property Y() As Double
        Get
            Y = dblY
        End Get
        Set(ByVal Y_val As Double)
            dblY = Y_val
        End Set
    End Property
    Public Property AngleMajor() As Double
        Get
            AngleMajor = dblAngleMajor
        End Get
        Set(ByVal major As Double)
            dblAngleMajor = major
        End Set
    End Property

    Public Property HFactor() As Double
        Get
            HFactor = dblHFactor
        End Get
        Set(ByVal h As Double)
            dblHFactor = h
        End Set
    End Property

    Public Property Eccentricity() As Double
        Get
            Eccentricity = dblEccentricity
        End Get
        Set(ByVal ecc As Double)
            dblEccentricity = ecc
        End Set
    End Property

    Public Property MinorHeight() As Double
        Get
            MinorHeight = dblMinorHeight
        End Get
        Set(ByVal Minor As Double)
            dblMinorHeight = Minor
        End Set
    End Property

    Public Property XPtOnCurve() As Double
        Get
            XPtOnCurve = dblXPtOnCurve
        End Get
        Set(ByVal x_pt As Double)
            dblXPtOnCurve = x_pt
        End Set
    End Property

    Public Property CenterX() As Double
        Get
            CenterX = dblCenterX
        End Get
        Set(ByVal cx As Double)
            dblCenterX = cx
        End Set
    End Property

    Public Property CenterY() As Double
        Get
            CenterY = dblCenterY
        End Get
        Set(ByVal cy As Double)
            dblCenterY = cy
        End Set
    End Property

    Public Property YPtOnCurve() As Double
        Get
            YPtOnCurve = dblYPtOnCurve
        End Get
        Set(ByVal y_pt As Double)
            dblYPtOnCurve = y_pt
        End Set
    End Property

    Public Property Tan1X() As Double
        Get
            Tan1X = dblTan1X
        End Get
        Set(ByVal tan1 As Double)
            dblTan1X = tan1
        End Set
    End Property

    Public Property Tan1Y() As Double
        Get
            Tan1Y = dblTan1Y
        End Get
        Set(ByVal tan1 As Double)
            dblTan1Y = tan1
        End Set
    End Property

    Public Property Tan2X() As Double
        Get
            Tan2X = dblTan2X
        End Get
        Set(ByVal tan2 As Double)
            dblTan2X = tan2
        End Set
    End Property

    Public Property Tan2Y() As Double
        Get
            Tan2Y = dblTan2Y
        End Get
        Set(ByVal tan2 As Double)
            dblTan2Y = tan2
        End Set
    End Property

    ''' <summary>
    ''' Changing the type does not clear or reset any other stored values.
    ''' </summary>
    Public Property CurveType() As Integer
        Get
            CurveType = lngCurveType
        End Get
        Set(ByVal lngType As Integer)
            lngCurveType = lngType
        End Set
    End Property

    ''' <summary>
    ''' Start and end trims are stored independently, with no ordering or range check between them.
    ''' </summary>
    Public Property StartTrim() As Double
        Get
            StartTrim = dblStartTrim
        End Get
        Set(ByVal dblTrim As Double)
            dblStartTrim = dblTrim
        End Set
    End Property

    Public Property EndTrim() As Double
        Get
            EndTrim = dblEndTrim
        End Get
        Set(ByVal dblTrim As Double)
            dblEndTrim = dblTrim
        End Set
    End Property

End Class
