namespace PELVILIN.Client.WinUI.Dialogs
{
    partial class CheckInDialog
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CheckInDialog));
            System.Windows.Forms.DataGridViewCellStyle headerStyle = new System.Windows.Forms.DataGridViewCellStyle();
            this.m_docGrid = new System.Windows.Forms.DataGridView();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.chkUndoCheckOut = new System.Windows.Forms.CheckBox();
            this.chkDeleteLocal = new System.Windows.Forms.CheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.m_docGrid)).BeginInit();
            this.SuspendLayout();
            // 
            // m_docGrid
            // 
            this.m_docGrid.AllowUserToAddRows = false;
            this.m_docGrid.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.m_docGrid, "m_docGrid");
            this.m_docGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.m_docGrid.BackgroundColor = System.Drawing.SystemColors.Control;
            headerStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            headerStyle.BackColor = System.Drawing.SystemColors.Control;
            headerStyle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            headerStyle.ForeColor = System.Drawing.SystemColors.WindowText;
            headerStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            headerStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            headerStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.m_docGrid.ColumnHeadersDefaultCellStyle = headerStyle;
            this.m_docGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_docGrid.Name = "m_docGrid";
            this.m_docGrid.RowHeadersVisible = false;
            this.m_docGrid.ShowEditingIcon = false;
            this.m_docGrid.CellBeginEdit += new System.Windows.Forms.DataGridViewCellCancelEventHandler(this.DocGrid_CellBeginEdit);
            this.m_docGrid.ColumnWidthChanged += new System.Windows.Forms.DataGridViewColumnEventHandler(this.DocGrid_ColumnWidthChanged);
            // 
            // btnOK
            // 
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.BtnOK_Click);
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.BtnCancel_Click);
            // 
            // chkUndoCheckOut
            // 
            resources.ApplyResources(this.chkUndoCheckOut, "chkUndoCheckOut");
            this.chkUndoCheckOut.Checked = true;
            this.chkUndoCheckOut.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkUndoCheckOut.Name = "chkUndoCheckOut";
            this.chkUndoCheckOut.UseVisualStyleBackColor = true;
            // 
            // chkDeleteLocal
            // 
            resources.ApplyResources(this.chkDeleteLocal, "chkDeleteLocal");
            this.chkDeleteLocal.Name = "chkDeleteLocal";
            this.chkDeleteLocal.UseVisualStyleBackColor = true;
            this.chkDeleteLocal.CheckedChanged += new System.EventHandler(this.ChkDeleteLocal_CheckedChanged);
            // 
            // CheckInDialog
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.chkDeleteLocal);
            this.Controls.Add(this.chkUndoCheckOut);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.m_docGrid);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "CheckInDialog";
            this.Load += new System.EventHandler(this.CheckInDialog_Load);
            ((System.ComponentModel.ISupportInitialize)(this.m_docGrid)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.DataGridView m_docGrid;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.CheckBox chkUndoCheckOut;
        private System.Windows.Forms.CheckBox chkDeleteLocal;
    }
}
