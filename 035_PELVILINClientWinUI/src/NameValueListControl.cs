/*
 * Shows a NameValuePairList as a read-only grid of names and values and raises
 * ItemSelectionChanged with the selected pair. SetData sorts ItemList in place and binds an
 * exported DataTable, and rows are then matched back to list items by the name in column 0.
 * UpdateItem edits a row's value cell in the grid without changing ItemList.
 */
using System;
using System.Windows.Forms;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.WinUI
{
    public partial class NameValueListControl:UserControl
    {
        public delegate void ICEventHandler(object sender, ICEventArgs e);
        public event ICEventHandler ItemSelectionChanged;

        public NameValueListControl()
        {
            InitializeComponent();
        }

        #region properties

        /// <summary>
        /// SetData sorts this list in place, so its order changes for the caller too.
        /// </summary>
        public NameValuePairList ItemList
        {
            get;
            set;
        }

        public NameValuePair SelectedItem
        {
            get
            {
                // If several rows are selected, only the first entry in SelectedRows is used.
                if (m_grid.SelectedRows.Count > 0)
                {
                    return GetItemByRowIndex(m_grid.SelectedRows[0].Index);
                }

                return null;
            }
        }
        #endregion

        #region public methods

        /// <summary>
        /// A null or empty ItemList leaves whatever the grid was bound to before.
        /// </summary>
        public void SetData()
        {
            if (ItemList != null && ItemList.Count > 0)
            {
                ItemList.Sort();

                System.Data.DataTable dt = ItemList.ExportToDataTable(false, false);
                m_grid.DataSource = dt;
            }
        }

        /// <summary>
        /// An index at or past Rows.Count is ignored.
        /// </summary>
        public void SetSelectedIndex(int index)
        {
            if (m_grid.Rows.Count > index)
            {
                m_grid.Rows[index].Selected = true;
            }
        }

        /// <summary>
        /// Finds the row by name and overwrites its value in column 1; an unknown name or a null
        /// item does nothing, and ItemList is not modified here.
        /// </summary>
        public void UpdateItem(NameValuePair item)
        {
            if (item != null)
            {
                DataGridViewRow row = GetRowByItemName(item.Name);
                if (row != null)
                {
                    row.Cells[1].Value = item.Value;
                }
            }
        }
        #endregion

        #region event handlers

        protected virtual void OnItemSelectionChanged(ICEventArgs e)
        {
            if (ItemSelectionChanged != null)
            {
                ItemSelectionChanged(this, e);
            }
        }

        private void Grid_SelectionChanged(object sender, EventArgs e)
        {
            ICEventArgs arg = new ICEventArgs(SelectedItem);
            OnItemSelectionChanged(arg);
        }
        #endregion

        #region private methods

        /// <summary>
        /// Looks up the pair by the name in column 0; when ItemList is null or lacks that name,
        /// builds a new pair from the row's two cells, so any existing row yields a pair.
        /// </summary>
        private NameValuePair GetItemByRowIndex(int index)
        {
            NameValuePair item = null;

            DataGridViewRow row = m_grid.Rows[index];
            if (row != null)
            {
                string itemName = ConvertUtil.ToString(row.Cells[0].Value);
                item = ItemList != null ? ItemList.GetItemByName(itemName) : null;
                if (item == null)
                {
                    string itemValue = ConvertUtil.ToString(row.Cells[1].Value);
                    item = new NameValuePair(itemName, itemValue);
                }
            }
            return item;
        }

        /// <summary>
        /// Returns the first row whose column-0 name StringUtil.StringEqual accepts, with true as
        /// its third argument, or null.
        /// </summary>
        private DataGridViewRow GetRowByItemName(string itemName)
        {
            foreach (DataGridViewRow row in m_grid.Rows)
            {
                string rowName = ConvertUtil.ToString(row.Cells[0].Value);
                if (StringUtil.StringEqual(rowName, itemName, true))
                {
                    return row;
                }
            }

            return null;
        }
        #endregion
    }
}
