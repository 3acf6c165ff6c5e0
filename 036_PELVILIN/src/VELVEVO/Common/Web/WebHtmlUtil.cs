/*
 * Renders a WebTable as an HTML table string. An optional thead row is built from the columns,
 * followed by one tbody row per DataRow, and each cell's text is HTML-encoded. The style strings
 * on the WebTable are written unchanged inside the matching start tags, so each must hold complete
 * attribute text such as class="grid".
 */
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System.Data;
using System.Text;
using System.Web;

namespace VELVEVO.Common.Web
{
    public static class WebHtmlUtil
    {
        private const string HTML_TAG_TABLE = "table";
        private const string HTML_TAG_TABLE_HEAD = "thead";
        private const string HTML_TAG_TABLE_BODY = "tbody";
        private const string HTML_TAG_TABLE_ROW = "tr";
        private const string HTML_TAG_TABLE_HEAD_CELL = "th";
        private const string HTML_TAG_TABLE_CELL = "td";

        public static string GetHtmlString(WebTable table)
        {
            StringBuilder sb = new StringBuilder();

            sb.Append(GetStartTagWithStyle(HTML_TAG_TABLE, table.TableStyle));
            if (table.UseHeader)
            {
                sb.Append(GetStartTagWithStyle(HTML_TAG_TABLE_HEAD));
                sb.Append(GetStartTagWithStyle(HTML_TAG_TABLE_ROW, table.HeaderRowStyle));

                // Header text is each DataColumn's ToString, which for a plain column is its
                // ColumnName.
                foreach (DataColumn column in table.Columns)
                {
                    sb.Append(GetCellItemWithStyle(HTML_TAG_TABLE_HEAD_CELL, column.ToString(),table.HeaderCellStyle));
                }
                sb.Append(GetCloseTag(HTML_TAG_TABLE_ROW));
                sb.Append(GetCloseTag(HTML_TAG_TABLE_HEAD));
            }

            // The tbody is always emitted, so a table with no rows still yields an empty body.
            sb.Append(GetStartTagWithStyle(HTML_TAG_TABLE_BODY));
            foreach (DataRow row in table.Rows)
            {
                sb.Append(GetStartTagWithStyle(HTML_TAG_TABLE_ROW, table.RowStyle));
                // Cells follow ItemArray order; a DBNull value renders as an empty cell because
                // its ToString is empty.
                foreach (var item in row.ItemArray)
                {
                    sb.Append(GetCellItemWithStyle(HTML_TAG_TABLE_CELL, item.ToString(), table.CellStyle));
                }
                sb.Append(GetCloseTag(HTML_TAG_TABLE_ROW));
            }
            sb.Append(GetCloseTag(HTML_TAG_TABLE_BODY));
            sb.Append(GetCloseTag(HTML_TAG_TABLE));

            return sb.ToString();
        }

        /// <summary>
        /// The style goes in unchanged after one space, e.g. ("tr", "class=\"r\"") gives &lt;tr
        /// class="r"&gt;; a style that fails RealString gives a bare tag.
        /// </summary>
        private static string GetStartTagWithStyle(string name, string style = null)
        {
            if (style.RealString())
                return string.Format("<{0} {1}>", name, style);
            else
                return string.Format("<{0}>", name);
        }
        private static string GetCellItemWithStyle(string name, string value, string style = null)
        {
            if (style.RealString())
                return string.Format("<{0} {1}>{2}</{0}>", name, style, HttpUtility.HtmlEncode(value));
            else
                return string.Format("<{0}>{1}</{0}>", name, HttpUtility.HtmlEncode(value));
        }
        private static string GetCloseTag(string name)
        {
            return string.Format("</{0}>", name);
        }
    }
}
