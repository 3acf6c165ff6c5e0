/*
 * Lets the user choose which documents of a package to check in (or add) and give each a comment,
 * then writes those choices back onto the package's documents. On load the document list becomes a
 * grid with hidden id and can-edit columns. A check box drawn over the check-in column header
 * toggles every editable row, and it is re-centred whenever a column width changes. Editable gates
 * both manual cell edits and the header toggle. OK closes the dialog only when GetData finds at
 * least one document marked for check-in. Package and IsAdd are read in the Load handler, so they
 * must be set before the dialog is shown.
 */
using PELVILIN.Client.Common;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Properties;
using PELVILIN.Client.WinUI.Utils;
using VELVEVO.Common.Message;
using VELVEVO.Common.Utils;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.Dialogs
{
    public partial class CheckInDialog : Form
    {
        #region private members
        /// <summary>
        /// Select-all box placed over the check-in column header; it stays null until LoadDocument
        /// runs, which is why the handlers that use it test for null.
        /// </summary>
        private CheckBox m_headerBox;
        /// <summary>
        /// These indexes follow the column order of the table built by
        /// DisplayUtil.GetCheckInDataTable; reordering that table shifts every index below.
        /// </summary>
        private const int ID_COL = 0; // Id column
        private const int NAME_COL = 1; // Name column
        private const int STATE_COL = 2; // State column
        private const int MODIFIED_COL = 3; // Last Modified column
        private const int IN_CLOUD_COL = 4; // present in cloud column
        private const int CHECKED_OUT_COL = 5; // current checkout by column
        private const int CHECK_IN_COL = 6; // check in column
        private const int COMMENT_COL = 7; // Checkin comment column
        private const int CAN_COL = 8; // can-edit column
        #endregion

        #region Properties
        public ICPackage Package { get; set; }

        /// <summary>
        /// Only changes the window title chosen in the Load handler.
        /// </summary>
        public bool IsAdd { get; set; }
        #endregion

        public CheckInDialog()
        {
            InitializeComponent();
        }

        private void CheckInDialog_Load(object sender, EventArgs e)
        {
            if (IsAdd)
            {
                Text = Resources.IDS_DLG_TITLE_ADD_DOC;
            }
            else
            {
                Text = Resources.IDS_DLG_TITLE_CHECK_IN;
            }

            //Load package information
            if (Package?.HasDocument == true)
            {
                // With no documents the grid stays empty and m_headerBox stays null.
                LoadDocument();
            }
        }

        private void DocGrid_CellBeginEdit(object sender,
            DataGridViewCellCancelEventArgs e)
        {
            var row = m_docGrid.Rows[e.RowIndex];
            if (row != null)
            {
                // Only the check-in and comment columns go through Editable; the other columns
                // rely on the ReadOnly flags set in LoadDocument.
                if (e.ColumnIndex == CHECK_IN_COL || e.ColumnIndex == COMMENT_COL)
                {
                    //AddNew
                    if (!Editable(row, e.ColumnIndex))
                    {
                        // Cancelling stops the editor from opening, so the cell keeps its value.
                        e.Cancel = true;
                    }
                }
            }
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            // GetData shows its own message when nothing is checked, so the dialog stays open with
            // the user's choices intact.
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

        private void ChkDeleteLocal_CheckedChanged(object sender, EventArgs e)
        {
            if (chkDeleteLocal.Checked)
            {
                // The warning appears only when the box is turned on, not when it is cleared.
                MessageUtil.ShowMessage(Resources.IDS_MSG_WARNING_DELETE_LOCAL_FILE);
            }
        }

        private void DocGrid_ColumnWidthChanged(object sender,
            DataGridViewColumnEventArgs e)
        {
            // Keeps the header check box centred over the check-in column as widths change,
            // including changes from Fill auto-sizing.
            RelocateHeaderbox();
        }

        #region Private methods
        private void LoadDocument()
        {
            // Binding the table creates the columns that the index constants below refer to.
            var table = DisplayUtil.GetCheckInDataTable(Package.DocumentList);
            m_docGrid.DataSource = table;

            //hidden id field
            m_docGrid.Columns[ID_COL].Visible = false;

            //readonly
            m_docGrid.Columns[NAME_COL].ReadOnly = true;
            m_docGrid.Columns[STATE_COL].ReadOnly = true;
            m_docGrid.Columns[MODIFIED_COL].ReadOnly = true;
            m_docGrid.Columns[IN_CLOUD_COL].ReadOnly = true;
            m_docGrid.Columns[CHECKED_OUT_COL].ReadOnly = true;

            //hide the can-edit field
            m_docGrid.Columns[CAN_COL].Visible = false;

            // add header checkbox
            m_headerBox = new CheckBox
            {
                BackColor = Color.Transparent
            };
            var cell = m_docGrid.Columns[CHECK_IN_COL].HeaderCell;
            // The header caption moves onto the check box and the header cell is blanked, so the
            // text is not drawn twice.
            m_headerBox.Text = cell.Value.ToString();
            m_headerBox.AutoSize = false;
            cell.Value = "";
            // Width is the box's original height plus the measured text width plus 5 pixels, e.g.
            // height 24 and text width 60 give 89; the height is read before it is reduced by 2.
            int width = m_headerBox.Height;
            m_headerBox.Height -= 2;
            width += WinControlUtil.MeasureStringWidth(m_headerBox.Text, m_headerBox.Font);
            m_headerBox.Width = width + 5;
            RelocateHeaderbox();

            // The box is added to the grid's own controls, so its Location is in grid coordinates,
            // matching GetCellDisplayRectangle.
            m_headerBox.CheckedChanged += Cb_CheckedChanged;
            m_docGrid.Controls.Add(m_headerBox);
        }

        private void Cb_CheckedChanged(object sender, EventArgs e)
        {
            if (m_headerBox != null)
            {
                //Update documents
                bool check = m_headerBox.Checked;
                foreach (DataGridViewRow row in m_docGrid.Rows)
                {
                    // Rows that Editable rejects keep their value, so rows without the can-edit
                    // flag and rows with id 0 are not toggled.
                    if (Editable(row, CHECK_IN_COL))
                    {
                        var cd = row.Cells[CHECK_IN_COL] as DataGridViewCheckBoxCell;
                        if (cd != null)
                        {
                            cd.Value = check;
                            // Refreshes the current edit control so that a cell being edited shows
                            // the new value.
                            m_docGrid.RefreshEdit();
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Copies each row's choices onto the matching document and returns true only if at least
        /// one row is marked for check-in. Rows are matched by id when it is positive, otherwise by
        /// name. Every found document gets the machine name and a local folder, whether or not it
        /// is checked.
        /// </summary>
        private bool GetData()
        {
            //Get edited data
            int opTargetCount = 0;
            bool keepCopy = chkUndoCheckOut.Checked;
            Package.DeleteLocalFiles = chkDeleteLocal.Checked;

            foreach (DataGridViewRow row in m_docGrid.Rows)
            {
                ICDocument doc;
                //Get doc
                long id = ConvertUtil.ToLong(row.Cells[ID_COL].Value);
                if (id > 0)
                {
                    doc = Package.DocumentList.GetItemById(id, false);
                }
                else
                {
                    //Find it and update it
                    string name = ConvertUtil.ToString(row.Cells[NAME_COL].Value);
                    doc = Package.DocumentList.GetItemByName(name, false);

                }

                if (doc != null)
                {
                    bool wasModified = ConvertUtil.ToBoolean(row.Cells[MODIFIED_COL].Value);
                    doc.OpTarget = ConvertUtil.ToBoolean(row.Cells[CHECK_IN_COL].Value);
                    // Undo is true only for a checked row when the keep-copy box is on and the
                    // modified column converts to false; e.g. checked, box on, not modified gives
                    // true, while modified gives false.
                    if (doc.OpTarget & keepCopy)
                        doc.Undo = !wasModified;
                    else
                        doc.Undo = false;
                    doc.OpDescription = ConvertUtil.ToString(row.Cells[COMMENT_COL].Value);
                    if (doc.OpTarget == true)
                    {
                        opTargetCount++;
                    }

                    doc.LockComputer = Environment.MachineName;

                    // update doc local path, change the file folder
                    string localFilePath = DocumentUtil.GetFilePath(doc,
                        false);
                    // LocalPath keeps only the folder part of the file path.
                    doc.LocalPath = FileUtil.GetFolderPath(localFilePath);
                }
                else
                {
                    // Unmatched rows are logged and skipped and do not count toward the check-in
                    // total.
                    Trace.WriteLine($"Error: Document is not found (ID = {id}!");
                }
            }
            // at least 1 document is checked
            if (opTargetCount > 0)
            {
                return true;
            }

            MessageUtil.ShowMessage(Resources.IDS_MSG_CHECK_IN_NO_DOC);
            return false;
        }

        private void RelocateHeaderbox()
        {
            if (m_headerBox != null)
            {
                // Row index -1 selects the header cell. The box is centred in it: a header
                // spanning x 200–300 with box width 89 gives x = 200 + (100 − 89) / 2 = 205.
                Rectangle rect = m_docGrid.GetCellDisplayRectangle(CHECK_IN_COL, -1,
                    true);
                // Get new position
                int headerboxX = rect.Left + (rect.Right - rect.Left - m_headerBox.Size.Width) / 2;
                int headerboxY = rect.Top + (rect.Bottom - rect.Top - m_headerBox.Size.Height) / 2;

                // set new position.
                m_headerBox.Location = new Point(headerboxX, headerboxY);
            }
        }

        /// <summary>
        /// Only the check-in and comment columns are restricted: both need a true can-edit value,
        /// and the check-in box also needs a non-zero id. For example, can-edit true with id 0
        /// leaves the comment editable but not the check-in box.
        /// </summary>
        private bool Editable(DataGridViewRow row, int column)
        {
            if (column == CHECK_IN_COL || column == COMMENT_COL)
            {
                //AddNew
                if (ConvertUtil.ToBoolean(row.Cells[CAN_COL].Value))
                {
                    if (column == CHECK_IN_COL && ConvertUtil.ToLong(row.Cells[ID_COL].Value) == 0)
                    {
                        return false;
                    }
                }
                else
                {
                    return false;
                }
            }
            return true;
        }
        #endregion

    }
}
