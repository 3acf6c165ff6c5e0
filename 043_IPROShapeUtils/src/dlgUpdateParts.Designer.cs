namespace IPROShapeUtils
{
	partial class dlgUpdateParts
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
				components.Dispose();
			base.Dispose(disposing);
		}

		private void InitializeComponent()
		{
			this.ProgressBar = new System.Windows.Forms.ProgressBar();
			this.SuspendLayout();
			//
			// ProgressBar
			//
			this.ProgressBar.Location = new System.Drawing.Point(12, 12);
			this.ProgressBar.Name = "ProgressBar";
			this.ProgressBar.Size = new System.Drawing.Size(360, 23);
			this.ProgressBar.Step = 1;
			this.ProgressBar.TabIndex = 0;
			//
			// dlgUpdateParts
			//
			this.ClientSize = new System.Drawing.Size(384, 47);
			this.Controls.Add(this.ProgressBar);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "dlgUpdateParts";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "IPROShapeUtils";
			this.ResumeLayout(false);
		}

		public System.Windows.Forms.ProgressBar ProgressBar;
	}
}
