namespace PELVILIN.Client.WinUI
{
    partial class FolderTreeControl
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.m_tree = new System.Windows.Forms.TreeView();
            this.SuspendLayout();
            // 
            // m_tree
            // 
            this.m_tree.Dock = System.Windows.Forms.DockStyle.Fill;
            this.m_tree.Location = new System.Drawing.Point(0, 0);
            this.m_tree.Name = "m_tree";
            this.m_tree.Size = new System.Drawing.Size(150, 208);
            this.m_tree.TabIndex = 0;
            this.m_tree.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.Tree_AfterSelect);
            // 
            // FolderTreeControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.m_tree);
            this.Name = "FolderTreeControl";
            this.Size = new System.Drawing.Size(150, 208);
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.TreeView m_tree;
    }
}
