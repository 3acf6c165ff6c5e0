// Stand-in for Infragistics.Win.UltraWinDataSource: an in-memory data source for the grid, kept in
// a System.Data.DataTable (one band). Saved and loaded as the table's XML with its schema. Only the
// members part 040 uses.
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;

namespace Infragistics.Win.UltraWinDataSource
{
    public class UltraDataSource : Component
    {
        internal readonly DataTable Table = new DataTable("Band 0");

        public UltraDataSource() { Band = new UltraDataBand(this); Rows = new UltraDataRowsCollection(this); }
        public UltraDataSource(IContainer container) : this() { container?.Add(this); }

        public UltraDataBand Band { get; }
        public UltraDataRowsCollection Rows { get; }

        public void SaveAsBinary(string fileName) => Table.WriteXml(fileName, XmlWriteMode.WriteSchema);

        public void LoadFromBinary(string fileName)
        {
            var t = new DataTable();
            t.ReadXml(fileName);
            Table.Clear();
            Table.Columns.Clear();
            foreach (DataColumn c in t.Columns) Table.Columns.Add(c.ColumnName, c.DataType);
            foreach (DataRow r in t.Rows) Table.Rows.Add(r.ItemArray);
        }
    }

    public class UltraDataBand
    {
        internal UltraDataBand(UltraDataSource owner) { Columns = new UltraDataColumnsCollection(owner); }
        public UltraDataColumnsCollection Columns { get; }
    }

    public class UltraDataColumn
    {
        internal readonly DataColumn Column;
        internal UltraDataColumn(DataColumn column) { Column = column; }

        public string Key => Column.ColumnName;
        public int Index => Column.Ordinal;
        public Type DataType => Column.DataType;
        public object Tag { get => Column.ExtendedProperties["Tag"]; set => Column.ExtendedProperties["Tag"] = value; }
        /// <summary>Read-only for the bound grid's user only: the code still sets the cells.</summary>
        public DefaultableBoolean ReadOnly
        {
            // Gives only True or False. A column whose ReadOnly was never set reads False here,
            // while the public class reports DefaultableBoolean.Default.
            get => Column.ExtendedProperties["ReadOnly"] is true ? DefaultableBoolean.True : DefaultableBoolean.False;
            set => Column.ExtendedProperties["ReadOnly"] = value == DefaultableBoolean.True;
        }
        public DefaultableBoolean AllowDBNull
        {
            // This never gives Default either, unlike the public class, where Default is the
            // initial value. Setting Default here allows nulls, the same as True.
            get => Column.AllowDBNull ? DefaultableBoolean.True : DefaultableBoolean.False;
            set => Column.AllowDBNull = value != DefaultableBoolean.False;
        }
    }

    public class UltraDataColumnsCollection
    {
        readonly UltraDataSource owner;
        internal UltraDataColumnsCollection(UltraDataSource owner) { this.owner = owner; }
        DataColumnCollection Cols => owner.Table.Columns;

        public int Count => Cols.Count;
        public UltraDataColumn this[int index] => new UltraDataColumn(Cols[index]);
        public UltraDataColumn this[string key] => new UltraDataColumn(Cols[key] ?? throw new ArgumentException("No column has the key " + key));
        public bool Exists(string key) => Cols.Contains(key);
        public UltraDataColumn Add(string key, Type dataType) => new UltraDataColumn(Cols.Add(key, dataType));

        public UltraDataColumn Insert(int index, string key, Type dataType)
        {
            var c = Cols.Add(key, dataType);
            c.SetOrdinal(Math.Min(index, Cols.Count - 1));
            return new UltraDataColumn(c);
        }

        public void Clear() { owner.Table.Rows.Clear(); Cols.Clear(); }
    }

    public class UltraDataRow
    {
        internal readonly DataRow Row;
        internal UltraDataRow(DataRow row) { Row = row; }

        public object this[int column] { get => GetCellValue(column); set => SetCellValue(column, value); }
        public object this[string column] { get => GetCellValue(column); set => SetCellValue(column, value); }
        public object GetCellValue(int column) => Row[column];
        public object GetCellValue(string column) => Row[column];
        public void SetCellValue(int column, object value) => Row[column] = value ?? DBNull.Value;
        public void SetCellValue(string column, object value) => Row[column] = value ?? DBNull.Value;
    }

    public class UltraDataRowsCollection
    {
        readonly UltraDataSource owner;
        internal UltraDataRowsCollection(UltraDataSource owner) { this.owner = owner; }

        public int Count => owner.Table.Rows.Count;
        /// <summary>
        /// Each read wraps the DataRow in a new object, so two reads of one row give different
        /// instances. The public class returns the same row object.
        /// </summary>
        public UltraDataRow this[int index] => new UltraDataRow(owner.Table.Rows[index]);
        public UltraDataRow Add() { var r = owner.Table.NewRow(); owner.Table.Rows.Add(r); return new UltraDataRow(r); }
        public void Clear() => owner.Table.Rows.Clear();
    }
}
