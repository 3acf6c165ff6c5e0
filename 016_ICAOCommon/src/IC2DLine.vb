' Models a 2D line as y = slope·x + intercept and finds where two lines cross. A vertical line has
' no finite slope, so it is stored with the large slope VERTICAL_LINE_SLOPE and an intercept
' derived from it. This lets the same formulas handle vertical lines, but only approximately.
Option Strict On
Option Explicit On
<Runtime.InteropServices.Guid("507A332D-B5C3-355E-A05C-31C8B445CC03"), _
Runtime.InteropServices.ProgId("ICAOCommon.IC2DLine")> _
Public Class IC2DLine

    Private m_dSlope As Double
    Private m_dYIntercept As Double

    Const VERTICAL_LINE_SLOPE As Integer = 1000000000

    Public Property Slope() As Double
        Get
            Slope = m_dSlope
        End Get
        Set(ByVal Value As Double)
            m_dSlope = Value
        End Set
    End Property

    Public Property Intercept() As Double
        Get
            Intercept = m_dYIntercept
        End Get
        Set(ByVal Value As Double)
            m_dYIntercept = Value
        End Set
    End Property

    Public ReadOnly Property IsVertical() As Boolean
        Get
            Return (m_dSlope >= VERTICAL_LINE_SLOPE)
        End Get
    End Property

    Public Function SetDefinitionFromAngleAndPoint(ByVal Angle As Double, _
                                                 ByVal X As Double, _
                                                 ByVal Y As Double) _
    As Boolean
        ' Angle is in degrees. Near 90 the tangent is large but finite; any magnitude at or above
        ' the sentinel, of either sign, becomes the positive sentinel so that IsVertical sees it.
        If (Math.Abs(Math.Tan(Angle * SCALE_DEG)) >= VERTICAL_LINE_SLOPE) Then
            m_dSlope = VERTICAL_LINE_SLOPE
        Else
            m_dSlope = (Math.Tan(Angle * SCALE_DEG))
        End If
        m_dYIntercept = (Y - (m_dSlope * X))
        SetDefinitionFromAngleAndPoint = True
    End Function

    Public Function SetDefinitionFromTwoPoints(ByVal X1 As Double, _
                                               ByVal Y1 As Double, _
                                               ByVal X2 As Double, _
                                               ByVal Y2 As Double) _
    As Boolean
        ' Identical points give False and leave the line unchanged; (0,0) and (2,4) give slope 2,
        ' intercept 0.
        If (X1 <> X2 Or Y1 <> Y2) Then
            If (X2 - X1 = 0) Then
                m_dSlope = VERTICAL_LINE_SLOPE
            Else
                m_dSlope = ((Y2 - Y1) / (X2 - X1))
            End If
            m_dYIntercept = (Y1 - (m_dSlope * X1))
            SetDefinitionFromTwoPoints = True
        Else
            SetDefinitionFromTwoPoints = False
        End If
    End Function

    Public Function GetIntersectionPoint(ByRef Line As IC2DLine, ByRef X As Double, ByRef Y As Double) _
    As Boolean
        ' Equal slopes (parallel or coincident) give False. Otherwise X = (b1 − b2)/(m2 − m1): for
        ' y = 2x against y = −x + 3, X = −3/−3 = 1 and Y = 2. For a vertical x = 1 against y = 2x,
        ' X ≈ 1.000000002.
        If ((Slope <> Line.Slope) And _
            ((Not IsVertical) Or (Not Line.IsVertical))) Then
            Dim dNumerator As Double
            Dim dDenominator As Double
            dNumerator = (Intercept - Line.Intercept)
            dDenominator = (Line.Slope - Slope)
            X = (dNumerator / dDenominator)
            Y = ((Slope * X) + Intercept)
            GetIntersectionPoint = True
        Else
            GetIntersectionPoint = False
        End If
    End Function

End Class
