''' <summary>
''' Holds named rows of numbers parsed from text lines and groups them into lists keyed by two short
''' codes. FileData.FromLine turns one '|'-separated line into a name and its numbers. FileDataList
''' collects such rows under a beam type and shape type read from a 'beam-shape' string by
''' GetBeamTypes, and FileDataListList finds a list by that pair.
''' </summary>
Public Class FileData
    Private m_name As String
    Public Property Name() As String
        Get
            Name = m_name
        End Get
        Set(ByVal Value As String)
            m_name = Value
        End Set
    End Property
    Private m_data As New List(Of Double)
    Public ReadOnly Property Data() As List(Of Double)
        Get
            Return m_data
        End Get
    End Property
    ''' <summary>
    ''' The first field becomes Name and every later field is converted and appended, so 'A|1.5|2'
    ''' gives Name 'A' and two values. Data is not cleared first, so a second call adds to the
    ''' earlier values. A line with no '|' gives a name and no numbers, and the function always
    ''' returns True.
    ''' </summary>
    Public Function FromLine(ByVal line As String) As Boolean
        Dim strs() As String
        Dim i As Integer
        strs = line.Split("|"c)
        m_name = strs(0)
        For i = 1 To strs.Length - 1
            m_data.Add(ICAOCommon.StringUtils.StringToDouble(strs(i)))
        Next
        Return True
    End Function
End Class
Public Class FileDataList
    Private m_list As New List(Of FileData)
    Private m_beamType As Short
    Private m_shapeType As Short
    Public Property BeamType() As Short
        Get
            BeamType = m_beamType
        End Get
        Set(ByVal Value As Short)
            m_beamType = Value
        End Set
    End Property
    Public Property ShapeType() As Short
        Get
            ShapeType = m_shapeType
        End Get
        Set(ByVal Value As Short)
            m_shapeType = Value
        End Set
    End Property
    Public ReadOnly Property List() As List(Of FileData)
        Get
            Return m_list
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return m_list.Count
        End Get
    End Property
    Public Sub Add(ByVal item As FileData)
        m_list.Add(item)
    End Sub
    Public Function Remove(ByVal item As FileData) As Boolean
        Return m_list.Remove(item)
    End Function
    Public Sub Clear()
        m_list.Clear()
    End Sub
    ''' <summary>
    ''' '4-2' sets BeamType 4 and ShapeType 2; with no '-', only BeamType changes and ShapeType
    ''' keeps its previous value.
    ''' </summary>
    Public Sub GetBeamTypes(ByVal szTypes As String)
        Dim strings() As String
        strings = szTypes.Split("-"c)
        m_beamType = ICAOCommon.StringUtils.StringToShort(strings(0))
        If strings.Length > 1 Then m_shapeType = ICAOCommon.StringUtils.StringToShort(strings(1))
    End Sub
    ''' <summary>
    ''' True only for a list that is not Nothing and has at least one row; for Nothing the function
    ''' ends without Return and yields False, the Boolean default.
    ''' </summary>
    Public Shared Function ValidList(ByVal list As FileDataList) As Boolean
        If list IsNot Nothing Then
            Return IIf(list.Count > 0, True, False)
        End If
    End Function
End Class
Public Class FileDataListList
    Private m_list As New List(Of FileDataList)
    Public ReadOnly Property List() As List(Of FileDataList)
        Get
            Return m_list
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return m_list.Count
        End Get
    End Property
    Public Sub Add(ByVal item As FileDataList)
        m_list.Add(item)
    End Sub
    Public Function Remove(ByVal item As FileDataList) As Boolean
        Return m_list.Remove(item)
    End Function
    Public Sub Clear()
        m_list.Clear()
    End Sub
    ''' <summary>
    ''' Returns the first list, in insertion order, that matches both codes, or Nothing when none
    ''' does.
    ''' </summary>
    Public Function GetFileDataListByType(ByVal bt As Short, ByVal st As Short) As FileDataList
        Dim fdl As FileDataList
        For Each fdl In m_list
            If fdl.BeamType = bt And fdl.ShapeType = st Then Return fdl
        Next
        Return Nothing
    End Function
End Class
