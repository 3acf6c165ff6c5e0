''' <summary>
''' A counter that starts at 1 and moves by a settable step, returning the new value after each
''' move.
''' </summary>
Public Class ICIncrement
    Private m_lngCount As Integer = 1
    Private m_lngStep As Integer = 1

    Public Property Index() As Integer
        Get
            Return m_lngCount
        End Get
        Set(ByVal Value As Integer)
            m_lngCount = Value
        End Set
    End Property
    Public Property Step_Renamed() As Integer
        Get
            Return m_lngStep
        End Get
        Set(ByVal Value As Integer)
            m_lngStep = Value
        End Set
    End Property
    ''' <summary>
    ''' Adds before returning, so from the starting values the first call gives 2; with a step of 3
    ''' it gives 4.
    ''' </summary>
    Public Function Increment() As Integer
        m_lngCount += m_lngStep
        Return m_lngCount
    End Function
    Public Function Decrement() As Integer
        m_lngCount -= m_lngStep
        Return m_lngCount
    End Function
End Class
