' Wraps a DataTable that is filled column by column with AddField and then row by row from
' two-dimensional arrays with AddRecord. Clear swaps in a fresh, empty table.
Option Strict Off
Option Explicit On


Public Class _DataSource
	
	Private m_DataTable As DataTable
	Public Sub New()
		MyBase.New()
		
		m_DataTable = New DataTable
		
	End Sub
	
	Public Function GetDataTable() As DataTable
		
		GetDataTable = m_DataTable
		
	End Function
	
	Public Sub AddField(ByRef str As String)
		
		m_DataTable.Columns.Add(str)
		
	End Sub
	
	Public Sub AddRecord(ByRef varData(,) As Object)
		Dim NewRow As DataRow
		Dim iRow, iCol As Integer
		
		' The array's second dimension must match the column count, or nothing is added. For
		' example, 3 columns and varData(1, 2) add 2 rows of trimmed strings.
		If m_DataTable.Columns.Count <> UBound(varData, 2) + 1 Then Exit Sub
		
		For iRow = LBound(varData) To UBound(varData)
			
			NewRow = m_DataTable.NewRow
			
			For iCol = LBound(varData, 2) To UBound(varData, 2)
				NewRow.Item(iCol) = Trim(CStr(varData(iRow, iCol)))
			Next 
			
			m_DataTable.Rows.Add(NewRow)
		Next 
		
	End Sub
	
	Public Sub UpdateAfterAddField()
		
	End Sub
	
	Public Sub Update()

	End Sub

	Public Sub Clear()
		m_DataTable.Dispose()
		m_DataTable = New DataTable
	End Sub

	
End Class
