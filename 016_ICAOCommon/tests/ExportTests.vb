Imports System.IO
Imports ClosedXML.Excel
Imports ICAOCommon
Imports Xunit

''' <summary>The BOM data the host hands to the export: a table of text with a font per cell and
''' the file to write.</summary>
Public Class BOMTable
    ''' <summary>
    ''' The cells are kept in a zero-based array, first index the row, while GetCellData and the
    ''' font getters take one-based row and column numbers.
    ''' </summary>
    Private ReadOnly m_cells As String(,)

    Public Sub New(filename As String, cells As String(,))
        Me.Filename = filename
        m_cells = cells
    End Sub

    Public Property Filename As String
    Public Property Flags As Integer = 1
    Public ReadOnly Property Rows As Integer
        Get
            ' GetLength(0) is the size of the first dimension, so the three-by-five array in the
            ' test gives Rows = 3 and Columns = 5.
            Return m_cells.GetLength(0)
        End Get
    End Property
    Public ReadOnly Property Columns As Integer
        Get
            Return m_cells.GetLength(1)
        End Get
    End Property
    Public Function GetCellData(row As Integer, column As Integer) As String
        ' Converts from one-based to zero-based, so GetCellData(1, 2) reads m_cells(0, 1), which
        ' is "Part"; a number outside the table throws IndexOutOfRangeException.
        Return m_cells(row - 1, column - 1)
    End Function
    Public Function GetFontName(row As Integer, column As Integer) As String
        Return "Arial"
    End Function
    Public Function GetFontSize(row As Integer, column As Integer) As Double
        Return 10
    End Function
    ''' <summary>The header row is bold.</summary>
    Public Function GetFontFormat(row As Integer, column As Integer) As Integer
        ' Returns 1 for row 1 and 0 for every other row, which is why the test expects B1 to be
        ' bold.
        Return If(row = 1, 1, 0)
    End Function
End Class

Public Class ExportTests

    <Fact>
    Public Sub ExportBOMToExcel_WritesTheTableToAWorkbook()
        ' A new Guid in the name gives each run its own file in the temp folder.
        Dim file = Path.Combine(Path.GetTempPath(), "bom-" & Guid.NewGuid().ToString("N") & ".xlsx")
        ' Declared As Object, so the export gets the table through late binding and not through a
        ' shared type.
        Dim bom As Object = New BOMTable(file, {{"Item", "Part", "Description", "Qty", "Mass"},
                                       {"1", "Bolt", "M8 x 20", "4", "0.01"},
                                       {"2", "Plate", "Base", "1", "2.5"}})
        Dim export As New ICExports
        export.ExportBOMToExcel(bom)

        Using book As New XLWorkbook(file)
            ' Takes the first sheet that has a value in A1 instead of relying on a sheet index.
            Dim sheet = book.Worksheets.First(Function(s) Not s.Cell("A1").IsEmpty())
            Assert.Equal("Part", sheet.Cell("B1").GetString())
            Assert.True(sheet.Cell("B1").Style.Font.Bold)
            ' The cell text "4" must come back as the double 4.0.
            Assert.Equal(4.0, sheet.Cell("D2").GetDouble())       ' numbers are written as numbers
            Assert.Equal("M8 x 20", sheet.Cell("C2").GetString())
        End Using
        IO.File.Delete(file)
    End Sub

End Class
