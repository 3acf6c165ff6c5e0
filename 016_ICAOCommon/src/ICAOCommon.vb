Option Strict Off
Option Explicit On

''' <summary>
''' A one-based column of Doubles, Strings or Objects, with one kind per column fixed by ColumnType.
''' Doubles are equal within 1E-10, strings case-insensitively, objects by reference. A span is a
''' run of adjacent equal values.
''' </summary>
<Global.System.Runtime.InteropServices.Guid("461231A1-A9EE-3481-A950-8D587ED8ADCD")> _
<Global.System.Runtime.InteropServices.ProgId("ICAOCommon.ICColumn")> _
Public Class ICColumn
    ''' <summary>
    ''' This tolerance is absolute, not relative. For large magnitudes, where neighbouring doubles
    ''' lie further apart than 1E-10, only exactly equal values match.
    ''' </summary>
    Private Const TOLERANCE As Double = 1E-10
    Public Enum ICColumnTypes
        ICColumnType_None = 0
        ICColumnType_Double = 1
        ICColumnType_Object = 2
        ICColumnType_String = 3
    End Enum

    Dim m_eType As ICColumnTypes
    Dim m_lElements As Integer
    Dim m_dValues() As Double
    Dim m_szValues() As String
    Dim m_objValues() As Object

    Public Sub New()
        MyBase.New()
        ' Until ColumnType is set, GetAt returns Nothing and SetAt returns False.
        m_eType = ICColumnTypes.ICColumnType_None
        m_lElements = 0
    End Sub
    Private Function AreValuesEqualWithinTolerance(ByVal Value1 As Double, ByVal Value2 As Double) As Boolean
        AreValuesEqualWithinTolerance = IsZeroWithinTolerance(Value2 - Value1)
    End Function
    Private Function IsZeroWithinTolerance(ByVal Value As Double) As Boolean
        ' Zero within tolerance means an absolute value of at most 1E-10, inclusive. So
        ' 1.00000000005 equals 1.0, but 1.0000000002 does not.
        IsZeroWithinTolerance = (Math.Abs(Value) - TOLERANCE) <= 0
    End Function
    Public Function RemoveAt(ByVal Index As Integer) As Boolean
        Dim lIndex As Integer
        Dim lTo As Integer

        ' Indexes outside 1..count leave the column unchanged.
        If Index >= 1 And Index <= m_lElements Then
            RemoveAt = True
            If m_lElements = 1 Then
                Me.NumberOfElements = 0
            Else
                lTo = 0
                Select Case Me.ColumnType
                Case ICColumnTypes.ICColumnType_String
                    Dim szTemp() As String
                    ReDim szTemp(0 To m_lElements - 1)
                    For lIndex = 1 To m_lElements
                        If lIndex <> Index Then
                            lTo = lTo + 1
                            szTemp(lTo) = m_szValues(lIndex)
                        End If
                    Next lIndex
                    Me.NumberOfElements = Me.NumberOfElements - 1
                    Me.SetStringValues(szTemp)
                Case ICColumnTypes.ICColumnType_Double
                    Dim dValues() As Double
                    ReDim dValues(0 To m_lElements - 1)
                    For lIndex = 1 To m_lElements
                        If lIndex <> Index Then
                            lTo = lTo + 1
                            dValues(lTo) = m_dValues(lIndex)
                        End If
                    Next lIndex
                    Me.NumberOfElements = Me.NumberOfElements - 1
                    Me.SetDoubleValues(dValues)
                Case ICColumnTypes.ICColumnType_Object
                    Dim objValues() As Object
                    ReDim objValues(0 To m_lElements - 1)
                    For lIndex = 1 To m_lElements
                        If lIndex <> Index Then
                            lTo = lTo + 1
                            objValues(lTo) = m_objValues(lIndex)
                        End If
                    Next lIndex
                    Me.NumberOfElements = Me.NumberOfElements - 1
                    Me.SetObjectValues(objValues)
                End Select
            End If
        End If
    End Function
    Public Function Add(ByRef Element As Object) As Boolean
        Add = Me.SetAtGrow(m_lElements + 1, Element)
    End Function
    Public Function SetAtGrow(ByVal Index As Integer, ByRef Element As Object) As Boolean
        '***********************************************************
        'Purpose :  This method is used to set the value of the
        '           specified element.  The passed in value is checked
        '           to ensure that it is the correct type.  If not
        '           this method will return False
        '
        'Inputs :   Index - The index of the element to set
        '           Element - The value to which to set the element
        '
        'Outputs :  None
        '
        'Notes :    This collection is 1 based.  The lower bounds
        '           value is fixed at 1.
        '
        '***********************************************************

        If Index > m_lElements Then
            ' The column only grows here, never shrinks. It stays grown even if SetAt then rejects
            ' the value's type.
            Me.NumberOfElements = Index
        End If
        SetAtGrow = Me.SetAt(Index, Element)
    End Function
    Public Function Find(ByRef Value As Object, Optional ByVal StartingIndex As Integer = 1) As Integer
        Dim bContinue As Boolean
        Dim objTemp As Object
        Dim lIndex As Integer
        bContinue = True
        lIndex = StartingIndex
        ' With type None no branch matches, so Find returns 0. A result of 0 always means not
        ' found.
        Do While bContinue And lIndex <= m_lElements
            Select Case m_eType
            Case ICColumnTypes.ICColumnType_Double
                If AreValuesEqualWithinTolerance(m_dValues(lIndex), Value) Then bContinue = False
            Case ICColumnTypes.ICColumnType_String
                ' Strings are matched case-insensitively and ignoring leading and trailing spaces.
                ' In the Double case, Value is converted to Double at each comparison.
                If LCase(Trim(m_szValues(lIndex))) = LCase(Trim(Value)) Then bContinue = False
            Case ICColumnTypes.ICColumnType_Object
                objTemp = Value
                If (m_objValues(lIndex) Is objTemp) Then
                    'MATCH!
                    bContinue = False
                End If
                objTemp = Nothing
            End Select
            ' The index advances only when there is no match, so lIndex ends at the match
            ' position.
            If bContinue Then lIndex = lIndex + 1
        Loop
        If lIndex > m_lElements Then
            Find = 0
        Else
            Find = lIndex
        End If
    End Function

    Public Function IsFirstValueGreater(ByVal Index1 As Integer, ByVal Index2 As Integer) As Boolean
        '********************************************************************************
        'Purpose : This method is used to determine if the value at one index is greater
        '          than the values at another index.  This is an internal routine
        '          that assumes that the values are of the same type.
        '
        'Inputs :   Index1 - First index to compare
        '           Index2 - Second index to compare
        '
        'Outputs :  None
        '
        '********************************************************************************
        If Index1 >= 1 And Index1 <= m_lElements And (Index2 >= 1 And Index2 <= m_lElements) Then
            Select Case m_eType
            Case ICColumnTypes.ICColumnType_Double
                IsFirstValueGreater = m_dValues(Index1) > m_dValues(Index2)
            Case ICColumnTypes.ICColumnType_String
                ' Both strings are lowercased first, so case does not affect the order.
                IsFirstValueGreater = LCase(m_szValues(Index1)) > LCase(m_szValues(Index2))
            Case ICColumnTypes.ICColumnType_Object
                ' Objects have no natural order, so they are ranked by the value Globals.ObjectPtr
                ' gives for each, read as a 64-bit integer. Indexes out of range give False.
                IsFirstValueGreater = Globals.ObjectPtr(m_objValues(Index1)).ToInt64() > Globals.ObjectPtr(m_objValues(Index2)).ToInt64()
            End Select
        End If

    End Function
    Private Function AreValuesEqual(ByVal Index1 As Integer, ByVal Index2 As Integer) As Boolean
        '********************************************************************************
        'Purpose : This method is used to determine if the values are equal at another two
        '          indexes.  This is an internal routine that assumes that the values are
        '           of the same type.
        '
        'Inputs :   Index1 - First index to compare
        '           Index2 - Second index to compare
        '
        'Outputs :  None
        '
        '********************************************************************************
        If Index1 >= 1 And Index1 <= m_lElements And (Index2 >= 1 And Index2 <= m_lElements) Then
            Select Case m_eType
            Case ICColumnTypes.ICColumnType_Double
                If AreValuesEqualWithinTolerance(m_dValues(Index1), m_dValues(Index2)) Then AreValuesEqual = True
            Case ICColumnTypes.ICColumnType_String
                ' Unlike Find, spaces are not trimmed here. So " a" and "A" form separate spans,
                ' while Find treats them as the same.
                If LCase(m_szValues(Index1)) = LCase(m_szValues(Index2)) Then AreValuesEqual = True
            Case ICColumnTypes.ICColumnType_Object
                If (m_objValues(Index1) Is m_objValues(Index2)) Then 'Compare the two objects
                    'MATCH!
                    AreValuesEqual = True
                End If
            End Select
        End If
    End Function
    '! LCOV_EXCL_START
    Default Public ReadOnly Property IndexSpan(ByVal Index As Integer) As Integer
        Get
            Dim lStart As Integer
            Dim lEnd As Integer
            Dim i As Integer

            IndexSpan = 0
            ' Returns the one-based number of the span that contains Index, or 0 if none does. For
            ' 5,5,7, IndexSpan(3) is 2. Each SpanIndex call walks the spans from the start, so the
            ' cost grows with the square of the span count.
            For i = 1 To Me.Spans
                lStart = Me.SpanIndex(i)
                lEnd = lStart + Me.GetSpanLength(lStart, True) - 1
                If Index >= lStart And Index <= lEnd Then
                    IndexSpan = i
                    Exit For
                End If
            Next i
        End Get
    End Property
    '! LCOV_EXCL_STOP
    Public ReadOnly Property SpanIndex(ByVal Index As Integer) As Integer
        Get
            Dim lIndex As Integer
            Dim iCurrentSpan As Integer
            Dim bContinue As Boolean

            SpanIndex = 0
            If Index >= 1 And SpanIndex <= Me.Spans Then
                lIndex = 1
                iCurrentSpan = 1
                bContinue = True
                ' The first row of the Index-th span is found by stepping over whole spans. An
                ' Index past the last span leaves 0.
                Do While bContinue And lIndex <= m_lElements
                    If iCurrentSpan = Index Then
                        SpanIndex = lIndex
                        bContinue = False
                    Else
                        lIndex = lIndex + Me.GetSpanLength(lIndex, True)
                        iCurrentSpan = iCurrentSpan + 1
                    End If
                Loop
            End If
        End Get
    End Property
    Public ReadOnly Property SpanValue(ByVal Index As Integer) As Object
        Get
            If Index >= 1 And Index <= Me.Spans Then
                ' Gives the value at the first row of the span, or Nothing outside 1..Spans.
                SpanValue = Me.GetAt(Me.SpanIndex(Index))
            Else
                SpanValue = Nothing
            End If
        End Get
    End Property
    '! LCOV_EXCL_START
    Public ReadOnly Property Spans() As Integer
        '******************************************************************************
        ' Purpose : This method is used to determine the number of spans in Me column
        '
        ' Inputs  : None
        '
        ' Outputs : None
        '
        '******************************************************************************
        Get
            Dim lCurrentPos As Integer

            lCurrentPos = 1
            Spans = 0
            ' Each run of equal adjacent values is one span, so 5,5,7,5 has three spans. An empty
            ' column has none.
            Do While lCurrentPos <= m_lElements
                lCurrentPos = lCurrentPos + GetSpanLength(lCurrentPos, True)
                Spans = Spans + 1
            Loop
        End Get
    End Property
    '! LCOV_EXCL_STOP
    Public Property ColumnType() As ICColumnTypes
        '******************************************************************************
        ' Purpose : This method is used to determine or set the type of Me column
        '
        ' Inputs  : None
        '
        ' Outputs : None
        '
        '******************************************************************************
        Get
            ColumnType = m_eType
        End Get
        Set(ByVal Value As ICColumnTypes)
            ' The type can be set only once, while it is still None. Later assignments are
            ' silently ignored.
            If m_eType = ICColumnTypes.ICColumnType_None Then
                m_eType = Value
            End If
        End Set
    End Property
    Public Property NumberOfElements() As Integer
        '******************************************************************************
        'Purpose : This method is used to determine or set the number of elements in Me column
        '
        ' Inputs  : None
        '
        ' Outputs : None
        '
        '******************************************************************************
        Get
            NumberOfElements = m_lElements
        End Get
        Set(ByVal Value As Integer)
            ' Arrays run from 0 to count with slot 0 unused, so indexes stay one-based. ReDim
            ' Preserve keeps existing values and shrinking drops trailing ones. A count of 0 or
            ' less erases the array. For type None only the count is stored.
            m_lElements = Value
            Select Case m_eType
            Case ICColumnTypes.ICColumnType_Double
                If m_lElements > 0 Then
                    ReDim Preserve m_dValues(0 To m_lElements)
                Else
                    Erase m_dValues
                End If
            Case ICColumnTypes.ICColumnType_Object
                If m_lElements > 0 Then
                    ReDim Preserve m_objValues(0 To m_lElements)
                Else
                    Erase m_objValues
                End If
            Case ICColumnTypes.ICColumnType_String
                If m_lElements > 0 Then
                    ReDim Preserve m_szValues(0 To m_lElements)
                Else
                    Erase m_szValues
                End If
            End Select
        End Set
    End Property
    Public Function GetSpanLength(ByVal Index As Integer, ByVal Down As Boolean) As Integer
        '**********************************************************************
        'Purpose :  This method is used to determine the length of the span
        '           to which the current index belongs
        '
        'Inputs :   Index - The index of the element to test for span length
        '
        'Outputs :  The number of elements in the span
        '
        'Notes :    This collection is 1 based.  The lower bounds
        '           value is fixed at 1.
        '
        '***********************************************************
        Dim i As Integer
        Dim bContinue As Boolean

        ' The element at Index counts itself, so the result is at least 1, even for an index
        ' outside the column.
        GetSpanLength = 1
        bContinue = True
        Do While bContinue
            If Down Then
                If Index + GetSpanLength <= m_lElements Then
                    ' Every element is compared with the one at Index, not with its neighbour, so
                    ' the tolerance cannot chain. For 0, 6E-11, 1.2E-10 the run down from the
                    ' first is 2 long. For 5,5,5,7 the run down from index 1 is 3 and from index 2
                    ' is 2.
                    If AreValuesEqual(Index, Index + GetSpanLength) Then
                        GetSpanLength = GetSpanLength + 1
                    Else
                        bContinue = False
                    End If
                Else
                    bContinue = False
                End If
            Else
                If Index - GetSpanLength >= 1 Then
                    If AreValuesEqual(Index, Index - GetSpanLength) Then
                        GetSpanLength = GetSpanLength + 1
                    Else
                        bContinue = False
                    End If
                Else
                    bContinue = False
                End If
            End If
        Loop
    End Function
    Public Function Swap(ByVal Index1 As Integer, ByVal Index2 As Integer) As Boolean
        '********************************************************************************************
        ' Purpose : This routine is used to swap the values of two elements in Me column
        '
        ' Inputs :  Index1 - First element to swap
        '           Index2 - Second element to swap
        '
        ' Outputs : True - Successful swap
        '           False - Unable to swap
        '
        '   Rev
        '   1.1 9/9/1999
        '
        '********************************************************************************************
        Dim valTemp As Object

        'Initialize
        Swap = True
        If Index1 >= 1 And Index1 <= m_lElements And (Index2 >= 1 And Index2 <= m_lElements) Then
            If m_eType = ICColumnTypes.ICColumnType_Object Then
                ' The first value is saved before it is overwritten, and the second write runs
                ' only after the first has succeeded.
                valTemp = Me.GetAt(Index1)
            Else
                valTemp = Me.GetAt(Index1)
            End If
            Swap = Me.SetAt(Index1, Me.GetAt(Index2))
            If Swap Then
                Swap = Me.SetAt(Index2, valTemp)
            End If
        End If
    End Function
    '!LCOV_EXCL_START
    Public Function GetObjectValues(ByRef pValues() As Object) As Integer
        Dim lIndex As Integer

        If m_lElements > 0 Then
            ' The result follows the internal layout, with values in slots 1..count and slot 0
            ' unused. With no elements, the array passed in is left untouched and 0 is returned.
            ReDim pValues(0 To m_lElements)
            For lIndex = 1 To m_lElements
                pValues(lIndex) = m_objValues(lIndex)
            Next lIndex
        End If
        GetObjectValues = m_lElements
    End Function
    Public Function GetDoubleValues(ByRef pValues() As Double) As Integer
        Dim lIndex As Integer
        If m_lElements > 0 Then
            ReDim pValues(0 To m_lElements)
            For lIndex = 1 To m_lElements
                pValues(lIndex) = m_dValues(lIndex)
            Next lIndex
        End If
        GetDoubleValues = m_lElements
    End Function
    Public Function GetStringValues(ByRef pValues() As String) As Integer
        Dim lIndex As Integer
        If m_lElements > 0 Then
            ReDim pValues(0 To m_lElements)
            For lIndex = 1 To m_lElements
                pValues(lIndex) = m_szValues(lIndex)
            Next lIndex
        End If
        GetStringValues = m_lElements
    End Function
    Public Sub SetDoubleValues(ByRef Values() As Double)
        Dim lIndex As Integer

        For lIndex = LBound(Values) To UBound(Values)
            SetAt(lIndex, Values(lIndex))
        Next lIndex
    End Sub
    Public Sub SetObjectValues(ByRef Values() As Object)
        Dim lIndex As Integer
        For lIndex = LBound(Values) To UBound(Values)
            SetAt(lIndex, Values(lIndex))
        Next lIndex
    End Sub
    Public Sub SetStringValues(ByRef Values() As String)
        Dim lIndex As Integer
        For lIndex = LBound(Values) To UBound(Values)
            SetAt(lIndex, Values(lIndex))
        Next lIndex
    End Sub
    '! LCOV_EXCL_STOP
    Public Function GetAt(ByRef Index As Integer) As Object
        '***********************************************************
        'Purpose :  This method is used to return the value of the
        '           specified index.
        '
        'Inputs :   Index - The index of the element
        '
        'Outputs :  The value that the specified element is set to
        '
        'Notes :    This collection is 1 based.  The lower bounds
        '           value is fixed at 1.
        '
        '***********************************************************
        If Index >= 1 And Index <= m_lElements Then
            ' An index out of range, or a column of type None, gives Nothing.
            Select Case m_eType
            Case ICColumnTypes.ICColumnType_Double
                GetAt = m_dValues(Index)
            Case ICColumnTypes.ICColumnType_Object
                GetAt = m_objValues(Index)
            Case ICColumnTypes.ICColumnType_String
                GetAt = m_szValues(Index)
            Case Else
                GetAt = Nothing
            End Select
        Else
            GetAt = Nothing
        End If
    End Function
    Public Function SetAt(ByVal Index As Integer, ByRef Element As Object) As Boolean
        '***********************************************************
        'Purpose :  This method is used to set the value of the
        '           specified element.  The passed in value is checked
        '           to ensure that it is the correct type.  If not
        '           this method will return False
        '
        'Inputs :   Index - The index of the element to set
        '           Element - The value to which to set the element
        '
        'Outputs :  None
        '
        'Notes :    This collection is 1 based.  The lower bounds
        '           value is fixed at 1.
        '
        '***********************************************************
        Dim vType As VariantType
        SetAt = True
        vType = VarType(Element)
        ' Writes outside 1..count fail and never grow the column; SetAtGrow is the method that
        ' grows it.
        If Index >= 1 And Index <= m_lElements Then
            Select Case m_eType
            Case ICColumnTypes.ICColumnType_Double
                ' Double columns accept Double, Decimal, Short, Integer, Single and Byte values.
                ' Long, Boolean and numeric strings are rejected. A Decimal is stored as its
                ' nearest Double.
                If vType = VariantType.Double Or vType = VariantType.Decimal Or vType = VariantType.Short Or vType = VariantType.Integer Or vType = VariantType.Single Or vType = VariantType.Byte Then
                    m_dValues(Index) = Element
                Else
                    SetAt = False
                End If
            Case ICColumnTypes.ICColumnType_Object
                ' Boxed numbers, strings and arrays have other VarTypes, so only class instances
                ' are stored here, and they are stored by reference.
                If vType = VariantType.Object Then
                    m_objValues(Index) = Element
                Else
                    SetAt = False
                End If
            Case ICColumnTypes.ICColumnType_String
                If vType = VariantType.String Or Element Is Nothing Then
                    m_szValues(Index) = Element
                Else
                    SetAt = False
                End If
            Case Else
                SetAt = False
            End Select
        Else
            SetAt = False
        End If
    End Function
End Class

''' <summary>
''' All columns share the row count kept in m_lRows. The set keeps every column at that length when
''' rows or columns are added. Column and row indexes are one-based.
''' </summary>
<Global.System.Runtime.InteropServices.Guid("6B0154D1-7F12-33A0-90E2-525B87CE7611")> _
<Global.System.Runtime.InteropServices.ProgId("ICAOCommon.ICColumnSet")> _
Public Class ICColumnSet
    Private m_lColumns As Integer
    Private m_cColumns() As ICColumn
    Private m_lRows As Integer
    ''' <summary>
    ''' Span tables built below hold the first row of a span in column 1 and its last row,
    ''' inclusive, in column 2.
    ''' </summary>
    Const INDEX_SPAN_START As Short = 1
    Const INDEX_SPAN_END As Short = 2
    Public Enum ICColumnSetSort
        ICColumnSetSort_Ascending = 1
        ICColumnSetSort_Descending = 2
    End Enum

    Public Sub New()
        MyBase.New()
        m_lColumns = 0
    End Sub
    '! LCOV_EXCL_START
    Public Function GetElementAt(ByVal Column As Integer, ByVal Row As Integer) As Object
        If Column >= 1 And Column <= m_lColumns Then
            Select Case m_cColumns(Column).ColumnType
            Case Else
                GetElementAt = m_cColumns(Column).GetAt(Row)
            End Select
        Else
            GetElementAt = Nothing
        End If
    End Function
    '! LCOV_EXCL_STOP
    Public Function Item(ByVal Index As Integer) As ICColumn
        ' The live column is returned, so changing its length through it makes it disagree with
        ' NumberOfRows.
        If Index >= 1 And Index <= m_lColumns Then
            Item = m_cColumns(Index)
        Else
            Item = Nothing
        End If
    End Function
    '! LCOV_EXCL_START
    Public Property NumberOfRows() As Integer
        '*********************************************************************
        'Purpose :  This method is used to determine or set the number of rows
        '           in Me columnset.
        '
        'Inputs :   None
        '
        'Outputs :  The current number of rows
        '
        '   Rev
        '   1.0 9/17/1998
        '*********************************************************************
        Get
            NumberOfRows = m_lRows
        End Get
        Set(ByVal Value As Integer)
            Dim iColumn As Integer

            m_lRows = Value
            ' Every column is resized, so shrinking drops the trailing rows across the whole set.
            For iColumn = 1 To m_lColumns
                m_cColumns(iColumn).NumberOfElements = m_lRows
            Next iColumn
        End Set
    End Property
    '! LCOV_EXCL_STOP
    Public ReadOnly Property NumberOfColumns() As Integer
        '*********************************************************************
        'Purpose :  This method is used to determine the number of columns
        '           in Me columnset.
        '
        'Inputs :   None
        '
        'Outputs :  The current number of columns
        '
        '   Rev
        '   1.0 9/17/1998
        '*********************************************************************
        Get
            NumberOfColumns = m_lColumns
        End Get
    End Property
    '!LCOV_EXCL_START
    Public Function AddColumn(ByRef ColumnType As ICColumn.ICColumnTypes) As ICColumn
        m_lColumns = m_lColumns + 1

        ReDim Preserve m_cColumns(0 To m_lColumns)
        m_cColumns(m_lColumns) = New ICColumn
        ' The type has to be set before the length, because NumberOfElements only allocates the
        ' array that matches the current type. A column still of type None would keep its count
        ' but have no storage.
        m_cColumns(m_lColumns).ColumnType = ColumnType
        If m_lRows > 0 Then m_cColumns(m_lColumns).NumberOfElements = m_lRows
        AddColumn = m_cColumns(m_lColumns)
    End Function
    '!LCOV_EXCL_STOP
    Public Sub AddRow()
        Dim i As Integer
        '*********************************************************************
        'Purpose :  This method is used to add a row to Me columnset.
        '
        'Inputs :   None
        '
        'Outputs :  None
        '
        '   Rev
        '   1.0 9/17/1998
        '*********************************************************************
        m_lRows = m_lRows + 1
        ' New rows hold 0 in Double columns and Nothing in String and Object columns.
        For i = 1 To m_lColumns
            m_cColumns(i).NumberOfElements = m_lRows
        Next i
    End Sub
    Private Function Swap(ByVal Row1 As Integer, ByVal Row2 As Integer) As Boolean
        Dim iIndex As Integer
        '*********************************************************************
        'Purpose :  This method is used to add a reorder two rows
        '           in Me columnset.
        '
        'Inputs :   Row1 - The row to swap to Row2 location
        '           Row2 - The row to swap to Row1 location
        '
        'Outputs :  False if an error occured
        '
        '   Rev
        '   1.0 9/20/1998
        '*********************************************************************
        Swap = True
        If Row1 >= 1 And Row1 <= m_lRows And (Row2 >= 1 And Row2 <= m_lRows) Then
            ' Every column is swapped, so each row stays together.
            For iIndex = 1 To m_lColumns
                m_cColumns(iIndex).Swap(Row1, Row2)
            Next iIndex
        Else
            Swap = False
        End If
    End Function
    '! LCOV_EXCL_START
    Private Function GetSpanLength(ByVal ColumnIndex As Integer, ByVal Start As Integer, ByVal Down As Boolean) As Integer

        '*********************************************************************
        'Purpose :  This method is used to determine the number of elements
        '           of the current span
        '
        'Inputs :   ColumnIndex - The column in which to find the span
        '           Start - The starting element in the column
        '           Down - True if the span will be searched from Start
        '                  downwards.  False if it is searched upwards
        'Outputs :  The length of the span
        '
        '   Rev
        '   1.0 9/20/1998
        '*********************************************************************
        GetSpanLength = m_cColumns(ColumnIndex).GetSpanLength(Start, Down)

    End Function
    '! LCOV_EXCL_STOP

    '! LCOV_EXCL_START
    Public Function GetSpanInformationForColumns(ParamArray Columns() As Object) As IC2DArray
        '*********************************************************************
        'Purpose :  This method is used to return a span information object
        '           that contains information about spans within Me collection
        '           starting from the first column passed in.
        '
        'Inputs :   ParamArray - Contains an array of columns for which to
        '           determine span information
        '
        'Outputs :  A span information object
        '
        '   Rev
        '   1.0 9/20/1998
        '*********************************************************************
        Dim i As Integer
        Dim iUBound As Integer
        Dim iLBound As Integer
        Dim sp As IC2DArray

        'Initialize and check passed in parameters
        sp = Nothing
        iLBound = LBound(Columns)
        iUBound = UBound(Columns)
        ' The first column sets the runs over all rows, and each later column splits them further.
        ' The final spans are the row ranges where all listed columns are equal. With no columns
        ' passed, Nothing is returned.
        If iUBound >= iLBound Then
            sp = New IC2DArray

            'Determine the span information for the first column
            sp = GetSpanInformation(Columns(iLBound))

            'Redefine or spans based on the newly created span
            For i = iLBound + 1 To iUBound
                sp = GetSpanInformationWithSpanContext(Columns(i), sp)
            Next i

        End If
        'Return function result
        Return (sp)

    End Function
    '! LCOV_EXCL_STOP
    Public Function GetSpanInformationWithSpanContext(ByVal Column As Integer, ByRef Span As IC2DArray) As IC2DArray
        '*********************************************************************
        'Purpose :  This method is used to return a span information object
        '           that contains information about spans within Me collection
        '           starting with a certain span context.
        '
        'Inputs :   Span - The current span context
        '
        'Outputs :  A span information object
        '
        '   Rev
        '   1.0 9/20/1998
        '*********************************************************************
        Dim i As Integer
        Dim j As Integer
        Dim iLength As Integer
        Dim iEndSpan As Integer
        Dim icaSpanInformation As New IC2DArray

        'Determine the span information for the column
        If Column >= 1 And Column <= m_lColumns Then
            For j = 1 To Span.Rows
                i = Span.GetValue(j, 1)
                ' Each context span is split into runs of equal values in Column, and no run may
                ' cross a context boundary. With context (1,3),(4,5) and values 7,7,7,7,8 the
                ' result is (1,3),(4,4),(5,5). Rows past the column's length are left out.
                Do While (i <= Span.GetValue(j, 2) And i <= m_cColumns(Column).NumberOfElements)
                    iLength = Me.GetSpanLength(Column, i, True)
                    If (i + (iLength - 1)) <= Span.GetValue(j, 2) Then
                        iEndSpan = i + (iLength - 1)
                    Else
                        iEndSpan = Span.GetValue(j, 2)
                        ' This length is measured from the context span's start, so adding it to i
                        ' always moves i past the span's end and closes this span.
                        iLength = Span.GetValue(j, 2) - Span.GetValue(j, 1) + 1
                    End If
                    If icaSpanInformation.Rows = 0 Then
                        icaSpanInformation.SetDimensions(1, 2, False)
                    Else
                        icaSpanInformation.AddRow()
                    End If
                    icaSpanInformation.SetValue(icaSpanInformation.Rows, 1, i)
                    icaSpanInformation.SetValue(icaSpanInformation.Rows, 2, iEndSpan)
                    i = i + iLength
                Loop
            Next j
        End If
        'Return function result
        Return (icaSpanInformation)

    End Function
    '! LCOV_EXCL_START
    Public Function GetSpanInformation(ByVal Column As Integer) As IC2DArray
        '*********************************************************************
        'Purpose :  This method is used to return a span information object
        '           that contains information about spans within Me collection.
        '
        'Inputs :   None
        '
        'Outputs :  A span information object
        '
        '   Rev
        '   1.0 9/20/1998
        '*********************************************************************
        Dim iIndex As Integer
        Dim iLength As Integer
        Dim icaSpanInformation As New IC2DArray

        'Initialize and check passed in parameters
        iIndex = 1

        'Determine the span information for the column
        If Column >= 1 And Column <= m_lColumns Then
            ' Values A,A,B,B,B give rows (1,2) and (3,5). An empty column, or a column number
            ' outside 1..NumberOfColumns, adds no rows to the table.
            Do While iIndex <= m_cColumns(Column).NumberOfElements
                iLength = m_cColumns(Column).GetSpanLength(iIndex, True)
                ' The first span sets the two-column shape, and each later span adds a row.
                If icaSpanInformation.Rows = 0 Then
                    icaSpanInformation.SetDimensions(1, 2, False)
                Else
                    icaSpanInformation.AddRow()
                End If
                icaSpanInformation.SetValue(icaSpanInformation.Rows, 1, iIndex)
                icaSpanInformation.SetValue(icaSpanInformation.Rows, 2, iIndex + (iLength - 1))
                iIndex = iIndex + iLength
            Loop
        End If
        'Return function result
        Return (icaSpanInformation)

    End Function
    '! LCOV_EXCL_STOP
    Public Function SortWithSpanContext(ByRef SpanContext As IC2DArray, ByRef SortType As ICColumnSetSort, ByVal ParamArray ColumnOrder() As Object) As Boolean
        Dim bSwap As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim iColumnOrderIndex As Integer
        Dim iRow As Integer
        Dim iLBoundColumnOrder As Integer
        Dim iUBoundColumnOrder As Integer
        Dim iColumnOffset As Integer
        Dim icaCurrentSpanInformation As IC2DArray
        Dim iColumnOrder() As Integer


        'Get the current bounds of the column ordering array
        iLBoundColumnOrder = LBound(ColumnOrder)
        iUBoundColumnOrder = UBound(ColumnOrder)
        bSwap = True
        SortWithSpanContext = True
        ' A single argument that is an Object, Integer or Short array is read as the whole column
        ' order. Otherwise each argument is taken as one column number.
        If iLBoundColumnOrder = 0 And iUBoundColumnOrder = 0 Then
            'Determine if the column ordering has been passed in as a VARIANT array
            If VarType(ColumnOrder(0)) = (VariantType.Array Or VariantType.Object) Or VarType(ColumnOrder(0)) = (VariantType.Array Or VariantType.Integer) Or VarType(ColumnOrder(0)) = (VariantType.Array Or VariantType.Short) Then
                bSwap = False
                iLBoundColumnOrder = LBound(ColumnOrder(0))
                iUBoundColumnOrder = UBound(ColumnOrder(0))
                ReDim iColumnOrder(0 To iUBoundColumnOrder)
                For iColumnOrderIndex = iLBoundColumnOrder To iUBoundColumnOrder
                    iColumnOrder(iColumnOrderIndex) = ColumnOrder(0)(iColumnOrderIndex)
                Next iColumnOrderIndex
            End If
        End If
        If bSwap Then
            ReDim iColumnOrder(0 To iUBoundColumnOrder)
            For iColumnOrderIndex = iLBoundColumnOrder To iUBoundColumnOrder
                iColumnOrder(iColumnOrderIndex) = ColumnOrder(iColumnOrderIndex)
            Next iColumnOrderIndex
        End If

        'For each column ordering specified
        For iColumnOrderIndex = iLBoundColumnOrder To iUBoundColumnOrder

            'Generate the starting span information from the initial span context
            'specified.  Otherwise, the base span information is created
            'from the first column
            icaCurrentSpanInformation = New IC2DArray
            With icaCurrentSpanInformation
                .SetDimensions(SpanContext.Rows, SpanContext.Columns, False)
            End With
            ' The spans are rebuilt from the context for every key, so each pass starts from the
            ' caller's spans.
            icaCurrentSpanInformation.Copy(SpanContext)

            'Generate the span information within the current span information
            'for the remaining columns
            For iColumnOffset = iLBoundColumnOrder + 1 To iColumnOrderIndex
                ' Spans are refined only by the keys before the current one, so key k is sorted
                ' only inside groups where all earlier keys are equal. For keys 2 then 3, column 3
                ' is reordered only within runs of equal values in column 2, which gives a
                ' multi-key sort.
                icaCurrentSpanInformation = Me.GetSpanInformationWithSpanContext(iColumnOrder(iColumnOffset - 1), icaCurrentSpanInformation)
            Next iColumnOffset

            'At this point in the routine, we should have a current span information
            'object that contains span information for every span within the column
            'order up to this point

            'For each span within the current span, sort according to the
            'sort type.
            For iRow = 1 To icaCurrentSpanInformation.Rows
                ' This is a bubble sort over adjacent pairs within the span. It makes span length
                ' minus one passes, so the cost grows with the square of the span length. Rows
                ' never move across span boundaries.
                For j = icaCurrentSpanInformation.GetValue(iRow, 1) To icaCurrentSpanInformation.GetValue(iRow, 2) - 1
                    For i = icaCurrentSpanInformation.GetValue(iRow, 1) To icaCurrentSpanInformation.GetValue(iRow, 2) - 1
                        bSwap = False
                        Select Case SortType
                        Case ICColumnSet.ICColumnSetSort.ICColumnSetSort_Ascending
                            ' Only strictly greater pairs are swapped, so an ascending sort keeps
                            ' rows with equal keys in their existing order.
                            If m_cColumns(iColumnOrder(iColumnOrderIndex)).IsFirstValueGreater(i, i + 1) Then bSwap = True
                        Case ICColumnSet.ICColumnSetSort.ICColumnSetSort_Descending
                            'Swap both columns sets
                            If Not m_cColumns(iColumnOrder(iColumnOrderIndex)).IsFirstValueGreater(i, i + 1) Then bSwap = True
                        End Select
                        If bSwap Then
                            SortWithSpanContext = Swap(i, i + 1)
                        End If
                    Next i
                Next j
            Next iRow
            icaCurrentSpanInformation = Nothing
        Next iColumnOrderIndex

        Return (SortWithSpanContext)

    End Function
    Public Function [Sort](ByRef SortType As ICColumnSetSort, ByVal ParamArray ColumnOrder() As Object) As Boolean
        Dim bReturn As Boolean
        Dim icaSpanContext As New IC2DArray
        With icaSpanContext
            .SetDimensions(1, 2, False)
        End With
        ' The context is a single span over all rows.
        icaSpanContext.SetValue(1, 1, 1)
        icaSpanContext.SetValue(1, 2, Me.NumberOfRows)
        ' ColumnOrder is wrapped as the single element of a new Object array, so
        ' SortWithSpanContext receives one Object-array argument and unpacks it through its array
        ' branch.
        bReturn = SortWithSpanContext(icaSpanContext, SortType, New Object() {ColumnOrder})
        icaSpanContext = Nothing
        Return bReturn
    End Function
    '!LCOV_EXCL_START
    Public Function CreateColumnSetFromRows(ByVal StartRow As Integer, ByVal EndingRow As Integer) As ICColumnSet
        '*********************************************************************************
        'Purpose : This function creates a column set from a particular range of rows.
        '          or standard column set with 2 columns, the first consisting of variants
        '          that represent a glide path, the second consisting of
        '           variants that represent a threshold crossing height
        'Inputs : StartRow - INTEGER representing the lowest row to be included
        '         EndingRow - INTEGER repsesenting the highest row to be included
        'Outputs : ICColumnSet object representing the new column set
        '           containing the rows of the previous column set.
        '*********************************************************************************
        Dim i As Integer
        Dim j As Integer
        Dim TempColumnSet As New ICColumnSet
        Dim ICTemp As ICColumn
        'note: TempColumnSet will be the return value of the function CreateColumnSetFromRows
        With TempColumnSet
            ' The row count is set before any column exists, so each AddColumn below sizes its new
            ' column to it.
            .NumberOfRows = EndingRow - StartRow + 1
        End With
        'the steps in the next "For" loop add a column object to the column set,
        '   specifies its type, and assigns its elements to be variants.

        For i = 1 To Me.NumberOfColumns
            ICTemp = TempColumnSet.AddColumn(m_cColumns(i).ColumnType)
            For j = StartRow To EndingRow
                'note: the value of each element is assigned to be equal to the
                '   value of the element in the original column set.
                ICTemp.SetAt(j - StartRow + 1, m_cColumns(i).GetAt(j))
            Next j
        Next i

        'return the value of the function CreateColumnSetFromRows,
        'therefore assigning a column set object
        CreateColumnSetFromRows = TempColumnSet
    End Function
    '!LCOV_EXCL_STOP
    Public Function MergeColumnSet(ByRef pColumnSet As ICColumnSet, ByVal StartRow As Integer) As Boolean
        '*********************************************************************************
        'Purpose : This function merges two column sets, inserting pColumnSet into
        '           Me column set at StartRow
        'Inputs : pColumnSet - ICColumnObject representing the new column set to be
        '           inserted
        '         StartRow - INTEGER representing the row at which the column set will
        '           be inserted
        'Outputs : BOOLEAN to tell if a new column set is allowed to be inserted') into Me
        '           column set based on the new column set's number of columns, properties,
        '           and number of rows.
        '
        '*******************************************************************************

        Dim KeepGoing As Boolean
        Dim i As Integer
        Dim j As Integer
        'initialize the variable and see if it evaluates to true
        KeepGoing = True

        'make sure each column matches with respect to column property
        KeepGoing = pColumnSet.NumberOfColumns = Me.NumberOfColumns

        i = 1
        'if the column set numbers matches, then make sure that each
        'column's type matches as well
        While KeepGoing And i <= pColumnSet.NumberOfColumns
            ' Columns are matched by position, so both sets must list the same types in the same
            ' order.
            KeepGoing = pColumnSet.Item(i).ColumnType = m_cColumns(i).ColumnType
            i = i + 1
        End While
        'make sure the new column's rows can be inserted at the proper
        'location, ie, are there enough rows present to allow insertion
        KeepGoing = KeepGoing And StartRow >= 1 And StartRow <= m_lRows - pColumnSet.NumberOfRows + 1
        'if Me column can fit into the original column set,
        'keep on going with the function.
        'note that this would be the case
        'if the column set won't extend further than
        'the original column set's original number of rows
        If KeepGoing Then
            'columns keep going while there are columns to add
            For i = 1 To m_lColumns
                'rows keep going if we haven't reached the end of the
                'number of rows in the column set to be added
                For j = 1 To pColumnSet.NumberOfRows
                    'assign an element to column i, row StartRow + j - 1 the value
                    'of the jth element of the ith column of pColumnSet
                    m_cColumns(i).SetAt(StartRow + j - 1, pColumnSet.Item(i).GetAt(j))
                Next j
            Next i
        End If
        'assign the return value of the function appropriately based on
        'whether or not the StartRow is a feasible row to start the
        'column set insertion at
        MergeColumnSet = KeepGoing
    End Function

End Class
