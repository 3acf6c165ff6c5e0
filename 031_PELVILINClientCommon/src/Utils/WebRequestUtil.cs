/*
 * Synchronous client for the document server's web API. Most operations follow the same path:
 * build a request bag (a DocUserBag from ICObjectUtil, a DocBlob from a package, or an upload
 * bag), serialise it to JSON, and POST it to a named page under WebAPIBase's base URI through
 * PostRequest. The APIResult is turned into a ProcessResult, and on success the payload is
 * deserialised into ProcessObject. A null APIResult means the request threw, and it becomes a
 * failure carrying WebAPIBase.ServerErrorMessage. After building a result, most operations call
 * VerifyProcessResultAuthentication, which logs out when the server rejects the user's
 * credentials; Logout posts the current user and clears ICServerInfo.LoginUser.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Http;
using VELVEVO.Common.Utils;
using VELVEVO.Common.Objects;
using PELVILIN.Common.Objects;
using PELVILIN.Common.Utils;
using PELVILIN.Common.DF.Objects;
using PELVILIN.Common.DM.Objects;
using VELVEVO.Common.Web;
using PELVILIN.Client.Common.Objects;

namespace PELVILIN.Client.Common.Utils
{
    public static class WebRequestUtil
    {
        /// <summary>
        /// Copies selected fields of ICServerInfo.LoginUser into a DocUser, so LoginUser must be
        /// non-null on entry. Logout posts through PostRequest directly and never calls
        /// VerifyProcessResultAuthentication, so a rejected logout cannot loop back into another
        /// logout.
        /// </summary>
        public static bool Logout()
        {
            PELVILIN.Common.DM.Objects.DocUser dUser = new PELVILIN.Common.DM.Objects.DocUser();
            dUser.Login = ICServerInfo.LoginUser.Login;
            dUser.UserId = ICServerInfo.LoginUser.UserId;
            dUser.CompanyId = ICServerInfo.LoginUser.CompanyId;
            dUser.UserType = ICServerInfo.LoginUser.UserType;
            dUser.FirstName = ICServerInfo.LoginUser.FirstName;
            dUser.LastName = ICServerInfo.LoginUser.LastName;
            dUser.UseCompanyId = ICServerInfo.LoginUser.UseCompanyId;

            string content = JsonUtil.FromObjectToString(dUser);
            APIResult bRes = PostRequest("Logout", content);
            // Cleared whether or not the server call succeeded. The return value only reports
            // whether the server accepted the logout.
            ICServerInfo.LoginUser = null;
            return bRes != null && bRes.Success;
        }
        /// <summary>
        /// Uses the id "0" rather than a vault id, unlike GetVaultInfo.
        /// </summary>
        public static ProcessResult GetCompanyVaultInfo()
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag("0");
            string content = JsonUtil.FromObjectToString(bag);
            APIResult webResult = WebRequestUtil.PostRequest("CompanyVaultInfo", content);
            // Null means PostRequest caught an exception and logged it.
            if (webResult == null)
            {
                return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
            }
            // The result takes its status and message from the server reply. A CFileVault is
            // attached only when the reply succeeded.
            ProcessResult pr = WebAPIBase.GetProcessResult(webResult);

            if (webResult.Success)
            {
                CFileVault vault = JsonUtil.GetObjectFromJson<CFileVault>(webResult.JsonText);
                pr.ProcessObject = vault;
            }
            // On a credential rejection this logs the user out before the result is returned.
            VerifyProcessResultAuthentication(pr);
            return pr;
        }

        public static ProcessResult GetVaultInfo(long vaultId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(vaultId.ToString());
            string content = JsonUtil.FromObjectToString(bag);
            APIResult webResult = WebRequestUtil.PostRequest("VaultInfo", content);
            if (webResult == null)
            {
                return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
            }
            ProcessResult pr = WebAPIBase.GetProcessResult(webResult);

            if (webResult.Success)
            {
                CFileVault vault = JsonUtil.GetObjectFromJson<CFileVault>(webResult.JsonText);
                pr.ProcessObject = vault;
            }
            VerifyProcessResultAuthentication(pr);
            return pr;
        }
        /// <summary>
        /// Overwrites bag.User with the current login before serialising. A successful reply
        /// attaches no ProcessObject.
        /// </summary>
        public static ProcessResult UpdateUploadFiles(DocUploadBag bag)
        {
            bag.User = ICServerInfo.LoginUser;
            string content = JsonUtil.FromObjectToString(bag);
            APIResult webResult = WebRequestUtil.PostRequest("UpdateUploadFiles", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// The reply body is a JSON DocFile.
        /// </summary>
        public static ProcessResult GetDocumentFile(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            string content = JsonUtil.FromObjectToString(bag);
            APIResult webResult = WebRequestUtil.PostRequest("DocumentFile", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    DocFile docFile = JsonUtil.GetObjectFromJson<DocFile>(webResult.JsonText);
                    pr.ProcessObject = docFile;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }
        /// <summary>
        /// The same request shape as GetDocumentFile, but the reply is parsed as a DocRawFile.
        /// </summary>
        public static ProcessResult GetDocumentRawFile(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            string content = JsonUtil.FromObjectToString(bag);
            APIResult webResult = WebRequestUtil.PostRequest("DocumentRawFile", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    DocRawFile docFile = JsonUtil.GetObjectFromJson<DocRawFile>(webResult.JsonText);
                    pr.ProcessObject = docFile;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }
        /// <summary>
        /// On success the local pack variable is replaced by a package rebuilt from the server's
        /// DocBlob. The caller's package is not updated; the new one is reached through
        /// ProcessObject.
        /// </summary>
        public static ProcessResult CheckInDocument(ICPackage pack)
        {
            DocBlob docBlob = ICObjectUtil.GetDocBlob(pack);
            string content = JsonUtil.FromObjectToString(docBlob);

            APIResult webResult = PostRequest("CheckIn", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    docBlob = JsonUtil.GetObjectFromJson<DocBlob>(webResult.JsonText);
                    pack = ICObjectUtil.GetICPackage(docBlob);
                    pr.ProcessObject = pack;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }
        /// <summary>
        /// Sends the name, file id, update user id and bytes as a multipart upload. If FileContent
        /// is null, PostFileRequest fails, logs, and returns null, which becomes a server-error
        /// failure. No authentication check is made on this result.
        /// </summary>
        public static ProcessResult UploadFile(ICDocument cDoc)
        {
            APIResult apiRes = PostFileRequest("UploadFile", cDoc.Name, cDoc.Version.File.FileId.ToString(),
                cDoc.UpdateUserId.ToString(), cDoc.Version.File.FileContent);
            if (apiRes != null)
            {
                return WebAPIBase.GetProcessResult(apiRes);
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }
        /// <summary>
        /// Check-out returns the server's updated package in ProcessObject.
        /// </summary>
        public static ProcessResult CheckOutDocument(ICPackage inPack)
        {
            DocBlob docBlob = ICObjectUtil.GetDocBlob(inPack);
            string content = JsonUtil.FromObjectToString(docBlob);

            APIResult webResult = WebRequestUtil.PostRequest("CheckOut", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    docBlob = JsonUtil.GetObjectFromJson<DocBlob>(webResult.JsonText);
                    ICPackage pack = ICObjectUtil.GetICPackage(docBlob);
                    pr.ProcessObject = pack;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Same flow as CheckOutDocument, posted to the undo page.
        /// </summary>
        public static ProcessResult UndoCheckOutDocument(ICPackage inPack)
        {
            DocBlob docBlob = ICObjectUtil.GetDocBlob(inPack);
            string content = JsonUtil.FromObjectToString(docBlob);

            APIResult webResult = WebRequestUtil.PostRequest("UndoCheckOut", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    docBlob = JsonUtil.GetObjectFromJson<DocBlob>(webResult.JsonText);
                    ICPackage pack = ICObjectUtil.GetICPackage(docBlob);
                    pr.ProcessObject = pack;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }
        /// <summary>
        /// ForEdit is taken from Checkout and FileAction from GetFile, so one request can both
        /// insert a document and check it out or fetch its file.
        /// </summary>
        public static ProcessResult InsertDocument(ICInsertOption opt)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag (opt.DocumentId.ToString ());
            bag.ForEdit = opt.Checkout;
            bag.FileAction = opt.GetFile;

            string content = JsonUtil.FromObjectToString (bag);

            APIResult webResult = WebRequestUtil.PostRequest("InsertDocument", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    DocBlob docBlob = JsonUtil.GetObjectFromJson<DocBlob>(webResult.JsonText);
                    ICPackage pack = ICObjectUtil.GetICPackage(docBlob);
                    pr.ProcessObject = pack;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        public static ProcessResult GetDocumentReferences(long docId, bool bNewRelease)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            string content = JsonUtil.FromObjectToString(bag);
            // The page name selects the server query. When bNewRelease is set, the new-release
            // variant is posted instead.
            string pageName = "DocumentReferences";
            if (bNewRelease)
            {
                pageName = "NewReleaseDocumentReferences";
            }
            APIResult webResult = WebRequestUtil.PostRequest(pageName, content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    DocBlob docBlob = JsonUtil.GetObjectFromJson<DocBlob>(webResult.JsonText);
                    ICPackage pack = ICObjectUtil.GetICPackage(docBlob);
                    pr.ProcessObject = pack;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }
        /// <summary>
        /// The reply text is stored unparsed as the file content, not deserialised as JSON.
        /// </summary>
        public static ProcessResult GetDocumentFileContent(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            string content = JsonUtil.FromObjectToString(bag);
            APIResult webResult = WebRequestUtil.PostRequest("FileContent", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    DocFile docFile = new DocFile();
                    docFile.DocId = docId.ToString();
                    docFile.FileContent = webResult.JsonText;
                    pr.ProcessObject = docFile;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }
        /// <summary>
        /// Uses PostFileRawRequest so the reply body arrives as bytes in RawContent rather than as
        /// text.
        /// </summary>
        public static ProcessResult GetDocumentFileRawContent(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            string content = JsonUtil.FromObjectToString(bag);
            APIResult webResult = WebRequestUtil.PostFileRawRequest("FileRawContent", content);
            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    DocRawFile docFile = new DocRawFile();
                    docFile.DocId = docId.ToString();
                    docFile.FileContent = webResult.RawContent;
                    pr.ProcessObject = docFile;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }
        /// <summary>
        /// The reply DocUploadBag is converted to an ICFileUploadList for the caller.
        /// </summary>
        public static ProcessResult GetUnUploadFiles()
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag("0");
            string content = JsonUtil.FromObjectToString (bag);
            APIResult webResult = WebRequestUtil.PostRequest("UnUploadFiles", content);

            if (webResult != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(webResult);
                if (webResult.Success)
                {
                    DocUploadBag tWrapper = JsonUtil.GetObjectFromJson<DocUploadBag>(webResult.JsonText);
                    ICFileUploadList list = ICObjectUtil.GetICFileUploadList(tWrapper);
                    pr.ProcessObject = list;
                }
                VerifyProcessResultAuthentication(pr);
                return pr;
            }
            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Builds a JSON POST, writes the body and waits for the reply. Any exception, including
        /// ones thrown by GetResponse, is logged and turned into a null return, which callers treat
        /// as a server error.
        /// </summary>
        public static APIResult PostRequest(string pageName, string content)
        {
            try
            {
                HttpWebRequest myRequest = CreateHttpWebRequest(pageName, "POST");
                if (myRequest != null)
                {
                    AddRequestStream(myRequest, content);
                    // 20 * 60 * 1000 = 1,200,000 ms, which is twenty minutes.
                    myRequest.Timeout = 20 * 60 * 1000;
                    return WebRequestUtil.ProcessRequest(myRequest);
                }
            }
            catch (Exception exp)
            {
                LogUtil.LogError(exp, "WebRequestUtil.PostRequest(" + pageName + ")");
            }
            return null;
        }
        /// <summary>
        /// Same as PostRequest, except the successful reply is read as raw bytes by
        /// ProcessFileRawRequest.
        /// </summary>
        public static APIResult PostFileRawRequest(string pageName, string content)
        {
            try
            {
                HttpWebRequest myRequest = CreateHttpWebRequest(pageName, "POST");
                if (myRequest != null)
                {
                    AddRequestStream(myRequest, content);
                    myRequest.Timeout = 20 * 60 * 1000;
                    return WebRequestUtil.ProcessFileRawRequest(myRequest);
                }
            }
            catch (Exception exp)
            {
                LogUtil.LogError(exp, "WebRequestUtil.PostRequest(" + pageName + ")");
            }
            return null;
        }
        /// <summary>
        /// Writes a multipart/form-data body by hand. It has a "fid" part, a "uid" part, then a
        /// "file" part carrying the filename and octet-stream bytes. The content type embeds the
        /// boundary from WebAPIBase, and it must match the delimiters written below.
        /// </summary>
        public static APIResult PostFileRequest(string pageName, string fileName, string fileId, string userId,  byte[] fileContent)
        {
            try
            {
                HttpWebRequest myRequest = CreateHttpWebRequestFile(pageName, "POST");
                if (myRequest != null)
                {
                    var boundary = WebAPIBase.GetFileBoundary();
                    myRequest.ContentType = WebAPIBase.GetFileContentType(boundary);

                    // Three delimiters are used: the opening one, a separator that starts with
                    // CRLF to end the previous part, and the closing one with a trailing "--" that
                    // marks the end of the body.
                    var requestStartFmt = string.Format("--{0}\r\n", boundary);
                    var requestEndFmt = string.Format("\r\n--{0}\r\n", boundary);
                    var requestEndFinalFmt = string.Format("\r\n--{0}--\r\n", boundary);

                    // A form field has its header, a blank line, then the value. The file header
                    // ends with the blank line, so the bytes follow directly.
                    var headerTemplate = "Content-Disposition: form-data; name=\"{0}\";\r\n\r\n{1}";
                    var fileheaderTemplate = string.Concat("Content-Disposition: form-data; name=\"file\"; filename=\"{0}\"\r\n",
                        "Content-Type: application/octet-stream\r\n\r\n");

                    using (Stream requestStream = myRequest.GetRequestStream())
                    {
                        DataUtil.StringToStream(requestStream, requestStartFmt);

                        var formitem = string.Format(headerTemplate, "fid", fileId);
                        DataUtil.StringToStream(requestStream, formitem);
                        DataUtil.StringToStream(requestStream, requestEndFmt);

                        formitem = string.Format(headerTemplate, "uid", userId);
                        DataUtil.StringToStream(requestStream, formitem);
                        DataUtil.StringToStream(requestStream, requestEndFmt);

                        var fileheader = string.Format(fileheaderTemplate, fileName);
                        DataUtil.StringToStream(requestStream, fileheader);

                        // The bytes are written straight to the stream, skipping string
                        // conversion, so binary content is sent unchanged.
                        requestStream.Write(fileContent, 0, fileContent.Length);

                        DataUtil.StringToStream(requestStream, requestEndFinalFmt);
                    }

                    myRequest.Timeout = 20 * 60 * 1000;
                    return WebRequestUtil.ProcessRequest(myRequest);
                }
            }
            catch (Exception exp)
            {
                LogUtil.LogError(exp, "WebRequestUtil.PostRequest(" + pageName + ")");
            }
            return null;
        }
        /// <summary>
        /// Sets a JSON content type. CreateHttpWebRequestFile leaves the content type to its caller
        /// instead.
        /// </summary>
        public static HttpWebRequest CreateHttpWebRequest(string pageName, string method)
        {
            HttpWebRequest myRequest = (HttpWebRequest)HttpWebRequest.Create(GetPageURL(pageName));
            myRequest.Method = method;
            myRequest.ContentType = "application/json";
            return myRequest;
        }

        public static HttpWebRequest CreateHttpWebRequestFile(string pageName, string method)
        {
            HttpWebRequest myRequest = (HttpWebRequest)HttpWebRequest.Create(GetPageURL(pageName));
            myRequest.Method = method;
            return myRequest;
        }
        /// <summary>
        /// Success is true only for 200 OK; another success code such as 201 is reported as a
        /// failure. On success the body is read as text into JsonText. On a 500 the body is parsed
        /// as an APIError and its detail becomes the message. Any other case, or an empty detail,
        /// falls back to the status name, for example "NotFound".
        /// </summary>
        public static APIResult ProcessRequest(HttpWebRequest myRequest)
        {
            APIResult bRes = new APIResult();
            using (HttpWebResponse myHttpWebResponse = (HttpWebResponse)myRequest.GetResponse())
            {
                bRes.Success = myHttpWebResponse.StatusCode == HttpStatusCode.OK;
                using (Stream respStream = myHttpWebResponse.GetResponseStream())
                {
                    if (bRes.Success)
                    {
                        bRes.JsonText = DataUtil.StreamToString(respStream);
                    }
                    else
                    {
                        if (myHttpWebResponse.StatusCode == HttpStatusCode.InternalServerError)
                        {
                            APIError ex =  JsonUtil.GetObjectFromJson<APIError>(DataUtil.StreamToString(respStream));
                            if (ex != null)
                            {
                                bRes.Message = ex.detail;
                            }
                        }
                        if (StringUtil.EmptyString(bRes.Message))
                        {
                            bRes.Message = myHttpWebResponse.StatusCode.ToString();
                        }
                    }
                }
            }
            return bRes;
        }
        /// <summary>
        /// Mirrors ProcessRequest, but a successful body is read into RawContent as bytes instead
        /// of text.
        /// </summary>
        public static APIResult ProcessFileRawRequest(HttpWebRequest myRequest)
        {
            APIResult bRes = new APIResult();
            using (HttpWebResponse myHttpWebResponse = (HttpWebResponse)myRequest.GetResponse())
            {
                bRes.Success = myHttpWebResponse.StatusCode == HttpStatusCode.OK;
                using (Stream respStream = myHttpWebResponse.GetResponseStream())
                {
                    if (bRes.Success)
                    {
                        bRes.RawContent = DataUtil.ReadStreamToByteArray(respStream);
                    }
                    else
                    {
                        if (myHttpWebResponse.StatusCode == HttpStatusCode.InternalServerError)
                        {
                            APIError ex = JsonUtil.GetObjectFromJson<APIError>(DataUtil.StreamToString(respStream));
                            if (ex != null)
                            {
                                bRes.Message = ex.detail;
                            }
                        }
                        if (StringUtil.EmptyString(bRes.Message))
                        {
                            bRes.Message = myHttpWebResponse.StatusCode.ToString();
                        }
                    }
                }
            }
            return bRes;
        }
        /// <summary>
        /// The page name is appended to the base URI, for example the base plus "CheckOut".
        /// </summary>
        public static string GetPageURL(string pageName)
        {
            return GeneralWebUtil.CombineUrl(WebAPIBase.GetBaseURI(), pageName);
        }
        /// <summary>
        /// Disposing the request stream completes the body before the response is requested.
        /// </summary>
        public static void AddRequestStream(HttpWebRequest myRequest, string requestContent)
        {
            using (var requestStream = myRequest.GetRequestStream())
            {
                DataUtil.StringToStream(requestStream, requestContent);
            }
        }

        /// <summary>
        /// Only failing results are checked. A result whose message equals the credential-rejection
        /// text triggers Logout, which clears the login for later calls.
        /// </summary>
        private static void VerifyProcessResultAuthentication(ProcessResult pr)
        {
            if (!pr.Good)
            {
                if (StringUtil.StringEqual(pr.Message, "The user credential could not be verified.", true))
                {
                    WebRequestUtil.Logout();
                }
            }
        }
    }
}
