/*
 * Runs the MDI main window that hosts SimpleHNForm children. The constructor starts one shared
 * timer, defines the license, creates and initializes HDB, and sets the system options. It then
 * builds the File and Window menus and a toolbar. File New and Open create child windows, and the
 * toolbar's action buttons forward to the active child's handlers. updateMenu enables those
 * buttons only while a child is active. Each timer tick passes the current time to HDB's manager.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace csharp_simple
{
	/// <summary>
	/// This class shows how to create an application that supports multiple Views/Windows
	/// </summary>
	public class SimpleAppForm : System.Windows.Forms.Form
	{
		private MenuStrip menuStrip1;
		private ToolStripMenuItem fileMenu;
		private ToolStripMenuItem fileNewMenu;
		private ToolStripMenuItem fileOpenMenu;
		private ToolStripSeparator fileSeparator1;
		private ToolStripMenuItem fileExitMenu;
		private ToolStripMenuItem windowMenu;
		private ToolStripButton toolNew;
		private ToolStripButton toolOpen;
		private ToolStripButton toolOrbit;
		private ToolStripSeparator toolStripSeparator1;
		private ToolStripSeparator toolStripSeparator2;
		private ToolStripButton toolCreateSphere;
		private ToolStripButton toolCreateCone;
		private ToolStripButton toolCreateCylinder;
		private ToolStripButton toolAnnotate;
		private ToolStrip toolStrip1;
		/// <summary>
		/// Set to 1 in the constructor and raised after each child is shown; a child reads it when
		/// its handle is created, so the first child sees 1 and the count then becomes 2.
		/// </summary>
		public int win_count = 0;
		/// <summary>
		/// Static, so all instances share it; the Enabled check below lets only the first form hook
		/// the tick handler.
		/// </summary>
		private static Timer m_timer = new System.Windows.Forms.Timer();
		public HDB m_pHDB;
		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main()
		{
			Application.Run(new SimpleAppForm());

		}
		#region CTOR/Dispose
		
		public SimpleAppForm()
		{
			try
			{
				if (m_timer.Enabled == false)
				{
					//We call onTimerEvent every 10 ms to give the animator time to animate.
					m_timer.Enabled = true;
					m_timer.Interval = 10; //ms
					m_timer.Tick += new EventHandler(onTimerEvent);
				}
				
				win_count = 1;
				
				// The license option is defined before HDB is created and initialized.
				HCS.Define_System_Options("license = `" + HOOPS_LICENSE.KEY + "`");
				
				m_pHDB = new HDB();
				m_pHDB.Init();
				
				// If SystemRoot is unset, Path.Combine receives null and throws, which the catch
				// below rethrows.
				string font_directory = System.IO.Path.Combine(Environment.GetEnvironmentVariable("SystemRoot") ,"Fonts");
				HCS.Define_System_Options(
					String.Format("font directory = {0}, errors = on, warnings = on, multi-threading = full",
					              font_directory));
			}
			catch (Exception exception)
			{
				Exception e = exception;
				// Walks the InnerException chain; the first DllNotFoundException found is rethrown
				// on its own, otherwise the outer exception is rethrown.
				while(exception != null)
				{
					if (exception is System.DllNotFoundException)
					{
						throw exception;
					}
					
					exception = exception.InnerException;
				}
				
				throw e;
			}
			
			// Reached only if setup did not throw; updateMenu then hides the Window menu and
			// disables the action buttons, since no child exists yet.
			InitializeComponent ();
			updateMenu ();
		}

		#endregion
		#region Internal Stuff
		
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SimpleAppForm));
			this.menuStrip1 = new MenuStrip();
			this.fileMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.fileNewMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.fileOpenMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.fileSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			this.fileExitMenu = new System.Windows.Forms.ToolStripMenuItem();
			this.windowMenu = new System.Windows.Forms.ToolStripMenuItem();
						
			this.toolStrip1 = new System.Windows.Forms.ToolStrip();
			
			this.toolNew = new System.Windows.Forms.ToolStripButton();
			this.toolOpen = new System.Windows.Forms.ToolStripButton();
			this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			this.toolOrbit = new System.Windows.Forms.ToolStripButton();
			this.toolCreateSphere = new System.Windows.Forms.ToolStripButton();
			this.toolCreateCone = new System.Windows.Forms.ToolStripButton();
			this.toolCreateCylinder = new System.Windows.Forms.ToolStripButton();
			this.toolAnnotate = new System.Windows.Forms.ToolStripButton();
			this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
	

			this.menuStrip1.SuspendLayout();
			this.toolStrip1.SuspendLayout();
			this.SuspendLayout();

			//
			// toolStrip1
			//
			this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.toolNew,
				this.toolOpen,
				this.toolStripSeparator1,
				this.toolOrbit,
				this.toolCreateSphere,
				this.toolCreateCone,
				this.toolCreateCylinder,
				this.toolAnnotate,
				this.toolStripSeparator2});
			
			this.toolStrip1.Location = new System.Drawing.Point(0, 24);
			this.toolStrip1.Name = "toolStrip1";
			this.toolStrip1.Padding = new Padding(0);
			this.toolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			this.toolStrip1.Size = new System.Drawing.Size(1024, 25);
			this.toolStrip1.TabIndex = 2;
			this.toolStrip1.Text = "toolStrip1";			
			// 
			// New
			// 
			this.toolNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolNew.Image = ((System.Drawing.Image)(resources.GetObject("toolNew.Image")));
			this.toolNew.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolNew.Name = "toolNew";
			this.toolNew.Size = new System.Drawing.Size(23, 22);
			this.toolNew.Text = "New";
			this.toolNew.Click += new System.EventHandler(this.toolNew_Click);
			// 
			// Open
			// 
			this.toolOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolOpen.Image = ((System.Drawing.Image)(resources.GetObject("toolOpen.Image")));
			this.toolOpen.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolOpen.Name = "toolOpen";
			this.toolOpen.Size = new System.Drawing.Size(23, 22);
			this.toolOpen.Text = "Open";
			this.toolOpen.Click += new System.EventHandler(this.toolOpen_Click);
			// 
			// toolStripSeparator1
			// 
			this.toolStripSeparator1.Name = "toolStripSeparator1";
			this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
			// 
			// Orbit
			// 
			this.toolOrbit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolOrbit.Image = ((System.Drawing.Image)(resources.GetObject("toolOrbit.Image")));
			this.toolOrbit.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolOrbit.Name = "toolOrbit";
			this.toolOrbit.Size = new System.Drawing.Size(23, 22);
			this.toolOrbit.Text = "Orbit";
			this.toolOrbit.Click += new System.EventHandler(this.toolOrbit_Click);
			// 
			// Sphere
			// 
			this.toolCreateSphere.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolCreateSphere.Image = ((System.Drawing.Image)(resources.GetObject("toolCreateSphere.Image")));
			this.toolCreateSphere.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolCreateSphere.Name = "toolCreateSphere";
			this.toolCreateSphere.Size = new System.Drawing.Size(23, 22);
			this.toolCreateSphere.Text = "Create Sphere";
			this.toolCreateSphere.Click += new System.EventHandler(this.toolCreateSphere_Click);
			// 
			// Cone
			// 
			this.toolCreateCone.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolCreateCone.Image = ((System.Drawing.Image)(resources.GetObject("toolCreateCone.Image")));
			this.toolCreateCone.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolCreateCone.Name = "toolCreateCone";
			this.toolCreateCone.Size = new System.Drawing.Size(23, 22);
			this.toolCreateCone.Text = "Create Cone";
			this.toolCreateCone.Click += new System.EventHandler(this.toolCreateCone_Click);
			// 
			// Cylinder
			// 
			this.toolCreateCylinder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolCreateCylinder.Image = ((System.Drawing.Image)(resources.GetObject("toolCreateCylinder.Image")));
			this.toolCreateCylinder.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolCreateCylinder.Name = "toolCreateCylinder";
			this.toolCreateCylinder.Size = new System.Drawing.Size(23, 22);
			this.toolCreateCylinder.Text = "Create Cylinder";
			this.toolCreateCylinder.Click += new System.EventHandler(this.toolCreateCylinder_Click);
			// 
			// Annotate
			// 
			this.toolAnnotate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.toolAnnotate.Image = ((System.Drawing.Image)(resources.GetObject("toolAnnotate.Image")));
			this.toolAnnotate.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.toolAnnotate.Name = "toolAnnotate";
			this.toolAnnotate.Size = new System.Drawing.Size(23, 22);
			this.toolAnnotate.Text = "Annotate";
			this.toolAnnotate.Click += new System.EventHandler(this.toolAnnotate_Click);
			// 
			// toolStripSeparator2
			// 
			this.toolStripSeparator2.Name = "toolStripSeparator2";
			this.toolStripSeparator2.Size = new System.Drawing.Size(6, 25);                       
			// 
			// menuStrip1
			// 
			this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.fileMenu,
				this.windowMenu});
			this.menuStrip1.Location = new System.Drawing.Point(0, 0);
			this.menuStrip1.MdiWindowListItem = this.windowMenu;
			this.menuStrip1.Name = "menuStrip1";
			this.menuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			this.menuStrip1.Size = new System.Drawing.Size(1024, 24);
			this.menuStrip1.TabIndex = 0;
			this.menuStrip1.Text = "menuStrip1";
			// 
			// fileMenu
			// 
			this.fileMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.fileMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.fileNewMenu,
				this.fileOpenMenu,
				this.fileSeparator1,
				this.fileExitMenu});
			this.fileMenu.MergeIndex = 0;
			this.fileMenu.Name = "fileMenu";
			this.fileMenu.Size = new System.Drawing.Size(35, 20);
			this.fileMenu.Text = "&File";
			// 
			// fileNewMenu
			// 
			this.fileNewMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.fileNewMenu.Name = "fileNewMenu";
			this.fileNewMenu.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.N)));
			this.fileNewMenu.Size = new System.Drawing.Size(151, 22);
			this.fileNewMenu.Text = "&New";
			this.fileNewMenu.Click += new System.EventHandler(this.fileNewMenu_Click);
			// 
			// fileOpenMenu
			// 
			this.fileOpenMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.fileOpenMenu.Name = "fileOpenMenu";
			this.fileOpenMenu.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.O)));
			this.fileOpenMenu.Size = new System.Drawing.Size(151, 22);
			this.fileOpenMenu.Text = "&Open";
			this.fileOpenMenu.Click += new System.EventHandler(this.fileOpenMenu_Click);
			// 
			// fileSeparator1
			// 
			this.fileSeparator1.Name = "fileSeparator1";
			this.fileSeparator1.Size = new System.Drawing.Size(148, 6);
			// 
			// fileExitMenu
			// 
			this.fileExitMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.fileExitMenu.Name = "fileExitMenu";
			this.fileExitMenu.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.X)));
			this.fileExitMenu.Size = new System.Drawing.Size(151, 22);
			this.fileExitMenu.Text = "Exit";
			this.fileExitMenu.Click += new System.EventHandler(this.fileExitMenu_Click);
			//
			// windowMenu
			//
			this.windowMenu.Name = "windowMenu";
			this.windowMenu.MergeIndex = 1;		
			this.windowMenu.Size = new System.Drawing.Size(57, 20);
			this.windowMenu.Text = "&Window";
			
			// 
			// SimpleAppForm
			// 
			this.AllowDrop = true;
			this.ClientSize = new System.Drawing.Size(1024, 768);
			this.Controls.Add(this.toolStrip1);
			this.Controls.Add(this.menuStrip1);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.IsMdiContainer = true;
			this.KeyPreview = true;
			this.MainMenuStrip = this.menuStrip1;
			this.Name = "SimpleAppForm";
			this.Text = "HOOPS/Winforms C# Example";
			this.MdiChildActivate += new System.EventHandler(this.SimpleAppForm_MdiChildActivate);
			this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.SimpleAppForm_FormClosed);
			this.menuStrip1.ResumeLayout(false);
			this.menuStrip1.PerformLayout();
			this.toolStrip1.ResumeLayout(false);			
			this.toolStrip1.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		#endregion
		
		/// <summary>
		/// Closes and disposes each child when the main window closes.
		/// </summary>
		private void SimpleAppForm_FormClosed(object sender, FormClosedEventArgs e)
		{
			//Make sure we delete all the messages queued up
			foreach(System.Windows.Forms.Form i in this.MdiChildren)
			{
				i.Close();
				i.Dispose();
			}
		}
		
		private void SimpleAppForm_MdiChildActivate(object sender, System.EventArgs e)
		{
			updateMenu();
		}

		public void updateMenu()
		{
			if (this.MdiChildren.Length != 0 &&
			    this.ActiveMdiChild != null)
			{
				windowMenu.Visible = true;
				// Starts at index 2, so New and Open stay enabled while the separators and the
				// Orbit, Sphere, Cone, Cylinder and Annotate buttons are toggled.
				for (int i = 2; i < this.toolStrip1.Items.Count; i++)
				{
					toolStrip1.Items[i].Enabled = true;
				}
			}
			else
			{
				windowMenu.Visible = false;
				for (int i = 2; i < this.toolStrip1.Items.Count; i++)
				{
					toolStrip1.Items[i].Enabled = false;
				}
			}
		}
		
		/// <summary>
		/// Runs every 10 ms; Show_Time writes the current time into time_now, which drives the
		/// manager's Tick.
		/// </summary>
		public static void onTimerEvent(Object source, EventArgs e)
		{
			float time_now = 0.0f;
			HCS.Show_Time (ref time_now);
			HDB.GetHTManager().Tick(time_now);
		}
		private void toolNew_Click(object sender, System.EventArgs e)
		{
			fileNewMenu_Click(sender,e);			
		}
		private void toolOpen_Click(object sender, System.EventArgs e)
		{
			fileOpenMenu_Click(sender, e);
		}

		/// <summary>
		/// The cast holds because New and Open create only SimpleHNForm children, and updateMenu
		/// disables these buttons when no child is active.
		/// </summary>
		private void toolOrbit_Click(object sender, System.EventArgs e)
		{
			((SimpleHNForm)this.ActiveMdiChild).actionOrbitMenu_Click(sender, e);
		
		}

		private void toolCreateSphere_Click(object sender, System.EventArgs e)
		{
			((SimpleHNForm)this.ActiveMdiChild).actionSphereMenu_Click(sender, e);
		}

		private void toolCreateCone_Click(object sender, System.EventArgs e)
		{
			((SimpleHNForm)this.ActiveMdiChild).actionConeMenu_Click(sender, e);
		}

		private void toolCreateCylinder_Click(object sender, System.EventArgs e)
		{
			((SimpleHNForm)this.ActiveMdiChild).actionCylinderMenu_Click(sender, e);
		}

		private void toolAnnotate_Click(object sender, System.EventArgs e)
		{
			((SimpleHNForm)this.ActiveMdiChild).actionAnnotateMenu_Click(sender, e);
		}
	
		private void fileNewMenu_Click(object sender, System.EventArgs e)
		{
			// The child is shown before win_count is raised, so its handle creation reads the old
			// count.
			SimpleHNForm child = new SimpleHNForm ();
			child.MdiParent = this;
			child.Show ();
			win_count++;
		}

		private void fileOpenMenu_Click(object sender, System.EventArgs e)
		{
			// Displays an OpenFileDialog so the user can select a file.
			OpenFileDialog openFileDialog1 = new OpenFileDialog();
			openFileDialog1.Title = "Open";
			openFileDialog1.Filter = "HMF/HSF files (*.hmf, *.hsf)|*.hmf;*.hsf|All files (*.*)|*.*";

			if(openFileDialog1.ShowDialog() == DialogResult.OK)
			{
				SimpleHNForm child = new SimpleHNForm ();
				child.MdiParent = this;
				// Show must come first: the child creates its panel when its handle is created,
				// and LoadFile uses that panel.
				child.Show ();
				child.LoadFile (openFileDialog1);
				win_count++;
			}

			openFileDialog1.Dispose();
		}

		#region Dispose
		protected override void Dispose( bool disposing )
		{
			// HDB is disposed once and set to null, so a later Dispose call skips it.
			if (m_pHDB != null)
			{
				m_pHDB.Dispose();
				m_pHDB = null;
			}
			
			base.Dispose(disposing);
		}
		#endregion
		private void fileExitMenu_Click(object sender, System.EventArgs e)
		{
			// Closing raises FormClosed, which closes and disposes every child.
			Close ();
		}
		
	}
}
