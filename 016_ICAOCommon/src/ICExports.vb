' Exports a bill of materials, held in a late-bound BOMData object, to a new Excel workbook
' through COM automation. ExportBOMToExcel starts Excel and adds a worksheet. When BOMData.Flags
' equals SAVE_EXCEL_TABLE, it passes that worksheet to ExportBOMTable, which copies every BOM cell
' with its value and font. It then saves to BOMData.Filename and quits Excel. A second group of
' helpers works per part name: SetPartData fills the shared part-name arrays that
' GetNumberOfUniqueParts, SetPartQuantity and SetUniquePartData read, so it must run before them.
Imports System.Runtime.InteropServices

<Guid("7BDB354F-D654-329B-8D1A-4770C52B0AF2"), ProgId("ICAOCommon.ICExports")>
Public Class ICExports
    ''' <summary>
    ''' Bit flags returned by GetFontFormat and tested with And, so a format of 3 gives both bold
    ''' and italic.
    ''' </summary>
    Const BOM_FONT_BOLD As Short = 1
    Const BOM_FONT_ITALICS As Short = 2
    Const BOM_FONT_UNDERLINE As Short = 4
    Const SAVE_EXCEL_TABLE As Short = 1
    Const SAVE_EXCEL_REPORT As Short = 2

    ''' <summary>
    ''' Both arrays are 1-based: entry i of m_szPartNames holds the name from BOM row i + 1, because
    ''' row 1 is the header; index 0 stays empty.
    ''' </summary>
    Private m_lParts As Integer
    Private m_lUniqueParts As Integer
    Private m_szPartNames As String()
    Private m_szUniquePartNames As String()

    Private Function GetExcelCellFromRowAndColumn(ByVal Row As Integer, ByVal Column As Integer)
        Dim ExcelCell
        ' Chr(Column + 64) maps column 1 to "A", so row 3, column 2 gives "B3"; this covers
        ' columns 1 to 26 only.
        ExcelCell = Trim(Chr(Column + 64)) & CStr(Row)
        GetExcelCellFromRowAndColumn = ExcelCell
    End Function

    ''' <summary>
    ''' Counts the part rows whose name matches the unique name at Index, for example 2 for a name
    ''' appearing twice; an Index outside 1..m_lUniqueParts returns 0.
    ''' </summary>
    Private Function GetNumberOfUniqueParts(ByVal Index As Integer) As Integer
        Dim Count As Integer
        Dim PartIndex As Integer

        Count = 0
        If ((Index >= 1) And (Index <= m_lUniqueParts)) Then
            For PartIndex = 1 To m_lParts
                If (m_szPartNames(PartIndex) = m_szUniquePartNames(Index)) Then
                    Count = Count + 1
                End If
            Next
        End If

        GetNumberOfUniqueParts = Count
    End Function

    Private Sub SetPartQuantity(ByVal UniquePart As Integer, ByRef BOMData As Object, ByRef Cell As Object)
        Dim Index As Integer
        Dim Quantity As Double
        Dim Font As Object
        Dim Format As Integer

        Quantity = 0.0
        For Index = 1 To m_lParts
            ' Adds column 4 times column 5 for each matching row where both values are numeric, so
            ' rows of 2×3 and 1×4 give 10; rows with non-numeric values are skipped rather than
            ' failing CDbl.
            If ((m_szUniquePartNames(UniquePart) = m_szPartNames(Index)) AndAlso (IsNumeric(BOMData.GetCellData(Index + 1, 4)) And IsNumeric(BOMData.GetCellData(Index + 1, 5)))) Then
                Quantity = Quantity + CDbl(BOMData.GetCellData(Index + 1, 4)) * CDbl(BOMData.GetCellData(Index + 1, 5))
            End If
        Next

        Cell.Value = Quantity
        Font = Cell.Font
        ' The quantity cell takes its font from BOM row 2, column 1, not from a matching row.
        Font.Name = BOMData.GetFontName(2, 1)
        Font.Size = BOMData.GetFontSize(2, 1)
        Format = BOMData.GetFontFormat(2, 1)
        Font.Bold = (Format And BOM_FONT_BOLD)
        Font.Italic = (Format And BOM_FONT_ITALICS)
    End Sub

    Private Sub SetUniquePartData(ByRef Worksheet As Object, ByRef BOMData As Object, ByVal UniquePart As Integer, ByVal UniquePartIndex As Integer, ByVal RowIndex As Integer)
        Dim Index As Integer
        Dim Column As Integer
        Dim Count As Integer
        Dim ExcelCell As String
        Dim Cell As Object
        Dim Font As Object
        Dim Format As Integer
        Dim PartName As String

        Count = 0
        PartName = m_szUniquePartNames(UniquePart)
        ' Stops at the UniquePartIndex-th row with this name. Index is then a position in
        ' m_szPartNames, and Index + 1 is the matching BOM row.
        For Index = 1 To m_lParts
            If (m_szPartNames(Index) = PartName) Then
                Count = Count + 1
            End If

            If (Count = UniquePartIndex) Then
                Exit For
            End If
        Next

        ' Copies BOM columns 1, 4 and 5 of the found row, with their fonts, into worksheet row
        ' RowIndex.
        ExcelCell = GetExcelCellFromRowAndColumn(RowIndex, 1)
        Cell = Worksheet.Cells.Range(ExcelCell)
        Cell.Value = BOMData.GetCellData(Index + 1, 1)
        Font = Cell.Font
        Font.Name = BOMData.GetFontName(Index + 1, 1)
        Font.Size = BOMData.GetFontSize(Index + 1, 1)
        Format = BOMData.GetFontFormat(Index + 1, 1)
        Font.Bold = (Format And BOM_FONT_BOLD)
        Font.Italic = (Format And BOM_FONT_ITALICS)
        For Column = 4 To 5
            ExcelCell = GetExcelCellFromRowAndColumn(RowIndex, Column)
            Cell = Worksheet.Cells.Range(ExcelCell)
            Cell.Value = BOMData.GetCellData(Index + 1, Column)
            Font = Cell.Font
            Font.Name = BOMData.GetFontName(Index + 1, Column)
            Font.Size = BOMData.GetFontSize(Index + 1, Column)
            Format = BOMData.GetFontFormat(Index + 1, Column)
            Font.Bold = (Format And BOM_FONT_BOLD)
            Font.Italic = (Format And BOM_FONT_ITALICS)
        Next
    End Sub

    Private Sub SetPartData(ByRef BOMData As Object)
        Dim LastRow As Integer
        Dim RowIndex As Integer
        Dim PartName As String
        Dim UniquePartIndex As Integer
        Dim PartUnique As Boolean

        m_lUniqueParts = 0
        ' Row 1 of BOMData is the header, so parts run from BOM row 2 to Rows.
        m_lParts = BOMData.Rows - 1
        ReDim m_szUniquePartNames(1)
        ReDim m_szPartNames(m_lParts)
        LastRow = BOMData.Rows
        For RowIndex = 2 To LastRow
            ' Trimming and lower-casing make names that differ only in case or surrounding spaces
            ' count as one unique part.
            PartName = Trim(LCase(BOMData.GetCellData(RowIndex, 2)))
            m_szPartNames(RowIndex - 1) = PartName
            PartUnique = True
            ' Linear scan of the names collected so far; the first match marks the part as a
            ' duplicate.
            For UniquePartIndex = 1 To m_lUniqueParts
                If (m_szUniquePartNames(UniquePartIndex) = PartName) Then
                    PartUnique = False
                End If

                If (PartUnique = False) Then
                    Exit For
                End If
            Next

            If (PartUnique = True) Then
                m_lUniqueParts = m_lUniqueParts + 1
                ReDim Preserve m_szUniquePartNames(m_lUniqueParts)
                m_szUniquePartNames(m_lUniqueParts) = PartName
            End If
        Next
    End Sub

    Public Sub ExportBOMToExcel(ByRef BOMData As Object)
        Dim Filename As String
        Dim ExcelApp As Object
        Dim ExcelWkb As Object
        Dim WkBooks As Object
        Dim ExcelWkst As Object

        Filename = BOMData.Filename
        ' With Resume Next, a failed CreateObject leaves Err set instead of raising, so the Else
        ' branch can show the not-installed message.
        On Error Resume Next
        ExcelApp = CreateObject("Excel.Application")
        If ((Err.Number = 0) And (ExcelApp IsNot Nothing)) Then
            ' A failure after Excel starts goes to QuitExcel, which quits Excel and then raises it
            ' again, so it is not silently skipped.
            On Error GoTo QuitExcel
            WkBooks = ExcelApp.Workbooks
            ExcelWkb = WkBooks.Add
            ExcelWkst = ExcelWkb.Worksheets.Add()
            ' With any other Flags value, nothing is written, and the added sheet is saved empty.
            If (BOMData.Flags = SAVE_EXCEL_TABLE) Then
                ExportBOMTable(ExcelWkst, BOMData)
            End If

            ExcelWkst.SaveAs(Filename)
QuitExcel:
            ' Quits Excel so its process does not keep running after the export, also a failed one.
            ExcelApp.Quit()
            ExcelApp = Nothing
            ' Rethrows only when the jump to QuitExcel came from an error; a normal pass reaches
            ' this point with Err.Number 0.
            If Err.Number <> 0 Then Throw Err.GetException()
        Else
            MessageBox.Show(My.Resources.IDS_MB_EXCEL_NOT_INSTALLED, My.Resources.IDS_MB_EXPORT_BOM_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub ExportBOMTable(ByRef Worksheet As Object, ByRef BOMData As Object)
        Dim Row As Integer
        Dim Column As Integer
        Dim LastRow As Integer
        Dim LastColumn As Integer
        Dim ExcelCell As String
        Dim Cell As Object
        Dim Font As Object
        Dim Format As Integer
        Dim Value As String
        Dim Numeric As Double

        LastRow = BOMData.Rows
        LastColumn = BOMData.Columns
        For Row = 1 To LastRow
            For Column = 1 To LastColumn
                ExcelCell = GetExcelCellFromRowAndColumn(Row, Column)
                Cell = Worksheet.Cells.Range(ExcelCell)
                Value = BOMData.GetCellData(Row, Column)
                ' Text that parses as a number under the current culture is stored as a Double, so
                ' Excel treats it as a number rather than text.
                If Double.TryParse(Value, Numeric) Then
                    Cell.Value = Numeric
                Else
                    Cell.Value = Value
                End If
                Font = Cell.Font
                Font.Name = BOMData.GetFontName(Row, Column)
                Font.Size = BOMData.GetFontSize(Row, Column)
                Format = BOMData.GetFontFormat(Row, Column)
                Font.Bold = (Format And BOM_FONT_BOLD)
                Font.Italic = (Format And BOM_FONT_ITALICS)
            Next
        Next
        ' Runs after all cells are written, so each column width fits its final contents.
        For Column = 1 To LastColumn
            Worksheet.Columns.Item(Column).AutoFit()
        Next
    End Sub
End Class
