/*
 * Runs the client utilities end to end against an in-process document server. ServerFixture starts
 * one server for the whole class, points the settings folder at a temporary directory and saves
 * the server's URL as an option, and each test logs in through Login before doing anything else.
 * Login state, options and the working folder are all static, shared between tests, so tests log
 * out first and switch to a fresh folder from NewFolder. The tests cover session expiry, a
 * check-in followed by a check-out, locking by another user, release, and options persistence.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Common.DM.Objects;
using VELVEVO.Common.Objects;
using Xunit;
using DocServer = PelvilinServer.PelvilinServer;

namespace PELVILIN.Client.Common.Tests
{
    /// <summary>
    /// The document server stand-in on a free port, and the client's settings (%APPDATA%, which
    /// Mono takes from XDG_CONFIG_HOME) in a folder of its own whose option "URL" points at it.
    /// </summary>
    public class ServerFixture : IDisposable
    {
        /// <summary>
        /// Every settings file and working folder goes under this unique root. The "N" format gives
        /// 32 hex digits with no hyphens, so Dispose can delete everything in one call.
        /// </summary>
        public readonly string Root = Path.Combine(Path.GetTempPath(), "pelvilin-" + Guid.NewGuid().ToString("N"));
        readonly DocServer m_server = new DocServer();

        public ServerFixture()
        {
            // This has to happen before the first option is written, so the options file lands
            // under Root, as OptionsComeBackFromTheirFile checks.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, "appdata"));
            m_server.Start();
            // The URL is read only after Start, because that is when the server has its port.
            OptionUtil.UpdateOption(ICOptions.OPTION_NAME_SERVER_URL, m_server.Url);
        }

        public void Dispose()
        {
            m_server.Stop();
            // AReleasedDocumentCannotBeCheckedOut leaves a read-only file behind, and a recursive
            // Directory.Delete fails on read-only files on Windows.
            foreach (string file in Directory.GetFiles(Root, "*", SearchOption.AllDirectories))
                File.SetAttributes(file, FileAttributes.Normal);
            Directory.Delete(Root, true);
        }
    }

    /// <summary>
    /// xUnit runs the tests of one class one after another, which the shared static login and
    /// option state depends on.
    /// </summary>
    public class ClientTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture m_fixture;

        public ClientTests(ServerFixture fixture)
        {
            m_fixture = fixture;
        }

        [Fact]
        public async Task LogsInAtTheServerOfTheOptionsAndOutWhenTheSessionIsGone()
        {
            await Login("designer");
            Assert.True(ICServerInfo.CanEdit);
            ProcessResult pr = await WebAPIUtil.GetFolderTreeAsync(true);
            Assert.True(pr.Good, pr.Message);
            ICFolder root = ((ICFolderList)pr.ProcessObject).List.Single();
            // Assert.Equal on sequences also checks order: a single root folder whose children are
            // Parts, then Assemblies.
            Assert.Equal(new[] { "Parts", "Assemblies" }, root.Children.List.Select(f => f.Name));

            // Overwriting the token makes the session unknown to the server; the client must
            // report missing credentials and clear LoginUser.
            ICServerInfo.LoginUser.Token = "ended";
            pr = await WebAPIUtil.GetFolderTreeAsync(true);
            Assert.Equal(WebAPIBase.MSG_NO_USER_CREDENTIAL_ERROR, pr.Message);
            Assert.Null(ICServerInfo.LoginUser);
        }

        [Fact]
        public async Task ACheckedInFileIsCheckedOutIntoAFreshWorkingFolderByteForByte()
        {
            await Login("designer");
            // The i * 7 cast wraps modulo 256, for example i = 37 gives 259, which becomes 3, so
            // the content covers many byte values rather than a single repeated one.
            byte[] data = Enumerable.Range(0, 5000).Select(i => (byte)(i * 7)).ToArray();
            ICDocument doc = await CheckInNew("bracket.ics", data);

            // The working folder is empty, so the checked-out document starts with no local file.
            OptionUtil.SetWorkingFolder(NewFolder());
            ProcessResult pr = await WebAPIUtil.GetDocumentReferencesAsync(doc.Id);
            ICPackage pack = (ICPackage)pr.ProcessObject;
            pack.DocumentList = ICObjectUtil.ConvertToFlatList(pack.DocumentList);
            pack.FirstDocument.OpTarget = pack.FirstDocument.GetFile = true;
            pack.FileAction = false;
            pr = await WebAPIUtil.CheckOutAsync(pack);
            Assert.True(pr.Good, pr.Message);
            ICPackage outPack = (ICPackage)pr.ProcessObject;
            ICDocument outDoc = outPack.FirstDocument;
            // Before the download, the document asks for its file and the local properties report
            // it missing.
            Assert.True(outDoc.GetFile && DocumentUtil.NeedGetFileFromServer(outDoc));
            Assert.Contains(DocumentUtil.GetFilePath("bracket.ics") + " does not exist", LocalFileUtil.GetFileProperties(outDoc).Message);
            pr = await CloudFileUtil.GetDocumentFileRawContentAsync(outDoc.Id);
            Assert.True(pr.Good, pr.Message);
            // The raw bytes are put on the document, written to disk by Save, and then recorded by
            // UpdateDocumentList; only after that does the state read CheckedOutByMe.
            outDoc.Version.File.FileContent = ((DocRawFile)pr.ProcessObject).FileContent;
            Assert.True(LocalFileUtil.Save(outPack.DocumentList, true).Good);
            Assert.True(DocumentUtil.UpdateDocumentList(outPack.DocumentList));

            Assert.Equal(data, File.ReadAllBytes(DocumentUtil.GetFilePath("bracket.ics")));
            Assert.False(DocumentUtil.NeedGetFileFromServer(outDoc));
            Assert.Equal(CheckOutState.CheckedOutByMe, DocumentUtil.GetCheckOutState("bracket.ics"));
        }

        [Fact]
        public async Task ACheckedOutDocumentIsLockedToItsUserUntilUndone()
        {
            await Login("designer");
            OptionUtil.SetWorkingFolder(NewFolder());
            string path = DocumentUtil.GetFilePath("Parts", "lever.ics");
            // The file sits in a Parts subfolder, which must exist before it is written.
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            File.WriteAllText(path, "lever");
            // the sync stack, as the draft host's check-in and check-out run it
            ICDocument doc = new ICDocument { Name = "lever.ics", ParentId = 2, OpTarget = true };
            // The synchronous path: check in, read the local content, upload it, then check out as
            // the same user.
            ProcessResult pr = WebRequestUtil.CheckInDocument(Package(doc));
            Assert.True(pr.Good, pr.Message);
            doc = ((ICPackage)pr.ProcessObject).FirstDocument;
            Assert.True(LocalFileUtil.GetFileContent(doc).Good);
            Assert.True(CloudFileUtil.UploadFile(doc).Good);
            Assert.True(WebRequestUtil.CheckOutDocument(Package(doc)).Good);

            await Login("admin");
            pr = await WebAPIUtil.CheckOutAsync(Package(doc));
            // The second user's check-out is refused with a message naming the lock holder, and
            // the refusal does not end that user's session.
            Assert.False(pr.Good);
            Assert.Contains("checked out by Dana Designer", pr.Message);
            Assert.NotNull(ICServerInfo.LoginUser);

            await Login("designer");
            pr = await WebAPIUtil.UndoCheckOutAsync(Package(doc));
            Assert.True(pr.Good, pr.Message);
            // After the undo, LockUserId is 0, so the admin's check-out that follows succeeds.
            Assert.Equal(0, ((ICPackage)pr.ProcessObject).FirstDocument.LockUserId);
            await Login("admin");
            Assert.True((await WebAPIUtil.CheckOutAsync(Package(doc))).Good);
        }

        [Fact]
        public async Task AReleasedDocumentCannotBeCheckedOut()
        {
            await Login("designer");
            ICDocument doc = await CheckInNew("plate.ics", new byte[] { 1, 2, 3 });
            doc.OpTarget = true;
            ProcessResult pr = await WebAPIUtil.ReleaseAsync(Package(doc));
            Assert.True(pr.Good, pr.Message);
            Assert.True(DocumentUtil.UpdateDocumentList(((ICPackage)pr.ProcessObject).DocumentList));
            // Once released and recorded, the document no longer counts as checked out at all.
            Assert.Equal(CheckOutState.NotInDoc, DocumentUtil.GetCheckOutState("plate.ics"));
            // The read-only file this leaves behind is why the fixture's Dispose resets
            // attributes.
            Assert.True(DocumentUtil.SetFileReadOnly(DocumentUtil.GetDocByName("plate.ics")));
            Assert.True(File.GetAttributes(DocumentUtil.GetFilePath("plate.ics")).HasFlag(FileAttributes.ReadOnly));
            pr = await WebAPIUtil.CheckOutAsync(Package(doc));
            Assert.Contains("released", pr.Message);
        }

        [Fact]
        public void OptionsComeBackFromTheirFile()
        {
            Assert.True(OptionUtil.UpdateOption(ICOptions.OPTION_NAME_LOGIN, "designer"));
            Assert.True(OptionUtil.SaveLastOpenFolderId(42));
            // Dropping the cached options forces the reads below to load them from the file.
            ICServerInfo.Options = null;

            Assert.Equal("designer", OptionUtil.GetOptionByName(ICOptions.OPTION_NAME_LOGIN));
            Assert.Equal(42, OptionUtil.GetLastOpenFolderId());
            // The last-folder option is stored, but not as an active option.
            Assert.False(OptionUtil.Options.GetOptionObject(ICOptions.OPTION_NAME_LAST_FOLDER_ID).Active);
            Assert.False(OptionUtil.GetVaultDirectOption());
            Assert.True(File.Exists(Path.Combine(m_fixture.Root, "appdata", ICServerInfo.APPDATA_FOLDER_NAME, ICServerInfo.OPTION_FILE_NAME)));
        }

        static async Task Login(string login)
        {
            // A session left over from another test is ended first.
            if (ICServerInfo.LoginUser != null)
                await WebAPIUtil.LogoutAsync();
            // Each test user's password is the same as its login.
            ProcessResult pr = await WebAPIUtil.LoginAsync(login, login);
            Assert.True(pr.Good, pr.Message);
        }

        /// <summary>
        /// A new document checked in to the root folder from a new working folder, its file sent
        /// after the server gave it a file id, as the add-in's check-in does.
        /// </summary>
        async Task<ICDocument> CheckInNew(string name, byte[] data)
        {
            OptionUtil.SetWorkingFolder(NewFolder());
            File.WriteAllBytes(DocumentUtil.GetFilePath(name), data);
            ICDocument doc = new ICDocument { Name = name, ParentId = 1, OpTarget = true };
            // The lock flag and CRC are read from the file before the check-in is sent.
            Assert.True(LocalFileUtil.GetFileProperties(doc).Good);
            ProcessResult pr = await WebAPIUtil.CheckInAsync(Package(doc));
            Assert.True(pr.Good, pr.Message);
            doc = ((ICPackage)pr.ProcessObject).FirstDocument;
            // The server must have given a file id and asked for the file; only then is the
            // content read and uploaded.
            Assert.True(doc.GetFile && doc.Version.File.FileId > 0);
            Assert.True(LocalFileUtil.GetFileContent(doc).Good);
            pr = await CloudFileUtil.UploadFileAsync(doc);
            Assert.True(pr.Good, pr.Message);
            return doc;
        }

        static ICPackage Package(ICDocument doc)
        {
            // The package holds one document, so its FirstDocument is doc.
            ICPackage pack = new ICPackage();
            pack.Add(doc);
            return pack;
        }

        string NewFolder()
        {
            // CreateDirectory returns the new folder, whose FullName is the absolute path.
            return Directory.CreateDirectory(Path.Combine(m_fixture.Root, Guid.NewGuid().ToString("N"))).FullName;
        }
    }
}
