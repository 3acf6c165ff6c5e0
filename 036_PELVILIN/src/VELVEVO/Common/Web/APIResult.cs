/*
 * Plain data holders for calls to a web API: APIError carries an error body's fields, and
 * APIResult carries the outcome flag, a message and the response content as a stream, text or
 * bytes.
 */
using VELVEVO.Common.Utils;
using System.IO;
using System.Net.Http;
using System.Web.UI.HtmlControls;


namespace VELVEVO.Common.Web
{
    public class APIError
    {
        public string type;
        public string title;
        public int? status;
        public string detail;
        public string traceId;
        public APIError()
        {
        }
    }

    public class APIResult
    {
        public APIResult()
        {
        }

        public bool Success { get; set; }
        public Stream JsonStream { get; set; }
        public string JsonText { get; set; }
        public string Message { get; set; }
        public byte[] RawContent { get; set; }
    }
}
