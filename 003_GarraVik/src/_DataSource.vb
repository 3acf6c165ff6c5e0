''
'//////////////////////////////////////////////////////////
' Class _DataSource
'
' Description: This class wraps a DataTable.  It handles adding fields and records.
'
'//////////////////////////////////////////////////////////

Public Class _DataSource

    '// m_DataTable holds the _DataSource data
    Private m_DataTable As DataTable

    Public Sub New()
        m_DataTable = New DataTable
    End Sub

    ''' <summary>
    ''' Returns the live table, so callers see and make changes directly.
    ''' </summary>
    Public Function GetDataTable() As DataTable
        Return m_DataTable
    End Function

    ''' <summary>
    ''' A column added by name only has type String.
    ''' </summary>
    Public Sub AddField(ByRef str As String)
        m_DataTable.Columns.Add(str)
    End Sub

    ''' <summary>
    ''' Rows come from the first dimension and fields from the second. The call adds nothing unless
    ''' the field count matches the column count, e.g. 3 columns need UBound(varData, 2) = 2.
    ''' </summary>
    Public Sub AddRecord(ByRef varData(,) As Object) ' varData must have the same shape as returned from a GetRows() call

        Dim iRow As DataRow
        ' Short counters overflow past 32767 rows or fields.
        Dim nRow As Short
        Dim nField As Short

        ' Same number of fields in source as destination
        If m_DataTable.Columns.Count = (UBound(varData, 2) + 1) Then
            ' do all rows
            For nRow = LBound(varData, 1) To UBound(varData, 1)
                ' Add a new empty record
                iRow = m_DataTable.NewRow
                ' do all columns
                For nField = LBound(varData, 2) To UBound(varData, 2)
                    ' Each non-null value is converted to a trimmed string before it is stored; nulls stay null.
                    If IsDBNull(varData(nRow, nField)) Then
                        iRow(nField) = DBNull.Value
                    Else
                        iRow(nField) = Trim(CStr(varData(nRow, nField)))
                    End If
                Next nField
                ' Save record
                m_DataTable.Rows.Add(iRow)
            Next nRow
        End If
    End Sub

    Public Sub UpdateAfterAddField()
        ' nothing here to do for this data source
    End Sub

    Public Sub Update()
        ' nothing here to do for this data source
    End Sub

    Public Sub Clear()
        ' Clean up the data table
        m_DataTable.Dispose()
    End Sub

End Class
