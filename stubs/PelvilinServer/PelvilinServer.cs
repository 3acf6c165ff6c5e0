// Stand-in for the document-management web API that the cloud client calls (031's WebAPIUtil and
// WebRequestUtil, used by 033 and 035): a small HttpListener server on 127.0.0.1 that keeps users,
// folders, documents with their file versions, references, check-out locks and uploads in memory
// (all is lost when it stops).
// Every route is POST <url>webapi/<Route> with a JSON body as the client sends it (Newtonsoft
// defaults, a UTF-8 BOM allowed); UploadFile is multipart/form-data (fid, uid, file). The caller is
// the User in the body: its Token must be one that Login handed out. An error is HTTP 500 with
// {type,title,status,detail,traceId}; the client shows the detail, and the detail "The user
// credential could not be verified." (unknown or ended session) makes it log out.
// Files go through the API, unless the server is started with an S3 vault (S3Vault; --s3): then it
// answers that vault (type 2), lets users use it directly, records the upload status the client sets
// after putting a file into the bucket (UpdateUploadFiles) and reads a file it hands out from the
// bucket (031's AWSS3Direct; the SDK's endpoint variable AWS_ENDPOINT_URL_S3 points it at s3rver).
// Users (login = password): admin (company administrator), designer (edit right), viewer (view
// right). Folders: "Vault" (the root) with "Parts" and "Assemblies".
// Start: mono bin/PelvilinServer.exe [port] [--s3 bucket,region,access key,secret key[,root path]]
// (port 8031 unless given); the client's option "URL"
// (SynergyOptions.dat) points at it, e.g. URL=http://127.0.0.1:8031/. Tests use the class (port 0
// takes a free port). GET <url>share/<docId>, the link ShareDocument hands out, gives the file.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using Newtonsoft.Json;
using PELVILIN.Client.Common.Vault;
using PELVILIN.Common.DF.Objects;
using PELVILIN.Common.DM.Objects;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using VELVEVO.Common.Web;

namespace PelvilinServer
{
    public class PelvilinServer
    {
        const string MSG_NO_CREDENTIAL = "The user credential could not be verified.";
        const long VAULT_ID = 1;

        class ApiException : Exception { public ApiException(string message) : base(message) { } }
        class RouteNotFound : Exception { }

        class User
        {
            public long Id; public int UserType; public int[] Rights;
            public string Login, Password, FirstName, LastName;
            public string Name { get { return FirstName + " " + LastName; } }
        }
        class Folder { public long Id, ParentId; public string Name, Description; }
        class FileVersion
        {
            public long Id, DocId, RevisionId, UserId; public int RevisionNumber, IterationNumber, Size, Crc;
            public byte[] Content; public bool Uploaded; public DMState State; public DateTime Date;
            public long VaultFileId; // with an S3 vault: the file whose object in the bucket holds the bytes
            public string Description, Computer, LocalPath;
        }
        class Document
        {
            public long Id, FolderId, CreateUserId, UpdateUserId, LockUserId; public DMState State;
            public string Name, Description, LockComputer, LockPath, LockDescription;
            public DateTime CreateDate, UpdateDate, LockDate;
            public List<FileVersion> Versions = new List<FileVersion>();
            public FileVersion Current { get { return Versions[Versions.Count - 1]; } }
        }
        class Reference { public long Id, ParentId, ChildId; public int Type; public bool BiDirectional; }

        readonly HttpListener m_listener = new HttpListener();
        readonly object m_lock = new object();
        readonly List<User> m_users = new List<User>();
        readonly List<Folder> m_folders = new List<Folder>();
        readonly List<Document> m_docs = new List<Document>();
        readonly List<Reference> m_refs = new List<Reference>();
        readonly Dictionary<string, long> m_sessions = new Dictionary<string, long>();
        long m_nextId = 1000;

        public PelvilinServer(int port = 0)
        {
            if (port == 0)
            {
                TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
                probe.Start();
                port = ((IPEndPoint)probe.LocalEndpoint).Port;
                probe.Stop();
            }
            Url = "http://127.0.0.1:" + port + "/";
            m_listener.Prefixes.Add(Url);
            m_users.Add(new User { Id = 1, Login = "admin", Password = "admin", FirstName = "Company", LastName = "Admin", UserType = 1, Rights = new int[0] });
            m_users.Add(new User { Id = 2, Login = "designer", Password = "designer", FirstName = "Dana", LastName = "Designer", UserType = 5, Rights = new[] { 1 } });
            m_users.Add(new User { Id = 3, Login = "viewer", Password = "viewer", FirstName = "Victor", LastName = "Viewer", UserType = 5, Rights = new[] { 2 } });
            m_folders.Add(new Folder { Id = 1, Name = "Vault" });
            m_folders.Add(new Folder { Id = 2, ParentId = 1, Name = "Parts" });
            m_folders.Add(new Folder { Id = 3, ParentId = 1, Name = "Assemblies" });
        }

        public string Url { get; }

        /// <summary>
        /// The S3 vault (type 2: bucket in Server, Region, AccessKey, SecretKey, RootPath) to answer
        /// instead of the server's own vault; null: files go through the API.
        /// </summary>
        public CFileVault S3Vault { get; set; }

        public void Start()
        {
            m_listener.Start();
            m_listener.BeginGetContext(OnRequest, null);
        }

        public void Stop()
        {
            m_listener.Close();
        }

        void OnRequest(IAsyncResult result)
        {
            HttpListenerContext context;
            try
            {
                context = m_listener.EndGetContext(result);
                m_listener.BeginGetContext(OnRequest, null);
            }
            catch (Exception) { return; } // stopped
            using (HttpListenerResponse response = context.Response)
            {
                HttpListenerRequest request = context.Request;
                string path = request.Url.AbsolutePath.Trim('/');
                int status = 200;
                object reply = null;
                try
                {
                    byte[] body;
                    using (MemoryStream ms = new MemoryStream())
                    {
                        request.InputStream.CopyTo(ms);
                        body = ms.ToArray();
                    }
                    lock (m_lock)
                    {
                        if (request.HttpMethod == "GET" && path.StartsWith("share/"))
                        {
                            Document doc = Doc(ConvertUtil.ToLong(path.Substring(6)));
                            reply = FileOf(doc, doc.Current);
                            response.AddHeader("Content-Disposition", "attachment; filename=\"" + doc.Name + "\"");
                        }
                        else if (request.HttpMethod == "POST" && path.StartsWith("webapi/"))
                            reply = Handle(path.Substring(7), request.ContentType, body);
                        else
                            throw new RouteNotFound();
                    }
                }
                catch (RouteNotFound)
                {
                    status = 404;
                }
                catch (Exception ex)
                {
                    status = 500;
                    reply = new APIError
                    {
                        type = "https://tools.ietf.org/html/rfc7231#section-6.6.1",
                        title = "An error occurred while processing your request.",
                        status = 500,
                        detail = ex is ApiException ? ex.Message : "Unexpected server error: " + ex.Message,
                        traceId = Guid.NewGuid().ToString("N"),
                    };
                }
                Console.WriteLine(request.HttpMethod + " /" + path + " -> " + status + (status == 500 ? " " + ((APIError)reply).detail : ""));
                response.StatusCode = status;
                byte[] bytes = reply as byte[];
                if (bytes != null)
                    response.ContentType = "application/octet-stream";
                else if (reply is string)
                {
                    bytes = Encoding.UTF8.GetBytes((string)reply);
                    response.ContentType = "text/plain; charset=utf-8";
                }
                else if (reply != null)
                {
                    bytes = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(reply));
                    response.ContentType = "application/json; charset=utf-8";
                }
                bytes = bytes ?? new byte[0];
                // One request a connection: Mono's client may reuse a connection the listener has dropped.
                response.KeepAlive = false;
                response.ContentLength64 = bytes.Length;
                response.OutputStream.Write(bytes, 0, bytes.Length);
            }
        }

        object Handle(string route, string contentType, byte[] body)
        {
            switch (route)
            {
                case "Login": return Login(Read<DocUser>(body));
                case "Logout": return Logout(Read<DocUser>(body));
                case "UploadFile": return UploadFile(contentType, body);
                case "UpdateUploadFiles": return UpdateUploadFiles(Read<DocUploadBag>(body));
                case "UpdateFolder":
                case "DocumentDescription":
                case "UpdateReferences":
                case "DeleteReferences":
                case "CheckIn":
                case "CheckOut":
                case "UndoCheckOut":
                case "Release":
                case "NewRelease":
                    return HandleBlob(route, Read<DocBlob>(body));
                default:
                    return HandleBag(route, Read<DocUserBag>(body));
            }
        }

        object HandleBag(string route, DocUserBag bag)
        {
            User user = Auth(bag.User);
            if (!CanView(user))
                throw new ApiException("The user " + user.Login + " has no right to view documents.");
            long id = ConvertUtil.ToLong(bag.BagTargetId);
            switch (route)
            {
                case "CompanyVaultInfo":
                    return Vault();
                case "VaultInfo":
                    if (id != VAULT_ID)
                        throw new ApiException("The vault " + id + " does not exist.");
                    return Vault();
                case "FolderTree":
                    return m_folders.Where(f => f.ParentId == 0).Select(ToJFolder).ToList();
                case "SubFolderTree":
                    GetFolder(id);
                    return m_folders.Where(f => f.ParentId == id).Select(ToJFolder).ToList();
                case "FolderContents":
                    {
                        Folder folder = GetFolder(id);
                        DocFolderBag fBag = new DocFolderBag { FolderId = id.ToString(), ItemList = new List<DocFolderBagItem>() };
                        foreach (Folder f in m_folders.Where(f => f.ParentId == id))
                            fBag.ItemList.Add(new DocFolderBagItem { EntityId = f.Id.ToString(), ParentId = id.ToString(), Name = f.Name, Folder = true });
                        foreach (Document d in m_docs.Where(d => d.FolderId == id))
                            fBag.ItemList.Add(new DocFolderBagItem { EntityId = d.Id.ToString(), ParentId = id.ToString(), Name = d.Name });
                        return fBag;
                    }
                case "FolderDocuments":
                    GetFolder(id);
                    return Blob(m_docs.Where(d => d.FolderId == id).Select(d => ToItem(d)));
                case "DocumentDetail":
                case "DocumentVersions":
                    return ToDetail(Doc(id));
                case "ViewDocument":
                    {
                        DocBlob blob = Blob(Flatten(Doc(id), new List<Document>()).Select(d => ToItem(d, bag.FileAction, true)));
                        blob.ReadOnly = true;
                        blob.Documents.ForEach(i => i.ReadOnly = true);
                        return blob;
                    }
                case "ShareDocument":
                    Doc(id);
                    return Url + "share/" + id;
                case "SimpleDocumentList":
                    return Blob((bag.BagTargetId ?? "").Split(',').Select(s => m_docs.FirstOrDefault(d => d.Id == ConvertUtil.ToLong(s)))
                        .Where(d => d != null).Select(d => ToItem(d)));
                case "DocumentReferences":
                case "NewReleaseDocumentReferences":
                    {
                        Document doc = Doc(id);
                        DocBlob blob = Blob(new[] { Tree(doc, new HashSet<long>()) });
                        blob.References = m_refs.Where(r => r.ParentId == id || r.ChildId == id).Select(r => new DocReference
                        {
                            EntityId = r.Id.ToString(),
                            Parent = ToItem(Doc(r.ParentId)),
                            Child = ToItem(Doc(r.ChildId)),
                            ReferenceType = r.Type,
                            BiDirectional = r.BiDirectional,
                            Level = 1,
                        }).ToList();
                        return blob;
                    }
                case "DocumentVersionFileRawContent":
                    {
                        FileVersion v = Version(id);
                        return FileOf(Doc(v.DocId), v);
                    }
                case "DeleteDocumentVersionFile":
                    {
                        FileVersion v = Version(id);
                        Document doc = Doc(v.DocId);
                        CheckCanEdit(user);
                        if (v == doc.Current)
                            throw new ApiException("The current version of the document " + doc.Name + " cannot be deleted.");
                        if (doc.LockUserId != 0 && doc.LockUserId != user.Id)
                            throw new ApiException(LockedMessage(doc));
                        doc.Versions.Remove(v);
                        return null;
                    }
                case "InsertDocument":
                    return Insert(user, Doc(id), bag.ForEdit, bag.FileAction);
                case "UnUploadFiles":
                    {
                        DocUploadBag uBag = new DocUploadBag { ItemList = new List<DocFileUpload>() };
                        foreach (Document d in m_docs)
                        {
                            foreach (FileVersion v in d.Versions.Where(v => !v.Uploaded && v.UserId == user.Id))
                            {
                                uBag.ItemList.Add(new DocFileUpload
                                {
                                    DocId = d.Id.ToString(), FileId = v.Id.ToString(), FileName = d.Name, VaultId = VAULT_ID.ToString(),
                                    Computer = v.Computer, LocalPath = v.LocalPath, FileSize = v.Size, FileCRC = v.Crc,
                                    CheckInDate = v.Date, UserId = user.Id.ToString(), UserName = user.Name,
                                });
                            }
                        }
                        return uBag;
                    }
                case "DocumentFile":
                case "DocumentRawFile":
                    {
                        Document doc = Doc(id);
                        FileVersion v = doc.Current;
                        // With an S3 vault the record alone: the client reads the file from the bucket by its id.
                        if (S3Vault != null && route == "DocumentRawFile")
                            return new DocRawFile { DocId = doc.Id.ToString(), FileId = Uploaded(doc, v).VaultFileId.ToString(), FolderId = doc.FolderId.ToString(), VaultId = VAULT_ID.ToString(), DocName = doc.Name, UserId = v.UserId.ToString() };
                        byte[] content = FileOf(doc, v);
                        if (route == "DocumentFile")
                            return new DocFile { DocId = doc.Id.ToString(), FileId = v.Id.ToString(), FolderId = doc.FolderId.ToString(), VaultId = VAULT_ID.ToString(), DocName = doc.Name, UserId = v.UserId.ToString(), FileContent = Convert.ToBase64String(content) };
                        return new DocRawFile { DocId = doc.Id.ToString(), FileId = v.Id.ToString(), FolderId = doc.FolderId.ToString(), VaultId = VAULT_ID.ToString(), DocName = doc.Name, UserId = v.UserId.ToString(), FileContent = content };
                    }
                case "FileContent":
                    {
                        Document doc = Doc(id);
                        return Encoding.UTF8.GetString(FileOf(doc, doc.Current));
                    }
                case "FileRawContent":
                    {
                        Document doc = Doc(id);
                        return FileOf(doc, doc.Current);
                    }
            }
            throw new RouteNotFound();
        }

        object HandleBlob(string route, DocBlob blob)
        {
            User user = Auth(blob.User);
            CheckCanEdit(user);
            switch (route)
            {
                case "UpdateFolder":
                    return UpdateFolder(First(blob.Folders, "folder"));
                case "DocumentDescription":
                    {
                        DocItem item = First(blob.Documents, "document");
                        Doc(Id(item)).Description = item.Description;
                        return null;
                    }
                case "UpdateReferences":
                case "DeleteReferences":
                    {
                        DocReference sent = First(blob.References, "reference");
                        UpdateReference(sent, route == "DeleteReferences" || sent.Delete);
                        return null;
                    }
                case "CheckIn": return CheckIn(user, Targets(blob));
                case "CheckOut": return CheckOut(user, Targets(blob), blob.FileAction);
                case "UndoCheckOut": return UndoCheckOut(user, Targets(blob));
                case "Release": return Release(user, Targets(blob));
                case "NewRelease": return NewRelease(user, Targets(blob));
            }
            throw new RouteNotFound();
        }

        #region session

        DocUser Login(DocUser sent)
        {
            User user = m_users.FirstOrDefault(u => StringUtil.StringEqual(u.Login, sent.Login, true) && u.Password == sent.Password);
            if (user == null)
                throw new ApiException("The login name or the password is not correct.");
            string token = Guid.NewGuid().ToString("N");
            m_sessions[token] = user.Id;
            return new DocUser
            {
                UserId = user.Id.ToString(), Login = user.Login, UserType = user.UserType, CompanyId = "1",
                FirstName = user.FirstName, LastName = user.LastName,
                Rights = user.Rights.Select(r => new IDName { ID = r, Name = r == 1 ? "Edit documents" : "View documents" }).ToList(),
                Token = token, ClientSession = Guid.NewGuid().ToString("N"), UseTimeZone = true, AllowDirectVault = S3Vault != null,
            };
        }

        /// <summary>
        /// The client sends the user without its token, so every session of that user ends.
        /// </summary>
        object Logout(DocUser sent)
        {
            long userId = ConvertUtil.ToLong(sent.UserId);
            foreach (string token in m_sessions.Where(s => s.Value == userId).Select(s => s.Key).ToList())
                m_sessions.Remove(token);
            return null;
        }

        User Auth(DocUser sent)
        {
            long userId;
            if (sent == null || sent.Token == null || !m_sessions.TryGetValue(sent.Token, out userId) || userId != ConvertUtil.ToLong(sent.UserId))
                throw new ApiException(MSG_NO_CREDENTIAL);
            return m_users.First(u => u.Id == userId);
        }

        static bool CanEdit(User user)
        {
            return user.UserType <= 3 || user.Rights.Contains(1) || user.Rights.Contains(14);
        }

        static bool CanView(User user)
        {
            return CanEdit(user) || user.Rights.Contains(2) || user.Rights.Contains(15);
        }

        static void CheckCanEdit(User user)
        {
            if (!CanEdit(user))
                throw new ApiException("The user " + user.Login + " has no right to change documents.");
        }

        #endregion

        #region documents

        /// <summary>
        /// The documents an operation acts on: those the user picked (OpTarget), or all sent when
        /// none is picked; a document reached twice in a flattened reference tree counts once.
        /// </summary>
        static List<DocItem> Targets(DocBlob blob)
        {
            List<DocItem> sent = blob.Documents ?? new List<DocItem>();
            List<DocItem> targets = sent.Where(i => i.OpTarget).ToList();
            if (targets.Count == 0)
                targets = sent;
            if (targets.Count == 0)
                throw new ApiException("No document was sent.");
            return targets.GroupBy(i => Id(i) > 0 ? Id(i).ToString() : i.ParentId + "/" + (i.DocName ?? "").ToLowerInvariant())
                .Select(g => g.First()).ToList();
        }

        /// <summary>
        /// A new document (id 0) is created in its folder with version 1.1; a document checked out by
        /// the user gets the next iteration, or with Undo only loses its lock. A new version whose
        /// content is not in the request waits for UploadFile: it comes back with GetFile set.
        /// </summary>
        DocBlob CheckIn(User user, List<DocItem> items)
        {
            foreach (DocItem item in items)
            {
                if (Id(item) == 0)
                {
                    Folder folder = GetFolder(ConvertUtil.ToLong(item.ParentId));
                    if (!StringUtil.RealString(item.DocName))
                        throw new ApiException("A new document needs a name.");
                    if (m_docs.Any(d => d.FolderId == folder.Id && StringUtil.StringEqual(d.Name, item.DocName, true)))
                        throw new ApiException("A document named " + item.DocName + " already exists in the folder " + folder.Name + ".");
                }
                else
                    CheckLockedBy(user, Doc(Id(item)));
            }
            List<DocItem> reply = new List<DocItem>();
            foreach (DocItem item in items)
            {
                Document doc;
                bool newVersion = true;
                if (Id(item) == 0)
                {
                    doc = new Document
                    {
                        Id = NextId(), FolderId = ConvertUtil.ToLong(item.ParentId), Name = item.DocName, Description = item.Description,
                        State = DMState.Design, CreateUserId = user.Id, CreateDate = DateTime.UtcNow,
                    };
                    m_docs.Add(doc);
                    AddVersion(doc, user, item, NextId(), 1, 1);
                }
                else
                {
                    doc = Doc(Id(item));
                    newVersion = !item.Undo;
                    if (newVersion)
                    {
                        if (item.Description != null)
                            doc.Description = item.Description;
                        AddVersion(doc, user, item, doc.Current.RevisionId, doc.Current.RevisionNumber, doc.Current.IterationNumber + 1);
                    }
                }
                doc.LockUserId = 0;
                if (newVersion)
                {
                    doc.UpdateUserId = user.Id;
                    doc.UpdateDate = DateTime.UtcNow;
                }
                reply.Add(ToItem(doc, false, newVersion && !doc.Current.Uploaded));
            }
            return Blob(reply);
        }

        DocBlob CheckOut(User user, List<DocItem> items, bool fileAction)
        {
            foreach (DocItem item in items)
            {
                Document doc = Doc(Id(item));
                if (doc.State != DMState.Design)
                    throw new ApiException("The document " + doc.Name + " is released; it cannot be checked out.");
                if (doc.LockUserId != 0 && doc.LockUserId != user.Id)
                    throw new ApiException(LockedMessage(doc));
            }
            List<DocItem> reply = new List<DocItem>();
            foreach (DocItem item in items)
            {
                Document doc = Doc(Id(item));
                doc.LockUserId = user.Id;
                doc.LockComputer = item.PropertyValue(DocProperty.DM_DOC_PROP_NAME_LOCK_COMPUTER);
                doc.LockPath = item.PropertyValue(DocProperty.DM_DOC_PROP_NAME_LOCK_PATH);
                doc.LockDescription = item.PropertyValue(DocProperty.DM_DOC_PROP_NAME_LOCK_DESC);
                doc.LockDate = DateTime.UtcNow;
                reply.Add(ToItem(doc, fileAction && item.GetFile, item.GetFile));
            }
            return Blob(reply);
        }

        DocBlob UndoCheckOut(User user, List<DocItem> items)
        {
            foreach (DocItem item in items)
                CheckLockedBy(user, Doc(Id(item)));
            List<DocItem> reply = new List<DocItem>();
            foreach (DocItem item in items)
            {
                Document doc = Doc(Id(item));
                doc.LockUserId = 0;
                reply.Add(ToItem(doc));
            }
            return Blob(reply);
        }

        DocBlob Release(User user, List<DocItem> items)
        {
            foreach (DocItem item in items)
            {
                Document doc = Doc(Id(item));
                if (doc.State != DMState.Design)
                    throw new ApiException("The document " + doc.Name + " is already released.");
                if (doc.LockUserId != 0)
                    throw new ApiException(LockedMessage(doc) + " It must be checked in first.");
                Uploaded(doc, doc.Current);
            }
            List<DocItem> reply = new List<DocItem>();
            foreach (DocItem item in items)
            {
                Document doc = Doc(Id(item));
                doc.State = DMState.Release;
                foreach (FileVersion v in doc.Versions.Where(v => v.RevisionId == doc.Current.RevisionId))
                    v.State = DMState.Release;
                doc.UpdateUserId = user.Id;
                doc.UpdateDate = DateTime.UtcNow;
                reply.Add(ToItem(doc));
            }
            return Blob(reply);
        }

        /// <summary>
        /// A released document gets a new revision (its file copied as iteration 1) to work on.
        /// </summary>
        DocBlob NewRelease(User user, List<DocItem> items)
        {
            foreach (DocItem item in items)
            {
                Document doc = Doc(Id(item));
                if (doc.State != DMState.Release)
                    throw new ApiException("The document " + doc.Name + " is not released.");
            }
            List<DocItem> reply = new List<DocItem>();
            foreach (DocItem item in items)
            {
                Document doc = Doc(Id(item));
                FileVersion current = doc.Current;
                AddVersion(doc, user, item, NextId(), current.RevisionNumber + 1, 1);
                if (current.Content != null && !doc.Current.Uploaded)
                    Store(doc.Current, current.Content);
                else if (S3Vault != null && current.Uploaded)
                {
                    doc.Current.Uploaded = true;
                    doc.Current.VaultFileId = current.VaultFileId;
                }
                doc.State = DMState.Design;
                doc.UpdateUserId = user.Id;
                doc.UpdateDate = DateTime.UtcNow;
                reply.Add(ToItem(doc));
            }
            return Blob(reply);
        }

        /// <summary>
        /// The document and the documents it references; with checkout those that can be are
        /// checked out to the user (the document itself must be), the others come read-only. Each
        /// comes with GetFile set, as the client inserts their files; the content rides along only
        /// with getFile, else the client reads it itself.
        /// </summary>
        DocBlob Insert(User user, Document doc, bool checkout, bool getFile)
        {
            if (checkout)
            {
                CheckCanEdit(user);
                if (doc.LockUserId != 0 && doc.LockUserId != user.Id)
                    throw new ApiException(LockedMessage(doc));
                if (doc.State != DMState.Design)
                    throw new ApiException("The document " + doc.Name + " is released; it cannot be checked out.");
            }
            List<DocItem> reply = new List<DocItem>();
            foreach (Document d in Flatten(doc, new List<Document>()))
            {
                if (checkout && d.State == DMState.Design && (d.LockUserId == 0 || d.LockUserId == user.Id))
                {
                    d.LockUserId = user.Id;
                    d.LockDate = DateTime.UtcNow;
                }
                DocItem item = ToItem(d, getFile, true);
                item.ReadOnly = d.LockUserId != user.Id;
                reply.Add(item);
            }
            return Blob(reply);
        }

        void CheckLockedBy(User user, Document doc)
        {
            if (doc.LockUserId == 0)
                throw new ApiException("The document " + doc.Name + " is not checked out.");
            if (doc.LockUserId != user.Id)
                throw new ApiException(LockedMessage(doc));
        }

        string LockedMessage(Document doc)
        {
            return "The document " + doc.Name + " is checked out by " + UserName(doc.LockUserId) + ".";
        }

        void AddVersion(Document doc, User user, DocItem item, long revisionId, int revision, int iteration)
        {
            FileVersion v = new FileVersion
            {
                Id = NextId(), DocId = doc.Id, RevisionId = revisionId, RevisionNumber = revision, IterationNumber = iteration,
                UserId = user.Id, Date = DateTime.UtcNow, State = DMState.Design,
                Description = item.PropertyValue(DocProperty.DM_DOC_PROP_NAME_OP_DESC),
                Computer = item.PropertyValue(DocProperty.DM_DOC_PROP_NAME_LOCK_COMPUTER),
                LocalPath = item.PropertyValue(DocProperty.DM_DOC_PROP_NAME_LOCK_PATH),
                Size = ConvertUtil.ToInt(item.PropertyValue(DocProperty.DM_DOC_PROP_NAME_FILE_SIZE)),
                Crc = ConvertUtil.ToInt(item.PropertyValue(DocProperty.DM_DOC_PROP_NAME_FILE_CRC), false),
            };
            doc.Versions.Add(v);
            byte[] content = ConvertUtil.ToByteArray(item.DocContent);
            if (content != null && S3Vault == null)
                Store(v, content);
        }

        static void Store(FileVersion v, byte[] content)
        {
            v.Content = content;
            v.Size = FileUtil.GetFileSizeKB(content.Length);
            v.Crc = FileUtil.GetFileCRC(content);
            v.Uploaded = true;
        }

        byte[] FileOf(Document doc, FileVersion v)
        {
            Uploaded(doc, v);
            if (S3Vault == null)
                return v.Content;
            // The bucket is read as the client reads it (031's AWSS3Direct), by the version's file id.
            AWSS3Direct s3 = new AWSS3Direct();
            s3.SetInfo(S3Vault);
            return s3.GetFile(v.VaultFileId) ?? throw new ApiException("The file of the document " + doc.Name + " (version " + v.RevisionNumber + "." + v.IterationNumber + ") could not be read from the S3 bucket " + S3Vault.Server + ".");
        }

        static FileVersion Uploaded(Document doc, FileVersion v)
        {
            if (!v.Uploaded)
                throw new ApiException("The file of the document " + doc.Name + " (version " + v.RevisionNumber + "." + v.IterationNumber + ") has not been uploaded.");
            return v;
        }

        void UpdateReference(DocReference sent, bool delete)
        {
            long id = ConvertUtil.ToLong(sent.EntityId);
            long parentId = sent.Parent != null ? Id(sent.Parent) : 0;
            long childId = sent.Child != null ? Id(sent.Child) : 0;
            Reference r = m_refs.FirstOrDefault(x => id > 0 ? x.Id == id : x.ParentId == parentId && x.ChildId == childId);
            if (r == null && (delete || id > 0))
                throw new ApiException("The reference " + id + " does not exist.");
            if (delete)
            {
                m_refs.Remove(r);
                return;
            }
            Doc(parentId);
            Doc(childId);
            if (parentId == childId)
                throw new ApiException("A document cannot reference itself.");
            if (r == null)
            {
                r = new Reference { Id = NextId() };
                m_refs.Add(r);
            }
            r.ParentId = parentId;
            r.ChildId = childId;
            r.Type = sent.ReferenceType;
            r.BiDirectional = sent.BiDirectional;
        }

        #endregion

        #region uploads

        object UploadFile(string contentType, byte[] body)
        {
            Match boundary = Regex.Match(contentType ?? "", "boundary=\"?([^\";]+)");
            if (!boundary.Success)
                throw new ApiException("UploadFile takes a multipart/form-data body.");
            Dictionary<string, byte[]> parts = ParseMultipart(body, boundary.Groups[1].Value);
            if (!parts.ContainsKey("fid") || !parts.ContainsKey("uid") || !parts.ContainsKey("file"))
                throw new ApiException("UploadFile takes the parts fid, uid and file.");
            long userId = ConvertUtil.ToLong(Encoding.UTF8.GetString(parts["uid"]));
            if (!m_sessions.ContainsValue(userId))
                throw new ApiException(MSG_NO_CREDENTIAL);
            if (S3Vault != null)
                throw new ApiException("Files go into the S3 bucket " + S3Vault.Server + " (the option Use Vault Direct), not to this server.");
            FileVersion v = Version(ConvertUtil.ToLong(Encoding.UTF8.GetString(parts["fid"])));
            if (v.Uploaded || v.UserId != userId)
                throw new ApiException("The file " + v.Id + " is not waiting for an upload by this user.");
            Store(v, parts["file"]);
            return Blob(new[] { ToItem(Doc(v.DocId)) });
        }

        /// <summary>
        /// After a direct vault upload the client reports the files here: with an S3 vault the status
        /// it sets is recorded (the file is then read from the bucket by its id); this server's own
        /// vault takes files only through UploadFile, so a file it does not hold yet is refused.
        /// </summary>
        object UpdateUploadFiles(DocUploadBag bag)
        {
            Auth(bag.User);
            foreach (DocFileUpload item in bag.ItemList ?? new List<DocFileUpload>())
            {
                FileVersion v = Version(ConvertUtil.ToLong(item.FileId));
                if (S3Vault != null)
                {
                    v.Uploaded = item.Uploaded;
                    v.VaultFileId = v.Id;
                    v.Size = item.FileSize;
                    v.Crc = item.FileCRC;
                }
                else if (!v.Uploaded)
                    throw new ApiException("The file " + v.Id + " has not reached the vault; upload it with UploadFile.");
            }
            return null;
        }

        /// <summary>
        /// The parts of a multipart/form-data body by their names. The body is read one char a byte
        /// (Latin-1), so the places found are byte offsets.
        /// </summary>
        static Dictionary<string, byte[]> ParseMultipart(byte[] body, string boundary)
        {
            Dictionary<string, byte[]> parts = new Dictionary<string, byte[]>();
            string text = Encoding.GetEncoding(28591).GetString(body);
            string delimiter = "--" + boundary;
            int start = text.IndexOf(delimiter, StringComparison.Ordinal);
            while (start >= 0 && string.CompareOrdinal(text, start + delimiter.Length, "--", 0, 2) != 0)
            {
                int headerEnd = text.IndexOf("\r\n\r\n", start, StringComparison.Ordinal);
                int next = text.IndexOf("\r\n" + delimiter, start, StringComparison.Ordinal);
                if (headerEnd < 0 || next < headerEnd)
                    break;
                Match name = Regex.Match(text.Substring(start, headerEnd - start), "(?<![A-Za-z*])name=\"?([^\";\r\n]*)", RegexOptions.IgnoreCase);
                if (name.Success)
                {
                    byte[] data = new byte[next - headerEnd - 4];
                    Array.Copy(body, headerEnd + 4, data, 0, data.Length);
                    parts[name.Groups[1].Value] = data;
                }
                start = next + 2;
            }
            return parts;
        }

        #endregion

        #region replies

        DocItem ToItem(Document doc, bool withContent = false, bool getFile = false)
        {
            FileVersion v = doc.Current;
            DocItem item = new DocItem
            {
                EntityId = doc.Id.ToString(), ParentId = doc.FolderId.ToString(), CompanyId = "1", DocName = doc.Name,
                Description = doc.Description, DocType = FileUtil.GetFileExtension(doc.Name, true), State = doc.State, GetFile = getFile,
            };
            if (withContent)
                item.DocContent = Convert.ToBase64String(FileOf(doc, v));
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_REVISION_ID, v.RevisionId);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_REVISION_NUMBER, v.RevisionNumber);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_CURRENT_REVISION, true);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_ITERATION_ID, v.Id);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_ITERATION_NUMBER, v.IterationNumber);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_CURRENT_ITERATION, true);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_VERSION_NUMBER, v.RevisionNumber + "." + v.IterationNumber);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_VAULT_ID, VAULT_ID);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_FILE_SIZE, v.Size);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_FILE_CRC, v.Crc);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_FOLDER_PATH, PathOf(GetFolder(doc.FolderId)));
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_CREATE_DATE, doc.CreateDate);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_CREATE_USER_ID, doc.CreateUserId);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_CREATE_USER_NAME, UserName(doc.CreateUserId));
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_UPDATE_DATE, doc.UpdateDate);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_UPDATE_USER_ID, doc.UpdateUserId);
            item.AddProperty(DocProperty.DM_DOC_PROP_NAME_UPDATE_USER_NAME, UserName(doc.UpdateUserId));
            if (doc.LockUserId != 0)
            {
                item.AddProperty(DocProperty.DM_DOC_PROP_NAME_LOCK_USER_ID, doc.LockUserId);
                item.AddProperty(DocProperty.DM_DOC_PROP_NAME_LOCK_USER_NAME, UserName(doc.LockUserId));
                item.AddProperty(DocProperty.DM_DOC_PROP_NAME_LOCK_COMPUTER, doc.LockComputer);
                item.AddProperty(DocProperty.DM_DOC_PROP_NAME_LOCK_PATH, doc.LockPath);
                item.AddProperty(DocProperty.DM_DOC_PROP_NAME_LOCK_DESC, doc.LockDescription);
                item.AddProperty(DocProperty.DM_DOC_PROP_NAME_LOCK_DATE, doc.LockDate);
            }
            return item;
        }

        /// <summary>
        /// The document with its versions, the documents it references and those that use it.
        /// </summary>
        DocItem ToDetail(Document doc)
        {
            DocItem item = ToItem(doc);
            item.VersionList = doc.Versions.Select(v =>
            {
                DocVersion dv = new DocVersion
                {
                    EntityId = v.Id.ToString(), ParentId = doc.Id.ToString(), DocName = doc.Name, Description = v.Description,
                    RevisionId = v.RevisionId.ToString(), RevisionNumber = v.RevisionNumber.ToString(),
                    CurrentRevision = v.RevisionId == doc.Current.RevisionId, State = (int)v.State, IterationId = v.Id.ToString(),
                    CurrentIteration = v == doc.Current, IterationNumber = v.IterationNumber.ToString(),
                };
                dv.AddProperty(DocProperty.DM_DOC_PROP_NAME_FILE_SIZE, v.Size);
                dv.AddProperty(DocProperty.DM_DOC_PROP_NAME_FILE_CRC, v.Crc);
                dv.AddProperty(DocProperty.DM_DOC_PROP_NAME_CREATE_DATE, v.Date);
                dv.AddProperty(DocProperty.DM_DOC_PROP_NAME_CREATE_USER_ID, v.UserId);
                dv.AddProperty(DocProperty.DM_DOC_PROP_NAME_CREATE_USER_NAME, UserName(v.UserId));
                return dv;
            }).ToList();
            item.ReferenceList = m_refs.Where(r => r.ParentId == doc.Id).Select(r => WithReference(ToItem(Doc(r.ChildId)), r)).ToList();
            item.WhereUsedList = m_refs.Where(r => r.ChildId == doc.Id).Select(r => WithReference(ToItem(Doc(r.ParentId)), r)).ToList();
            return item;
        }

        /// <summary>
        /// The document with the documents it references as its ReferenceList, down the tree.
        /// </summary>
        DocItem Tree(Document doc, HashSet<long> path)
        {
            DocItem item = ToItem(doc);
            path.Add(doc.Id);
            List<Reference> children = m_refs.Where(r => r.ParentId == doc.Id && !path.Contains(r.ChildId)).ToList();
            if (children.Count > 0)
                item.ReferenceList = children.Select(r => WithReference(Tree(Doc(r.ChildId), path), r)).ToList();
            path.Remove(doc.Id);
            return item;
        }

        static DocItem WithReference(DocItem item, Reference r)
        {
            item.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_ID, r.Id);
            item.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_TYPE, r.Type);
            item.AddProperty(DocProperty.DM_REF_PROP_NAME_BI_DIRECTIONAL, r.BiDirectional);
            return item;
        }

        List<Document> Flatten(Document doc, List<Document> list)
        {
            if (!list.Contains(doc))
            {
                list.Add(doc);
                foreach (Reference r in m_refs.Where(r => r.ParentId == doc.Id).ToList())
                    Flatten(Doc(r.ChildId), list);
            }
            return list;
        }

        JODMFolder ToJFolder(Folder folder)
        {
            return new JODMFolder
            {
                id = folder.Id.ToString(), text = folder.Name, folder = true, root = folder.ParentId == 0, path = PathOf(folder),
                children = m_folders.Where(f => f.ParentId == folder.Id).Select(ToJFolder).ToList(),
            };
        }

        DocFolder UpdateFolder(DocFolder sent)
        {
            long id = ConvertUtil.ToLong(sent.EntityId);
            Folder folder = id > 0 ? GetFolder(id) : null;
            long parentId = folder != null ? folder.ParentId : GetFolder(ConvertUtil.ToLong(sent.ParentId)).Id;
            if (!StringUtil.RealString(sent.FolderName))
                throw new ApiException("A folder needs a name.");
            if (m_folders.Any(f => f != folder && f.ParentId == parentId && StringUtil.StringEqual(f.Name, sent.FolderName, true)))
                throw new ApiException("A folder named " + sent.FolderName + " already exists there.");
            if (folder == null)
            {
                folder = new Folder { Id = NextId(), ParentId = parentId };
                m_folders.Add(folder);
            }
            folder.Name = sent.FolderName;
            folder.Description = sent.Description;
            return new DocFolder { EntityId = folder.Id.ToString(), ParentId = folder.ParentId.ToString(), FolderName = folder.Name, Description = folder.Description, FolderPath = PathOf(folder) };
        }

        /// <summary>
        /// The folders below the root, joined by '/'; the root's own path is empty.
        /// </summary>
        string PathOf(Folder folder)
        {
            return folder.ParentId == 0 ? "" : (PathOf(GetFolder(folder.ParentId)) + "/" + folder.Name).TrimStart('/');
        }

        /// <summary>
        /// The S3 vault when one is set, else type 1, no direct vault: the client sends and gets files
        /// through the API.
        /// </summary>
        CFileVault Vault()
        {
            return S3Vault ?? new CFileVault { VaultId = VAULT_ID, Name = "Server vault", VaultType = 1, Server = "127.0.0.1", Current = true };
        }

        static DocBlob Blob(IEnumerable<DocItem> items)
        {
            return new DocBlob { Documents = items.ToList() };
        }

        #endregion

        #region lookups

        static long Id(DocItem item)
        {
            return ConvertUtil.ToLong(item.EntityId);
        }

        static T First<T>(List<T> list, string what)
        {
            if (list == null || list.Count == 0)
                throw new ApiException("No " + what + " was sent.");
            return list[0];
        }

        static T Read<T>(byte[] body) where T : class
        {
            T obj = JsonConvert.DeserializeObject<T>(Encoding.UTF8.GetString(body).TrimStart('\uFEFF'));
            if (obj == null)
                throw new ApiException("The request has no body.");
            return obj;
        }

        long NextId()
        {
            return ++m_nextId;
        }

        Document Doc(long id)
        {
            Document doc = m_docs.FirstOrDefault(d => d.Id == id);
            if (doc == null)
                throw new ApiException("The document " + id + " does not exist.");
            return doc;
        }

        Folder GetFolder(long id)
        {
            Folder folder = m_folders.FirstOrDefault(f => f.Id == id);
            if (folder == null)
                throw new ApiException("The folder " + id + " does not exist.");
            return folder;
        }

        FileVersion Version(long id)
        {
            FileVersion v = m_docs.SelectMany(d => d.Versions).FirstOrDefault(x => x.Id == id);
            if (v == null)
                throw new ApiException("The file " + id + " does not exist.");
            return v;
        }

        string UserName(long id)
        {
            User user = m_users.FirstOrDefault(u => u.Id == id);
            return user != null ? user.Name : null;
        }

        #endregion

        static void Main(string[] args)
        {
            List<string> rest = args.ToList();
            int s3 = rest.IndexOf("--s3");
            string[] s3Args = s3 >= 0 ? (rest[s3 + 1] + ",,,,").Split(',') : null;
            if (s3 >= 0)
                rest.RemoveRange(s3, 2);
            PelvilinServer server = new PelvilinServer(rest.Count > 0 ? int.Parse(rest[0]) : 8031);
            if (s3Args != null)
                server.S3Vault = new CFileVault { VaultId = VAULT_ID, Name = "S3 vault", VaultType = 2, Server = s3Args[0], Region = s3Args[1], AccessKey = s3Args[2], SecretKey = s3Args[3], RootPath = s3Args[4], Current = true };
            server.Start();
            Console.WriteLine("Document server stand-in at " + server.Url + " (routes under " + server.Url + "webapi/; users admin, designer, viewer, each with its login as password" + (server.S3Vault != null ? "; files in the S3 bucket " + server.S3Vault.Server : "") + "; Ctrl+C stops)");
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
