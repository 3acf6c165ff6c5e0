''' <summary>
''' A growing list of numbers, used by Expression for its stack tokens and argument lists, and by
''' ExpressionServer and WindowProcHandler as a list of IDs. Entries are numbered from 1 to
''' Numbers, in the order they were added.
''' </summary>
Friend Class NumberStack
    Private m_lNumbers As Integer = 0
    Private m_dNumbers(0) As Double

    Public ReadOnly Property Numbers() As Integer
        Get
            Return m_lNumbers
        End Get
    End Property

    Public Function GetNumber(ByVal Index As Integer) As Double
        Return m_dNumbers(Index)
    End Function

    ''' <summary>
    ''' Returns the position of the new entry, which is the new count.
    ''' </summary>
    Public Function Add(ByVal Value As Double) As Integer
        m_lNumbers = m_lNumbers + 1
        ReDim Preserve m_dNumbers(0 To m_lNumbers)
        m_dNumbers(m_lNumbers) = Value
        Return m_lNumbers
    End Function

    ''' <summary>
    ''' Searches from position Start on for the first entry equal to Value; Index receives its
    ''' position. A Start below 1 searches from the first entry.
    ''' </summary>
    Public Function Find(ByVal Start As Integer, ByVal Value As Double, ByRef Index As Integer) As Boolean
        Dim lIndex As Integer
        If Start < 1 Then Start = 1
        For lIndex = Start To m_lNumbers
            If m_dNumbers(lIndex) = Value Then
                Index = lIndex
                Return True
            End If
        Next lIndex
        Return False
    End Function

    ''' <summary>
    ''' Removes the entry at Index; the entries after it move down one position.
    ''' </summary>
    Public Sub RemoveAt(ByVal Index As Integer)
        Dim lIndex As Integer
        For lIndex = Index To m_lNumbers - 1
            m_dNumbers(lIndex) = m_dNumbers(lIndex + 1)
        Next lIndex
        m_lNumbers = m_lNumbers - 1
        ReDim Preserve m_dNumbers(0 To m_lNumbers)
    End Sub

    ''' <summary>
    ''' Makes this stack a copy of Source, so positions in both refer to the same numbers.
    ''' </summary>
    Public Sub CopyStack(ByVal Source As NumberStack)
        m_lNumbers = Source.m_lNumbers
        m_dNumbers = CType(Source.m_dNumbers.Clone(), Double())
    End Sub
End Class
