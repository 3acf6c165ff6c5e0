// Stand-in for Infragistics.Documents.Excel: workbooks read and written through ClosedXML (.xlsx).
// Rows, columns and cells are 0-based as the callers use them. A workbook asked for in the
// 97-2003 format is still written as an Open XML workbook (the only format ClosedXML writes).
// Only the members parts 014 and 040 use.
using System;
using System.Collections;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using ClosedXML.Excel;
using ClosedXML.Excel.Drawings;

namespace Infragistics.Documents.Excel
{
    public enum WorkbookFormat { Excel97To2003, Excel2007 }

    public class Workbook
    {
        internal readonly XLWorkbook Book;

        public Workbook(WorkbookFormat format) : this(new XLWorkbook()) { }
        Workbook(XLWorkbook book) { Book = book; Worksheets = new WorksheetCollection(this); }

        public WorksheetCollection Worksheets { get; }

        public static Workbook Load(Stream stream) => new Workbook(new XLWorkbook(stream));

        public void Save(Stream stream) => Book.SaveAs(stream);

        public void Save(string fileName)
        {
            // ClosedXML accepts only Open XML extensions in SaveAs(path), so the bytes are written here.
            using (var fs = new FileStream(fileName, FileMode.Create, FileAccess.ReadWrite)) Save(fs);
        }
    }

    public class WorksheetCollection
    {
        readonly Workbook owner;
        internal WorksheetCollection(Workbook owner) { this.owner = owner; }

        public int Count => owner.Book.Worksheets.Count;
        public Worksheet this[int index] => new Worksheet(owner.Book.Worksheet(index + 1));
        public Worksheet this[string name] => new Worksheet(owner.Book.Worksheet(name));
        public bool Exists(string name) => owner.Book.Worksheets.Contains(name);
        public Worksheet Add(string name) => new Worksheet(owner.Book.Worksheets.Add(name));
    }

    public class Worksheet
    {
        internal readonly IXLWorksheet Sheet;
        internal Worksheet(IXLWorksheet sheet) { Sheet = sheet; Rows = new WorksheetRowCollection(this); Columns = new WorksheetColumnCollection(this); Shapes = new WorksheetShapeCollection(this); }

        public string Name { get => Sheet.Name; set => Sheet.Name = value; }
        public WorksheetRowCollection Rows { get; }
        public WorksheetColumnCollection Columns { get; }
        public WorksheetShapeCollection Shapes { get; }
    }

    public class WorksheetRowCollection
    {
        readonly Worksheet owner;
        internal WorksheetRowCollection(Worksheet owner) { this.owner = owner; }
        public WorksheetRow this[int index] => new WorksheetRow(owner, index);
    }

    public class WorksheetRow
    {
        readonly Worksheet owner;
        internal WorksheetRow(Worksheet owner, int index) { this.owner = owner; Index = index; Cells = new WorksheetCellCollection(owner, index); }

        internal int Index { get; }
        public WorksheetCellCollection Cells { get; }

        /// <summary>Height in twips (1/20 point).</summary>
        public int Height
        {
            get => (int)Math.Round(owner.Sheet.Row(Index + 1).Height * 20);
            set => owner.Sheet.Row(Index + 1).Height = value / 20.0;
        }
    }

    public class WorksheetCellCollection
    {
        readonly Worksheet owner;
        readonly int row;
        internal WorksheetCellCollection(Worksheet owner, int row) { this.owner = owner; this.row = row; }
        public WorksheetCell this[int index] => new WorksheetCell(owner, row, index);
    }

    public class WorksheetColumnCollection
    {
        readonly Worksheet owner;
        internal WorksheetColumnCollection(Worksheet owner) { this.owner = owner; }
        public WorksheetColumn this[int index] => new WorksheetColumn(owner, index);
    }

    public class WorksheetColumn
    {
        readonly Worksheet owner;
        internal WorksheetColumn(Worksheet owner, int index) { this.owner = owner; Index = index; }
        internal int Index { get; }

        /// <summary>Width in 1/256 of the width of the default font's '0'.</summary>
        public int Width
        {
            get => (int)Math.Round(owner.Sheet.Column(Index + 1).Width * 256);
            set => owner.Sheet.Column(Index + 1).Width = value / 256.0;
        }
    }

    public class WorksheetCell
    {
        internal readonly Worksheet Owner;
        internal WorksheetCell(Worksheet owner, int row, int column) { Owner = owner; RowIndex = row; ColumnIndex = column; }

        internal int RowIndex { get; }
        internal int ColumnIndex { get; }
        internal IXLCell Cell => Owner.Sheet.Cell(RowIndex + 1, ColumnIndex + 1);

        /// <summary>The cell's value: a String, Double, Boolean or DateTime, or Nothing when empty.</summary>
        public object Value
        {
            get
            {
                XLCellValue v = Cell.Value;
                switch (v.Type)
                {
                    case XLDataType.Blank: return null;
                    case XLDataType.Boolean: return v.GetBoolean();
                    case XLDataType.Number: return v.GetNumber();
                    case XLDataType.DateTime: return v.GetDateTime();
                    case XLDataType.TimeSpan: return v.GetTimeSpan();
                    case XLDataType.Error: return v.GetError().ToString();
                    default: return v.GetText();
                }
            }
            set
            {
                if (value == null || value is DBNull) Cell.Clear(XLClearOptions.Contents);
                else Cell.Value = XLCellValue.FromObject(value);
            }
        }
    }

    public class WorksheetImage
    {
        public WorksheetImage(Image image) { Image = image; }
        public Image Image { get; }
        public WorksheetCell TopLeftCornerCell { get; set; }
        /// <summary>Offset into the top-left cell, in percent of its width and height.</summary>
        public PointF TopLeftCornerPosition { get; set; }
        public WorksheetCell BottomRightCornerCell { get; set; }
        /// <summary>Offset into the bottom-right cell, in percent of its width and height.</summary>
        public PointF BottomRightCornerPosition { get; set; }
    }

    public class WorksheetShapeCollection
    {
        readonly Worksheet owner;
        internal WorksheetShapeCollection(Worksheet owner) { this.owner = owner; }

        /// <summary>Places the image between its two corner cells.</summary>
        public void Add(WorksheetImage image)
        {
            var ms = new MemoryStream();
            image.Image.Save(ms, ImageFormat.Png);
            ms.Position = 0;
            var pic = owner.Sheet.AddPicture(ms, XLPictureFormat.Png);
            var from = image.TopLeftCornerCell ?? new WorksheetCell(owner, 0, 0);
            pic.MoveTo(from.Cell, Offset(from, image.TopLeftCornerPosition));
            if (image.BottomRightCornerCell != null)
            {
                var to = image.BottomRightCornerCell;
                pic.MoveTo(from.Cell, Offset(from, image.TopLeftCornerPosition), to.Cell, Offset(to, image.BottomRightCornerPosition));
            }
        }

        // Pixels at 96 dpi: a column of width w characters is about 7w + 5 pixels wide.
        static Point Offset(WorksheetCell cell, PointF percent)
        {
            double w = cell.Owner.Sheet.Column(cell.ColumnIndex + 1).Width * 7 + 5;
            double h = cell.Owner.Sheet.Row(cell.RowIndex + 1).Height * 96 / 72;
            return new Point((int)(w * percent.X / 100), (int)(h * percent.Y / 100));
        }
    }
}
