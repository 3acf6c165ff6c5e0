/*
 * Moves document file bytes between ICDocument objects and the local disk: it reads a file into a
 * document's version file, records its size and CRC, writes content out, relocates a file when the
 * document's computed path changes, and deletes local copies. Every target path comes from
 * DocumentUtil.GetFilePath, so all methods agree on where a document lives. Each method builds a
 * ProcessResult with AddResult instead of throwing. The list overloads call the single-document
 * overloads and keep only good and FAILURE outcomes. A successful Save or MoveDocument updates
 * cDoc.LocalPath, which a later MoveDocument reads as the file's current location.
 */
using PELVILIN.Client.Common.Objects;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.Common.Utils
{
    public static class LocalFileUtil
    {
        /// <summary>
        /// Loads the whole file into cDoc.Version.File.FileContent and derives FileSize and FileCRC
        /// from those same bytes, so size, CRC and content always describe one read. A missing file
        /// and a null read each give a failure carrying the path.
        /// </summary>
        public static ProcessResult GetFileContent(ICDocument cDoc, bool bUseLocal = false)
        {
            ProcessResult result = ProcessResult.NORESULT;

            // bUseLocal is passed straight to DocumentUtil.GetFilePath, which chooses the path
            // variant; GetFileProperties and Save always use the default.
            string targetPath = DocumentUtil.GetFilePath(cDoc, bUseLocal);
            if (FileUtil.FileExists(targetPath))
            {
                cDoc.Version.File.FileContent = FileUtil.ReadBinaryFile(targetPath);
                if (cDoc.Version.File.FileContent != null)
                {
                    cDoc.Version.File.FileSize = FileUtil.GetFileSizeKB(cDoc.Version.File.FileContent.Length);
                    cDoc.Version.File.FileCRC = FileUtil.GetFileCRC(cDoc.Version.File.FileContent);
                    result.AddResult(true, null);
                }
                else
                {
                    result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_READ_ERROR, targetPath));
                }
            }
            else
            {
                result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_NOT_FOUND, targetPath));
            }
            return result;
        }

        /// <summary>
        /// Same checks as GetFileContent, but the bytes are read only to compute FileSize and
        /// FileCRC and are not kept on the document, so FileContent stays as it was.
        /// </summary>
        public static ProcessResult GetFileProperties(ICDocument cDoc)
        {
            ProcessResult result = ProcessResult.NORESULT;

            string targetPath = DocumentUtil.GetFilePath(cDoc);
            if (FileUtil.FileExists(targetPath))
            {
                byte[] fileContent = FileUtil.ReadBinaryFile(targetPath);
                if (fileContent != null)
                {
                    cDoc.Version.File.FileSize = FileUtil.GetFileSizeKB(fileContent);
                    cDoc.Version.File.FileCRC = FileUtil.GetFileCRC(fileContent);
                    result.AddResult(true, null);
                }
                else
                {
                    result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_READ_ERROR, targetPath));
                }
            }
            else
            {
                result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_NOT_FOUND, targetPath));
            }
            return result;
        }

        /// <summary>
        /// A null or empty list gives a single list-empty failure. Otherwise each document adds one
        /// good entry or, on FAILURE, its message; a result that is neither good nor FAILURE adds
        /// nothing.
        /// </summary>
        public static ProcessResult Save(ICDocumentList list, bool bUseGetFile = false)
        {
            ProcessResult result = ProcessResult.NORESULT;

            if (list != null && list.Count > 0)
            {
                foreach (ICDocument cDoc in list.List)
                {
                    ProcessResult saveResult = Save(cDoc, bUseGetFile);
                    if (saveResult.Good)
                    {
                        result.AddResult(true, null);
                        continue;
                    }
                    if (saveResult.Result == ResultStatus.FAILURE)
                    {
                        result.AddResult(false, saveResult.Message, true);
                    }
                }
            }
            else
            {
                result.AddResult(false, Properties.Resources.IDS_MSG_FILE_LIST_EMPTY);
            }
            return result;
        }

        /// <summary>
        /// Writes cDoc.Version.File.FileContent to the document's computed path and records the
        /// folder in cDoc.LocalPath. A null document gives a document-null failure.
        /// </summary>
        public static ProcessResult Save(ICDocument cDoc, bool bUseGetFile = false)
        {
            ProcessResult result = ProcessResult.NORESULT;
            if (cDoc != null)
            {
                // bSave decides only what happens when there is no content to write. With
                // bUseGetFile set, a document whose GetFile is false, or any document with
                // IgnoreSave, treats missing content as success instead of a content-lost failure.
                bool bSave = !bUseGetFile || cDoc.GetFile;
                if (cDoc.IgnoreSave)
                {
                    bSave = false;
                }
                // Whenever content is present it is written, whatever bSave holds; for example
                // bUseGetFile true and GetFile false still writes non-empty content.
                if (cDoc.Version.File.FileContent != null && cDoc.Version.File.FileContent.Length != 0)
                {
                    string targetPath = DocumentUtil.GetFilePath(cDoc);
                    if (StringUtil.RealString(targetPath))
                    {
                        // A read-only flag is cleared before writing so an existing protected copy
                        // can be overwritten.
                        if (FileUtil.FileExists(targetPath) && FileUtil.IsFileReadOnly(targetPath))
                        {
                            DocumentUtil.SetFileReadOnly(targetPath, false);
                        }
                        // The folder is created first; if that fails, the error names the folder
                        // rather than the file.
                        if (FileUtil.CreateFileFolder(targetPath))
                        {
                            if (FileUtil.WriteBinaryFile(targetPath, cDoc.Version.File.FileContent))
                            {
                                // LocalPath receives the folder only, not the full file path.
                                cDoc.LocalPath = FileUtil.GetFolderPath(targetPath);
                                result.AddResult(true, null);
                            }
                            else
                            {
                                result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_SAVE_ERROR, cDoc.Name));
                            }
                        }
                        else
                        {
                            string folderPath = FileUtil.GetFolderPath(targetPath);
                            result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_FOLDER_ERROR, folderPath));
                        }
                    }
                    else
                    {
                        result.AddResult(false, Properties.Resources.IDS_MSG_FILE_WORKING_FOLDER_ERROR);
                    }
                }
                else if (bSave)
                {
                    result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_CONTENT_LOST, cDoc.Name));
                }
                else
                {
                    result.AddResult(true, null);
                }
            }
            else
            {
                result.AddResult(false, Properties.Resources.IDS_MSG_DOCUMENT_NULL);
            }
            return result;
        }

        /// <summary>
        /// Moves the local file to the path DocumentUtil.GetFilePath now computes for the document.
        /// It returns SUCCESS without doing anything when cDoc is null, when no source file exists,
        /// or when the source already equals the target, so callers cannot tell a move from a
        /// no-op.
        /// </summary>
        public static ProcessResult MoveDocument(ICDocument cDoc)
        {
            if (cDoc != null)
            {
                // When StringUtil.EmptyString reports LocalPath as empty, that value is kept and
                // the check below falls back to a path built from the name alone; otherwise
                // LocalPath is combined with the file name taken from cDoc.Name.
                string filePathFrom = StringUtil.EmptyString(cDoc.LocalPath) ? cDoc.LocalPath : FileUtil.CheckFileName(cDoc.LocalPath, FileUtil.GetFileName(cDoc.Name));
                if (StringUtil.EmptyString(filePathFrom))
                {
                    filePathFrom = DocumentUtil.GetFilePath(cDoc.Name);
                }

                if (FileUtil.FileExists(filePathFrom))
                {
                    string filePathNew = DocumentUtil.GetFilePath(cDoc);
                    string folderPath = FileUtil.GetFolderPath(filePathNew);
                    // StringUtil.StringEqual is called with true as its third argument; when it
                    // reports the paths equal, nothing is moved and LocalPath is left unchanged.
                    if (!StringUtil.StringEqual(filePathNew, filePathFrom, true))
                    {
                        if (FileUtil.CreateFileFolder(filePathNew))
                        {
                            if (FileUtil.MoveFile(filePathFrom, filePathNew))
                            {
                                // LocalPath is updated only after the move succeeds, so on failure
                                // it still points at the old folder.
                                cDoc.LocalPath = folderPath;
                            }
                            else
                            {
                                return ProcessResult.CreateFailure(string.Format(Properties.Resources.IDS_MSG_FILE_MOVE_ERROR, filePathFrom, filePathNew));
                            }
                        }
                        else
                        {
                            return ProcessResult.CreateFailure(string.Format(Properties.Resources.IDS_MSG_FILE_FOLDER_ERROR, folderPath));
                        }
                    }
                }
            }
            return ProcessResult.SUCCESS;
        }

        /// <summary>
        /// Only documents whose OpTarget is set are deleted; others are skipped without adding an
        /// entry. A null or empty list gives a single list-empty failure.
        /// </summary>
        public static ProcessResult Delete(ICDocumentList list, bool bForce = false)
        {
            ProcessResult result = ProcessResult.NORESULT;
            if (list != null && list.Count > 0)
            {
                foreach (ICDocument cDoc in list.List)
                {
                    if (cDoc.OpTarget)
                    {
                        ProcessResult deleteResult = Delete(cDoc, bForce);
                        if (deleteResult.Good)
                        {
                            result.AddResult(true, null);
                            continue;
                        }
                        if (deleteResult.Result == ResultStatus.FAILURE)
                        {
                            result.AddResult(false, deleteResult.Message, true);
                        }
                    }
                }
            }
            else
            {
                result.AddResult(false, Properties.Resources.IDS_MSG_FILE_LIST_EMPTY);
            }
            return result;
        }

        /// <summary>
        /// Deletes the document's local file and clears a read-only flag first. Unlike
        /// MoveDocument, a missing file is a failure here, as is an unusable path or a null
        /// document.
        /// </summary>
        public static ProcessResult Delete(ICDocument cDoc, bool bForce = false)
        {
            ProcessResult result = ProcessResult.NORESULT;
            if (cDoc != null)
            {
                // The single | evaluates CheckedOutByMe even when bForce is true. Without bForce,
                // a file checked out by the current user is kept and reported as checked out.
                if (!DocumentUtil.CheckedOutByMe(cDoc) | bForce)
                {
                    string targetPath = DocumentUtil.GetFilePath(cDoc);
                    if (StringUtil.RealString(targetPath))
                    {
                        if (FileUtil.FileExists(targetPath))
                        {
                            if (FileUtil.IsFileReadOnly(targetPath))
                            {
                                DocumentUtil.SetFileReadOnly(targetPath, false);
                            }
                            if (FileUtil.DeleteFile(targetPath))
                            {
                                result.AddResult(true, null);
                            }
                            else
                            {
                                result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_DELETE_ERROR, targetPath));
                            }
                        }
                        else
                        {
                            result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_NOT_FOUND, targetPath));
                        }
                    }
                    else
                    {
                        result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_PATH_ERROR, cDoc.Name));
                    }
                }
                else
                {
                    result.AddResult(false, string.Format(Properties.Resources.IDS_MSG_FILE_CHECKED_OUT, cDoc.Name));
                }
            }
            else
            {
                result.AddResult(false, Properties.Resources.IDS_MSG_FILE_IS_NULL);
            }
            return result;
        }
    }
}
