using System;
using System.Collections.Generic;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.WinUI.Utils
{
    public static class LocalFileUtil
    {
        #region -- Static Functions --
        /// <summary>
        /// Retrieve the file content and save to the document respectively.
        /// </summary>
        /// <param name="cDoc">The document need to be processed.</param>
        /// <returns>The process result object.</returns>
        public static ProcessResult GetFileContent(ICDocument cDoc)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            string path = DocumentUtil.GetFilePath(cDoc.Name);

            if (FileUtil.FileExists(path))
            {
                cDoc.Version.File.FileContent = FileUtil.ReadBinaryFile(path);

                // A null return means the read failed, not that the file is empty; a zero-length
                // file gets size and checksum and counts as success.
                if (cDoc.Version.File.FileContent != null)
                {
                    // Size is given as the byte length converted to kilobytes, and the checksum is
                    // taken over the same bytes just read, so both match the content that will be
                    // sent.
                    cDoc.Version.File.FileSize = FileUtil.GetFileSizeKB(cDoc.Version.File.FileContent.Length);
                    cDoc.Version.File.FileCRC = FileUtil.GetFileCRC(cDoc.Version.File.FileContent);
                    pr.AddResult(true);
                }
                else
                    pr.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_READ_ERROR, path));
            }
            else
                pr.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_NOT_FOUND, path));

            return pr;
        }

        /// <summary>
        /// Save a document list
        /// </summary>
        /// <param name="list">The list need to save.</param>
        /// <param name="bUseGetFile">Flag to use or discard GetFile.The default is false.</param>
        public static ProcessResult Save(ICDocumentList list, bool bUseGetFile = false)
        {
            ProcessResult pr = ProcessResult.NORESULT;

            // A null or empty list is a failure, not a no-op, so callers must not pass an empty
            // selection expecting success.
            if (list != null && list.Count > 0)
            {
                foreach (ICDocument cDoc in list.List)
                {
                    // Return any unexpected result
                    ProcessResult prTemp = LocalFileUtil.Save(cDoc, bUseGetFile);
                    // Only FAIL results are added to the list result; any other result that is not
                    // Good is dropped, so one failed document neither stops the loop nor hides
                    // later ones.
                    if (prTemp.Good)
                        pr.AddResult(true);
                    else if (prTemp.Result == ResultStatus.FAIL)
                        pr.AddResult(false, prTemp.Message, true);
                }
            }
            else
                pr.AddResult(false, Properties.Resources.IDS_MSG_FILE_LIST_EMPTY);

            return pr;
        }

        /// <summary>
        /// Save the file content to local disk once the checkout is done.
        /// </summary>
        /// <param name="cDoc">The document need to be processed.</param>
        /// <param name="bUseGetFile">Flag to use or discard GetFile.The default is false.</param>
        public static ProcessResult Save(ICDocument cDoc, bool bUseGetFile = false)
        {
            ProcessResult pr = ProcessResult.NORESULT;

            if (cDoc != null)
            {
                // A request with the IgnoreSave flag does not report missing content.
                bool bNotIgnore = !bUseGetFile || cDoc.GetFile;

                // IgnoreSave overrides the GetFile rule, so a document with no content is reported
                // as a success rather than as lost content.
                if (cDoc.IgnoreSave)
                    bNotIgnore = false;

                // Null and zero-length content are handled alike: nothing is written to disk, so
                // an existing local copy is never overwritten with an empty file.
                if (cDoc.Version.File.FileContent != null && cDoc.Version.File.FileContent.Length > 0)
                {
                    string filePath = DocumentUtil.GetFilePath(cDoc.Name);

                    if (StringUtil.RealString(filePath))
                    {
                        // The existing copy is made writable first, otherwise the overwrite of a
                        // read-only file would fail.
                        if (FileUtil.FileExists(filePath) && FileUtil.IsFileReadOnly(filePath))
                            DocumentUtil.SetFileReadOnly(filePath, false);

                        if (FileUtil.WriteBinaryFile(filePath, cDoc.Version.File.FileContent))
                            pr.AddResult(true);
                        else
                            pr.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_SAVE_ERROR, cDoc.Name));

                        // Read-only state is set again from the document even when the write
                        // failed, so a file made writable above does not stay that way.
                        DocumentUtil.SetFileReadOnly(cDoc);
                    }
                    else
                        pr.AddResult(false, Properties.Resources.IDS_MSG_FILE_WORKING_FOLDER_ERROR);
                }
                else if (bNotIgnore)
                    pr.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_CONTENT_LOST, cDoc.Name));
                else
                    pr.AddResult(true);
            }
            else
                pr.AddResult(false, Properties.Resources.IDS_MSG_DOCUMENT_NULL);

            return pr;
        }

        /// <summary>
        /// Delete a document list
        /// </summary>
        /// <param name="list">The document list to be deleted.</param>
        /// <param name="bForce">Set yes to make a force deletion.The default is no.</param>
        public static ProcessResult Delete(ICDocumentList list, bool bForce = false)
        {
            ProcessResult pr = ProcessResult.NORESULT;

            if (list != null && list.Count > 0)
            {
                foreach (ICDocument cDoc in list.List)
                {
                    // Only documents marked OpTarget are touched; when none are marked, the list
                    // result keeps its initial NORESULT value.
                    if (cDoc.OpTarget)
                    {
                        // Return any unexpected result
                        ProcessResult prTemp = LocalFileUtil.Delete(cDoc, bForce);
                        if (prTemp.Good)
                            pr.AddResult(true);
                        else if (prTemp.Result == ResultStatus.FAIL)
                            pr.AddResult(false, prTemp.Message, true);
                    }
                }
            }
            else
                pr.AddResult(false, Properties.Resources.IDS_MSG_FILE_LIST_EMPTY);

            return pr;
        }

        /// <summary>
        /// Delete a document's local file.
        /// </summary>
        /// <param name="cDoc">The document to be deleted.</param>
        /// <param name="bForce">Set yes to make a force deletion.The default is no.</param>
        public static ProcessResult Delete(ICDocument cDoc, bool bForce = false)
        {
            ProcessResult pr = ProcessResult.NORESULT;

            if (cDoc != null)
            {
                // A file checked out by the current user holds unsaved work and is kept unless
                // bForce is set.
                if (!DocumentUtil.CheckedOutByMe(cDoc) || bForce)
                {
                    string filePath = DocumentUtil.GetFilePath(cDoc.Name);

                    if (StringUtil.RealString(filePath))
                    {
                        if (FileUtil.FileExists(filePath))
                        {
                            // The read-only flag is cleared before deleting, since the delete is
                            // otherwise refused for read-only files.
                            if (FileUtil.IsFileReadOnly(filePath))
                                DocumentUtil.SetFileReadOnly(filePath, false);

                            if (FileUtil.DeleteFile(filePath))
                                pr.AddResult(true);
                            else
                                pr.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_DELETE_ERROR, filePath));
                        }
                        else
                            pr.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_NOT_FOUND, filePath));
                    }
                    else
                        pr.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_PATH_ERROR, cDoc.Name));
                }
                else
                    pr.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_CHECKED_OUT, cDoc.Name));
            }
            else
                pr.AddResult(false, Properties.Resources.IDS_MSG_FILE_IS_NULL);

            return pr;
        }
        #endregion
    }
}
