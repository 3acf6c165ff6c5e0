/*
 * Lets the user pick a folder from a server folder tree and create subfolders in it. On load, and
 * again on Refresh, the tree is fetched using ForEdit and drawn into the tree control with closed
 * and open folder images, and then the OK and Add buttons are re-evaluated. Every selection change
 * in the tree re-evaluates those buttons again. OK keeps the chosen folder in SelectedFolder
 * before closing, so callers read SelectedFolder or SelectedFolderId after ShowDialog returns OK.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using VELVEVO.Common.Objects;
using System;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.Dialogs
{
    public partial class FolderTreeDialog : Form
    {
        #region Constructors

        public FolderTreeDialog()
        {
            InitializeComponent(); 
        }

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Yields 0 when no folder was kept, as after Cancel, so callers can test for a positive
        /// Id.
        /// </summary>
        public long SelectedFolderId { get { return this.SelectedFolder != null ? this.SelectedFolder.Id : 0; } }
        // Kept when OK is pressed: the tree's selection does not outlive the window's handle,
        // which Mono destroys when the dialog closes.
        public ICFolder SelectedFolder { get; private set; }
        /// <summary>
        /// Passed to the folder tree request on every load and refresh, so it must be set before
        /// the dialog is shown.
        /// </summary>
        public Boolean ForEdit { get; set; }
        
        #endregion Properties

        #region Event Handlers

        private async void FolderTreeDialog_Load(object sender, EventArgs e)
        {
            // Without a logged-in user no request is made and the tree stays empty, so OK does
            // nothing because no folder is selected.
            if (ICServerInfo.LoginUser != null)
            {
                await RefreshDialogAsync();
            }
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            ICFolder folder = this.uctrFolderTree.SelectedFolder;
            // A root folder, or one without a positive Id, is refused and the dialog stays open.
            // EnableOKButton does not test the Id, so this check is the last guard against such a
            // folder.
            if(folder != null && !folder.Root && folder.Id > 0)
            {
                this.SelectedFolder = folder;
                this.DialogResult = DialogResult.OK;
                this.Close();
            }
        }

        private async void BtnRefresh_Click(object sender, EventArgs e)
        {
            await RefreshDialogAsync();
        }

        private void BtnAdd_Click(object sender, EventArgs e)
        {
            ICFolder folder = this.uctrFolderTree.SelectedFolder;
            if (folder != null)
            {
                // The new folder is given only its parent's Id here and FolderDialog fills in the
                // rest. The node is added under the tree's current selection only after that
                // dialog returns OK.
                ICFolder newFolder = new ICFolder() { ParentId = folder.Id };
                FolderDialog ficDialog = new FolderDialog() { Folder = newFolder };
                if (ficDialog.ShowDialog() == DialogResult.OK)
                {
                    this.uctrFolderTree.AddTreeNode(ficDialog.Folder);
                }
            }
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void UctrFolderTree_TreeNodeSelectionChanged(object sender, ICEventArgs e)
        {
            EnableOKButton();
        }
        #endregion Event Handlers

        #region Private Methods

        private async System.Threading.Tasks.Task RefreshDialogAsync()
        {
            // A failed request, or a result that is not an ICFolderList, leaves the tree as it was
            // and shows no message.
            ProcessResult pr = await WebAPIUtil.GetFolderTreeAsync(ForEdit);
            if (pr.Good)
            {
                ICFolderList folderList = pr.ProcessObject as ICFolderList;
                if(folderList != null)
                {
                    LoadFolderTree(folderList);
                }
            }
        }

        private void LoadFolderTree(ICFolderList list)
        {
            // When called from a thread other than the one that owns the form, the same steps run
            // through Invoke, so both branches must stay identical.
            if (this.InvokeRequired)
            {
                this.Invoke(new MethodInvoker(() =>
                {
                    // Indices 0 and 1 are the Folder_Closed and Folder_Open images keyed in
                    // treeImgList. The list is set before DrawTree so the new nodes can use it.
                    this.uctrFolderTree.ImageList = treeImgList;
                    this.uctrFolderTree.ImageIndex = 0;
                    this.uctrFolderTree.SelectedImageIndex = 1;
                    this.uctrFolderTree.DrawTree(list);
                    // Redrawing changes the tree's selection, so the buttons are recomputed after
                    // it.
                    EnableOKButton();
                })
                );
                return;
            }
            this.uctrFolderTree.ImageList = treeImgList;
            this.uctrFolderTree.ImageIndex = 0;
            this.uctrFolderTree.SelectedImageIndex = 1;
            this.uctrFolderTree.DrawTree(list);
            EnableOKButton();
        }

        /// <summary>
        /// Add follows CanAddFolder for the selected folder, and OK is enabled for any non-root
        /// selection. With no selection, both buttons are disabled.
        /// </summary>
        private void EnableOKButton()
        {
            ICFolder folder = this.uctrFolderTree.SelectedFolder;
            if(folder != null)
            {
                btnAdd.Enabled = CanAddFolder(folder.Root);
                if(!folder.Root)
                {
                    this.btnOK.Enabled = true;
                }
                else
                {
                    this.btnOK.Enabled = false;
                }
            }
            else
            {
                btnAdd.Enabled = false;
                this.btnOK.Enabled = false;
            }
        }

        /// <summary>
        /// Returns false for users without edit rights, and for collaboration users when the parent
        /// is the root. For example, a collaboration user with edit rights may add under any folder
        /// except the root.
        /// </summary>
        private Boolean CanAddFolder(Boolean rootParent)
        {
            if(!ICServerInfo.CanEdit)
            {
                return false;
            }
            if(rootParent && ICServerInfo.CollaborationUser)
            {
                return false;
            }
            return true;
        }       

        #endregion Private Methods
    }
}
