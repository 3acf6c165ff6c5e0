using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Utils;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.UserControls
{
    public partial class FolderTreeControl : UserControl
    {
        #region Constructors

        public FolderTreeControl()
        {
            InitializeComponent();
        }

        #endregion Constructors

        #region Properties

        public long SelectedFolderId { get { return this.SelectedFolder != null ? this.SelectedFolder.Id : -1; } }
        public ICFolder SelectedFolder { get; private set; }
        public ImageList ImageList 
        {
            get { return this.m_imageList; }
            set
            {
                if (value != null)
                {
                    this.m_imageList = value;
                    this.m_imageList.ColorDepth = ColorDepth.Depth32Bit;
                    this.m_imageList.Images.Add("Folder_Open.png", ResourceUtil.ResourceImage("Folder1.png"));
                    this.m_imageList.Images.Add("Folder_Member.png", ResourceUtil.ResourceImage("Folder1.png"));
                    this.m_imageList.Images.Add("Folder_Admin.png", ResourceUtil.ResourceImage("Folder1.png"));
                    this.m_imageList.Images.Add("Package.png", ResourceUtil.ResourceImage("PackageB.png"));
                    this.m_imageList.Images.Add("Reference.png", ResourceUtil.ResourceImage("RefBase.png"));
                    this.m_imageList.Images.Add("Base_p.png", ResourceUtil.ResourceImage("BasePG.png"));
                    this.m_imageList.Images.Add("Doc_m.png", ResourceUtil.ResourceImage("DocR.png"));
                    this.m_imageList.Images.Add("Doc_r.png", ResourceUtil.ResourceImage("DocRM.png"));
                    this.m_imageList.Images.Add("Summary.png", ResourceUtil.ResourceImage("TextFile.png"));
                    this.m_imageList.Images.Add("Doc_n.png", ResourceUtil.ResourceImage("DocFolder.png"));
                }
            }
        }
        public int ImageIndex { get; set; }
        public int SelectedImageIndex { get; set; }

        #endregion Properties

        #region Private Methods

        public void InitProperties()
        {
#if DOTNET48
            this.m_treeView.BackColor = SystemColors.Control;
#else
            this.m_treeView.BackColor = SystemColors.ControlLightLight;
#endif
            this.m_treeView.BorderStyle = BorderStyle.Fixed3D;
            if (this.ImageList != null)
            {
                this.m_treeView.ImageList = this.ImageList;
            }
            this.m_treeView.Nodes.Clear();
        }

        #endregion Private Methods

        #region Tree Methods

        public void DrawTree(ICFolderList list)
        {
            this.InitProperties();
            TreeNode node = NodeUtil.GetFolderNode(false, false, false);
            NodeUtil.AddFolderList(node, list, this.ImageIndex, this.SelectedImageIndex);
            this.m_treeView.Nodes.Add(node);
            this.m_treeView.ExpandAll();
            this.m_treeView.SelectedNode = this.m_treeView.Nodes[0];
        }

        public void AddTreeNode(ICFolder folder)
        {
            TreeNode pn = this.m_treeView.SelectedNode;
            NodeUtil.AddFolderNode(pn, folder, this.ImageIndex, this.SelectedImageIndex);
            this.m_treeView.ExpandAll();
            pn.SelectedImageIndex = this.SelectedImageIndex;
            this.m_treeView.SelectedNode = pn;
        }

        public async void UpdateTreeAsync(ICFolderList list)
        {
            this.Cursor = Cursors.WaitCursor;
            Application.DoEvents();
            await TreeUtil.UpdateTreeNodesAsync(this.m_treeView.Nodes[0], list);
            this.Cursor = Cursors.Default;
        }

        #endregion Tree Methods

        #region Event Handlers

        private void TreeView_AfterSelect(object sender, TreeViewEventArgs e)
        {
            TreeNode node = this.m_treeView.SelectedNode;
            if (node != null)
            {
                node.ImageIndex = node.SelectedImageIndex = SelectedImageIndex;
                if (node.Tag is ICFolder)
                {
                    ICFolder folder = node.Tag as ICFolder;
#if DEBUG
                    Trace.WriteLine(folder);
#endif
                    this.SelectedFolder = folder;
                }
                this.OnTreeNodeSelectionChanged(this.SelectedFolder);
            }
        }

        #endregion Event Handlers

        #region Context - Event Handlers

        private void OnTreeNodeSelectionChanged(ICFolder folder)
        {
            this.RaiseEvent(TreeNodeSelectionChanged, new ICEventArgs(folder));
        }

        #endregion Context - Event Handlers

        #region Public Events

        public event ICEventHandler TreeNodeSelectionChanged;

        #endregion Public Events
    }
}
