/*
 * A user control that lets the user walk a folder tree one level at a time in a grid and pick a
 * document. m_folderList is a breadcrumb stack: LoadFolderContents pushes a folder onto it,
 * rebuilds the read-only path text from it, and starts an unawaited fetch that fills the grid. The
 * fetch stores the converted package in m_pack, and SelectedItem later looks the selected row's id
 * up in it. OnPick descends into a selected folder or raises DocumentSelected for a document, and
 * OnBack pops the stack. A double-click raises DocumentDoubleClick for any item. Set RootFolder
 * before calling SetData or OnRestart, since both load that folder.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Properties;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.UserControls
{
    /// <summary> FolderContentPickerControl </summary> 
    public partial class FolderContentPickerControl : UserControl
    {
        #region Public Delegates
        /// <summary>ICEventHandler</summary> 
        public delegate void ICEventHandler(object sender, ICEventArgs e);
        #endregion

        #region Public Event
        /// <summary>Document Selected event</summary>
        /// <returns></returns>  
        [Category("Document Selected"), Description("Document Selected"), Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public event ICEventHandler DocumentSelected;

        /// <summary>Document DoubleClick event</summary>
        /// <returns></returns>
        [Category("Document DoubleClick"), Description("Document DoubleClick"), Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public event ICEventHandler DocumentDoubleClick;
        #endregion

        //--------------------------------
        // Members
        //--------------------------------

        /// <summary> FolderPackage </summary>
        private ICFolderPackage m_pack = null;

        /// <summary>FolderList</summary>
        private readonly List<LongIDNamePair> m_folderList = new List<LongIDNamePair>();

        /// <summary>Root Folder</summary>
        public LongIDNamePair RootFolder { private get; set; } = new LongIDNamePair(0, string.Empty);

        /// <summary>FolderContentPickerControl</summary>
        public FolderContentPickerControl()
        {
            // Creates the path box and the grid and wires the grid's double-click handler, so it
            // must run before anything touches gridContents or txtPath.
            InitializeComponent();
        }

        /// <summary> Selected Item </summary>
        /// <returns> ICFolderContentItem </returns>
        public ICFolderContentItem SelectedItem
        {
            get
            {
                // Stays null when no row is selected, when the grid has no data, or when the row's
                // id is not positive.
                ICFolderContentItem item = null;

                if (gridContents.SelectedRows.Count > 0)
                {
                    int nRowIndex = gridContents.SelectedRows[0].Index;
                    DataGridViewRow row = gridContents.Rows[nRowIndex];
                    if (row != null)
                    {
                        // Cell 0 is the Id column that GetFolderContentsAsync hides: it is
                        // invisible but still holds the key used for the lookup.
                        long id = ConvertUtil.ToLong(row.Cells[0].Value);
                        if (id > 0)
                        {
                            // m_pack is the package from the last successful load, so the id is
                            // resolved against the same data the grid is showing.
                            item = m_pack.GetItemById(id);
                        }
                    }
                }
                return item;
            }
        }
        #region public Methods

        /// <summary> SetData </summary> 
        public void SetData()
        {
            LoadFolderContents(RootFolder);
        }

        /// <summary> On Pick from toolbar </summary>
        public void OnPick()
        {
            ICFolderContentItem iFolderItem = SelectedItem;

            if (iFolderItem != null)
            {
                // A folder is opened by building a pair from its id and name; LoadFolderContents
                // then appends it to the path and fetches its contents.
                if (iFolderItem.Folder)
                {
                    LoadFolderContents(new LongIDNamePair(iFolderItem.Id, iFolderItem.Name));
                }
                else
                {
                    FireDocumentSelectedEvent(iFolderItem);
                }
            }
        }

        /// <summary> OnBack </summary>
        public void OnBack()
        {
            // The first entry is the root, so with one entry or none there is nothing to return to
            // and the control restarts at the root. Example: [Root, Docs, Specs] drops Specs and
            // reloads Docs; LoadFolderContents sees Docs is already last and does not add it
            // again.
            if (m_folderList.Count > 1)
            {
                m_folderList.RemoveAt(m_folderList.Count - 1);  // Remove last item added

                LongIDNamePair iDnp = m_folderList[m_folderList.Count - 1];     // Get previous folder

                LoadFolderContents(iDnp);
                return;
            }
            OnRestart();
        }

        /// <summary> OnRestart </summary>
        public void OnRestart()
        {
            // Clearing first makes the root the only breadcrumb entry after the reload below.
            m_folderList.Clear();
            txtPath.Text = string.Empty;

            LoadFolderContents(RootFolder);
        }
        #endregion

        /// <summary> FireDocumentSelectedEvent </summary>
        /// <param name="e"></param>
        protected virtual void OnDocumentSelected(ICEventArgs e)
        {
            DocumentSelected?.Invoke(this, e);
        }

        /// <summary> Fire DocumentDoubleClick event </summary>
        /// <param name="e"></param>
        protected virtual void OnDocumentDoubleClick(ICEventArgs e)
        {
            DocumentDoubleClick?.Invoke(this, e);
        }

        #region Private Methods
        /// <summary>Grid Contents Cell Mouse DoubleClick</summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void GridContents_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Unlike OnPick, a double-click neither navigates into folders nor checks the item
            // type: the event carries folders and documents alike.
            ICFolderContentItem iFolderItem = SelectedItem;

            if (iFolderItem != null)
            {
                ICEventArgs args = new ICEventArgs(iFolderItem);
                OnDocumentDoubleClick(args);
            }
        }

        /// <summary>Load Folder Contents</summary>
        /// <param name="folder"></param>
        private void LoadFolderContents(LongIDNamePair folder)
        {
            // Appends only when the stack is empty or its top has a different id, so reloading the
            // current folder (as OnBack and a repeated SetData do) does not duplicate it. Only the
            // top entry is compared.
            if ((m_folderList.Count == 0) || ((m_folderList.Count > 0) && (m_folderList[m_folderList.Count - 1].Id != folder.Id)))
            {
                m_folderList.Add(folder);
            }

            // Runs before the fetch, so the path shows the new folder while the grid still shows
            // the old contents.
            SetPathText();

            // The task is discarded, not awaited: this method returns at once, and
            // GetFolderContentsAsync itself shows any error.
            _ = GetFolderContentsAsync(folder.Id);
        }

        /// <summary>Set Path Text</summary>
        private void SetPathText()
        {
            StringBuilder sb = new StringBuilder();
            foreach (LongIDNamePair folder in m_folderList)
            {
                // Each entry adds a slash and its name. Example: [Root, Docs, Specs] gives
                // "/Root/Docs/Specs".
                sb.AppendFormat("/{0}", folder.Name);
            }
            txtPath.Text = sb.ToString();
        }

        /// <summary>Fire Document Selected Event</summary>
        /// <param name="item"></param>
        private void FireDocumentSelectedEvent(ICFolderContentItem item)
        {
            ICEventArgs e = new ICEventArgs(item);
            OnDocumentSelected(e);
        }

        #region Web API
        private async Task GetFolderContentsAsync(long folderId)
        {
            // Get
            ProcessResult pr = await WebAPIUtil.GetFolderContentsAsync(folderId);

            // On failure only a message with pr.Message is shown; m_pack and the grid keep the
            // previous folder's contents.
            if (pr.Good)
            {
                // Do what is needed with the returned object
                if (pr.ProcessObject is PELVILIN.Common.DM.Objects.DocFolderBag pack)
                {
                    // The assignment runs before the null test, so a failed conversion also leaves
                    // m_pack null and SelectedItem then finds no rows to look up.
                    if ((m_pack = ICObjectUtil.GetICFolderPackage(pack)) != null)
                    {
                        DataTable dt = m_pack.ExportToDataTable();

                        gridContents.DataSource = dt;
                        // Column 0 carries the item id that SelectedItem reads back, so it is
                        // hidden rather than removed.
                        gridContents.Columns[0].Visible = false;
                    }
                    else
                    {
                        gridContents.DataSource = null;
                    }
                }
                else
                {
                    // A successful result with any other payload type clears both the package and
                    // the grid.
                    m_pack = null;
                    gridContents.DataSource = null;
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_FOLDER_CONTENT_ERROR, pr.Message);
            }
        }
        #endregion

        #endregion

        #region Component Designer generated code
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private System.Windows.Forms.Label lblPath;
        private System.Windows.Forms.TextBox txtPath;
        private System.Windows.Forms.DataGridView gridContents;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FolderContentPickerControl));
            this.lblPath = new System.Windows.Forms.Label();
            this.txtPath = new System.Windows.Forms.TextBox();
            this.gridContents = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)(this.gridContents)).BeginInit();
            this.SuspendLayout();
            // 
            // lblPath
            // 
            resources.ApplyResources(this.lblPath, "lblPath");
            this.lblPath.Name = "lblPath";
            // 
            // txtPath
            // 
            resources.ApplyResources(this.txtPath, "txtPath");
            this.txtPath.Name = "txtPath";
            this.txtPath.ReadOnly = true;
            // 
            // gridContents
            // 
            this.gridContents.AllowUserToAddRows = false;
            this.gridContents.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.gridContents, "gridContents");
            this.gridContents.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.gridContents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridContents.Name = "gridContents";
            this.gridContents.ReadOnly = true;
            this.gridContents.RowHeadersVisible = false;
            this.gridContents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridContents.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.GridContents_CellMouseDoubleClick);
            // 
            // FolderContentPickerControl
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.gridContents);
            this.Controls.Add(this.txtPath);
            this.Controls.Add(this.lblPath);
            this.Name = "FolderContentPickerControl";
            ((System.ComponentModel.ISupportInitialize)(this.gridContents)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
    }
}
