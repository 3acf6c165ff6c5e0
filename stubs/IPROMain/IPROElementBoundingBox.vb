' Stand-in for IPROMain's bounding box of an element (the library is not available here). Written
' from the calls of the parts that use it: the box around the bodies of the parts under the element
' (each part's IZBody box, in system units, carried through the element tree's transforms), in the
' element's own frame or in the scene's, converted to page units.
Imports interop.ValvaVik

Public Class IPROElementBoundingBox

    Private ReadOnly m_cIZElement As IZElement

    ''' <summary>The corners of the box, in page units: 1 the lowest, 2 the highest.</summary>
    Public ReadOnly Property BoundPoint1 As New ICAOCommon.ICVector4d
    Public ReadOnly Property BoundPoint2 As New ICAOCommon.ICVector4d

    Public ReadOnly Property DistX As Double
        Get
            Return BoundPoint2.X - BoundPoint1.X
        End Get
    End Property

    Public ReadOnly Property DistY As Double
        Get
            Return BoundPoint2.Y - BoundPoint1.Y
        End Get
    End Property

    Public ReadOnly Property DistZ As Double
        Get
            Return BoundPoint2.Z - BoundPoint1.Z
        End Get
    End Property

    Public Sub New(ByVal cIZElement As IZElement)
        m_cIZElement = cIZElement
    End Sub

    ''' <summary>
    ''' Calculates the box: in the scene's frame with bGlobal, else in the element's own frame. False
    ''' when the element has no part with a body.
    ''' </summary>
    Public Function CalculateBoundingBox(Optional ByVal bGlobal As Boolean = False) As Boolean
        Dim cBoxes As List(Of Double(,)) = GetPartBoxes(bGlobal)
        If cBoxes.Count = 0 Then Return False

        Dim dMin() As Double = {Double.MaxValue, Double.MaxValue, Double.MaxValue}
        Dim dMax() As Double = {Double.MinValue, Double.MinValue, Double.MinValue}
        For Each dCorners As Double(,) In cBoxes
            For i As Integer = 0 To 7
                For j As Integer = 0 To 2
                    dMin(j) = Math.Min(dMin(j), dCorners(i, j))
                    dMax(j) = Math.Max(dMax(j), dCorners(i, j))
                Next
            Next
        Next

        Dim cUnits As New IPROUnits(m_cIZElement)
        Dim P As Func(Of Double, Double) = Function(d) cUnits.ConvertUnits(Nothing, d, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
        BoundPoint1.SetPosition(P(dMin(0)), P(dMin(1)), P(dMin(2)))
        BoundPoint2.SetPosition(P(dMax(0)), P(dMax(1)), P(dMax(2)))
        Return True
    End Function

    ''' <summary>
    ''' The eight corners (system units) of the body box of each part under the element (the
    ''' element itself when it is a part), in the element's frame or, with bGlobal, the scene's.
    ''' </summary>
    Public Function GetPartBoxes(ByVal bGlobal As Boolean) As List(Of Double(,))
        Dim cBoxes As New List(Of Double(,))
        Dim dFrame() As Double = {1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1}
        If bGlobal Then dFrame = MatrixData(CType(m_cIZElement, IZSceneElement).GetTransformToGlobal())
        AddBoxes(m_cIZElement, dFrame, cBoxes)
        Return cBoxes
    End Function

    Private Shared Sub AddBoxes(ByVal cIZElement As IZElement, ByVal dToFrame() As Double, ByVal cBoxes As List(Of Double(,)))
        If cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
            Dim cIZChild As IZElement = cIZElement.GetFirstChild()
            Do While cIZChild IsNot Nothing
                Dim dChild() As Double = Multiply(MatrixData(CType(cIZChild, IZSceneElement).GetTransformToParent()), dToFrame)
                AddBoxes(cIZChild, dChild, cBoxes)
                cIZChild = cIZElement.GetNextChild()
            Loop
        ElseIf TypeOf cIZElement Is IZPart Then
            Dim dBox() As Double
            Try
                dBox = CType(CType(cIZElement, IZPart).GetBody(True).GetBoundingBox(), Double())
            Catch ex As Exception
                Exit Sub
            End Try
            Dim dCorners(7, 2) As Double
            For i As Integer = 0 To 7
                ' Row vectors: (x, y, z, 1) times the matrix.
                Dim x As Double = dBox(If((i And 1) = 0, 0, 3))
                Dim y As Double = dBox(If((i And 2) = 0, 1, 4))
                Dim z As Double = dBox(If((i And 4) = 0, 2, 5))
                For j As Integer = 0 To 2
                    dCorners(i, j) = x * dToFrame(j) + y * dToFrame(4 + j) + z * dToFrame(8 + j) + dToFrame(12 + j)
                Next
            Next
            cBoxes.Add(dCorners)
        End If
    End Sub

    Private Shared Function MatrixData(ByVal cMatrix As IZMathMatrix) As Double()
        Return CType(cMatrix.Data, Double())
    End Function

    ''' <summary>a, then b (4 x 4, row by row, for row vectors).</summary>
    Private Shared Function Multiply(ByVal a() As Double, ByVal b() As Double) As Double()
        Dim r(15) As Double
        For i As Integer = 0 To 3
            For j As Integer = 0 To 3
                For k As Integer = 0 To 3
                    r(i * 4 + j) += a(i * 4 + k) * b(k * 4 + j)
                Next
            Next
        Next
        Return r
    End Function

End Class
