/*
 * Builds and searches WinForms trees whose nodes carry domain objects in Tag. The AddTreeNode
 * overloads create a node for an ICFolder or ICDocument and recurse into its children or
 * references, so one call adds a whole subtree. The overloads taking a TreeView add top-level
 * nodes and catch exceptions, returning null, while the TreeNode overloads let exceptions
 * propagate. Lookup helpers read the selected node's Tag or search nodes by folder id through
 * NodeIdMatch or by text, depth-first, returning the first match. Folder ids of 0 or less never
 * match, so 0 serves as none.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using VELVEVO.Common.Utils;
using PELVILIN.Client.Common.Objects;

namespace PELVILIN.Client.WinUI
{
    public static class TreeViewUtil
    {
        /// <summary>
        /// Adds item as a top-level node; its children go through the TreeNode overload. Any
        /// exception, such as from a null item, is written to Trace and gives null, while nodes
        /// already added stay in the tree.
        /// </summary>
        public static TreeNode AddTreeNode(TreeView view, ICFolder item, int imageIndex = -1, int selectedImageIndex = -1)
        {
            try
            {
                TreeNode node = view.Nodes.Add(item.Name);
                node.Tag = item;
                node.ImageIndex = imageIndex;
                node.SelectedImageIndex = selectedImageIndex;

                if (item.HasChildren)
                {
                    foreach (ICFolder folder in item.Children.List)
                    {
                        AddTreeNode(node, folder, imageIndex, selectedImageIndex);
                    }
                }

                return node;
            }
            catch (Exception e)
            {
                System.Diagnostics.Trace.WriteLine("Error: " + e.Message);
            }

            return null;
        }

        /// <summary>
        /// Recursion depth equals folder nesting depth, and the same image index pair is applied to
        /// every descendant.
        /// </summary>
        public static TreeNode AddTreeNode(TreeNode parentNode, ICFolder item, int imageIndex = -1, int selectedImageIndex = -1)
        {
            TreeNode node = parentNode.Nodes.Add(item.Name);
            node.Tag = item;
            node.ImageIndex = imageIndex;
            node.SelectedImageIndex = selectedImageIndex;

            if (item.HasChildren)
            {
                foreach (ICFolder folder in item.Children.List)
                {
                    AddTreeNode(node, folder, imageIndex, selectedImageIndex);
                }
            }

            return node;
        }

        /// <summary>
        /// Adds each folder under parentNode in list order; a null list throws.
        /// </summary>
        public static void AddTreeNodes(TreeNode parentNode, ICFolderList list, int imageIndex = -1, int selectedImageIndex = -1)
        {
            foreach (ICFolder item in list.List)
            {
                AddTreeNode(parentNode, item, imageIndex, selectedImageIndex);
            }
        }

        /// <summary>
        /// Label example: FolderPath "docs", Name "a.txt", RevisionNumber 3 gives "docs/a.txt
        /// version 3"; when StringUtil.RealString rejects FolderPath it gives "a.txt version 3".
        /// Each referenced document becomes a child node, recursively.
        /// </summary>
        public static TreeNode AddTreeNode(TreeView view, ICDocument item, int imageIndex = -1, int selectedImageIndex = -1)
        {
            try
            {
                string name;
                if (StringUtil.RealString(item.FolderPath))
                {
                    name = String.Format("{0}/{1} version {2}", item.FolderPath, item.Name, item.Version.RevisionNumber);
                }
                else
                {
                    name = String.Format("{0} version {1}", item.Name, item.Version.RevisionNumber);
                }

                TreeNode node = view.Nodes.Add(name);
                node.Tag = item;
                node.ImageIndex = imageIndex;
                node.SelectedImageIndex = selectedImageIndex;

                if (item.ReferenceList != null && item.ReferenceList.Count > 0)
                {
                    foreach (ICDocument doc in item.ReferenceList.List)
                    {
                        AddTreeNode(node, doc, imageIndex, selectedImageIndex);
                    }
                }

                return node;
            }
            catch (Exception e)
            {
                System.Diagnostics.Trace.WriteLine("Error: " + e.Message);
            }

            return null;
        }

        /// <summary>
        /// Same label and recursion as the TreeView overload, but exceptions reach the caller.
        /// </summary>
        public static TreeNode AddTreeNode(TreeNode parentNode, ICDocument item, int imageIndex = -1, int selectedImageIndex = -1)
        {
            string name;
            if (StringUtil.RealString(item.FolderPath))
            {
                name = String.Format("{0}/{1} version {2}", item.FolderPath, item.Name, item.Version.RevisionNumber);
            }
            else
            {
                name = String.Format("{0} version {1}", item.Name, item.Version.RevisionNumber);
            }

            TreeNode node = parentNode.Nodes.Add(name);
            node.Tag = item;
            node.ImageIndex = imageIndex;
            node.SelectedImageIndex = selectedImageIndex;

            if (item.ReferenceList != null && item.ReferenceList.Count > 0)
            {
                foreach (ICDocument doc in item.ReferenceList.List)
                {
                    AddTreeNode(node, doc, imageIndex, selectedImageIndex);
                }
            }

            return node;
        }

        /// <summary>
        /// Returns the selected node's Tag of whatever type, or null with no selection.
        /// </summary>
        public static object GetSelectedObject(TreeView view)
        {
            TreeNode node = view.SelectedNode;
            if (node != null)
            {
                return node.Tag;
            }

            return null;
        }

        /// <summary>
        /// Null when nothing is selected or the Tag is not an ICFolder, as for document nodes.
        /// </summary>
        public static ICFolder GetSelectedFolder(TreeView view)
        {
            object selectedObject = GetSelectedObject(view);
            if (selectedObject != null)
            {
                return selectedObject as ICFolder;
            }

            return null;
        }

        /// <summary>
        /// 0 stands for no folder selected.
        /// </summary>
        public static long GetSelectedId(TreeView view)
        {
            ICFolder folder = GetSelectedFolder(view);
            if (folder != null)
            {
                return folder.Id;
            }

            return 0;
        }

        /// <summary>
        /// Returns the folder's Name rather than the node text, and an empty string when no folder
        /// is selected.
        /// </summary>
        public static string GetSelectedNodeName(TreeView view)
        {
            ICFolder folder = GetSelectedFolder(view);
            if (folder != null)
            {
                return folder.Name;
            }

            return string.Empty;
        }

        public static string GetSelectedNodeText(TreeView view)
        {
            TreeNode node = view.SelectedNode;
            if (node != null)
            {
                return node.Text;
            }

            return string.Empty;
        }

        /// <summary>
        /// Setting SelectedNode raises the view's AfterSelect event; returns false when no node has
        /// this id.
        /// </summary>
        public static bool SelectNodeByFolderId(TreeView view, long id)
        {
            TreeNode node = GetTreeNodeById(view, id, true);
            if (node != null)
            {
                view.SelectedNode = node;
                return true;
            }

            return false;
        }

        /// <summary>
        /// The first top-level node, or null for an empty tree.
        /// </summary>
        public static TreeNode GetTreeRootNode(TreeView view)
        {
            if (view.Nodes.Count > 0)
            {
                return view.Nodes[0];
            }

            return null;
        }
        
        /// <summary>
        /// Pre-order search: each top-level node is checked before its descendants and the first
        /// match wins. With recursive false, only top-level nodes are checked.
        /// </summary>
        public static TreeNode GetTreeNodeById(TreeView view, long id, bool recursive)
        {
            if (recursive)
            {
                foreach (TreeNode item in view.Nodes)
                {
                    if (NodeIdMatch(item, id))
                    {
                        return item;
                    }

                    TreeNode node = GetTreeNodeById(item, id, recursive);
                    if (node != null)
                    {
                        return node;
                    }
                }
            }
            else
            {
                foreach (TreeNode item in view.Nodes)
                {
                    if (NodeIdMatch(item, id))
                    {
                        return item;
                    }
                }
            }
            
            return null;
        }

        /// <summary>
        /// Same search starting from parentNode's children; parentNode itself is never compared.
        /// </summary>
        public static TreeNode GetTreeNodeById(TreeNode parentNode, long id, bool recursive)
        {
            if (recursive)
            {
                foreach (TreeNode item in parentNode.Nodes)
                {
                    if (NodeIdMatch(item, id))
                    {
                        return item;
                    }

                    TreeNode node = GetTreeNodeById(item, id, recursive);
                    if (node != null)
                    {
                        return node;
                    }
                }
            }
            else
            {
                foreach (TreeNode item in parentNode.Nodes)
                {
                    if (NodeIdMatch(item, id))
                    {
                        return item;
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Equal only when both Tags are ICFolders with the same positive Id. Example: ids 5 and 5
        /// give true; two non-folder nodes both give id 0 and so false.
        /// </summary>
        public static bool TreeNodesEqual(TreeNode node1, TreeNode node2)
        {
            if (node1 != null && node2 != null)
            {
                long id1 = 0;
                long id2 = 0;

                ICFolder folder1 = node1.Tag as ICFolder;
                if (folder1 != null)
                {
                    id1 = folder1.Id;
                }

                ICFolder folder2 = node2.Tag as ICFolder;
                if (folder2 != null)
                {
                    id2 = folder2.Id;
                }

                return ( (id1 == id2) && (id1 > 0));
            }

            return false;
        }

        /// <summary>
        /// Shared predicate: false for a null node, an id of 0 or less, or a Tag that is not an
        /// ICFolder.
        /// </summary>
        private static bool NodeIdMatch(TreeNode node, long id)
        {
            if (node != null && id > 0)
            {
                ICFolder folder = node.Tag as ICFolder;
                if (folder != null)
                {
                    return (folder.Id == id);
                }
            }

            return false;
        }

        /// <summary>
        /// Compares node Text through StringUtil.StringEqual with true as the third argument; with
        /// deep, each node's subtree is searched before its next sibling. Document nodes must be
        /// matched by their full label, such as "docs/a.txt version 3".
        /// </summary>
        public static TreeNode GetNodeByText(TreeView view, string text, bool deep = true)
        {
            foreach (TreeNode item in view.Nodes)
            {
                if (StringUtil.StringEqual(item.Text, text, true))
                {
                    return item;
                }

                if (deep)
                {
                    TreeNode node = GetNodeByText(item, text, deep);
                    if (node != null)
                    {
                        return node;
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Searches node's children and, with deep, their subtrees; node itself is not compared.
        /// </summary>
        public static TreeNode GetNodeByText(TreeNode node, string text, bool deep = true)
        {
            foreach (TreeNode item in node.Nodes)
            {
                if (StringUtil.StringEqual(item.Text, text, true))
                {
                    return item;
                }

                if (deep)
                {
                    TreeNode result = GetNodeByText(item, text, deep);
                    if (result != null)
                    {
                        return result;
                    }
                }
            }

            return null;
        }
    }
}
