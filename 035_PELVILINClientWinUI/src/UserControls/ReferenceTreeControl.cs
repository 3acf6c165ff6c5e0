using PELVILIN.Client.Common.Objects;
using System.ComponentModel;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.UserControls
{
    /// <summary> ReferenceTreeControl </summary> 
    public partial class ReferenceTreeControl : UserControl
    {
        #region Public Delegates
        /// <summary>ICEventHandler</summary> 
        public delegate void ICEventHandler(object sender, ICEventArgs e);
        #endregion

        #region Public Event
        /// <summary>Tree Node Selection Changed</summary>
        /// <returns></returns>
        [Category("Tree Node Selection Changed"), Description("Tree Node Selection Changed"), Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public event ICEventHandler TreeNodeSelectionChanged;
        #endregion

        //--------------------------------
        // Members
        //--------------------------------
        #region Public Properties
        /// <summary> DocumentList to display </summary>
        public ICDocumentList ReferenceList { get; set; }

        /// <summary> Reference TreeView </summary>
        public TreeView ReferenceTree
        {
            get
            {
                // Returns the live control, so node changes made through it are replaced on the
                // next SetData.
                return m_refTree;
            }
        }

        /// <summary> Selected Node </summary>
        public TreeNode SelectedNode
        {
            get
            {
                return m_refTree.SelectedNode;
            }
        }

        /// <summary> Selected Document </summary>
        public ICDocument SelectedDocument
        {
            get
            {
                if (SelectedNode != null)
                {
                    // Null when the node's Tag is not an ICDocument.
                    return (SelectedNode.Tag as ICDocument);
                }
                return null;
            }
        }
        #endregion

        /// <summary>ReferenceTreeControl</summary>
        public ReferenceTreeControl()
        {
            InitializeComponent();
        }

        #region public Methods
        /// <summary> ViewReferenceHierarchy </summary> 
        public void SetData()
        {
            // Cleared first, so each call replaces the tree. A null or empty ReferenceList leaves
            // it empty.
            m_refTree.Nodes.Clear();

            if ((ReferenceList != null) && (ReferenceList.Count > 0))
            {
                foreach (ICDocument doc in ReferenceList.List)
                {
                    // Only the top-level documents are added here. Everything below each one is
                    // left to TreeViewUtil.AddTreeNode.
                    TreeViewUtil.AddTreeNode(m_refTree, doc);
                }
            }
        }
        #endregion

        #region Private methods

        /// <summary> Fire TreeNodeSelectionChanged event </summary>
        /// <param name="e"></param>
        protected virtual void OnTreeNodeSelectionChanged(ICEventArgs e)
        {
            TreeNodeSelectionChanged?.Invoke(this, e);
        }

        /// <summary>  Reference Tree AfterSelect </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void RefTree_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // The event carries the selected TreeNode, not its document. Handlers read the Tag or
            // SelectedDocument.
            ICEventArgs args = new ICEventArgs(SelectedNode);
            OnTreeNodeSelectionChanged(args);
        }
        #endregion

        #region Component Designer generated code
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private System.Windows.Forms.TreeView m_refTree;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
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
            this.m_refTree = new System.Windows.Forms.TreeView();
            this.SuspendLayout();
            // 
            // m_refTree
            // 
            this.m_refTree.Dock = System.Windows.Forms.DockStyle.Fill;
            this.m_refTree.Location = new System.Drawing.Point(0, 0);
            this.m_refTree.Name = "m_refTree";
            this.m_refTree.Size = new System.Drawing.Size(312, 150);
            this.m_refTree.TabIndex = 0;
            this.m_refTree.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.RefTree_AfterSelect);
            // 
            // ReferenceTreeControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.m_refTree);
            this.Name = "ReferenceTreeControl";
            this.Size = new System.Drawing.Size(312, 150);
            this.ResumeLayout(false);
        }
        #endregion
    }
}
