/*
 * Holds shared pieces for calling the server's web API: HTTP method names, endpoint page names,
 * message texts and a batch limit. GetBaseURI builds the API root from the server URL, taking the
 * saved "URL" option when none is set yet. GetProcessResult turns an APIResult into the
 * ProcessResult used elsewhere in the client. GetFileBoundary and GetFileContentType are meant to
 * be used together: the boundary from the first goes into the multipart/form-data content type
 * built by the second.
 */
using PELVILIN.Client.Common.Objects;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using VELVEVO.Common.Web;
using System;

namespace PELVILIN.Client.Common.Utils
{
    public static class WebAPIBase
    {
        /// <summary>
        /// HTTP verbs passed as request method strings.
        /// </summary>
        public const string REQUEST_METHOD_POST = "POST";
        public const string REQUEST_METHOD_GET = "GET";
        public const string REQUEST_METHOD_PUT = "PUT";
        public const string REQUEST_METHOD_DELETE = "DELETE";
        /// <summary>
        /// Endpoint page names, joined to the web API base address when a request is built.
        /// </summary>
        public const string WEBAPI_PAGE_MANE_LOGIN = "Login";
        public const string WEBAPI_PAGE_MANE_LOGOUT = "Logout";
        public const string WEBAPI_PAGE_MANE_VAULT_INFO = "VaultInfo";
        public const string WEBAPI_PAGE_MANE_COMPANY_VAULT_INFO = "CompanyVaultInfo";
        public const string WEBAPI_PAGE_MANE_FOLDER_TREE = "FolderTree";
        public const string WEBAPI_PAGE_MANE_SUB_FOLDER_TREE = "SubFolderTree";
        public const string WEBAPI_PAGE_MANE_UPDATE_FOLDER = "UpdateFolder";
        public const string WEBAPI_PAGE_MANE_FOLDER_CONTENTS = "FolderContents";
        public const string WEBAPI_PAGE_MANE_FOLDER_DOCUMENTS = "FolderDocuments";
        public const string WEBAPI_PAGE_MANE_GET_DOCUMENT_DETAIL = "DocumentDetail";
        public const string WEBAPI_PAGE_MANE_UPDATE_DOCUMENT = "UpdateDocument";
        public const string WEBAPI_PAGE_MANE_UPDATE_DOCUMENT_DESC = "DocumentDescription";
        public const string WEBAPI_PAGE_MANE_INSERT_DOCUMENT = "InsertDocument";
        public const string WEBAPI_PAGE_MANE_VIEW_DOCUMENT = "ViewDocument";
        public const string WEBAPI_PAGE_MANE_SHARE_DOCUMENT = "ShareDocument";
        public const string WEBAPI_PAGE_MANE_SIMPLE_DOCUMENT_LIST = "SimpleDocumentList";
        public const string WEBAPI_PAGE_MANE_DOCUMENT_FILE = "DocumentFile";
        public const string WEBAPI_PAGE_MANE_DOCUMENT_FILE_CONTENT = "FileContent";
        public const string WEBAPI_PAGE_MANE_DOCUMENT_RAW_FILE = "DocumentRawFile";
        public const string WEBAPI_PAGE_MANE_DOCUMENT_RAW_FILE_CONTENT = "FileRawContent";
        public const string WEBAPI_PAGE_MANE_GET_DOCUMENT_REFERENCE = "DocumentReferences";
        public const string WEBAPI_PAGE_MANE_GET_NEW_RELEASE_DOCUMENT_REFERENCE = "NewReleaseDocumentReferences";
        public const string WEBAPI_PAGE_MANE_UPDATE_REFERENCE = "UpdateReferences";
        public const string WEBAPI_PAGE_MANE_DELETE_REFERENCE = "DeleteReferences";
        public const string WEBAPI_PAGE_MANE_GET_DOCUMENT_VERSIONS = "DocumentVersions";
        public const string WEBAPI_PAGE_MANE_GET_DOCUMENT_VERSION_FILE = "DocumentVersionFileRawContent";
        public const string WEBAPI_PAGE_MANE_DELETE_DOCUMENT_VERSION_FILE = "DeleteDocumentVersionFile";
        public const string WEBAPI_PAGE_MANE_CHECK_IN_DOCUMENT = "CheckIn";
        public const string WEBAPI_PAGE_MANE_CHECK_OUT_DOCUMENT = "CheckOut";
        public const string WEBAPI_PAGE_MANE_UNDO_CHECK_OUT = "UndoCheckOut";
        public const string WEBAPI_PAGE_MANE_RELEASE_DOCUMENT = "Release";
        public const string WEBAPI_PAGE_MANE_NEW_RELEASE_DOCUMENT = "NewRelease";
        public const string WEBAPI_PAGE_MANE_UPLOAD_DOCUMENT_FILE = "UploadFile";
        public const string WEBAPI_PAGE_MANE_GET_UN_UPLOAD_DOCUMENT_FILES = "UnUploadFiles";
        public const string WEBAPI_PAGE_MANE_UPDATE_UPLOAD_DOCUMENT_FILES = "UpdateUploadFiles";
        /// <summary>
        /// Default text for a failed server call; the settable ServerErrorMessage starts with the
        /// same text.
        /// </summary>
        public const string WEBAPI_MSG_SERVER_ERROR = "Failed to get result from Synergy";
        public const string MSG_NO_USER_CREDENTIAL_ERROR = "The user credential could not be verified.";
        public const int WEBAPI_MAX_FILES_TO_GET = 10;
        /// <summary>
        /// Settable at run time, so the message shown for a server failure can be changed without
        /// touching the constant.
        /// </summary>
        public static string ServerErrorMessage { get; set; } = "Failed to get result from Synergy";

        public static Uri GetBaseURI()
        {
            // Until a login sets it, the server URL is the one saved in the options ("URL").
            if (StringUtil.EmptyString(ICServerInfo.ServerURL))
                ICServerInfo.ServerURL = OptionUtil.GetOptionByName(ICOptions.OPTION_NAME_SERVER_URL);
            // Once taken from the options, ServerURL stays set, so later calls skip the lookup; an
            // empty option is looked up again on every call.
            string baseURL = ICServerInfo.ServerURL;
            if (StringUtil.RealString(ICServerInfo.ServerURL))
            {
                // The base is the server URL combined with "webapi/" by GeneralWebUtil.CombineUrl;
                // a URL that still is not a real string throws instead of returning null.
                baseURL = GeneralWebUtil.CombineUrl(baseURL, "webapi/");
                return new Uri(baseURL);
            }
            throw new Exception("Server URL is not specified.");
        }

        /// <summary>
        /// Only Success and Message are copied: Success true becomes GOOD and false becomes
        /// FAILURE, so no other ResultStatus can come out of this mapping.
        /// </summary>
        public static ProcessResult GetProcessResult(APIResult result)
        {
            return new ProcessResult
            {
                Message = result.Message,
                Result = result.Success ? ResultStatus.GOOD : ResultStatus.FAILURE
            };
        }

        /// <summary>
        /// For example, boundary "abc" gives "multipart/form-data; boundary=abc".
        /// </summary>
        public static string GetFileContentType(string boundary)
        {
            string contentType = string.Format("{0}; boundary={1}", "multipart/form-data", boundary);
            return contentType;
        }

        /// <summary>
        /// The boundary is 27 hyphens followed by the current DateTime.Now tick count in lowercase
        /// hex.
        /// </summary>
        public static string GetFileBoundary()
        {
            string boundary = "---------------------------" + DateTime.Now.Ticks.ToString("x");
            return boundary;
        }
    }
}
