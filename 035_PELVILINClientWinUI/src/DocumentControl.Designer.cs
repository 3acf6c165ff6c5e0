namespace PELVILIN.Client.WinUI
{
    partial class DocumentControl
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

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DocumentControl));
            this.lblDocName = new System.Windows.Forms.Label();
            this.txtDocName = new System.Windows.Forms.TextBox();
            this.txtDocType = new System.Windows.Forms.TextBox();
            this.lblDocType = new System.Windows.Forms.Label();
            this.lblDocDesc = new System.Windows.Forms.Label();
            this.txtDocDesc = new System.Windows.Forms.TextBox();
            this.txtDocState = new System.Windows.Forms.TextBox();
            this.lblDocState = new System.Windows.Forms.Label();
            this.txtCreateDate = new System.Windows.Forms.TextBox();
            this.lblCreateDate = new System.Windows.Forms.Label();
            this.txtCreateUser = new System.Windows.Forms.TextBox();
            this.lblCreateUser = new System.Windows.Forms.Label();
            this.txtUpdateUser = new System.Windows.Forms.TextBox();
            this.lblUpdateUser = new System.Windows.Forms.Label();
            this.txtUpdateDate = new System.Windows.Forms.TextBox();
            this.lblUpdateDate = new System.Windows.Forms.Label();
            this.grpCheckOut = new System.Windows.Forms.GroupBox();
            this.txtLockDesc = new System.Windows.Forms.TextBox();
            this.lblCheckOutDesc = new System.Windows.Forms.Label();
            this.txtLockPath = new System.Windows.Forms.TextBox();
            this.lblLocalPath = new System.Windows.Forms.Label();
            this.txtComputer = new System.Windows.Forms.TextBox();
            this.lblComputer = new System.Windows.Forms.Label();
            this.txtCheckOutDate = new System.Windows.Forms.TextBox();
            this.lblCheckOutDate = new System.Windows.Forms.Label();
            this.txtCheckOutUser = new System.Windows.Forms.TextBox();
            this.lblCheckOutUser = new System.Windows.Forms.Label();
            this.tabDocProperties = new System.Windows.Forms.TabControl();
            this.tabPageVersions = new System.Windows.Forms.TabPage();
            this.btnDeleteVersion = new System.Windows.Forms.Button();
            this.btnGetVersion = new System.Windows.Forms.Button();
            this.utVersionList = new PELVILIN.Client.WinUI.UserControls.VersionListControl();
            this.tabPageRefs = new System.Windows.Forms.TabPage();
            this.btnERGo = new System.Windows.Forms.Button();
            this.btnEditLink = new System.Windows.Forms.Button();
            this.btnAddLink = new System.Windows.Forms.Button();
            this.utReferences = new PELVILIN.Client.WinUI.UserControls.ReferenceTreeControl();
            this.tabPageWhereUsed = new System.Windows.Forms.TabPage();
            this.btnWUGo = new System.Windows.Forms.Button();
            this.utWhereUsed = new PELVILIN.Client.WinUI.UserControls.ReferenceTreeControl();
            this.btnDocSave = new System.Windows.Forms.Button();
            this.grpCheckOut.SuspendLayout();
            this.tabDocProperties.SuspendLayout();
            this.tabPageVersions.SuspendLayout();
            this.tabPageRefs.SuspendLayout();
            this.tabPageWhereUsed.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblDocName
            // 
            resources.ApplyResources(this.lblDocName, "lblDocName");
            this.lblDocName.Name = "lblDocName";
            // 
            // txtDocName
            // 
            resources.ApplyResources(this.txtDocName, "txtDocName");
            this.txtDocName.Name = "txtDocName";
            this.txtDocName.ReadOnly = true;
            // 
            // txtDocType
            // 
            resources.ApplyResources(this.txtDocType, "txtDocType");
            this.txtDocType.Name = "txtDocType";
            this.txtDocType.ReadOnly = true;
            // 
            // lblDocType
            // 
            resources.ApplyResources(this.lblDocType, "lblDocType");
            this.lblDocType.Name = "lblDocType";
            // 
            // lblDocDesc
            // 
            resources.ApplyResources(this.lblDocDesc, "lblDocDesc");
            this.lblDocDesc.Name = "lblDocDesc";
            // 
            // txtDocDesc
            // 
            resources.ApplyResources(this.txtDocDesc, "txtDocDesc");
            this.txtDocDesc.Name = "txtDocDesc";
            // 
            // txtDocState
            // 
            resources.ApplyResources(this.txtDocState, "txtDocState");
            this.txtDocState.Name = "txtDocState";
            this.txtDocState.ReadOnly = true;
            // 
            // lblDocState
            // 
            resources.ApplyResources(this.lblDocState, "lblDocState");
            this.lblDocState.Name = "lblDocState";
            // 
            // txtCreateDate
            // 
            resources.ApplyResources(this.txtCreateDate, "txtCreateDate");
            this.txtCreateDate.Name = "txtCreateDate";
            this.txtCreateDate.ReadOnly = true;
            // 
            // lblCreateDate
            // 
            resources.ApplyResources(this.lblCreateDate, "lblCreateDate");
            this.lblCreateDate.Name = "lblCreateDate";
            // 
            // txtCreateUser
            // 
            resources.ApplyResources(this.txtCreateUser, "txtCreateUser");
            this.txtCreateUser.Name = "txtCreateUser";
            this.txtCreateUser.ReadOnly = true;
            // 
            // lblCreateUser
            // 
            resources.ApplyResources(this.lblCreateUser, "lblCreateUser");
            this.lblCreateUser.Name = "lblCreateUser";
            // 
            // txtUpdateUser
            // 
            resources.ApplyResources(this.txtUpdateUser, "txtUpdateUser");
            this.txtUpdateUser.Name = "txtUpdateUser";
            this.txtUpdateUser.ReadOnly = true;
            // 
            // lblUpdateUser
            // 
            resources.ApplyResources(this.lblUpdateUser, "lblUpdateUser");
            this.lblUpdateUser.Name = "lblUpdateUser";
            // 
            // txtUpdateDate
            // 
            resources.ApplyResources(this.txtUpdateDate, "txtUpdateDate");
            this.txtUpdateDate.Name = "txtUpdateDate";
            this.txtUpdateDate.ReadOnly = true;
            // 
            // lblUpdateDate
            // 
            resources.ApplyResources(this.lblUpdateDate, "lblUpdateDate");
            this.lblUpdateDate.Name = "lblUpdateDate";
            // 
            // grpCheckOut
            // 
            this.grpCheckOut.Controls.Add(this.txtLockDesc);
            this.grpCheckOut.Controls.Add(this.lblCheckOutDesc);
            this.grpCheckOut.Controls.Add(this.txtLockPath);
            this.grpCheckOut.Controls.Add(this.lblLocalPath);
            this.grpCheckOut.Controls.Add(this.txtComputer);
            this.grpCheckOut.Controls.Add(this.lblComputer);
            this.grpCheckOut.Controls.Add(this.txtCheckOutDate);
            this.grpCheckOut.Controls.Add(this.lblCheckOutDate);
            this.grpCheckOut.Controls.Add(this.txtCheckOutUser);
            this.grpCheckOut.Controls.Add(this.lblCheckOutUser);
            resources.ApplyResources(this.grpCheckOut, "grpCheckOut");
            this.grpCheckOut.Name = "grpCheckOut";
            this.grpCheckOut.TabStop = false;
            // 
            // txtLockDesc
            // 
            resources.ApplyResources(this.txtLockDesc, "txtLockDesc");
            this.txtLockDesc.Name = "txtLockDesc";
            this.txtLockDesc.ReadOnly = true;
            // 
            // lblCheckOutDesc
            // 
            resources.ApplyResources(this.lblCheckOutDesc, "lblCheckOutDesc");
            this.lblCheckOutDesc.Name = "lblCheckOutDesc";
            // 
            // txtLockPath
            // 
            resources.ApplyResources(this.txtLockPath, "txtLockPath");
            this.txtLockPath.Name = "txtLockPath";
            this.txtLockPath.ReadOnly = true;
            // 
            // lblLocalPath
            // 
            resources.ApplyResources(this.lblLocalPath, "lblLocalPath");
            this.lblLocalPath.Name = "lblLocalPath";
            // 
            // txtComputer
            // 
            resources.ApplyResources(this.txtComputer, "txtComputer");
            this.txtComputer.Name = "txtComputer";
            this.txtComputer.ReadOnly = true;
            // 
            // lblComputer
            // 
            resources.ApplyResources(this.lblComputer, "lblComputer");
            this.lblComputer.Name = "lblComputer";
            // 
            // txtCheckOutDate
            // 
            resources.ApplyResources(this.txtCheckOutDate, "txtCheckOutDate");
            this.txtCheckOutDate.Name = "txtCheckOutDate";
            this.txtCheckOutDate.ReadOnly = true;
            // 
            // lblCheckOutDate
            // 
            resources.ApplyResources(this.lblCheckOutDate, "lblCheckOutDate");
            this.lblCheckOutDate.Name = "lblCheckOutDate";
            // 
            // txtCheckOutUser
            // 
            resources.ApplyResources(this.txtCheckOutUser, "txtCheckOutUser");
            this.txtCheckOutUser.Name = "txtCheckOutUser";
            this.txtCheckOutUser.ReadOnly = true;
            // 
            // lblCheckOutUser
            // 
            resources.ApplyResources(this.lblCheckOutUser, "lblCheckOutUser");
            this.lblCheckOutUser.Name = "lblCheckOutUser";
            // 
            // tabDocProperties
            // 
            resources.ApplyResources(this.tabDocProperties, "tabDocProperties");
            this.tabDocProperties.Controls.Add(this.tabPageVersions);
            this.tabDocProperties.Controls.Add(this.tabPageRefs);
            this.tabDocProperties.Controls.Add(this.tabPageWhereUsed);
            this.tabDocProperties.Name = "tabDocProperties";
            this.tabDocProperties.SelectedIndex = 0;
            // 
            // tabPageVersions
            // 
            this.tabPageVersions.Controls.Add(this.btnDeleteVersion);
            this.tabPageVersions.Controls.Add(this.btnGetVersion);
            this.tabPageVersions.Controls.Add(this.utVersionList);
            resources.ApplyResources(this.tabPageVersions, "tabPageVersions");
            this.tabPageVersions.Name = "tabPageVersions";
            this.tabPageVersions.UseVisualStyleBackColor = true;
            // 
            // btnDeleteVersion
            // 
            resources.ApplyResources(this.btnDeleteVersion, "btnDeleteVersion");
            this.btnDeleteVersion.Name = "btnDeleteVersion";
            this.btnDeleteVersion.UseVisualStyleBackColor = true;
            this.btnDeleteVersion.Click += new System.EventHandler(this.BtnDeleteVersion_Click);
            // 
            // btnGetVersion
            // 
            resources.ApplyResources(this.btnGetVersion, "btnGetVersion");
            this.btnGetVersion.Name = "btnGetVersion";
            this.btnGetVersion.UseVisualStyleBackColor = true;
            this.btnGetVersion.Click += new System.EventHandler(this.BtnGetVersion_Click);
            // 
            // utVersionList
            // 
            resources.ApplyResources(this.utVersionList, "utVersionList");
            this.utVersionList.Name = "utVersionList";
            this.utVersionList.VersionList = null;
            this.utVersionList.VersionSelectionChanged += new PELVILIN.Client.WinUI.UserControls.VersionListControl.ICEventHandler(this.UtVersionList_VersiontSelectionChanged);
            // 
            // tabPageRefs
            // 
            this.tabPageRefs.Controls.Add(this.btnERGo);
            this.tabPageRefs.Controls.Add(this.btnEditLink);
            this.tabPageRefs.Controls.Add(this.btnAddLink);
            this.tabPageRefs.Controls.Add(this.utReferences);
            resources.ApplyResources(this.tabPageRefs, "tabPageRefs");
            this.tabPageRefs.Name = "tabPageRefs";
            this.tabPageRefs.UseVisualStyleBackColor = true;
            // 
            // btnERGo
            // 
            resources.ApplyResources(this.btnERGo, "btnERGo");
            this.btnERGo.Name = "btnERGo";
            this.btnERGo.UseVisualStyleBackColor = true;
            this.btnERGo.Click += new System.EventHandler(this.BtnERGo_Click);
            // 
            // btnEditLink
            // 
            resources.ApplyResources(this.btnEditLink, "btnEditLink");
            this.btnEditLink.Name = "btnEditLink";
            this.btnEditLink.UseVisualStyleBackColor = true;
            this.btnEditLink.Click += new System.EventHandler(this.BtnEditLink_Click);
            // 
            // btnAddLink
            // 
            resources.ApplyResources(this.btnAddLink, "btnAddLink");
            this.btnAddLink.Name = "btnAddLink";
            this.btnAddLink.UseVisualStyleBackColor = true;
            this.btnAddLink.Click += new System.EventHandler(this.BtnAddLink_Click);
            // 
            // utReferences
            // 
            resources.ApplyResources(this.utReferences, "utReferences");
            this.utReferences.Name = "utReferences";
            this.utReferences.ReferenceList = null;
            this.utReferences.TreeNodeSelectionChanged += new PELVILIN.Client.WinUI.UserControls.ReferenceTreeControl.ICEventHandler(this.UtReferences_TreeNodeSelectionChanged);
            // 
            // tabPageWhereUsed
            // 
            this.tabPageWhereUsed.Controls.Add(this.btnWUGo);
            this.tabPageWhereUsed.Controls.Add(this.utWhereUsed);
            resources.ApplyResources(this.tabPageWhereUsed, "tabPageWhereUsed");
            this.tabPageWhereUsed.Name = "tabPageWhereUsed";
            this.tabPageWhereUsed.UseVisualStyleBackColor = true;
            // 
            // btnWUGo
            // 
            resources.ApplyResources(this.btnWUGo, "btnWUGo");
            this.btnWUGo.Name = "btnWUGo";
            this.btnWUGo.UseVisualStyleBackColor = true;
            this.btnWUGo.Click += new System.EventHandler(this.BtnWUGo_Click);
            // 
            // utWhereUsed
            // 
            resources.ApplyResources(this.utWhereUsed, "utWhereUsed");
            this.utWhereUsed.Name = "utWhereUsed";
            this.utWhereUsed.ReferenceList = null;
            this.utWhereUsed.TreeNodeSelectionChanged += new PELVILIN.Client.WinUI.UserControls.ReferenceTreeControl.ICEventHandler(this.UtWhereUsed_TreeNodeSelectionChanged);
            // 
            // btnDocSave
            // 
            resources.ApplyResources(this.btnDocSave, "btnDocSave");
            this.btnDocSave.Name = "btnDocSave";
            this.btnDocSave.UseVisualStyleBackColor = true;
            this.btnDocSave.Click += new System.EventHandler(this.BtnDocSave_Click);
            // 
            // DocumentControl
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnDocSave);
            this.Controls.Add(this.tabDocProperties);
            this.Controls.Add(this.grpCheckOut);
            this.Controls.Add(this.txtUpdateUser);
            this.Controls.Add(this.lblUpdateUser);
            this.Controls.Add(this.txtUpdateDate);
            this.Controls.Add(this.lblUpdateDate);
            this.Controls.Add(this.txtCreateUser);
            this.Controls.Add(this.lblCreateUser);
            this.Controls.Add(this.txtCreateDate);
            this.Controls.Add(this.lblCreateDate);
            this.Controls.Add(this.txtDocState);
            this.Controls.Add(this.lblDocState);
            this.Controls.Add(this.txtDocDesc);
            this.Controls.Add(this.lblDocDesc);
            this.Controls.Add(this.txtDocType);
            this.Controls.Add(this.lblDocType);
            this.Controls.Add(this.txtDocName);
            this.Controls.Add(this.lblDocName);
            this.Name = "DocumentControl";
            this.Load += new System.EventHandler(this.DocumentControl_Load);
            this.grpCheckOut.ResumeLayout(false);
            this.grpCheckOut.PerformLayout();
            this.tabDocProperties.ResumeLayout(false);
            this.tabPageVersions.ResumeLayout(false);
            this.tabPageRefs.ResumeLayout(false);
            this.tabPageWhereUsed.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.Label lblDocName;
        private System.Windows.Forms.TextBox txtDocName;
        private System.Windows.Forms.TextBox txtDocType;
        private System.Windows.Forms.Label lblDocType;
        private System.Windows.Forms.Label lblDocDesc;
        private System.Windows.Forms.TextBox txtDocDesc;
        private System.Windows.Forms.TextBox txtDocState;
        private System.Windows.Forms.Label lblDocState;
        private System.Windows.Forms.TextBox txtCreateDate;
        private System.Windows.Forms.Label lblCreateDate;
        private System.Windows.Forms.TextBox txtCreateUser;
        private System.Windows.Forms.Label lblCreateUser;
        private System.Windows.Forms.TextBox txtUpdateUser;
        private System.Windows.Forms.Label lblUpdateUser;
        private System.Windows.Forms.TextBox txtUpdateDate;
        private System.Windows.Forms.Label lblUpdateDate;
        private System.Windows.Forms.GroupBox grpCheckOut;
        private System.Windows.Forms.TextBox txtCheckOutDate;
        private System.Windows.Forms.Label lblCheckOutDate;
        private System.Windows.Forms.TextBox txtCheckOutUser;
        private System.Windows.Forms.Label lblCheckOutUser;
        private System.Windows.Forms.TextBox txtLockDesc;
        private System.Windows.Forms.Label lblCheckOutDesc;
        private System.Windows.Forms.TextBox txtLockPath;
        private System.Windows.Forms.Label lblLocalPath;
        private System.Windows.Forms.TextBox txtComputer;
        private System.Windows.Forms.Label lblComputer;
        private System.Windows.Forms.TabControl tabDocProperties;
        private System.Windows.Forms.TabPage tabPageVersions;
        private System.Windows.Forms.TabPage tabPageRefs;
        private System.Windows.Forms.TabPage tabPageWhereUsed;
        private System.Windows.Forms.Button btnDocSave;
        private UserControls.VersionListControl utVersionList;
        private UserControls.ReferenceTreeControl utReferences;
        private UserControls.ReferenceTreeControl utWhereUsed;
        private System.Windows.Forms.Button btnEditLink;
        private System.Windows.Forms.Button btnAddLink;
        private System.Windows.Forms.Button btnWUGo;
        private System.Windows.Forms.Button btnERGo;
        private System.Windows.Forms.Button btnDeleteVersion;
        private System.Windows.Forms.Button btnGetVersion;
    }
}
