/*
 * Runs the client's main window: a folder tree, a list of the selected folder's documents, a
 * detail pane, and a toolbar for new folder, check-in, check-out, undo check-out, view, share and
 * close. Data comes from WebAPIUtil and ICDocumentUtil calls and goes into the three controls. The
 * controls' events, wired in InitializeComponent, chain the steps: picking a folder loads its
 * documents, and picking a document loads its detail and resets the toolbar buttons. Two fields
 * carry state between calls: the last opened folder id, which is restored on load and saved on
 * closing, and a pending document id that is used when the next document list loads. The Load*
 * methods switch to the UI thread with Invoke when needed, so the async fetches can call them from
 * any thread.
 */
namespace PELVILIN.Client.DALRAREL.UI
{
    using System;
    using System.Threading.Tasks;
    using System.Windows.Forms;
    using PELVILIN.Client.Common.Objects;
    using PELVILIN.Client.Common.Utils;
    using PELVILIN.Client.WinUI;
    using PELVILIN.Client.WinUI.Dialogs;
    using VELVEVO.Common.Objects;
    using interop.ValvaVik;
    using PELVILIN.Client.DALRAREL.Objects;
    using PELVILIN.Client.DALRAREL.Utils;

    public class MainForm : Form
    {
        /// <summary>
        /// Id of a document to select once its folder's documents arrive. LocateDocument sets it
        /// when the document lives in a folder other than the selected one. LoadFolderDocuments
        /// hands it to SetData and resets it to 0, so it is used for one load only.
        /// </summary>
        private long m_SeekDocumentId = 0;
        /// <summary>
        /// Folder to reselect after the tree is drawn. It is read from OptionUtil on Load, updated
        /// on every tree selection change, and written back when the form closes.
        /// </summary>
        private long m_lastFolderId;

        public MainForm()
        {
            InitializeComponent();
        }

        #region Public properties
        /// <summary>
        /// Both selection properties read straight from the child controls, so they reflect
        /// whatever the controls hold at the moment of the call.
        /// </summary>
        private ICFolder SelectedFolder
        {
            get { return ucFolderTree.SelectedFolder; }
        }
        private ICDocument SelectedDocument
        {
            get { return ucDocumentList.SelectedDocument; }
        }

        public IZDoc AddZDoc { private get; set; }
        #endregion

        #region Public Methods
        /// <summary>
        /// Reloads the whole tree without waiting for it. The current document is passed along so
        /// it can be located again after the redraw.
        /// </summary>
        public void RefreshTree()
        {
            _ = GetFolderTreeAsync(SelectedDocument);
        }

        /// <summary>
        /// The same body runs either directly or through Invoke, so callers on any thread can use
        /// it. A null selection does nothing. The root folder clears the list instead of fetching,
        /// so root-level documents are never requested.
        /// </summary>
        public void RefreshDocumentList()
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker
                (
                    delegate
                    {
                        var folder = SelectedFolder;
                        if (folder != null)
                        {
                            if (!folder.Root)
                            {
                                _ = GetFolderDocumentsAsync(folder.Id);
                            }
                            else
                            {
                                ucDocumentList.Clear();
                            }
                        }
                    }
                ));
            }
            else
            {
                var folder = SelectedFolder;
                if (folder != null)
                {
                    if (!folder.Root)
                    {
                        _ = GetFolderDocumentsAsync(folder.Id);
                    }
                    else
                    {
                        ucDocumentList.Clear();
                    }
                }
            }
        }

        /// <summary>
        /// Ids of 0 or below are skipped. This covers the case where no last folder has been
        /// recorded yet. An id that no longer exists in the tree leaves the selection unchanged.
        /// </summary>
        public void LocateFolder(long folderId)
        {
            if(folderId > 0)
            {
                var folder = ucFolderTree.GetTreeNode(folderId);
                if (folder != null)
                {
                    ucFolderTree.Tree.SelectedNode = folder;
                }
            }
        }

        /// <summary>
        /// When the document's folder is already selected, the row is picked at once. Otherwise the
        /// id is parked in m_SeekDocumentId and the folder node is selected, so that id can be used
        /// by SetData once that folder's document list is loaded.
        /// </summary>
        public void LocateDocument(ICDocument cDoc)
        {
            if (cDoc != null && cDoc.ParentId > 0)
            {
                var docFolder = ucFolderTree.GetTreeNode(cDoc.ParentId);
                if (docFolder != null)
                {
                    var selectedNode = ucFolderTree.Tree.SelectedNode;
                    if(TreeViewUtil.TreeNodesEqual(docFolder, selectedNode))
                    {
                        ucDocumentList.SelectRow(cDoc.Id);
                    }
                    else
                    {
                        m_SeekDocumentId = cDoc.Id;
                        ucFolderTree.Tree.SelectedNode = docFolder;
                    }
                }
            }
        }

        #endregion

        #region Private methods
        /// <summary>
        /// The tree is drawn before LocateDocument runs, because LocateDocument looks the folder
        /// node up with GetTreeNode and needs it to exist. A failed call shows a message and leaves
        /// the old tree in place. A good result that isn't an ICFolderList does nothing.
        /// </summary>
        private async Task GetFolderTreeAsync(ICDocument cDoc=null)
        {
            //get all folders including children folders
            var pRes = await WebAPIUtil.GetFolderTreeAsync(false);
            if (pRes.Good)
            {
                var cFolders = pRes.ProcessObject as ICFolderList;
                if (cFolders != null)
                {
                    LoadFolderTree(cFolders);
                    if(cDoc != null)
                    {
                        LocateDocument(cDoc);
                    }
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_UI_MSG_FAILED_GET_FODLER_TREE, pRes.Message);
            }
        }

        /// <summary>
        /// A failed call or an unexpected result type clears the list with no message. The early
        /// return keeps a good load from being cleared right after.
        /// </summary>
        private async Task GetFolderDocumentsAsync(long folderId)
        {
            var pRes = await WebAPIUtil.GetFolderDocumentsAsync(folderId);
            if (pRes.Good)
            {
                var docList = pRes.ProcessObject as ICDocumentList;
                if (docList != null)
                {
                    LoadFolderDocuments(docList);
                    return;
                }
            }
            ucDocumentList.Clear();
        }

        /// <summary>
        /// On failure nothing changes and no message is shown, so the detail pane keeps its
        /// previous document.
        /// </summary>
        private async Task GetDocumentDetailAsync(long docId)
        {
            var pRes = await WebAPIUtil.GetDocumentDetailAsync(docId);
            if (pRes.Good)
            {
                var docDetail = pRes.ProcessObject as ICDocument;
                if (docDetail != null)
                {
                    LoadDocumentDetail(docDetail);
                }
            }
        }

        /// <summary>
        /// Image index 0 and 1 match the closed and open folder keys that InitializeComponent gives
        /// treeImgList. After drawing, the last opened folder is reselected.
        /// </summary>
        private void LoadFolderTree(ICFolderList list)
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker
                (
                    delegate
                    {
                        ucFolderTree.ImageList = treeImgList;
                        ucFolderTree.ImageIndex = 0;
                        ucFolderTree.SelectedImageIndex = 1;
                        ucFolderTree.DrawTree(list);
                        LocateFolder(m_lastFolderId);
                    }
                ));
            }
            else
            {
                ucFolderTree.ImageList = treeImgList;
                ucFolderTree.ImageIndex = 0;
                ucFolderTree.SelectedImageIndex = 1;
                ucFolderTree.DrawTree(list);
                LocateFolder(m_lastFolderId);
            }
        }

        /// <summary>
        /// The pending id is read and cleared in the same UI-thread step, so only the first load
        /// after LocateDocument receives it.
        /// </summary>
        private void LoadFolderDocuments(ICDocumentList docList)
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker
                (
                    delegate
                    {
                        ucDocumentList.DocumentList = docList;
                        ucDocumentList.SetData(m_SeekDocumentId);
                        m_SeekDocumentId = 0;
                    }
                ));
            }
            else
            {
                ucDocumentList.DocumentList = docList;
                ucDocumentList.SetData(m_SeekDocumentId);
                m_SeekDocumentId = 0;
            }
        }

        /// <summary>
        /// A null docDetail is passed in when the document selection is cleared. The root folder is
        /// copied from the tree on every call.
        /// </summary>
        private void LoadDocumentDetail(ICDocument docDetail)
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker
                (
                    delegate
                    {
                        utDocumentDetail.Document = docDetail;
                        utDocumentDetail.RootFolder = ucFolderTree.RootFolder;
                        utDocumentDetail.SetData();
                    }
                ));
            }
            else
            {
                utDocumentDetail.Document = docDetail;
                utDocumentDetail.RootFolder = ucFolderTree.RootFolder;
                utDocumentDetail.SetData();
            }
        }

        /// <summary>
        /// With no argument the current list selection is used. The four permissions are worked out
        /// before any Invoke. Undo check-out follows the check-in rule and Share follows the view
        /// rule, so each pair is enabled together.
        /// </summary>
        private void TogleToolBarButtons(ICDocument doc=null)
        {
            if (doc == null)
            {
                doc = SelectedDocument;
            }
            bool bIn = ICDocumentUtil.CanCheckIn(doc);
            bool bOut = ICDocumentUtil.CanCheckOut(doc);
            bool bView = ICDocumentUtil.CanView(doc);
            bool bAdd = ICDocumentUtil.CanAddFolder(SelectedFolder);
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker
                (
                    delegate
                    {
                        TBNewFolder.Enabled = bAdd;
                        TBCheckIn.Enabled = bIn;
                        TBCheckOut.Enabled = bOut;
                        TBUndoChceckOut.Enabled = bIn;
                        TBView.Enabled = bView;
                        TBShare.Enabled = bView;
                    }
                ));
            }
            else
            {
                TBNewFolder.Enabled = bAdd;
                TBCheckIn.Enabled = bIn;
                TBCheckOut.Enabled = bOut;
                TBUndoChceckOut.Enabled = bIn;
                TBView.Enabled = bView;
                TBShare.Enabled = bView;
            }
        }
        #endregion

        #region Event Handler
        /// <summary>
        /// Without a logged-in user the form shows a message and closes before any fetch starts.
        /// The toolbar update after the if/else runs in both cases. The last folder id must be
        /// loaded before GetFolderTreeAsync, because LoadFolderTree reads it when the tree is
        /// drawn.
        /// </summary>
        private void MainForm_Load(object sender, EventArgs e)
        {
            if (ICServerInfo.LoginUser != null)
            {
                Text = Properties.Resources.IDS_UI_FORM_TITLE;
                MessageUtil.MessageTitle = Properties.Resources.IDS_UI_MSG_TITLE;

                m_lastFolderId = OptionUtil.GetLastOpenFolderId();
                _ = GetFolderTreeAsync();
            }
            else
            {
                MessageUtil.ShowMessage(Properties.Resources.IDS_UI_MSG_USER_NOT_LOGIN);
                Close();
            }
            TogleToolBarButtons();
        }
        /// <summary>
        /// Saves whatever folder was last selected, even if the tree never loaded.
        /// </summary>
        private void MainForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            OptionUtil.SaveLastOpenFolderId(m_lastFolderId);
        }
        /// <summary>
        /// The id is recorded before the list refresh, so a close during the fetch still saves the
        /// new folder.
        /// </summary>
        private void UcFolderTree_TreeNodeSelectionChanged(object sender, ICEventArgs e)
        {
            m_lastFolderId = ucFolderTree.SelectedFolderId;
            RefreshDocumentList();
            TogleToolBarButtons();
        }

        /// <summary>
        /// The document carried by the event is used directly instead of re-reading
        /// SelectedDocument. A null event object means nothing is selected, so the buttons fall
        /// back to the list state and the detail pane is cleared.
        /// </summary>
        private void UcDocumentList_DocumentSelectionChanged(object sender, ICEventArgs e)
        {
            var docSelected = e.EventObject as ICDocument;
            if(docSelected != null)
            {
                //1. change toolbar button
                TogleToolBarButtons(docSelected);
                //2. get document detail
                _ = GetDocumentDetailAsync(docSelected.Id);
            }
            else
            {
                //1. change toolbar button
                TogleToolBarButtons();
                //2. clear detail
                LoadDocumentDetail(null);
            }
        }

        /// <summary>
        /// Jumps from a document shown in the detail pane to its own folder and row, using the same
        /// seek path as LocateDocument.
        /// </summary>
        private void UtDocumentDetail_GoToDocument(object sender, ICEventArgs e)
        {
            var docSelected = e.EventObject as ICDocument;
            if (docSelected != null)
            {
                LocateDocument(docSelected);
            }
        }

        private void TBRefresh_Click(object sender, EventArgs e)
        {
            RefreshTree();
        }

        /// <summary>
        /// The new folder only gets its parent id here, and the dialog fills in the rest. The
        /// folder the dialog hands back is added to the tree only on OK. Nothing happens when no
        /// folder is selected.
        /// </summary>
        private void TBNewFolder_Click(object sender, EventArgs e)
        {
            var parentFolder = SelectedFolder;
            if (parentFolder != null)
            {
                var folder = new ICFolder
                {
                    ParentId = parentFolder.Id
                };

                var dlg = new FolderDialog { Folder = folder };
                if(dlg.ShowDialog() == DialogResult.OK)
                {
                    ucFolderTree.AddTreeNode(dlg.Folder);
                }
            }
        }

        /// <summary>
        /// The CanCheckIn check is repeated here even though the button is disabled when it fails.
        /// The wait dialog is closed right after the await, before the result is examined. On
        /// success the returned package drives three steps in order: update the local document
        /// list, close the documents, then delete local files. Deletion needs both the dialog
        /// option and a true result from CloseDocumentList. Results other than Good or Error show
        /// nothing.
        /// </summary>
        private async void TBCheckIn_Click(object sender, EventArgs e)
        {
            var cDoc = SelectedDocument;
            if (cDoc != null && ICDocumentUtil.CanCheckIn(cDoc))
            {
                var composer = new ICPackageComposer();
                composer.ComposeDocument(cDoc, false);
                if (composer.PackageValid)
                {
                    var dlg = new CheckInDialog { Package = composer.InternalPackage };
                    if (dlg.ShowDialog() == DialogResult.OK)
                    {
                        var dlgWait = UIUtil.ShowWaitDialog(Properties.Resources.IDS_MSG_WAIT_CHECK_IN);
                        ProcessResult pRes = await ICDocumentUtil.CheckInAsync(dlg.Package);
                        UIUtil.CloseWaitDialog(dlgWait);
                        if (pRes.Good)
                        {
                            var pkg = pRes.ProcessObject as ICPackage;
                            if(pkg != null && pkg.HasDocument)
                            {
                                //update document list for in case zDoc's version changed
                                DocumentUtil.UpdateDocumentList(pkg.DocumentList, false);

                                // close the checked in documents in the client
                                var bDelete = ICDocumentUtil.CloseDocumentList(pkg.DocumentList);

                                // delete local documents
                                if (dlg.Package.DeleteLocalFiles && bDelete)
                                {
                                    // pRes is reused here. A failed delete only shows a message,
                                    // because the check-in itself has already succeeded.
                                    pRes = LocalFileUtil.Delete(pkg.DocumentList, false);
                                    if (!pRes.Good)
                                    {
                                        MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_DOC_DELETE_ERROR, pRes.Message);
                                    }
                                }
                                // Drafts in the checked-in set trigger a refresh of the draft
                                // buttons.
                                if (pkg.DocumentList.ContainsDraft)
                                {
                                    DraftDocumentUtil.RefreshDraftButtons();
                                }
                            }
                        }
                        else if(pRes.Result == ResultStatus.Error)
                        {
                            MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_DOC_CHECK_IN_ERROR, pRes.Message);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Check-out first asks the server for the document's references as a package and shows
        /// them for confirmation. A failed fetch shows the check-out error. A good result that
        /// isn't a package does nothing. The package is flattened and FileAction is cleared before
        /// it is sent.
        /// </summary>
        private async void TBCheckOut_Click(object sender, EventArgs e)
        {
            var cDoc = SelectedDocument;
            if (cDoc != null && ICDocumentUtil.CanCheckOut(cDoc))
            {
                var pRes = await WebAPIUtil.GetDocumentReferencesAsync(cDoc.Id);
                if (pRes.Good)
                {
                    var package = pRes.ProcessObject as ICPackage;
                    if (package != null)
                    {
                        var dlg = new CheckOutDialog { Package = package };
                        if (dlg.ShowDialog() == DialogResult.OK)
                        {
                            var dlgWait = UIUtil.ShowWaitDialog(Properties.Resources.IDS_MSG_WAIT_CHECK_OUT);

                            // convert the document list from tree structure to a flat structure
                            package.DocumentList = ICObjectUtil.ConvertToFlatList(package.DocumentList);
                            package.FileAction = false;

                            // check out package
                            pRes = await ICDocumentUtil.CheckOutAsync(package);
                            // On success the file is opened from the path of the selected document
                            // and the list is reloaded to show the new state. A Warning result
                            // gets its own message, and any other result besides Error is silent.
                            UIUtil.CloseWaitDialog(dlgWait);
                            if (pRes.Good)
                            {
                                // we need to open "cDoc" not "dlg.Package.Documents[0]" since they are different objects
                                ICDocumentUtil.OpenFile(DocumentUtil.GetFilePath(cDoc, false));

                                // update document list
                                RefreshDocumentList();
                            }
                            else
                            {
                                if(pRes.Result == ResultStatus.Warning)
                                {
                                    MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR, pRes.Message);
                                }
                                else if (pRes.Result == ResultStatus.Error)
                                {
                                    MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_DOC_CHECK_OUT_ERROR, pRes.Message);
                                }
                            }
                        }
                    }
                }
                else
                {
                    MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_DOC_CHECK_OUT_ERROR, pRes.Message);
                }
            }
        }

        /// <summary>
        /// Permission uses CanCheckIn, the same rule that enables this button. Only the selected
        /// document is sent. On success the local document list is updated before the form's list
        /// is reloaded, and draft buttons are refreshed if any draft is involved.
        /// </summary>
        private async void TBUndoChceckOut_Click(object sender, EventArgs e)
        {
            var cDoc = SelectedDocument;
            if (cDoc != null && ICDocumentUtil.CanCheckIn(cDoc))
            {
                var package = new ICPackage();
                package.Add(cDoc);
                var dlgWait = UIUtil.ShowWaitDialog(Properties.Resources.IDS_MSG_WAIT_UNDO_CHECK_OUT);
                var pRes = await ICDocumentUtil.UndoCheckOutAsync(package);
                UIUtil.CloseWaitDialog(dlgWait);
                if (pRes.Good)
                {
                    var pkg = pRes.ProcessObject as ICPackage;
                    if (pkg != null && pkg.HasDocument)
                    {
                        DocumentUtil.UpdateDocumentList(pkg.DocumentList, false);

                        RefreshDocumentList();
                        if (pkg.DocumentList.ContainsDraft)
                        {
                            DraftDocumentUtil.RefreshDraftButtons();
                        }
                    }
                }
                else
                {
                    MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_DOC_UNDO_CHECK_OUT_ERROR, pRes.Message);
                }
            }
        }

        /// <summary>
        /// An Info result counts as success, like Good. The file is then opened from the local
        /// record found by id, using its DocName. If no local record exists, nothing opens and no
        /// message is shown.
        /// </summary>
        private async void TBView_Click(object sender, EventArgs e)
        {
            var cDoc = SelectedDocument;
            if (cDoc != null && cDoc.Id > 0)
            {
                var dlgWait = UIUtil.ShowWaitDialog(Properties.Resources.IDS_MSG_WAIT_VIEW_DOC);
                var pRes = await ICDocumentUtil.ViewDocumentAsync(cDoc.Id);
                UIUtil.CloseWaitDialog(dlgWait);
                if (pRes.Good || pRes.Result == ResultStatus.Info)
                {
                    var doc = DocumentUtil.GetDocById(cDoc.Id);
                    if(doc != null)
                    {
                        ICDocumentUtil.OpenFile(DocumentUtil.GetFilePath(doc.DocName));
                    }
                }
                else
                {
                    MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_DOC_VIEW_DOCUMENT_ERROR, pRes.Message);
                }
            }
        }

        /// <summary>
        /// The returned object is read as a string and shown in a non-modal dialog, so the main
        /// form stays usable. A result that isn't a string yields a null Information value.
        /// </summary>
        private async void TBShare_Click(object sender, EventArgs e)
        {
            var cDoc = SelectedDocument;
            if (cDoc != null && cDoc.Id > 0)
            {
                var dlgWait = UIUtil.ShowWaitDialog(Properties.Resources.IDS_MSG_WAIT_SHARE_DOC);
                var pRes = await ICDocumentUtil.ShareDocumentAsync(cDoc.Id);
                UIUtil.CloseWaitDialog(dlgWait);
                if (pRes.Good)
                {
                    var url = pRes.ProcessObject as string;
                    var dlg = new InformationDialog
                    {
                        DisplayTitle = Properties.Resources.IDS_UI_VIEWING_URL_TITLE,
                        Information = url
                    };
                    dlg.Show();
                }
                else
                {
                    MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_DOC_SHARE_DOCUMENT_ERROR, pRes.Message);
                }
            }
        }

        private void TBClose_Click(object sender, EventArgs e)
        {
            Close();
        }
        #endregion

        #region Windows Form Designer generated code
        /// <summary>
        /// treeImgList is created with this container, so Dispose releases it through components.
        /// The other controls are children of the form and are released by base.Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private SplitContainer splitContainer1;
        private SplitContainer splitContainer2;
        private ToolStrip TooBar;
        private ToolStripButton TBNewFolder;
        private FolderTreeControl ucFolderTree;
        private DocumentListControl ucDocumentList;
        private ImageList treeImgList;
        private DocumentControl utDocumentDetail;
        private ToolStripButton TBClose;
        private ToolStripButton TBRefresh;
        private ToolStripButton TBCheckIn;
        private ToolStripButton TBCheckOut;
        private ToolStripButton TBUndoChceckOut;
        private ToolStripButton TBView;
        private ToolStripButton TBShare;

        /// <summary>
        /// Only the components container is disposed here, and only when disposing is true.
        /// Everything else goes to the Form base class.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Besides building the layout, this is where every event handler in the form is attached:
        /// the tree and list selection events, the detail pane's GoToDocument, each toolbar Click,
        /// and the form's Load and FormClosing. If a subscription is removed here, that part of the
        /// chain stops working. The image list keys set at indexes 0 and 1 are the ones
        /// LoadFolderTree uses for unselected and selected nodes.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.splitContainer1 = new SplitContainer();
            this.ucFolderTree = new FolderTreeControl();
            this.splitContainer2 = new SplitContainer();
            this.ucDocumentList = new DocumentListControl();
            this.utDocumentDetail = new DocumentControl();
            this.TooBar = new ToolStrip();
            this.TBRefresh = new ToolStripButton();
            this.TBNewFolder = new ToolStripButton();
            this.TBCheckIn = new ToolStripButton();
            this.TBCheckOut = new ToolStripButton();
            this.TBUndoChceckOut = new ToolStripButton();
            this.TBView = new ToolStripButton();
            this.TBShare = new ToolStripButton();
            this.TBClose = new ToolStripButton();
            this.treeImgList = new ImageList(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).BeginInit();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            this.TooBar.SuspendLayout();
            this.SuspendLayout();
            // 
            // splitContainer1
            // 
            resources.ApplyResources(this.splitContainer1, "splitContainer1");
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Panel1.Controls.Add(this.ucFolderTree);
            this.splitContainer1.Panel2.Controls.Add(this.splitContainer2);
            // 
            // ucFolderTree
            // 
            resources.ApplyResources(this.ucFolderTree, "ucFolderTree");
            this.ucFolderTree.ImageList = null;
            this.ucFolderTree.Name = "ucFolderTree";
            this.ucFolderTree.TreeNodeSelectionChanged += new FolderTreeControl.ICEventHandler(this.UcFolderTree_TreeNodeSelectionChanged);
            // 
            // splitContainer2
            // 
            resources.ApplyResources(this.splitContainer2, "splitContainer2");
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Panel1.Controls.Add(this.ucDocumentList);
            this.splitContainer2.Panel2.Controls.Add(this.utDocumentDetail);
            // 
            // ucDocumentList
            // 
            resources.ApplyResources(this.ucDocumentList, "ucDocumentList");
            this.ucDocumentList.DocumentList = null;
            this.ucDocumentList.Name = "ucDocumentList";
            this.ucDocumentList.ReadOnly = false;
            this.ucDocumentList.DocumentSelectionChanged += new DocumentListControl.ICEventHandler(this.UcDocumentList_DocumentSelectionChanged);
            // 
            // utDocumentDetail
            // 
            resources.ApplyResources(this.utDocumentDetail, "utDocumentDetail");
            this.utDocumentDetail.Document = null;
            this.utDocumentDetail.Name = "utDocumentDetail";
            this.utDocumentDetail.ReadOnly = false;
            this.utDocumentDetail.RootFolder = null;
            this.utDocumentDetail.GoToDocument += new DocumentControl.ICEventHandler(this.UtDocumentDetail_GoToDocument);
            // 
            // TooBar
            // 
            resources.ApplyResources(this.TooBar, "TooBar");
            this.TooBar.GripMargin = new Padding(4);
            this.TooBar.ImageScalingSize = new System.Drawing.Size(32, 32);
            this.TooBar.Items.AddRange(new ToolStripItem[] {
            this.TBRefresh,
            this.TBNewFolder,
            this.TBCheckIn,
            this.TBCheckOut,
            this.TBUndoChceckOut,
            this.TBView,
            this.TBShare,
            this.TBClose});
            this.TooBar.Name = "TooBar";
            // 
            // TBRefresh
            // 
            resources.ApplyResources(this.TBRefresh, "TBRefresh");
            this.TBRefresh.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.TBRefresh.Image = Properties.Resources.Refresh;
            this.TBRefresh.Name = "TBRefresh";
            this.TBRefresh.Click += new EventHandler(this.TBRefresh_Click);
            // 
            // TBNewFolder
            // 
            resources.ApplyResources(this.TBNewFolder, "TBNewFolder");
            this.TBNewFolder.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.TBNewFolder.Image = Properties.Resources.NewFolder;
            this.TBNewFolder.Name = "TBNewFolder";
            this.TBNewFolder.Click += new EventHandler(this.TBNewFolder_Click);
            // 
            // TBCheckIn
            // 
            resources.ApplyResources(this.TBCheckIn, "TBCheckIn");
            this.TBCheckIn.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.TBCheckIn.Image = Properties.Resources.CheckIn;
            this.TBCheckIn.Name = "TBCheckIn";
            this.TBCheckIn.Click += new EventHandler(this.TBCheckIn_Click);
            // 
            // TBCheckOut
            // 
            resources.ApplyResources(this.TBCheckOut, "TBCheckOut");
            this.TBCheckOut.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.TBCheckOut.Image = Properties.Resources.CheckOut;
            this.TBCheckOut.Name = "TBCheckOut";
            this.TBCheckOut.Click += new EventHandler(this.TBCheckOut_Click);
            // 
            // TBUndoChceckOut
            // 
            resources.ApplyResources(this.TBUndoChceckOut, "TBUndoChceckOut");
            this.TBUndoChceckOut.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.TBUndoChceckOut.Image = Properties.Resources.UndoCheckout;
            this.TBUndoChceckOut.Name = "TBUndoChceckOut";
            this.TBUndoChceckOut.Click += new EventHandler(this.TBUndoChceckOut_Click);
            // 
            // TBView
            // 
            resources.ApplyResources(this.TBView, "TBView");
            this.TBView.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.TBView.Image = Properties.Resources.View;
            this.TBView.Name = "TBView";
            this.TBView.Click += new EventHandler(this.TBView_Click);
            // 
            // TBShare
            // 
            resources.ApplyResources(this.TBShare, "TBShare");
            this.TBShare.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.TBShare.Image = Properties.Resources.Share;
            this.TBShare.Name = "TBShare";
            this.TBShare.Click += new EventHandler(this.TBShare_Click);
            // 
            // TBClose
            // 
            resources.ApplyResources(this.TBClose, "TBClose");
            this.TBClose.DisplayStyle = ToolStripItemDisplayStyle.Image;
            this.TBClose.Image = Properties.Resources.Exit;
            this.TBClose.Name = "TBClose";
            this.TBClose.Click += new EventHandler(this.TBClose_Click);
            // 
            // treeImgList
            // 
            this.treeImgList.ImageStream = ((ImageListStreamer)(resources.GetObject("treeImgList.ImageStream")));
            this.treeImgList.TransparentColor = System.Drawing.Color.Transparent;
            this.treeImgList.Images.SetKeyName(0, "directory_closed.png");
            this.treeImgList.Images.SetKeyName(1, "directory_open.png");
            // 
            // MainForm
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.TooBar);
            this.Controls.Add(this.splitContainer1);
            this.MinimizeBox = false;
            this.Name = "MainForm";
            this.ShowInTaskbar = false;
            this.FormClosing += new FormClosingEventHandler(this.MainForm_FormClosing);
            this.Load += new EventHandler(this.MainForm_Load);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).EndInit();
            this.splitContainer2.ResumeLayout(false);
            this.TooBar.ResumeLayout(false);
            this.TooBar.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
