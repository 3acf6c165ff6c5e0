/*
 * Shows the working list in a read-only grid. Load reads the stored list before the first display.
 * Refresh runs the local sync, and then the server sync only while a user is logged in. Both paths
 * fill the shared DocumentUtil.DocumentList and then rebind the grid through ShowList.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Utils;
using System;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI
{
    /// <summary>
    /// The working list: the documents kept in the working folder (FileList.json) with their
    /// state, check-out and whether the login user may check them in. Refresh drops the entries
    /// whose file is gone and, when logged in, takes the states from the server.
    /// </summary>
    public partial class SimpleDocumentListDialog : Form
    {
        public SimpleDocumentListDialog()
        {
            InitializeComponent();
        }

        private void SimpleDocumentListDialog_Load(object sender, EventArgs e)
        {
            // The list is loaded before ShowList so the grid binds to the stored entries; the
            // boolean LoadList returns is ignored here.
            DocumentUtil.LoadList();
            ShowList();
        }

        /// <summary>
        /// As an async void handler, the awaited server sync resumes on the UI thread, so ShowList
        /// can touch the grid; an exception from either sync is not caught here.
        /// </summary>
        private async void BtnRefresh_Click(object sender, EventArgs e)
        {
            DocumentUtil.SyncLocalFiles();
            if (ICServerInfo.LoginUser != null)
            {
                await DocumentUtil.SyncServerFilesAsync();
            }
            ShowList();
        }

        private void BtnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void ShowList()
        {
            // Columns[0] must exist, so the table GetDataTable returns needs at least one column
            // even when the list is empty.
            m_grid.DataSource = DisplayUtil.GetDataTable(DocumentUtil.DocumentList);
            // Column 0 holds the document id.
            m_grid.Columns[0].Visible = false;
        }

        #region Windows Form Designer generated code

        private DataGridView m_grid;
        private Button btnRefresh;
        private Button btnClose;

        /// <summary>
        /// CancelButton lets Esc close the dialog, and the anchors keep the grid filling the form
        /// and the buttons at the bottom right.
        /// </summary>
        private void InitializeComponent()
        {
            this.m_grid = new DataGridView()
            {
                Name = "m_grid", Location = new System.Drawing.Point(12, 12), Size = new System.Drawing.Size(600, 260), TabIndex = 0,
                AllowUserToAddRows = false, AllowUserToDeleteRows = false, ReadOnly = true, RowHeadersVisible = false,
                AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            };
            this.m_grid.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.btnRefresh = new Button() { Name = "btnRefresh", Text = "Refresh", Location = new System.Drawing.Point(456, 282), Size = new System.Drawing.Size(75, 23), TabIndex = 1 };
            this.btnClose = new Button() { Name = "btnClose", Text = "Close", Location = new System.Drawing.Point(537, 282), Size = new System.Drawing.Size(75, 23), TabIndex = 2 };
            this.btnRefresh.Anchor = this.btnClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.btnRefresh.Click += new EventHandler(this.BtnRefresh_Click);
            this.btnClose.Click += new EventHandler(this.BtnClose_Click);

            this.CancelButton = this.btnClose;
            this.ClientSize = new System.Drawing.Size(624, 317);
            this.Controls.AddRange(new Control[] { m_grid, btnRefresh, btnClose });
            this.MinimizeBox = false;
            this.Name = "SimpleDocumentListDialog";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Working List";
            this.Load += new EventHandler(this.SimpleDocumentListDialog_Load);
        }

        #endregion
    }
}
