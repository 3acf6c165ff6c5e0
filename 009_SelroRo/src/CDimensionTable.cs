using System.Runtime.InteropServices;

namespace SelroRo
{
    /// <summary>
    /// Table of doubles addressed from 1; row 0 and column 0 of the backing array are allocated but
    /// never read or written through GetValue or SetValue.
    /// </summary>
    [ProgId("SelroRo.CDimensionTable")]
    [Guid("2275BC21-E159-40FC-901D-3AA545C4BB5B")]
    [ClassInterface(ClassInterfaceType.None)]
    public class CDimensionTable
    {
        private int m_lRows;
        private int m_lCols;
        /// <summary>
        /// Sized Rows+1 by Columns+1 so that indices 1..Rows and 1..Columns are valid; null until
        /// SetTableDimensions is first called.
        /// </summary>
        private double[,] m_dDimensions;

        public CDimensionTable()
        {
        }

        public int Columns => m_lCols;

        public int Rows => m_lRows;

        /// <summary>
        /// Scales column Index in every row; Index is not range-checked, and calling this before
        /// the table is sized throws on the null array.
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
        /// Replaces this table with NumberOfRows rows starting at StartRow of Table, keeping
        /// Table's column count. Rows past the end of Table stay 0.0, e.g. 5 rows from row 4 of a
        /// 6-row table fills rows 1..3 only.
        /// </summary>
        public void CopyRows(ref CDimensionTable Table, ref int StartRow, ref int NumberOfRows)
        {
            if (Table != null)
            {
                int num = 0;
                int num2 = 0;
                Table.GetTableDimensions(ref num, ref num2);
                bool preserveTable = false;
                // Resizing without preserving discards all current values before the copy.
                SetTableDimensions(ref NumberOfRows, ref num2, ref preserveTable);
                int i = 1;
                while (i <= NumberOfRows)
                {
                    // Source row is StartRow+i-1; stop copying once it runs past the source's row
                    // count.
                    if (checked(i + (StartRow - 1)) <= num)
                    {
                        int j = 1;
                        while (j <= num2)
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
        /// Makes this table an exact copy of Table's size and values; a null Table leaves this
        /// table unchanged.
        /// </summary>
        public void CopyDimensionTable(ref CDimensionTable Table)
        {
            if (Table != null)
            {
                int i = Table.Rows;
                int j = Table.Columns;
                bool preserveTable = false;
                SetTableDimensions(ref i, ref j, ref preserveTable);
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

        /// <summary>
        /// Reallocates the array to Rows by Columns. With PreserveTable, values at positions still
        /// inside the new bounds are kept and the rest become 0.0; without it everything becomes
        /// 0.0.
        /// </summary>
        public void SetTableDimensions(ref int Rows, ref int Columns, ref bool PreserveTable)
        {
            if (PreserveTable)
            {
                // The snapshot has to be taken before the array is replaced, since the new array
                // starts zeroed.
                CDimensionTable cDimensionTable = new CDimensionTable();
                CDimensionTable table = this;
                cDimensionTable.CopyDimensionTable(ref table);
                m_lRows = Rows;
                m_lCols = Columns;
                m_dDimensions = new double[checked(m_lRows + 1), checked(m_lCols + 1)];
                int num2 = 1;
                // SetValue drops cells outside the new bounds, so shrinking just truncates.
                while (num2 <= cDimensionTable.Rows)
                {
                    for (int i = 1; i <= cDimensionTable.Columns; i = checked(i + 1))
                    {
                        double value = cDimensionTable.GetValue(ref num2, ref i);
                        SetValue(ref num2, ref i, ref value);
                    }

                    checked { ++num2; }
                }

                cDimensionTable = null;
            }
            else
            {
                m_lRows = Rows;
                m_lCols = Columns;
                m_dDimensions = new double[checked(m_lRows + 1), checked(m_lCols + 1)];
            }
        }

        /// <summary>
        /// Out-of-range or zero-based indices return 0.0 instead of throwing.
        /// </summary>
        public double GetValue(ref int Row, ref int Column)
        {
            double result = 0.0;
            if (Row <= m_lRows && Row > 0 && Column <= m_lCols && Column > 0)
            {
                result = m_dDimensions[Row, Column];
            }

            return result;
        }

        /// <summary>
        /// Out-of-range writes are ignored silently.
        /// </summary>
        public void SetValue(ref int Row, ref int Column, ref double Value)
        {
            if (Row <= m_lRows && Row > 0 && Column <= m_lCols && Column > 0)
            {
                m_dDimensions[Row, Column] = Value;
            }
        }
    }
}
