/*
 * Shows a folder picker that, when a user is logged in, fetches the folder tree from the web API
 * on load and then checks the held package into the folder chosen on OK. Both loading the tree and
 * changing the selection re-evaluate whether OK is enabled. OK closes the dialog with
 * DialogResult.OK only after a successful check-in, so callers must set Package, and ForEdit,
 * before the dialog is shown.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.DALRAREL.Properties;
using PELVILIN.Client.DALRAREL.Utils;
using PELVILIN.Client.WinUI;
using VELVEVO.Common.Objects;

namespace PELVILIN.Client.DALRAREL.UI
{
    public class ICFolderTreeDialog : Form
    {
        private IContainer components;
        private FolderTreeControl uctrFolderTree;
        private Button btnCancel;
        private Button btnOK;
        private ImageList treeImgList;

        /// <summary>
        /// Passed to GetFolderTreeAsync when the form loads, so it only has an effect if set before
        /// the dialog is shown.
        /// </summary>
        public bool ForEdit { get; set; } = false;
        /// <summary>
        /// Must be non-null by the time OK is clicked; after a successful check-in it may be
        /// replaced by the package the server returns.
        /// </summary>
        public ICPackage Package { get; set; }

        public ICFolderTreeDialog()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Dialog load event handler
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private async void ICFolderTreeDialog_Load(object sender, EventArgs e)
        {
            // With no logged-in user no request is made and the tree is left undrawn.
            if (ICServerInfo.LoginUser != null)
            {
                ProcessResult processResult = await WebAPIUtil.GetFolderTreeAsync(ForEdit);
                if (processResult.Good)
                {
                    ICFolderList list = processResult.ProcessObject as ICFolderList;
                    if (list != null)
                    {
                        LoadFolderTree(list);
                    }
                }
            }
        }

        /// <summary>
        /// OK button click event handler
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private async void BtnOK_Click(object sender, EventArgs e)
        {
            ICFolder selectedFolder = this.uctrFolderTree.SelectedFolder;
            // Unlike EnableOKButton, this also requires a positive Id, so a selected non-root
            // folder with Id 0 leaves OK enabled but a click does nothing.
            if (selectedFolder != null && !selectedFolder.Root && selectedFolder.Id > 0)
            {
                WaitDialog wDlg = UIUtil.ShowWaitDialog(Resources.IDS_MSG_WAIT_CHECK_IN);
                // The folder id is written into the caller's package before the check-in, so it
                // stays changed even if the check-in fails.
                Package.SetFolderId(selectedFolder.Id);
                ProcessResult processResult = await ICDocumentUtil.CheckInAsync(Package);
                // The wait dialog is closed on both outcomes before any result is acted on or any
                // message is shown.
                UIUtil.CloseWaitDialog(wDlg);
                if (processResult.Good)
                {
                    ICPackage package = processResult.ProcessObject as ICPackage;
                    // If the result object is not an ICPackage, Package keeps the instance that
                    // was sent.
                    if (package != null)
                    {
                        Package = package;
                    }
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
                else
                {
                    // On failure the dialog stays open, so the user can pick another folder or try
                    // again.
                    MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_DOC_CHECK_IN_ERROR, processResult.Message);
                }
            }
        }

        /// <summary>
        /// Cancel button click event handler
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void BtnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// Folder tree selection changed event handler
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void uctrFolderTree_TreeNodeSelectionChanged(object sender, ICEventArgs e)
        {
            EnableOKButton();
        }

        /// <summary>
        /// Draw folder tree
        /// </summary>
        /// <param name="list"></param>
        private void LoadFolderTree(ICFolderList list)
        {
            // Both branches run the same steps; the Invoke path marshals them onto the UI thread
            // when this is called from another thread.
            if (InvokeRequired)
            {
                this.Invoke(new MethodInvoker(delegate ()
                {
                    this.uctrFolderTree.ImageList = this.treeImgList;
                    // Indexes 0 and 1 are the closed and open folder images keyed in
                    // InitializeComponent.
                    this.uctrFolderTree.ImageIndex = 0;
                    this.uctrFolderTree.SelectedImageIndex = 1;
                    this.uctrFolderTree.DrawTree(list);
                    EnableOKButton();
                }));
            }
            else
            {
                this.uctrFolderTree.ImageList = this.treeImgList;
                this.uctrFolderTree.ImageIndex = 0;
                this.uctrFolderTree.SelectedImageIndex = 1;
                this.uctrFolderTree.DrawTree(list);
                EnableOKButton();
            }
        }

        /// <summary>
        /// Enable/Disable OK button
        /// </summary>
        private void EnableOKButton()
        {
            ICFolder selectedFolder = this.uctrFolderTree.SelectedFolder;
            // OK is enabled for any selected non-root folder and disabled when nothing is selected
            // or the root is selected.
            if (selectedFolder != null && !selectedFolder.Root)
            {
                this.btnOK.Enabled = true;
            }
            else
            {
                this.btnOK.Enabled = false;
            }
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing)
        {
            // components owns treeImgList, so disposing it also releases the tree images.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Create and lay out the dialog's controls
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(ICFolderTreeDialog));
            this.uctrFolderTree = new FolderTreeControl();
            this.btnCancel = new Button();
            this.btnOK = new Button();
            this.treeImgList = new ImageList(this.components);
            this.SuspendLayout();
            // 
            // uctrFolderTree
            // 
            this.uctrFolderTree.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.uctrFolderTree.ImageList = null;
            this.uctrFolderTree.Location = new Point(1, 0);
            this.uctrFolderTree.Name = "uctrFolderTree";
            this.uctrFolderTree.Size = new Size(444, 515);
            this.uctrFolderTree.TabIndex = 0;
            this.uctrFolderTree.TreeNodeSelectionChanged += new FolderTreeControl.ICEventHandler(this.uctrFolderTree_TreeNodeSelectionChanged);
            // 
            // btnCancel
            // 
            this.btnCancel.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            this.btnCancel.ImeMode = ImeMode.NoControl;
            this.btnCancel.Location = new Point(451, 35);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new Size(75, 23);
            this.btnCancel.TabIndex = 4;
            this.btnCancel.Text = "&Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new EventHandler(this.BtnCancel_Click);
            // 
            // btnOK
            // 
            this.btnOK.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            this.btnOK.ImeMode = ImeMode.NoControl;
            this.btnOK.Location = new Point(451, 6);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new Size(75, 23);
            this.btnOK.TabIndex = 3;
            this.btnOK.Text = "&OK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new EventHandler(this.BtnOK_Click);
            // 
            // treeImgList
            // 
            this.treeImgList.ImageStream = (ImageListStreamer)resources.GetObject("treeImgList.ImageStream");
            this.treeImgList.TransparentColor = Color.Transparent;
            this.treeImgList.Images.SetKeyName(0, "Folder_Closed.png");
            this.treeImgList.Images.SetKeyName(1, "Folder_Open.png");
            // 
            // ICFolderTreeDialog
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(538, 514);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.uctrFolderTree);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "ICFolderTreeDialog";
            this.Text = "Add Document";
            this.Load += new EventHandler(this.ICFolderTreeDialog_Load);
            this.ResumeLayout(false);
        }
    }
}
