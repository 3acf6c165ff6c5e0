/*
 * Shows a folder hierarchy in a TreeView and reports the folder behind the selected node. DrawTree
 * rebuilds all nodes from an ICFolderList through TreeViewUtil, and each node carries its ICFolder
 * in Tag. AddTreeNode later inserts a single folder under the node whose folder id equals the new
 * folder's ParentId. The indexes set through ImageIndex and SelectedImageIndex apply only to nodes
 * created after they are set, so set them before DrawTree. Selection changes raise
 * TreeNodeSelectionChanged with the selected folder.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.WinUI.Utils;

namespace PELVILIN.Client.WinUI
{
    public partial class FolderTreeControl : UserControl
    {
        public delegate void ICEventHandler(object sender, ICEventArgs e);
        public event ICEventHandler TreeNodeSelectionChanged;

        /// <summary>
        /// Holds the list last passed to DrawTree, which may be null.
        /// </summary>
        private ICFolderList m_list;

        /// <summary>
        /// -1 is the TreeNode default, under which a node falls back to the TreeView's own image
        /// index.
        /// </summary>
        private int m_imageIndex = -1;
        private int m_selectedImageIndes = -1;

        public FolderTreeControl()
        {
            InitializeComponent();
        }

        #region properties

        public TreeView Tree
        {
            get { return m_tree; }
        }

        public ImageList ImageList
        {
            get
            {
                return m_tree.ImageList;
            }

            set
            {
                m_tree.ImageList = value;
            }
        }

        /// <summary>
        /// Write-only; affects nodes added afterwards, not existing ones.
        /// </summary>
        public int ImageIndex
        {
            set { m_imageIndex = value; }
        }

        public int SelectedImageIndex
        {
            set { m_selectedImageIndes = value; }
        }

        /// <summary>
        /// The first top-level node's folder, or null for an empty tree or a Tag that is not an
        /// ICFolder. If several top-level folders were drawn, only the first counts.
        /// </summary>
        public ICFolder RootFolder
        {
            get
            {
                TreeNode node = TreeViewUtil.GetTreeRootNode(m_tree);
                if (node != null)
                {
                    return node.Tag as ICFolder;
                }

                return null;
            }
        }

        public ICFolder SelectedFolder
        {
            get { return TreeViewUtil.GetSelectedFolder(m_tree); }
        }

        /// <summary>
        /// 0 when nothing is selected, so callers can treat 0 as no folder.
        /// </summary>
        public long SelectedFolderId
        {
            get
            {
                ICFolder folder = SelectedFolder;
                if (folder != null)
                {
                    return folder.Id;
                }

                return 0;
            }
        }

        #endregion

        #region public methods

        /// <summary>
        /// Clears the tree first, so a null or empty list leaves it empty. Each folder in the list
        /// becomes a top-level node, with its Children added recursively below it.
        /// </summary>
        public void DrawTree(ICFolderList list)
        {
            m_list = list;

            m_tree.Nodes.Clear();
            if (m_list != null && m_list.Count > 0)
            {
                foreach (ICFolder folder in m_list.List)
                {
                    TreeViewUtil.AddTreeNode(m_tree, folder, m_imageIndex, m_selectedImageIndes);
                }
            }
        }

        /// <summary>
        /// Searches every level for the parent by id; returns false when newFolder is null or no
        /// node matches its ParentId, which includes any ParentId of 0 or less.
        /// </summary>
        public bool AddTreeNode(ICFolder newFolder)
        {
            if (newFolder != null)
            {
                TreeNode treeNode = TreeViewUtil.GetTreeNodeById(m_tree, newFolder.ParentId, true);
                if (treeNode != null)
                {
                    TreeNode node = TreeViewUtil.AddTreeNode(treeNode, newFolder, m_imageIndex, m_selectedImageIndes);
                    if (node != null)
                    {
                        // Setting SelectedNode raises AfterSelect, so TreeNodeSelectionChanged
                        // fires for the new folder.
                        m_tree.SelectedNode = node;
                    }

                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Depth-first search of the whole tree; null when absent or when folderId is 0 or less.
        /// </summary>
        public TreeNode GetTreeNode(long folderId)
        {
            return TreeViewUtil.GetTreeNodeById(m_tree, folderId, true);
        }
        #endregion

        #region event handlers

        protected virtual void OnTreeNodeSelectionChanged(ICEventArgs e)
        {
            if (TreeNodeSelectionChanged != null)
            {
                TreeNodeSelectionChanged(this, e);
            }
        }

        /// <summary>
        /// The event carries SelectedFolder, which is null if the selected node's Tag is not an
        /// ICFolder.
        /// </summary>
        private void Tree_AfterSelect(object sender, TreeViewEventArgs e)
        {
            ICEventArgs arg = new ICEventArgs(SelectedFolder);
            OnTreeNodeSelectionChanged(arg);
        }
        #endregion
    }
}
