Imports System.Runtime.InteropServices

<Guid("A743B5EA-EBA3-3F5B-A2D3-535389498597"), ProgId("ICAOCommon.ICMatrix4d")> _
Partial Public Class ICMatrix4d
#Region "| Private data memebers |"

  Private m_dblMatrix(3, 3) As Double
  Private m_dblEpsilon As Double = 0.000000001

#End Region

#Region "| Constructors |"

  ''' <summary>
  ''' Starts as identity with epsilon 1e-9.
  ''' </summary>
  Public Sub New()
    ' defaults to identity matrix
    Me.MakeIdentity()
  End Sub

#End Region

#Region "| Public methods: |"

#Region "| Setup and Storage methods: |"

  Public Sub Zero()
    Dim iRow As Integer
    Dim iCol As Integer

    For iRow = 0 To 3
      For iCol = 0 To 3
        Me.m_dblMatrix(iRow, iCol) = 0.0#
      Next iCol
    Next iRow
  End Sub

  ''' <summary>
  ''' Copies from Matrix4d into this matrix, not the other way round. Matrix4d is only written back
  ''' with the same object.
  ''' </summary>
  Public Sub Copy(ByRef Matrix4d As ICMatrix4d)
    Dim objMatrix4d As Object = Matrix4d

    Me.CopyFromIUnknown(objMatrix4d)
    Matrix4d = DirectCast(objMatrix4d, ICMatrix4d)
  End Sub
  Public Function IsMatrixEqual(ByRef pMatrix4d As ICMatrix4d) As Boolean
    Dim iRow As Integer
    Dim iCol As Integer
    Dim bEqual As Boolean

    bEqual = True
    For iRow = 0 To 3
      For iCol = 0 To 3
        ' Compares with Me's epsilon, not pMatrix4d's, and stops at the first entry that differs.
        bEqual = Me.IsZeroWithinTolerance(pMatrix4d.Value(iRow, iCol) - Me.Value(iRow, iCol))
        If Not bEqual Then Exit For
      Next iCol

      If Not bEqual Then Exit For
    Next iRow
    Return bEqual
  End Function
  Private Function IsZeroWithinTolerance(ByVal Value As Double) As Boolean
    ' Strict less-than, so a difference exactly equal to epsilon counts as unequal.
    Return System.Math.Abs(Value) < Me.m_dblEpsilon
  End Function
  Public Sub SetMatrix(ByRef Matrix(,) As Double)
    ' convenience method: essentially just calls the global function, 
    ' SetMatricesEqual(ToMatrix(,), FromMatrix(,))
    MatrixMath.SetMatricesEqual(Me.m_dblMatrix, Matrix)
  End Sub

  ''' <summary>
  ''' Late bound, so any object exposing AcquireMatrix and Epsilon works. Errors are ignored. If
  ''' AcquireMatrix fails, the local array keeps its all-zero contents and those are copied in.
  ''' </summary>
  Public Sub CopyFromIUnknown(ByRef pMatrix4d As Object)
    Dim dblMatrix(3, 3) As Double

    ' QI interface for what we need: pull out the matrix array and epsilon values
    On Error Resume Next
    pMatrix4d.AcquireMatrix(dblMatrix)
    MatrixMath.SetMatricesEqual(Me.m_dblMatrix, dblMatrix)
    ' Setting Epsilon also runs ImplementEpsilon on the copied values.
    Me.Epsilon = pMatrix4d.Epsilon

    On Error GoTo 0
  End Sub

  Public Sub GetVectorAxisAndAngle(ByRef Vector As ICVector4d, ByRef Degrees As Double)
    Dim dblX As Double
    Dim dblY As Double
    Dim dblZ As Double

    Me.GetAxisAndAngle(VecX:=dblX, VecY:=dblY, VecZ:=dblZ, Degrees:=Degrees)
    Vector = New ICVector4d
    Vector.X = dblX
    Vector.Y = dblY
    Vector.Z = dblZ
  End Sub

  ''' <summary>
  ''' Extracts the rotation as a unit quaternion (x, y, z, w in dblQuat 0..3), then converts it to
  ''' an axis and an angle in degrees. Example: SetRotation(3, 90) gives m(0,1)=1, m(1,0)=-1 and
  ''' trace 1. Then w = sqrt(2)/2 = 0.707, z = 0.3536*(1-(-1)) = 0.707, the angle is 2*acos(0.707) =
  ''' 90 and the axis is +Z.
  ''' </summary>
  Public Sub GetAxisAndAngle(ByRef VecX As Double, ByRef VecY As Double, ByRef VecZ As Double, ByRef Degrees As Double)
    Dim vecOriginal As ICVector4d
    Dim dblQuat(3) As Double
    Dim dblAngle As Double

    Dim curDeterminant As Double
    curDeterminant = Me.Determinant
    ' Only a negative determinant takes this branch.
    ' The same saved value decides the restore below, so the matrix always gets back its original
    ' row 0.
    If curDeterminant < 0.0# Then
      ' Negative determinant: negate the first row of the matrix, which negates the determinant
      Me.m_dblMatrix(0, 0) = Me.m_dblMatrix(0, 0) * -1.0#
      Me.m_dblMatrix(0, 1) = Me.m_dblMatrix(0, 1) * -1.0#
      Me.m_dblMatrix(0, 2) = Me.m_dblMatrix(0, 2) * -1.0#
      Me.m_dblMatrix(0, 3) = Me.m_dblMatrix(0, 3) * -1.0#
    End If
    Dim dblTemp As Double
    Dim dblSum As Double
    dblSum = Me.m_dblMatrix(0, 0) + Me.m_dblMatrix(1, 1) + Me.m_dblMatrix(2, 2)
    ' if the sum > 0, we won't have to worry about precision errors
    If dblSum > 0.0 Then
      dblTemp = (dblSum + 1.0#) ^ 0.5
      dblQuat(3) = dblTemp / 2.0#
      dblTemp = 0.5 / dblTemp
      dblQuat(0) = dblTemp * (Me.m_dblMatrix(1, 2) - Me.m_dblMatrix(2, 1))
      dblQuat(1) = dblTemp * (Me.m_dblMatrix(2, 0) - Me.m_dblMatrix(0, 2))
      dblQuat(2) = dblTemp * (Me.m_dblMatrix(0, 1) - Me.m_dblMatrix(1, 0))
    Else ' we need to re-evaluate
      ' Need some variables:
      ' this index variable is just the number 1,2,0, that represents an increment sequence for accessing 
      ' diagonal elements
      Dim lngIndecies(2) As Short
      Dim lngIdx As Short
      Dim lngJdx As Short
      Dim lngKdx As Short

      lngIndecies(0) = 1
      lngIndecies(1) = 2
      lngIndecies(2) = 0
      lngIdx = 0
      lngJdx = 0
      lngKdx = 0

      ' Picks the largest diagonal entry as i. This keeps the square root argument as large as
      ' possible and the later division by dblTemp away from zero.
      If (Me.m_dblMatrix(1, 1) > Me.m_dblMatrix(0, 0)) Then
        lngIdx = 1
      End If
      If (Me.m_dblMatrix(2, 2) > Me.m_dblMatrix(lngIdx, lngIdx)) Then
        lngIdx = 2
      End If

      ' j and k are the next two indices in cyclic order 0,1,2. For example, i=2 gives j=0 and
      ' k=1.
      lngJdx = lngIndecies(lngIdx)
      lngKdx = lngIndecies(lngJdx)

      dblTemp = ((Me.m_dblMatrix(lngIdx, lngIdx) - (Me.m_dblMatrix(lngJdx, lngJdx) + Me.m_dblMatrix(lngKdx, lngKdx))) + 1.0#) ^ 0.5
      dblQuat(lngIdx) = dblTemp / 2.0#
      dblTemp = 0.5 / dblTemp
      dblQuat(3) = dblTemp * (Me.m_dblMatrix(lngJdx, lngKdx) - Me.m_dblMatrix(lngKdx, lngJdx))
      dblQuat(lngJdx) = dblTemp * (Me.m_dblMatrix(lngIdx, lngJdx) + Me.m_dblMatrix(lngJdx, lngIdx))
      dblQuat(lngKdx) = dblTemp * (Me.m_dblMatrix(lngIdx, lngKdx) + Me.m_dblMatrix(lngKdx, lngIdx))
    End If

    ' negated determinant...
    If curDeterminant < 0.0# Then
      ' Undoes the row 0 negation so the caller's matrix is unchanged. It must run before the
      ' early exit paths that could be added below.
      Me.m_dblMatrix(0, 0) = Me.m_dblMatrix(0, 0) * -1.0#
      Me.m_dblMatrix(0, 1) = Me.m_dblMatrix(0, 1) * -1.0#
      Me.m_dblMatrix(0, 2) = Me.m_dblMatrix(0, 2) * -1.0#
      Me.m_dblMatrix(0, 3) = Me.m_dblMatrix(0, 3) * -1.0#
    End If

    dblAngle = 2.0# * MatrixMath.ACos(dblQuat(3))
    ' determine the axis now:
    vecOriginal = New ICVector4d
    vecOriginal.SetPosition(dblQuat(0), dblQuat(1), dblQuat(2))
    vecOriginal.Normalize()

    ' now pass back and convert angle to degrees
    VecX = vecOriginal.X
    VecY = vecOriginal.Y
    VecZ = vecOriginal.Z
    ' 57.29577951308238 is 180 / pi.
    Degrees = dblAngle * 57.29577951308238 'dblAngle * (180 / pi)

    ' clean up
    vecOriginal = Nothing
  End Sub

  Public Sub AcquireMatrix(ByRef dblMatrix(,) As Double)
    MatrixMath.SetMatricesEqual(dblMatrix, Me.m_dblMatrix)
  End Sub
#End Region

#Region "| Properties and setting functions: Adjoint, Determinant, Epsilon, Invert, Value: |"
  Public ReadOnly Property Adjoint() As ICMatrix4d
    Get
      Dim mtxAdjoint As New ICMatrix4d

      Me.GetAdjoint(mtxAdjoint)
      Return mtxAdjoint
    End Get
  End Property

  ''' <summary>
  ''' GetAdjoint fills an adjoint that is thrown away here. Only its returned determinant is kept.
  ''' </summary>
  Public ReadOnly Property Determinant() As Double
    Get
      Dim mtxAdjoint As New ICMatrix4d
      Dim dblDeterminant As Double

      dblDeterminant = Me.GetAdjoint(mtxAdjoint)
      mtxAdjoint = Nothing
      Return dblDeterminant
    End Get
  End Property

  Default Public Property Value(ByVal Row As Integer, ByVal Column As Integer) As Double
    Get
      Return Me.m_dblMatrix(Row, Column)
    End Get
    Set(ByVal Value As Double)
      Me.m_dblMatrix(Row, Column) = Value
      Me.ImplementEpsilon()
    End Set
  End Property
  Public Property Epsilon() As Double
    Set(ByVal dblValue As Double)
      ' track desired tolerance, used in some functions and ensures that extremely 
      ' small values are set to absolute zero
      Me.m_dblEpsilon = dblValue
      Me.ImplementEpsilon()
    End Set
    Get
      Return Me.m_dblEpsilon
    End Get
  End Property

  ''' <summary>
  ''' Replaces this matrix with its inverse, computed as adjoint / determinant. Returns the
  ''' determinant it used, or 0 when the matrix stays singular.
  ''' </summary>
  Public Function Invert() As Double
    Dim dblReturn As Double
    Dim bNegatedDeterminant As Boolean
    Dim iRow As Integer
    Dim iColumn As Integer
    Dim dblTemp As Double
    Dim dblDeterminant As Double
    Dim dblInverseTemp As Double
    Dim iMatrix4d As New ICMatrix4d

    bNegatedDeterminant = False

    ' get the adjoint matrix and find its determinant
    dblDeterminant = Me.GetAdjoint(iMatrix4d)

    If dblDeterminant = 0.0# Then
      bNegatedDeterminant = True
      Dim lngR As Integer
      Dim lngC As Integer
      Dim dblSaved(3, 3) As Double
      MatrixMath.SetMatricesEqual(dblSaved, Me.m_dblMatrix)

      ' The determinant is zero: scale the matrix up and get the determinant again
      For lngR = 0 To 3
        For lngC = 0 To 3
          ' Scaling a 4x4 matrix by 100000 scales its determinant by 100000^4 = 1e20.
          Me.m_dblMatrix(lngR, lngC) = Me.m_dblMatrix(lngR, lngC) * 100000.0#
        Next lngC
      Next lngR
      ' try again
      dblDeterminant = Me.GetAdjoint(iMatrix4d)
      If dblDeterminant = 0.0# Then
        ' it's still degenerate, e.g., infinite inverse
        MatrixMath.SetMatricesEqual(Me.m_dblMatrix, dblSaved)
        dblReturn = 0.0#
        GoTo CleanupAndLeave
      End If
    End If

    dblInverseTemp = 1.0# / dblDeterminant
    For iRow = 0 To 3
      For iColumn = 0 To 3
        Me.m_dblMatrix(iRow, iColumn) = iMatrix4d.Value(iRow, iColumn) * dblInverseTemp
      Next iColumn
    Next iRow

    If bNegatedDeterminant Then
      Dim lngR As Integer
      Dim lngC As Integer

      ' the inverse of the scaled matrix is scaled back by the same factor
      For lngR = 0 To 3
        For lngC = 0 To 3
          ' The inverse of (k*M) is (1/k)*inverse(M). Multiplying by k = 100000 again gives the
          ' inverse of the unscaled matrix.
          Me.m_dblMatrix(lngR, lngC) = Me.m_dblMatrix(lngR, lngC) * 100000.0#
        Next lngC
      Next lngR
    End If
    ' On the scaled path this is the determinant of the scaled matrix, not of the original.
    dblReturn = dblDeterminant
CleanupAndLeave:
    iMatrix4d = Nothing

    Invert = dblReturn
  End Function

  Private Sub GetRotationalMatrix(ByRef dMatrix(,) As Double)
    Dim lngR As Integer
    Dim lngC As Integer
    For lngR = 0 To 2
      For lngC = 0 To 2
        dMatrix(lngR, lngC) = Me.m_dblMatrix(lngR, lngC)
      Next lngC
    Next lngR
  End Sub
#End Region
#Region "| Matrix-specific operations: |"

  ''' <summary>
  ''' Uses only the upper 3x3, so translation in row 3 is ignored. The input is treated as a row
  ''' vector multiplied by the matrix.
  ''' </summary>
  Public Function MultiplyByVector(ByRef Vector As ICVector4d) As ICVector4d
    Dim iVector4d As New ICVector4d
    Dim dRVector(2) As Double
    Dim dVector(2) As Double
    Dim dMtx(2, 2) As Double
    Me.GetRotationalMatrix(dMtx)

    dVector(0) = Vector(0)
    dVector(1) = Vector(1)
    dVector(2) = Vector(2)
    MatrixMath.MultiplyMatrices(dVector, dMtx, dRVector)

    iVector4d.SetPosition(dRVector(0), dRVector(1), dRVector(2))
    MultiplyByVector = iVector4d
  End Function

  ''' <summary>
  ''' Me takes the product's values and also its epsilon. That epsilon is the default from New, not
  ''' Me's previous one.
  ''' </summary>
  Public Sub MultiplySelfByMatrix(ByRef Matrix4d As ICMatrix4d)
    Dim mtxReturn As ICMatrix4d

    mtxReturn = Me.MultiplyByMatrix(Matrix4d)
    Me.Copy(mtxReturn)
  End Sub

  ''' <summary>
  ''' Returns a new matrix and leaves Me unchanged. Me is the left operand of the product. SetMatrix
  ''' does not apply epsilon, so tiny entries of the result are kept.
  ''' </summary>
  Public Function MultiplyByMatrix(ByRef Matrix4d As ICMatrix4d) As ICMatrix4d
    Dim dlbResult(,) As Double
    Dim dblToMult(3, 3) As Double
    Dim Matrix As ICMatrix4d

    Matrix4d.AcquireMatrix(dblToMult)

    MatrixMath.MultiplyMatrices(Me.m_dblMatrix, dblToMult, dlbResult)
    Matrix = New ICMatrix4d
    Matrix.SetMatrix(Matrix:=dlbResult)
    Return Matrix
  End Function

  ' convenience methods:
  ' for matrix multiply
  Public Sub MultiplyTwoMatrices(ByRef dblMatrixOne(,) As Double, ByRef dblMatrixTwo(,) As Double, ByRef dblResultMatrix(,) As Double)
    ' matrix mult
    MatrixMath.MultiplyMatrices(dblMatrixOne, dblMatrixTwo, dblResultMatrix)
  End Sub

  Public Sub MultiplyTwoMatrices(ByRef dblMatrixOne() As Double, ByRef dblMatrixTwo(,) As Double, ByRef dblResultMatrix() As Double)
    ' matrix mult
    MatrixMath.MultiplyMatrices(dblMatrixOne, dblMatrixTwo, dblResultMatrix)
  End Sub
  ' to set a matrix equal to another
  Public Sub SetMatricesEqual(ByRef dblToMatrix() As Double, ByRef dblFromMatrix() As Double)
    MatrixMath.SetMatricesEqual(dblToMatrix, dblFromMatrix)
  End Sub
#End Region
#Region "| Specialized matrices: identity, translations, transformations, rotations: |"

  Public Sub MakeIdentity()
    '[--------------------------------------------------------------------
    ' Purpose:    change the current matrix to the identity matrix
    ' Parameters: NONE
    ' NOTES:      NONE
    '--------------------------------------------------------------------]
    Me.Zero()
    Me.m_dblMatrix(0, 0) = 1.0#
    Me.m_dblMatrix(1, 1) = 1.0#
    Me.m_dblMatrix(2, 2) = 1.0#
    Me.m_dblMatrix(3, 3) = 1.0#
  End Sub

  Public Sub SetScaling(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, Optional ByVal ApplyToCurrent As Boolean = False)
    '[--------------------------------------------------------------------
    ' Purpose:    set a scaling matrix
    ' Parameters: X - scaling factor in X-direction
    '             Y - scaling factor in Y-direction
    '             Z - scaling factor in Z-direction
    '             ApplyToCurrent - Boolean specifying whether or not to apply
    '                to the current matrix
    ' NOTES:      NONE
    '--------------------------------------------------------------------]
    Dim Matrix(3, 3) As Double
    Dim MultMatrix(,) As Double
    Matrix(0, 0) = X : Matrix(1, 1) = Y
    Matrix(2, 2) = Z : Matrix(3, 3) = 1.0#

    If ApplyToCurrent Then
      ' apply the scale matrix to the current matrix
      MatrixMath.MultiplyMatrices(Me.m_dblMatrix, Matrix, MultMatrix)
      MatrixMath.SetMatricesEqual(Me.m_dblMatrix, MultMatrix)
    Else
      ' set the current matrix as a scale matrix
      MatrixMath.SetMatricesEqual(Me.m_dblMatrix, Matrix)
    End If
    Me.ImplementEpsilon()
  End Sub

  ''' <summary>
  ''' These are the diagonal entries. They equal the scale factors only when no rotation is mixed
  ''' in.
  ''' </summary>
  Public Sub GetScaling(ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
    X = Me.m_dblMatrix(0, 0) : Y = Me.m_dblMatrix(1, 1)
    Z = Me.m_dblMatrix(2, 2)
  End Sub

  ''' <summary>
  ''' Translation lives in row 3, matching the row-vector convention used by MultiplyByVector.
  ''' </summary>
  Public Sub GetTranslation(ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
    X = Me.m_dblMatrix(3, 0) : Y = Me.m_dblMatrix(3, 1)
    Z = Me.m_dblMatrix(3, 2)
  End Sub

  Public Sub SetRotationFromAxisAndPlaneToXYPlane(ByRef Axis As ICVector4d, ByRef PlaneTangent As ICVector4d)
    ' compute a rotation matrix transforming from the Axis to the +X axis and PlaneTangent to the 
    ' +X-Y plane
    Dim ptBase As ICVector4d
    Dim vecX As ICVector4d
    Dim vec_Y As ICVector4d
    Dim mtxTo_XAxis As ICMatrix4d
    Dim dblAngle As Double
    Dim mtxTo_XYPlane As ICMatrix4d
    Dim vecT As ICVector4d

    ptBase = New ICVector4d : ptBase.SetPosition(0.0#, 0.0#, 0.0#)
    vecX = New ICVector4d : vecX.SetPosition(1.0#, 0.0#, 0.0#)
    vec_Y = New ICVector4d : vec_Y.SetPosition(0.0#, 1.0#, 0.0#)

    ' set identity
    mtxTo_XAxis = New ICMatrix4d : Call mtxTo_XAxis.SetRotationFromPtAndVecToPtAndVec(ptBase, Axis, ptBase, vecX)

    ' now, we have to put the plane vector into the X-Y plane, for this we rotate about the X *axis* 
    ' (#1), into the X-Y plane
    vecT = mtxTo_XAxis.MultiplyByVector(Vector:=PlaneTangent)
    ' Dropping the X component projects the tangent onto the Y-Z plane. The rotation about X is
    ' then measured from +Y.
    vecT.SetPosition(0.0#, vecT.Y, vecT.Z)
    mtxTo_XYPlane = New ICMatrix4d
    Select Case vecT.GetColinearStatus(vec_Y)
    Case ICVector4d.ICColinearStatus.ICColinearStatus_OppositeDirection
      mtxTo_XYPlane.SetRotationFromPointAxisAndAngle(Point:=ptBase, Axis:=vecX, Degrees:=180)
    Case Else
      dblAngle = vecT.AngleBetween(vec_Y)
      ' The sign of Z chooses the rotation direction, because AngleBetween gives only the size of
      ' the angle.
      If vecT.Z > 0.0# Then
        mtxTo_XYPlane.SetRotationFromPointAxisAndAngle(Point:=ptBase, Axis:=vecX, Degrees:=-dblAngle)
      Else
        mtxTo_XYPlane.SetRotationFromPointAxisAndAngle(Point:=ptBase, Axis:=vecX, Degrees:=dblAngle)
      End If
    End Select
    Me.MakeIdentity()
    ' add them together
    Me.MultiplySelfByMatrix(mtxTo_XAxis)
    Me.MultiplySelfByMatrix(mtxTo_XYPlane)

    ' release everything
    ptBase = Nothing
    vecX = Nothing : vec_Y = Nothing
    mtxTo_XAxis = Nothing : mtxTo_XYPlane = Nothing
    vecT = Nothing
  End Sub

  Public Sub SetRotationFromAxisAndPlaneToAxisAndPlane(ByRef FromAxis As ICVector4d, ByRef FromPlaneTangent As ICVector4d, ByRef ToAxis As ICVector4d, ByRef ToPlaneTangent As ICVector4d)
    Dim mtxToXYPlaneFrom As ICMatrix4d
    Dim mtxToXYPlaneTo As ICMatrix4d

    mtxToXYPlaneFrom = New ICMatrix4d : Call mtxToXYPlaneFrom.SetRotationFromAxisAndPlaneToXYPlane(Axis:=FromAxis, PlaneTangent:=FromPlaneTangent)

    mtxToXYPlaneTo = New ICMatrix4d : Call mtxToXYPlaneTo.SetRotationFromAxisAndPlaneToXYPlane(Axis:=ToAxis, PlaneTangent:=ToPlaneTangent)

    ' invert mtxToXYPlaneTo
    Call mtxToXYPlaneTo.Invert()

    ' add mtxToXYPlaneFrom and mtxToXYPlaneTo regular matrix concatenating
    Me.MakeIdentity()
    Me.MultiplySelfByMatrix(mtxToXYPlaneFrom)
    Me.MultiplySelfByMatrix(mtxToXYPlaneTo)

    ' release everything
    mtxToXYPlaneFrom = Nothing : mtxToXYPlaneTo = Nothing
  End Sub

  Public Sub SetRotationFromPtAxisAndPlaneToPtAxisAndPlane(ByRef FromPoint As ICVector4d, ByRef FromAxis As ICVector4d, ByRef FromPlaneTangent As ICVector4d, ByRef ToPoint As ICVector4d, ByRef ToAxis As ICVector4d, ByRef ToPlaneTangent As ICVector4d)
    Dim mtxTranslateFrom As ICMatrix4d
    Dim mtxTranslateTo As ICMatrix4d
    Dim mtx_RotateAxisAndPlane As ICMatrix4d

    ' translate by -1 * FromPoint
    mtxTranslateFrom = New ICMatrix4d
    Call mtxTranslateFrom.SetTranslation(-FromPoint.X, -FromPoint.Y, -FromPoint.Z, False)

    mtxTranslateTo = New ICMatrix4d
    Call mtxTranslateTo.SetTranslation(ToPoint.X, ToPoint.Y, ToPoint.Z, False)

    ' rotate parts
    mtx_RotateAxisAndPlane = New ICMatrix4d
    Call mtx_RotateAxisAndPlane.SetRotationFromAxisAndPlaneToAxisAndPlane(FromAxis, FromPlaneTangent, ToAxis, ToPlaneTangent)

    ' add them together regular matrix concatenating
    Me.MakeIdentity()
    ' Order matters: move FromPoint to the origin, rotate, then move the origin to ToPoint.
    Me.MultiplySelfByMatrix(mtxTranslateFrom)
    Me.MultiplySelfByMatrix(mtx_RotateAxisAndPlane)
    Me.MultiplySelfByMatrix(mtxTranslateTo)

    ' release everything
    mtxTranslateFrom = Nothing : mtxTranslateTo = Nothing : mtx_RotateAxisAndPlane = Nothing
  End Sub

  Public Sub SetRotation(ByVal Axis As Integer, ByVal Degrees As Double, Optional ByVal ApplyToCurrent As Boolean = False)
    '[--------------------------------------------------------------------
    ' Purpose:    set a rotation about an *axis*
    ' Parameters: Axis - enumerated value specify principal axis (see
    '               constant declarations)
    '             Degrees - rotation in degrees...not radians
    '             ApplyToCurrent - Boolean specifying whether or not to apply
    '                to the current matrix
    ' NOTES:      NONE
    '--------------------------------------------------------------------]

    Const dblPI = 3.14159265358979
    Dim dblRadians As Double
    Dim Matrix(3, 3) As Double
    Dim MultMatrix(,) As Double
    Dim dblCos As Double, dblSin As Double

    dblRadians = Degrees * (dblPI / 180)
    dblCos = Math.Cos(dblRadians) : dblSin = Math.Sin(dblRadians)

    ' Any other Axis value leaves the array all zeros, so the result is a zero matrix.
    Select Case Axis
      Case 1 ' X Axis
        Matrix(0, 0) = 1.0#
        Matrix(1, 1) = dblCos : Matrix(1, 2) = dblSin
        Matrix(2, 1) = -dblSin : Matrix(2, 2) = dblCos
        Matrix(3, 3) = 1.0#
      Case 2 ' Y Axis
        Matrix(0, 0) = dblCos : Matrix(2, 0) = dblSin
        Matrix(1, 1) = 1.0#
        Matrix(0, 2) = -dblSin : Matrix(2, 2) = dblCos
        Matrix(3, 3) = 1.0#
      Case 3 ' Z Axis
        Matrix(0, 0) = dblCos : Matrix(1, 0) = -dblSin
        Matrix(0, 1) = dblSin : Matrix(1, 1) = dblCos
        Matrix(2, 2) = 1.0#
        Matrix(3, 3) = 1.0#
    End Select

    ' The current matrix is the left operand, so with row vectors this rotation is applied after
    ' the existing transform.
    If ApplyToCurrent Then
      ' apply the matrix to the current matrix
      MatrixMath.MultiplyMatrices(Me.m_dblMatrix, Matrix, MultMatrix)
      MatrixMath.SetMatricesEqual(Me.m_dblMatrix, MultMatrix)
    Else
      ' set the current matrix as a rotation matrix
      MatrixMath.SetMatricesEqual(Me.m_dblMatrix, Matrix)
    End If
    Me.ImplementEpsilon()
  End Sub

  Public Sub SetRotationFromPointAxisAndAngle(ByRef Point As ICVector4d, ByRef Axis As ICVector4d, ByVal Degrees As Double)
    '[--------------------------------------------------------------------
    ' Purpose:    set a rotation about an arbitrary axis
    ' Parameters: Point - base of Axis to rotation about
    '             Axis - rotation axis vector
    '             Degrees - rotation angle
    ' NOTES:      NONE
    '--------------------------------------------------------------------]
    Dim vecAxis As ICVector4d
    Dim mtxRotateAboutPt As ICMatrix4d

    ' set up the axis
    vecAxis = New ICVector4d
    Call vecAxis.Copy(Axis)
    Call vecAxis.Normalize()
    ' get the rotation about the pivot
    Call Me.SetRotationAboutArbitraryAxis(vecAxis, Degrees, False)

    ' will translate it to pivot point:
    mtxRotateAboutPt = New ICMatrix4d
    Call mtxRotateAboutPt.SetTranslation(Point(0), Point(1), Point(2), False)
    ' rotation
    Call Me.MultiplySelfByMatrix(Matrix4d:=mtxRotateAboutPt)

    ' cleanup
    vecAxis = Nothing
    mtxRotateAboutPt = Nothing
  End Sub


#End Region

#Region "| Private Methods |"

  ''' <summary>
  ''' Entries whose magnitude is strictly below epsilon become exactly 0. Example with the default
  ''' 1e-9: 5e-10 becomes 0, while 1e-9 itself is kept.
  ''' </summary>
  Private Sub ImplementEpsilon()
    '[--------------------------------------------------------------------
    ' Purpose:    implement an epsilon value with a matrix
    ' Parameters: NONE
    ' NOTES:      NONE
    '--------------------------------------------------------------------]
    Dim dblValue As Double
    Dim lngRow As Integer
    Dim lngCol As Integer

    ' check to see if values are within the epsilon tolerance, set them to zero if so
    For lngRow = 0 To 3
      For lngCol = 0 To 3
        dblValue = Me.m_dblMatrix(lngRow, lngCol)
        If dblValue > 0.0# And (dblValue - Me.m_dblEpsilon) < 0.0# Then
          Me.m_dblMatrix(lngRow, lngCol) = 0.0#
        ElseIf dblValue < 0.0# And (dblValue + Me.m_dblEpsilon) > 0.0# Then
          Me.m_dblMatrix(lngRow, lngCol) = 0.0#
        End If
      Next lngCol
    Next lngRow
  End Sub

#End Region
#End Region
End Class
