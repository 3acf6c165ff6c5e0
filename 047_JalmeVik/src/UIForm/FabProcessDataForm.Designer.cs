namespace JalmeVik.UIForm
{
    partial class FabProcessDataForm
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

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FabProcessDataForm));
            this.panel1 = new System.Windows.Forms.Panel();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            this.splitContainer4 = new System.Windows.Forms.SplitContainer();
            this.ultraGrid1 = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.ultraGrid2 = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.ultraGrid3 = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.splitContainer3 = new System.Windows.Forms.SplitContainer();
            this.ultraGrid4 = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.ultraGrid5 = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.toolStripExpandAll = new System.Windows.Forms.ToolStripButton();
            this.toolStripCollapseAll = new System.Windows.Forms.ToolStripButton();
            this.toolStripGraphView = new System.Windows.Forms.ToolStripComboBox();
            this.toolStripCardView = new System.Windows.Forms.ToolStripComboBox();
            this.toolStripViewCount = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripSetColumnHead = new System.Windows.Forms.ToolStripButton();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.menuItemInsertRow = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.menuItemDeleteRow = new System.Windows.Forms.ToolStripMenuItem();
            this.panel1.SuspendLayout();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            this.splitContainer4.Panel1.SuspendLayout();
            this.splitContainer4.Panel2.SuspendLayout();
            this.splitContainer4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid3)).BeginInit();
            this.splitContainer3.Panel1.SuspendLayout();
            this.splitContainer3.Panel2.SuspendLayout();
            this.splitContainer3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid5)).BeginInit();
            this.toolStrip1.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.splitContainer1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 25);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(528, 388);
            this.panel1.TabIndex = 1;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.splitContainer1.Panel1.Controls.Add(this.splitContainer2);
            this.splitContainer1.Panel2.Controls.Add(this.splitContainer3);
            this.splitContainer1.Size = new System.Drawing.Size(528, 388);
            this.splitContainer1.SplitterDistance = 217;
            this.splitContainer1.TabIndex = 0;
            // 
            // splitContainer2
            // 
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.splitContainer2.Panel1.Controls.Add(this.splitContainer4);
            this.splitContainer2.Panel2.Controls.Add(this.ultraGrid3);
            this.splitContainer2.Panel2MinSize = 75;
            this.splitContainer2.Size = new System.Drawing.Size(528, 217);
            this.splitContainer2.SplitterDistance = 98;
            this.splitContainer2.TabIndex = 0;
            // 
            // splitContainer4
            // 
            this.splitContainer4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer4.Location = new System.Drawing.Point(0, 0);
            this.splitContainer4.Name = "splitContainer4";
            this.splitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.splitContainer4.Panel1.Controls.Add(this.ultraGrid1);
            this.splitContainer4.Panel2.Controls.Add(this.ultraGrid2);
            this.splitContainer4.Size = new System.Drawing.Size(528, 98);
            this.splitContainer4.SplitterDistance = 25;
            this.splitContainer4.TabIndex = 0;
            // 
            // ultraGrid1
            // 
            this.ultraGrid1.DisplayLayout.Override.AllowMultiCellOperations = ((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)((((((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Cut) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Delete) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Undo) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Redo)));
            this.ultraGrid1.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True;
            this.ultraGrid1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ultraGrid1.Location = new System.Drawing.Point(0, 0);
            this.ultraGrid1.Name = "ultraGrid1";
            this.ultraGrid1.Size = new System.Drawing.Size(528, 25);
            this.ultraGrid1.TabIndex = 0;
            this.ultraGrid1.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.ultraGrid1_InitializeLayout);
            this.ultraGrid1.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.ultraGrid1_InitializeRow);
            this.ultraGrid1.AfterRowInsert += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid1_AfterRowInsert);
            // 
            // ultraGrid2
            // 
            this.ultraGrid2.AllowDrop = true;
            this.ultraGrid2.DisplayLayout.Override.AllowMultiCellOperations = ((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)((((((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Cut) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Delete) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Undo) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Redo)));
            this.ultraGrid2.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True;
            this.ultraGrid2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ultraGrid2.Location = new System.Drawing.Point(0, 0);
            this.ultraGrid2.Name = "ultraGrid2";
            this.ultraGrid2.Size = new System.Drawing.Size(528, 69);
            this.ultraGrid2.TabIndex = 1;
            this.ultraGrid2.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.ultraGrid2_InitializeLayout);
            this.ultraGrid2.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.ultraGrid2_InitializeRow);
            this.ultraGrid2.AfterEnterEditMode += new System.EventHandler(this.ultraGrid2_AfterEnterEditMode);
            this.ultraGrid2.AfterRowActivate += new System.EventHandler(this.ultraGrid2_AfterRowActivate);
            this.ultraGrid2.AfterRowInsert += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid2_AfterRowInsert);
            this.ultraGrid2.AfterRowUpdate += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid2_AfterRowUpdate);
            this.ultraGrid2.BeforeRowUpdate += new Infragistics.Win.UltraWinGrid.CancelableRowEventHandler(this.ultraGrid2_BeforeRowUpdate);
            this.ultraGrid2.MouseUp += new System.Windows.Forms.MouseEventHandler(this.ultraGrid2_MouseUp);
            // 
            // ultraGrid3
            // 
            this.ultraGrid3.AllowDrop = true;
            this.ultraGrid3.DisplayLayout.Override.AllowMultiCellOperations = ((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)((((((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Cut) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Delete) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Undo) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Redo)));
            this.ultraGrid3.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True;
            this.ultraGrid3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ultraGrid3.Location = new System.Drawing.Point(0, 0);
            this.ultraGrid3.Name = "ultraGrid3";
            this.ultraGrid3.Size = new System.Drawing.Size(528, 115);
            this.ultraGrid3.TabIndex = 2;
            this.ultraGrid3.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.ultraGrid3_InitializeLayout);
            this.ultraGrid3.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.ultraGrid3_InitializeRow);
            this.ultraGrid3.AfterEnterEditMode += new System.EventHandler(this.ultraGrid3_AfterEnterEditMode);
            this.ultraGrid3.AfterRowActivate += new System.EventHandler(this.ultraGrid3_AfterRowActivate);
            this.ultraGrid3.AfterRowInsert += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid3_AfterRowInsert);
            this.ultraGrid3.AfterRowUpdate += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid3_AfterRowUpdate);
            this.ultraGrid3.AfterRowFilterChanged += new Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventHandler(this.ultraGrid3_AfterRowFilterChanged);
            // 
            // splitContainer3
            // 
            this.splitContainer3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer3.Location = new System.Drawing.Point(0, 0);
            this.splitContainer3.Name = "splitContainer3";
            this.splitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.splitContainer3.Panel1.Controls.Add(this.ultraGrid4);
            this.splitContainer3.Panel2.Controls.Add(this.ultraGrid5);
            this.splitContainer3.Panel2MinSize = 75;
            this.splitContainer3.Size = new System.Drawing.Size(528, 167);
            this.splitContainer3.SplitterDistance = 43;
            this.splitContainer3.TabIndex = 0;
            // 
            // ultraGrid4
            // 
            this.ultraGrid4.AllowDrop = true;
            this.ultraGrid4.DisplayLayout.Override.AllowMultiCellOperations = ((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)((((((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Cut) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Delete) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Undo) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Redo)));
            this.ultraGrid4.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True;
            this.ultraGrid4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ultraGrid4.Location = new System.Drawing.Point(0, 0);
            this.ultraGrid4.Name = "ultraGrid4";
            this.ultraGrid4.Size = new System.Drawing.Size(528, 43);
            this.ultraGrid4.TabIndex = 3;
            this.ultraGrid4.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.ultraGrid4_InitializeLayout);
            this.ultraGrid4.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.ultraGrid4_InitializeRow);
            this.ultraGrid4.AfterEnterEditMode += new System.EventHandler(this.ultraGrid4_AfterEnterEditMode);
            this.ultraGrid4.AfterRowActivate += new System.EventHandler(this.ultraGrid4_AfterRowActivate);
            this.ultraGrid4.AfterRowInsert += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid4_AfterRowInsert);
            this.ultraGrid4.AfterRowUpdate += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid4_AfterRowUpdate);
            this.ultraGrid4.AfterRowFilterChanged += new Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventHandler(this.ultraGrid4_AfterRowFilterChanged);
            // 
            // ultraGrid5
            // 
            this.ultraGrid5.AllowDrop = true;
            this.ultraGrid5.DisplayLayout.Override.AllowMultiCellOperations = ((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)((((((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Cut) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Delete) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Undo) | Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Redo)));
            this.ultraGrid5.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True;
            this.ultraGrid5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ultraGrid5.Location = new System.Drawing.Point(0, 0);
            this.ultraGrid5.Name = "ultraGrid5";
            this.ultraGrid5.Size = new System.Drawing.Size(528, 120);
            this.ultraGrid5.TabIndex = 3;
            this.ultraGrid5.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.ultraGrid5_InitializeLayout);
            this.ultraGrid5.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.ultraGrid5_InitializeRow);
            this.ultraGrid5.AfterEnterEditMode += new System.EventHandler(this.ultraGrid5_AfterEnterEditMode);
            this.ultraGrid5.AfterRowActivate += new System.EventHandler(this.ultraGrid5_AfterRowActivate);
            this.ultraGrid5.AfterRowInsert += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid5_AfterRowInsert);
            this.ultraGrid5.AfterRowUpdate += new Infragistics.Win.UltraWinGrid.RowEventHandler(this.ultraGrid5_AfterRowUpdate);
            this.ultraGrid5.AfterRowFilterDropDownPopulate += new Infragistics.Win.UltraWinGrid.AfterRowFilterDropDownPopulateEventHandler(this.ultraGrid5_AfterRowFilterDropDownPopulate);
            // 
            // toolStrip1
            // 
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripExpandAll,
            this.toolStripCollapseAll,
            this.toolStripGraphView,
            this.toolStripCardView,
            this.toolStripViewCount,
            this.toolStripSeparator1,
            this.toolStripSetColumnHead});
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(528, 25);
            this.toolStrip1.TabIndex = 0;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // toolStripExpandAll
            // 
            this.toolStripExpandAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripExpandAll.Image = ((System.Drawing.Image)(resources.GetObject("toolStripExpandAll.Image")));
            this.toolStripExpandAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripExpandAll.Name = "toolStripExpandAll";
            this.toolStripExpandAll.Size = new System.Drawing.Size(23, 22);
            this.toolStripExpandAll.Text = "全部展开";
            this.toolStripExpandAll.Click += new System.EventHandler(this.toolStripExpandAll_Click);
            // 
            // toolStripCollapseAll
            // 
            this.toolStripCollapseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripCollapseAll.Image = ((System.Drawing.Image)(resources.GetObject("toolStripCollapseAll.Image")));
            this.toolStripCollapseAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripCollapseAll.Name = "toolStripCollapseAll";
            this.toolStripCollapseAll.Size = new System.Drawing.Size(23, 22);
            this.toolStripCollapseAll.Text = "toolStripButton2";
            this.toolStripCollapseAll.ToolTipText = "全部收起";
            this.toolStripCollapseAll.Click += new System.EventHandler(this.toolStripCollapseAll_Click);
            // 
            // toolStripGraphView
            // 
            this.toolStripGraphView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.toolStripGraphView.Items.AddRange(new object[] {
            "无",
            "工序模型"});
            this.toolStripGraphView.Name = "toolStripGraphView";
            this.toolStripGraphView.Size = new System.Drawing.Size(121, 25);
            this.toolStripGraphView.ToolTipText = "浏览图形";
            this.toolStripGraphView.Visible = false;
            this.toolStripGraphView.SelectedIndexChanged += new System.EventHandler(this.toolStripGraphView_SelectedIndexChanged);
            // 
            // toolStripCardView
            // 
            this.toolStripCardView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.toolStripCardView.Items.AddRange(new object[] {
            "过程卡",
            "工序卡",
            "过程卡和工序卡"});
            this.toolStripCardView.Name = "toolStripCardView";
            this.toolStripCardView.Size = new System.Drawing.Size(121, 25);
            this.toolStripCardView.ToolTipText = "选择卡片";
            this.toolStripCardView.Visible = false;
            this.toolStripCardView.SelectedIndexChanged += new System.EventHandler(this.toolStripCardView_SelectedIndexChanged);
            // 
            // toolStripViewCount
            // 
            this.toolStripViewCount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripViewCount.Image = ((System.Drawing.Image)(resources.GetObject("toolStripViewCount.Image")));
            this.toolStripViewCount.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripViewCount.Name = "toolStripViewCount";
            this.toolStripViewCount.Size = new System.Drawing.Size(37, 22);
            this.toolStripViewCount.Text = "双视";
            this.toolStripViewCount.ToolTipText = "设置视图";
            this.toolStripViewCount.Visible = false;
            this.toolStripViewCount.Click += new System.EventHandler(this.toolStripViewCount_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // toolStripSetColumnHead
            // 
            this.toolStripSetColumnHead.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripSetColumnHead.Image = ((System.Drawing.Image)(resources.GetObject("toolStripSetColumnHead.Image")));
            this.toolStripSetColumnHead.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripSetColumnHead.Name = "toolStripSetColumnHead";
            this.toolStripSetColumnHead.Size = new System.Drawing.Size(23, 22);
            this.toolStripSetColumnHead.Text = "隐藏表头";
            this.toolStripSetColumnHead.ToolTipText = "设置表头";
            this.toolStripSetColumnHead.Click += new System.EventHandler(this.toolStripSetColumnHead_Click);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItemInsertRow,
            this.toolStripSeparator2,
            this.menuItemDeleteRow});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(101, 54);
            // 
            // menuItemInsertRow
            // 
            this.menuItemInsertRow.Name = "menuItemInsertRow";
            this.menuItemInsertRow.Size = new System.Drawing.Size(100, 22);
            this.menuItemInsertRow.Text = "插入";
            this.menuItemInsertRow.Click += new System.EventHandler(this.menuItemInsertRow_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(97, 6);
            // 
            // menuItemDeleteRow
            // 
            this.menuItemDeleteRow.Name = "menuItemDeleteRow";
            this.menuItemDeleteRow.Size = new System.Drawing.Size(100, 22);
            this.menuItemDeleteRow.Text = "删除";
            this.menuItemDeleteRow.Click += new System.EventHandler(this.menuItemDeleteRow_Click);
            // 
            // FabProcessDataForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(528, 413);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.toolStrip1);
            this.Margin = new System.Windows.Forms.Padding(4);
            this.Name = "FabProcessDataForm";
            this.ShowHint = WeifenLuo.WinFormsUI.Docking.DockState.Document;
            this.Text = "DataForm";
            this.Load += new System.EventHandler(this.DataForm_Load);
            this.panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel2.ResumeLayout(false);
            this.splitContainer2.ResumeLayout(false);
            this.splitContainer4.Panel1.ResumeLayout(false);
            this.splitContainer4.Panel2.ResumeLayout(false);
            this.splitContainer4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid3)).EndInit();
            this.splitContainer3.Panel1.ResumeLayout(false);
            this.splitContainer3.Panel2.ResumeLayout(false);
            this.splitContainer3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ultraGrid5)).EndInit();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.contextMenuStrip1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.SplitContainer splitContainer2;
        private System.Windows.Forms.SplitContainer splitContainer4;
        private Infragistics.Win.UltraWinGrid.UltraGrid ultraGrid1;
        private Infragistics.Win.UltraWinGrid.UltraGrid ultraGrid2;
        private System.Windows.Forms.SplitContainer splitContainer3;
        private Infragistics.Win.UltraWinGrid.UltraGrid ultraGrid3;
        private Infragistics.Win.UltraWinGrid.UltraGrid ultraGrid4;
        private Infragistics.Win.UltraWinGrid.UltraGrid ultraGrid5;
        private System.Windows.Forms.ToolStripButton toolStripExpandAll;
        private System.Windows.Forms.ToolStripButton toolStripCollapseAll;
        private System.Windows.Forms.ToolStripButton toolStripViewCount;
        private System.Windows.Forms.ToolStripComboBox toolStripCardView;
        private System.Windows.Forms.ToolStripComboBox toolStripGraphView;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripButton toolStripSetColumnHead;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem menuItemInsertRow;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripMenuItem menuItemDeleteRow;
    }
}
