/*
 * Fills the name and description boxes from Folder and titles the form as an edit or an add
 * according to whether its Id is above zero. On OK it writes the boxes back into that same Folder
 * object and sends it with WebAPIUtil.UpdateFolderAsync in both cases. The dialog closes with OK
 * only when the server call succeeds, and an empty name or a failed save keeps it open for another
 * try.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Properties;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.Dialogs
{
    /// <summary>
    /// Adds a server folder (Folder with Id 0 and the ParentId of the folder it goes under) or
    /// edits one (Folder with its Id). On OK, Folder holds the server's copy, with its new Id.
    /// </summary>
    public partial class FolderDialog : Form
    {
        public FolderDialog()
        {
            InitializeComponent();
        }

        public ICFolder Folder { get; set; }

        private void FolderDialog_Load(object sender, EventArgs e)
        {
            // With Folder unset nothing is filled in, and the title stays the designer's default.
            if (Folder != null)
            {
                Text = Folder.Id > 0 ? Resources.IDS_DLG_FOLDER_TITLE_EDIT : Resources.IDS_DLG_FOLDER_TITLE_ADD;
                WinControlUtil.SetTextBoxText(txtName, Folder.Name);
                WinControlUtil.SetTextBoxText(txtDesc, Folder.Description);
            }
        }

        private async void BtnOK_Click(object sender, EventArgs e)
        {
            string name = WinControlUtil.GetTextBoxTextString(txtName);
            if (StringUtil.EmptyString(name))
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_FOLDER_NAME_IS_EMPTY);
                return;
            }

            // Folder is changed before the save, so after a failed save the caller's object
            // already holds the typed name and description, even if the dialog is then cancelled.
            Folder.Name = name;
            Folder.Description = WinControlUtil.GetTextBoxTextString(txtDesc);
            ProcessResult pr = await WebAPIUtil.UpdateFolderAsync(Folder);
            if (pr.Good)
            {
                DialogResult = DialogResult.OK;
                Close();
            }
            else
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_FOLDER_SAVE_ERROR + Environment.NewLine + pr.Message);
            }
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        #region Windows Form Designer generated code

        private Label lblName;
        private TextBox txtName;
        private Label lblDesc;
        private TextBox txtDesc;
        private Button btnOK;
        private Button btnCancel;

        private void InitializeComponent()
        {
            this.lblName = new Label() { Text = "Name:", Location = new System.Drawing.Point(12, 13), Size = new System.Drawing.Size(80, 17) };
            this.txtName = new TextBox() { Name = "txtName", Location = new System.Drawing.Point(95, 12), Size = new System.Drawing.Size(260, 20), TabIndex = 0 };
            this.lblDesc = new Label() { Text = "Description:", Location = new System.Drawing.Point(12, 39), Size = new System.Drawing.Size(80, 17) };
            this.txtDesc = new TextBox() { Name = "txtDesc", Location = new System.Drawing.Point(95, 38), Size = new System.Drawing.Size(260, 60), TabIndex = 1, Multiline = true };
            this.btnOK = new Button() { Name = "btnOK", Text = "OK", Location = new System.Drawing.Point(199, 108), Size = new System.Drawing.Size(75, 23), TabIndex = 2 };
            this.btnCancel = new Button() { Name = "btnCancel", Text = "Cancel", Location = new System.Drawing.Point(280, 108), Size = new System.Drawing.Size(75, 23), TabIndex = 3 };
            this.btnOK.Click += new EventHandler(this.BtnOK_Click);
            this.btnCancel.Click += new EventHandler(this.BtnCancel_Click);

            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(367, 143);
            this.Controls.AddRange(new Control[] { lblName, txtName, lblDesc, txtDesc, btnOK, btnCancel });
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "FolderDialog";
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "Folder";
            this.Load += new EventHandler(this.FolderDialog_Load);
        }

        #endregion
    }
}
