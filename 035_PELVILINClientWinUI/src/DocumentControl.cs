/*
 * Shows one document's fields, check-out details, versions, references and where-used lists, and
 * lets the user save the description, fetch or delete a version, add or edit a link, and jump to a
 * linked document. SetData must run after Document is assigned: it fills every box and child list
 * from that object, sets ReadOnly from it, then ToggleButoons enables controls from the current
 * selections and ReadOnly. Button handlers call WebAPIUtil on the server, then update Document or
 * the child lists and show a message. Jumping is not handled here; the control raises GoToDocument
 * for its host.
 */
using System;
using System.ComponentModel;
using System.Threading.Tasks;
using System.Windows.Forms;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Dialogs;
using PELVILIN.Client.WinUI.Properties;
using PELVILIN.Client.WinUI.Utils;
using PELVILIN.Core.Objects;
using VELVEVO.Common.Objects;

namespace PELVILIN.Client.WinUI
{
    public partial class DocumentControl : UserControl
    {
        #region Child Handlers

        #region delegates

        public delegate void ICEventHandler(Object sender, ICEventArgs e);

        #endregion

        #region Handler Events

        /// <summary>
        /// Raised by both Go buttons with the selected referenced or where-used document in the
        /// event args; the subscriber does the navigation.
        /// </summary>
        public event ICEventHandler GoToDocument;

        #endregion

        #endregion

        public DocumentControl()
        {
            InitializeComponent();
        }

        #region Properties

        public ICFolder RootFolder { get; set; }

        /// <summary>
        /// Must be set before SetData; a null value makes SetData clear the control instead of
        /// filling it.
        /// </summary>
        public ICDocument Document { get; set; }

        /// <summary>
        /// SetData overwrites this with Document.ReadOnly, so a value set from outside only lasts
        /// until the next SetData.
        /// </summary>
        public bool ReadOnly { get; set; }

        #endregion

        public void SetData()
        {
            if (Document != null)
            {
                // Set first because ToggleButoons, called at the end of this branch, reads it to
                // lock the description and the editing buttons.
                ReadOnly = Document.ReadOnly;

                WinControlUtil.SetTextBoxText(txtDocName, Document.Name);
                WinControlUtil.SetTextBoxText(txtDocType, Document.DisplayFileType);
                WinControlUtil.SetTextBoxText(txtDocState, DisplayUtil.DisplayState(Document));
                WinControlUtil.SetTextBoxText(txtDocDesc, Document.Description);

                WinControlUtil.SetTextBoxText(txtCreateDate, Document.DisplayCreateDate);
                WinControlUtil.SetTextBoxText(txtCreateUser, Document.CreateUserName);
                WinControlUtil.SetTextBoxText(txtUpdateDate, Document.DisplayUpdateDate);
                WinControlUtil.SetTextBoxText(txtUpdateUser, Document.UpdateUserName);

                WinControlUtil.SetTextBoxText(txtCheckOutUser, Document.LockUserName);
                WinControlUtil.SetTextBoxText(txtCheckOutDate, Document.DisplayLockDate);
                WinControlUtil.SetTextBoxText(txtComputer, Document.LockComputer);
                WinControlUtil.SetTextBoxText(txtLockPath, Document.LocalPath);
                WinControlUtil.SetTextBoxText(txtLockDesc, Document.LockDescription);
                
                // Each child list gets its data and then its own SetData to redraw; the selections
                // ToggleButoons reads come from these controls.
                utVersionList.VersionList = Document.VersionList;
                utVersionList.SetData();

                utReferences.ReferenceList = Document.ReferenceList;
                utReferences.SetData();

                utWhereUsed.ReferenceList = Document.WhereUsedList;
                utWhereUsed.SetData();

                ToggleButoons();
            }
            else
            {
                // With no document, clearing is handed to WinControlUtil so no stale values from
                // an earlier document stay on screen.
                WinControlUtil.ClearControl(this, true);
            }
        }

        protected virtual void OnGoToDocument(ICEventArgs e)
        {
            // Only raised when a handler is subscribed.
            if (GoToDocument != null)
            {
                GoToDocument(this, e);
            }
        }

        #region Event Handlers

        private void DocumentControl_Load(object sender, EventArgs e)
        {
            // Integer math scales the tab width to the control width, multiplying before dividing:
            // a width of 1000 gives 697000 / 710 = 981.
            tabDocProperties.Width = Width * 697 / 710;

            int tabtop = tabDocProperties.Location.Y;

            // Stretches the tabs from their top edge down to the control's bottom edge.
            tabDocProperties.Height = Height - tabtop;
        }

        private async void BtnDocSave_Click(object sender, EventArgs e)
        {
            if (Document != null)
            {
                // The description is written into Document before the server call, so the local
                // object keeps the new text even when the update fails.
                Document.Description = WinControlUtil.GetTextBoxTextString(txtDocDesc, true);

                ProcessResult pr = await WebAPIUtil.UpdateDocumentDescriptionAsync(Document);

                if (pr.Good)
                {
                    MessageUtil.ShowMessage(Resources.IDS_MSG_DOCUMENT_SAVE_SUCCESS);
                }
                else
                {
                    MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_DOCUMENT_SAVE_FAILURE, pr.Message);
                }
            }
        }

        private void BtnGetVersion_Click(object sender, EventArgs e)
        {
            ICVersion ver = utVersionList.SelectedVersion;

            if (ver != null && MessageUtil.AskConfirmation(Resources.IDS_CFM_VERSION_WARNING_GET))
            {
                // Not awaited; the click returns at once, and the task reports its own success or
                // failure through messages.
                GetDocumentVersionFileAsync(ver);
            }
        }

        private void BtnDeleteVersion_Click(object sender, EventArgs e)
        {
            ICVersion ver = utVersionList.SelectedVersion;

            if (ver != null)
            {
                string warnMsg = Resources.IDS_CFM_VERSION_WARNING_DELETE;

                // If the selected version is the list's only one, a stronger warning text is asked
                // for.
                if (utVersionList.VersionList.Count == 1)
                {
                    warnMsg = Resources.IDS_CFM_VERSION_ONLY_WARNING_DELETE;
                }

                if (MessageUtil.AskConfirmation(warnMsg))
                {
                    DeleteDocumentVersionFileAsync(ver);
                }
            }
        }

        private void BtnAddLink_Click(object sender, EventArgs e)
        {
            // A new link always starts with this document as parent and type RELATED; the user
            // fills in the rest in the dialog.
            ICReference ev = new ICReference() { Parent = Document, ReferenceType = PELVILIN.Core.Objects.ReferenceType.RELATED };
            
            ReferenceDialog d = new ReferenceDialog() { Reference = ev };

            // The root folder's Id and Name go to the dialog only when one is set.
            if (RootFolder != null)
            {
                d.FolderId = RootFolder.Id;
                d.FolderName = RootFolder.Name;
            }

            if (d.ShowDialog() == DialogResult.OK)
            {
                // After OK the reference list is fetched from the server again rather than taken
                // from the dialog.
                RefreshRefrencesAsync();
            }
        }

        private void BtnEditLink_Click(object sender, EventArgs e)
        {
            ICDocument ch = utReferences.SelectedDocument;

            if (ch != null)
            {
                // An existing link is rebuilt from the selected child document, copying its
                // reference Id, type and direction so the dialog edits that link.
                ICReference ev = new ICReference()
                {
                    Parent = Document,
                    Child = ch,
                    Id = ch.ReferenceId,
                    ReferenceType = ch.ReferenceType,
                    BiDirectional = ch.BiDirectional
                };

                ReferenceDialog d = new ReferenceDialog() { Reference = ev };

                if (RootFolder != null)
                {
                    d.FolderId = RootFolder.Id;
                    d.FolderName = RootFolder.Name;
                }

                if (d.ShowDialog() == DialogResult.OK)
                {
                    RefreshRefrencesAsync();
                }
            }
        }

        private void BtnERGo_Click(object sender, EventArgs e)
        {
            ICDocument er = utReferences.SelectedDocument;

            if (er != null)
            {
                ICEventArgs arg = new ICEventArgs(er);

                OnGoToDocument(arg);
            }
        }

        private void BtnWUGo_Click(object sender, EventArgs e)
        {
            ICDocument wu = utWhereUsed.SelectedDocument;

            if (wu != null)
            {
                ICEventArgs arg = new ICEventArgs(wu);

                OnGoToDocument(arg);
            }
        }

        private void UtVersionList_VersiontSelectionChanged(object sender, ICEventArgs e)
        {
            ICVersion ver = utVersionList.SelectedVersion;

            btnGetVersion.Enabled = (ver != null);
            // Fetching a version is allowed even in read-only mode; deleting needs both a
            // selection and write access.
            btnDeleteVersion.Enabled = (ver != null && !ReadOnly);
        }

        private void UtReferences_TreeNodeSelectionChanged(object sender, ICEventArgs e)
        {
            bool editLink = false;
            bool goER = false;

            TreeNode n = e.EventObject as TreeNode;

            if (n != null)
            {
                // Only top-level nodes (no parent) are links this document owns, so only they can
                // be edited; deeper nodes can still be opened with Go.
                editLink = n.Parent == null && !ReadOnly;
                goER = true;
            }
                      
            btnEditLink.Enabled = editLink;
            btnERGo.Enabled = goER;
        }

        private void UtWhereUsed_TreeNodeSelectionChanged(object sender, ICEventArgs e)
        {
            // Any selected tree node enables Go; a null or non-node event object disables it.
            if (e.EventObject is TreeNode)
            {
                btnWUGo.Enabled = true;
            }
            else
            {
                btnWUGo.Enabled = false;
            }
        }

        #endregion

        private void ToggleButoons()
        {
            ICVersion ver = utVersionList.SelectedVersion;
            ICDocument er = utReferences.SelectedDocument;
            ICDocument wu = utWhereUsed.SelectedDocument;

            btnDocSave.Enabled = !ReadOnly;
            txtDocDesc.ReadOnly = ReadOnly;

            btnGetVersion.Enabled = (ver != null);
            btnDeleteVersion.Enabled = (ver != null && !ReadOnly);

            btnERGo.Enabled = (er != null);
            btnWUGo.Enabled = (wu != null);

            // Uses the selected tree node, not the document, because editing depends on whether
            // the node is top-level, as in UtReferences_TreeNodeSelectionChanged.
            TreeNode n = utReferences.SelectedNode;

            btnEditLink.Enabled = (n != null && n.Parent == null && !ReadOnly);
            btnAddLink.Enabled = (!ReadOnly);
        }

        #region Asynchronous Tasks

        private async Task RefreshRefrencesAsync()
        {
            // Asks the server for this document's references again; Document must not be null
            // here.
            ProcessResult processR = await WebAPIUtil.GetDocumentReferencesAsync(Document.Id);

            if (processR.Good == true)
            {
                ICDocument d = (processR.ProcessObject as ICPackage)?.FirstDocument;

                // A reply whose first document is missing or has another Id is ignored, so
                // references of a different document never replace this one's.
                if (d != null && d.Id == Document.Id)
                {
                    // Both Document and the tree get the new list so a later SetData shows the
                    // same references.
                    Document.ReferenceList = d.ReferenceList;
                    utReferences.ReferenceList = d.ReferenceList;
                    utReferences.SetData();
                }
            }
        }

        private async Task GetDocumentVersionFileAsync(ICVersion ver)
        {
            ProcessResult processR = await WebAPIUtil.GetVersionFileRawContentAsync(ver.Id);

            if (processR.Good == true)
            {
                // A temporary document built from the version carries the downloaded bytes into
                // LocalFileUtil.Save.
                ICDocument temDoc = new ICDocument(ver);

                ICFile rawFile = processR.ProcessObject as ICFile;

                if (rawFile != null && rawFile.HasContent)
                {
                    temDoc.Version.File.FileContent = rawFile.FileContent;

                    processR = LocalFileUtil.Save(temDoc, false);

                    if (processR.Good == false)
                    {
                        MessageUtil.ShowMessage(processR.Message);
                    }

                    // Returns after a save attempt whether or not it worked; a save failure has
                    // already shown its own message.
                    return;
                }
            }

            // Reached when the call fails, the result is not an ICFile, or the file has no
            // content.
            MessageUtil.ShowMessage(Resources.IDS_MSG_VERSION_GET_ERROR);
        }

        private async Task DeleteDocumentVersionFileAsync(ICVersion ver)
        {
            ProcessResult processR = await WebAPIUtil.DeleteDocVersionAsync(ver.Id);

            if (processR.Good == true)
            {
                // On success the version is removed from the list the version control holds and
                // the control redraws; on failure the list is left as it was.
                utVersionList.VersionList.Remove(ver);
                utVersionList.SetData();
            }
            else
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_VERSION_DELETE_ERROR);
            }
        }

        #endregion
    }
}
