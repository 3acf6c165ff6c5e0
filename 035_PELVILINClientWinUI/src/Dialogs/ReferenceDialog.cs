/*
 * Edits, creates or deletes a reference between a parent document and a child document. The caller
 * supplies Reference, whose Parent must be set, plus FolderId and FolderName, which root the
 * document picker. Load fills in the read-only names, the direction checkbox and the
 * reference-type list. The child is chosen through the picker, whose selection replaces
 * Reference.Child, and Save sends the reference to the web API. A successful save or delete closes
 * the dialog with OK, while a failure shows the server message and keeps the dialog open.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.WinUI.UserControls;
using PELVILIN.Client.WinUI.Utils;
using PELVILIN.Core.Objects;
using VELVEVO.Common.Objects;
using System;
using System.Windows.Forms;
using Global = PELVILIN.Client.Common.Utils;


namespace PELVILIN.Client.WinUI.Dialogs
{
    public partial class ReferenceDialog : Form
    {
        #region Constructors

        public ReferenceDialog()
        {
            InitializeComponent();
        }
  
        #endregion Constructors

        #region Properties

        /// <summary>
        /// Save and Delete read this without a null test, so it must be set before the dialog is
        /// shown.
        /// </summary>
        public ICReference Reference { get; set; }
        public long FolderId { get; set; }
        public String FolderName { get; set; }

        #endregion Properties

        #region Event Handlers

        private void ReferenceDialog_Load(object sender, EventArgs e)
        {
            if (this.Reference != null)
            {
                // Parent is read without a check, while Child may be null for a reference that has
                // no target yet.
                WinControlUtil.SetTextBoxText(this.txtParent, this.Reference.Parent.Name);
                if (this.Reference.Child != null)
                {
                    WinControlUtil.SetTextBoxText(this.txtChild, this.Reference.Child.Name);
                }
                this.chkBiDirection.Checked = Reference.BiDirectional;
                // The type list is built from the ReferenceType enum, and the reference's current
                // ReferenceTypeInt is selected in it.
                IDNamePairList refTypeList = IDNamePairList.FromEnum<ReferenceType>(false, true);
                WinControlUtil.PopulateComboBox(this.cboType, refTypeList, false);
                WinControlUtil.SetComboBoxSelectedValue(this.cboType, Reference.ReferenceTypeInt);

                // The picker is rooted at the folder given by the caller and is loaded once, here.
                this.ucDocPicker.RootFolder = new LongIDNamePair(this.FolderId, this.FolderName);
                this.ucDocPicker.SetData();
            }
        }

        private void BtnSave_Click(object sender, EventArgs e)
        {
            // Nothing happens until both ends are set, so a new reference needs a picked child
            // first.
            if(this.Reference.Parent != null && this.Reference.Child != null)
            {
                this.Reference.BiDirectional = chkBiDirection.Checked;
                this.Reference.ReferenceTypeInt = WinControlUtil.GetComboBoxIntValue(this.cboType);
                // The save is started without await, so this handler returns at once and the
                // dialog closes from the save's continuation.
                SaveReferenceAsync();
            }
        }

        private void BtnDelete_Click(object sender, EventArgs e)
        {
            // Only references that already have a server Id can be deleted; for a new reference
            // the button does nothing.
            if(this.Reference.Id > 0)
            {
                if(MessageUtil.AskConfirmation(Properties.Resources.IDS_CFM_REFERENCE_DELETE))
                {
                    DeleteReferenceAsync();
                }
            }
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void BtnPick_Click(object sender, EventArgs e)
        {
            this.ucDocPicker.OnPick();
        }

        private void BtnBack_Click(object sender, EventArgs e)
        {
            this.ucDocPicker.OnBack();
        }

        private void BtnRestart_Click(object sender, EventArgs e)
        {
            this.ucDocPicker.OnRestart();
        }

        private void UcDocPicker_DocumentSelected(object sender, ICEventArgs e)
        {
            ICFolderContentItem item = e.EventObject as ICFolderContentItem;
            if(item != null)
            {
                // Only Id, Name and ParentId are copied into a new ICDocument, which replaces any
                // previous child.
                this.Reference.Child = new ICDocument() { Id = item.Id, Name = item.Name, ParentId = item.ParentId };
                WinControlUtil.SetTextBoxText(this.txtChild, item.Name);
            }
        }

        private void UcDocPicker_DocumentDoubleClick(object sender, ICEventArgs e)
        {
            // A double-click acts the same as pressing Pick.
            ucDocPicker.OnPick();
        }

        #endregion Event Handlers

        #region Private Methods

        private async System.Threading.Tasks.Task SaveReferenceAsync()
        {
            ProcessResult pr = await Global.WebAPIUtil.UpdateReferenceAsync(this.Reference);
            if (pr.Good)
            {
                ICReference newReference = pr.ProcessObject as ICReference;
                if(newReference != null)
                {
                    // Parent and Child are taken from the server's answer, while the other fields
                    // of Reference keep the values sent.
                    this.Reference.Parent = newReference.Parent;
                    this.Reference.Child = newReference.Child;
                }
                this.DialogResult = DialogResult.OK;
                this.Close();
            }
            else
            {
                MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_REFERENCE_SAVE_ERROR, pr.Message);
            }
        }

        private async System.Threading.Tasks.Task DeleteReferenceAsync()
        {
            ProcessResult pr = await Global.WebAPIUtil.DeleteReferenceAsync(this.Reference);
            if (pr.Good)
            {
                // Delete also ends with OK, the same result as a save.
                this.DialogResult = DialogResult.OK;
                this.Close();
            }
            else
            {
                MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_MSG_REFERENCE_DELETE_ERROR, pr.Message);
            }
        }

        #endregion Private Methods
    }
}
