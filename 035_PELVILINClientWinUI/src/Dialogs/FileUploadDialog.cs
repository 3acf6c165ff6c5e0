/*
 * Shows the pending uploads in a read-only grid built from FileList. On Upload it walks the list
 * once, sends each entry not yet marked Uploaded, and collects every failure into one
 * ProcessResult. A missing local file or a failed upload skips only that entry, so later entries
 * are still tried. After the loop the grid is rebuilt so the new Uploaded flags show, and one
 * message reports either success or all the gathered errors.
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
    /// The upload centre: the files checked in from this user whose content has not reached the
    /// vault yet (FileList). Upload sends each from its local folder (the working folder when the
    /// check-in named none) and marks it uploaded.
    /// </summary>
    public partial class FileUploadDialog : Form
    {
        public FileUploadDialog()
        {
            InitializeComponent();
        }

        public ICFileUploadList FileList { get; set; }

        private void FileUploadDialog_Load(object sender, EventArgs e)
        {
            ShowList();
        }

        private async void BtnUpload_Click(object sender, EventArgs e)
        {
            // An unset or empty list returns before the button is disabled, and no message is
            // shown.
            if (FileList == null || FileList.Count == 0)
            {
                return;
            }

            btnUpload.Enabled = false;
            ProcessResult result = ProcessResult.NORESULT;
            foreach (ICFileUpload item in FileList.List)
            {
                // Entries already uploaded, in this click or an earlier one, are skipped, so
                // pressing Upload again retries only the failures.
                if (item.Uploaded)
                {
                    continue;
                }

                // For example, LocalPath C:\out with FileName a.dwg is joined by
                // FileUtil.CombinePaths, while a blank LocalPath leaves the lookup of the name to
                // DocumentUtil.GetFilePath.
                string path = StringUtil.RealString(item.LocalPath) ? FileUtil.CombinePaths(item.LocalPath, item.FileName) : DocumentUtil.GetFilePath(item.FileName);
                if (!FileUtil.FileExists(path))
                {
                    result.AddResult(false, Resources.IDS_MSG_LOCAL_FILE_NOT_FOUND + " " + path, true);
                    continue;
                }

                // The document is built only from the entry's ids and the file's bytes, and the
                // whole file is read into memory before it is sent.
                ICDocument cDoc = new ICDocument() { Id = item.DocumentId, Name = item.FileName, UpdateUserId = item.UserId };
                cDoc.Version.File.FileId = item.FileId;
                cDoc.Version.File.FileContent = FileUtil.ReadBinaryFile(path);
                ProcessResult pr = await CloudFileUtil.UploadFileAsync(cDoc);
                if (pr.Good)
                {
                    item.Uploaded = true;
                    result.AddResult(true);
                }
                else
                {
                    result.AddResult(false, item.FileName + ": " + pr.Message, true);
                }
            }
            btnUpload.Enabled = true;
            ShowList();

            if (result.NoError)
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_DIALOG_SUCCESS);
            }
            else
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_FILE_UPLAOD_ERROR + Environment.NewLine + result.Message);
            }
        }

        private void BtnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void ShowList()
        {
            if (FileList != null)
            {
                m_grid.DataSource = FileList.ExportToDataTable();
            }
        }

        #region Windows Form Designer generated code

        private DataGridView m_grid;
        private Button btnUpload;
        private Button btnClose;

        private void InitializeComponent()
        {
            this.m_grid = new DataGridView()
            {
                Name = "m_grid", Location = new System.Drawing.Point(12, 12), Size = new System.Drawing.Size(680, 240), TabIndex = 0,
                AllowUserToAddRows = false, AllowUserToDeleteRows = false, ReadOnly = true, RowHeadersVisible = false,
                AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            };
            this.m_grid.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.btnUpload = new Button() { Name = "btnUpload", Text = "Upload", Location = new System.Drawing.Point(536, 262), Size = new System.Drawing.Size(75, 23), TabIndex = 1 };
            this.btnClose = new Button() { Name = "btnClose", Text = "Close", Location = new System.Drawing.Point(617, 262), Size = new System.Drawing.Size(75, 23), TabIndex = 2 };
            this.btnUpload.Anchor = this.btnClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.btnUpload.Click += new EventHandler(this.BtnUpload_Click);
            this.btnClose.Click += new EventHandler(this.BtnClose_Click);

            this.CancelButton = this.btnClose;
            this.ClientSize = new System.Drawing.Size(704, 297);
            this.Controls.AddRange(new Control[] { m_grid, btnUpload, btnClose });
            this.MinimizeBox = false;
            this.Name = "FileUploadDialog";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Upload Center";
            this.Load += new EventHandler(this.FileUploadDialog_Load);
        }

        #endregion
    }
}
