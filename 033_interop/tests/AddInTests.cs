using System;
using System.Collections.Generic;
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
        readonly DocServer m_server = new DocServer();
        readonly List<string> m_messages = new List<string>();
        readonly CadHost.Application m_app = new CadHost.Application();
        readonly IZAddinServer m_addin;
        readonly string m_work;

        public AddInTests()
        {
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(m_root, "appdata"));
            m_server.Start();
            m_work = Directory.CreateDirectory(Path.Combine(m_root, "work")).FullName;
            ICServerInfo.LoginUser = null;
            OptionUtil.UpdateOption(ICOptions.OPTION_NAME_SERVER_URL, m_server.Url);
            OptionUtil.UpdateOption(ICOptions.OPTION_NAME_WORKING_FOLDER, m_work);
            m_addin = (IZAddinServer)CadHost.Hosted.CreateObject("PELVILIN.Client.DALRAREL.CloudAddIn");
            m_addin.InitSelf(new CadHost.AddinSite(m_app));
        }

        public void Dispose()
        {
            m_addin.DeInitSelf();
            m_server.Stop();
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

            LoginDialog login = null;
            Run(() => Command("Login").Click(),
                () => (login = Application.OpenForms.OfType<LoginDialog>().FirstOrDefault()) != null,
                () => Type(login, "txtLogin", "designer") && Type(login, "txtPassword", "designer") && Press(login, "btnOK"),
                () => ICServerInfo.LoginUser != null);
            Assert.True(Enabled("Logout") && Enabled("Add") && Enabled("ShowDocs"));
            Assert.False(Enabled("Login") || Enabled("CheckOut"));

            FolderTreeDialog folders = null;
            CheckInDialog checkIn = null;
            Run(() => Command("Add").Click(),
                () => (folders = Application.OpenForms.OfType<FolderTreeDialog>().FirstOrDefault()) != null,
                () => SelectFolder(folders, 2) && Press(folders, "btnOK"),
                () => (checkIn = Application.OpenForms.OfType<CheckInDialog>().FirstOrDefault()) != null,
                () => Press(checkIn, "btnOK"),
                () => DocumentUtil.GetDocByPath(path = Path.Combine(m_work, "Parts", "bracket.ics")) != null && m_app.Pages.Count == 0);
            Assert.Empty(m_messages);
            ICSimpleDoc sDoc = DocumentUtil.GetDocByPath(path);
            Assert.Equal(CheckOutState.cosCheckedIn, DocumentUtil.GetCheckOutState(sDoc));
            ProcessResult file = Utils.ICDocumentUtil.GetFileRawContent(sDoc.DocId);
            Assert.True(file.Good, file.Message);
            Assert.Equal(File.ReadAllBytes(path), ((ICFile)file.ProcessObject).FileContent);

            // the checked-in scene opened again: the add-in offers its check-out
            Assert.True(Utils.DMSupportUtil.OpenFile(path));
            Assert.True(Enabled("CheckOut"));
            Assert.False(Enabled("Add") || Enabled("CheckIn"));
            CheckOutDialog checkOut = null;
            Run(() => Command("CheckOut").Click(),
                () => (checkOut = Application.OpenForms.OfType<CheckOutDialog>().FirstOrDefault()) != null,
                () => Press(checkOut, "btnOK"),
                () => DocumentUtil.GetCheckOutState(DocumentUtil.GetDocByPath(path)) == CheckOutState.cosCheckedInSameUser);
            Assert.Empty(m_messages);
            Assert.True(Enabled("CheckIn") && Enabled("UndoCheckOut"));
        }

        #region helpers

        CadHost.Command Command(string name) => m_app.Commands.Single(c => c.Name == name);

        bool Enabled(string name)
        {
            CadHost.Command command = Command(name);
            command.Update();
            return command.Enabled;
        }

        /// <summary>
        /// Runs the action (a click that opens modal dialogs) with a timer that every 200 ms closes
        /// any message box (keeping its text) and tries the next step until it answers true; then
        /// lets the background work finish until the last step holds (at most 30 s).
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
                    box.Close();
                }
                try
                {
                    if (error == null && next < steps.Length && steps[next]())
                        next++;
                }
                catch (Exception ex)
                {
                    error = ex;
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

        static bool SelectFolder(FolderTreeDialog dlg, long id)
        {
            FolderTreeControl tree = (FolderTreeControl)dlg.Controls.Find("uctrFolderTree", true).Single();
            TreeNode node = tree.GetTreeNode(id);
            if (node == null) return false;
            tree.Tree.SelectedNode = node;
            return tree.SelectedFolder != null;
        }

        static bool Type(Form form, string box, string text)
        {
            ((TextBox)form.Controls.Find(box, true).Single()).Text = text;
            return true;
        }

        // Clicked after this tick, so that a dialog it opens does not hold the timer.
        static bool Press(Form form, string button)
        {
            Button b = (Button)form.Controls.Find(button, true).Single();
            form.BeginInvoke((Action)b.PerformClick);
            return true;
        }

        #endregion
    }
}
