/*
 * Asks for a new file name for an open document and saves it there through
 * DMSupportUtil.SaveFileAs. The caller sets Document, and optionally Folder, before showing it;
 * Load fills the box from the document's path, and OK checks the name, creates the target folder,
 * refuses an existing file, then stores FilePath.
 */
using System;
using System.Windows.Forms;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.DALRAREL.Properties;
using PELVILIN.Client.DALRAREL.Utils;
using PELVILIN.Client.WinUI;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.DALRAREL.UI
{
    /// <summary>
    /// Saves an open document under a new name, in the working folder of the given cloud folder (or
    /// beside the document when no folder is given).
    /// </summary>
    public class DocumentSaveDialog : Form
    {
        private readonly TextBox txtName = new TextBox { Left = 12, Top = 12, Width = 300 };
        private readonly Button btnOK = new Button { Text = "OK", Left = 156, Top = 44, Width = 75 };
        private readonly Button btnCancel = new Button { Text = "Cancel", Left = 237, Top = 44, Width = 75, DialogResult = DialogResult.Cancel };

        public interop.ValvaVik.IZDoc Document { get; set; }
        public ICFolder Folder { get; set; }
        public string FilePath { get; private set; }

        public DocumentSaveDialog()
        {
            Text = Resources.IDS_UI_FORM_TITLE;
            ClientSize = new System.Drawing.Size(324, 80);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterScreen;
            Controls.AddRange(new Control[] { txtName, btnOK, btnCancel });
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            // OK has no DialogResult of its own, so the form stays open after each message and
            // closes only when the handler sets OK.
            btnOK.Click += BtnOK_Click;
            Load += (s, e) => txtName.Text = FileUtil.GetFileName(ICDocumentUtil.GetDocumentPath(Document), true);
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            string name = txtName.Text.Trim();
            if (StringUtil.EmptyString(name))
            {
                MessageUtil.ShowMessage(Resources.IDS_UI_MSG_SAVE_FILE_NAME_EMPTY);
                return;
            }
            // With Folder set the file goes into that folder's working folder; without it, beside
            // the document's current file.
            string folder = Folder != null ? DocumentUtil.GetWorkingFolder(Folder.FolderPath) : FileUtil.GetFolderPath(ICDocumentUtil.GetDocumentPath(Document));
            if (!FileUtil.CreateFolder(folder))
            {
                MessageUtil.ShowMessage(Resources.IDS_UI_MSG_SAVE_FILE_FOLDER_ERROR);
                return;
            }
            string ext = ICDocumentUtil.GetDocumentExtension(Document) ?? "";
            // The extension is added only when missing, case ignored: with ".ics", "bracket"
            // becomes "bracket.ics" while "bracket.ICS" stays as typed. A null extension becomes
            // "", which every name ends with, so nothing is added.
            string path = FileUtil.CombinePaths(folder, name.EndsWith(ext, StringComparison.OrdinalIgnoreCase) ? name : name + ext);
            if (FileUtil.FileExists(path))
            {
                MessageUtil.ShowMessage(Resources.IDS_UI_MSG_SAVE_FILE_NAME_EXIST);
                return;
            }
            // When the save fails, no message is shown here, FilePath stays null and the dialog
            // stays open.
            if (DMSupportUtil.SaveFileAs(Document, path))
            {
                FilePath = path;
                DialogResult = DialogResult.OK;
            }
        }
    }
}
