/*
 * A DataTable carrying header and style settings that WebHtmlUtil.GetHtmlString reads when
 * rendering HTML; UseHeader defaults to true.
 */
using System.Data;


namespace VELVEVO.Common.Web
{
    public class WebTable : DataTable
    {
        public WebTable() : base()
        {
        }
        public bool UseHeader { get; set; } = true;
        public string TableStyle { get; set; }
        public string HeaderRowStyle { get; set; }
        public string RowStyle { get; set; }
        public string HeaderCellStyle { get; set; }
        public string CellStyle { get; set; }
    }
}
