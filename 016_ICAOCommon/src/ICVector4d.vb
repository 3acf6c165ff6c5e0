Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' The ICVector4D Class represents a three dimensional vector.  The
''' automatically has a fourth component always set equal to 1 to allow for
'''translation manipulations.
''' </summary>
<Guid("8AE80B01-B2B1-3DD4-BA99-BC20C0D1E218"), ProgId("ICAOCommon.ICVector4d")> _
Public Class ICVector4d

    ''' <summary>
    ''' The vector Matrix stores the values of the vector using a 4x1 sized array.  The
    ''' first three values represent the x, y, and z components of the vector and the fourth
    ''' represents translation info.
    ''' </summary>
    Private m_dblMatrix(0 To 3) As Double


    ''' <summary>
    ''' The Epsilon class variable represents the minimum tolerance used when comparing vector components
    ''' to zero and other vectors.
    ''' </summary>
    Private m_dblEpsilon As Double = 0.000000001


    ''' <summary>
    ''' Result of GetColinearStatus.
    ''' </summary>
    Public Enum ICColinearStatus
        ICColinearStatus_NotColinear
        ICColinearStatus_SameDirection
        ICColinearStatus_OppositeDirection
        ICCOLS_SAME = ICColinearStatus_SameDirection
        ICColinearIn = ICColinearStatus_SameDirection
    End Enum


    ''' <summary>
    ''' The test is strict, so a value of exactly Epsilon does not count as zero. Value is ByRef but
    ''' never changed.
    ''' </summary>
    Private Function IsZeroWithinTolerance(ByRef Value As Double) As Boolean
        If Math.Abs(Value) < m_dblEpsilon Then
            IsZeroWithinTolerance = True
        Else
            IsZeroWithinTolerance = False
        End If
    End Function


    ''' <summary>
    ''' This Property, PROPERTY-GET/LET, returns or sets the X-coordinate of the ICVector4D.
    ''' </summary>
    Public Property X() As Double
        Get
            X = Me(0)
        End Get
        Set(ByVal Value As Double)
            Me(0) = Value
        End Set
    End Property


    ''' <summary>
    ''' This Property, PROPERTY-GET/LET, returns or sets the Y-coordinate of the ICVector4D.
    ''' </summary>
    Public Property Y() As Double
        Get
            Y = Me(1)
        End Get
        Set(ByVal Value As Double)
            Me(1) = Value
        End Set
    End Property


    ''' <summary>
    ''' This Property, PROPERTY-GET/LET, returns or sets the Z-coordinate of the ICVector4D.
    ''' </summary>
    Public Property Z() As Double
        Get
            Z = Me(2)
        End Get
        Set(ByVal Value As Double)
            Me(2) = Value
        End Set
    End Property


    ''' <summary>
    ''' This Property, PROPERTY-GET, returns the length of the vector.
    ''' </summary>
    Public ReadOnly Property Length() As Double
        Get
            ' Only the first three components count; the fourth is ignored. For example, (3, 4, 0)
            ' has length 5.
            Length = Math.Pow(((m_dblMatrix(0) ^ 2) + (m_dblMatrix(1) ^ 2) + (m_dblMatrix(2) ^ 2)), 0.5)
        End Get
    End Property


    ''' <summary>
    ''' This Property, PROPERTY-GET/LET, allows the value of the vector to be obtained or set using the
    ''' same syntax.  An Index is used to specify which element of the vector is to be obtained or set
    ''' (0 = X-coordinate, 1 = Y-component, 2 = Z-coordinate, 3 = translation information).
    ''' </summary>
    ''' <param name="Index">The Index value to obtain or set the vector value for.</param>
    Default Public Property Value(ByVal Index As Integer) As Double
        Get
            ' An Index outside 0 to 3 raises IndexOutOfRangeException. Values set here are not
            ' snapped to zero by ImplementEpsilon.
            Value = m_dblMatrix(Index)
        End Get
        Set(ByVal Value As Double)
            m_dblMatrix(Index) = Value
        End Set
    End Property


    ''' <summary>
    ''' The same element as Value, under the name the tools call it by.
    ''' </summary>
    Public Property Item(ByVal Index As Integer) As Double
        Get
            Item = Value(Index)
        End Get
        Set(ByVal NewValue As Double)
            Value(Index) = NewValue
        End Set
    End Property


    ''' <summary>
    ''' This Property, PROPERTY-GET/LET, allows the value of the vector epsilon to be obtained or set using the
    ''' same syntax.
    ''' </summary>
    ''' <param name="dblEpsilon">The value to set the vector tolerance.</param>
    Public Property Epsilon() As Double
        Get
            Epsilon = m_dblEpsilon
        End Get
        Set(ByVal dblEpsilon As Double)
            m_dblEpsilon = dblEpsilon
            ' Raising Epsilon at once zeros any component now inside the tolerance. Lowering it
            ' cannot bring back values that were already zeroed.
            ImplementEpsilon()
        End Set
    End Property

    ''' <summary>
    ''' The Normalize method takes the current vector converts it into a unit vector.
    ''' </summary>
    Public Sub Normalize()
        'Used to normalize a vector.

        Dim dblLength As Double
        Dim dblRoot As Double

        dblLength = Length

        ' A vector no longer than Epsilon is left as it is rather than divided by a near-zero
        ' length, so a zero vector stays zero. The fourth component is never scaled.
        If dblLength > m_dblEpsilon Then
            dblRoot = 1 / dblLength
            m_dblMatrix(0) = m_dblMatrix(0) * dblRoot
            m_dblMatrix(1) = m_dblMatrix(1) * dblRoot
            m_dblMatrix(2) = m_dblMatrix(2) * dblRoot
        End If

    End Sub

    ''' <summary>
    ''' The Cross method returns the cross product of this vector (a) with Vector (b).
    ''' </summary>
    ''' <param name="Vector">The second vector</param>
    ''' <returns>The resulting vector cross product.</returns>
    Public Function Cross(ByRef Vector As ICVector4d) As ICVector4d
        'Returns the cross product of the multiplied vector with Vector

        Cross = New ICVector4d

        ' The result is a new vector with the default Epsilon, and its fourth component is 0. For
        ' example, (1, 0, 0) crossed with (0, 1, 0) gives (0, 0, 1).
        Cross.SetPosition( _
            m_dblMatrix(1) * Vector(2) - m_dblMatrix(2) * Vector(1), _
            m_dblMatrix(2) * Vector(0) - m_dblMatrix(0) * Vector(2), _
            m_dblMatrix(0) * Vector(1) - m_dblMatrix(1) * Vector(0))

    End Function


    ''' <summary>
    ''' The GetColinearStatus method returns whether two vectors are of the same direction (of opposite
    ''' direction) or whether the two vectors are not colinear.
    ''' </summary>
    ''' <param name="Vector">The second vector.</param>
    ''' <returns>The vector colinear status return value.</returns>
    Public Function GetColinearStatus(ByRef Vector As ICVector4d) As ICColinearStatus
        'Returns whether vectors are of the same direction (opposite direction)
        'or whether vectors are not colinear

        Dim dblDotProduct As Double
        Dim vecMe As ICVector4d
        Dim vecYou As ICVector4d

        ' Both inputs are copied before normalizing so that neither caller vector is changed.
        vecMe = New ICVector4d
        vecMe.Copy(Vector)
        vecMe.Normalize()

        vecYou = New ICVector4d
        vecYou.Copy(Me)
        vecYou.Normalize()

        ' With Option Strict Off, the product converts to Boolean, and any nonzero value is True.
        ' A zero-length input gives a dot product of 0, which is reported as NotColinear.
        If (vecMe.Length * vecYou.Length) Then
            dblDotProduct = vecMe.Dot(vecYou) / (vecMe.Length * vecYou.Length)
        Else
            dblDotProduct = 0
        End If

        ' Uses this vector's Epsilon. With the default 1E-9, a dot product of 0.9999999999 is off
        ' by 1E-10 and counts as SameDirection.
        If IsZeroWithinTolerance(dblDotProduct - 1) Then
            GetColinearStatus = ICColinearStatus.ICColinearStatus_SameDirection
        ElseIf IsZeroWithinTolerance(dblDotProduct + 1) Then
            GetColinearStatus = ICColinearStatus.ICColinearStatus_OppositeDirection
        Else
            GetColinearStatus = ICColinearStatus.ICColinearStatus_NotColinear
        End If

        vecMe = Nothing
        vecYou = Nothing

    End Function


    ''' <summary>
    ''' The AngleBetween method returns the angle between this vector and Vector.
    ''' </summary>
    ''' <param name="Vector">The second vector.</param>
    ''' <returns>The angle between this vector an Vector.</returns>
    Public Function AngleBetween(ByRef Vector As ICVector4d) As Double
        'Returns the angle between this vector and Vector

        If Not IsZeroWithinTolerance(Vector.Length) And Not IsZeroWithinTolerance(Length) Then
            ' The ratio is the cosine of the angle, and multiplying by 180/PI turns radians into
            ' degrees.
            AngleBetween = ACos(Dot(Vector) / (Me.Length * Vector.Length)) * (180 / Math.PI)
        Else
            ' If either vector has zero length the angle is undefined, so 0 is returned instead of
            ' dividing by zero.
            AngleBetween = 0
        End If

    End Function


    ''' <summary>
    ''' The IsPerpendicular method returns whether this vector is perpendicular to Vector.
    ''' </summary>
    ''' <param name="Vector">The second vector.</param>
    ''' <returns>Whether the vector is perpendicular or not.</returns>
    Public Function IsPerpendicular(ByRef Vector As ICVector4d) As Boolean
        'Returns whether this vector is perpendicular to Vector

        If Math.Abs(Dot(Vector)) <= m_dblEpsilon Then
            IsPerpendicular = True
        Else
            IsPerpendicular = False
        End If
    End Function


    ''' <summary>
    ''' The Dot method returns the dot product of this vector with Vector.
    ''' </summary>
    ''' <param name="Vector">The second vector.</param>
    ''' <returns>The dot product value.</returns>
    Public Function Dot(ByRef Vector As ICVector4d) As Double
        'Returns the dot product of this vector with Vector

        Dot = (m_dblMatrix(0) * Vector(0)) + _
            (m_dblMatrix(1) * Vector(1)) + _
            (m_dblMatrix(2) * Vector(2))

    End Function


    ''' <summary>
    ''' The Copy method copies Vector's data into this vector.
    ''' </summary>
    ''' <param name="Vector">The vector to copy data from.</param>
    Public Sub Copy(ByRef Vector As ICVector4d)
        'Copy Vector's data into this vector

        Vector.AcquireMatrix(m_dblMatrix)
        ' All four components are taken, along with the source's Epsilon, so later snapping
        ' follows the source's tolerance.
        m_dblEpsilon = Vector.Epsilon

    End Sub


    ''' <summary>
    ''' The Zero method zeros out the values of this vector.
    ''' </summary>
    Public Sub Zero()
        'Zeros out vector

        m_dblMatrix(0) = 0
        ' Epsilon is kept.
        m_dblMatrix(1) = 0
        m_dblMatrix(2) = 0
        m_dblMatrix(3) = 0
    End Sub

    ''' <summary>
    ''' The arguments are interleaved by axis, not grouped by point. The result points from the
    ''' first point to the second. For example, SetPositionFromPoints(1, 4, 2, 6, 3, 3) gives (3, 4,
    ''' 0).
    ''' </summary>
    Public Sub SetPositionFromPoints(ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)

        SetPosition(X2 - X1, Y2 - Y1, Z2 - Z1)

    End Sub

    ''' <summary>
    ''' The fourth component is left as it is.
    ''' </summary>
    Public Sub SetPosition(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        m_dblMatrix(0) = X
        m_dblMatrix(1) = Y
        m_dblMatrix(2) = Z

        ImplementEpsilon()
    End Sub

    Public Sub GetPosition(ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        'Returns Vector's current position.
        X = m_dblMatrix(0)
        Y = m_dblMatrix(1)
        Z = m_dblMatrix(2)
    End Sub


    ''' <summary>
    ''' The Rotate method takes the current vector, specified by the Axis and Degrees arguments,
    ''' and rotates the vector about the current origin.
    ''' </summary>
    ''' <param name="Axis">The axis to rotate about.</param>
    ''' <param name="Degrees">The rotation angle in degrees.</param>
    Public Sub Rotate(ByVal Axis As Integer, ByVal Degrees As Double)
        'Rotates Vector by Degrees about the current origin by the defined value for Axis

        Dim MatMe As ICMatrix4d
        Dim dblTransform(0 To 3, 0 To 3) As Double
        Dim dblResult() As Double

        ' The whole four-element array, including the fourth component as it stands, goes through
        ' the multiply. The result then replaces this vector and is snapped.
        MatMe = New ICMatrix4d
        MatMe.SetRotation(Axis, Degrees, False)
        MatMe.AcquireMatrix(dblTransform)
        MultiplyMatrices(m_dblMatrix, dblTransform, dblResult)
        SetMatricesEqual(m_dblMatrix, dblResult)

        ImplementEpsilon()

    End Sub


    ''' <summary>
    ''' The Stretch method takes the current vector, specified by the X, Y, and Z arguments,
    ''' and stretches the vector about the current origin.
    ''' </summary>
    ''' <param name="X">The X amount to stretch the vector by.</param>
    ''' <param name="Y">The Y amount to stretch the vector by.</param>
    ''' <param name="Z">The Z amount to stretch the vector by.</param>
    Public Sub Stretch(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        'Stretches Vector from the current origin from the amounts
        'specified by x, y, and z, respectively

        Dim MatMe As ICMatrix4d
        Dim dblTransform(0 To 3, 0 To 3) As Double
        Dim dblResult() As Double

        MatMe = New ICMatrix4d
        MatMe.SetScaling(X, Y, Z, False)
        MatMe.AcquireMatrix(dblTransform)
        MultiplyMatrices(m_dblMatrix, dblTransform, dblResult)
        SetMatricesEqual(m_dblMatrix, dblResult)

        ImplementEpsilon()

    End Sub


    ''' <summary>
    ''' The Shift method takes the current vector, specified by the X, Y, and Z arguments,
    ''' and shifts the vector relative to the current origin.
    ''' </summary>
    ''' <param name="X">The X amount to shift the vector by.</param>
    ''' <param name="Y">The Y amount to shift the vector by.</param>
    ''' <param name="Z">The Z amount to shift the vector by.</param>
    Public Sub Shift(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        'Shifts Vector's location relative to the current origin by
        'the amount specified by x, y, and z

        Dim MatMe As ICMatrix4d
        Dim dblTransform(0 To 3, 0 To 3) As Double
        Dim dblResult() As Double
        Dim dblTemp As Double

        ' The fourth component is forced to 1 so that the translation part of the matrix takes
        ' effect. Afterwards the saved value is put back, so a direction vector keeps its original
        ' fourth component.
        dblTemp = m_dblMatrix(3)
        m_dblMatrix(3) = 1
        MatMe = New ICMatrix4d
        ' Starts from identity so that the matrix carries only the translation.
        MatMe.MakeIdentity()
        MatMe.SetTranslation(X, Y, Z, False)
        MatMe.AcquireMatrix(dblTransform)
        MultiplyMatrices(m_dblMatrix, dblTransform, dblResult)
        SetMatricesEqual(m_dblMatrix, dblResult)
        m_dblMatrix(3) = dblTemp

        ImplementEpsilon()

    End Sub


    ''' <summary>
    ''' The MoveAlongVector method moves the vector a specified distance along the direction defined by
    ''' the vector argument. This method modifies the original vector!
    ''' </summary>
    ''' <param name="Vector">The direction of the move.</param>
    ''' <param name="Distance">The distance to move along the vector.</param>
    ''' <remarks>MoveAlongVector is used to move a minimum standoff distance between the two ribs when
    ''' the intersection is added.</remarks>
    Public Sub MoveAlongVector(ByRef Vector As ICVector4d, ByVal Distance As Double)
        'This routine is used to move a minimum standoff distance
        'between the two ribs when the intersection is added

        Dim dblMag As Double
        Dim dblTemp As Double
        Dim dblXMove As Double
        Dim dblYMove As Double
        Dim dblZMove As Double

        'Calculate the length of the Vector
        dblMag = ((Vector(0) ^ 2) + (Vector(1) ^ 2) + (Vector(2) ^ 2)) ^ 0.5

        ' Vector must have nonzero length. Otherwise this divides by zero, and the coordinates
        ' become Infinity or NaN. For example, Vector (0, 3, 4) with Distance 10 gives a factor of
        ' 2 and a move of (0, 6, 8).
        dblTemp = Distance / dblMag

        'Calculate the vector x, y and z components
        dblXMove = Vector(0) * dblTemp
        dblYMove = Vector(1) * dblTemp
        dblZMove = Vector(2) * dblTemp

        ' Vector itself is unchanged. No snapping is applied after the move.
        m_dblMatrix(0) = m_dblMatrix(0) + dblXMove
        m_dblMatrix(1) = m_dblMatrix(1) + dblYMove
        m_dblMatrix(2) = m_dblMatrix(2) + dblZMove
    End Sub


    ''' <summary>
    ''' The RotateAboutArbitraryAxis method takes the current vector and rotates the vector about a
    ''' specified axis.
    ''' </summary>
    ''' <param name="Vector">The axis to rotate about.</param>
    ''' <param name="Degrees">The rotation angle in degrees.</param>
    Public Sub RotateAboutArbitraryAxis(ByRef Vector As ICVector4d, ByVal Degrees As Double)
        'Rotates Vector by Degrees about the ArbitraryAxis

        Dim MatMe As ICMatrix4d
        Dim dblTransform(0 To 3, 0 To 3) As Double
        Dim dblResult() As Double

        MatMe = New ICMatrix4d
        MatMe.SetRotationAboutArbitraryAxis(Vector, Degrees, False)
        MatMe.AcquireMatrix(dblTransform)
        MultiplyMatrices(m_dblMatrix, dblTransform, dblResult)
        SetMatricesEqual(m_dblMatrix, dblResult)

        ImplementEpsilon()

    End Sub


    ''' <summary>
    ''' Only the first three components are changed; the fourth is untouched.
    ''' </summary>
    Public Sub SubtractVector(ByRef Vector As ICVector4d)
        m_dblMatrix(0) = m_dblMatrix(0) - Vector(0)
        m_dblMatrix(1) = m_dblMatrix(1) - Vector(1)
        m_dblMatrix(2) = m_dblMatrix(2) - Vector(2)
        ImplementEpsilon()
    End Sub


    ''' <summary>
    ''' Only the first three components are changed; the fourth is untouched.
    ''' </summary>
    Public Sub AddVector(ByRef Vector As ICVector4d)
        m_dblMatrix(0) = m_dblMatrix(0) + Vector(0)
        m_dblMatrix(1) = m_dblMatrix(1) + Vector(1)
        m_dblMatrix(2) = m_dblMatrix(2) + Vector(2)
        ImplementEpsilon()
    End Sub


    ''' <summary>
    ''' Copies this vector's four values into the caller's array.
    ''' </summary>
    Public Sub AcquireMatrix(ByRef dblMatrix() As Double)
        SetMatricesEqual(dblMatrix, m_dblMatrix)
    End Sub

    ''' <summary>
    ''' The ImplementEpsilon method iterates through the vector and sets to zero any values that are zero
    ''' within the tolerance defined by the Epsilon class variable. This routine corrects minor rounding
    ''' errors in the vector values obtained.
    ''' </summary>
    Private Sub ImplementEpsilon()
        'This calculates to zero anything within epsilon of zero
        Dim lngIndex As Integer
        Dim dblValue As Double

        ' The fourth component is snapped too. With Epsilon 1E-9, a value of 5E-10 becomes 0,
        ' while 2E-9 and exactly 1E-9 are kept.
        For lngIndex = 0 To 3
            dblValue = m_dblMatrix(lngIndex)
            Select Case dblValue
                Case Is > 0
                    If dblValue - m_dblEpsilon < 0 Then
                        m_dblMatrix(lngIndex) = 0
                    End If
                Case Is < 0
                    If dblValue + m_dblEpsilon > 0 Then
                        m_dblMatrix(lngIndex) = 0
                    End If
            End Select
        Next lngIndex

    End Sub

End Class
