/*
 * Shared helpers for the client's web API calls: a result holder, request method and content type
 * strings, endpoint page names, a base URI builder and text/stream conversion. GetBaseURI appends
 * "webapi/" to ICServerInfo.ServerURL and throws when that check fails, so the server URL must be
 * set before any request is built. StringToStream and StreamToString both use UTF-8, so text
 * written by one reads back unchanged through the other. GetProcessResult reduces an APIResult to
 * a ProcessResult holding only its message and a success or error status.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Net.Http;
using Microsoft.Win32;
using System.Linq.Expressions;
using System.Text;

using VELVEVO.Common.Objects;
using PELVILIN.Common.Utils;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.Common.Objects {
    /// <summary>
    /// Outcome of one web API call: a success flag, the response body as a stream or as text, and a
    /// message for the caller.
    /// </summary>
    public class APIResult {
        public APIResult() { }
        public bool Success { get; set; }
        public Stream JsonStream { get; set; }
        public string JsonText { get; set; }
        public string Message { get; set; }
    }

    public static class WebAPIBase {
        public const string REQUEST_METHOD_POST = "POST";
        public const string REQUEST_METHOD_GET = "GET";
        public const string REQUEST_METHOD_PUT = "PUT";
        public const string REQUEST_METHOD_DELETE = "DELETE";

        public const string REQUEST_CONTENT_TYPE_JSON = "application/json";
        public const string REQUEST_CONTENT_TYPE_HTML = "text/html";
        public const string REQUEST_CONTENT_TYPE_FORM = "application/x-www-form-urlencoded";

        /// <summary>
        /// Endpoint page names for the web API requests.
        /// </summary>
        public const string WEBAPI_PAGE_MANE_LOGIN = "Login";
        public const string WEBAPI_PAGE_MANE_LOGOUT = "Logout";
        public const string WEBAPI_PAGE_MANE_FOLDER_TREE = "FolderTree";
        public const string WEBAPI_PAGE_MANE_SUB_FOLDER_TREE = "SubFolderTree";
        public const string WEBAPI_PAGE_MANE_UPDATE_FOLDER = "UpdateFolder";
        public const string WEBAPI_PAGE_MANE_FOLDER_CONTENTS = "FolderContents";
        public const string WEBAPI_PAGE_MANE_FOLDER_DOCUMENTS = "FolderDocuments";
        public const string WEBAPI_PAGE_MANE_GET_DOCUMENT_DETAIL = "DocumentDetail";
        public const string WEBAPI_PAGE_MANE_UPDATE_DOCUMENT = "UpdateDocument";
        public const string WEBAPI_PAGE_MANE_UPDATE_DOCUMENT_DESC = "DocumentDescription";
        public const string WEBAPI_PAGE_MANE_VIEW_DOCUMENT = "ViewDocument";
        public const string WEBAPI_PAGE_MANE_SHARE_DOCUMENT = "ShareDocument";
        public const string WEBAPI_PAGE_MANE_SIMPLE_DOCUMENT_LIST = "SimpleDocumentList";
        public const string WEBAPI_PAGE_MANE_DOCUMENT_FILE = "DocumentFile";

        public const string WEBAPI_PAGE_MANE_GET_DOCUMENT_REFERENCE = "DocumentReferences";
        public const string WEBAPI_PAGE_MANE_UPDATE_REFERENCE = "UpdateReferences";
        public const string WEBAPI_PAGE_MANE_DELETE_REFERENCE = "DeleteReferences";

        public const string WEBAPI_PAGE_MANE_GET_DOCUMENT_VERSIONS = "DocumentVersions";
        public const string WEBAPI_PAGE_MANE_GET_DOCUMENT_VERSION_FILE = "DocumentVersionFile";
        public const string WEBAPI_PAGE_MANE_DELETE_DOCUMENT_VERSION = "DeleteGetDocumentVersion";

        public const string WEBAPI_PAGE_MANE_CHCECK_IN_DOCUMENT = "CheckIn";
        public const string WEBAPI_PAGE_MANE_CHCECK_OUT_DOCUMENT = "CheckOut";
        public const string WEBAPI_PAGE_MANE_UNDO_CHCECK_OUT = "UndoCheckOut";
        public const string WEBAPI_PAGE_MANE_RELEASE_DOCUMENT = "Release";
        public const string WEBAPI_PAGE_MANE_NEW_RELEASE_DOCUMENT = "NewRelease";

        public const string WEBAPI_MSG_SERVER_ERROR = "Failed to get result from Synergy";
        /// <summary>
        /// Starts as WEBAPI_MSG_SERVER_ERROR but can be replaced at run time, while the constant
        /// keeps the default text.
        /// </summary>
        public static string ServerErrorMessage { get; set; } = WEBAPI_MSG_SERVER_ERROR;
        public const string MSG_NO_USER_CREDENTIAL_ERROR = "The user credential could not be verified.";

        public const int WEBAPI_MAX_FILES_TO_GET = 10;
        public static Uri GetBaseURI() {
            string url = ICServerInfo.ServerURL;
            if (StringUtil.RealString(ICServerInfo.ServerURL)) {
                // The trailing slash matters when relative page names are resolved against this
                // Uri: with base ".../webapi/", "Login" gives ".../webapi/Login", but without the
                // slash the "webapi" segment would be replaced.
                url = GeneralWebUtil.CombineUrl(url, "webapi/");
                return new Uri(url);
            }
            else {
                // The server URL failed the StringUtil.RealString check, so no request can be
                // addressed.
                throw new Exception("Server URL is not specified.");
            }

        }

        public static void StringToStream(Stream stm, string data) {
            // The text is written as UTF-8 without a byte order mark, matching StreamToString,
            // which reads with StreamReader's UTF-8 default.
            byte[] b = System.Text.Encoding.UTF8.GetBytes(data);
            // Writes at the stream's current position and leaves the position after the data, so a
            // caller must rewind a seekable stream before reading it back.
            stm.Write(b, 0, b.Length);
        }

        public static string StreamToString(Stream stream) {
            string str = null;
            // A null stream yields null rather than an empty string.
            if (stream != null) {
                // Reads from the current position, and disposing the reader also closes the passed
                // stream, so it cannot be used afterwards.
                using (StreamReader sr = new StreamReader(stream)) {
                    str = sr.ReadToEnd();
                }
            }
            return str;
        }

        public static ProcessResult GetProcessResult(APIResult ar) {
            // A null ar throws here; JsonStream and JsonText are not carried over.
            return new ProcessResult {
                Message = ar.Message,
                Result = (ar.Success ? ResultStatus.S : ResultStatus.E)
            };
        }
    }
}
