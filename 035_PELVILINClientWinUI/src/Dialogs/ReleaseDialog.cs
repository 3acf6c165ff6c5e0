/*
 * Lists the package's documents in a grid to confirm a release and collect a description for each.
 * Rows come from DisplayUtil.GetReleaseDataTable in the column order 0 Id, 1 Name, 2 Path, 3
 * Status, 4 Target, 5 description, 6 releasable flag, which the indexed code here relies on. OK
 * writes Target and the description back to the matching documents in Package.DocumentList. The
 * dialog closes only if every row is releasable and at least one row is targeted.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.WinUI.Utils;
using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using Global = VELVEVO.Common.Utils;

namespace PELVILIN.Client.WinUI.Dialogs
{
    public partial class ReleaseDialog : Form
    {
        /// <summary>
        /// Guards the red row coloring so it runs only on the first DataBindingComplete.
        /// </summary>
        private Boolean m_gridProcessed = false;

        public ReleaseDialog()
        {
            InitializeComponent();
        }

        public ICPackage Package { get; set; }

        private void ReleaseDialog_Load(object sender, EventArgs e)
        {
            // With no package or no documents the grid stays empty, and OK shows the no-document
            // message.
            if(this.Package != null && this.Package.HasDocument)
            {
                LoadDocument();
            }
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            if (GetData())
            {
                DialogResult = DialogResult.OK;
                Close();
            }
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void DocGrid_DataBindingComplete(object sender, DataGridViewBindingCompleteEventArgs e)
        {
            if (!m_gridProcessed)
            {
                foreach (DataGridViewRow row in this.m_docGrid.Rows)
                {
                    // A false flag in the hidden column marks a document that cannot be released,
                    // and its row is painted red.
                    if (!Global.ConvertUtil.ToBoolean((row.Cells[6].Value)))
                    {
                        row.DefaultCellStyle.BackColor = System.Drawing.Color.Red;
                    }
                }
            }
            m_gridProcessed = true;
        }

        private void LoadDocument()
        {
            DataTable dt = DisplayUtil.GetReleaseDataTable(this.Package.DocumentList);
            this.m_docGrid.DataSource = dt;

            m_docGrid.Columns[0].Visible = false;
            m_docGrid.Columns[1].ReadOnly = true;
            m_docGrid.Columns[2].ReadOnly = true;
            m_docGrid.Columns[3].ReadOnly = true;
            // Unlike the new-release grid, Target is read-only here, so it keeps the value loaded
            // from each document and only the description can be edited.
            m_docGrid.Columns[4].ReadOnly = true;
            m_docGrid.Columns[6].Visible = false;
        }

        private Boolean GetData()
        {
            int changeCount = 0;

            foreach (DataGridViewRow row in this.m_docGrid.Rows)
            {
                // Any unreleasable row stops the whole OK and keeps the dialog open. Documents of
                // earlier rows have already been updated.
                if(!Global.ConvertUtil.ToBoolean(row.Cells[6].Value))
                {
                    Trace.WriteLine("Error: Document cannot be released!");
                    MessageUtil.ShowMessage(Properties.Resources.IDS_MSG_RELEASE_PROBLEM);
                    return false;
                }
                ICDocument doc = null;
                long docId = Global.ConvertUtil.ToLong(row.Cells[0].Value);
                if (docId > 0)
                {
                    doc = this.Package.DocumentList.GetItemById(docId, false);
                }
                if (doc != null)
                {
                    doc.OpTarget = Global.ConvertUtil.ToBoolean(row.Cells[4].Value);
                    doc.OpDescription = Global.ConvertUtil.ToString(row.Cells[5].Value);
                    // Only targeted documents count; for example, two rows with Target true give a
                    // count of 2 and let the dialog close.
                    if (doc.OpTarget)
                    {
                        ++changeCount;
                    }
                }
                else
                {
                    // Rows without a matching document, including those with an Id of 0 or less,
                    // are only logged.
                    Trace.WriteLine(String.Format("Error: Document is not found (ID = {0}!", docId));
                }
            }
            if (changeCount > 0)
            {
                return true;
            }
            else
            {
                MessageUtil.ShowMessage(Properties.Resources.IDS_MSG_RELEASE_NO_DOC);
                return false;
            }
        }
    }
}
