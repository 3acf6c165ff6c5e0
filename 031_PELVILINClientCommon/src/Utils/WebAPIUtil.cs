/*
 * Wraps each document-management server operation the client uses in an async call that turns a
 * request object into JSON, posts it to a named relative path on one shared HttpClient, and
 * returns a ProcessResult whose ProcessObject carries the parsed client-side object. The public
 * methods build the request (mostly a DocUserBag keyed by an id string, or a DocBlob built by
 * ICObjectUtil from client objects) and send it through PostAsync, PostFileRawAsync or
 * PostFileAsync. They then pass the APIResult to WebAPIBase.GetProcessResult and read the body
 * only when Success is true. Most of them finish with VerifyProcessResultAuthentication, which
 * logs out when the server rejects the credential. The state shared across calls is the lazily
 * built HttpClient and ICServerInfo.LoginUser, which LoginAsync sets and LogoutAsync clears.
 */
namespace PELVILIN.Client.Common.Utils
{
    using PELVILIN.Client.Common.Objects;
    using PELVILIN.Common.DF.Objects;
    using PELVILIN.Common.DM.Objects;
    using PELVILIN.Common.DM.Utils;
    using PELVILIN.Common.Utils;
    using VELVEVO.Common.Objects;
    using VELVEVO.Common.Utils;
    using VELVEVO.Common.Web;
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Net;
    using System.Net.Http;
    using System.Net.Http.Headers;
    using System.Text;
    using System.Threading.Tasks;

    /// <summary>
    /// Static and async throughout. Transport failures inside the three post helpers come back as a
    /// Message on the APIResult rather than as exceptions, but JSON parsing of a successful body in
    /// the public methods is not wrapped, so a malformed body still throws to the caller.
    /// </summary>
    public static class WebAPIUtil
    {
        /// <summary>
        /// Built on first use by GetHttpClient and reused by every later request. Its BaseAddress
        /// is read once at that moment, so a later change in what WebAPIBase.GetBaseURI returns
        /// does not reach requests made through this field.
        /// </summary>
        private static HttpClient m_httpClient;

        #region public methods
    
        /// <summary>
        /// Posts the entered user name and password as a DocUser to Login. When the post succeeds
        /// and the body parses to a non-null DocUser, that server-returned user replaces
        /// ICServerInfo.LoginUser and is also returned as ProcessObject. No credential check runs
        /// on this result, so a rejected login never calls LogoutAsync.
        /// </summary>
        public static async Task<ProcessResult> LoginAsync(string userName, string password)
        {
            DocUser dUser = new DocUser();
            dUser.Login = userName;
            dUser.Password = password;

            string json = JsonUtil.FromObjectToString(dUser);
            APIResult result = await PostAsync("Login", GetContent(json));

            // Built before Success is tested. On a failed post, or a body that parses to null,
            // ProcessObject stays unset and ICServerInfo.LoginUser keeps whatever value it had
            // before this call.
            ProcessResult pResult = WebAPIBase.GetProcessResult(result);
            if (result.Success)
            {
                DocUser user = JsonUtil.GetObjectFormStream<DocUser>(result.JsonStream);
                if (user != null)
                {
                    ICServerInfo.LoginUser = user;
                    pResult.ProcessObject = user;
                }
            }

            return pResult;
        }

        /// <summary>
        /// Does nothing when no user is logged in; otherwise every field is copied from ICServerInfo.LoginUser. The
        /// local user is cleared only after the post has been awaited, and the server response is
        /// ignored, so the local session ends even when the server call fails.
        /// </summary>
        public static async Task LogoutAsync()
        {
            if (ICServerInfo.LoginUser == null)
            {
                return;
            }
            // Only seven identity fields are copied into a fresh DocUser, and Password is not
            // assigned, so the logout body carries no password even though the stored login user
            // came from the server.
            DocUser user = new DocUser();
            user.Login = ICServerInfo.LoginUser.Login;
            user.UserId = ICServerInfo.LoginUser.UserId;
            user.CompanyId = ICServerInfo.LoginUser.CompanyId;
            user.UserType = ICServerInfo.LoginUser.UserType;
            user.FirstName = ICServerInfo.LoginUser.FirstName;
            user.LastName = ICServerInfo.LoginUser.LastName;
            user.UseCompanyId = ICServerInfo.LoginUser.UseCompanyId;

            string json = JsonUtil.FromObjectToString(user);
            // PostAsync catches its own exceptions, so the next line runs whatever the server
            // does. A server that never answers can still hold it back for up to the 20-minute
            // client timeout set in GetHttpClient.
            await PostAsync("Logout", GetContent(json));
            ICServerInfo.LoginUser = null;
        }

        /// <summary>
        /// Sends a bag built from the fixed key "0", the same key GetFolderTreeAsync and
        /// GetUnUploadFilesAsync use, and on success parses the reply into a CFileVault for
        /// ProcessObject.
        /// </summary>
        public static async Task<ProcessResult> GetCompanyVaultInfoAsync()
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag("0");

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("CompanyVaultInfo", GetContent(json));

            ProcessResult pr = WebAPIBase.GetProcessResult(result);
            if (result.Success)
            {
                // The using block disposes the response stream as soon as the CFileVault has been
                // read, so the returned result cannot be read from JsonStream again.
                using (result.JsonStream)
                {
                    CFileVault cVault = JsonUtil.GetObjectFormStream<CFileVault>(result.JsonStream);
                    pr.ProcessObject = cVault;
                }
            }

            // Runs on failed posts too, and that is where it matters: a failure whose message
            // matches the server's credential text logs the user out before this result reaches
            // the caller.
            await VerifyProcessResultAuthentication(pr);
            return pr;
        }

        /// <summary>
        /// Same flow as GetCompanyVaultInfoAsync but keyed by the vault id in decimal, e.g. vaultId
        /// 42 is sent as the string "42". The stream is disposed after parsing in the same way.
        /// </summary>
        public static async Task<ProcessResult> GetVaultInfoAsync(long vaultId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(vaultId.ToString());
            
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("VaultInfo", GetContent(json));

            ProcessResult pr = WebAPIBase.GetProcessResult(result);
            if (result.Success)
            {
                using (result.JsonStream)
                {
                    CFileVault cVault = JsonUtil.GetObjectFormStream<CFileVault>(result.JsonStream);
                    pr.ProcessObject = cVault;
                }
            }

            await VerifyProcessResultAuthentication(pr);
            return pr;
        }

        /// <summary>
        /// Writes into the caller's own bag object, so the caller sees bag.User changed after the
        /// call, and it is null when nobody is logged in. The reply body is not parsed; only the
        /// status and message come back through the ProcessResult.
        /// </summary>
        public static async Task<ProcessResult> UpdateUploadFilesAsync(DocUploadBag bag)
        {
            // set user to the login user as this is may be called by running applications.
            bag.User = ICServerInfo.LoginUser;

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("UpdateUploadFiles", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Parses the success body straight into a DocFile. If the body deserializes to null, the
        /// result reports success but ProcessObject stays null, so callers must check it before
        /// use.
        /// </summary>
        public static async Task<ProcessResult> GetDocumentFileAsync(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("DocumentFile", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocFile file = JsonUtil.GetObjectFormStream<DocFile>(result.JsonStream);
                    pr.ProcessObject = file;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }


        /// <summary>
        /// Despite the raw name, this goes through PostAsync and parses the JSON body as a
        /// DocRawFile. GetDocumentFileRawContentAsync is the call that receives the body as a byte
        /// array.
        /// </summary>
        public static async Task<ProcessResult> GetDocumentRawFileAsync(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("DocumentRawFile", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocRawFile file = JsonUtil.GetObjectFormStream<DocRawFile>(result.JsonStream);
                    pr.ProcessObject = file;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// forEdit travels in the bag. On success the body is read to text by StreamToStringAsync,
        /// which also disposes the stream, turned into JODMFolder nodes by
        /// DocUtil.JsonToDMFolderList, then converted to an ICFolderList. A null or empty node list
        /// leaves ProcessObject null on a successful result, so callers treat a missing object as
        /// an empty tree.
        /// </summary>
        public static async Task<ProcessResult> GetFolderTreeAsync(bool forEdit)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag("0");
            bag.ForEdit = forEdit;

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("FolderTree", GetContent(json));

            ProcessResult pr = WebAPIBase.GetProcessResult(result);
            if (result.Success)
            {
                string rStr = await StreamToStringAsync(result.JsonStream);
                List<JODMFolder> folderNodeList = DocUtil.JsonToDMFolderList(rStr);
                if (folderNodeList != null && folderNodeList.Count > 0)
                {
                    ICFolderList folders = ICObjectUtil.GetICFolderList(folderNodeList);
                    pr.ProcessObject = folders;
                }
            }

            await VerifyProcessResultAuthentication(pr);
            return pr;
        }

        /// <summary>
        /// Unlike GetFolderTreeAsync, this returns the raw List&lt;JODMFolder&gt; without
        /// converting it to an ICFolderList. It assigns the list even when it is null or empty.
        /// </summary>
        public static async Task<ProcessResult> GetSubFolderTreeAsync(long folderId, bool forEdit)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(folderId.ToString());
            bag.ForEdit = forEdit;

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("SubFolderTree", GetContent(json));

            ProcessResult pr = WebAPIBase.GetProcessResult(result);
            if (result.Success)
            {
                using (result.JsonStream)
                {
                    // Uses the synchronous DataUtil.StreamToString inside the using block, so the
                    // body has been read completely before the stream is disposed.
                    List<JODMFolder> folderNodeList = DocUtil.JsonToDMFolderList(DataUtil.StreamToString(result.JsonStream));
                    pr.ProcessObject = folderNodeList;
                }
            }

            await VerifyProcessResultAuthentication(pr);
            return pr;
        }

        /// <summary>
        /// Converts the client folder to a DocFolder wrapped in a DocBlob. On success the DocFolder
        /// the server returns is written back into the caller's ICFolder through
        /// ICObjectUtil.UpdateICFolder instead of being set as ProcessObject, so the result carries
        /// only status and message.
        /// </summary>
        public static async Task<ProcessResult> UpdateFolderAsync(ICFolder folder)
        {
            if (folder != null)
            {
                DocFolder dFolder = ICObjectUtil.GetDocFolder(folder);
                DocBlob dBlob = ICObjectUtil.GetDocBlob(dFolder);

                string json = JsonUtil.FromObjectToString(dBlob);
                APIResult result = await PostAsync("UpdateFolder", GetContent(json));

                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocFolder uDFolder = JsonUtil.GetObjectFormStream<DocFolder>(result.JsonStream);
                    ICObjectUtil.UpdateICFolder(folder, uDFolder);
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }
         
            // A null folder fails here before any request is made, and no credential check or
            // logout can follow.
            return ProcessResult.CreateFailure("ICFolder is null");
        }

        /// <summary>
        /// Keyed by the folder id. The successful reply is returned as the DocFolderBag exactly as
        /// parsed, with no conversion to client objects.
        /// </summary>
        public static async Task<ProcessResult> GetFolderContentsAsync(long folderId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(folderId.ToString());
            
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("FolderContents", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocFolderBag fBag = JsonUtil.GetObjectFormStream<DocFolderBag>(result.JsonStream);
                    pr.ProcessObject = fBag;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }


        /// <summary>
        /// Sends ForEdit true as well. The DocBlob reply is converted into an ICDocumentList by
        /// ICObjectUtil.GetICDocumentList.
        /// </summary>
        public static async Task<ProcessResult> GetFolderDocumentsAsync(long folderId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(folderId.ToString());
            bag.ForEdit = true;  // using edit for meta data.
            
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("FolderDocuments", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob blob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    ICDocumentList iList = ICObjectUtil.GetICDocumentList(blob);
                    pr.ProcessObject = iList;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Also sends ForEdit true. The parsed DocItem goes straight to ICObjectUtil.GetICDocument,
        /// and that call's ICDocument becomes ProcessObject.
        /// </summary>
        public static async Task<ProcessResult> GetDocumentDetailAsync(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            bag.ForEdit = true;
            
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("DocumentDetail", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocItem doc = JsonUtil.GetObjectFormStream<DocItem>(result.JsonStream);
                    ICDocument iDoc = ICObjectUtil.GetICDocument(doc);
                    pr.ProcessObject = iDoc;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Sends the whole document, converted to a DocItem inside a DocBlob. Only status and
        /// message come back, and the caller's ICDocument is left as it was.
        /// </summary>
        public static async Task<ProcessResult> UpdateDocumentDescriptionAsync(ICDocument doc)
        {
            DocItem dItem = ICObjectUtil.GetDocItem(doc);
            DocBlob dBlob = ICObjectUtil.GetDocBlob(dItem);

            string json = JsonUtil.FromObjectToString(dBlob);
            APIResult result = await PostAsync("DocumentDescription", GetContent(json));

            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// getFile is carried to the server in bag.FileAction and defaults to false. The DocBlob
        /// reply is converted into an ICPackage.
        /// </summary>
        public static async Task<ProcessResult> ViewDocumentAsync(long docId, bool getFile = false)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            bag.FileAction = getFile;
            
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("ViewDocument", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob blob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    ICPackage pack = ICObjectUtil.GetICPackage(blob);
                    pr.ProcessObject = pack;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// ProcessObject is the response body taken verbatim as a string, not parsed as JSON, so
        /// whatever text the server writes is what the caller gets.
        /// </summary>
        public static async Task<ProcessResult> ShareDocumentAsync(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("ShareDocument", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    string uri = await StreamToStringAsync(result.JsonStream);
                    pr.ProcessObject = uri;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

		/// <summary>
		/// docIds is used unchanged as the bag key, so its format is up to the caller and no
		/// conversion happens here. The reply becomes an ICPackage, as in ViewDocumentAsync.
		/// </summary>
		public static async Task<ProcessResult> SimpleDocumentListAsync(string docIds)
		{
			DocUserBag bag = ICObjectUtil.GetDocUserBag(docIds);
			string json = JsonUtil.FromObjectToString(bag);
			APIResult result = await PostAsync("SimpleDocumentList", GetContent(json));
			if (result != null)
			{
				ProcessResult pr = WebAPIBase.GetProcessResult(result);
				if (result.Success)
				{
					DocBlob blob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
					ICPackage pack = ICObjectUtil.GetICPackage(blob);
					pr.ProcessObject = pack;
				}
				await VerifyProcessResultAuthentication(pr);
				return pr;
			}

			return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
		}

		/// <summary>
		/// Keyed by the document id. The DocBlob reply is converted into an ICPackage for
		/// ProcessObject.
		/// </summary>
		public static async Task<ProcessResult> GetDocumentReferencesAsync(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("DocumentReferences", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob blob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    ICPackage pack = ICObjectUtil.GetICPackage(blob);
                    pr.ProcessObject = pack;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Differs from DeleteReferenceAsync only in passing false instead of true to GetDocBlob
        /// and in the target path. Both return only status and message and do not change the
        /// caller's ICReference.
        /// </summary>
        public static async Task<ProcessResult> UpdateReferenceAsync(ICReference reference)
        {
            DocBlob dBlob = ICObjectUtil.GetDocBlob(reference, false);

            string json = JsonUtil.FromObjectToString(dBlob);
            APIResult result = await PostAsync("UpdateReferences", GetContent(json));

            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        public static async Task<ProcessResult> DeleteReferenceAsync(ICReference reference)
        {
            DocBlob dBlob = ICObjectUtil.GetDocBlob(reference, true);

            string json = JsonUtil.FromObjectToString(dBlob);
            APIResult result = await PostAsync("DeleteReferences", GetContent(json));

            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// When the body parses to a null DocItem, the result still reports success but has no
        /// ProcessObject. Otherwise the item is converted to an ICDocument.
        /// </summary>
        public static async Task<ProcessResult> GetDocumentVersionsAsync(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("DocumentVersions", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocItem doc = JsonUtil.GetObjectFormStream<DocItem>(result.JsonStream);
                    if (doc != null)
                    {
                        ICDocument iDoc = ICObjectUtil.GetICDocument(doc);
                        pr.ProcessObject = iDoc;
                    }
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Sent through PostFileRawAsync, so the success body arrives as bytes in RawContent. The
        /// ICFile is assembled here from the requested fileId and those bytes, not parsed from the
        /// reply.
        /// </summary>
        public static async Task<ProcessResult> GetVersionFileRawContentAsync(long fileId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(fileId.ToString());
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostFileRawAsync("DocumentVersionFileRawContent", GetContent(json));
            // PostFileRawAsync returns a new APIResult on every path, so result.Success can be
            // read here directly.
            ProcessResult pr = WebAPIBase.GetProcessResult(result);
            if (result.Success)
            {
                ICFile file = new ICFile();
                file.FileId = fileId;
                file.FileContent = result.RawContent;
                pr.ProcessObject = file;
            }
            await VerifyProcessResultAuthentication(pr);
            return pr;
        }

        /// <summary>
        /// Keyed by the file id rather than a document id. Only status and message come back.
        /// </summary>
        public static async Task<ProcessResult> DeleteDocVersionAsync(long fileId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(fileId.ToString());

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("DeleteDocumentVersionFile", GetContent(json));

            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// The only request in this class whose body is sent as a stream, built by
        /// JsonUtil.FromObjectToStream and wrapped by GetContent(Stream), instead of as a JSON
        /// string.
        /// </summary>
        public static async Task<ProcessResult> CheckInAsync(ICPackage pack)
        {
            DocBlob dBlob = ICObjectUtil.GetDocBlob(pack);

            Stream stream = JsonUtil.FromObjectToStream(dBlob);
            APIResult result = await PostAsync("CheckIn", GetContent(stream));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob receivedBlob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    // Reassigning the parameter does not reach the caller's variable, so callers
                    // must take the server's package from ProcessObject.
                    pack = ICObjectUtil.GetICPackage(receivedBlob);
                    pr.ProcessObject = pack;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Builds a multipart form with the file bytes under "file", named after cDoc.Name, plus
        /// the file id as "fid" and the update user id as "uid", and posts it through
        /// PostFileAsync. cDoc.Version.File.FileContent must not be null, because ByteArrayContent
        /// throws on a null array before any request is made. The result is returned without
        /// VerifyProcessResultAuthentication, so a credential failure here does not log the user
        /// out.
        /// </summary>
        public static async Task<ProcessResult> UploadFileAsync(ICDocument cDoc)
        {
            MultipartFormDataContent form = new MultipartFormDataContent();

            var content = new ByteArrayContent(cDoc.Version.File.FileContent);
            content.Headers.ContentType = MediaTypeHeaderValue.Parse("multipart/form-data");

            form.Add(content, "file", cDoc.Name);
            form.Add(new StringContent(cDoc.Version.File.FileId.ToString()), "fid");
            form.Add(new StringContent(cDoc.UpdateUserId.ToString()), "uid");

          
            APIResult result = await PostFileAsync("UploadFile", form);
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob receivedBlob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    ICPackage pack = ICObjectUtil.GetICPackage(receivedBlob);
                    // Only the first document of the returned package is merged into cDoc, and any
                    // further documents are ignored. The result carries no ProcessObject, so
                    // callers read the update from cDoc itself.
                    if (pack.HasDocument)
                    {
                        ICDocument uDoc = pack.DocumentList.List[0];
                        cDoc.UpdateFromAnother(uDoc);
                    }
                }

                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// inPack is only read to build the request. The server's reply is returned as a new
        /// ICPackage and is not merged into inPack.
        /// </summary>
        public static async Task<ProcessResult> CheckOutAsync(ICPackage inPack)
        {
            DocBlob dBlob = ICObjectUtil.GetDocBlob(inPack);

            string json = JsonUtil.FromObjectToString(dBlob);
            APIResult result = await PostAsync("CheckOut", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob receivedBlob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    ICPackage pack = ICObjectUtil.GetICPackage(receivedBlob);
                    pr.ProcessObject = pack;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Same request and reply shape as CheckOutAsync, sent to UndoCheckOut. The caller's pack
        /// is left untouched, and the updated state is in ProcessObject.
        /// </summary>
        public static async Task<ProcessResult> UndoCheckOutAsync(ICPackage pack)
        {
            DocBlob dBlob = ICObjectUtil.GetDocBlob(pack);

            string json = JsonUtil.FromObjectToString(dBlob);
            APIResult result = await PostAsync("UndoCheckOut", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob receivedBlob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    ICPackage uPack = ICObjectUtil.GetICPackage(receivedBlob);
                    pr.ProcessObject = uPack;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Same shape again, sent to Release. The returned ICPackage is built fresh from the
        /// server's DocBlob.
        /// </summary>
        public static async Task<ProcessResult> ReleaseAsync(ICPackage pack)
        {
            DocBlob dBlob = ICObjectUtil.GetDocBlob(pack);
            string json = JsonUtil.FromObjectToString(dBlob);
            APIResult result = await PostAsync("Release", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob receivedBlob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    ICPackage uPack = ICObjectUtil.GetICPackage(receivedBlob);
                    pr.ProcessObject = uPack;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Same shape as ReleaseAsync, sent to NewRelease instead.
        /// </summary>
        public static async Task<ProcessResult> NewReleaseAsync(ICPackage pack)
        {
            DocBlob dBlob = ICObjectUtil.GetDocBlob(pack);
            string json = JsonUtil.FromObjectToString(dBlob);
            APIResult result = await PostAsync("NewRelease", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocBlob receivedBlob = JsonUtil.GetObjectFormStream<DocBlob>(result.JsonStream);
                    ICPackage uPack = ICObjectUtil.GetICPackage(receivedBlob);
                    pr.ProcessObject = uPack;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Reads the body as plain text and stores it in a locally built DocFile whose DocId is
        /// docId in decimal, e.g. 1234 becomes "1234". Unlike GetDocumentFileAsync, the body is not
        /// deserialized as a DocFile.
        /// </summary>
        public static async Task<ProcessResult> GetDocumentFileContentAsync(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("FileContent", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    DocFile file = new DocFile() 
                    {   DocId = docId.ToString() ,  
                        FileContent = await StreamToStringAsync(result.JsonStream) 
                    } ; 
                    pr.ProcessObject = file;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        /// <summary>
        /// Sent through PostFileRawAsync, so the body arrives as a byte array in RawContent. It is
        /// stored in a locally built DocRawFile with the requested id as a string.
        /// </summary>
        public static async Task<ProcessResult> GetDocumentFileRawContentAsync(long docId)
        {
            DocUserBag bag = ICObjectUtil.GetDocUserBag(docId.ToString());
            
            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostFileRawAsync("FileRawContent", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success){
                    DocRawFile file = new DocRawFile()
                    {
                        DocId = docId.ToString(),
                        FileContent = result.RawContent
                    };
                    pr.ProcessObject = file;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        public static async Task<ProcessResult> GetUnUploadFilesAsync()
        {
			// should not pass userId - this may cause fail.
            DocUserBag bag = ICObjectUtil.GetDocUserBag("0");

            string json = JsonUtil.FromObjectToString(bag);
            APIResult result = await PostAsync("UnUploadFiles", GetContent(json));
            if (result != null)
            {
                ProcessResult pr = WebAPIBase.GetProcessResult(result);
                if (result.Success)
                {
                    // The DocUploadBag reply is converted by ICObjectUtil.GetICFileUploadList into
                    // the ICFileUploadList returned as ProcessObject.
                    DocUploadBag receivedBag = JsonUtil.GetObjectFormStream<DocUploadBag>(result.JsonStream);
                    ICFileUploadList ufl = ICObjectUtil.GetICFileUploadList(receivedBag);
                    pr.ProcessObject = ufl;
                }
                await VerifyProcessResultAuthentication(pr);
                return pr;
            }

            return ProcessResult.CreateFailure(WebAPIBase.ServerErrorMessage);
        }

        #endregion
      
        #region common methods

        /// <summary>
        /// Returns a new APIResult on every path and lets no exception out. Any exception,
        /// including the timeout after the 20-minute client limit, becomes "Unexpected error: "
        /// followed by the exception message. On success the body is left open as JsonStream, and
        /// the caller is responsible for reading and disposing it.
        /// </summary>
        public static async Task<APIResult> PostAsync(string uri, HttpContent content)
        {
            APIResult apiResult = new APIResult();

            try
            {
                HttpClient httpClient = GetHttpClient();
                if (httpClient != null)
                {
				    // uri is a relative path resolved against the client's BaseAddress, e.g.
				    // "Login" is resolved against the base URI from WebAPIBase.GetBaseURI.
				    HttpResponseMessage response = await httpClient.PostAsync(uri, content);

                    if (response != null)
                    {
                        apiResult.Success = response.IsSuccessStatusCode;
                        if (response.IsSuccessStatusCode)
                        {
                            apiResult.JsonStream = await response.Content.ReadAsStreamAsync();
                        }
                        else
                        {
                            // Only a 500 body is read as an APIError to take its detail. If that
                            // body is not valid JSON, the parse error is logged and swallowed so
                            // the reason phrase below can still fill Message.
                            if (response.StatusCode == HttpStatusCode.InternalServerError)
                            {
                                try
                                {
                                    APIError error = JsonUtil.GetObjectFromJson<APIError>(await response.Content.ReadAsStringAsync());
                                    if (error != null)
                                    {
                                        apiResult.Message = error.detail;
                                    }
                                }
                                catch (Exception ex2)
                                {
                                    LogUtil.LogError(ex2, "WebAPIUtil.PostAsync");
                                }
                            }
                            // Also covers a 500 whose APIError has an empty detail, and every
                            // other failure status, e.g. a 404 takes the reason phrase the server
                            // sent, usually "Not Found".
                            if (StringUtil.EmptyString(apiResult.Message))
                            {
                                apiResult.Message = response.ReasonPhrase;
                            }
                        }
                    }
                }
                else
                {
                    apiResult.Message = "HttpClient is null.";
                }
            }
            catch(Exception ex)
            {
                apiResult.Message = string.Format("Unexpected error: {0}", ex.Message);
            }

            return apiResult;
        }

        /// <summary>
        /// Same status and error handling as PostAsync. On success the whole body is buffered into
        /// RawContent as bytes rather than kept as a stream, so JsonStream stays unset and there is
        /// nothing for the caller to dispose.
        /// </summary>
        public static async Task<APIResult> PostFileRawAsync(string uri, HttpContent content)
        {
            APIResult apiResult = new APIResult();

            try
            {
                HttpClient httpClient = GetHttpClient();
                if (httpClient != null)
                {
				    HttpResponseMessage response = await httpClient.PostAsync(uri, content);

                    if (response != null)
                    {
                        apiResult.Success = response.IsSuccessStatusCode;
                        if (response.IsSuccessStatusCode)
                        {
                            apiResult.RawContent = await response.Content.ReadAsByteArrayAsync();
                        }
                        else
                        {
                            if (response.StatusCode == HttpStatusCode.InternalServerError)
                            {
                                try
                                {
                                    APIError error = JsonUtil.GetObjectFromJson<APIError>(await response.Content.ReadAsStringAsync());
                                    if (error != null)
                                    {
                                        apiResult.Message = error.detail;
                                    }
                                }
                                catch (Exception ex2)
                                {
                                    LogUtil.LogError(ex2, "WebAPIUtil.PostAsync");
                                }
                            }
                            if (StringUtil.EmptyString(apiResult.Message))
                            {
                                apiResult.Message = response.ReasonPhrase;
                            }
                        }
                    }
                }
                else
                {
                    apiResult.Message = "HttpClient is null.";
                }
            }
            catch (Exception ex)
            {
                apiResult.Message = string.Format("Unexpected error: {0}", ex.Message);
            }

            return apiResult;
        }

        /// <summary>
        /// Behaves like PostAsync and also returns the success body as an open JsonStream.
        /// UploadFileAsync uses it with multipart form content.
        /// </summary>
        public static async Task<APIResult> PostFileAsync(string uri, HttpContent content)
        {
            APIResult apiResult = new APIResult();

            try
            {
                HttpClient httpClient = GetHttpClient();
                if (httpClient != null)
                {
				    HttpResponseMessage response = await httpClient.PostAsync(uri, content);

                    if (response != null)
                    {
                        apiResult.Success = response.IsSuccessStatusCode;
                        if (response.IsSuccessStatusCode)
                        {
                            apiResult.JsonStream = await response.Content.ReadAsStreamAsync();

                        }
                        else
                        {
                            if (response.StatusCode == HttpStatusCode.InternalServerError)
                            {
                                try
                                {
                                    APIError error = JsonUtil.GetObjectFromJson<APIError>(await response.Content.ReadAsStringAsync());
                                    if (error != null)
                                    {
                                        apiResult.Message = error.detail;
                                    }
                                }
                                catch (Exception ex2)
                                {
                                    LogUtil.LogError(ex2, "WebAPIUtil.PostAsync");
                                }
                            }
                            if (StringUtil.EmptyString(apiResult.Message))
                            {
                                apiResult.Message = response.ReasonPhrase;
                            }
                        }
                    }
                }
                else
                {
                    apiResult.Message = "HttpClient is null.";
                }
            }
            catch (Exception ex)
            {
                apiResult.Message = string.Format("Unexpected error: {0}", ex.Message);
            }

            return apiResult;
        }
        #endregion

        #region private methods

        /// <summary>
        /// Builds one HttpClient on first use, with the base URI from WebAPIBase and a 20-minute
        /// timeout that allows transfers the 100-second HttpClient default would cut off. Every
        /// later call returns the same instance, so the timeout and base address hold for the
        /// lifetime of the process.
        /// </summary>
        private static HttpClient GetHttpClient()
        {
            // do not use new HttpClient() -  this may cause socket exhaustion problem
            if (m_httpClient == null)
            {
                m_httpClient = new HttpClient()
                {
                    BaseAddress = WebAPIBase.GetBaseURI(),
                    Timeout = TimeSpan.FromMinutes(20)
                };
            }
            return m_httpClient;
        }

        /// <summary>
        /// The UTF-8 application/json string body used by every request here except CheckInAsync,
        /// which streams, and UploadFileAsync, which sends a multipart form.
        /// </summary>
        private static StringContent GetContent(string json)
        {
            return new StringContent(json, Encoding.UTF8, "application/json");
        }

        /// <summary>
        /// StreamContent reads from the stream's current position, so the stream from
        /// JsonUtil.FromObjectToStream must be positioned at the start of the JSON when it is
        /// passed in.
        /// </summary>
        private static StreamContent GetContent(Stream jStream)
        {
            return new StreamContent(jStream){

                Headers ={
                          ContentType = new MediaTypeHeaderValue("application/json")
                         }
            };
        }

        /// <summary>
        /// Returns null rather than an empty string for a null stream, which callers such as
        /// GetFolderTreeAsync pass on to their parsers. The StreamReader decodes as UTF-8 unless a
        /// byte-order mark says otherwise, and disposing it also disposes the response stream.
        /// </summary>
        private static async Task<string> StreamToStringAsync(Stream stream)
        {
            string result = null;
            if (stream != null)
            {
                using (StreamReader sr = new StreamReader(stream))
                {
                    result = await sr.ReadToEndAsync();
                }
            }
            return result;
        }

        /// <summary>
        /// LogoutAsync returns without posting if ICServerInfo.LoginUser is already null. Keep the exact message text in step with
        /// the server, because a change in wording on either side turns off the automatic logout.
        /// </summary>
        private static async Task VerifyProcessResultAuthentication(ProcessResult pr)
        {
            // if server verify user credential failed, we need logout.
            if ( !pr.Good && StringUtil.StringEqual(pr.Message , "The user credential could not be verified." , true)  )
            {
                // The original failed ProcessResult is still returned to the caller unchanged, so
                // callers see the credential message after the local session has already been
                // cleared.
                await LogoutAsync();
            }
        }
        
        #endregion

    }
}
