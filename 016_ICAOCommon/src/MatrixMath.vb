' Trigonometric helpers and small routines for Double arrays, plus axis aliases that map to the
' position component's X, Y and Z variables. The matrix routines take arrays ByRef. When the
' bounds are unsuitable they exit early and leave the output unchanged. Their Integer result is
' never assigned, so they return 0.
Imports DordaTra

Module MatrixMath
    Public Const dblPI As Double = 3.14159265358979
    Public Const dblEpsilon As Double = 0.000000001

    Public AXIS_X As EyePositionAndAnchorComponentVariables = EyePositionAndAnchorComponentVariables.eShapePositionX
    Public AXIS_Y As EyePositionAndAnchorComponentVariables = EyePositionAndAnchorComponentVariables.eShapePositionY
    Public AXIS_Z As EyePositionAndAnchorComponentVariables = EyePositionAndAnchorComponentVariables.eShapePositionZ

    ''' <summary>
    ''' The input is clamped to [-1, 1], then acos(x) = atan(-x / sqrt(1 - x²)) + 2·atan(1) is used,
    ''' where 2·atan(1) is π/2; for example, 0 gives π/2. At ±1 the square root is 0, so those cases
    ''' are returned directly: 1 gives 0 and -1 gives π.
    ''' </summary>
    Public Function ACos(ByVal Number As Double) As Double
        If Number > 1 Then Number = 1
        If Number < -1 Then Number = -1
        If (Number = 1) Then
            ACos = 0
        ElseIf Math.Sqrt(-Number * Number + 1) = 0 Then
            ACos = Math.PI
        Else
            ACos = Math.Atan(-Number / Math.Sqrt(-Number * Number + 1)) + 2 * Math.Atan(1)
        End If
    End Function

    ''' <summary>
    ''' Uses asin(x) = atan(x / sqrt(1 - x²)); for example, 0.5 gives atan(0.577), which is π/6.
    ''' There is no clamping, and 1 is handled on its own because its square root is 0.
    ''' </summary>
    Public Function ASin(ByVal Number As Double) As Double
        If (Number = 1) Then
            ASin = dblPI / 2
        Else
            ASin = Math.Atan(Number / Math.Sqrt(-Number * Number + 1))
        End If
    End Function

    ''' <summary>
    ''' Counts dimensions by calling UBound on dimension 2, 3 and so on until it throws, starting
    ''' from 1; if dimension 2 throws, the result is 1.
    ''' </summary>
    Public Function GetMatrixDimensions(ByRef dblMatrix() As Double) As Integer

        Dim blnError As Boolean
        Dim Ex As Exception

        blnError = True
        GetMatrixDimensions = 1
        Do While blnError
            Try
                UBound(dblMatrix, GetMatrixDimensions + 1)
                GetMatrixDimensions = GetMatrixDimensions + 1
            Catch Ex
                blnError = False
            End Try
        Loop

    End Function

    Public Function MultiplyMatrices(ByRef dblOriginalMatrix(,) As Double, ByRef dblMultiplyMatrix(,) As Double, ByRef dblResultMatrix(,) As Double) As Integer

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim total As Double

        Dim firstBoundary1 As Integer = UBound(dblOriginalMatrix, 1)
        Dim firstBoundary2 As Integer = UBound(dblOriginalMatrix, 2)

        Dim secondBoundary1 As Integer = UBound(dblMultiplyMatrix, 1)
        Dim secondBoundary2 As Integer = UBound(dblMultiplyMatrix, 2)

        'Check the multiplication and resulting matrices will be valid
        If firstBoundary2 > secondBoundary1 Then Exit Function

        Try
            ' The result takes the first matrix's rows and the second's columns; for example,
            ' UBounds (1,2) times (2,3) give (1,3), which is a 2×4 result.
            ReDim dblResultMatrix(firstBoundary1, secondBoundary2)
        Catch ex As Exception
            Exit Function
        End Try

        For i = 0 To firstBoundary1
            For k = 0 To secondBoundary2
                total = 0
                For j = 0 To firstBoundary2
                    total = total + (dblOriginalMatrix(i, j) * dblMultiplyMatrix(j, k))
                Next j
                dblResultMatrix(i, k) = total
            Next k
        Next i

    End Function

    ''' <summary>
    ''' Treats the vector as a row vector, so its length must not exceed the matrix's rows; a
    ''' length-3 vector times a 3×2 matrix gives a length-2 result.
    ''' </summary>
    Public Function MultiplyMatrices(ByRef dblOriginalMatrix() As Double, ByRef dblMultiplyMatrix(,) As Double, ByRef dblResultMatrix() As Double) As Integer

        Dim i As Integer
        Dim j As Integer
        Dim total As Double

        Dim firstBoundary1 As Integer = UBound(dblOriginalMatrix, 1)

        Dim secondBoundary1 As Integer = UBound(dblMultiplyMatrix, 1)
        Dim secondBoundary2 As Integer = UBound(dblMultiplyMatrix, 2)

        'Check the multiplication and resulting matrices will be valid
        If firstBoundary1 > secondBoundary1 Then Exit Function

        Try
            ReDim dblResultMatrix(secondBoundary2)
        Catch ex As Exception
            Exit Function
        End Try

        For i = 0 To secondBoundary2
            total = 0
            For j = 0 To firstBoundary1
                total = total + (dblOriginalMatrix(j) * dblMultiplyMatrix(j, i))
            Next j
            dblResultMatrix(i) = total
        Next i

    End Function

    ''' <summary>
    ''' Copies element by element into the existing target array, so the target keeps its own
    ''' instance. If either UBound differs, nothing is copied.
    ''' </summary>
    Public Function SetMatricesEqual(ByRef dblToMatrix(,) As Double, ByRef dblFromMatrix(,) As Double) As Integer

        Dim i As Integer
        Dim j As Integer

        Dim dim1ToMatrix As Integer = UBound(dblToMatrix, 1)
        Dim dim2ToMatrix As Integer = UBound(dblToMatrix, 2)
        Dim dim1FromMatrix As Integer = UBound(dblFromMatrix, 1)
        Dim dim2FromMatrix As Integer = UBound(dblFromMatrix, 2)

        If dim1ToMatrix <> dim1FromMatrix Or dim2ToMatrix <> dim2FromMatrix Then Exit Function

        For i = 0 To dim1ToMatrix
            For j = 0 To dim2ToMatrix
                dblToMatrix(i, j) = dblFromMatrix(i, j)
            Next j
        Next i

    End Function

    ''' <summary>
    ''' One-dimensional version; it copies only when both upper bounds match.
    ''' </summary>
    Public Function SetMatricesEqual(ByRef dblToMatrix() As Double, ByRef dblFromMatrix() As Double) As Integer

        Dim i As Integer

        Dim dim1ToMatrix As Integer = UBound(dblToMatrix, 1)
        Dim dim1FromMatrix As Integer = UBound(dblFromMatrix, 1)

        If dim1ToMatrix <> dim1FromMatrix Then Exit Function

        For i = 0 To dim1ToMatrix
            dblToMatrix(i) = dblFromMatrix(i)
        Next i

    End Function

End Module
