/*
 * Tests CDimensionTable, whose rows and columns count from 1 and whose methods take every argument
 * by ref, hence the local variables before each call. Table fills each cell with row * 10 +
 * column, so a value names its own position: 42 is row 4, column 2, and any copied or scaled cell
 * can be traced back to its source.
 */
using Xunit;

namespace SelroRo.Tests
{
    public class DimensionTableTests
    {
        /// <summary>A rows x cols table holding row * 10 + column in each cell.</summary>
        private static CDimensionTable Table(int rows, int cols)
        {
            var table = new CDimensionTable();
            // false, since a new table has nothing to keep.
            bool preserve = false;
            table.SetTableDimensions(ref rows, ref cols, ref preserve);
            for (int r = 1; r <= rows; r++)
                for (int c = 1; c <= cols; c++)
                {
                    double v = r * 10 + c;
                    // SetValue takes ref arguments, so the value needs a variable; r and c are
                    // ordinary for-loop locals and can be passed by ref directly.
                    table.SetValue(ref r, ref c, ref v);
                }
            return table;
        }

        /// <summary>
        /// Wraps the ref-only GetValue so assertions can pass literals.
        /// </summary>
        private static double Get(CDimensionTable table, int row, int col) => table.GetValue(ref row, ref col);

        [Fact]
        public void CopyRows_TakesRowsFromStartRow_AndLeavesRowsPastTheSourceAtZero()
        {
            var source = Table(6, 2);
            var copy = Table(1, 7);
            int start = 4, count = 5;

            // Worked example: start 4 and count 5 over a 6-row source copy rows 4 to 6 (41 to 62)
            // into rows 1 to 3. Rows 4 and 5 have no source row and stay 0, and the copy takes the
            // source's 2 columns instead of its own 7.
            copy.CopyRows(ref source, ref start, ref count);

            Assert.Equal(5, copy.Rows);
            Assert.Equal(2, copy.Columns);
            Assert.Equal(new[] { 41.0, 42, 51, 52, 61, 62, 0, 0, 0, 0 },
                new[] { Get(copy, 1, 1), Get(copy, 1, 2), Get(copy, 2, 1), Get(copy, 2, 2), Get(copy, 3, 1), Get(copy, 3, 2),
                        Get(copy, 4, 1), Get(copy, 4, 2), Get(copy, 5, 1), Get(copy, 5, 2) });
        }

        [Fact]
        public void CopyDimensionTable_CopiesSizeAndValues_AndMultiplyScalesOneColumnOfTheCopyOnly()
        {
            var source = Table(2, 3);
            var copy = Table(5, 5);

            // The copy takes the source's 2 x 3 size in place of its own 5 x 5.
            copy.CopyDimensionTable(ref source);
            int col = 2;
            double factor = 2.5;
            // Column 2 of the copy times 2.5 turns 12 into 30 and 22 into 55; the source still
            // reads 12 afterwards, so the copy holds its own values.
            copy.MultiplyColumnValuesByValue(ref col, ref factor);

            Assert.Equal(2, copy.Rows);
            Assert.Equal(3, copy.Columns);
            Assert.Equal(new[] { 11.0, 30, 13, 21, 55, 23 },
                new[] { Get(copy, 1, 1), Get(copy, 1, 2), Get(copy, 1, 3), Get(copy, 2, 1), Get(copy, 2, 2), Get(copy, 2, 3) });
            Assert.Equal(12, Get(source, 1, 2));
        }

        [Fact]
        public void SetTableDimensions_WithPreserve_KeepsTheOverlapAndZeroesTheRest()
        {
            var table = Table(3, 3);
            int rows = 2, cols = 4;
            bool preserve = true;

            // Rows shrink from 3 to 2 and columns grow from 3 to 4. The overlapping 2 x 3 cells
            // keep their values, the new column 4 reads 0, and the test expects row 3, now outside
            // the table, to read 0 as well.
            table.SetTableDimensions(ref rows, ref cols, ref preserve);

            Assert.Equal(new[] { 11.0, 13, 0, 22, 23, 0, 0 },
                new[] { Get(table, 1, 1), Get(table, 1, 3), Get(table, 1, 4), Get(table, 2, 2), Get(table, 2, 3), Get(table, 2, 4), Get(table, 3, 1) });
        }
    }
}
