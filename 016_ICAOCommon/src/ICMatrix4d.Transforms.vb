''' <summary>
''' Adjoint, translations, rotations about an arbitrary axis and points through the matrix. Like
''' the rest of the class, points are row vectors multiplied by the matrix and the translation
''' lives in row 3.
''' </summary>
Partial Public Class ICMatrix4d

  ''' <summary>
  ''' Fills Adjoint with the adjoint (the transposed cofactors) of this matrix and returns the
  ''' determinant, so that the inverse is Adjoint / determinant.
  ''' </summary>
  Public Function GetAdjoint(ByRef Adjoint As ICMatrix4d) As Double
    Dim dblAdjoint(3, 3) As Double
    Dim dblDeterminant As Double
    Dim iRow As Integer
    Dim iCol As Integer

    For iRow = 0 To 3
      For iCol = 0 To 3
        ' The cofactor of (iRow, iCol) goes to (iCol, iRow).
        dblAdjoint(iCol, iRow) = Me.GetMinor(iRow, iCol) * If((iRow + iCol) Mod 2 = 0, 1.0#, -1.0#)
      Next iCol
    Next iRow

    ' Expanded along row 0.
    For iCol = 0 To 3
      dblDeterminant = dblDeterminant + Me.m_dblMatrix(0, iCol) * dblAdjoint(iCol, 0)
    Next iCol

    If Adjoint Is Nothing Then Adjoint = New ICMatrix4d
    Adjoint.SetMatrix(dblAdjoint)
    Return dblDeterminant
  End Function

  ''' <summary>
  ''' The determinant of the 3x3 matrix left without Row and Column.
  ''' </summary>
  Private Function GetMinor(ByVal Row As Integer, ByVal Column As Integer) As Double
    Dim lngRows(2) As Integer
    Dim lngCols(2) As Integer
    Dim lngIndex As Integer
    Dim lngCount As Integer
    Dim m(,) As Double = Me.m_dblMatrix

    lngCount = 0
    For lngIndex = 0 To 3
      If lngIndex <> Row Then lngRows(lngCount) = lngIndex : lngCount = lngCount + 1
    Next lngIndex
    lngCount = 0
    For lngIndex = 0 To 3
      If lngIndex <> Column Then lngCols(lngCount) = lngIndex : lngCount = lngCount + 1
    Next lngIndex

    Return m(lngRows(0), lngCols(0)) * (m(lngRows(1), lngCols(1)) * m(lngRows(2), lngCols(2)) - m(lngRows(1), lngCols(2)) * m(lngRows(2), lngCols(1))) _
         - m(lngRows(0), lngCols(1)) * (m(lngRows(1), lngCols(0)) * m(lngRows(2), lngCols(2)) - m(lngRows(1), lngCols(2)) * m(lngRows(2), lngCols(0))) _
         + m(lngRows(0), lngCols(2)) * (m(lngRows(1), lngCols(0)) * m(lngRows(2), lngCols(1)) - m(lngRows(1), lngCols(1)) * m(lngRows(2), lngCols(0)))
  End Function

  ''' <summary>
  ''' Without ApplyToCurrent only the translation (row 3) is replaced and the rotation is kept;
  ''' with it the current matrix is followed by the translation.
  ''' </summary>
  Public Sub SetTranslation(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, Optional ByVal ApplyToCurrent As Boolean = False)
    Dim Matrix(3, 3) As Double
    Dim MultMatrix(,) As Double

    If ApplyToCurrent Then
      Matrix(0, 0) = 1.0# : Matrix(1, 1) = 1.0#
      Matrix(2, 2) = 1.0# : Matrix(3, 3) = 1.0#
      Matrix(3, 0) = X : Matrix(3, 1) = Y : Matrix(3, 2) = Z
      MatrixMath.MultiplyMatrices(Me.m_dblMatrix, Matrix, MultMatrix)
      MatrixMath.SetMatricesEqual(Me.m_dblMatrix, MultMatrix)
    Else
      Me.m_dblMatrix(3, 0) = X : Me.m_dblMatrix(3, 1) = Y
      Me.m_dblMatrix(3, 2) = Z
    End If
    Me.ImplementEpsilon()
  End Sub

  ''' <summary>
  ''' A right-handed rotation of Degrees about Axis through the origin, as SetRotation does for the
  ''' Y and Z axes. The axis need not be a unit vector.
  ''' </summary>
  Public Sub SetRotationAboutArbitraryAxis(ByRef Axis As ICVector4d, ByVal Degrees As Double, Optional ByVal ApplyToCurrent As Boolean = False)
    Dim vecAxis As New ICVector4d
    Dim Matrix(3, 3) As Double
    Dim MultMatrix(,) As Double
    Dim dblRadians As Double
    Dim dblCos As Double, dblSin As Double, dblT As Double
    Dim x As Double, y As Double, z As Double

    vecAxis.Copy(Axis)
    vecAxis.Normalize()
    x = vecAxis.X : y = vecAxis.Y : z = vecAxis.Z

    dblRadians = Degrees * (MatrixMath.dblPI / 180)
    dblCos = Math.Cos(dblRadians) : dblSin = Math.Sin(dblRadians)
    dblT = 1.0# - dblCos

    Matrix(0, 0) = dblCos + x * x * dblT
    Matrix(0, 1) = x * y * dblT + z * dblSin
    Matrix(0, 2) = x * z * dblT - y * dblSin
    Matrix(1, 0) = x * y * dblT - z * dblSin
    Matrix(1, 1) = dblCos + y * y * dblT
    Matrix(1, 2) = y * z * dblT + x * dblSin
    Matrix(2, 0) = x * z * dblT + y * dblSin
    Matrix(2, 1) = y * z * dblT - x * dblSin
    Matrix(2, 2) = dblCos + z * z * dblT
    Matrix(3, 3) = 1.0#

    If ApplyToCurrent Then
      MatrixMath.MultiplyMatrices(Me.m_dblMatrix, Matrix, MultMatrix)
      MatrixMath.SetMatricesEqual(Me.m_dblMatrix, MultMatrix)
    Else
      MatrixMath.SetMatricesEqual(Me.m_dblMatrix, Matrix)
    End If
    Me.ImplementEpsilon()
  End Sub

  ''' <summary>
  ''' Moves FromPoint to ToPoint and turns FromVector onto ToVector: the shortest turn about the
  ''' axis normal to both, or a half turn when they point opposite ways.
  ''' </summary>
  Public Sub SetRotationFromPtAndVecToPtAndVec(ByRef FromPoint As ICVector4d, ByRef FromVector As ICVector4d, ByRef ToPoint As ICVector4d, ByRef ToVector As ICVector4d)
    Dim mtxTranslateFrom As New ICMatrix4d
    Dim mtxTranslateTo As New ICMatrix4d
    Dim mtxRotate As New ICMatrix4d
    Dim vecAxis As ICVector4d

    mtxTranslateFrom.SetTranslation(-FromPoint.X, -FromPoint.Y, -FromPoint.Z, False)
    mtxTranslateTo.SetTranslation(ToPoint.X, ToPoint.Y, ToPoint.Z, False)

    Select Case FromVector.GetColinearStatus(ToVector)
      Case ICVector4d.ICColinearStatus.ICColinearStatus_SameDirection
        ' no turn
      Case ICVector4d.ICColinearStatus.ICColinearStatus_OppositeDirection
        ' Any axis normal to FromVector gives the half turn.
        vecAxis = New ICVector4d
        vecAxis.SetPosition(1.0#, 0.0#, 0.0#)
        If FromVector.GetColinearStatus(vecAxis) <> ICVector4d.ICColinearStatus.ICColinearStatus_NotColinear Then
          vecAxis.SetPosition(0.0#, 1.0#, 0.0#)
        End If
        vecAxis = FromVector.Cross(vecAxis)
        mtxRotate.SetRotationAboutArbitraryAxis(vecAxis, 180.0#, False)
      Case Else
        vecAxis = FromVector.Cross(ToVector)
        mtxRotate.SetRotationAboutArbitraryAxis(vecAxis, FromVector.AngleBetween(ToVector), False)
    End Select

    Me.MakeIdentity()
    Me.MultiplySelfByMatrix(mtxTranslateFrom)
    Me.MultiplySelfByMatrix(mtxRotate)
    Me.MultiplySelfByMatrix(mtxTranslateTo)
  End Sub

  ''' <summary>
  ''' The point through the whole matrix, translation included (MultiplyByVector leaves it out).
  ''' </summary>
  Public Function MultiplyByPoint(ByRef Point As ICVector4d) As ICVector4d
    Dim iVector4d As New ICVector4d
    Dim dRVector(3) As Double
    Dim dVector(3) As Double

    dVector(0) = Point(0)
    dVector(1) = Point(1)
    dVector(2) = Point(2)
    dVector(3) = 1.0#
    MatrixMath.MultiplyMatrices(dVector, Me.m_dblMatrix, dRVector)

    iVector4d.SetPosition(dRVector(0), dRVector(1), dRVector(2))
    Return iVector4d
  End Function

End Class
