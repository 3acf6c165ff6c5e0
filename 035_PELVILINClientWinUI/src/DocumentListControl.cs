/*
 * Shows a document list in a read-only, single-select grid and raises events when the selected row
 * changes or a row is double-clicked. SetData turns DocumentList into a DataTable through
 * DisplayUtil, binds it and hides the first column, which holds each row's id. That id is then
 * matched in SelectRow and used to look documents back up in DocumentList. A requested selection
 * id waits in m_selectId until the grid's DataBindingComplete event, so the row is selected after
 * the rows exist. Both events carry the document found by id, or null.
 */
using System;
using System.Windows.Forms;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.WinUI.Utils;

namespace PELVILIN.Client.WinUI
{
    public partial class DocumentListControl : UserControl
    {
        /// <summary>
        /// Signature shared by both events; the args wrap the document in question, which may be
        /// null.
        /// </summary>
        public delegate void ICEventHandler(object sender, ICEventArgs e);
        public event ICEventHandler DocumentSelectionChanged;
        public event ICEventHandler DocumentDoubleClick;

        /// <summary>
        /// Id of the row to select once binding finishes; 0 means none. SetData sets it, and
        /// List_DataBindingComplete uses it once and resets it to 0.
        /// </summary>
        private long m_selectId = 0;

        public DocumentListControl()
        {
            InitializeComponent();
        }

        #region properties

        /// <summary>
        /// Copied from DocumentList.ReadOnly each time SetData runs with a non-null list.
        /// </summary>
        public bool ReadOnly { get; set; }

        public ICDocumentList DocumentList { get; set; }

        /// <summary>
        /// With MultiSelect off there is at most one selected row; null when nothing is selected or
        /// the row's id is not positive.
        /// </summary>
        public ICDocument SelectedDocument
        {
            get
            {
                if (m_list.SelectedRows.Count > 0)
                {
                    return GetICDocumentByByRowIndex(m_list.SelectedRows[0].Index);
                }

                return null;
            }
        }

        /// <summary>
        /// Exposes the inner grid so callers can adjust columns or styling directly.
        /// </summary>
        public DataGridView DocumentGrid
        {
            get { return m_list; }
        }
        #endregion

        #region public methods

        public void SetData(long selectId = 0)
        {
            if (DocumentList != null)
            {
                ReadOnly = DocumentList.ReadOnly;
            }
            // Stored before DataSource is assigned, because the binding-complete handler reads it.
            m_selectId = selectId;

            System.Data.DataTable dt = null;

            // A null or empty list leaves dt null, so the assignment below unbinds the grid
            // instead of showing an empty table.
            if (DocumentList != null && DocumentList.Count > 0)
            {
                dt = DisplayUtil.GetDataTable(DocumentList);
            }

            m_list.DataSource = dt;
            // Column 0 carries the id used by SelectRow and GetICDocumentByByRowIndex; it stays in
            // the data but is hidden. The count check covers the null-table case, where there are
            // no columns.
            if (m_list.Columns.Count > 0) {
                m_list.Columns[0].Visible = false;
            }
        }

        public void Clear()
        {
            m_list.DataSource = null;
        }

        /// <summary>
        /// Scans rows in order, comparing the hidden id in column 0; ids of 0 or less never match.
        /// Example: SelectRow(42) selects the first row whose id cell converts to 42 and returns
        /// true.
        /// </summary>
        public bool SelectRow(long id)
        {
            if (id > 0)
            {
                foreach (DataGridViewRow row in m_list.Rows)
                {
                    if (VELVEVO.Common.Utils.ConvertUtil.ToLong(row.Cells[0].Value) == id)
                    {
                        row.Selected = true;
                        // Make the selected row visible
                        // The selected database item may be new added or updated, neither of which can be guaranteed to reside in the current window range
                        // So we should bring the selected row to the current window range
                        m_list.CurrentCell = row.Cells[1];
                        // Stops at the first match, so with duplicate ids only the earliest row is
                        // selected.
                        return true;
                    }
                }
            }

            return false;
        }
        #endregion

        #region event handlers

        /// <summary>
        /// Runs after the grid finishes binding; clearing the pending id keeps later binding
        /// completions from reselecting it.
        /// </summary>
        private void List_DataBindingComplete(object sender, DataGridViewBindingCompleteEventArgs e)
        {
            if (m_selectId > 0)
            {
                SelectRow(m_selectId);
                m_selectId = 0;
            }
        }

        /// <summary>
        /// Raises DocumentSelectionChanged only when a handler is attached; subclasses can override
        /// it.
        /// </summary>
        protected virtual void OnDocumentSelectionChanged(ICEventArgs e)
        {
            if (DocumentSelectionChanged != null)
            {
                DocumentSelectionChanged(this, e);
            }
        }
        //new call back to do something after double click a datagridview row
        protected virtual void OnDocumentDoubleClick(ICEventArgs e)
        {
            if (DocumentDoubleClick != null)
            {
                DocumentDoubleClick(this, e);
            }
        }

        /// <summary>
        /// Handlers may receive a null document when no row is selected.
        /// </summary>
        private void List_SelectionChanged(object sender, EventArgs e)
        {
            ICEventArgs arg = new ICEventArgs(SelectedDocument);
            OnDocumentSelectionChanged(arg);
        }
        
        //new event handler:onmouse double click, can define as callback in GUI
        private void List_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // RowIndex is -1 for the column header, so header double-clicks raise nothing.
            if (e.RowIndex > -1)
            {
                ICEventArgs arg = new ICEventArgs(GetICDocumentByByRowIndex(e.RowIndex));
                OnDocumentDoubleClick(arg);
            }        
        }
        #endregion

        #region private methods

        /// <summary>
        /// Reads the hidden id from column 0 and asks DocumentList for the item with that id,
        /// passing false as the second argument; a non-positive id gives null.
        /// </summary>
        private ICDocument GetICDocumentByByRowIndex(int index)
        {
            DataGridViewRow row = m_list.Rows[index];
            if (row != null)
            {
                long rowId = VELVEVO.Common.Utils.ConvertUtil.ToInt(row.Cells[0].Value);
                if (rowId > 0)
                {
                    return DocumentList.GetItemById(rowId, false);
                }
            }

            return null;
        }
        #endregion
    }
}
