/*
 * Connects the CAD host's open documents to the cloud document store. It covers status checks, the
 * interactive add, check-in, check-out, undo, insert, view, share, release and upload flows, and
 * helpers that turn host documents and local files into ICDocument objects. Interactive flows show
 * dialogs first. They then either pass an ICProcessObject or ICPackage to one of three lazily
 * created BackgroundWorkers, or await the WebAPIUtil methods directly. Each worker's DoWork calls
 * the synchronous WebRequestUtil API, and its RunWorkerCompleted handler closes the shared wait
 * dialog and reports the outcome. Results travel as ProcessResult values whose ProcessObject
 * carries the returned package, and after a server success the code downloads missing content,
 * saves the files locally and updates DocumentUtil's working list, in that order.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading.Tasks;
using interop.ValvaVik;

using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.CADTools;

using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;

using PELVILIN.Client.WinUI;
using DR = PELVILIN.Client.DALRAREL.Properties.Resources;


namespace PELVILIN.Client.DALRAREL.Utils
{
    /// <summary>
    /// All state is static, so the three workers, the shared wait dialog and Form are shared by
    /// every caller in the process.
    /// </summary>
    public static class ICDocumentUtil
    {
        /// <summary>
        /// One worker per operation kind, created on first use and reused after that.
        /// RunWorkerAsync throws InvalidOperationException if the same worker is still busy, so
        /// CheckIn refuses to start a second check-in before the first completes.
        /// </summary>
        private static System.ComponentModel.BackgroundWorker m_checkinWorker;
        private static System.ComponentModel.BackgroundWorker m_checkoutWorker;
        private static System.ComponentModel.BackgroundWorker m_insertWorker;

        /// <summary>
        /// Main form whose document list RefreshDocuments reloads. While it is null,
        /// RefreshDocuments does nothing, so it has to be assigned before refreshes take effect.
        /// </summary>
        public static PELVILIN.Client.DALRAREL.UI.MainForm Form { get; set; }
        /// <summary>
        /// Wait dialog shared by all three worker flows. The starting method stores the dialog
        /// here, and each RunWorkerCompleted handler closes whatever this field refers to when it
        /// runs. The field is the only link between the dialog opened at start and the one closed
        /// at completion.
        /// </summary>
        public static WaitDialog m_wDlg = null;

        #region Document related Methods

        #region Document Status functions
        /// <summary>
        /// Counts a host document as in the cloud when the local working list has an entry for its
        /// name; no server call is made. zDoc must not be null, because GetSimpleDoc reads
        /// zDoc.Name directly.
        /// </summary>
        public static bool IsDocumentInCloud(IZDoc zDoc)
        {
            return GetSimpleDoc(zDoc) != null;
        }

        /// <summary>
        /// Looks up by document id first and by name plus folder path second, through
        /// GetSimpleDoc(ICDocument). cDoc must not be null.
        /// </summary>
        public static bool IsDocumentInCloud(ICDocument cDoc)
        {
            return GetSimpleDoc(cDoc) != null;
        }

        /// <summary>
        /// A document counts as checked out when its working-list entry has a lock user id above
        /// zero, whoever holds the lock. A lock id of zero means unlocked, and a document missing
        /// from the list is never checked out.
        /// </summary>
        public static bool ISDocumentCheckedOut(IZDoc zDoc)
        {
            ICSimpleDoc sDoc = GetSimpleDoc(zDoc);
            
            return sDoc != null && sDoc.LockUserId > 0;
        }

        /// <summary>
        /// A null host document is never in the working folder. Otherwise the decision rests on the
        /// host document's path.
        /// </summary>
        public static bool IsDocumentInWorkingFolder(IZDoc zDoc)
        {
            return zDoc != null && IsDocumentInWorkingFolder(zDoc.Name);
        }

        /// <summary>
        /// Plain prefix test against the configured working folder: for working folder W, any path
        /// that starts with W returns true. A null or empty path returns false without reading the
        /// option.
        /// </summary>
        public static bool IsDocumentInWorkingFolder(string filePath)
        {
            if (StringUtil.RealString(filePath))
            {
                string wFolder = OptionUtil.GetWorkingFolder();
                return StringUtil.StringBeginWith(filePath, wFolder);
            }

            return false;
        }

        /// <summary>
        /// Reads the lock id carried on the ICDocument itself rather than the working list, so the
        /// answer reflects whatever state the caller loaded into cDoc.
        /// </summary>
        public static bool ISDocumentCheckedOut(ICDocument cDoc)
        {
            return cDoc != null && cDoc.LockUserId > 0;
        }

        /// <summary>
        /// Check-in is allowed only when the lock is held by the logged-in user. A document locked
        /// by someone else, or unlocked (id 0), returns false. Unlike the ICDocument overload, this
        /// one does not consult ICServerInfo.CanEdit.
        /// </summary>
        public static bool CanCheckIn(IZDoc zDoc)
        {
            ICSimpleDoc sDoc = GetSimpleDoc(zDoc);

            return sDoc != null && sDoc.LockUserId > 0 &&
                   sDoc.LockUserId == ICServerInfo.LoginUserId;
        }

        /// <summary>
        /// Requires edit permission, a non-null document and a lock owned by the logged-in user.
        /// The LockUserId &gt; 0 test stops a login id of zero from matching an unlocked document.
        /// </summary>
        public static bool CanCheckIn(ICDocument cDoc)
        {
            return ICServerInfo.CanEdit &&
                   cDoc != null && cDoc.LockUserId > 0 &&
                   cDoc.LockUserId == ICServerInfo.LoginUserId;
        }

        /// <summary>
        /// Check-out needs edit permission, a working-list entry in ACTIVE state and no lock. A
        /// document that is missing from the list, not ACTIVE, or locked by anyone returns false.
        /// </summary>
        public static bool CanCheckOut(IZDoc zDoc)
        {
            if (ICServerInfo.CanEdit)
            {
                ICSimpleDoc sDoc = GetSimpleDoc(zDoc);
                if (sDoc != null && sDoc.State == DMState.ACTIVE) return sDoc.LockUserId == 0;
            }
            return false;
        }

        /// <summary>
        /// Same rule as the IZDoc overload, but it reads state and lock from the ICDocument instead
        /// of the working list.
        /// </summary>
        public static bool CanCheckOut(ICDocument cDoc)
        {
            return ICServerInfo.CanEdit &&
                   cDoc != null && cDoc.State == DMState.ACTIVE && cDoc.LockUserId == 0;
        }

        /// <summary>
        /// Uses the same ACTIVE-and-unlocked rule as check-out, but checks the view permission
        /// instead of the edit permission.
        /// </summary>
        public static bool CanView(ICDocument cDoc)
        {
            return ICServerInfo.CanView &&
                   cDoc != null && cDoc.State == DMState.ACTIVE && cDoc.LockUserId == 0;
        }

        /// <summary>
        /// With edit permission, a subfolder may be added under any non-root folder. Directly under
        /// the root, only users who are not collaboration users may add one. A null parent or
        /// missing edit permission returns false.
        /// </summary>
        public static bool CanAddFolder(ICFolder parent)
        {
            if (ICServerInfo.CanEdit && parent != null)
            {
                if (!parent.Root)
                {
                    return true;
                }

                return ! ICServerInfo.CollaborationUser;
            }
            return false;
        }

        /// <summary>
        /// Decides by file name through FileUtil.IsICSFile, not by the host document's runtime
        /// type.
        /// </summary>
        public static bool IsICSDoc(IZDoc zDoc)
        {
            return zDoc != null && FileUtil.IsICSFile(zDoc.Name);
        }
        #endregion Document Status functions

        /// <summary>
        /// Interactive add of a document not yet in the cloud. It picks a target folder, saves the
        /// file first if it has never been written to disk, composes a package, confirms it in the
        /// check-in dialog, then starts the check-in worker. Every cancelled dialog ends the flow
        /// without a message.
        /// </summary>
        public static void AddDocument(IZDoc zDoc)
        {
            bool newFile = true;
            // zDoc.Name is used as the file path, so zDoc must not be null.
            string filePath = zDoc.Name;

            WinUI.Dialogs.FolderTreeDialog dlg = new WinUI.Dialogs.FolderTreeDialog();
            if (dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                ICFolder cFolder = dlg.SelectedFolder;

                if (cFolder != null)
                {
                    if (!FileUtil.FileExists(filePath))
                    {
                        // An unsaved document must be written before it can be packaged. If the
                        // save dialog reports false, newFile stays false and the add stops.
                        newFile = UIUtil.ShowDocumentSaveDialog(zDoc, cFolder);
                    }

                    if (newFile)
                    {
                        if (GetSimpleDoc(zDoc) == null) //It is not in cloud yet
                        {
                            // The composer gets the chosen folder's path. ComposeDocument
                            // returning null shows the read error, while a composed package whose
                            // PackageValid is false ends the flow without a message.
                            Objects.ICPackageComposer composer =
                            new Objects.ICPackageComposer
                            {
                                FolderPath = cFolder.FolderPath
                            };

                            if (composer.ComposeDocument(zDoc, false) != null)
                            {
                                if (composer.PackageValid)
                                {
                                    WinUI.Dialogs.CheckInDialog cDlg = new WinUI.Dialogs.CheckInDialog
                                    {
                                        Package = composer.InternalPackage,
                                        IsAdd = true
                                    };

                                    if (cDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                                    {
                                        // The dialog's Package is the one sent, so the folder id
                                        // is applied to it. A folder id of zero or less ends the
                                        // add without a message.
                                        long newId = cFolder.Id;

                                        if (newId > 0)
                                        {
                                            cDlg.Package.SetFolderId(newId);
                                            // The wait dialog opens before the worker starts and
                                            // is closed in CheckinWorker_RunWorkerCompleted. The
                                            // process object carries both the package and the host
                                            // document, so the completion handler can close the
                                            // document window afterwards.
                                            m_wDlg =
                                            UIUtil.ShowWaitDialog(DR.IDS_MSG_WAIT_CHECK_IN);
                                            InitializeCheckInWorker();
                                            Objects.ICProcessObject pObj =
                                            new Objects.ICProcessObject
                                            {
                                                Package = cDlg.Package,
                                                ZDoc = zDoc
                                            };

                                            m_checkinWorker.RunWorkerAsync(pObj);
                                        }
                                    }
                                }
                            }
                            else
                            {
                                MessageUtil.ShowMessage(DR.IDS_MSG_DOC_READ_DOC_ERROR);
                            }
                        }
                        else
                        {
                            //Already In cloud
                            MessageUtil.ShowMessage(DR.IDS_MSG_DOC_IN_CLOUD);
                        }
                    }
                }
            }
        }

        #region Check in/out related Methods
        /// <summary>
        /// Checks in changes to a document that already exists in the cloud. A document unknown to
        /// the working list gets the not-in-cloud message instead.
        /// </summary>
        public static void CheckIn(IZDoc zDoc)
        {
            if (GetSimpleDoc(zDoc) != null)
            {
                Objects.ICPackageComposer composer = new Objects.ICPackageComposer();
                ICDocument cDoc = composer.ComposeDocument(zDoc, false);
                if (cDoc != null)
                {
                    // An invalid package ends the flow without a message, while a null composed
                    // document shows the read error.
                    if (composer.PackageValid)
                    {
                        // A positive ParentId from the composed document becomes the package's
                        // folder id, so the check-in targets the document's existing cloud folder.
                        // A ParentId of zero leaves the package folder untouched.
                        if (cDoc.ParentId > 0)
                        {
                            composer.InternalPackage.SetFolderId(cDoc.ParentId);
                        }

                        WinUI.Dialogs.CheckInDialog cDlg = new WinUI.Dialogs.CheckInDialog
                        {
                            Package = composer.InternalPackage
                        };

                        if (cDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        {
                            InitializeCheckInWorker();
                            if (m_checkinWorker.IsBusy)
                            {
                                MessageUtil.ShowMessage(DR.IDS_MSG_WAIT_CHECK_IN);
                                return;
                            }
                            m_wDlg = UIUtil.ShowWaitDialog(DR.IDS_MSG_WAIT_CHECK_IN);
                            Objects.ICProcessObject pObj =
                            new Objects.ICProcessObject
                            {
                                Package = cDlg.Package,
                                ZDoc = zDoc
                            };

                            m_checkinWorker.RunWorkerAsync(pObj);
                        }
                    }
                }
                else
                {
                    MessageUtil.ShowMessage(DR.IDS_MSG_DOC_READ_DOC_ERROR);
                }
            }
            else
            {
                MessageUtil.ShowMessage(DR.IDS_MSG_DOC_NOT_IN_CLOUD);
            }
        }

        /// <summary>
        /// Runs the reference lookup synchronously on the calling thread, then shows the check-out
        /// dialog, then starts the check-out worker. A failed lookup or a reply that is not a
        /// package returns without a message. bNewRelease is only forwarded to the reference
        /// request.
        /// </summary>
        public static void CheckOut(long docId, bool fileOpen, bool bNewRelease = false)
        {
            ProcessResult pr = WebRequestUtil.GetDocumentReferences(docId, bNewRelease);
            if (pr.Good)
            {
                ICPackage pack = pr.ProcessObject as ICPackage;
                if (pack != null)
                {
                    // OpenInApp records the caller's fileOpen choice on the package.
                    // CheckoutWorker_DoWork later passes its inverse to SetGetFile before
                    // downloading content.
                    pack.OpenInApp = fileOpen;
                    WinUI.Dialogs.CheckOutDialog cDlg = new WinUI.Dialogs.CheckOutDialog
                    {
                        Package = pack
                    };

                    if (cDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        m_wDlg = UIUtil.ShowWaitDialog(DR.IDS_MSG_WAIT_CHECK_OUT);
                        InitializeCheckOutWorker();
                        // The package returned by the dialog is the worker argument.
                        // CheckoutWorker_DoWork ignores any argument that is not a package with
                        // documents.
                        m_checkoutWorker.RunWorkerAsync(cDlg.Package);
                    }
                }
            }
        }

        /// <summary>
        /// Resolves the cloud id through GetICDocument, which seeds from the working list when the
        /// name is known. Nothing happens when GetICDocument returns null, while a null host
        /// document shows the read error.
        /// </summary>
        public static void CheckOut(IZDoc zDoc, bool fileOpen)
        {
            if (zDoc != null)
            {
                ICDocument cDoc = GetICDocument(zDoc);
                if (cDoc != null)
                {
                    CheckOut(cDoc.Id, fileOpen);
                }
            }
            else
            {
                MessageUtil.ShowMessage(DR.IDS_MSG_DOC_READ_DOC_ERROR);
            }
        }
        #endregion Check in/out related Methods

        #region Undo checkout related Methods
        /// <summary>
        /// UndoCheckOut: To UndoCheckOut a document, which is checked out in the cloud
        /// </summary>
        /// <param name="zDoc">IRONCAD document</param>
        public static void UndoCheckOut(IZDoc zDoc)
        {
            // Every exception, including any thrown by the web request, is caught and shown as an
            // unexpected-error message rather than reaching the caller.
            try
            {
                ProcessResult pr = ProcessResult.NORESULT;
                if (GetSimpleDoc(zDoc) != null)
                {
                    ICDocument cDoc = GetICDocument(zDoc);
                    if (cDoc != null)
                    {
                        // The single document is wrapped in a package because the undo request
                        // takes packages. A successful reply carrying documents refreshes the
                        // working list, and only a failed list update is reported.
                        ICPackage pack = new ICPackage();
                        pack.Add(cDoc);
                        pr = WebRequestUtil.UndoCheckOutDocument(pack);
                        if (pr.Good)
                        {
                            ICPackage outPack = pr.ProcessObject as ICPackage;
                            if (outPack != null && outPack.HasDocument &&
                                !DocumentUtil.UpdateDocumentList(outPack.DocumentList))
                            {
                                MessageUtil.ShowMessage(DR.IDS_MSG_WORINGLIST_UPDATE_ERROR);
                            }
                        }
                        else
                        {
                            MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_UNDO_CHECK_OUT_ERROR,
                                                        pr.Message);
                        }
                    }
                }
                else
                {
                    MessageUtil.ShowMessage(DR.IDS_MSG_DOC_NOT_IN_CLOUD);
                }
            }
            catch (Exception ex)
            {
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_UNEXPECT_ERROR, ex.Message);
            }
        }
        #endregion Undo checkout related Methods

        #region Insert related Methods
        /// <summary>
        /// InsertPart: To show the file selection dialog, and then insert the selected file into current scene document.
        /// </summary>
        /// <param name="zDoc">IRONCAD document, it should be a scene document</param>
        public static void InsertPart(IZDoc zDoc)
        {
            // Only scene documents can receive inserted parts; any other document type makes the
            // call a no-op.
            if (zDoc is IZSceneDoc)
            {
                WinUI.Dialogs.FileSelectionDialog fsDlg = new WinUI.Dialogs.FileSelectionDialog();
                if (fsDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    ICDocument cDoc = fsDlg.SelectedDocument;
                    if (cDoc != null)
                    {
                        UI.InsertOptionDialog disDlg = new PELVILIN.Client.DALRAREL.UI.InsertOptionDialog();
                        disDlg.Document = cDoc;
                        if (disDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        {
                            // Insert reuses the check-out wait text and the shared m_wDlg field.
                            // InsertWorker_RunWorkerCompleted closes the dialog.
                            m_wDlg = UIUtil.ShowWaitDialog(DR.IDS_MSG_WAIT_CHECK_OUT);
                            InitializeInsertWorker();
                            // The dialog's two choices travel in the insert option. Checkout
                            // selects which error wording the worker uses, and InsertAsLink is
                            // passed to DMSupportUtil.InsertPart when the worker finishes.
                            Common.Objects.ICInsertOption inOpt =
                                new Common.Objects.ICInsertOption
                                {
                                    DocumentId = cDoc.Id,
                                    Checkout = disDlg.Checkout,
                                    InsertAsLink = disDlg.InsertAsLink
                                };

                            Objects.ICProcessObject pObj =
                                new Objects.ICProcessObject
                                {
                                    ZDoc = zDoc,
                                    InsertOption = inOpt
                                };

                            m_insertWorker.RunWorkerAsync(pObj);
                        }
                    }
                }
            }

        }

        #endregion Insert partRelated Methods

        #region File Add/Update related Methods
        /// <summary>
        /// Fills missing file content document by document and stops at the first failure,
        /// returning that document's result. Documents handled before it keep the content already
        /// assigned to them. A null or empty package returns SUCCESS.
        /// </summary>
        public static ProcessResult UpdateFileContent(ICPackage pack)
        {
            ProcessResult pr = ProcessResult.SUCCESS;
            if (pack != null && pack.HasDocument)
            {
                foreach (ICDocument cDoc in pack.DocumentList.List)
                {
                    ProcessResult lpr = UpdateFileContent(cDoc);
                    if (! lpr.Good)
                    {
                        LogUtil.WriteLog("Failed to Update file content", "ICDocumentUtil.UpdateFileContentAsync");
                        return lpr;
                    }
                }
            }

            return pr;
        }
        /// <summary>
        /// Downloads content only when the document is marked GetFile, has no content yet, and
        /// DocumentUtil.NeedGetFileFromServer agrees. When no download is needed, it sets
        /// IgnoreSave instead. Every path that does not fail returns SUCCESS, so a null document
        /// also counts as success.
        /// </summary>
        public static ProcessResult UpdateFileContent(ICDocument cDoc)
        {
            if (cDoc != null && cDoc.GetFile &&
                !cDoc.Version.File.HasContent)
            {
                if (DocumentUtil.NeedGetFileFromServer(cDoc))
                {
                    ProcessResult pr = GetFileRawContent(cDoc.Id);
                    if (pr.Good)
                    {
                        // A successful reply whose object is not an ICFile becomes a read error,
                        // instead of leaving the document without content.
                        ICFile icFile = pr.ProcessObject as ICFile;
                        if (icFile != null)
                        {
                            cDoc.Version.File.FileContent = icFile.FileContent;
                        }
                        else
                        {
                            pr.AddResult(false, DR.IDS_MSG_DOC_READ_DOC_ERROR);
                            return pr;
                        }
                    }
                    else return pr;
                }
                else
                {
                    cDoc.IgnoreSave = true;
                }
            }

            return ProcessResult.SUCCESS;
        }

        /// <summary>
        /// Fetches the file through WebRequestUtil and replaces a DocFile reply with an ICFile on
        /// the same result; a reply of any other type is passed back unchanged. Ids of zero or less
        /// fail without a request.
        /// </summary>
        public static ProcessResult GetFileContent(long docId)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            if (docId > 0)
            {
                pr = WebRequestUtil.GetDocumentFileContent(docId);
                if (pr.Good)
                {
                    PELVILIN.Common.DM.Objects.DocFile dFile = pr.ProcessObject as PELVILIN.Common.DM.Objects.DocFile;
                    if (dFile != null)
                    {
                        ICFile icFile = ICObjectUtil.GetICFile(dFile);
                        pr.ProcessObject = icFile;
                    }
                }
            }
            else
            {
                pr.AddResult(false, DR.IDS_MSG_DOC_ID_ERROR);
            }
            
            return pr;
        }

        /// <summary>
        /// Same shape as GetFileContent, but it goes through CloudFileUtil and expects a
        /// DocRawFile. UpdateFileContent uses this raw variant for its downloads.
        /// </summary>
        public static ProcessResult GetFileRawContent(long docId)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            if (docId > 0)
            {
                pr = CloudFileUtil.GetDocumentFileRawContent(docId);
                if (pr.Good)
                {
                    PELVILIN.Common.DM.Objects.DocRawFile drFile = pr.ProcessObject as PELVILIN.Common.DM.Objects.DocRawFile;
                    if (drFile != null)
                    {
                        ICFile icFile = ICObjectUtil.GetICFile(drFile);
                        pr.ProcessObject = icFile;
                    }
                }
            }
            else
            {
                pr.AddResult(false, DR.IDS_MSG_DOC_ID_ERROR);
            }

            return pr;
        }
        #endregion File add/update related Methods

        #endregion Document related Methods

        #region Document Action related methods: async

        #region Check in

        /// <summary>
        /// CheckInAsync: To check in a list of docuemnts
        /// </summary>
        /// <param name="pack">The package of docuemnts, which are going to be checked in</param>
        public static async Task<ProcessResult> CheckInAsync(ICPackage pack)
        {
            // Awaited check-in that first checks in on the server, then uploads the files from the
            // server's reply. An upload error does not undo the check-in; it is merged into the
            // returned result, so callers see a check-in whose files failed. Exceptions become
            // failure results.
            ProcessResult pr = ProcessResult.NORESULT;

            try
            {
                if (pack != null && pack.HasDocument)
                {
                    pr = await WebAPIUtil.CheckInAsync(pack);
                    if (pr.Good)
                    {
                        ICPackage outPack = pr.ProcessObject as ICPackage;
                        if (outPack != null)
                        {
                            // Uploads are driven by the package the server returned.
                            // UploadDocumentsAsync sends only the documents whose GetFile is true,
                            // and it fails any document whose file id is zero.
                            ProcessResult fupr = await UploadDocumentsAsync(outPack);
                            if (fupr.Error)
                            {
                                LogUtil.WriteLog("Document upload failed, error = " + fupr.Message, "ICDocumentUtil.CheckInAsync");
                                pr.AddResult(fupr);
                            }
                        }
                    }
                }
                else
                {
                    pr.AddResult(false, DR.IDS_MSG_DOC_NULL_ERROR);
                }
            }
            catch (Exception ex)
            {
                pr.AddResult(false, string.Format(DR.IDS_MSG_UNEXPECT_ERROR, ex.Message));
            }
            
            return pr;
        }
        #endregion Check in

        #region Check out
        /// <summary>
        /// CheckOutAsync: To check out a list of documents
        /// </summary>
        /// <param name="pack">The package of docuemnts, which are going to be checked out</param>
        public static async Task<ProcessResult> CheckOutAsync(ICPackage pack)
        {
            // Awaited check-out without UI. It checks out on the server with FileAction false,
            // fills missing content, saves the files locally, updates the working list, and
            // refreshes the draft buttons when drafts are present. Failures in later steps are
            // merged into the server result rather than replacing it.
            ProcessResult pr = ProcessResult.NORESULT;

            if (pack != null && pack.HasDocument)
            {
                try
                {
                    bool fileGet = false;
                    // With FileAction false the check-out request is not used for file bytes.
                    // UpdateFileContentAsync downloads whatever the returned documents still lack.
                    pack.FileAction = fileGet;
                    pr = await WebAPIUtil.CheckOutAsync(pack);
                    if (pr.Good)
                    {
                        object pObj = pr.ProcessObject;
                        ICPackage outPack = pObj as ICPackage;
                        if (outPack != null && outPack.HasDocument)
                        {
                            ProcessResult upr = await UpdateFileContentAsync(outPack);
                            if (upr.Good)
                            {
                                upr = LocalFileUtil.Save(outPack.DocumentList, true);
                                if (!upr.Good)
                                {
                                    pr.AddResult(upr);
                                }

                                // The list-update failure is added only when the save succeeded,
                                // so a single call adds at most one of these two errors.
                                if (!DocumentUtil.UpdateDocumentList(outPack.DocumentList) && upr.Good)
                                {
                                    pr.AddResult(false, DR.IDS_MSG_WORINGLIST_UPDATE_ERROR);
                                }

                                if (outPack.DocumentList.ContainsDraft)
                                {
                                    DraftDocumentUtil.RefreshDraftButtons();
                                }
                            }
                            else
                            {
                                pr.AddResult(upr);
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    pr.AddResult(false, string.Format(DR.IDS_MSG_UNEXPECT_ERROR, ex.Message));
                }
            }
            else
            {
                pr.AddResult(false, DR.IDS_MSG_DOC_NULL_ERROR);
            }
            return pr;
        }
        #endregion Check out

        #region Undo check out

        /// <summary>
        /// Validates the package, forwards it to WebAPIUtil.UndoCheckOutAsync and turns exceptions
        /// into failures. Unlike UndoCheckOutAsyncII, it leaves the working list alone and shows no
        /// message.
        /// </summary>
        public static async Task<ProcessResult> UndoCheckOutAsync(ICPackage pack)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            try
            {
                if (pack != null && pack.HasDocument)
                {
                    pr = await WebAPIUtil.UndoCheckOutAsync(pack);
                }
                else
                {
                    pr.AddResult(false, DR.IDS_MSG_DOC_NULL_ERROR);
                }
            }
            catch (Exception ex)
            {
                pr.AddResult(false, string.Format(DR.IDS_MSG_UNEXPECT_ERROR, ex.Message));
            }

            return pr;
        }
        #endregion Undo check out
        #region View
        /// <summary>
        /// Fetches a copy for viewing through a server view request, a content download, a local
        /// save and a working-list update. The result is replaced at each step, so the caller gets
        /// either the first failing step's result or the save result. The list update's outcome is
        /// not part of it.
        /// </summary>
        public static async Task<ProcessResult> ViewDocumentAsync(long docId)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            if (docId > 0)
            {
                try
                {
                    pr = await WebAPIUtil.ViewDocumentAsync(docId);
                    if (pr.Good)
                    {
                        object pObj = pr.ProcessObject;
                        ICPackage outPack = pObj as ICPackage;
                        if (outPack != null && outPack.HasDocument)
                        {
                            pr = await UpdateFileContentAsync(outPack);
                            if (pr.Good)
                            {
                                pr = LocalFileUtil.Save(outPack.DocumentList, true);
                                DocumentUtil.UpdateDocumentList(outPack.DocumentList);
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    pr.AddResult(false, string.Format(DR.IDS_MSG_UNEXPECT_ERROR, ex.Message));
                }
            }
            else
            {
                pr.AddResult(false, DR.IDS_MSG_DOC_ID_ERROR);
            }
            return pr;
        }
        #endregion View

        #region file update/get
        /// <summary>
        /// Awaitable twin of UpdateFileContent(ICDocument) with the same conditions, using
        /// GetFileRawContentAsync for the download.
        /// </summary>
        public static async Task<ProcessResult> UpdateFileContentAsync(ICDocument cDoc)
        {
            if (cDoc != null && cDoc.GetFile &&
                !cDoc.Version.File.HasContent)
            {
                if (DocumentUtil.NeedGetFileFromServer(cDoc))
                {
                    ProcessResult pr = await GetFileRawContentAsync(cDoc.Id);
                    if (pr.Good)
                    {
                        ICFile fileContent = pr.ProcessObject as ICFile;
                        if (fileContent != null)
                        {
                            cDoc.Version.File.FileContent = fileContent.FileContent;
                        }
                        else
                        {
                            pr.AddResult(false, DR.IDS_MSG_DOC_READ_DOC_ERROR);
                            return pr;
                        }
                    }
                    else return pr;
                }
                else
                {
                    cDoc.IgnoreSave = true;
                }
            }

            return ProcessResult.SUCCESS;
        }
        /// <summary>
        /// Awaits each document's download before starting the next, and returns the first failing
        /// result unchanged.
        /// </summary>
        public static async Task<ProcessResult> UpdateFileContentAsync(ICPackage pack)
        {
            ProcessResult pr = ProcessResult.SUCCESS;
            if (pack != null && pack.HasDocument)
            {
                foreach (ICDocument cDoc in pack.DocumentList.List)
                {
                    ProcessResult lpr = await UpdateFileContentAsync(cDoc);
                    if (!lpr.Good)
                    {
                        LogUtil.WriteLog("Failed to Update file content", "ICDocumentUtil.UpdateFileContentAsync");
                        return lpr;
                    }
                }
            }

            return pr;
        }

        /// <summary>
        /// Awaitable version of GetFileContent, built on WebAPIUtil instead of WebRequestUtil.
        /// </summary>
        public static async Task<ProcessResult> GetFileContentAsync(long docId)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            if (docId > 0)
            {
                pr = await WebAPIUtil.GetDocumentFileContentAsync(docId);
                if (pr.Good)
                {
                    PELVILIN.Common.DM.Objects.DocFile dFile = pr.ProcessObject as PELVILIN.Common.DM.Objects.DocFile;
                    if (dFile != null)
                    {
                        ICFile icFile = ICObjectUtil.GetICFile(dFile);
                        pr.ProcessObject = icFile;
                    }
                }
            }
            else
            {
                pr.AddResult(false, DR.IDS_MSG_DOC_ID_ERROR);
            }

            return pr;
        }

        /// <summary>
        /// Awaitable version of GetFileRawContent, with the same id check and the same
        /// DocRawFile-to-ICFile conversion.
        /// </summary>
        public static async Task<ProcessResult> GetFileRawContentAsync(long docId)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            if (docId > 0)
            {
                pr = await CloudFileUtil.GetDocumentFileRawContentAsync(docId);
                if (pr.Good)
                {
                    PELVILIN.Common.DM.Objects.DocRawFile drFile = pr.ProcessObject as PELVILIN.Common.DM.Objects.DocRawFile;
                    if (drFile != null)
                    {
                        ICFile icFile = ICObjectUtil.GetICFile(drFile);
                        pr.ProcessObject = icFile;
                    }
                }
            }
            else
            {
                pr.AddResult(false, DR.IDS_MSG_DOC_ID_ERROR);
            }

            return pr;
        }

        #endregion file update/get

        #region share

        /// <summary>
        /// Rejects ids of zero or less, otherwise passes the id to WebAPIUtil.ShareDocumentAsync.
        /// Exceptions become failure results.
        /// </summary>
        public static async Task<ProcessResult> ShareDocumentAsync(long docId)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            if (docId > 0)
            {
                try
                {
                    pr = await WebAPIUtil.ShareDocumentAsync(docId);
                }
                catch (Exception ex)
                {
                    pr.AddResult(false, string.Format(DR.IDS_MSG_UNEXPECT_ERROR, ex.Message));
                }
            }
            else
            {
                pr.AddResult(false, DR.IDS_MSG_DOC_ID_ERROR);
            }
            return pr;
        }

        #endregion share

        #region release
        /// <summary>
        /// Loads the document and its references, lets the user confirm them in the release dialog,
        /// then releases. A failed reference load shows its message, while a cancelled dialog or a
        /// non-package reply does nothing.
        /// </summary>
        public static async Task PreReleaseAsync(long docId)
        {
            ProcessResult pr =
                await WebAPIUtil.GetDocumentReferencesAsync(docId);
            if (pr.Good)
            {
                ICPackage pack = pr.ProcessObject as ICPackage;
                if (pack != null)
                {
                    WinUI.Dialogs.ReleaseDialog rDlg = new WinUI.Dialogs.ReleaseDialog();
                    rDlg.Package = pack;
                    if (rDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        await ReleaseAsync(rDlg.Package);
                    }
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_REFERENCE_ERROR, pr.Message);
            }
        }

        /// <summary>
        /// Flattens the document tree with ConvertToFlatList before the release request and stores
        /// the flat list back on pack, so the caller's package is changed. On success the returned
        /// documents refresh the working list; on failure the release error is shown.
        /// </summary>
        public static async Task ReleaseAsync(ICPackage pack)
        {
            pack.DocumentList = ICObjectUtil.ConvertToFlatList(pack.DocumentList);
            ProcessResult pr = await WebAPIUtil.ReleaseAsync(pack);
            if (pr.Good)
            {
                ICPackage outPack = pr.ProcessObject as ICPackage;
                if (outPack != null && outPack.HasDocument)
                {
                    DocumentUtil.UpdateDocumentList(outPack.DocumentList);
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_RELEASE_ERROR, pr.Message);
            }
        }

        #endregion release

        #region new release

        /// <summary>
        /// Same dialog flow as PreReleaseAsync, but it ends in NewReleaseAsync.
        /// </summary>
        public static async Task PreNewReleaseAsync(long docId)
        {
            ProcessResult pr =
                await WebAPIUtil.GetDocumentReferencesAsync(docId);
            if (pr.Good)
            {
                ICPackage pack = pr.ProcessObject as ICPackage;
                if (pack != null)
                {
                    WinUI.Dialogs.ReleaseDialog rDlg = new WinUI.Dialogs.ReleaseDialog();
                    rDlg.Package = pack;
                    if (rDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        await NewReleaseAsync(rDlg.Package);
                    }
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_REFERENCE_ERROR, pr.Message);
            }
        }

        /// <summary>
        /// Unlike ReleaseAsync, sends the document list as the dialog returned it, without
        /// flattening.
        /// </summary>
        public static async Task NewReleaseAsync(ICPackage pack)
        {
            ProcessResult pr = await WebAPIUtil.NewReleaseAsync(pack);
            if (pr.Good)
            {
                ICPackage outPack = pr.ProcessObject as ICPackage;
                if (outPack != null && outPack.HasDocument)
                {
                    DocumentUtil.UpdateDocumentList(outPack.DocumentList);
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_NEW_RELEASE_ERROR, pr.Message);
            }
        }

        #endregion new release

        #region file upload

        /// <summary>
        /// Forwards to WebAPIUtil.GetUnUploadFilesAsync and returns its result unchanged.
        /// </summary>
        public static async Task<ProcessResult> GetUnloadDocumentListAsync()
        {
            return await WebAPIUtil.GetUnUploadFilesAsync();
        }

        /// <summary>
        /// Uploads every document whose GetFile is true, one after another, and keeps going after
        /// failures. Each outcome is merged into a single result with AddResult(lpr, true). With no
        /// such documents, the result stays NORESULT.
        /// </summary>
        public static async Task<ProcessResult> UploadDocumentsAsync(ICPackage pack)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            if (pack != null && pack.HasDocument)
            {
                foreach (ICDocument cDoc in pack.DocumentList.List)
                {
                    if (cDoc.GetFile)
                    {
                        ProcessResult lpr = await UploadDocumentAsync(cDoc);
                        pr.AddResult(lpr, true);
                    }
                }
            }

            return pr;
        }

        /// <summary>
        /// A file id of zero or less fails with a message naming the document. Otherwise the local
        /// file content is read into cDoc first, and the upload runs only if that read succeeded.
        /// </summary>
        public static async Task<ProcessResult> UploadDocumentAsync(ICDocument cDoc)
        {
            if (cDoc != null)
            {
                if (cDoc.Version.File.FileId > 0)
                {
                    ProcessResult pr = LocalFileUtil.GetFileContent(cDoc);
                    if (pr.Good)
                    {
                        pr = await CloudFileUtil.UploadFileAsync(cDoc);
                    }
                    return pr;
                }
                return ProcessResult.CreateFailure("Document (" + cDoc.Name + ") file id is zero");
            }
            else
            {
                return ProcessResult.CreateFailure("Document is null");
            }
        }

        /// <summary>
        /// Synchronous twin of UploadDocumentsAsync, called from CheckinWorker_DoWork on the worker
        /// thread.
        /// </summary>
        public static ProcessResult UploadDocuments(ICPackage pack)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            if (pack != null && pack.HasDocument)
            {
                foreach (ICDocument cDoc in pack.DocumentList.List)
                {
                    if (cDoc.GetFile)
                    {
                        ProcessResult lpr = UploadDocument(cDoc);
                        pr.AddResult(lpr, true);
                    }
                }
            }

            return pr;
        }

        /// <summary>
        /// Synchronous twin of UploadDocumentAsync, with the same file-id check and the same
        /// read-then-upload order.
        /// </summary>
        public static ProcessResult UploadDocument(ICDocument cDoc)
        {
            if (cDoc != null)
            {
                if (cDoc.Version.File.FileId > 0)
                {
                    ProcessResult pr = LocalFileUtil.GetFileContent(cDoc);
                    if (pr.Good)
                    {
                        pr = CloudFileUtil.UploadFile(cDoc);
                    }
                    return pr;
                }
                return ProcessResult.CreateFailure("Document (" + cDoc.Name + ") file id is zero");
            }
            else
            {
                return ProcessResult.CreateFailure("Document is null");
            }
        }

        #endregion file upload

        #endregion Document Action related methods: async

        #region Document Action related methods: sync

        #region Check in
        /// <summary>
        /// CheckInAsync: To check in a list of docuemnts
        /// </summary>
        /// <param name="pack">The package of docuemnts, which are going to be checked in</param>
        public static async Task CheckInAsync(ICPackage pack, IZDoc zDoc)
        {
            // The wait dialog covers only the server check-in and upload. It is closed before the
            // window, list and delete steps and before any message.
            WaitDialog wDlg = UIUtil.ShowWaitDialog(DR.IDS_MSG_WAIT_CHECK_IN);
            // DeleteLocalFiles is read from the input package before the call, and the later
            // delete decision uses this value, not the returned package.
            bool deleteLocal = pack.DeleteLocalFiles;

            ProcessResult pr = await CheckInAsync(pack);

            UIUtil.CloseWaitDialog(wDlg);

            if (pr.Good)
            {
                bool closeWin = true;
                // With no host document, closeWin stays true, so local files may still be deleted.
                // When CloseFile returns false, the files are kept.
                if (zDoc != null) closeWin = DMSupportUtil.CloseFile(zDoc);

                ICPackage outPack = pr.ProcessObject as ICPackage;
                if (outPack != null && outPack.HasDocument)
                {
                    DocumentUtil.UpdateDocumentList(outPack.DocumentList);

                    // A SUCCESS_EXCEPTION result is shown with the checked-in-but-file-error text
                    // and skips the delete branch, so local files are kept in that case.
                    if (pr.Result == ResultStatus.SUCCESS_EXCEPTION)
                    {
                        MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_CHECK_IN_BUT_FILE_ERROR,
                                                    pr.Message);
                    }
                    else if (deleteLocal)
                    {
                        // The listed documents are closed through CloseDocumentList before
                        // LocalFileUtil.Delete removes their files; CloseDocumentList's return
                        // value is not used here.
                        if (closeWin)
                        {
                            CloseDocumentList(outPack.DocumentList);
                            pr = LocalFileUtil.Delete(outPack.DocumentList);
                            if (!pr.Good)
                            {
                                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_DELETE_ERROR,
                                                            pr.Message);
                            }
                        }
                    }
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_CHECK_IN_ERROR, pr.Message);
            }

            return;
        }
        #endregion Check in

        #region Check out
        /// <summary>
        /// CheckOutAsync: To check out a list of documents
        /// </summary>
        /// <param name="cDoc">The document, which is going to be checked out with its references</param>
        public static async Task CheckOutAsync(ICDocument cDoc)
        {
            // Interactive awaited check-out. It loads references, confirms them in the check-out
            // dialog, checks out the flattened list, downloads, saves and updates the list, then
            // opens the document and refreshes the form. A null document or an id of zero or less
            // shows the null-document message.
            if (cDoc != null && cDoc.Id > 0)
            {
                WaitDialog wDlg = null;
                try
                {
                    ProcessResult pr =
                        await WebAPIUtil.GetDocumentReferencesAsync(cDoc.Id);
                    if (pr.Good)
                    {
                        ICPackage pack = pr.ProcessObject as ICPackage;
                        if (pack != null)
                        {
                            WinUI.Dialogs.CheckOutDialog cDlg = new WinUI.Dialogs.CheckOutDialog();
                            cDlg.Package = pack;

                            if (cDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                            {
                                wDlg = UIUtil.ShowWaitDialog(DR.IDS_MSG_WAIT_CHECK_OUT);

                                // The confirmed package is flattened before the request, as
                                // CheckoutWorker_DoWork also does, so nested references are sent
                                // as one list.
                                pack.DocumentList = ICObjectUtil.ConvertToFlatList(pack.DocumentList);

                                bool fileGet = false;
                                pack.FileAction = fileGet;
                                pr = await WebAPIUtil.CheckOutAsync(pack);
                                // bCheckedout records that the server check-out itself succeeded.
                                // If a later step then fails, the message says the document was
                                // checked out but its files failed, rather than that the check-out
                                // failed.
                                bool bCheckedout = false;
                                if (pr.Good)
                                {
                                    bCheckedout = true;
                                    object pObj = pr.ProcessObject;
                                    ICPackage outPack = pObj as ICPackage;
                                    if (outPack != null && outPack.HasDocument)
                                    {
                                        // The code after this await, including CloseWaitDialog,
                                        // OpenFile and the message boxes, resumes on the UI
                                        // thread.
                                        pr = await UpdateFileContentAsync(outPack);
                                        if (pr.Good)
                                        {
                                            pr = LocalFileUtil.Save(outPack.DocumentList, true);
                                            if (pr.Good)
                                            {
                                                DocumentUtil.UpdateDocumentList(outPack.DocumentList);
                                            }
                                        }
                                    }
                                }
                                // The wait dialog is closed and the field cleared before the file
                                // is opened or messages shown, so the catch block does not close
                                // it a second time.
                                UIUtil.CloseWaitDialog(wDlg);
                                wDlg = null;
                                // When the server reply carries no documents, pr is still the good
                                // check-out result, and the file at the document's local path is
                                // opened anyway.
                                if (pr.Good)
                                {
                                    DMSupportUtil.OpenFile(DocumentUtil.GetFilePath(cDoc));
                                    RefreshDocuments();
                                }
                                else
                                {
                                    if (bCheckedout)
                                    {
                                        MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR,
                                                    pr.Message);                                        
                                    }
                                    else
                                    {
                                        MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_CHECK_OUT_ERROR,
                                                    pr.Message);
                                    }
                                }
                            }
                            else
                                pr.Result = ResultStatus.CANCEL;
                        }
                    }
                    else
                    {
                        MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_REFERENCE_ERROR,
                                                    pr.Message);
                    }
                }
                catch (Exception ex)
                {
                    if (wDlg != null) UIUtil.CloseWaitDialog(wDlg);
                    MessageUtil.ShowFormatedMessage(DR.IDS_MSG_UNEXPECT_ERROR, ex.Message);
                }
            }
            else
            {
                MessageUtil.ShowMessage(DR.IDS_MSG_DOC_NULL_ERROR);
            }
        }
        #endregion Check out

        #region Undo check out

        /// <summary>
        /// Undo check-out with side effects. On success it refreshes the working list from the
        /// returned documents; on a server failure it shows the undo error itself and still returns
        /// the failed result. A null or empty package fails without a request.
        /// </summary>
        public static async Task<ProcessResult> UndoCheckOutAsyncII(ICPackage pack)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            try
            {
                if (pack != null && pack.HasDocument)
                {
                    pr = await WebAPIUtil.UndoCheckOutAsync(pack);
                    if (pr.Good)
                    {
                        ICPackage undoPack = pr.ProcessObject as ICPackage;
                        if (undoPack != null && undoPack.HasDocument)
                        {
                            DocumentUtil.UpdateDocumentList(undoPack.DocumentList);
                        }
                    }
                    else
                    {
                        MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_UNDO_CHECK_OUT_ERROR,
                                                    pr.Message);
                    }
                }
                else
                {
                    pr.AddResult(false, DR.IDS_MSG_DOC_NULL_ERROR);
                }
            }
            catch (Exception ex)
            {
                pr.AddResult(false, string.Format(DR.IDS_MSG_UNEXPECT_ERROR, ex.Message));
            }

            return pr;
        }

        #endregion Undo check out
        #endregion Document Action related methods: sync

        #region Private methods

        #region Worker init

        /// <summary>
        /// Creates the worker and attaches its handlers on the first call only; later calls return
        /// without change. The null check keeps the handlers from being attached twice, which would
        /// make each start run DoWork twice.
        /// </summary>
        private static void InitializeCheckInWorker()
        {
            if (m_checkinWorker == null)
            {
                m_checkinWorker = new System.ComponentModel.BackgroundWorker();
                m_checkinWorker.DoWork += new System.ComponentModel.DoWorkEventHandler(CheckinWorker_DoWork);
                m_checkinWorker.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(
                CheckinWorker_RunWorkerCompleted);
            }
        }

        /// <summary>
        /// Same lazy, attach-once pattern for the check-out worker.
        /// </summary>
        private static void InitializeCheckOutWorker()
        {
            if (m_checkoutWorker == null)
            {
                m_checkoutWorker = new System.ComponentModel.BackgroundWorker();
                m_checkoutWorker.DoWork += new System.ComponentModel.DoWorkEventHandler(CheckoutWorker_DoWork);
                m_checkoutWorker.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(
                CheckoutWorker_RunWorkerCompleted);
            }
        }

        /// <summary>
        /// Same lazy, attach-once pattern for the insert worker.
        /// </summary>
        private static void InitializeInsertWorker()
        {
            if (m_insertWorker == null)
            {
                m_insertWorker = new System.ComponentModel.BackgroundWorker();
                m_insertWorker.DoWork += new System.ComponentModel.DoWorkEventHandler(InsertWorker_DoWork);
                m_insertWorker.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(
                InsertWorker_RunWorkerCompleted);
            }
        }
        #endregion Worker init

        #region Background work related

        /// <summary>
        /// Runs on the worker thread. It does a synchronous server check-in, uploads the returned
        /// package's files, applies the server reply to the original package, and returns the
        /// process object inside the result so the completion handler also gets the host document.
        /// </summary>
        private static void CheckinWorker_DoWork(object sender, System.ComponentModel.DoWorkEventArgs e)
        {
            var bgWorker = sender as System.ComponentModel.BackgroundWorker;
            if (bgWorker != null)
            {
                // The result starts as false. A wrong argument type or a null package leaves that
                // bool in place, so the completion handler's ProcessResult cast yields null and it
                // shows nothing.
                e.Result = false;
                if (e.Argument is Objects.ICProcessObject pObj && pObj.Package != null)
                {
                    ProcessResult pr = WebRequestUtil.CheckInDocument(pObj.Package);
                    if (pr.Good)
                    {
                        ICPackage outPack = pr.ProcessObject as ICPackage;
                        if (outPack != null)
                        {
                            ProcessResult fupr = UploadDocuments(outPack);
                            if (fupr.Error)
                            {
                                LogUtil.WriteLog("Document upload failed, error = " + fupr.Message, "ICDocumentUtil.M_checkinWorker_DoWork");
                                pr.AddResult(fupr);
                            }
                            // UpdateFromServer applies the reply to the package the dialog
                            // produced, and ProcessObject is switched from the reply package to
                            // pObj. RunWorkerCompleted relies on finding an ICProcessObject there.
                            pObj.Package.UpdateFromServer(outPack);
                            pr.ProcessObject = pObj;
                        }
                    }
                    e.Result = pr;
                }
            }
        }

        /// <summary>
        /// Runs after the check-in worker finishes and closes the shared wait dialog. On success it
        /// updates the working list, closes the host window and the listed documents, deletes local
        /// files when requested, and refreshes the draft buttons. Problems in these steps are added
        /// to the result, and the final status picks the message.
        /// </summary>
        private static void CheckinWorker_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            UIUtil.CloseWaitDialog(m_wDlg);

            if (e.Error == null)
            {
                ProcessResult pr = e.Result as ProcessResult;
                if (pr != null)
                {
                    if (pr.Good)
                    {
                        Objects.ICProcessObject pObj = pr.ProcessObject as Objects.ICProcessObject;
                        if (pObj != null)
                        {
                            if (pObj.Package != null &&
                                !DocumentUtil.UpdateDocumentList(pObj.Package.DocumentList))
                            {
                                pr.AddResult(false, DR.IDS_MSG_WORINGLIST_UPDATE_ERROR);
                            }

                            // closeWin stays true when there is no host document, so deletion then
                            // depends only on DeleteLocalFiles.
                            bool closeWin = true;
                            if (pObj.ZDoc != null)
                            {
                                closeWin = DMSupportUtil.CloseFile(pObj.ZDoc);
                                CloseDocumentList(pObj.Package.DocumentList);
                            }

                            if (pObj.Package != null)
                            {
                                if (pObj.Package.DeleteLocalFiles)
                                {
                                    if (closeWin)
                                    {
                                        if (pObj.Package.HasDocument)
                                        {
                                            ProcessResult lpr = LocalFileUtil.Delete(pObj.Package.DocumentList);
                                            if (!lpr.Good)
                                            {
                                                pr.AddResult(false, lpr.Message);
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // When the host window could not be closed, the local
                                        // files are kept and a close error is added to the result
                                        // instead.
                                        pr.AddResult(false, DR.IDS_MSG_DOC_CLOSE_DOC_ERROR);
                                    }
                                }

                                if (pObj.Package.DocumentList != null &&
                                    pObj.Package.DocumentList.ContainsDraft)
                                {
                                    DraftDocumentUtil.RefreshDraftButtons();
                                }
                            }
                        }
                    }

                    // The message is chosen from the status after every step. SUCCESS_EXCEPTION
                    // gets the checked-in-but-file-error wording, FAIL gets the plain check-in
                    // error, and any other status shows nothing.
                    if (pr.Result == ResultStatus.SUCCESS_EXCEPTION)
                    {
                        MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_CHECK_IN_BUT_FILE_ERROR,
                                                    pr.Message);
                    }
                    else if (pr.Result == ResultStatus.FAIL)
                    {
                        MessageUtil.ShowFormatedMessage(DR.IDS_MSG_DOC_CHECK_IN_ERROR, pr.Message);
                    }
                }
            }
            else
            {
                // e.Error is set when DoWork threw. Its message is shown, and e.Result is not
                // read.
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_UNEXPECT_ERROR, e.Error.Message);
            }
        }

        /// <summary>
        /// Worker-thread check-out that flattens the package, checks out with FileAction false,
        /// downloads missing content, saves the files and updates the working list. Every later
        /// failure is wrapped in the checked-out-but-file-error text, while a server failure gets
        /// the check-out-error text.
        /// </summary>
        private static void CheckoutWorker_DoWork(object sender, System.ComponentModel.DoWorkEventArgs e)
        {
            var bgWorker = sender as System.ComponentModel.BackgroundWorker;
            if (bgWorker != null)
            {
                e.Result = false;
                if (e.Argument is ICPackage pack && pack.HasDocument)
                {
                    pack.DocumentList = ICObjectUtil.ConvertToFlatList(pack.DocumentList);

                    bool fileGet = false;
                    pack.FileAction = fileGet;
                    ProcessResult pr = WebRequestUtil.CheckOutDocument(pack);
                    if (pr.Good)
                    {
                        ICPackage outPack = pr.ProcessObject as ICPackage;
                        if (outPack != null)
                        {
                            // SetGetFile receives the inverse of OpenInApp, and UpdateFileContent
                            // downloads only for documents whose GetFile is true. With OpenInApp
                            // true, the value passed is false.
                            outPack.SetGetFile(!pack.OpenInApp);

                            if (!fileGet)
                            {
                                ProcessResult fpr = UpdateFileContent(outPack);
                                if (!fpr.Good)
                                {
                                    pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR,
                                                    fpr.Message));
                                }
                            }
                            
                            // Saving and the list update run only while the result is still good,
                            // so a download failure skips both.
                            if (pr.Good)
                            {
                                ProcessResult fpr = LocalFileUtil.Save(outPack.DocumentList, true);
                                if (fpr.Good)
                                {
                                    if (!DocumentUtil.UpdateDocumentList(outPack.DocumentList))
                                    {
                                        pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR,
                                                    DR.IDS_MSG_WORINGLIST_UPDATE_ERROR));
                                    }
                                }
                                else
                                {
                                    pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR,
                                                    fpr.Message));
                                }
                            }

                            if (outPack.DocumentList != null && outPack.DocumentList.ContainsDraft)
                            {
                                DraftDocumentUtil.RefreshDraftButtons();
                            }
                        }
                    }
                    else
                    {
                        // On server failure only the message is rewritten with the check-out-error
                        // format, and the completion handler shows it as is.
                        pr.Message = string.Format(DR.IDS_MSG_DOC_CHECK_OUT_ERROR, pr.Message);
                    }

                    e.Result = pr;
                }
            }
        }

        /// <summary>
        /// Closes the shared wait dialog and shows the result's message only when the result is not
        /// good. A successful check-out produces no message, and no file is opened here.
        /// </summary>
        private static void CheckoutWorker_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            UIUtil.CloseWaitDialog(m_wDlg);

            if (e.Error == null)
            {
                ProcessResult pr = e.Result as ProcessResult;
                if (pr != null && !pr.Good)
                {
                    MessageUtil.ShowMessage(pr.Message);
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_UNEXPECT_ERROR, e.Error.Message);
            }
        }

        /// <summary>
        /// Worker-thread insert that requests the document with GetFile false, downloads missing
        /// content, saves the files and updates the working list. It then returns the inserted
        /// document in a fresh package on pObj. The Checkout flag only chooses between the
        /// checked-out and the view error wordings.
        /// </summary>
        private static void InsertWorker_DoWork(object sender, System.ComponentModel.DoWorkEventArgs e)
        {
            var bgWorker = sender as System.ComponentModel.BackgroundWorker;
            if (bgWorker != null)
            {
                e.Result = false;
                if (e.Argument is Objects.ICProcessObject pObj && pObj.InsertOption != null)
                {
                    bool fileGet = false;
                    pObj.InsertOption.GetFile = fileGet;
                    ProcessResult pr = WebRequestUtil.InsertDocument(pObj.InsertOption);
                    if (pr.Good)
                    {
                        ICPackage outPack = pr.ProcessObject as ICPackage;
                        if (outPack != null)
                        {
                            if (!fileGet)
                            {
                                ProcessResult fpr = UpdateFileContent(outPack);
                                if (!fpr.Good)
                                {
                                    if (pObj.InsertOption.Checkout)
                                    {
                                        pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR,
                                            fpr.Message));
                                    }
                                    else
                                    {
                                        pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_VIEW_DOCUMENT_ERROR,
                                            fpr.Message));
                                    }
                                }
                            }

                            if (pr.Good)
                            {
                                ProcessResult fpr = LocalFileUtil.Save(outPack.DocumentList, true);
                                if (fpr.Good)
                                {
                                    if (!DocumentUtil.UpdateDocumentList(outPack.DocumentList))
                                    {
                                        if (pObj.InsertOption.Checkout)
                                        {
                                            pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR,
                                                DR.IDS_MSG_WORINGLIST_UPDATE_ERROR));
                                        }
                                        else
                                        {
                                            pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_VIEW_DOCUMENT_ERROR,
                                                DR.IDS_MSG_WORINGLIST_UPDATE_ERROR));
                                        }
                                    }
                                }
                                else
                                {
                                    if (pObj.InsertOption.Checkout)
                                    {
                                        pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR,
                                            fpr.Message));
                                    }
                                    else
                                    {
                                        pr.AddResult(false, string.Format(DR.IDS_MSG_DOC_VIEW_DOCUMENT_ERROR,
                                            fpr.Message));
                                    }
                                }

                                // GetItemById picks the requested document out of the returned
                                // list, which may hold more documents. The new one-document
                                // package makes it FirstDocument in the completion handler. This
                                // runs even after a save or list failure, but those failures leave
                                // the result not good, so no insert follows.
                                ICDocument cDoc = outPack.DocumentList.GetItemById(pObj.InsertOption.DocumentId);
                                pObj.Package = new ICPackage();
                                pObj.Package.Add(cDoc);
                                pr.ProcessObject = pObj;

                            }
                        }
                    }
                    else
                    {
                        // On server failure only the message is rewritten, using the
                        // view-document-error format.
                        pr.Message = string.Format(DR.IDS_MSG_DOC_VIEW_DOCUMENT_ERROR, pr.Message);
                    }

                    e.Result = pr;
                }
            }
        }

        /// <summary>
        /// On success, inserts the saved file into the scene document at the path
        /// DocumentUtil.GetFilePath gives for the first package document. On failure, shows the
        /// result's message.
        /// </summary>
        private static void InsertWorker_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            UIUtil.CloseWaitDialog(m_wDlg);

            if (e.Error == null)
            {
                ProcessResult pr = e.Result as ProcessResult;
                if (pr != null)
                {
                    if (pr.Good)
                    {
                        Objects.ICProcessObject pObj = pr.ProcessObject as Objects.ICProcessObject;
                        if (pObj != null && pObj.ZDoc != null && pObj.Package != null && pObj.Package.HasDocument)
                        {
                            ICDocument cDoc = pObj.Package.FirstDocument;
                            if (cDoc != null)
                            {
                                string filePath = DocumentUtil.GetFilePath(cDoc);
                                // Link insertion is the default when the process object has no
                                // insert option; otherwise the dialog's InsertAsLink choice is
                                // used.
                                bool linkToGo = true;
                                if (pObj.InsertOption != null)
                                {
                                    linkToGo = pObj.InsertOption.InsertAsLink;
                                }
                                DMSupportUtil.InsertPart(pObj.ZDoc, filePath, linkToGo); 
                            }
                        }
                    }
                    else
                    {
                        MessageUtil.ShowMessage(pr.Message);
                    }
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(DR.IDS_MSG_UNEXPECT_ERROR, e.Error.Message);
            }
        }
        #endregion Background work related

        #region document open/close
        /// <summary>
        /// Routes by file type: DALRAREL files go to DMSupportUtil and draft files to
        /// DraftSupportUtil. Any other type, or an empty path, returns false without opening
        /// anything.
        /// </summary>
        public static bool OpenFile(string filePath)
        {
            if (StringUtil.RealString(filePath))
            {
                if (FileUtil.IsDALRARELFile(filePath))
                {
                    return DMSupportUtil.OpenFile(filePath);
                }
                else  if (FileUtil.IsDraftFile(filePath))
                {
                    return DraftSupportUtil.OpenFile(filePath);
                }
            }

            return false;
        }

        /// <summary>
        /// Opens the document at the local path DocumentUtil.GetFilePath resolves for it; a null
        /// document returns false.
        /// </summary>
        public static bool OpenFile(ICDocument cDoc)
        {
            return cDoc != null && OpenFile(DocumentUtil.GetFilePath(cDoc));
        }

        /// <summary>
        /// The file type is judged from cDoc.Name, and the matching support util closes the
        /// document. Other types and null return false.
        /// </summary>
        public static bool CloseFile(ICDocument cDoc)
        {
            if (cDoc != null)
            {
                if (FileUtil.IsDALRARELFile(cDoc.Name))
                {
                    return DMSupportUtil.CloseFile(cDoc);
                }
                else if (FileUtil.IsDraftFile(cDoc.Name))
                {
                    return DraftSupportUtil.CloseFile(cDoc);
                }
            }

            return false;
        }

        /// <summary>
        /// Path-based variant with the same type routing. An empty path returns false.
        /// </summary>
        public static bool CloseFile(string filePath)
        {
            if (StringUtil.RealString(filePath))
            {
                if (FileUtil.IsDALRARELFile(filePath)) return DMSupportUtil.CloseFile(filePath);
                else if (FileUtil.IsDraftFile(filePath)) return DraftSupportUtil.CloseFile(filePath);
            }

            return false;
        }
        #endregion document open/close

        /// <summary>
        /// Working-list lookup by the name DocumentUtil.GetNameByPath derives from the host
        /// document's path. Returns null when the document is not in the list.
        /// </summary>
        public static ICSimpleDoc GetSimpleDoc(IZDoc zDoc)
        {
            return DocumentUtil.GetDocByName(DocumentUtil.GetNameByPath(zDoc.Name));
        }

        /// <summary>
        /// Tries the id first. Only when no entry matches the id does it fall back to the name
        /// built from the document's name and folder path.
        /// </summary>
        public static ICSimpleDoc GetSimpleDoc(ICDocument cDoc)
        {
            ICSimpleDoc sDoc = DocumentUtil.GetDocById(cDoc.Id);
            if (sDoc == null)
            {
                sDoc = DocumentUtil.GetDocByName(DocumentUtil.GetNameByPath(cDoc.Name, cDoc.FolderPath));
            }
            return sDoc;
        }

        /// <summary>
        /// zDoc must not be null. Its path is reduced to a document name, which is then rebuilt
        /// under the working folder.
        /// </summary>
        public static string GetDocumentPath(IZDoc zDoc)
        {
            return GetDocumentPath(DocumentUtil.GetNameByPath(zDoc.Name));
        }

        /// <summary>
        /// Joins the working folder and the name; returns null when no working folder is
        /// configured.
        /// </summary>
        public static string GetDocumentPath(string name)
        {
            string workingFolder = OptionUtil.GetWorkingFolder();
            if (StringUtil.RealString(workingFolder))
            {
                return FileUtil.CombinePaths(workingFolder, name);
            }

            return null;
        }

        /// <summary>
        /// Scene documents map to .ics and drawing documents to .icd. Null or any other document
        /// type gives null.
        /// </summary>
        public static string GetDocumentExtension(IZDoc zDoc)
        {
            if (zDoc != null)
            {
                if (zDoc is IZSceneDoc) return ".ics";
                else if (zDoc is IZDrawingDoc) return ".icd";
            }

            return null;
        }

        /// <summary>
        /// Seeds a new ICDocument from the working-list entry when one exists, otherwise starts
        /// blank, then fills it from the host document. Returns null when UpdateICDocument fails,
        /// for example on a failed content read.
        /// </summary>
        public static ICDocument GetICDocument(IZDoc zDoc, bool withContent = false)
        {
            ICSimpleDoc sDoc = GetSimpleDoc(zDoc);
            ICDocument doc;
            if (sDoc != null)
            {
                doc = new ICDocument(sDoc);
            }
            else
            {
                doc = new ICDocument();
            }

            if (UpdateICDocument(doc, zDoc, withContent)) return doc;
            return null;
        }

        /// <summary>
        /// Sets the document name and file name from the file-name part of the host path, and
        /// LocalPath to the full host path. With withContent it also reads the file content,
        /// logging and returning false on failure.
        /// </summary>
        public static bool UpdateICDocument(ICDocument cDoc, IZDoc zDoc, bool withContent = false)
        {
            bool good = false;
            if (cDoc != null && zDoc != null)
            {
                cDoc.Name = FileUtil.GetFileName(zDoc.Name);
                cDoc.Version.File.FileName = cDoc.Name;
                cDoc.LocalPath = zDoc.Name;
                if (withContent)
                {
                    ProcessResult pr = LocalFileUtil.GetFileContent(cDoc);
                    if (pr.Good)
                    {
                        good = true;
                    }
                    else
                    {
                        good = false;
                        LogUtil.WriteLog(pr.Message, "ICDocumentUtil.UpdateICDocument(IZDoc)");

                    }
                }
                else
                {
                    good = true;
                }
            }

            return good;
        }

        /// <summary>
        /// Copies the id, name, state, parent, folder, local path and lock fields from otherDoc
        /// into a new document, then loads file data from disk: content when withContent is set,
        /// properties otherwise. otherDoc must not be null.
        /// </summary>
        public static ICDocument GetICDocument(ICDocument otherDoc, bool withContent = false)
        {
            bool good = true;
            ICDocument cDoc = new ICDocument();
            cDoc.Id = otherDoc.Id;
            cDoc.Name = otherDoc.Name;
            cDoc.State = otherDoc.State;
            cDoc.ParentId = otherDoc.ParentId;
            cDoc.FolderPath = otherDoc.FolderPath;
            cDoc.LocalPath = otherDoc.LocalPath;
            cDoc.LockUserId = otherDoc.LockUserId;

            ProcessResult pr;
            if (withContent)
            {
                pr = LocalFileUtil.GetFileContent(cDoc);
            }
            else
            {
                pr = LocalFileUtil.GetFileProperties(cDoc);
            }
            if (!pr.Good)
            {
                good = false;
                LogUtil.WriteLog(pr.Message, "ICDocumentUtil.UpdateICDocument(ICDocument)");

            }

            if (good) return cDoc;
            return null;
        }

        /// <summary>
        /// Builds a document for a file on disk. Returns null when the file does not exist or when
        /// its properties or content cannot be read.
        /// </summary>
        public static ICDocument GetICDocument(string filePath, string folderPath, bool withContent = false)
        {
            if (FileUtil.FileExists(filePath))
            {
                string docName = DocumentUtil.GetNameByPath(filePath);
                ICSimpleDoc sDoc = DocumentUtil.GetDocByName(docName);
                ICDocument cDoc;
                if (sDoc != null)
                {
                    // A known name reuses the working-list entry, with the folder path taken from
                    // where the file actually lies.
                    cDoc = new ICDocument(sDoc);
                    cDoc.FolderPath = DocumentUtil.GetFolderPathByPath(filePath);
                }
                else
                {
                    // An unknown file is treated as new. OldFileName keeps the path it came from,
                    // and MoveFileToWorkingFolder brings it under the working folder before it is
                    // read.
                    cDoc = new ICDocument();
                    cDoc.Name = FileUtil.GetFileName(docName);
                    cDoc.OldFileName = filePath;
                    cDoc.FolderPath = folderPath;
                    DocumentUtil.MoveFileToWorkingFolder(cDoc);
                }

                ProcessResult pr;
                if (withContent)
                {
                    pr = LocalFileUtil.GetFileContent(cDoc);
                }
                else
                {
                    pr = LocalFileUtil.GetFileProperties(cDoc);
                } 
                
                if (pr.Good)
                {
                    // GetFile is the inverse of withContent: a document whose bytes were read gets
                    // false, and one with only properties gets true. UploadDocuments sends only
                    // documents marked true.
                    cDoc.GetFile = ! withContent;
                    return cDoc;
                }
                else
                {
                    LogUtil.WriteLog(pr.Message, "ICDocumentUtil.UpdateICDocument(ICDocument)");
                }
            }

            return null;
        }

        /// <summary>
        /// Finds the .icd drawing that belongs to a scene. It must sit beside the scene's working
        /// path, or be moved there from beside OldFileName, and it must link back to a file whose
        /// name equals the scene's name, ignoring case. For example, scene part.ics looks for
        /// part.icd and returns it only if part.icd links to a file named part.ics; otherwise the
        /// result is null.
        /// </summary>
        public static ICDocument GetDrawingDocForScene(ICDocument sceneDoc, bool withContent)
        {
            if (FileUtil.IsICSFile(sceneDoc.Name))
            {
                string draftPath = DocumentUtil.GetFilePath(sceneDoc);
                if (StringUtil.RealString(draftPath))
                {
                    draftPath = FileUtil.ReplaceExtansion(draftPath, ".icd");
                    if (!FileUtil.FileExists(draftPath) && StringUtil.RealString(sceneDoc.OldFileName))
                    {
                        string newPath = FileUtil.ReplaceExtansion(sceneDoc.OldFileName, ".icd");
                        if (FileUtil.FileExists(newPath))
                        {
                            DocumentUtil.MoveFileToWorkingFolder(newPath, draftPath);
                        }
                    }

                    if (FileUtil.FileExists(draftPath))
                    {
                        ICDocument cDoc = ICDocumentUtil.GetICDocument(draftPath, sceneDoc.FolderPath, withContent);
                        if (cDoc != null)
                        {
                            // The host utility object is created by class id and asked for the
                            // drawing's linked files under the scene's working folder. The bundle
                            // output is not used.
                            var icsApp = (ZUtility)HostObjectUtil.CreateByCLSID(new Guid("4120EDCC-793E-4315-AE83-27E6083EC282"));
                            string workFolder = DocumentUtil.GetWorkingFolder(sceneDoc.FolderPath);
                            object bundle;
                            string[] docs = icsApp.FindLinkedFilesOfHardDriveFile(draftPath, true, workFolder, out bundle) as string[];
                            if (docs != null)
                            {
                                foreach (string str in docs)
                                {
                                    // Each linked file goes through GetICDocument, which can move
                                    // an unknown linked file into the working folder while the
                                    // names are being compared.
                                    ICDocument ldoc = GetICDocument(str, sceneDoc.FolderPath, withContent);
                                    if (ldoc != null && StringUtil.StringEqual(sceneDoc.Name, ldoc.Name, true))
                                    {
                                        return cDoc;
                                    }
                                }
                            }
                        }
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Same matching as GetDrawingDocForScene, but for the .exb draft file, with references
        /// read by CxDraftTool.RetrieveEB3DReferences instead of the host utility.
        /// </summary>
        public static ICDocument GetDraftDocForScene(ICDocument sceneDoc, bool withContent)
        {
            if (FileUtil.IsICSFile(sceneDoc.Name))
            {
                string draftPath = DocumentUtil.GetFilePath(sceneDoc);
                if (StringUtil.RealString(draftPath))
                {
                    draftPath = FileUtil.ReplaceExtansion(draftPath, ".exb");
                    if (!FileUtil.FileExists(draftPath) && StringUtil.RealString(sceneDoc.OldFileName))
                    {
                        string newPath = FileUtil.ReplaceExtansion(sceneDoc.OldFileName, ".exb");
                        if (FileUtil.FileExists(newPath))
                        {
                            DocumentUtil.MoveFileToWorkingFolder(newPath, draftPath);
                        }
                    }

                    if (FileUtil.FileExists(draftPath))
                    {
                        ICDocument cDoc = ICDocumentUtil.GetICDocument(draftPath, sceneDoc.FolderPath, withContent);
                        if (cDoc != null)
                        {
                            var references = CxDraftTool.RetrieveEB3DReferences(draftPath);
                            if (references != null)
                            {
                                foreach (string str in references)
                                {
                                    ICDocument ldoc = ICDocumentUtil.GetICDocument(str, sceneDoc.FolderPath, withContent);
                                    if (ldoc != null && StringUtil.StringEqual(sceneDoc.Name, ldoc.Name, true))
                                    {
                                        return cDoc;
                                    }
                                }
                            }
                        }
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Reloads the main form's document list; does nothing before Form is assigned.
        /// </summary>
        public static void RefreshDocuments()
        {
            if (Form != null) Form.RefreshDocumentList();
        }

        /// <summary>
        /// Tries to close every listed document and returns true when at least one closed. A null
        /// or empty list returns false.
        /// </summary>
        public static bool CloseDocumentList(ICDocumentList list)
        {
            bool closeWin = false;
            if (list != null && list.Count > 0)
            {
                foreach (ICDocument cDoc in list.List)
                {
                    if (CloseFile(cDoc)) closeWin = true;
                }
            }

            return closeWin;
        }

        /// <summary>
        /// Writes one multi-line block through WriteLogRaw with the document's name, id, state,
        /// target, file flag, undo action, and revision, version and file ids. doc and its
        /// Version.File must not be null.
        /// </summary>
        public static void LogDocumentDetail(ICDocument doc)
        {
            var sb = new System.Text.StringBuilder();
            sb.AppendLine("Document Detail for " + doc.Name + ":");
            sb.AppendLine(string.Format("Document ID: {0}", doc.Id));
            sb.AppendLine(string.Format("Document State: {0}", doc.State));
            sb.AppendLine(string.Format("Target: {0}", doc.OpTarget));
            sb.AppendLine(string.Format("Need File: {0}", doc.GetFile));
            sb.AppendLine(string.Format("Undo action: {0}", doc.Undo));
            sb.AppendLine(string.Format("REvision ID: {0}", doc.Version.RevisionId));
            sb.AppendLine(string.Format("Version ID: {0}", doc.Version.Id));
            sb.AppendLine(string.Format("File ID: {0}", doc.Version.File.FileId));
            LogUtil.WriteLogRaw(sb.ToString());
        }

        #endregion Private methods
    }
}
