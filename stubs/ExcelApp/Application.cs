// Stand-in for the Excel automation server that parts create with CreateObject("Excel.Application"), which
// is not available here. Only the members the parts call: Workbooks.Add, Worksheets.Add, Cells.Range(address)
// with Value and Font, Columns.Item(n).AutoFit, Worksheet.SaveAs and Quit. The workbook is real and is saved
// as an .xlsx file with ClosedXML.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using ClosedXML.Excel;

namespace ExcelApp
{
    [ComVisible(true)]
    [ProgId("Excel.Application")]
    public class Application
    {
        public Application()
        {
            Workbooks = new Workbooks();
        }

        public Workbooks Workbooks { get; }

        /// <summary>Closes every workbook without saving.</summary>
        public void Quit()
        {
            Workbooks.CloseAll();
        }
    }

    public class Workbooks
    {
        private readonly List<Workbook> m_Workbooks = new List<Workbook>();

        /// <summary>A new workbook with one empty sheet, Sheet1.</summary>
        public Workbook Add()
        {
            var workbook = new Workbook();
            m_Workbooks.Add(workbook);
            return workbook;
        }

        internal void CloseAll()
        {
            foreach (var workbook in m_Workbooks)
                workbook.Book.Dispose();
            m_Workbooks.Clear();
        }
    }

    public class Workbook
    {
        internal readonly XLWorkbook Book = new XLWorkbook();
        internal IXLWorksheet ActiveSheet;

        internal Workbook()
        {
            ActiveSheet = Book.Worksheets.Add("Sheet1");
            Worksheets = new Sheets(this);
        }

        public Sheets Worksheets { get; }

        /// <summary>Saves the workbook in the .xlsx format, whatever the file name's extension.</summary>
        internal void SaveAs(string Filename)
        {
            using (var stream = new FileStream(Filename, FileMode.Create, FileAccess.Write))
                Book.SaveAs(stream);
        }
    }

    public class Sheets
    {
        private readonly Workbook m_Workbook;

        internal Sheets(Workbook workbook)
        {
            m_Workbook = workbook;
        }

        /// <summary>A new sheet before the active one, which it becomes.</summary>
        public Worksheet Add()
        {
            var book = m_Workbook.Book;
            var n = book.Worksheets.Count + 1;
            while (book.Worksheets.Contains("Sheet" + n))
                n++;
            var sheet = book.Worksheets.Add("Sheet" + n, m_Workbook.ActiveSheet.Position);
            m_Workbook.ActiveSheet = sheet;
            return new Worksheet(m_Workbook, sheet);
        }
    }

    public class Worksheet
    {
        private readonly Workbook m_Workbook;
        private readonly IXLWorksheet m_Sheet;

        internal Worksheet(Workbook workbook, IXLWorksheet sheet)
        {
            m_Workbook = workbook;
            m_Sheet = sheet;
        }

        /// <summary>All cells of the sheet, from A1.</summary>
        public CellRange Cells => new CellRange(m_Sheet.FirstCell());

        public ColumnRange Columns => new ColumnRange(m_Sheet);

        /// <summary>Saves the workbook that holds this sheet.</summary>
        public void SaveAs(string Filename)
        {
            m_Workbook.SaveAs(Filename);
        }
    }

    /// <summary>A cell, or the cells starting at it.</summary>
    public class CellRange
    {
        private readonly IXLCell m_Cell;

        internal CellRange(IXLCell cell)
        {
            m_Cell = cell;
        }

        /// <summary>The cell at address (as "B3"), counted from this range's first cell.</summary>
        public CellRange Range(string Cell1)
        {
            var address = m_Cell.Worksheet.Cell(Cell1).Address;
            var row = m_Cell.Address.RowNumber + address.RowNumber - 1;
            var column = m_Cell.Address.ColumnNumber + address.ColumnNumber - 1;
            return new CellRange(m_Cell.Worksheet.Cell(row, column));
        }

        public object Value
        {
            get => m_Cell.Value.IsBlank ? null : m_Cell.Value.ToString();
            set => m_Cell.Value = ToCellValue(value);
        }

        public CellFont Font => new CellFont(m_Cell.Style.Font);

        private static XLCellValue ToCellValue(object value)
        {
            switch (value)
            {
                case null: return Blank.Value;
                case string text: return text;
                case bool flag: return flag;
                case DateTime date: return date;
                case IConvertible number when !(value is char): return Convert.ToDouble(number);
                default: return value.ToString();
            }
        }
    }

    public class CellFont
    {
        private readonly IXLFont m_Font;

        internal CellFont(IXLFont font)
        {
            m_Font = font;
        }

        public string Name
        {
            get => m_Font.FontName;
            set => m_Font.FontName = value;
        }

        public double Size
        {
            get => m_Font.FontSize;
            set => m_Font.FontSize = value;
        }

        public bool Bold
        {
            get => m_Font.Bold;
            set => m_Font.Bold = value;
        }

        public bool Italic
        {
            get => m_Font.Italic;
            set => m_Font.Italic = value;
        }
    }

    public class ColumnRange
    {
        private readonly IXLWorksheet m_Sheet;

        internal ColumnRange(IXLWorksheet sheet)
        {
            m_Sheet = sheet;
        }

        /// <summary>Column Index, counted from 1.</summary>
        public Column this[int Index] => new Column(m_Sheet.Column(Index));
    }

    public class Column
    {
        private readonly IXLColumn m_Column;

        internal Column(IXLColumn column)
        {
            m_Column = column;
        }

        /// <summary>Sets the width to fit the contents.</summary>
        public void AutoFit()
        {
            m_Column.AdjustToContents();
        }
    }
}
