/*
 * Builds TreeView nodes for folders, documents, packages and references. AddFolderList and
 * AddFolderNode call each other to copy a nested ICFolderList into the tree, with folders before
 * documents at each level. Every node carries its object in Tag and gets its own empty ContextMenu
 * whose Tag holds the same object. Folder and document nodes are attached only under a parent
 * whose Tag is an ICFolder.
 */
using PELVILIN.Client.Common;
using PELVILIN.Client.Common.Objects;
using System;
using System.Linq;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.Utils
{
    public class NodeUtil
    {
        #region Common Methods

        /// <summary>
        /// A null list adds nothing. Subfolders are added before documents, so in each folder node
        /// the folders come first.
        /// </summary>
        public static void AddFolderList(TreeNode pn, ICFolderList list, int imageIndex, int selectedImgaeIndex)
        {
            if (list != null)
            {
                if (list.HasFolder)
                {
                    list.FolderList.ToList().ForEach(c =>
                    {
                        AddFolderNode(pn, c as ICFolder, imageIndex, selectedImgaeIndex);
                    });
                }
                if (list.HasDocument)
                {
                    list.DocumentList.ToList().ForEach(c => 
                    {
                        AddFileNode(pn, c as ICDocument, imageIndex);
                    });
                }
            }
        }

        public static void AddFolderNode(TreeNode pn, ICFolder folder, int imageIndex, int selectedImgaeIndex)
        {
            // A parent without an ICFolder tag, or a null folder, is ignored without error.
            if (pn != null && pn.Tag is ICFolder && folder != null)
            {
                TreeNode cn = new TreeNode(folder.Name);
                cn.Tag = folder;
                cn.ContextMenu = CreateContextMenu();
                cn.ContextMenu.Tag = folder;
                pn.Nodes.Add(cn);
                // Recursion stops at folders marked Empty, whose contents are not read.
                if (!folder.Empty)
                {
                    AddFolderList(cn, folder.List, imageIndex, selectedImgaeIndex);
                }
            }
        }

        public static void AddFileNode(TreeNode pn, ICDocument doc, int imageIndex)
        {
            if (pn != null && pn.Tag is ICFolder)
            {
                // Packages get a node with a summary child, while other documents get a plain
                // node.
                if (doc is ICPackage)
                {
                    ICPackage pkg = doc as ICPackage;
                    pn.Nodes.Add(GetPackageNode(pkg));
                }
                else
                {
                    TreeNode cn = new TreeNode(doc.Name);
                    cn.Tag = doc;
                    cn.ContextMenu = CreateContextMenu();
                    cn.ContextMenu.Tag = doc;
                    // Plain documents always use image index 3, whatever imageIndex is passed.
                    cn.ImageIndex = cn.SelectedImageIndex = 3;
                    pn.Nodes.Add(cn);
                }
            }
        }

        #endregion Common Methods

        #region Private Methods

        private static ContextMenu CreateContextMenu()
        {
            return new ContextMenu();
        }

        private static TreeNode GetPackageNode(ICPackage package)
        {
            TreeNode pn = null;
            if(package != null)
            {
                pn = new TreeNode(package.Name);
                pn.Tag = package;
                pn.ContextMenu = CreateContextMenu();
                pn.ContextMenu.Tag = package;
                // SetImageIndex gives 0 for every document, so package nodes use the first image.
                pn.ImageIndex = pn.SelectedImageIndex = SetImageIndex(package);

                // Every package node gets one child labelled SummaryALL that holds the same
                // package in its Tag.
                TreeNode cn = new TreeNode("SummaryALL");
                cn.Tag = package;
                cn.ContextMenu = CreateContextMenu();
                cn.ContextMenu.Tag = package;
                pn.Nodes.Add(cn);
            }
            return pn;
        }

        #endregion Private Methods

        #region Public Methods

        public static TreeNode GetFolderNode(Boolean root, Boolean target, Boolean ready)
        {
            TreeNode fn = null;
            // The node wraps a new ICFolder carrying only the three flags, and its text is that
            // folder's default Name.
            ICFolder folder = new ICFolder();
            folder.Root = root;
            folder.Ready = ready;
            folder.Target = target;
            if (folder != null)
            {
                fn = new TreeNode(folder.Name);
                fn.Tag = folder;
                fn.ContextMenu = CreateContextMenu();
                fn.ContextMenu.Tag = folder;
            }
            return fn;
        }

        public static TreeNode GetReferenceNode(ICReference reference)
        {
            TreeNode reft = new TreeNode();
            // Child must be set, since its name, path and release data are read.
            ICDocument doc = reference.Child;
            string linkInfo = ICServerInfo.GetTargetInfo(doc.Released, doc.TargetOption);
            reft.Text = reference.Reversed ? "O " + doc.Name : "I " + doc.Name;
            reft.Tag = reference;
            reft.ContextMenu = CreateContextMenu();
            reft.ContextMenu.Tag = reference;
            reft.ToolTipText = String.Format("{0}{1}{2}",
                doc.Path, "/" + doc.Name, linkInfo != null ? " [" + linkInfo + "]" : String.Empty);
            reft.ForeColor = ICServerInfo.GetForeColor(reference.Child);
            reft.SelectedImageIndex = 5;
            reft.ImageIndex = 5;
            return reft;
        }

        /// <summary>
        /// Unlike the other helpers this is an instance method; it returns a folder node flagged as
        /// root.
        /// </summary>
        public TreeNode GetRootNode()
        {
            return NodeUtil.GetFolderNode(true, false, false);
        }

        public static int SetImageIndex(ICDocument doc)
        {
            return 0;
        }

        #endregion Public Methods

    }
}
