/*
 * Shows a version list in a read-only, single-row-select grid and raises VersionSelectionChanged
 * with the selected version whenever the grid selection changes. Callers set VersionList and then
 * call SetData. The selected row is mapped back to a version through the hidden id in column 0.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.WinUI.Utils;
using VELVEVO.Common.Utils;
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.UserControls
{
    public partial class VersionListControl : UserControl
    {
        public VersionListControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Setting this does not refresh the grid; SetData must be called afterwards.
        /// </summary>
        public ICVersionList VersionList { get; set; }

        public ICVersion SelectedVersion
        {
            get
            {
                // With no selected row the result is null, and the event then carries null.
                if (m_grid.SelectedRows.Count > 0)
                {
                    return GetICVersionByByRowIndex(m_grid.SelectedRows[0].Index);
                }
                return null;
            }
        }

        #region public functions
        public void SetData()
        {
            try
            {
                // A null or empty list clears the grid instead of binding an empty table.
                if (VersionList != null && VersionList.Count > 0)
                {
                    var table = DisplayUtil.GetDataTable(VersionList);
                    m_grid.DataSource = table;

                    //hidden id field
                    m_grid.Columns[0].Visible = false;
                }
                else
                {
                    m_grid.DataSource = null;
                }
            }
            catch(Exception ex)
            {
                // Failures are only traced, so callers get no exception.
                Trace.WriteLine("Error: " + ex.Message);
            }
        }
        #endregion

        #region Event Handler
        public delegate void ICEventHandler(object sender, ICEventArgs e);

        public event ICEventHandler VersionSelectionChanged;
        protected virtual void OnVersionSelectionChanged(ICEventArgs e)
        {
            if (VersionSelectionChanged != null)
            {
                VersionSelectionChanged(this, e);
            }
        }

        private void Grid_SelectionChanged(object sender, EventArgs e)
        {
            var ea = new ICEventArgs(SelectedVersion);
            OnVersionSelectionChanged(ea);
        }
        #endregion

        #region Private Functions

        private ICVersion GetICVersionByByRowIndex(int index)
        {
            var rowData = m_grid.Rows[index];
            if (rowData != null)
            {
                // A row whose id is zero or less yields null without a lookup.
                var rowId = ConvertUtil.ToInt(rowData.Cells[0].Value);
                if (rowId > 0)
                {
                    return VersionList.GetItemById(rowId);
                }
            }

            return null;
        }
        #endregion
    }
}
