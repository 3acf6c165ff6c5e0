namespace PELVILIN.Client.WinUI
{
    partial class DocumentListControl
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
            this.m_list = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)(this.m_list)).BeginInit();
            this.SuspendLayout();
            // 
            // m_list
            // 
            this.m_list.AllowUserToAddRows = false;
            this.m_list.AllowUserToDeleteRows = false;
            this.m_list.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.m_list.BackgroundColor = System.Drawing.SystemColors.Control;
            this.m_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_list.Dock = System.Windows.Forms.DockStyle.Fill;
            this.m_list.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.m_list.Location = new System.Drawing.Point(0, 0);
            this.m_list.MultiSelect = false;
            this.m_list.Name = "m_list";
            this.m_list.ReadOnly = true;
            this.m_list.RowHeadersVisible = false;
            this.m_list.RowHeadersWidth = 51;
            this.m_list.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.m_list.ShowEditingIcon = false;
            this.m_list.Size = new System.Drawing.Size(623, 177);
            this.m_list.TabIndex = 0;
            this.m_list.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.List_CellMouseDoubleClick);
            this.m_list.DataBindingComplete += new System.Windows.Forms.DataGridViewBindingCompleteEventHandler(this.List_DataBindingComplete);
            this.m_list.SelectionChanged += new System.EventHandler(this.List_SelectionChanged);
            // 
            // DocumentListControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.m_list);
            this.Name = "DocumentListControl";
            this.Size = new System.Drawing.Size(623, 177);
            ((System.ComponentModel.ISupportInitialize)(this.m_list)).EndInit();
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.DataGridView m_list;
    }
}
