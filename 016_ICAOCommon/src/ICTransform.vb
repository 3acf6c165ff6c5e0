Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

'**
' * This object contains translation and rotation information. The transform is
' * stored in two main ways; translation and rotation can be specified separately
' * via the GetPosition/SetPosition and GetRotation/SetRotation members. The transform
' * can also be stored as a 16-element column-major transformation matrix. 
' * 
' * <p>The initial transform is always the identity matrix (translation of (0, 0, 0) 
' * and no rotation). But once SetPosition or SetRotation is called to <i>explicitly</i> set
' * the translation or rotation, ReadyMill defines an implied rotation matrix based on
' * the translation and rotation values. GetTransform will then return the 16-element 
' * rotation matrix. 
' * 
' * <p>This behavior is illustrated by the following, where t1 is an ICTransform 
' * object: 
' * <pre>
' *GetPoint      3, 4, 5
' *GetRotation   1, 2, 3, 90
' *GetTransform  (Column 1)
' *                   1,    -2,    -4,     0
' *                   2,    -3,     1,     0
' *                   3,     2,    -2,     0
' *                   0,     0,     0,     1
' * </pre>
' * The translation and rotation components are not strictly orthogonal to one another.
' * For instance, rotating about an axis, applying a translation, and then 
' * rotating about the same axis, has the effect of moving the coordinate system out
' * of the 90-degree rotation plane defined by the initial rotation. Therefore, a later
' * translation may cause the coordinate system to move out of alignment with the 
' * initial rotation plane defined by the first SetRotation. This effect is more 
' * pronounced if many translations are concatenated before the coordinate system is 
' * realigned by another SetRotation command. </p>
'*/
<Guid("A8AFEA9C-866C-3836-ABDA-73DF564B78E5")>
<ProgId("ICAOCommon.ICTransform")>
Public Class ICTransform
    ''' <summary>
    ''' Position X, Y and Z in slots 0 to 2. m_dblRot holds the rotation axis in slots 0 to 2 and
    ''' the angle in degrees in slot 3. Both start at zero.
    ''' </summary>
    Private m_dblPos(2) As Double
    Private m_dblRot(3) As Double
    ''' <summary>
    ''' The local X, Y and Z axes. AxisVector returns them and ShiftLocal moves along them.
    ''' SetRotation rebuilds them and RotateAboutLocalAxis turns them.
    ''' </summary>
    Private cVecX As ICVector4d
    Private cVecY As ICVector4d
    Private cVecZ As ICVector4d
    Private m_cTransformationMtx As ICMatrix4d
    ''' <summary>
    ''' Stored values strictly between -Epsilon and +Epsilon are clamped to zero.
    ''' </summary>
    Private m_dblEpsilon As Double = 0.000000001

    ''' <summary>
    ''' The local axes start on the world axes, matching the zero position and zero angle.
    ''' </summary>
    Public Sub New()
        cVecX = New ICVector4d
        cVecX.SetPosition(1, 0, 0)
        cVecY = New ICVector4d
        cVecY.SetPosition(0, 1, 0)
        cVecZ = New ICVector4d
        cVecZ.SetPosition(0, 0, 1)
        m_cTransformationMtx = New ICMatrix4d
    End Sub

    ''' <summary>
    ''' Rebuilds the whole matrix from the stored position, axis and angle. Any turn made only in
    ''' the matrix is replaced.
    ''' </summary>
    Private Sub UpdateTransformationMatrix()
        Dim cVecPos As New ICVector4d
        cVecPos.SetPosition(m_dblPos(0), m_dblPos(1), m_dblPos(2))
        Dim cVecAxis As New ICVector4d
        cVecAxis.SetPosition(m_dblRot(0), m_dblRot(1), m_dblRot(2))
        m_cTransformationMtx.SetRotationFromPointAxisAndAngle(cVecPos, cVecAxis, m_dblRot(3))
        cVecPos = Nothing
        cVecAxis = Nothing
    End Sub

    ''' <summary>
    ''' The reverse of UpdateTransformationMatrix: it overwrites the stored axis, angle and position
    ''' with values read back from the matrix.
    ''' </summary>
    Private Sub UpdateFromTransformationMatrix()
        m_cTransformationMtx.GetAxisAndAngle(m_dblRot(0), m_dblRot(1), m_dblRot(2), m_dblRot(3))
        m_cTransformationMtx.GetTranslation(m_dblPos(0), m_dblPos(1), m_dblPos(2))
    End Sub
'/**
' * Resets the transform to match that of the specified transform.
' * @param cTransform (ICTransform) The transformation to inherit.
' */
    Public Sub InheritTransform(ByRef cTransform As ICTransform)
        ' Position is set before rotation. SetRotation rebuilds this object's local axes from the
        ' source's stored axis and angle, so the axes are derived, not copied. cTransform must not
        ' be Nothing.
        Dim dblX, dblY, dblZ, dblR As Double
        cTransform.GetPosition(dblX, dblY, dblZ)
        SetPosition(dblX, dblY, dblZ)
        cTransform.GetRotation(dblX, dblY, dblZ, dblR)
        SetRotation(dblX, dblY, dblZ, dblR)
    End Sub
'/**
' * Defines the translation applied to the postion of the base point. The base point 
' * (0, 0, 0 by default) is first translated from the origin of the parent shape (or 
' * from the origin of the world if no parent shape exists), and then rotated about 
' * the translated origin.
' * @param X The translation (in mm) in X from the origin.
' * @param Y The translation (in mm) in Y from the origin.
' * @param Z The translation (in mm) in Z from the origin.
' * @see #GetPosition
' */
    Public Sub SetPosition(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        ' The local axes are not changed. ImplementEpsilon runs after the matrix is built, so the
        ' matrix uses the unclamped values while GetPosition returns the clamped ones.
        m_dblPos(0) = X
        m_dblPos(1) = Y
        m_dblPos(2) = Z
        UpdateTransformationMatrix()
        ImplementEpsilon()
    End Sub
'/**
' * Obtains the translation defined for the base point. The base point is first translated 
' * from the origin of the parent shape (or the origin of the world if no parent shape exists),
' * and then rotated about the translated origin.
' * @param X The translation (in mm) in X from the origin. 
' * @param Y The translation (in mm) in Y from the origin. 
' * @param Z The translation (in mm) in Z from the origin. 
' * @see #SetPosition
' */
    Public Sub GetPosition(ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        X = m_dblPos(0)
        Y = m_dblPos(1)
        Z = m_dblPos(2)
    End Sub

'/**
' * Defines the transform of the base frame using a rotation matrix. After translating
' * the base point about the origin of the parent shape (or about the origin of the 
' * world if no parent shape exists), the base point is rotated about the new origin
' * and the specified rotation axis.
' * @param X The X direction of a vector (arbitrary in direction and length) defining the rotation axis.
' * @param Y The Y direction of a vector (arbitrary in direction and length) defining the rotation axis.
' * @param Z The Z direction of a vector (arbitrary in direction and length) defining the rotation axis.
' * @param Degrees The degree of angular rotation between the starting and ending axes.
' * @see #GetRotation
' */
    Public Sub SetRotation(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Degrees As Double)
        ' The matrix is built from the axis as passed. UpdateNormalVectors then scales the stored
        ' axis to unit length. For example, SetRotation(0, 0, 2, 90) then GetRotation gives (0, 0,
        ' 1, 90).
        m_dblRot(0) = X
        m_dblRot(1) = Y
        m_dblRot(2) = Z
        m_dblRot(3) = Degrees
        UpdateTransformationMatrix()
        UpdateNormalVectors()
        ImplementEpsilon()
    End Sub

    ''' <summary>
    ''' Scales the stored axis to unit length and leaves the angle alone. For example, (3, 0, 4) has
    ''' length 5 and becomes (0.6, 0, 0.8). An all-zero axis is left as it is, which avoids dividing
    ''' by zero.
    ''' </summary>
    Private Sub OptimizeRotationMatrix()
        If m_dblRot(0) <> 0 Or m_dblRot(1) <> 0 Or m_dblRot(2) <> 0 Then
            Dim dblVecLength As Double
            Dim dblLengthSqr As Double = (m_dblRot(0) ^ 2) + (m_dblRot(1) ^ 2) + (m_dblRot(2) ^ 2)
            dblVecLength = 1.0 / (dblLengthSqr ^ 0.5)
            Dim lngIndex As Integer
            For lngIndex = 0 To 2
                m_dblRot(lngIndex) = m_dblRot(lngIndex) * dblVecLength
            Next
        End If
    End Sub
'/**
' * Obtains the degree of angular rotation defined for the base frame of reference.
' * @param X The X direction of a vector (arbitrary in direction and length) defining the rotation axis.
' * @param Y The Y direction of a vector (arbitrary in direction and length) defining the rotation axis.
' * @param Z The Z direction of a vector (arbitrary in direction and length) defining the rotation axis.
' * @param Degrees The degree of angular rotation between the starting and ending axes.
' * @see #SetRotation 
' */
    Public Sub GetRotation(ByRef X As Double, ByRef Y As Double, ByRef Z As Double, ByRef Degrees As Double)
        X = m_dblRot(0)
        Y = m_dblRot(1)
        Z = m_dblRot(2)
        Degrees = m_dblRot(3)
    End Sub
'/**
' * Translates the base frame of reference relative to the absolute origin of the 
' * parent shape. 
' * @param X The amount to translate in X (relative to the origin of the base frame's parent).
' * @param Y The amount to translate in Y (relative to the origin of the base frame's parent).
' * @param Z The amount to translate in Z (relative to the origin of the base frame's parent).
' */
    Public Sub Shift(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        ' Moves along the parent's axes, so the local axes stay the same. Unlike SetPosition, no
        ' Epsilon clamp is applied here.
        m_dblPos(0) = m_dblPos(0) + X
        m_dblPos(1) = m_dblPos(1) + Y
        m_dblPos(2) = m_dblPos(2) + Z
        UpdateTransformationMatrix()
    End Sub
'/**
' * Translates the base frame of reference relative to the origin of the local rotate
' * coordinate system. The local rotate coordinate system's origin coincides with the 
' * translated base origin.
' * @param X The amount to translate in X (relative to base's origin and X direction).
' * @param Y The amount to translate in Y (relative to base's origin and Y direction).
' * @param Z The amount to translate in Z (relative to base's origin and Z direction).
' */
    Public Sub ShiftLocal(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        ' Starts from the current position and moves along the current local X, then Y, then Z
        ' axis. After a rotation, the move in world terms follows the turned axes.
        Dim cVec As New ICVector4d
        cVec.SetPosition(m_dblPos(0), m_dblPos(1), m_dblPos(2))
        cVec.MoveAlongVector(cVecX, X)
        cVec.MoveAlongVector(cVecY, Y)
        cVec.MoveAlongVector(cVecZ, Z)
        m_dblPos(0) = cVec(0)
        m_dblPos(1) = cVec(1)
        m_dblPos(2) = cVec(2)
        UpdateTransformationMatrix()
        ImplementEpsilon()
        cVec = Nothing
    End Sub
'/**
' * Obtains the axis vector [x,y,z] corresponding to the local rotate coordinate 
' * system's X = 1, Y = 2, or Z = 3 axis after translating it (along with the base frame)
' * and rotating about its local X, Y, or Z axis.
' * @param Axis The XYZ axis ID for which the vector is obtained.
' * @return A unit vector (4 elements, all but last used) representing the direction 
' * of the requested axis after transformation.
' * @see #RotateAboutLocalAxis
' */
    Default Public ReadOnly Property AxisVector(ByVal Axis As Integer) As ICVector4d
        Get
            ' Any Axis other than 1, 2 or 3 returns the newly created vector, not Nothing.
            Dim cReturnVec As New ICVector4d
            Select Case Axis
                Case 1
                    cReturnVec = cVecX
                Case 2
                    cReturnVec = cVecY
                Case 3
                    cReturnVec = cVecZ
            End Select
            AxisVector = cReturnVec
            cReturnVec = Nothing
        End Get
    End Property

'/**
' * Defines the value below which translations (displacements and x, y, z axis
' * rotations) will be clamped to zero. This is used to "round" translations that 
' * would otherwise be stored as very small numbers.
' * @param Epsilon The value (in mm or degrees) below which translations will be 
' * clamped to zero. By default, Epsilon is equal to .000000001 (10 to the -9 power).
' */
    Public Property Epsilon() As Double
        Get 
            Return m_dblEpsilon
        End Get
        set
            ' Setting the value re-clamps the stored position and rotation at once, but the matrix
            ' is not rebuilt. An Epsilon of zero or less clamps nothing.
            m_dblEpsilon = value
            ImplementEpsilon()
        End set
    End Property
'/**
' * Rotates the local rotate coordinate system about the specified axis [1 = X, 
' * 2 = Y, 3 = Z] and translates the base frame of reference with it.
' * @param Axis The axis ID (1 = X, 2 = Y, 3 = Z) to rotate about.
' * @param Degrees The degrees to rotate around the selected axis.
' * @see #AxisVector
' */
    Public Sub RotateAboutLocalAxis(ByVal Axis As Integer, ByVal Degrees As Double)
        ' The chosen local axis stays fixed and the other two turn about it. The matrix is then
        ' combined with the same turn, so the axes and the matrix stay in step. For any other Axis
        ' value no vector turns, but the matrix is still combined with a new ICMatrix4d.
        Dim cRotate As New ICMatrix4d
        Select Case Axis
            Case 1
                cVecY.RotateAboutArbitraryAxis(cVecX, Degrees)
                cVecZ.RotateAboutArbitraryAxis(cVecX, Degrees)
                cRotate.SetRotationAboutArbitraryAxis(cVecX, Degrees, False)
            Case 2
                cVecX.RotateAboutArbitraryAxis(cVecY, Degrees)
                cVecZ.RotateAboutArbitraryAxis(cVecY, Degrees)
                cRotate.SetRotationAboutArbitraryAxis(cVecY, Degrees, False)
            Case 3
                cVecX.RotateAboutArbitraryAxis(cVecZ, Degrees)
                cVecY.RotateAboutArbitraryAxis(cVecZ, Degrees)
                cRotate.SetRotationAboutArbitraryAxis(cVecZ, Degrees, False)
        End Select
        m_cTransformationMtx.MultiplySelfByMatrix(cRotate)
        ' The stored position is written back after the multiplication so the base point stays
        ' where it was. The axis and angle are only read back after that, so GetRotation reports
        ' the accumulated turn.
        m_cTransformationMtx.SetTranslation(m_dblPos(0), m_dblPos(1), m_dblPos(2), False)
        UpdateFromTransformationMatrix()
        ImplementEpsilon()
    End Sub

    ''' <summary>
    ''' Resets the axes to the world axes before turning them. The result therefore depends only on
    ''' the stored axis and angle, not on earlier turns. The axis is normalized first.
    ''' </summary>
    Private Sub UpdateNormalVectors()
        Dim cVecAxis As New ICVector4d
        OptimizeRotationMatrix()
        cVecX.SetPosition(1, 0, 0)
        cVecY.SetPosition(0, 1, 0)
        cVecZ.SetPosition(0, 0, 1)
        cVecAxis.SetPosition(m_dblRot(0), m_dblRot(1), m_dblRot(2))
        cVecX.RotateAboutArbitraryAxis(cVecAxis, m_dblRot(3))
        cVecY.RotateAboutArbitraryAxis(cVecAxis, m_dblRot(3))
        cVecZ.RotateAboutArbitraryAxis(cVecAxis, m_dblRot(3))
        cVecAxis = Nothing
    End Sub

    ''' <summary>
    ''' Clamps values strictly inside (-Epsilon, Epsilon). A value of exactly +/-Epsilon stays. With
    ''' the default of 1E-9, a position of 5E-10 becomes 0. The angle in slot 3 is also clamped; the
    ''' position has no slot 3.
    ''' </summary>
    Private Sub ImplementEpsilon()
        Dim lngAxis As Integer
        For lngAxis = 0 To 3
            Dim dblTemp As Double
            If lngAxis < 3 Then
                dblTemp = m_dblPos(lngAxis)
                If dblTemp > 0 And (dblTemp - m_dblEpsilon) < 0 Then
                    m_dblPos(lngAxis) = 0
                ElseIf dblTemp < 0 And (dblTemp + m_dblEpsilon) > 0 Then
                    m_dblPos(lngAxis) = 0
                End If
            End If
            dblTemp = m_dblRot(lngAxis)
            If dblTemp > 0 And (dblTemp - m_dblEpsilon) < 0 Then
                m_dblRot(lngAxis) = 0
            ElseIf dblTemp < 0 And (dblTemp + m_dblEpsilon) > 0 Then
                m_dblRot(lngAxis) = 0
            End If
        Next
    End Sub
End Class
