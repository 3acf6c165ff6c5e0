' Computes points on the involute of a circle, x = r(cos t + t sin t), y = r(sin t − t cos t), and
' turns them into a host B-spline or an IC2DArray. Callers set CircleRadius, Points, StartAngle,
' CounterClockwise and the two public angle fields, then call CalculatePointsThroughAngle, which
' fills the 1-based m_dPts array. DrawInvolute, GetInvolutePoints and GetCalculatedPointFromIndex
' only read that array, so they must come after it. The height helpers convert a distance beyond
' the circle into the involute parameter and related angles without touching m_dPts.
Imports System.Runtime.InteropServices

<Guid("E8FF1087-40BE-3DEF-A976-BD105355459D"), ProgId("ICAOCommon.ICInvoluteCurve")> _
Public Class ICInvoluteCurve

#Region "   Constants"
    ''' <summary>
    ''' Used instead of an exact 0 so a zero X never divides by zero; it is also the default of the
    ''' two public angles.
    ''' </summary>
    Const ZERO As Double = 0.0000000000000001
    Const INVOLUTE_PI As Double = 3.14159265358979

    ''' <summary>
    ''' PT_ indexes the columns of m_dPts and the fit-point arrays, VEC_ indexes ICVector4d.Item and
    ''' the Dbl array, and AXIS_Z is passed to Rotate.
    ''' </summary>
    Const PT_X As Short = 1
    Const PT_Y As Short = 2
    Const VEC_PT_X As Short = 0
    Const VEC_PT_Y As Short = 1
    Const AXIS_Z As Short = 3
#End Region

#Region "   Member Variables"
    Private m_dCircleRadius As Double = 1
    Private m_dStartAngle As Double = 0
    Private m_bCounterClockwise As Boolean = True

    ''' <summary>
    ''' Number of sampled points; must be at least 2, because CalculatePointsThroughAngle divides
    ''' the angle by Points - 1.
    ''' </summary>
    Private m_lPoints As Integer = 3
    Private m_dPts(,) As Double
#End Region

#Region "   Exposed Variables"
    ''' <summary>
    ''' Angles in radians; every computed point is turned by -(landAngle/2 + involuteAngle) after
    ''' the start-angle rotation.
    ''' </summary>
    Public m_dInvolutelandAngle As Double = ZERO
    Public m_dInvoluteAngle As Double = ZERO
#End Region

#Region "   Exposed Properties"
    Public Property Points() As Integer
        Get
            Return m_lPoints
        End Get
        Set(ByVal Value As Integer)
            m_lPoints = Value
        End Set
    End Property

    Public Property CounterClockwise() As Boolean
        Get
            Return m_bCounterClockwise
        End Get
        Set(ByVal Value As Boolean)
            m_bCounterClockwise = Value
        End Set
    End Property

    Public Property StartAngle() As Double
        Get
            Return m_dStartAngle
        End Get
        Set(ByVal Value As Double)
            m_dStartAngle = Value
        End Set
    End Property

    Public Property CircleRadius() As Double
        Get
            Return m_dCircleRadius
        End Get
        Set(ByVal Value As Double)
            m_dCircleRadius = Value
        End Set
    End Property
#End Region

#Region "   Private Methods"
    ''' <summary>
    ''' Atan of Y/X gives values only between -π/2 and π/2; an X of 0 is replaced by ZERO so the
    ''' division is defined.
    ''' </summary>
    Private Function GetPtAngle(ByVal X As Double, ByVal Y As Double) As Double
        If (X = 0) Then X = ZERO
        GetPtAngle = Math.Atan((Y / X))
    End Function
#End Region

#Region "   Internal Methods"
    ''' <summary>
    ''' Involute of a circle of radius m_dCircleRadius at unrolling angle Angle in radians; at Angle
    ''' 0 the point is (r, 0) on the circle.
    ''' </summary>
    Sub GetPointFromAngle(ByVal [Angle] As Double, ByRef X As Double, ByRef Y As Double)
        X = (m_dCircleRadius * (Math.Cos([Angle]) + ([Angle] * Math.Sin([Angle]))))
        Y = (m_dCircleRadius * (Math.Sin([Angle]) - ([Angle] * Math.Cos([Angle]))))
    End Sub

    Public Function GetAngleFromInvoluteHeight(ByVal Height As Double) As Double
        ' A point at parameter t lies r·sqrt(1+t²) from the center, so a distance of r+Height
        ' gives t = sqrt(((r+Height)/r)² − 1). With r=1 and Height=1 this is sqrt(3) ≈ 1.732.
        GetAngleFromInvoluteHeight = ((((1 + (Height / m_dCircleRadius)) ^ 2) - 1) ^ 0.5)
    End Function

    Public Function GetPointAngleFromInvoluteHeight(ByVal Height As Double) As Double
        Dim dAngle As Double = GetAngleFromInvoluteHeight(Height)
        Dim X As Double
        Dim Y As Double
        GetPointFromAngle(dAngle, X, Y)
        ' Polar angle of the point plus whole turns of t: Int(t/2π)·2π adds 0 while t < 2π and
        ' adds 2π once t reaches it.
        GetPointAngleFromInvoluteHeight = (GetPtAngle(X, Y) + (Int((dAngle / (INVOLUTE_PI * 2))) * (INVOLUTE_PI * 2)))
    End Function

    Public Function GetRequiredArcLengthForInvoluteHeight(ByVal Height As Double) As Double
        Dim dAngle As Double = GetAngleFromInvoluteHeight(Height)
        Dim X As Double, Y As Double
        GetPointFromAngle(dAngle, X, Y)
        dAngle = GetPtAngle(X, Y)
        ' Arc length on the base circle that subtends the point's polar angle, r × angle.
        GetRequiredArcLengthForInvoluteHeight = (m_dCircleRadius * dAngle)
    End Function

    Public Sub GetCalculatedPointFromIndex(ByVal Index As Integer, ByRef X As Double, ByRef Y As Double)
        X = m_dPts(Index, PT_X)
        Y = m_dPts(Index, PT_Y)
    End Sub

    Public Sub CalculatePointsThroughAngle(ByRef [Angle] As Double)
        Dim i As Integer
        Dim dAngle As Double
        Dim oVector As ICVector4d
        Dim dRotAngle As Double

        ' Sized Points+1 by 3 so that rows 1..Points and columns 1..2 can be used; row 0 and
        ' column 0 stay unused.
        ReDim m_dPts(m_lPoints, 2)

        For i = 1 To m_lPoints
            ' Even steps of Angle/(Points-1). Points=3 with Angle=1 gives t = 0, 0.5, 1, so the
            ' first point is on the circle and the last is at t=Angle.
            dAngle = (((i - 1) * ([Angle] / (m_lPoints - 1))))
            GetPointFromAngle(dAngle, m_dPts(i, PT_X), m_dPts(i, PT_Y))
        Next i

        ' Clockwise mirrors the points across the X axis before any rotation.
        If m_bCounterClockwise = False Then
            For i = 1 To m_lPoints
                m_dPts(i, PT_Y) = -m_dPts(i, PT_Y)
            Next i
        End If

        dRotAngle = ((-(m_dInvolutelandAngle / 2)) + -(m_dInvoluteAngle))
        For i = 1 To m_lPoints
            oVector = New ICVector4d
            oVector.SetPosition(m_dPts(i, PT_X), m_dPts(i, PT_Y), 0)
            ' StartAngle is held in radians and converted to degrees for Rotate about the Z axis.
            oVector.Rotate(AXIS_Z, (m_dStartAngle * (180 / Math.PI)))
            m_dPts(i, PT_X) = oVector.Item(VEC_PT_X)
            m_dPts(i, PT_Y) = oVector.Item(VEC_PT_Y)

            ' The copy holds the rotated coordinates, because X is overwritten before Y is
            ' computed from it.
            Dim Dbl(2) As Double
            Dbl(VEC_PT_X) = m_dPts(i, PT_X)
            Dbl(VEC_PT_Y) = m_dPts(i, PT_Y)

            ' 2D rotation by dRotAngle radians around the origin.
            m_dPts(i, PT_X) = ((Dbl(VEC_PT_X) * Math.Cos(dRotAngle)) + (Dbl(VEC_PT_Y) * -Math.Sin(dRotAngle)))
            m_dPts(i, PT_Y) = ((Dbl(VEC_PT_X) * Math.Sin(dRotAngle)) + (Dbl(VEC_PT_Y) * Math.Cos(dRotAngle)))

            oVector = Nothing
        Next i
    End Sub

    ''' <summary>
    ''' The CounterClockwise parameter, not the property, sets the order: true keeps the computed
    ''' order, and false reverses it so the points run from the last back to the first. AddBSplineTo
    ''' gets the final fit point in the chosen order.
    ''' </summary>
    Public Sub DrawInvolute(ByRef Path As Object, ByRef CounterClockwise As Boolean)
        Dim i As Integer
        Dim dFitPts As Double(,)
        Dim oBSpline As Object

        ' Rows are 0-based; fit row i takes m_dPts row i+1, or the mirrored index when the order
        ' is reversed.
        ReDim dFitPts(m_lPoints - 1, 2)

        For i = 0 To m_lPoints - 1
            If (CounterClockwise) Then
                dFitPts(i, PT_X) = m_dPts(i + 1, PT_X)
                dFitPts(i, PT_Y) = m_dPts(i + 1, PT_Y)
            Else
                dFitPts(i, PT_X) = m_dPts(m_lPoints - i, PT_X)
                dFitPts(i, PT_Y) = m_dPts(m_lPoints - i, PT_Y)
            End If
        Next i

        If (CounterClockwise) Then
            oBSpline = Path.AddBSplineTo(m_dPts(m_lPoints, PT_X), m_dPts(m_lPoints, PT_Y))
        Else
            oBSpline = Path.AddBSplineTo(m_dPts(1, PT_X), m_dPts(1, PT_Y))
        End If

        Call oBSpline.SetDefinitionByFitPoints(3, 0, 0, dFitPts)

    End Sub

    ''' <summary>
    ''' Unlike DrawInvolute, uses the CounterClockwise property to choose the order. Returns Points
    ''' rows by 2 columns, indexed from 1.
    ''' </summary>
    Public Function GetInvolutePoints() As IC2DArray
        Dim i As Integer
        Dim dFitPts As Double(,)

        ReDim dFitPts(m_lPoints, 2)

        For i = 1 To m_lPoints
            If (CounterClockwise) Then
                dFitPts(i, PT_X) = m_dPts(i, PT_X)
                dFitPts(i, PT_Y) = m_dPts(i, PT_Y)
            Else
                dFitPts(i, PT_X) = m_dPts(m_lPoints - i + 1, PT_X)
                dFitPts(i, PT_Y) = m_dPts(m_lPoints - i + 1, PT_Y)
            End If
        Next i

        GetInvolutePoints = New IC2DArray
        GetInvolutePoints.SetDimensions(m_lPoints, 2, 0)
        For i = 1 To m_lPoints
            GetInvolutePoints.SetValue(i, 1, dFitPts(i, PT_X))
            GetInvolutePoints.SetValue(i, 2, dFitPts(i, PT_Y))
        Next i
    End Function

#End Region
End Class
