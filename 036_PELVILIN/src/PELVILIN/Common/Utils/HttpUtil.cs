/*
 * Builds HTTP request bodies and reads response bodies for System.Net.Http calls, maps an
 * APIResult onto a ProcessResult, and makes multipart form-data boundary and content type strings.
 */
using VELVEVO.Common.Constants;
using VELVEVO.Common.Utils;
using VELVEVO.Common.Web;
using VELVEVO.Common.Objects;
using System;
using System.IO;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;

namespace PELVILIN.Common.Utils
{
    public static class HttpUtil
    {
        public const string REQUEST_METHOD_POST = "POST";
        public const string REQUEST_METHOD_GET = "GET";
        public const string REQUEST_METHOD_PUT = "PUT";
        public const string REQUEST_METHOD_DELETE = "DELETE";
        public static StringContent GetContent(string json)
        {
            // The Content-Type header becomes application/json with charset utf-8.
            StringContent content = new StringContent(json, System.Text.Encoding.UTF8, "application/json");
            return content;
        }

        public static StreamContent GetContent(Stream jStream)
        {
            // The stream is wrapped, not copied, and is read when the request is sent, so it must
            // stay open and positioned at its start until then; unlike the string overload, no
            // charset is set.
            StreamContent content = new StreamContent(jStream);
            content.Headers.ContentType = new MediaTypeHeaderValue("application/json");
            return content;
        }

        public static async Task<string> StreamToStringAsync(Stream stream)
        {
            string ret = null;
            if (stream != null)
            {
                // Disposing the reader also closes the stream passed in; a null stream gives null.
                using (StreamReader sr = new StreamReader(stream))
                {
                    ret = await sr.ReadToEndAsync();
                }
            }
            return ret;
        }

        public static ProcessResult GetProcessResult(APIResult ar)
        {
            // Any result other than success maps to E_FAIL; a null ar throws.
            ProcessResult prs = new ProcessResult()
            {
                Message = ar.Message,
                Result = ar.Success ? ResultStatus.S_OK : ResultStatus.E_FAIL
            };
            return prs;
        }

        public static string GetFileContentType(string boundary)
        {
            return string.Format("{0}; boundary={1}", "multipart/form-data", boundary);
        }

        public static string GetFileBoundary()
        {
            // The boundary is 27 dashes followed by the current tick count in lower-case hex; two
            // calls within the same tick give the same boundary. Pass it to GetFileContentType for
            // the matching header.
            return "---------------------------" + DateTime.Now.Ticks.ToString("x");
        }
    }
}
