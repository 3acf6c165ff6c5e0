/*
 * Loads the server folder tree when the form opens, but only while a user is logged in, and
 * refills the document list each time a tree node is selected. Double-clicking a document and
 * pressing OK take the same path, so SelectedDocument is set and the dialog closes with OK only
 * while the list has a selection. Without a selection, OK does nothing and the dialog stays open.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Properties;
using VELVEVO.Common.Objects;
using System;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.Dialogs
{
    /// <summary>
    /// Picks a document on the server: the folder tree on the left, the selected folder's
    /// documents on the right. On OK, SelectedDocument is the chosen document.
    /// </summary>
    public partial class FileSelectionDialog : Form
    {
        public FileSelectionDialog()
        {
            InitializeComponent();
        }

        public ICDocument SelectedDocument { get; private set; }

        private async void FileSelectionDialog_Load(object sender, EventArgs e)
        {
            // With no logged-in user no request is sent and the tree stays empty, but the dialog
            // still opens.
            if (ICServerInfo.LoginUser != null)
            {
                ProcessResult pr = await WebAPIUtil.GetFolderTreeAsync(false);
                if (pr.Good)
                {
                    ucFolderTree.DrawTree(pr.ProcessObject as ICFolderList);
                }
                else
                {
                    MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_GET_FODLER_TREE_ERROR, pr.Message);
                }
            }
        }

        private async void UcFolderTree_TreeNodeSelectionChanged(object sender, ICEventArgs e)
        {
            // A null EventObject, or one that is not an ICFolder, clears the list just as the root
            // folder does.
            ICFolder folder = e.EventObject as ICFolder;
            // The root folder holds no documents.
            if (folder != null && !folder.Root)
            {
                await LoadFolderDocumentsAsync(folder.Id);
            }
            else
            {
                ucDocumentList.Clear();
            }
        }

        private void UcDocumentList_DocumentDoubleClick(object sender, ICEventArgs e)
        {
            // Reuses the OK handler, so a double-click accepts a document only under the same
            // selection check.
            BtnOK_Click(sender, e);
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            ICDocument doc = ucDocumentList.SelectedDocument;
            if (doc != null)
            {
                SelectedDocument = doc;
                DialogResult = DialogResult.OK;
                Close();
            }
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private async Task LoadFolderDocumentsAsync(long folderId)
        {
            ProcessResult pr = await WebAPIUtil.GetFolderDocumentsAsync(folderId);
            // A failed request and a result that is not an ICDocumentList both end in an empty
            // list, and no message is shown, unlike a failed tree load.
            ICDocumentList list = pr.Good ? pr.ProcessObject as ICDocumentList : null;
            if (list != null)
            {
                ucDocumentList.DocumentList = list;
                ucDocumentList.SetData();
            }
            else
            {
                ucDocumentList.Clear();
            }
        }

        #region Windows Form Designer generated code

        private FolderTreeControl ucFolderTree;
        private DocumentListControl ucDocumentList;
        private Button btnOK;
        private Button btnCancel;

        private void InitializeComponent()
        {
            this.ucFolderTree = new FolderTreeControl() { Name = "ucFolderTree", Location = new System.Drawing.Point(12, 12), Size = new System.Drawing.Size(200, 300), TabIndex = 0 };
            this.ucDocumentList = new DocumentListControl() { Name = "ucDocumentList", Location = new System.Drawing.Point(218, 12), Size = new System.Drawing.Size(480, 300), TabIndex = 1 };
            this.btnOK = new Button() { Name = "btnOK", Text = "OK", Location = new System.Drawing.Point(542, 322), Size = new System.Drawing.Size(75, 23), TabIndex = 2 };
            this.btnCancel = new Button() { Name = "btnCancel", Text = "Cancel", Location = new System.Drawing.Point(623, 322), Size = new System.Drawing.Size(75, 23), TabIndex = 3 };
            this.ucFolderTree.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left;
            this.ucDocumentList.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.btnOK.Anchor = this.btnCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.ucFolderTree.TreeNodeSelectionChanged += new FolderTreeControl.ICEventHandler(this.UcFolderTree_TreeNodeSelectionChanged);
            this.ucDocumentList.DocumentDoubleClick += new DocumentListControl.ICEventHandler(this.UcDocumentList_DocumentDoubleClick);
            this.btnOK.Click += new EventHandler(this.BtnOK_Click);
            this.btnCancel.Click += new EventHandler(this.BtnCancel_Click);

            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(710, 357);
            this.Controls.AddRange(new Control[] { ucFolderTree, ucDocumentList, btnOK, btnCancel });
            this.MinimizeBox = false;
            this.Name = "FileSelectionDialog";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Select Document";
            this.Load += new EventHandler(this.FileSelectionDialog_Load);
        }

        #endregion
    }
}
