/*
 * Provides an MDI child window that hosts a HOOPS panel and its view. The constructor only hooks
 * HandleCreated, and the rest of the setup runs in Init once the window handle exists. Init
 * creates the panel, takes a window number from the parent's win_count, and builds a hidden menu
 * whose items merge into the parent's menu. It then adds the panel and updates the view. LoadFile
 * replaces the model's contents from a chosen file and refits the view. The action handlers
 * install a new operator on the panel, and filePrintMenu_Click prints the view through PrintClass.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using hoops_panel;

namespace csharp_simple
{
	/// <summary>
	/// This class shows how to setup an HNForm. 
	/// </summary>
	public class SimpleHNForm : HNForm
	{
		private System.Windows.Forms.MenuStrip menuStrip1;
		private ToolStripMenuItem fileMenu;
		private ToolStripMenuItem fileLoadMenu;
		private ToolStripSeparator fileSeparatorPrint;
		private ToolStripMenuItem filePrintMenu;
		private ToolStripMenuItem actionMenu;
		private ToolStripMenuItem actionOrbitMenu;
		private ToolStripSeparator actionSeparator2;
		private ToolStripMenuItem actionSphereMenu;
		private ToolStripMenuItem actionCylinderMenu;
		private ToolStripMenuItem actionConeMenu;
		private ToolStripSeparator actionSeparator3;
		private ToolStripMenuItem actionAnnotateMenu;
		private System.Windows.Forms.OpenFileDialog dlg;
		
		/// <summary>
		/// Static, so all windows share it; each Init overwrites it, and Init_Form reads it right
		/// after to build that window's title.
		/// </summary>
		public static int Instance = 0;
		#region CTOR/Dispose
		public SimpleHNForm ()
		{
			// The panel is not created until HandleCreated fires, which happens when the parent
			// calls Show.
			this.HandleCreated += new EventHandler(Init);			
		}

		public void Init(object sender, System.EventArgs e)
		{
			// The panel must exist before Init_Form, which reads its view's driver type and adds
			// the panel to Controls.
			m_pHNPanel = new SimpleHNPanel ();
			// A form with no MDI parent uses 0; the first child created from a new main window
			// gets 1.
			Instance = IsMdiChild ? ((SimpleAppForm)this.MdiParent).win_count : 0;
			Init_Form ();
			// The first Update happens before the axis mode and axis window are set.
			m_pHNPanel.m_pHView.Update ();
			m_pHNPanel.m_pHView.SetAxisMode(AxisMode.AXIS_BOTTOM_LEFT);
			m_pHNPanel.m_pHView.AdjustAxisWindow();
		}
		public void LoadFile (System.Windows.Forms.OpenFileDialog dlg)
		{
			this.dlg = dlg;
			// Flush runs before Read, and the view is fitted and updated only after Read returns,
			// so both act on the newly read contents.
			m_pHNPanel.m_pHModel.Flush ();
			m_pHNPanel.m_pHModel.Read (dlg.FileName, m_pHNPanel.m_pHView);
			m_pHNPanel.m_pHView.FitWorld ();
			m_pHNPanel.m_pHView.Update ();
		}
		
		#endregion
		#region Internal Stuff
		private void Init_Form()
		{
			this.ClientSize = new System.Drawing.Size(800, 600);
			// For the first child this gives "HoopsPart1(" followed by the driver type and ")".
			this.Text = "HoopsPart" + Instance + "(" + m_pHNPanel.m_pHView.GetDriverType() + ")";
			// 
			// menuStrip1
			// 
			this.menuStrip1 = new System.Windows.Forms.MenuStrip();
			this.fileMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.fileLoadMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.fileSeparatorPrint = new System.Windows.Forms.ToolStripSeparator();
			this.filePrintMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.actionMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.actionOrbitMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.actionSeparator2 = new System.Windows.Forms.ToolStripSeparator();
			this.actionSphereMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.actionCylinderMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.actionConeMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.actionSeparator3 = new System.Windows.Forms.ToolStripSeparator();
			this.actionAnnotateMenu = new System.Windows.Forms.ToolStripMenuItem();
			// 
			// menuStrip1 (Removed for demo)
			// 
			this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.fileMenu,
				this.actionMenu});
			
			this.menuStrip1.Name = "menuStrip1";
			this.menuStrip1.Text = "menuStrip1";
			this.menuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			// The strip is hidden on the child, but its items still carry merge settings for the
			// parent's menu.
			this.menuStrip1.Visible = false;
			// 
			// fileMenu
			// 
			this.fileMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.fileMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.fileLoadMenu,
				this.fileSeparatorPrint,
				this.filePrintMenu});
			this.fileMenu.Name = "fileMenu";
			this.fileMenu.MergeIndex = 0;
			// MatchOnly adds no File item of its own; it matches the parent's "&File" by text, so
			// its Insert children go into the parent's File menu.
			this.fileMenu.MergeAction = System.Windows.Forms.MergeAction.MatchOnly;
			this.fileMenu.Text = "&File";
			
			// 
			// fileLoadMenu
			// 
			this.fileLoadMenu.Name = "fileLoadMenu";
			this.fileLoadMenu.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.L)));
			// Inserted in order into New, Open, separator, Exit: Load at 1, the separator at 3 and
			// Print at 4 give New, Load, Open, separator, Print, separator, Exit.
			this.fileLoadMenu.MergeIndex = 1;
			this.fileLoadMenu.MergeAction = System.Windows.Forms.MergeAction.Insert;
			this.fileLoadMenu.Text = "&Load";
			this.fileLoadMenu.Click += new System.EventHandler(this.fileLoadMenu_Click);
			// 
			// fileSeparatorPrint
			// 
			this.fileSeparatorPrint.MergeIndex = 3;
			this.fileSeparatorPrint.MergeAction = System.Windows.Forms.MergeAction.Insert;
			this.fileSeparatorPrint.Name = "fileSeparatorPrint";
			// 
			// filePrintMenu
			//
			this.filePrintMenu.Name = "filePrintMenu";
			this.filePrintMenu.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.P)));
			this.filePrintMenu.MergeIndex = 4;
			this.filePrintMenu.MergeAction = System.Windows.Forms.MergeAction.Insert;
			this.filePrintMenu.Text = "&Print";
			this.filePrintMenu.Click += new System.EventHandler(this.filePrintMenu_Click);
			// 
			// actionMenu
			// 
			this.actionMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.actionOrbitMenu,
				this.actionSeparator2,
				this.actionSphereMenu,
				this.actionCylinderMenu,
				this.actionConeMenu,
				this.actionSeparator3,
				this.actionAnnotateMenu});
			this.actionMenu.MergeIndex = 1;
			// Inserted at 1 among the parent's File and Window, so the merged bar reads File,
			// Action, Window.
			this.actionMenu.MergeAction = System.Windows.Forms.MergeAction.Insert;
			this.actionMenu.Name = "actionMenu";
			this.actionMenu.Text = "&Action";
			
			// 
			// actionOrbit
			// 
			this.actionOrbitMenu.Name = "actionOrbitMenu";
			this.actionOrbitMenu.Text = "Camera &Manipulator";
			this.actionOrbitMenu.Click += new System.EventHandler(this.actionOrbitMenu_Click);
			// 
			// actionSeparator2
			// 
			this.actionSeparator2.Name = "actionSeparator2";
			this.actionSphereMenu.Name = "actionSphereMenu";
			this.actionSphereMenu.Text = "Create &Sphere";
			this.actionSphereMenu.Click += new System.EventHandler(this.actionSphereMenu_Click);
			this.actionCylinderMenu.Name = "actionCylinderMenu";
			this.actionCylinderMenu.Text = "Create &Cylinder";
			this.actionCylinderMenu.Click += new System.EventHandler(this.actionCylinderMenu_Click);
			this.actionConeMenu.Name = "actionConeMenu";
			this.actionConeMenu.Text = "Create C&one";
			this.actionConeMenu.Click += new System.EventHandler(this.actionConeMenu_Click);
			// 
			// actionSeparator3
			// 
			this.actionSeparator3.Name = "actionSeparator3";
			this.actionAnnotateMenu.Name = "actionAnnotateMenu";
			this.actionAnnotateMenu.Text = "A&nnotate";
			this.actionAnnotateMenu.Click += new System.EventHandler(this.actionAnnotateMenu_Click);
			
			this.Controls.Add(this.menuStrip1);
			// The panel is added after the menu strip; it is the control that holds the HOOPS
			// view.
			this.Controls.Add(this.m_pHNPanel);
			
			// 
			// SimpleHNForm
			//
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SimpleAppForm));
		}
		#endregion
		#region Handlers
		
		// This is required or else the backround will paint over the contents
		// of the hoops window.
		protected override void OnPaintBackground(PaintEventArgs e)
		{
		}
		
		/// <summary>
		/// Loads into this window, whereas the parent's Open always creates a new window.
		/// </summary>
		private void fileLoadMenu_Click(object sender, System.EventArgs e)
		{
			// Displays an OpenFileDialog so the user can select a file.
			OpenFileDialog openFileDialog = new OpenFileDialog();
			openFileDialog.Title = "Load";
			openFileDialog.Filter = "HMF/HSF files (*.hmf, *.hsf)|*.hmf;*.hsf|All files (*.*)|*.*";
			
			if(openFileDialog.ShowDialog() == DialogResult.OK)
			{
				LoadFile (openFileDialog);
			}
			
			openFileDialog.Dispose();
		}
		/// <summary>
		/// PrintClass renders in OnPrintPage and never sets HasMorePages, so Print produces one
		/// page of the current view.
		/// </summary>
		private void filePrintMenu_Click(object sender, System.EventArgs e)
		{	
			PrintClass pc = new PrintClass (m_pHNPanel.m_pHView);
			
			pc.Print ();
		}

		/// <summary>
		/// Public so the parent's toolbar can call it; each click builds a new operator bound to
		/// this view and makes it the panel's current one.
		/// </summary>
		public void actionOrbitMenu_Click(object sender, System.EventArgs e)
		{
			m_pHNPanel.SetCurrentOperator(new HOpCameraManipulate (m_pHNPanel.m_pHView));
		}

		public void actionSphereMenu_Click(object sender, System.EventArgs e)
		{
			m_pHNPanel.SetCurrentOperator(new HOpCreateSphere (m_pHNPanel.m_pHView));
		}

		public void actionCylinderMenu_Click(object sender, System.EventArgs e)
		{
			m_pHNPanel.SetCurrentOperator(new HOpCreateCylinder (m_pHNPanel.m_pHView));
		}

		public void actionConeMenu_Click(object sender, System.EventArgs e)
		{
			m_pHNPanel.SetCurrentOperator(new HOpCreateCone (m_pHNPanel.m_pHView));
		}

		public void actionAnnotateMenu_Click(object sender, System.EventArgs e)
		{
			m_pHNPanel.SetCurrentOperator(new HOpMarkupAnnotate (m_pHNPanel.m_pHView));
		}

		#endregion
	}
		
}
