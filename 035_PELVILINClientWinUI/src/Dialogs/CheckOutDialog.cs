/*
 * Shows a package's documents in a grid so the user can pick which to check out, then writes those
 * choices back onto the package's document objects. On load, LoadDocument binds a table built from
 * Package.DocumentList, hides or locks columns by fixed index, and lays a select-all checkbox over
 * the check-out column header. Editable decides per row whether the check-out and comment cells
 * may be edited, and CellFormatting paints the rows that cannot be checked out, and the locked
 * ones, red. On OK, GetData copies grid values onto the matching documents, and the dialog closes
 * with OK only if at least one row is marked.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using VELVEVO.Common.Utils;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.WinUI.Utils;
using PELVILIN.Client.WinUI.Properties;
using System.Diagnostics;

namespace PELVILIN.Client.WinUI.Dialogs
{
    /// <summary>
    /// This dialog allows user to select documents to be checked out.
    /// </summary>
    public partial class CheckOutDialog : Form
    {
        /// <summary>
        /// Select-all checkbox laid over the check-out column header; it stays null until
        /// LoadDocument runs, which is why RelocateHeaderbox checks it.
        /// </summary>
        private CheckBox m_headerBox;

        #region Public properties
        /// <summary>
        /// Set this before the form loads; if it is null or has no documents the grid stays
        /// unbound.
        /// </summary>
        public ICPackage Package { get; set; }
        #endregion

        #region Public functions
        public CheckOutDialog()
        {
            InitializeComponent();
        }

        #endregion

        #region Event handlers
        #region Form event handlers
        /// <summary>
        /// Show all documents in a package.
        /// </summary>
        private void CheckOutDialog_Load(object sender, EventArgs e)
        {
            // When this is skipped, m_headerBox stays null and the grid has no rows, so OK can
            // only show the no-document message.
            if (Package != null && Package.HasDocument)
            {
                LoadDocument();
            }
        }
        #endregion
        #region DocGrid event handlers
        private void DocGrid_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            // Cancelling here locks the cell for this row only, whereas a column's ReadOnly flag
            // applies to every row.
            DataGridViewRow row = m_docGrid.Rows[e.RowIndex];
            if (row != null)
            {
                if (e.ColumnIndex == CHECK_OUT_COL || e.ColumnIndex == COMMENT_COL)
                {
                    if (!Editable(row, e.ColumnIndex))
                    {
                        e.Cancel = true;
                    }
                }
            }
        }

        /// <summary>
        /// Make it easier to see which documents cannot be checked out with red color.
        /// </summary>
        private void DocGrid_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.ColumnIndex == CHECK_OUT_COL)
            {
                // CAN_COL is hidden but still read here; a false or missing value paints the
                // check-out cell red and returns before the locked check.
                if (!ConvertUtil.ToBoolean(m_docGrid.Rows[e.RowIndex].Cells[CAN_COL].Value))
                {
                    e.CellStyle.BackColor = Color.Red;
                    return;
                }
            }

            if (e.ColumnIndex == LOCKED_COL && ConvertUtil.ToBoolean(m_docGrid.Rows[e.RowIndex].Cells[e.ColumnIndex].Value))
            {
                e.CellStyle.BackColor = Color.Red;
            }
        }
        #endregion

        /// <summary>
        /// Get attributes from data grid.
        /// </summary>
        private void BtnOK_Click(object sender, EventArgs e)
        {
            // With no row marked, the dialog stays open and shows a message, so a caller only sees
            // DialogResult.OK when there is at least one target document.
            if (GetData())
            {
                DialogResult = DialogResult.OK;
                Close();
            }
            else
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_CHECK_OUT_NO_DOC);
            }
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void DocGrid_ColumnWidthChanged(object sender, DataGridViewColumnEventArgs e)
        {
            RelocateHeaderbox();
        }


        #endregion

        #region Private functions
        /// <summary>
        /// Load documents from package.
        /// </summary>
        private void LoadDocument()
        {
            // The index constants below assume the table's column order is ID, name, state,
            // check-out, comment, folder, get-file, can, locked.
            DataTable dt = DisplayUtil.GetCheckOutDataTable(Package.DocumentList);
            m_docGrid.DataSource = dt;
            m_docGrid.Columns[ID_COL].Visible = false;
            m_docGrid.Columns[NAME_COL].ReadOnly = true;
            m_docGrid.Columns[STATE_COL].ReadOnly = true;
            m_docGrid.Columns[WORKING_FOLDER_COL].ReadOnly = true;
            m_docGrid.Columns[GET_FILE_COL].Visible = false;
            m_docGrid.Columns[CAN_COL].Visible = false;
            m_docGrid.Columns[LOCKED_COL].ReadOnly = true;
            // The header caption moves from the header cell onto the checkbox and the cell is
            // cleared, so the text is not drawn twice.
            m_headerBox = new CheckBox() {BackColor = Color.Transparent};
            DataGridViewColumnHeaderCell cell = m_docGrid.Columns[CHECK_OUT_COL].HeaderCell;
            m_headerBox.Text = cell.Value.ToString();
            cell.Value = "";
            m_headerBox.AutoSize = false;
            // Width is the checkbox's initial height (room for the check glyph), plus the text
            // width, plus 5; for example, a height of 24 and a text width of 60 give 89.
            int width = m_headerBox.Height;
            m_headerBox.Height -= 2;
            width += WinControlUtil.MeasureStringWidth(m_headerBox.Text, m_headerBox.Font);
            m_headerBox.Width = width + 5;
            // Placed once here and again on every column width change.
            RelocateHeaderbox();
            m_headerBox.CheckedChanged += Cb_CheckedChanged;
            m_docGrid.Controls.Add(m_headerBox);
        }

        private void Cb_CheckedChanged(object sender, EventArgs e)
        {
            var cb = sender as CheckBox;
            if (cb != null)
            {
                bool check = cb.Checked;
                foreach (DataGridViewRow row in m_docGrid.Rows)
                {
                    // Select-all skips rows whose CAN_COL is false; only that flag is tested here,
                    // not the locked and get-file pair used by Editable.
                    if (ConvertUtil.ToBoolean(row.Cells[CAN_COL].Value))
                    {
                        DataGridViewCheckBoxCell cbCell = row.Cells[CHECK_OUT_COL] as DataGridViewCheckBoxCell;
                        if (cbCell != null)
                        {
                            cbCell.Value = check;
                            // RefreshEdit pushes the new value into a cell that is currently being
                            // edited, so what it shows matches the data.
                            m_docGrid.RefreshEdit();
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Get attributes from data grid.
        /// </summary>
        private bool GetData()
        {
            int nCheck = 0;
            foreach (DataGridViewRow row in m_docGrid.Rows)
            {
                // Rows whose ID is missing or not positive, and IDs not found in the list, are
                // traced and skipped.
                long id = ConvertUtil.ToLong(row.Cells[ID_COL].Value);
                if (id > 0)
                {
                    ICDocument doc = Package.DocumentList.GetItemById(id, true);
                    if (doc != null)
                    {
                        // GetFile is copied for every found row, but the lock fields are set only
                        // on rows marked for check-out.
                        doc.OpTarget = ConvertUtil.ToBoolean(row.Cells[CHECK_OUT_COL].Value);
                        doc.GetFile = ConvertUtil.ToBoolean(row.Cells[GET_FILE_COL].Value);
                        if (doc.OpTarget)
                        {
                            doc.LockDescription = ConvertUtil.ToString(row.Cells[COMMENT_COL].Value);
                            doc.LocalPath = ConvertUtil.ToString(row.Cells[WORKING_FOLDER_COL].Value);
                            // The lock is recorded against this machine's name and the logged-in
                            // user.
                            doc.LockComputer = Environment.MachineName;
                            doc.LockUserId = ICServerInfo.LoginUserId;
                            nCheck++;
                        }
                    }
                    else
                    {
                        Trace.WriteLine(string.Format("Error: Document is not found (ID = {0}!", id));
                    }
                }
                else
                {
                    Trace.WriteLine("Error: Document ID is missing!");
                }
            }
            return nCheck > 0;
        }

        /// <summary>
        /// Positions of the columns in the table from DisplayUtil.GetCheckOutDataTable; all grid
        /// access uses these indices.
        /// </summary>
        private const int ID_COL = 0;
        private const int NAME_COL = 1;
        private const int STATE_COL = 2;
        private const int CHECK_OUT_COL = 3;
        private const int COMMENT_COL = 4;
        private const int WORKING_FOLDER_COL = 5;
        private const int GET_FILE_COL = 6;
        private const int CAN_COL = 7;
        private const int LOCKED_COL = 8;

        private void RelocateHeaderbox()
        {
            if (m_headerBox != null)
            {
                // Row index -1 addresses the header. For example, a header spanning x 200 to 300
                // with a box 89 wide gives x = 200 + (100 - 89) / 2 = 205.
                Rectangle rect = m_docGrid.GetCellDisplayRectangle(CHECK_OUT_COL, -1, true);
                int x = rect.Left + (rect.Right - rect.Left - m_headerBox.Size.Width)/2;
                int y = rect.Top + (rect.Bottom - rect.Top - m_headerBox.Size.Height)/2;
                m_headerBox.Location = new Point(x, y);
            }
        }

        /// <summary>
        /// Decide if a cell is editable.
        /// </summary>
        private bool Editable(DataGridViewRow row, int column)
        {
            // Document cannot be checked out. Always frozen.
            if (column == CHECK_OUT_COL || column == COMMENT_COL)
            {
                // A row stays editable only when CAN_COL is true and not both locked and get-file
                // are true. For example, can, locked and getFile all true freeze the row, while
                // can and locked true with getFile false leave it editable.
                bool editable = ConvertUtil.ToBoolean(row.Cells[CAN_COL].Value);
                if (editable)
                {
                    bool locked = ConvertUtil.ToBoolean(row.Cells[LOCKED_COL].Value);
                    bool getFile = ConvertUtil.ToBoolean(row.Cells[GET_FILE_COL].Value);
                    if (getFile && locked)
                    {
                        editable = false;
                    }
                }
                if (!editable)
                {
                    return false;
                }
            }

            // Other columns pass through; their column ReadOnly flags govern them instead.
            return true;
        }
        #endregion

        #region Implementation
        /// <summary>
        /// m_headerBox sits in the grid's Controls collection, so base.Dispose disposes it together
        /// with the grid.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #endregion
    }
}
