using Uninstall.Objects;
using Uninstall.UI;
using Uninstall.Utilities;
using System.ComponentModel;
using System.Windows.Forms;

namespace Uninstall
{
    partial class MainForm
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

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

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.btnUninstall = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.uninstallWorker = new System.ComponentModel.BackgroundWorker();
            this.tabMain = new System.Windows.Forms.WizardTabControl();
            this.tabPageSelection = new System.Windows.Forms.TabPage();
            this.flpUninstall = new System.Windows.Forms.FlowLayoutPanel();
            this.tbUninstall = new Uninstall.UI.TitleBlockControl();
            this.tabPageUninstall = new System.Windows.Forms.TabPage();
            this.pbSupport = new System.Windows.Forms.PictureBox();
            this.pnlOverallStatus = new System.Windows.Forms.Panel();
            this.barProgress = new System.Windows.Forms.ProgressBar();
            this.pnlStatus = new System.Windows.Forms.Panel();
            this.lblUninstallName = new System.Windows.Forms.Label();
            this.tabPageFinish = new System.Windows.Forms.TabPage();
            this.flpResult = new System.Windows.Forms.FlowLayoutPanel();
            this.tbResult = new Uninstall.UI.TitleBlockControl();
            this.pnlHeader = new System.Windows.Forms.Panel();
            this.lblHeaderVersion = new System.Windows.Forms.Label();
            this.tabMain.SuspendLayout();
            this.tabPageSelection.SuspendLayout();
            this.tabPageUninstall.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pbSupport)).BeginInit();
            this.pnlOverallStatus.SuspendLayout();
            this.pnlStatus.SuspendLayout();
            this.tabPageFinish.SuspendLayout();
            this.pnlHeader.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnUninstall
            // 
            resources.ApplyResources(this.btnUninstall, "btnUninstall");
            this.btnUninstall.Name = "btnUninstall";
            this.btnUninstall.UseVisualStyleBackColor = true;
            this.btnUninstall.Click += new System.EventHandler(this.btnUninstall_Click);
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // uninstallWorker
            // 
            this.uninstallWorker.DoWork += new System.ComponentModel.DoWorkEventHandler(this.uninstallWorker_DoWork);
            this.uninstallWorker.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(this.uninstallWorker_RunWorkerCompleted);
            // 
            // tabMain
            // 
            this.tabMain.Controls.Add(this.tabPageSelection);
            this.tabMain.Controls.Add(this.tabPageUninstall);
            this.tabMain.Controls.Add(this.tabPageFinish);
            resources.ApplyResources(this.tabMain, "tabMain");
            this.tabMain.Name = "tabMain";
            this.tabMain.SelectedIndex = 0;
            // 
            // tabPageSelection
            // 
            this.tabPageSelection.BackgroundImage = global::Uninstall.Properties.Resources.OptionBkg;
            resources.ApplyResources(this.tabPageSelection, "tabPageSelection");
            this.tabPageSelection.Controls.Add(this.flpUninstall);
            this.tabPageSelection.Controls.Add(this.tbUninstall);
            this.tabPageSelection.Name = "tabPageSelection";
            this.tabPageSelection.UseVisualStyleBackColor = true;
            // 
            // flpUninstall
            // 
            resources.ApplyResources(this.flpUninstall, "flpUninstall");
            this.flpUninstall.Name = "flpUninstall";
            // 
            // tbUninstall
            // 
            resources.ApplyResources(this.tbUninstall, "tbUninstall");
            this.tbUninstall.Name = "tbUninstall";
            this.tbUninstall.Title = "Title";
            // 
            // tabPageUninstall
            // 
            this.tabPageUninstall.Controls.Add(this.pbSupport);
            this.tabPageUninstall.Controls.Add(this.pnlOverallStatus);
            this.tabPageUninstall.Controls.Add(this.pnlStatus);
            resources.ApplyResources(this.tabPageUninstall, "tabPageUninstall");
            this.tabPageUninstall.Name = "tabPageUninstall";
            this.tabPageUninstall.UseVisualStyleBackColor = true;
            // 
            // pbSupport
            // 
            this.pbSupport.BackgroundImage = global::Uninstall.Properties.Resources.Support;
            resources.ApplyResources(this.pbSupport, "pbSupport");
            this.pbSupport.Name = "pbSupport";
            this.pbSupport.TabStop = false;
            this.pbSupport.MouseClick += new System.Windows.Forms.MouseEventHandler(this.pbSupport_MouseClick);
            this.pbSupport.MouseMove += new System.Windows.Forms.MouseEventHandler(this.pbSupport_MouseMove);
            // 
            // pnlOverallStatus
            // 
            this.pnlOverallStatus.BackColor = System.Drawing.SystemColors.Control;
            this.pnlOverallStatus.Controls.Add(this.barProgress);
            resources.ApplyResources(this.pnlOverallStatus, "pnlOverallStatus");
            this.pnlOverallStatus.Name = "pnlOverallStatus";
            // 
            // barProgress
            // 
            resources.ApplyResources(this.barProgress, "barProgress");
            this.barProgress.Name = "barProgress";
            // 
            // pnlStatus
            // 
            this.pnlStatus.BackColor = System.Drawing.SystemColors.Control;
            this.pnlStatus.Controls.Add(this.lblUninstallName);
            resources.ApplyResources(this.pnlStatus, "pnlStatus");
            this.pnlStatus.Name = "pnlStatus";
            // 
            // lblUninstallName
            // 
            resources.ApplyResources(this.lblUninstallName, "lblUninstallName");
            this.lblUninstallName.Name = "lblUninstallName";
            // 
            // tabPageFinish
            // 
            this.tabPageFinish.BackgroundImage = global::Uninstall.Properties.Resources.OptionBkg;
            resources.ApplyResources(this.tabPageFinish, "tabPageFinish");
            this.tabPageFinish.Controls.Add(this.flpResult);
            this.tabPageFinish.Controls.Add(this.tbResult);
            this.tabPageFinish.Name = "tabPageFinish";
            this.tabPageFinish.UseVisualStyleBackColor = true;
            // 
            // flpResult
            // 
            resources.ApplyResources(this.flpResult, "flpResult");
            this.flpResult.Name = "flpResult";
            // 
            // tbResult
            // 
            resources.ApplyResources(this.tbResult, "tbResult");
            this.tbResult.Name = "tbResult";
            this.tbResult.Title = "Title";
            // 
            // pnlHeader
            // 
            this.pnlHeader.BackgroundImage = global::Uninstall.Properties.Resources.Header;
            resources.ApplyResources(this.pnlHeader, "pnlHeader");
            this.pnlHeader.Controls.Add(this.lblHeaderVersion);
            this.pnlHeader.Name = "pnlHeader";
            // 
            // lblHeaderVersion
            // 
            resources.ApplyResources(this.lblHeaderVersion, "lblHeaderVersion");
            this.lblHeaderVersion.BackColor = System.Drawing.Color.Transparent;
            this.lblHeaderVersion.Name = "lblHeaderVersion";
            // 
            // $this
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnUninstall);
            this.Controls.Add(this.tabMain);
            this.Controls.Add(this.pnlHeader);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.Name = "MainForm";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainForm_FormClosing);
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.tabMain.ResumeLayout(false);
            this.tabPageSelection.ResumeLayout(false);
            this.tabPageUninstall.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pbSupport)).EndInit();
            this.pnlOverallStatus.ResumeLayout(false);
            this.pnlStatus.ResumeLayout(false);
            this.tabPageFinish.ResumeLayout(false);
            this.pnlHeader.ResumeLayout(false);
            this.pnlHeader.PerformLayout();
            this.ResumeLayout(false);

        }

        private bool uiMode = true;

        private WizardTabControl tabMain;
        private TabPage tabPageSelection;
        private TabPage tabPageUninstall;
        private TabPage tabPageFinish;
        private Button btnUninstall;
        private Button btnCancel;
        private TitleBlockControl tbUninstall;
        private TitleBlockControl tbResult;
        private FlowLayoutPanel flpResult;
        private FlowLayoutPanel flpUninstall;
        private BackgroundWorker uninstallWorker;
        private Panel pnlOverallStatus;
        private ProgressBar barProgress;
        private Panel pnlStatus;
        private Label lblUninstallName;
        private PictureBox pbSupport;
        private Panel pnlHeader;
        private Label lblHeaderVersion;
        #endregion
    }
}
