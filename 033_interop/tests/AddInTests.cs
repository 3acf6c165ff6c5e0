using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using interop.ValvaVik;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI;
using PELVILIN.Client.WinUI.Dialogs;
using VELVEVO.Common.Objects;
using Xunit;
using DocServer = PelvilinServer.PelvilinServer;

namespace PELVILIN.Client.DALRAREL.Tests
{
    /// <summary>
    /// The add-in loaded by the host stand-in as the host loads it (InitSelf with the site), against
    /// the document server stand-in; settings (%APPDATA% = XDG_CONFIG_HOME) and the working folder
    /// in a folder of their own.
    /// </summary>
    public class AddInTests : IDisposable
    {
        readonly string m_root = Path.Combine(Path.GetTempPath(), "pelvilin-addin-" + Guid.NewGuid().ToString("N"));
        // One server for all: the client's web calls keep the first server address they used.
        static readonly DocServer s_server = new DocServer();
        static AddInTests() { s_server.Start(); }
        readonly List<string> m_messages = new List<string>();
        DialogResult m_answer = DialogResult.Cancel;   // to a message box
        readonly CadHost.Application m_app = new CadHost.Application();
        readonly IZAddinServer m_addin;
        readonly string m_work;
        ICReferenceList m_links;   // the links that Add's check-in dialog sent

        public AddInTests()
        {
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(m_root, "appdata"));
            m_work = Directory.CreateDirectory(Path.Combine(m_root, "work")).FullName;
            ICServerInfo.LoginUser = null;
            OptionUtil.UpdateOption(ICOptions.OPTION_NAME_SERVER_URL, s_server.Url);
            OptionUtil.UpdateOption(ICOptions.OPTION_NAME_WORKING_FOLDER, m_work);
            m_addin = (IZAddinServer)CadHost.Hosted.CreateObject("PELVILIN.Client.DALRAREL.CloudAddIn");
            m_addin.InitSelf(new CadHost.AddinSite(m_app));
            m_app.AddinServers.Add(m_addin);
        }

        public void Dispose()
        {
            m_addin.DeInitSelf();
            foreach (string file in Directory.GetFiles(m_root, "*", SearchOption.AllDirectories))
                File.SetAttributes(file, FileAttributes.Normal);
            Directory.Delete(m_root, true);
        }

        [Fact]
        public void TheCommandsLogInAddTheSceneToTheCloudAndCheckItOutAgain()
        {
            string path = Path.Combine(m_work, "bracket.ics");
            ((IZDoc)m_app.ActivePage).SaveAs(path);
            Assert.Equal(13, m_app.Commands.Count);
            Assert.True(Enabled("Login"));
            Assert.False(Enabled("Logout") || Enabled("Add"));

            LogIn();
            Assert.True(Enabled("Logout") && Enabled("Add") && Enabled("ShowDocs"));
            Assert.False(Enabled("Login") || Enabled("CheckOut"));

            path = AddActiveScene();
            ICSimpleDoc sDoc = DocumentUtil.GetDocByPath(path);
            Assert.Equal(CheckOutState.cosCheckedIn, DocumentUtil.GetCheckOutState(sDoc));
            ProcessResult file = Utils.ICDocumentUtil.GetFileRawContent(sDoc.DocId);
            Assert.True(file.Good, file.Message);
            Assert.Equal(File.ReadAllBytes(path), ((ICFile)file.ProcessObject).FileContent);

            // the checked-in scene opened again: the add-in offers its check-out
            Assert.True(Utils.DMSupportUtil.OpenFile(path));
            Assert.True(Enabled("CheckOut"));
            Assert.False(Enabled("Add") || Enabled("CheckIn"));
            CheckOut(() => Command("CheckOut").Click(), path);
            Assert.True(Enabled("CheckIn") && Enabled("UndoCheckOut"));
        }

        [Fact]
        public void CheckingInAnAddedSceneAfterAChangeUploadsItsNewVersion()
        {
            ((IZDoc)m_app.ActivePage).SaveAs(Path.Combine(m_work, "hinge.ics"));
            LogIn();
            string path = AddActiveScene();
            Assert.True(Utils.DMSupportUtil.OpenFile(path));
            CheckOut(() => Command("CheckOut").Click(), path);
            CheckInAChange(path);
            Assert.Empty(m_messages);
            ProcessResult file = Utils.ICDocumentUtil.GetFileRawContent(DocumentUtil.GetDocByPath(path).DocId);
            Assert.Equal(File.ReadAllBytes(path), ((ICFile)file.ProcessObject).FileContent);
            Assert.Contains("type 3", File.ReadAllText(path));
        }

        /// <summary>
        /// Add on a scene that links a part itself and through a sub-scene that links it too: the
        /// package the check-in dialog sends holds both scenes' links to the part.
        /// </summary>
        [Fact]
        public void AddingASceneChecksInTheLinksOfBothScenesThatLinkTheSamePart()
        {
            string pin = Path.Combine(m_work, "pin.ics"), hub = Path.Combine(m_work, "hub.ics");
            ((IZDoc)m_app.ActivePage).SaveAs(pin);
            m_app.ActivePage.Shape.Shapes().Add(3).ExternalLink = pin;
            ((IZDoc)m_app.ActivePage).SaveAs(hub);
            m_app.ActivePage.Shape.Shapes().Add(3).ExternalLink = hub;
            ((IZDoc)m_app.ActivePage).SaveAs(Path.Combine(m_work, "wheel.ics"));
            LogIn();
            AddActiveScene();
            Assert.Equal(new[] { "hub.ics", "wheel.ics" }, m_links.List.Where(r => r.Child.Name == "pin.ics").Select(r => r.Parent.Name).OrderBy(n => n));
        }

        /// <summary>
        /// Synergy Documents (ShowDocs) on a scene checked in twice: at the window's opening size the
        /// detail's version list shows both versions with its Get button, and Get on version 1.1
        /// (confirmed) writes that version's file to the working folder.
        /// </summary>
        [Fact]
        public void GetOnTheFirstVersionInTheDocumentsWindowWritesThatVersionsFile()
        {
            ((IZDoc)m_app.ActivePage).SaveAs(Path.Combine(m_work, "axle.ics"));
            LogIn();
            string path = AddActiveScene();
            byte[] first = File.ReadAllBytes(path);
            Assert.True(Utils.DMSupportUtil.OpenFile(path));
            CheckOut(() => Command("CheckOut").Click(), path);
            CheckInAChange(path);
            Assert.NotEqual(first, File.ReadAllBytes(path));
            string got = Path.Combine(m_work, "axle.ics");   // where Get writes a version
            File.Delete(got);

            UI.MainForm main = null;
            DataGridView versions = null;
            m_answer = DialogResult.Yes;
            Run(() => Command("ShowDocs").Click(),
                () => (main = Application.OpenForms.OfType<UI.MainForm>().FirstOrDefault()) != null && SelectFolder(main, 2),
                () => ((DocumentListControl)main.Controls.Find("ucDocumentList", true).Single()).SelectRow(DocumentUtil.GetDocByPath(path).DocId),
                () => (versions = (DataGridView)main.Controls.Find("utVersionList", true).Single().Controls.Find("m_grid", true).Single()).Rows.Count == 2,
                () =>
                {
                    Assert.True(Shows(versions) && Shows(main.Controls.Find("btnGetVersion", true).Single()), "the version list or its Get button is hidden");
                    versions.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells[1].Value == "1.1").Selected = true;
                    return Press(main, "btnGetVersion");
                },
                () => File.Exists(got) && File.ReadAllBytes(got).SequenceEqual(first),
                () => { main.BeginInvoke((Action)main.Close); return true; });
            Assert.Single(m_messages);
        }

        /// <summary>
        /// Insert: a cloud part linked under the selected assembly of a new scene; the tree shows
        /// its status icon; selecting one of its features (the document's selection event, as the
        /// addin start's select: step) offers its check-out, and Yes checks it out.
        /// </summary>
        [Fact]
        public void InsertLinksACloudPartUnderTheSelectedAssemblyAndSelectingItOffersTheCheckOut()
        {
            m_app.ActivePage.Shape.Shapes().Add(3).Shapes().Add(5).Name = "Extrude";
            ((IZDoc)m_app.ActivePage).SaveAs(Path.Combine(m_work, "plate.ics"));
            LogIn();
            string path = AddActiveScene();

            CadHost.Page scene = m_app.Pages.Add();
            CadHost.Shape assembly = scene.Shape.Shapes().Add(1);
            assembly.Name = "Frame";
            scene.SelectItem(assembly);
            Insert(path, assembly, false);
            Assert.Empty(m_messages);
            CadHost.Shape part = assembly.Shapes()[1];
            Assert.Equal(path, ((IZPart)part.Element).GetExternallyLinkedInfo(out bool linked));
            Assert.True(linked);
            Assert.Equal(new[] { part }, m_app.TreeIcons().Keys);

            // the addin start's step; the check-out is done when it returns, before the next step
            m_answer = DialogResult.Yes;
            CheckOutState state = CheckOutState.Unknown;
            CheckOut(() => { CadHost.UserSteps.Run(m_app, @"select:Frame\plate\Extrude"); state = DocumentUtil.GetCheckOutState(DocumentUtil.GetDocByPath(path)); }, path, 1);
            Assert.Equal(CheckOutState.cosCheckedInSameUser, state);
            Assert.Equal(new[] { part }, m_app.TreeIcons().Keys);
        }

        /// <summary>
        /// With the server's S3 vault (s3rver on a free port, reached through the SDK's endpoint
        /// variable) and the option Use Vault Direct: Add checks the scene in with its file put into
        /// the bucket; deleted here, Insert with Check out reads it back from there.
        /// </summary>
        [Fact]
        public void WithAnS3VaultAddPutsTheFileIntoTheBucketAndInsertChecksItOutFromThere()
        {
            string bucket = Directory.CreateDirectory(Path.Combine(m_root, "s3")).FullName;
            string root = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(root, "stubs", "S3rver", "start.js")))
                root = Path.GetDirectoryName(root.TrimEnd('/'));
            System.Diagnostics.Process s3 = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("node",
                "stubs/S3rver/start.js -s -d \"" + bucket + "\" -a 127.0.0.1 -p 0 --configure-bucket vault")
            { WorkingDirectory = root, UseShellExecute = false, RedirectStandardOutput = true });
            try
            {
                string line;
                while ((line = s3.StandardOutput.ReadLine()) != null && !line.StartsWith("S3rver listening on ")) { }
                Assert.True(line != null, "s3rver did not start (npm ci --prefix stubs/S3rver installs it)");
                Environment.SetEnvironmentVariable("AWS_ENDPOINT_URL_S3", "http://" + line.Substring(20));
                s_server.S3Vault = new PELVILIN.Common.DF.Objects.CFileVault { VaultId = 1, VaultType = 2, Server = "vault", Region = "us-east-1", AccessKey = "S3RVER", SecretKey = "S3RVER", RootPath = "files", Current = true };
                ICServerInfo.VaultInfo = null;
                OptionUtil.UpdateOption(ICOptions.OPTION_NAME_USE_VAULT_DIRECT, "Yes");
                ((IZDoc)m_app.ActivePage).SaveAs(Path.Combine(m_work, "flange.ics"));
                LogIn();
                string path = AddActiveScene();
                byte[] added = File.ReadAllBytes(path);
                Assert.Equal(added, File.ReadAllBytes(Directory.GetFiles(Path.Combine(bucket, "vault", "files"), "*._S3rver_object", SearchOption.AllDirectories).Single()));
                File.SetAttributes(path, FileAttributes.Normal);
                File.Delete(path);

                CadHost.Page scene = m_app.Pages.Add();
                CadHost.Shape assembly = scene.Shape.Shapes().Add(1);
                scene.SelectItem(assembly);
                Insert(path, assembly, true);
                Assert.Empty(m_messages);
                Assert.Equal(CheckOutState.cosCheckedInSameUser, DocumentUtil.GetCheckOutState(DocumentUtil.GetDocByPath(path)));
                Assert.Equal(added, File.ReadAllBytes(path));
            }
            finally
            {
                s_server.S3Vault = null;
                ICServerInfo.VaultInfo = null;
                Environment.SetEnvironmentVariable("AWS_ENDPOINT_URL_S3", null);
                s3.Kill();
            }
        }

        /// <summary>Show documents: the server's folder tree shows below the window's toolbar.</summary>
        [Fact]
        public void ShowDocsShowsTheFolderTreeBelowTheToolbar()
        {
            LogIn();
            UI.MainForm main = null;
            TreeView tree = null;
            bool belowToolbar = false;
            Run(() => Command("ShowDocs").Click(),
                () => (main = Application.OpenForms.OfType<UI.MainForm>().FirstOrDefault()) != null,
                () => (tree = main.Controls.Find("ucFolderTree", true).OfType<FolderTreeControl>().Single().Tree).Nodes.Count == 1,
                () =>
                {
                    belowToolbar = main.RectangleToClient(tree.RectangleToScreen(tree.ClientRectangle)).Top >= main.Controls.Find("TooBar", true).Single().Bottom;
                    main.BeginInvoke((Action)main.Close);
                    return true;
                });
            Assert.Equal("Vault", tree.Nodes[0].Text);
            Assert.True(belowToolbar);
        }

        [Fact]
        public void LogoutEndsTheSessionOnTheServer()
        {
            LogIn();
            PELVILIN.Common.DM.Objects.DocUser user = ICServerInfo.LoginUser;
            Run(() => Command("Logout").Click(), () => ICServerInfo.LoginUser == null);
            Assert.True(Enabled("Login"));
            Assert.False(Enabled("Logout") || Enabled("ShowDocs") || Enabled("Upload"));
            ICServerInfo.LoginUser = user;
            Assert.False(WebRequestUtil.GetUnUploadFiles().Good);
        }

        #region helpers

        /// <summary>Insert: the document of path chosen in the file dialog, the options (Check out
        /// ticked when checkOut) accepted, until it stands under the selected assembly.</summary>
        void Insert(string path, CadHost.Shape assembly, bool checkOut)
        {
            FileSelectionDialog files = null;
            UI.InsertOptionDialog options = null;
            Run(() => Command("Insert").Click(),
                () => (files = Application.OpenForms.OfType<FileSelectionDialog>().FirstOrDefault()) != null,
                () => SelectFolder(files, 2),
                () => ((DocumentListControl)files.Controls.Find("ucDocumentList", true).Single()).SelectRow(DocumentUtil.GetDocByPath(path).DocId) && Press(files, "btnOK"),
                () => (options = Application.OpenForms.OfType<UI.InsertOptionDialog>().FirstOrDefault()) != null,
                () => (!checkOut || (options.Controls.OfType<CheckBox>().Single(c => c.Text == "Check out").Checked = true)) && Press(options, null),
                () => assembly.Shapes().Count == 1);
        }

        void LogIn()
        {
            LoginDialog login = null;
            Run(() => Command("Login").Click(),
                () => (login = Application.OpenForms.OfType<LoginDialog>().FirstOrDefault()) != null,
                () => Type(login, "txtLogin", "designer") && Type(login, "txtPassword", "designer") && Press(login, "btnOK"),
                () => ICServerInfo.LoginUser != null);
        }

        /// <summary>The Add command on the active scene (saved in the working folder) into the
        /// folder Parts; the add-in closes it when done. Keeps the links the check-in dialog sends in
        /// m_links. Returns its path in the working folder.</summary>
        string AddActiveScene()
        {
            string path = Path.Combine(m_work, "Parts", Path.GetFileName(((IZDoc)m_app.ActivePage).Name));
            FolderTreeDialog folders = null;
            CheckInDialog checkIn = null;
            Run(() => Command("Add").Click(),
                () => (folders = Application.OpenForms.OfType<FolderTreeDialog>().FirstOrDefault()) != null,
                () => SelectFolder(folders, 2) && Press(folders, "btnOK"),
                () => (checkIn = Application.OpenForms.OfType<CheckInDialog>().FirstOrDefault()) != null,
                () =>
                {
                    m_links = checkIn.Package.ReferenceList;   // after OK the server's answer takes its place
                    return Press(checkIn, "btnOK");
                },
                () => DocumentUtil.GetDocByPath(path) != null && m_app.Pages.Count == 0);
            Assert.Empty(m_messages);
            return path;
        }

        /// <summary>The open scene of path (checked out) changed and saved, then checked in with
        /// the dialog's OK, until the document is checked in and the scene closed.</summary>
        void CheckInAChange(string path)
        {
            m_app.ActivePage.Shape.Shapes().Add(3);
            ((IZDoc)m_app.ActivePage).Save();
            CheckInDialog checkIn = null;
            Run(() => Command("CheckIn").Click(),
                () => (checkIn = Application.OpenForms.OfType<CheckInDialog>().FirstOrDefault()) != null,
                () => Press(checkIn, "btnOK"),
                () => DocumentUtil.GetCheckOutState(DocumentUtil.GetDocByPath(path)) == CheckOutState.cosCheckedIn && m_app.Pages.Count == 0);
        }

        /// <summary>The check-out dialog that the action opens, pressed OK, until the document is
        /// checked out to this user; the message boxes shown on the way are counted.</summary>
        void CheckOut(Action action, string path, int messages = 0)
        {
            CheckOutDialog checkOut = null;
            Run(action,
                () => (checkOut = Application.OpenForms.OfType<CheckOutDialog>().FirstOrDefault()) != null,
                () => Press(checkOut, "btnOK"),
                () => DocumentUtil.GetCheckOutState(DocumentUtil.GetDocByPath(path)) == CheckOutState.cosCheckedInSameUser);
            Assert.Equal(messages, m_messages.Count);
        }

        CadHost.Command Command(string name) => m_app.Commands.Single(c => c.Name == name);

        bool Enabled(string name)
        {
            CadHost.Command command = Command(name);
            command.Update();
            return command.Enabled;
        }

        /// <summary>
        /// Runs the action (a click that opens modal dialogs) with a timer that every 200 ms answers
        /// any message box with m_answer (keeping its text) and tries the next step until it answers
        /// true; then lets the background work finish until the last step holds (at most 30 s). A
        /// step that throws closes the open windows, so the action returns.
        /// </summary>
        void Run(Action action, params Func<bool>[] steps)
        {
            int next = 0;
            Exception error = null;
            Timer timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
                {
                    m_messages.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(box));
                    box.DialogResult = m_answer;
                }
                try
                {
                    if (error == null && next < steps.Length && steps[next]())
                        next++;
                }
                catch (Exception ex)
                {
                    error = ex;
                    foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
                        form.Close();
                }
            };
            timer.Start();
            action();
            DateTime end = DateTime.Now.AddSeconds(30);
            while (next < steps.Length && error == null && DateTime.Now < end)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
            timer.Stop();
            foreach (Form form in Application.OpenForms.Cast<Form>().Where(f => f.Visible).ToList())
                form.Close();
            if (error != null)
                throw new Exception("Step " + next + " failed", error);
            Assert.True(steps.Length == next, "Step " + next + " did not happen; messages: " + string.Join(" | ", m_messages));
        }

        static bool SelectFolder(Form dlg, long id)
        {
            FolderTreeControl tree = dlg.Controls.Find(dlg is FolderTreeDialog ? "uctrFolderTree" : "ucFolderTree", true).OfType<FolderTreeControl>().Single();
            TreeNode node = tree.GetTreeNode(id);
            if (node == null) return false;
            tree.Tree.SelectedNode = node;
            return tree.SelectedFolder != null;
        }

        /// <summary>Whether the whole control lies inside each of its parents, up to the window.</summary>
        static bool Shows(Control control)
        {
            Rectangle bounds = control.RectangleToScreen(control.ClientRectangle);
            for (Control parent = control.Parent; parent != null; parent = parent.Parent)
                if (!parent.RectangleToScreen(parent.ClientRectangle).Contains(bounds))
                    return false;
            return control.Visible;
        }

        static bool Type(Form form, string box, string text)
        {
            ((TextBox)form.Controls.Find(box, true).Single()).Text = text;
            return true;
        }

        // Clicked after this tick, so that a dialog it opens does not hold the timer.
        static bool Press(Form form, string button)
        {
            Button b = button == null ? (Button)form.AcceptButton : (Button)form.Controls.Find(button, true).Single();
            form.BeginInvoke((Action)b.PerformClick);
            return true;
        }

        #endregion
    }
}
