/*
 * Holds a grid of doubles addressed from 1, with row and column 0 allocated but never reachable
 * through GetValue or SetValue. SetTableDimensions is the only way to size the grid, and the copy
 * methods call it first so that their SetValue calls land inside the new bounds. Reads outside the
 * bounds return 0 and writes outside them are dropped, so copies between tables of different sizes
 * are silently clipped.
 */
using System.Runtime.InteropServices;

namespace SelroRo
{
    [ProgId("SelroRo.CDimensionTable")]
    [Guid("2275BC21-E159-40FC-901D-3AA545C4BB5B")]
    [ClassInterface(ClassInterfaceType.None)]
    public class CDimensionTable
    {
        private int m_lRows;
        private int m_lCols;
        /// <summary>
        /// Sized Rows+1 by Columns+1 so that indexes can run from 1 to Rows and from 1 to Columns.
        /// It stays null until SetTableDimensions first runs, and while it is null both counts are
        /// 0.
        /// </summary>
        private double[,] m_dDimensions;

        public CDimensionTable()
        {
        }

        public int Columns => m_lCols;

        public int Rows => m_lRows;

        /// <summary>
        /// Scales the entry in column Index on every row; with zero rows the loop does nothing.
        /// </summary>
        public void MultiplyColumnValuesByValue(ref int Index, ref double Value)
        {
            int i = 1;
            while (i <= m_lRows)
            {
                m_dDimensions[i, Index] *= Value;
                checked { ++i; }
            }
        }

        /// <summary>
        /// Resizes this table to NumberOfRows rows and the source's column count, then fills row i
        /// from source row StartRow+i-1. For example, StartRow 3 and NumberOfRows 4 over a 5-row
        /// source fill rows 1 to 3 from source rows 3 to 5 and leave row 4 at 0. A null source
        /// leaves this table unchanged.
        /// </summary>
        public void CopyRows(ref CDimensionTable Table, ref int StartRow, ref int NumberOfRows)
        {
            if (Table != null)
            {
                int sourceRows = 0;
                int sourceColumns = 0;
                Table.GetTableDimensions(ref sourceRows, ref sourceColumns);
                bool preserveTable = false;
                SetTableDimensions(ref NumberOfRows, ref sourceColumns, ref preserveTable);
                int i = 1;
                while (i <= NumberOfRows)
                {
                    if (checked(i + (StartRow - 1)) <= sourceRows)
                    {
                        int j = 1;
                        while (j <= sourceColumns)
                        {
                            int sourceRow = checked(i + (StartRow - 1));
                            double value = Table.GetValue(ref sourceRow, ref j);
                            SetValue(ref i, ref j, ref value);
                            checked { ++j; }
                        }
                    }

                    checked { ++i; }
                }
            }
        }

        /// <summary>
        /// Resizes this table to the source's shape without preserving, then copies it cell by
        /// cell; SetTableDimensions uses this method to take its snapshot.
        /// </summary>
        public void CopyDimensionTable(ref CDimensionTable Table)
        {
            if (Table != null)
            {
                int rows = Table.Rows;
                int columns = Table.Columns;
                bool preserveTable = false;
                SetTableDimensions(ref rows, ref columns, ref preserveTable);
                for (int k = 1; k <= Table.Rows; k = checked(k + 1))
                {
                    for (int l = 1; l <= Table.Columns; l = checked(l + 1))
                    {
                        double value = Table.GetValue(ref k, ref l);
                        SetValue(ref k, ref l, ref value);
                    }
                }
            }
        }

        public void GetTableDimensions(ref int Rows, ref int Columns)
        {
            Rows = m_lRows;
            Columns = m_lCols;
        }

        public void SetTableDimensions(ref int Rows, ref int Columns, ref bool PreserveTable)
        {
            // Preserving copies the old contents into a snapshot, reallocates, and copies them
            // back. SetValue drops cells beyond the new bounds and new cells start at 0, so
            // shrinking a 4x3 table to 2x2 keeps only its top-left 2x2 block.
            if (PreserveTable)
            {
                CDimensionTable snapshot = new CDimensionTable();
                CDimensionTable table = this;
                snapshot.CopyDimensionTable(ref table);
                m_lRows = Rows;
                m_lCols = Columns;
                m_dDimensions = new double[checked(m_lRows + 1), checked(m_lCols + 1)];
                int row = 1;
                while (row <= snapshot.Rows)
                {
                    for (int i = 1; i <= snapshot.Columns; i = checked(i + 1))
                    {
                        double value = snapshot.GetValue(ref row, ref i);
                        SetValue(ref row, ref i, ref value);
                    }

                    checked { ++row; }
                }

                snapshot = null;
            }
            else
            {
                m_lRows = Rows;
                m_lCols = Columns;
                m_dDimensions = new double[checked(m_lRows + 1), checked(m_lCols + 1)];
            }
        }

        public double GetValue(ref int Row, ref int Column)
        {
            double result = 0.0;
            if (Row <= m_lRows && Row > 0 && Column <= m_lCols && Column > 0)
            {
                result = m_dDimensions[Row, Column];
            }

            return result;
        }

        public void SetValue(ref int Row, ref int Column, ref double Value)
        {
            if (Row <= m_lRows && Row > 0 && Column <= m_lCols && Column > 0)
            {
                m_dDimensions[Row, Column] = Value;
            }
        }
    }
}
