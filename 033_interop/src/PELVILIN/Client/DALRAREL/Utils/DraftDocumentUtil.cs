/*
 * Runs vault operations for an open CAD draft document. It answers whether the document is known
 * to the vault and whether the current user may check it in or out, reads its title block
 * attributes, and performs add, check-in, check-out and undo check-out. Add, check-in and
 * check-out first show a dialog on the UI thread, then open the shared wait dialog and pass a
 * package to a lazily created static BackgroundWorker. Its DoWork handler talks to the server and
 * the file store, and its RunWorkerCompleted handler closes the wait dialog, updates the working
 * list, refreshes buttons through the RefreshButtons delegate and reports the result. Undo
 * check-out runs synchronously, and most lookups go through GetSimpleDoc, which maps the
 * document's path to an entry in the working list.
 */
using System;
using System.ComponentModel;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.DALRAREL.Objects;
using PELVILIN.Client.DALRAREL.Properties;
using PELVILIN.Client.WinUI;
using PELVILIN.Client.WinUI.Dialogs;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using SYDATO.EB.Interop;

namespace PELVILIN.Client.DALRAREL.Utils
{
    /// <summary>
    /// SYDATO Draft IC Plus document accessing functions
    /// </summary>
    public static class DraftDocumentUtil
    {
        // Threads
        private static BackgroundWorker m_checkinEbWorker;
        /// <summary>
        /// Each worker is created once and then reused for every job of its kind; calling
        /// RunWorkerAsync while the previous job is still running makes BackgroundWorker throw
        /// InvalidOperationException.
        /// </summary>
        private static BackgroundWorker m_checkoutEbWorker;

        // Delegate functions
        public delegate void UpdateButtons();
        /// <summary>
        /// Set by the host; while it is null, RefreshDraftButtons does nothing because of the
        /// null-conditional invoke.
        /// </summary>
        public static UpdateButtons RefreshButtons = null;

        #region UI/UX procedures ------------------------------------

        /// <summary>
        /// Refresh buttons
        /// </summary>
        public static void RefreshDraftButtons()
        {
            // Called on the UI thread only.
            RefreshButtons?.Invoke();
        }
        #endregion //--- End of UI/UX procedures ------------------

        #region Document procedures ---------------------------------

        /// <summary>
        /// Check if file is in cloud
        /// </summary>
        /// <param name="eDoc">SYDATO document</param>
        /// <returns>True if the file is found in cloud</returns>
        public static bool IsDocumentInCloud(ICxDocument eDoc)
        {
            // GetSimpleDoc returns null when the path maps to no working-list entry, so null is
            // read as "not in the vault".
            ICSimpleDoc simpleDoc = GetSimpleDoc(eDoc);
            return simpleDoc != null;
        }

        /// <summary>
        /// Check if document is in working folder list
        /// </summary>
        /// <param name="eDoc">Vault document</param>
        /// <returns>True if document is found in working folder list. Otherwise false</returns>
        public static bool IsDocumentInWorkingFolder(ICxDocument eDoc)
        {
            // Unlike the cloud checks, this tests the raw path against the working folder list
            // rather than looking up a vault entry.
            return eDoc != null && ICDocumentUtil.IsDocumentInWorkingFolder(eDoc.GetPathName());
        }

        /// <summary>
        /// Check if the given document can be check in
        /// </summary>
        /// <param name="eDoc">Sydato 2D document</param>
        /// <returns>True if the user has checked out the document and file name is same as current file name</returns>
        public static bool CanCheckIn(ICxDocument eDoc)
        {
            ICSimpleDoc simpleDoc = GetSimpleDoc(eDoc);
            // The LockUserId > 0 test keeps an unlocked document (0) from matching. For example,
            // if LoginUserId were also 0, an unlocked document would still return false; a
            // document locked by user 7 returns true only for login user 7.
            return simpleDoc != null && simpleDoc.LockUserId > 0 && simpleDoc.LockUserId == ICServerInfo.LoginUserId;
        }

        /// <summary>
        /// Check if the given Sydato 2D document can be checked out
        /// </summary>
        /// <param name="eDoc">SYDATO document</param>
        /// <returns>True if document is not checked out and not released</returns>
        public static bool CanCheckOut(ICxDocument eDoc)
        {
            ICSimpleDoc simpleDoc = GetSimpleDoc(eDoc);
            // Check-out needs DMState.NORMAL and no lock at all, so a document that is already
            // locked returns false even when the current user holds the lock.
            return (simpleDoc != null && simpleDoc.State == DMState.NORMAL && simpleDoc.LockUserId == 0);
        }

        /// <summary>
        /// Get Draft title block
        /// </summary>
        /// <param name="eDoc">SYDATO document</param>
        /// <returns>Draft title block</returns>
        public static NameList GetDraftBlockTitle(ICxDocument eDoc)
        {
            // The list is returned empty, never null, when any link in the chain below is missing.
            NameList titleBlock = new NameList();
            if (eDoc != null)
            {
                ICxDbDraft cDraft = eDoc.GetDataBase() as ICxDbDraft;
                if (cDraft != null)
                {
                    ICxDbPaper cDrawing = cDraft.GetCurPaper();
                    if (cDrawing != null)
                    {
                        // The title block is reached through the current paper's dictionary item
                        // "PaperInfo" and its ReltnCurTitle block reference.
                        ICxPaperInfo cTitleInfo = cDrawing.GetDictionary().GetItem("PaperInfo") as ICxPaperInfo;
                        if (cTitleInfo != null)
                        {
                            ICxDbBlkReference cPaperTitle = cTitleInfo.ReltnCurTitle as ICxDbBlkReference;
                            if (cPaperTitle != null)
                            {
                                ICxDbObjColl attrList = cPaperTitle.GetAttributes();
                                if (attrList != null)
                                {
                                    // The loop is bounded by GetCount, not by the position value,
                                    // and GetNext advances pos by reference. Items that are not
                                    // attributes are skipped but still counted, so the loop ends
                                    // after exactly count steps.
                                    ulong count = attrList.GetCount();
                                    ulong index = 0;
                                    long pos = attrList.GetHeadPosition();
                                    while (index < count)
                                    {
                                        ICxAttribute attr = attrList.GetNext(ref pos) as ICxAttribute;
                                        if (attr != null)
                                        {
                                            // Each entry is "tag|value"; a tag TITLE with value
                                            // Bracket is stored as "TITLE|Bracket".
                                            string value = attr.GetTag() + "|" + attr.GetValue();
                                            titleBlock.Add(value);
                                        }
                                        index++;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return titleBlock;
        }

        /// <summary>
        /// Adding selected document to Vault
        /// </summary>
        /// <param name="eDoc">IC document</param>
        public static void AddDocument(ICxDocument eDoc)
        {
            // Adding is allowed only for a document with no vault entry; otherwise the user is
            // told it is already in the cloud.
            if (GetSimpleDoc(eDoc) == null)
            {
                FolderTreeDialog folderDlg = new FolderTreeDialog();
                if (folderDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    ICFolder cFolder = folderDlg.SelectedFolder;
                    if (cFolder != null)
                    {
                        // The package is composed against the chosen folder path. It goes on only
                        // when composition returns a document and the package is valid; otherwise
                        // nothing is shown.
                        ICPackageComposer packageComposer = new ICPackageComposer() { FolderPath = cFolder.FolderPath };
                        if (packageComposer.ComposeDocument(eDoc, false) != null && packageComposer.PackageValid)
                        {
                            CheckInDialog dlg = new CheckInDialog() { Package = packageComposer.InternalPackage, IsAdd = true };
                            if (dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                            {
                                // The folder id is read only after the check-in dialog is
                                // confirmed. A non-positive id ends the add silently, with no wait
                                // dialog and no message.
                                long folderId = folderDlg.SelectedFolderId;
                                if (folderId > 0)
                                {
                                    dlg.Package.SetFolderId(folderId);
                                    // Show Wait dialog
                                    ICDocumentUtil.m_wDlg = UIUtil.ShowWaitDialog(Resources.IDS_MSG_WAIT_CHECK_IN);
                                    // The worker must exist before RunWorkerAsync because its
                                    // DoWork and completed handlers are attached during
                                    // initialization.
                                    InitializeCheckInEbWorker();
                                    // The SYDATO document travels with the package so that the
                                    // completed handler can close it after the upload.
                                    ICProcessObject poCheckinProcess = new ICProcessObject() { Package = dlg.Package, EDoc = eDoc };
                                    // The process object carries both the package and the draft
                                    // document, so the completed handler can close the document
                                    // before deleting local files.
                                    m_checkinEbWorker.RunWorkerAsync(poCheckinProcess);
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_DOC_IN_CLOUD);
            }
        }

        /// <summary>
        /// Check In selected Draft document
        /// </summary>
        /// <param name="eDoc">IC document</param>
        public static void CheckIn(ICxDocument eDoc)
        {
            if (GetSimpleDoc(eDoc) != null)
            {
                ICPackageComposer packageComposer = new ICPackageComposer();
                // A null document gives a read error message, while a composed but invalid package
                // ends the check-in silently.
                ICDocument cDoc = packageComposer.ComposeDocument(eDoc, false);
                if (cDoc != null)
                {
                    if (packageComposer.PackageValid)
                    {
                        // The package is pinned to the document's current parent folder only when
                        // that id is positive, so the check-in targets the folder the document
                        // already lives in.
                        if (cDoc.ParentId > 0)
                        {
                            packageComposer.InternalPackage.SetFolderId(cDoc.ParentId);
                        }
                        CheckInDialog dlg = new CheckInDialog() { Package = packageComposer.InternalPackage };
                        if (dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        {
                            // Show Wait dialog
                            ICDocumentUtil.m_wDlg = UIUtil.ShowWaitDialog(Resources.IDS_MSG_WAIT_CHECK_IN);
                            InitializeCheckInEbWorker();
                            ICProcessObject poCheckinProcess = new ICProcessObject() { Package = dlg.Package, EDoc = eDoc };
                            m_checkinEbWorker.RunWorkerAsync(poCheckinProcess);
                        }
                    }
                }
                else
                {
                    MessageUtil.ShowMessage(Resources.IDS_MSG_DOC_READ_DOC_ERROR);
                }
            }
            else
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_DOC_NOT_IN_CLOUD);
            }
        }

        /// <summary>
        /// Check Out selected Draft document.
        /// </summary>
        /// <param name="eDoc">Draft document</param>
        public static void CheckOut(ICxDocument eDoc)
        {
            if (eDoc != null)
            {
                // Content is not loaded here; only the vault id is needed. A null result ends the
                // check-out silently. Only a null eDoc gives the read error below.
                ICDocument cDoc = GetICDocument(eDoc, false);
                if (cDoc != null)
                {
                    // The check-out package is built from the server's list of references for the
                    // document id. A failed call or a non-package result shows no message.
                    ProcessResult result = WebRequestUtil.GetDocumentReferences(cDoc.Id, false);
                    if (result.Good)
                    {
                        ICPackage package = result.ProcessObject as ICPackage;
                        if (package != null)
                        {
                            CheckOutDialog dlgCheckOut = new CheckOutDialog() { Package = package };
                            if (dlgCheckOut.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                            {
                                // Show Wait dialog
                                ICDocumentUtil.m_wDlg = UIUtil.ShowWaitDialog(Resources.IDS_MSG_WAIT_CHECK_OUT);
                                InitializeCheckOutEbWorker();
                                // Unlike check-in, the bare package is passed rather than an
                                // ICProcessObject, so the check-out completion never closes the
                                // draft document.
                                m_checkoutEbWorker.RunWorkerAsync(dlgCheckOut.Package);
                            }
                        }
                    }
                }
            }
            else
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_DOC_READ_DOC_ERROR);
            }
        }
        
        /// <summary>
        /// Undo Check Out selected Draft document.
        /// </summary>
        /// <param name="eDoc">Draft document</param>
        public static void UndoCheckOut(ICxDocument eDoc)
        {
            try
            {
                // Runs synchronously on the calling thread with no wait dialog; any exception is
                // caught below and shown as an unexpected error.
                ProcessResult result = ProcessResult.NORESULT;
                if (GetSimpleDoc(eDoc) != null)
                {
                    ICDocument cDoc = GetICDocument(eDoc, false);
                    if (cDoc != null)
                    {
                        ICPackage docCol = new ICPackage();
                        // The server call takes a package, so the single document is wrapped in a
                        // one-item package.
                        docCol.Add(cDoc);
                        result = WebRequestUtil.UndoCheckOutDocument(docCol);
                        if (result.Good)
                        {
                            ICPackage package = result.ProcessObject as ICPackage;
                            if (package != null)
                            {
                                // The working list is updated only when the returned package holds
                                // documents; a failed update shows a message but the call still
                                // counts as done.
                                if (package.HasDocument && !DocumentUtil.UpdateDocumentList(package.DocumentList, false))
                                {
                                    MessageUtil.ShowMessage(Resources.IDS_MSG_WORINGLIST_UPDATE_ERROR);
                                }
                            }
                            // Buttons are refreshed after any good server result, even when the
                            // result carries no package.
                            RefreshDraftButtons();
                        }
                        else
                        {
                            MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_DOC_UNDO_CHECK_OUT_ERROR, result.Message);
                        }
                    }
                }
                else
                {
                    MessageUtil.ShowMessage(Resources.IDS_MSG_DOC_NOT_IN_CLOUD);
                }
            }
            catch (Exception ex)
            {
                MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_UNEXPECT_ERROR, ex.Message);
            }
        }
        #endregion //--- End of Document procedures ---------------

        #region EB Background functions -----------------------------

        /// <summary>
        /// Create Checkin Background worker
        /// </summary>
        private static void InitializeCheckInEbWorker()
        {
            // The null check makes initialization run only once, so the handlers are never
            // attached twice to the same worker.
            if (m_checkinEbWorker == null)
            {
                m_checkinEbWorker = new BackgroundWorker();
                m_checkinEbWorker.DoWork += CheckinEbWorker_DoWork;
                m_checkinEbWorker.RunWorkerCompleted += CheckinEbWorker_RunWorkerCompleted;
            }
        }

        /// <summary>
        /// Create Checkout background worker
        /// </summary>
        private static void InitializeCheckOutEbWorker()
        {
            if (m_checkoutEbWorker == null)
            {
                m_checkoutEbWorker = new BackgroundWorker();
                m_checkoutEbWorker.DoWork += CheckoutEbWorker_DoWork;
                m_checkoutEbWorker.RunWorkerCompleted += CheckoutEbWorker_RunWorkerCompleted;
            }
        }

        /// <summary>
        /// Start Background job for Checkin multiple documents
        /// </summary>
        /// <param name="sender">Call object</param>
        /// <param name="e">worker arguments</param>
        private static void CheckinEbWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            // Runs on a worker thread, so it only calls the server and file utilities and leaves
            // all UI work to the completed handler.
            if (sender is BackgroundWorker worker)
            {
                // If the argument is not a process object with a package, Result stays the boolean
                // false; the completed handler's "as ProcessResult" then yields null and nothing
                // is shown.
                e.Result = false;
                ICProcessObject poProcess = e.Argument as ICProcessObject;
                if (poProcess != null && poProcess.Package != null)
                {
                    ProcessResult result = WebRequestUtil.CheckInDocument(poProcess.Package);
                    if (result.Good)
                    {
                        ICPackage package = result.ProcessObject as ICPackage;
                        if (package != null)
                        {
                            // File contents are uploaded only after the server accepts the
                            // check-in and returns a package. An upload failure is logged and
                            // merged into the check-in result instead of replacing it.
                            ProcessResult fileResult = ICDocumentUtil.UploadDocuments(package);
                            if (fileResult.Error)
                            {
                                LogUtil.WriteLog("Document upload failed, error = " + fileResult.Message, "FraftDocumentUtil.M_checkinWorker_DoWork");
                                result.AddResult(fileResult, false);
                            }
                            // The local package takes the server's data, and the process object
                            // becomes the result's payload so the completed handler gets both the
                            // package and the draft document.
                            poProcess.Package.UpdateFromServer(package);
                            result.ProcessObject = poProcess;
                        }
                    }
                    e.Result = result;
                }
            }
        }

        /// <summary>
        /// Completed Check in file from Sydato Draft
        /// </summary>
        /// <param name="sender">Call object</param>
        /// <param name="e">worker arguments</param>
        private static void CheckinEbWorker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Hide wait dialog
            UIUtil.CloseWaitDialog(ICDocumentUtil.m_wDlg);

            // An exception thrown in DoWork arrives as e.Error, and e.Result is read only when
            // there is no error.
            if (e.Error == null)
            {
                ProcessResult result = e.Result as ProcessResult;
                if (result != null)
                {
                    if (result.Good)
                    {
                        ICProcessObject poProcess = result.ProcessObject as ICProcessObject;
                        if (poProcess != null)
                        {
                            // Defaults to true when there is no draft document, so local file
                            // deletion is not blocked.
                            bool closed = true;
                            if (poProcess.EDoc != null)
                            {
                                // The draft document is closed without saving after the upload;
                                // CloseFile returns false when no CAD application is available or
                                // closing throws.
                                closed = DraftSupportUtil.CloseFile(poProcess.EDoc);
                            }

                            // A working-list update failure is added to the result rather than
                            // stopping the rest of the steps.
                            if (poProcess.Package != null && !DocumentUtil.UpdateDocumentList(poProcess.Package.DocumentList, false))
                            {
                                result.AddResult(false, Resources.IDS_MSG_WORINGLIST_UPDATE_ERROR, false);
                            }

                            // Delete Local files
                            if (poProcess.Package.DeleteLocalFiles)
                            {
                                // Local files are deleted only if the draft document was closed;
                                // otherwise a close error is added to the result.
                                if (closed)
                                {
                                    if (poProcess.Package != null)
                                    {
                                        if (poProcess.Package.HasDocument)
                                        {
                                            // Open documents in the list are closed before their
                                            // local files are deleted.
                                            ICDocumentUtil.CloseDocumentList(poProcess.Package.DocumentList);
                                            ProcessResult deleteResult = LocalFileUtil.Delete(poProcess.Package.DocumentList, false);
                                            if (!deleteResult.Good)
                                            {
                                                result.AddResult(false, deleteResult.Message, false);
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    result.AddResult(false, Resources.IDS_MSG_DOC_CLOSE_DOC_ERROR, false);
                                }
                            }
                        }
                        // Refresh buttons based on file level information
                        RefreshDraftButtons();
                    }
                    // The message depends on the final status, including failures added above:
                    // TOLERATE and ERROR each show their own message, and any other status shows
                    // nothing.
                    if (result.Result == ResultStatus.TOLERATE)
                    {
                        MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_DOC_CHECK_IN_BUT_FILE_ERROR, result.Message);
                    }
                    else if (result.Result == ResultStatus.ERROR)
                    {
                        MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_DOC_CHECK_IN_ERROR, result.Message);
                    }
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_UNEXPECT_ERROR, e.Error.Message);
            }
        }

        /// <summary>
        /// Start Background job for Check out multiple documents
        /// </summary>
        /// <param name="sender">Call object</param>
        /// <param name="e">worker arguments</param>
        private static void CheckoutEbWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            if (sender is BackgroundWorker worker)
            {
                // Same default as check-in: a missing or empty package leaves Result as false, so
                // the completed handler shows nothing.
                e.Result = false;
                ICPackage package = e.Argument as ICPackage;
                if (package != null && package.HasDocument)
                {
                    // Flat list all children
                    package.DocumentList = ICObjectUtil.ConvertToFlatList(package.DocumentList);
                    // Sent to the server as the package's FileAction, telling it to leave file
                    // handling to the client.
                    bool fileAction = false;    // false - leave actions to the client
                    package.FileAction = fileAction;
                    ProcessResult result = WebRequestUtil.CheckOutDocument(package);
                    if (result.Good)
                    {
                        ICPackage resPackage = result.ProcessObject as ICPackage;
                        if (resPackage != null)
                        {
                            // Because fileAction is fixed to false above, this download step
                            // always runs after a good server response.
                            if (!fileAction)
                            {
                                // Download file content from local private folder
                                ProcessResult resultDownload = ICDocumentUtil.UpdateFileContent(resPackage);
                                if (!resultDownload.Good)
                                {
                                    result.AddResult(false, string.Format(Resources.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR, resultDownload.Message), false);
                                }
                            }

                            // When an added download failure leaves the result no longer Good,
                            // saving to the working folder and updating the list are both skipped.
                            if (result.Good)
                            {
                                // Save file content in working folder
                                ProcessResult resultLocalFile = LocalFileUtil.Save(resPackage.DocumentList, true);
                                // Only a successful save leads on to the working-list update; each
                                // failure is wrapped in the "checked out but file error" message.
                                if (resultLocalFile.Good)
                                {
                                    if (!DocumentUtil.UpdateDocumentList(resPackage.DocumentList, false))
                                    {
                                        result.AddResult(false, string.Format(Resources.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR, Resources.IDS_MSG_WORINGLIST_UPDATE_ERROR), false);
                                    }
                                }
                                else
                                {
                                    result.AddResult(false, string.Format(Resources.IDS_MSG_DOC_CHECK_OUT_BUT_FILE_ERROR, resultLocalFile.Message), false);
                                }
                            }
                        }
                    }
                    else
                    {
                        // Only a failed server call is wrapped in the check-out error text; the
                        // other failures above already carry their formatted text.
                        result.Message = string.Format(Resources.IDS_MSG_DOC_CHECK_OUT_ERROR, result.Message);
                    }
                    // The result is assigned even when not Good, so the completed handler can show
                    // its message.
                    e.Result = result;
                }
            }
        }

        /// <summary>
        /// Completed Check out process from server
        /// </summary>
        /// <param name="sender">Call object</param>
        /// <param name="e">worker arguments</param>
        private static void CheckoutEbWorker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Hide wait dialog
            UIUtil.CloseWaitDialog(ICDocumentUtil.m_wDlg);

            if (e.Error == null)
            {
                ProcessResult result = e.Result as ProcessResult;
                if (result != null)
                {
                    // A successful check-out shows no message. The buttons are refreshed here on
                    // the UI thread.
                    RefreshDraftButtons();
                    // Buttons are refreshed whatever the outcome, and the message text, already
                    // formatted in DoWork, is shown as is.
                    if (!result.Good)
                    {
                        MessageUtil.ShowMessage(result.Message);
                    }
                }
            }
            else
            {
                MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_UNEXPECT_ERROR, e.Error.Message);
            }
        }
        #endregion //--- End of IC Background functions -----------

        #region Private functions -----------------------------------

        /// <summary>
        /// Get IC document from FileId of SYDATO document
        /// </summary>
        /// <param name="eDoc">SYDATO file document</param>
        /// <returns>Matched simple document</returns>
        public static ICSimpleDoc GetSimpleDoc(ICxDocument eDoc)
        {
            // The document's full path is reduced to a name and looked up in the working list;
            // callers treat a null return as "not in the vault".
            return DocumentUtil.GetDocByName(DocumentUtil.GetNameByPath(eDoc.GetPathName(), null));
        }

        /// <summary>
        /// Get IC document from from SYDATO document
        /// </summary>
        /// <param name="eDoc">SYDATO file document</param>
        /// <param name="withContent">Download document content</param>
        /// <returns>Downloaded document</returns>
        public static ICDocument GetICDocument(ICxDocument eDoc, bool withContent = false)
        {
            ICSimpleDoc simpleDoc = GetSimpleDoc(eDoc);

            ICDocument cDoc;
            if (simpleDoc != null)
            {
                // Building from the working-list entry keeps vault data such as Id and ParentId,
                // which CheckOut and CheckIn rely on.
                cDoc = new ICDocument(simpleDoc);
            }
            else
            {
                // For a document with no vault entry, a blank ICDocument is filled only with the
                // local path data below.
                cDoc = new ICDocument();
            }

            // Returns null when the update fails, which can only happen when content loading was
            // requested and failed.
            return UpdateICDocument(cDoc, eDoc, withContent) ? cDoc : null;
        }

        /// <summary>
        /// Update IC document with SYDATO document
        /// </summary>
        /// <param name="cDoc">IC document</param>
        /// <param name="eDoc">SYDATO document</param>
        /// <param name="withContent">Download document content</param>
        /// <returns>True if Downloading content is succeeded or no download is attempted</returns>
        public static bool UpdateICDocument(ICDocument cDoc, ICxDocument eDoc, bool withContent = false)
        {
            bool result = false;

            if (cDoc != null && eDoc != null)
            {
                // The name comes from the local path and also becomes the version's file name, so
                // both match the file on disk.
                cDoc.LocalPath = eDoc.GetPathName();
 
                cDoc.Name = FileUtil.GetFileName(cDoc.LocalPath, false);
                cDoc.Version.File.FileName = cDoc.Name;
 
                if (withContent)
                {
                    // A content read failure is only logged here, and the caller sees just the
                    // false return.
                    ProcessResult fileResult = LocalFileUtil.GetFileContent(cDoc, false);
                    if (fileResult.Good)
                    {
                        result = true;
                    }
                    else
                    {
                        result = false;
                        LogUtil.WriteLog(fileResult.Message, "ICDocumentUtil.UpdateICDocument(ICxDocument)");
                    }
                }
                else
                {
                    // Without a content request, the update succeeds whenever both documents are
                    // non-null.
                    result = true;
                }
            }

            return result;
        }
        #endregion //--- End of Private functions ------------------
    }
}
