/*
 * Drives the client's dialogs end to end against a local document server. The class fixture starts
 * the server once, keeps the client's settings in a temporary folder and points the server URL at
 * that server. Most tests log in and prepare documents through the web API. Drive then shows the
 * dialog modally while a timer performs scripted steps on its controls. Each test checks both the
 * dialog's outputs and the server's state afterwards. Login, options and the working list are
 * static client state shared between tests, so each test sets what it needs first.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows.Forms;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI;
using PELVILIN.Client.WinUI.Dialogs;
using PELVILIN.Client.WinUI.UserControls;
using VELVEVO.Common.Objects;
using Xunit;
using DocServer = PelvilinServer.PelvilinServer;

namespace PELVILIN.Client.WinUI.Tests
{
    /// <summary>
    /// The document server stand-in on a free port; the client's settings (%APPDATA%, which Mono
    /// takes from XDG_CONFIG_HOME) and working folders in a folder of their own.
    /// </summary>
    public class ServerFixture : IDisposable
    {
        /// <summary>
        /// A fresh GUID names the folder, so separate runs never share settings or working folders.
        /// </summary>
        public readonly string Root = Path.Combine(Path.GetTempPath(), "pelvilin-ui-" + Guid.NewGuid().ToString("N"));
        public readonly DocServer Server = new DocServer();

        public ServerFixture()
        {
            // This must come before any option is read or written, since it decides where the
            // settings live; the URL update below relies on it.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, "appdata"));
            Server.Start();
            OptionUtil.UpdateOption(ICOptions.OPTION_NAME_SERVER_URL, Server.Url);
        }

        public void Dispose()
        {
            Server.Stop();
            // A recursive Directory.Delete fails on read-only files, so every file's attributes
            // are reset first.
            foreach (string file in Directory.GetFiles(Root, "*", SearchOption.AllDirectories))
                File.SetAttributes(file, FileAttributes.Normal);
            Directory.Delete(Root, true);
        }
    }

    public class DialogTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture m_fixture;
        /// <summary>
        /// These are the texts of the message boxes Drive closed, in order. xUnit creates a new
        /// test class instance per test, so each test starts with an empty list.
        /// </summary>
        readonly List<string> m_messages = new List<string>();

        public DialogTests(ServerFixture fixture)
        {
            m_fixture = fixture;
        }

        [Fact]
        public void TheLoginDialogLogsInAtTheServerItIsGivenAndKeepsIt()
        {
            // Storing a different URL first means the final asserts prove that the URL typed into
            // txtURL was both used for the login and saved as the option.
            ICServerInfo.LoginUser = null;
            OptionUtil.UpdateOption(ICOptions.OPTION_NAME_SERVER_URL, "http://127.0.0.1:9/");
            LoginDialog dlg = new LoginDialog();
            // Step one fills every field with a wrong password and presses OK. Step two waits
            // until Drive has closed the failure message. Step three retries with the right
            // password.
            DialogResult result = Drive(dlg,
                () => Type(dlg, "txtURL", m_fixture.Server.Url) && Type(dlg, "txtLogin", "designer") && Type(dlg, "txtPassword", "wrong") && Press(dlg, "btnOK"),
                () => m_messages.Count == 1,
                () => Type(dlg, "txtPassword", "designer") && Press(dlg, "btnOK"));

            Assert.StartsWith("Login has failed!", m_messages[0]);
            Assert.Equal(DialogResult.OK, result);
            Assert.Equal("designer", ICServerInfo.LoginUser.Login);
            Assert.True(ICServerInfo.CanEdit);
            Assert.Equal(m_fixture.Server.Url, ICServerInfo.ServerURL);
            Assert.Equal(m_fixture.Server.Url, OptionUtil.GetOptionByName(ICOptions.OPTION_NAME_SERVER_URL));
        }

        [Fact]
        public void TheCheckInDialogsChoicesReachThePackage()
        {
            Login();
            ICDocument kept = CheckInNew("kept.ics"), edited = CheckInNew("edited.ics");
            ICPackage pack = new ICPackage();
            pack.Add(kept);
            pack.Add(edited);
            pack.SetGetFile(false);
            kept.OpTarget = edited.OpTarget = true;
            // From here on, the package the server returned replaces the one sent; the dialog and
            // the later asserts use its documents.
            ProcessResult pr = Wait(() => WebAPIUtil.CheckOutAsync(pack));
            Assert.True(pr.Good, pr.Message);
            pack = (ICPackage)pr.ProcessObject;
            Assert.True(DocumentUtil.UpdateDocumentList(pack.DocumentList, true));
            // Only edited.ics changes on disk after the check-out, while kept.ics keeps the
            // content it was checked in with.
            File.WriteAllText(DocumentUtil.GetFilePath("edited.ics"), "edited");
            // as the add-in composes the check-in: the local files' size and CRC
            foreach (ICDocument doc in pack.DocumentList.List)
                Assert.True(LocalFileUtil.GetFileProperties(doc).Good);

            CheckInDialog dlg = new CheckInDialog { Package = pack };
            DialogGrid grid = null;
            // Step one waits for both rows. Step two unticks column 6 for edited.ics and writes a
            // description into column 7 for kept.ics. Step three ticks chkDeleteLocal. Step four
            // presses OK only once one message box has been closed.
            DialogResult result = Drive(dlg,
                () => (grid = new DialogGrid(dlg)).Rows.Count == 2,
                () => grid.Set("edited.ics", 6, false) && grid.Set("kept.ics", 7, "same as before"),
                () => Check(dlg, "chkDeleteLocal"),
                () => m_messages.Count == 1 && Press(dlg, "btnOK"));

            Assert.Equal(DialogResult.OK, result);
            Assert.True(pack.DeleteLocalFiles);
            ICDocument keptDoc = pack.DocumentList.GetItemById(kept.Id, false), editedDoc = pack.DocumentList.GetItemById(edited.Id, false);
            Assert.True(keptDoc.OpTarget && keptDoc.Undo);
            Assert.Equal("same as before", keptDoc.OpDescription);
            Assert.Equal(Environment.MachineName, keptDoc.LockComputer);
            Assert.Equal(OptionUtil.GetWorkingFolder(), keptDoc.LocalPath);
            Assert.False(editedDoc.OpTarget || editedDoc.Undo);

            // as the add-in posts it: only the ticked document leaves its check-out, without a new version
            pr = Wait(() => WebAPIUtil.CheckInAsync(pack));
            Assert.True(pr.Good, pr.Message);
            // A LockUserId of 0 shows kept.ics is released, while edited.ics is still held by the
            // login user.
            Assert.Equal(0, Detail(kept.Id).LockUserId);
            Assert.Single(Detail(kept.Id).VersionList.List);
            Assert.Equal(ICServerInfo.LoginUserId, Detail(edited.Id).LockUserId);
        }

        [Fact]
        public void ALinkMadeInTheDocumentControlShowsAfterItsDialog()
        {
            Login();
            ICDocument assembly = CheckInNew("frame.ics"), part = CheckInNew("strut.ics");
            // Root folder id 1 is the folder CheckInNew puts new documents in (ParentId 1).
            DocumentControl control = new DocumentControl { Document = Detail(assembly.Id), RootFolder = new ICFolder { Id = 1, Name = "Vault" }, Dock = DockStyle.Fill };
            Form host = new Form { ClientSize = new System.Drawing.Size(720, 480) };
            host.Controls.Add(control);
            // The tree's nodes are read directly, so a step can wait for them to change.
            TreeView links = Find<ReferenceTreeControl>(host, "utReferences").ReferenceTree;
            ReferenceDialog refDlg = null;
            DataGridView contents = null;
            // ReferenceDialog is looked up through Application.OpenForms because Press opened it,
            // not the test. The grid must list 4 rows before strut.ics is picked, and the last
            // step waits until the dialog has hidden and the link node has appeared.
            Drive(host,
                () => { control.SetData(); Find<TabControl>(host, "tabDocProperties").SelectedIndex = 1; return links.Nodes.Count == 0; },
                () => Press(host, "btnAddLink"),
                () => (refDlg = Application.OpenForms.OfType<ReferenceDialog>().FirstOrDefault()) != null,
                () => (contents = Find<DataGridView>(refDlg, "gridContents")).Rows.Count == 4,
                () => Select(contents, "strut.ics") && Press(refDlg, "btnPick"),
                () => Find<TextBox>(refDlg, "txtChild").Text == "strut.ics" && Press(refDlg, "btnSave"),
                () => !refDlg.Visible && links.Nodes.Count == 1 && Close(host));

            Assert.Equal("strut.ics version 1", links.Nodes[0].Text);
            Assert.Equal(part.Id, control.Document.ReferenceList.FirstDocument.Id);
            // The server's stored references confirm the link was saved, not only shown.
            ICPackage refs = (ICPackage)Wait(() => WebAPIUtil.GetDocumentReferencesAsync(assembly.Id)).ProcessObject;
            Assert.Equal(part.Id, refs.ReferenceList.List.Single().Child.Id);
        }

        [Fact]
        public void AFolderAddedInTheFolderTreeDialogIsTheOnePicked()
        {
            Login();
            FolderTreeDialog dlg = new FolderTreeDialog { ForEdit = true };
            FolderTreeControl tree = Find<FolderTreeControl>(dlg, "uctrFolderTree");
            FolderDialog folderDlg = null;
            DialogResult result = Drive(dlg,
                () => (tree.Tree.SelectedNode = tree.GetTreeNode(2)) != null,
                () => Find<Button>(dlg, "btnAdd").Enabled && Press(dlg, "btnAdd"),
                () => (folderDlg = Application.OpenForms.OfType<FolderDialog>().FirstOrDefault()) != null,
                () => Type(folderDlg, "txtName", "Brackets") && Press(folderDlg, "btnOK"),
                () => tree.SelectedFolder?.Name == "Brackets" && Press(dlg, "btnOK"));

            Assert.Equal(DialogResult.OK, result);
            Assert.Equal("Brackets", dlg.SelectedFolder.Name);
            Assert.Equal(2, dlg.SelectedFolder.ParentId);
            ICFolderList folders = (ICFolderList)Wait(() => WebAPIUtil.GetFolderTreeAsync(true)).ProcessObject;
            // The server tree has a single top folder; the new folder must be the only child of
            // folder 2 beneath it.
            ICFolder parts = folders.List.Single().Children.List.Single(f => f.Id == 2);
            Assert.Equal(dlg.SelectedFolderId, parts.Children.List.Single().Id);
        }

        [Fact]
        public void RefreshingTheWorkingListDropsADocumentTheServerNoLongerHas()
        {
            Login();
            ICDocument kept = CheckInNew("listed.ics");
            // gone.ics exists locally, but its entry's id is offset from the real one, so the
            // local file check does not remove it.
            File.WriteAllText(DocumentUtil.GetFilePath("gone.ics"), "gone");
            DocumentUtil.DocumentList.Clear();
            DocumentUtil.DocumentList.Add(DocumentUtil.CreateSimpleDoc(kept));
            DocumentUtil.DocumentList.Add(new ICSimpleDoc { DocId = kept.Id + 1000, DocName = "gone.ics" });
            // The list is saved so the dialog's Load, which reloads it, sees these two entries.
            Assert.True(DocumentUtil.SaveList());

            SimpleDocumentListDialog dlg = new SimpleDocumentListDialog();
            DataGridView grid = null;
            object shown = null;
            // Step one keeps the bound DataSource, so step two can tell that Refresh has rebound
            // the grid before closing it.
            Drive(dlg,
                () => (grid = Find<DataGridView>(dlg, "m_grid")).Rows.Count == 2 && (shown = grid.DataSource) != null && Press(dlg, "btnRefresh"),
                () => grid.DataSource != shown && Close(dlg));

            Assert.Equal(new[] { "listed.ics" }, grid.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[1].Value));
            // Reloading checks that the stored list lost the entry, not only the grid.
            Assert.True(DocumentUtil.LoadList());
            Assert.Equal(new[] { kept.Id }, DocumentUtil.DocumentList.List.Select(d => d.DocId));
        }

        #region helpers

        /// <summary>
        /// Shows the form modally and, every 200 ms, closes any message box (keeping its text) and
        /// tries the next step until it answers true; a form still open long after the last step
        /// is closed, and the test then fails on what did not happen.
        /// </summary>
        DialogResult Drive(Form form, params Func<bool>[] steps)
        {
            // next is the index of the step being tried. 150 ticks at 200 ms give the form about
            // 30 s before it is closed.
            int next = 0, ticks = 0;
            Exception error = null;
            // A Windows Forms timer ticks on the UI thread, so steps may touch controls. It also
            // ticks inside the nested modal loops of dialogs and message boxes that a step opens.
            Timer timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                // ToList copies the matches because Close changes OpenForms during the loop. The
                // type and field names belong to Mono's message box; elsewhere nothing matches and
                // no text is kept.
                foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
                {
                    m_messages.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(box));
                    box.Close();
                }
                try
                {
                    // A step that answers false is retried on the next tick; after the last step,
                    // the tick runs no more steps.
                    if (next < steps.Length && steps[next]())
                        next++;
                }
                catch (Exception ex)
                {
                    error = ex;
                    // With ticks at 150, the ++ below makes 151, so the form closes on this same
                    // tick.
                    ticks = 150;
                }
                // The Visible check keeps Close from being called again on a form that is already
                // gone.
                if (++ticks > 150 && form.Visible)
                    form.Close();
            };
            timer.Start();
            DialogResult result = form.ShowDialog();
            timer.Stop();
            // An exception is reported in place of the step count, with the index of the step that
            // threw.
            if (error != null)
                throw new Exception("Step " + next + " failed", error);
            // A timeout shows up here as fewer completed steps than given.
            Assert.Equal(steps.Length, next);
            return result;
        }

        static T Find<T>(Control parent, string name) where T : Control
        {
            // The search covers all descendants; Single fails unless exactly one control has the
            // name.
            return (T)parent.Controls.Find(name, true).Single();
        }

        static bool Type(Form form, string box, string text)
        {
            Find<TextBox>(form, box).Text = text;
            return true;
        }

        static bool Check(Form form, string box)
        {
            CheckBox b = Find<CheckBox>(form, box);
            form.BeginInvoke((Action)(() => b.Checked = true));
            return true;
        }

        // Clicked (and checked, above) after this tick, so that a message box it opens does not
        // hold the timer.
        static bool Press(Form form, string button)
        {
            Button b = Find<Button>(form, button);
            form.BeginInvoke((Action)b.PerformClick);
            return true;
        }

        static bool Close(Form form)
        {
            // The close is queued like Press, so the current tick finishes before ShowDialog
            // returns.
            form.BeginInvoke((Action)form.Close);
            return true;
        }

        static bool Select(DataGridView grid, string name)
        {
            grid.ClearSelection();
            // Column 1 holds the document name, and exactly one row must match.
            grid.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells[1].Value == name).Selected = true;
            return true;
        }

        /// <summary>The rows of a dialog's document grid, found by the name in column 1.</summary>
        class DialogGrid
        {
            readonly DataGridView m_grid;
            public DialogGrid(Form form) { m_grid = Find<DataGridView>(form, "m_docGrid"); }
            public DataGridViewRowCollection Rows { get { return m_grid.Rows; } }
            public bool Set(string name, int column, object value)
            {
                // Names are compared after Trim, so padding in a cell does not stop the match.
                Rows.Cast<DataGridViewRow>().Single(r => ((string)r.Cells[1].Value).Trim() == name).Cells[column].Value = value;
                return true;
            }
        }

        // Run on the thread pool, away from the test's and the dialogs' synchronization contexts.
        static T Wait<T>(Func<Task<T>> start)
        {
            // Blocking on Result here does not deadlock, since the task's continuations never need
            // the waiting thread.
            return Task.Run(start).Result;
        }

        /// <summary>Logged in as designer, with a new working folder.</summary>
        void Login()
        {
            // A fresh working folder per test keeps one test's files and working list away from
            // another's.
            OptionUtil.SetWorkingFolder(Directory.CreateDirectory(Path.Combine(m_fixture.Root, Guid.NewGuid().ToString("N"))).FullName);
            // The login is static and outlives a test, so it is repeated only when someone else or
            // no one is logged in.
            if (ICServerInfo.LoginUser == null || ICServerInfo.LoginUser.Login != "designer")
                Assert.True(Wait(() => WebAPIUtil.LoginAsync("designer", "designer")).Good);
        }

        static ICDocument Detail(long id)
        {
            return (ICDocument)Wait(() => WebAPIUtil.GetDocumentDetailAsync(id)).ProcessObject;
        }

        /// <summary>
        /// A new document in the root folder from the working folder, its file sent after the
        /// server gave it a file id, as the add-in's check-in does.
        /// </summary>
        static ICDocument CheckInNew(string name)
        {
            // Each file's content is its own name, giving every document a distinct, non-empty
            // file.
            File.WriteAllText(DocumentUtil.GetFilePath(name), name);
            ICDocument doc = new ICDocument { Name = name, ParentId = 1, OpTarget = true };
            Assert.True(LocalFileUtil.GetFileProperties(doc).Good);
            ICPackage pack = new ICPackage();
            pack.Add(doc);
            ProcessResult pr = Wait(() => WebAPIUtil.CheckInAsync(pack));
            Assert.True(pr.Good, pr.Message);
            // The upload works from the document the server returned, not from the one sent.
            doc = ((ICPackage)pr.ProcessObject).FirstDocument;
            Assert.True(LocalFileUtil.GetFileContent(doc).Good);
            Assert.True(Wait(() => CloudFileUtil.UploadFileAsync(doc)).Good);
            return doc;
        }

        #endregion
    }
}
