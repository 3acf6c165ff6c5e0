/*
 * Keeps a client-side index of documents in the working folder, persisted as a JSON cache file in
 * the app data folder, and converts between working-folder file paths and normalized document
 * names. The index lives in the shared ICServerInfo.DocumentList; CheckList fills it from the
 * cache only when it is empty, and AddDocument writes the cache after each successful add.
 * SyncLocalFiles drops entries whose files have vanished, while SyncServerFilesAsync sends the
 * cached ids to the server and rebuilds the cache from the reply. The remaining helpers resolve
 * paths under OptionUtil's working folder and derive checkout state, read-only flags and CRC
 * checks from the entries.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Common.Utils;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace PELVILIN.Client.Common.Utils
{
    public static class DocumentUtil
    {

        /// <summary>
        /// Backed by ICServerInfo.DocumentList so all callers share one instance; the getter
        /// creates an empty list when it is null, so even after assigning null the next read
        /// returns a usable list.
        /// </summary>
        public static ICSimpleDocList DocumentList
        {
            get
            {
                if (ICServerInfo.DocumentList == null)
                {
                    ICServerInfo.DocumentList = new ICSimpleDocList();
                }
                return ICServerInfo.DocumentList;
            }
            set
            {
                ICServerInfo.DocumentList = value;
            }
        }
        #region File List Info methods

        public static void CheckList()
        {
            // Only an empty list triggers a load, so a non-empty list is never refreshed from the
            // cache here, while a list emptied by Clear is reloaded on the next lookup.
            if (DocumentList.Count == 0)
            {
                LoadList();
            }
        }

        // load list from file
        public static bool LoadList()
        {
            var path = GetPath();
            if (FileUtil.FileExists(path))
            {
                // Clearing happens only when the cache file exists; if it is missing, the
                // in-memory list is kept and false is returned.
                DocumentList.Clear();

                // read from file cache
                string jsonText = FileUtil.ReadTextFile(path);
                if (StringUtil.RealString(jsonText))
                {
                    var list = GetICDocumentListFromJson(jsonText);
                    DocumentList.AddList(list);
                }
                // True means the cache file existed, even if its text was empty and the list stays
                // empty.
                return true;
            }

            return false;
        }

        // save current list into file
        public static bool SaveList()
        {
            var path = GetPath();
            // An empty list is serialized as string.Empty rather than a JSON array, so saving an
            // empty list still writes the file.
            string jsonText = FromICDocumentList(DocumentList.List);
            return FileUtil.WriteTextFile(path, jsonText);
        }

        public static bool SyncLocalFiles()
        {
            var folder = OptionUtil.GetWorkingFolder();
            if (StringUtil.RealString(folder))
            {
                if (FileUtil.FolderExists(folder))
                {
                    if (LoadList())
                    {
                        // Walks backwards so that removing an entry does not shift entries not yet
                        // visited; with three entries, removing index 2 leaves indexes 1 and 0
                        // valid.
                        for (int i = DocumentList.Count - 1; i > -1; i--)
                        {
                            var doc = DocumentList.List[i];
                            // Null entries are kept; only entries whose DocName no longer resolves
                            // to a file under the working folder are removed.
                            if (doc != null && !FileUtil.FileExists(FileUtil.CombinePaths(folder, doc.DocName)))
                            {
                                // remove from list
                                DocumentList.Remove(doc);
                            }
                        }
                        // Without a working folder or a cache file, nothing is saved and false is
                        // returned.
                        return SaveList();
                    }
                }
            }

            return false;
        }

        #endregion
        public static async Task<bool> SyncServerFilesAsync()
        {
            if (LoadList())
            {
                // The ids of the cached entries are sent as one CSV string; an empty list skips
                // the server call.
                var listId = DocumentList.ToLongIDList();
                if (listId != null && listId.Count > 0)
                {
                    var result = await WebAPIUtil.SimpleDocumentListAsync(listId.ToCSVString());
                    // A failed call or a reply without a package leaves the cache file and the
                    // list untouched.
                    if (result.Good)
                    {
                        var pack = result.ProcessObject as ICPackage;
                        if (pack != null)
                        {
                            // The cache is cleared and saved empty before re-adding, so the server
                            // reply fully replaces the old entries; true is returned once the
                            // package arrives, whatever the update reports.
                            DocumentList.Clear();
                            SaveList();
                            UpdateDocumentList(pack.DocumentList, true);
                            return true;
                        }
                    }
                }
            }
            return false;
        }

        public static bool UpdateDocumentList(ICDocumentList list, bool bForceSave = false)
        {
            bool bResult = false;
            // bResult turns true if any single add succeeds; null or empty input adds nothing.
            if (list != null && list.Count > 0)
            {
                foreach (var doc in list.List)
                {
                    if (AddDocument(doc))
                    {
                        bResult = true;
                    }
                }
            }

            // bForceSave writes the cache even when nothing was added, and the result then becomes
            // SaveList's result.
            if ((bResult || bForceSave))
            {
                bResult = SaveList();
            }

            return bResult;
        }

        public static bool AddDocument(ICSimpleDoc sDoc)
        {
            CheckList();
            // CheckList runs first so a cold list is loaded before the add; the save is skipped
            // when Add reports false, because && short-circuits.
            return DocumentList.Add(sDoc, true) && SaveList();
        }

        public static bool AddDocument(ICDocument cDoc)
        {
            return cDoc != null && AddDocument(CreateSimpleDoc(cDoc));
        }

        public static ICSimpleDoc GetDocByPath(string path)
        {
            return GetDocByName(GetNameByPath(path));
        }

        public static ICSimpleDoc GetDocByName(string name)
        {
            CheckList();
            // Normalized the same way as names built by CreateSimpleDoc, so a path-style name
            // finds its stored entry.
            FixDocName(ref name);
            return DocumentList.GetItemByName(name);
        }

        public static ICSimpleDoc GetDocById(long id)
        {
            CheckList();
            return DocumentList.GetItemById(id);
        }

        public static bool MoveFileToWorkingFolder(string oldPath, string newPath = null)
        {
            if (FileUtil.FileExists(oldPath))
            {
                // Without a target, the file keeps its name and goes directly into the working
                // folder.
                if (StringUtil.EmptyString(newPath))
                {
                    newPath = GetFilePath(FileUtil.GetFileName(oldPath));
                }

                // If the source already is the target, nothing is done and the call reports
                // success.
                if (StringUtil.StringEqual(oldPath, newPath, true))
                {
                    return true;
                }
                else if (!FileUtil.FileExists(newPath))
                {
                    // because doc list is file path based so if new file has been added to doc list with the same name,
                    // it might be different file, don't rename file, user should choose
                    return FileUtil.CopyFile(oldPath, newPath, false, true);
                }
            }
            // Also reached when the source is missing or the target already exists, so an existing
            // file is never overwritten.
            return false;
        }

        public static bool MoveFileToWorkingFolder(ICDocument cDoc)
        {
            // Only documents with an existing OldFileName are transferred, to the path GetFilePath
            // builds for the document.
            if (StringUtil.RealString(cDoc.OldFileName) && FileUtil.FileExists(cDoc.OldFileName))
            {
                string newFilePath = GetFilePath(cDoc);
                return MoveFileToWorkingFolder(cDoc.OldFileName, newFilePath);
            }
            return false;
        }

        public static string GetWorkingFolder(string folderPath)
        {
            string wkFolder = OptionUtil.GetWorkingFolder();
            if (StringUtil.RealString(folderPath))
            {
                // A relative folder is normalized and appended; an empty folderPath returns the
                // working folder itself.
                FileUtil.FixFolderSeparator(ref folderPath);
                wkFolder = FileUtil.CombinePaths(wkFolder, folderPath);
            }
            return wkFolder;
        }

        public static string GetFilePath(string fileName)
        {
            string wkFolder = OptionUtil.GetWorkingFolder();
            if (StringUtil.RealString(wkFolder))
            {
                FileUtil.FixFolderSeparator(ref fileName);
                // A path already under the working folder is returned unchanged, so calling this
                // twice does not double the prefix; with working folder C:\Work, "a\b.txt" gives
                // C:\Work\a\b.txt and passing that again returns it as is.
                if (StringUtil.StringBeginWith(fileName, wkFolder))
                {
                    return fileName;
                }

                return FileUtil.CombinePaths(wkFolder, fileName);
            }
            // Null when no working folder is configured.
            return null;
        }

        public static string GetFilePath(ICDocument cDoc, bool includeLocal = false)
        {
            if (cDoc != null)
            {
                // Only the file-name part of Name is used; any folder in it is replaced by
                // FolderPath or LocalPath.
                string name = FileUtil.GetFileName(cDoc.Name);
                // When asked, LocalPath takes precedence over the working-folder location.
                if (includeLocal && StringUtil.RealString(cDoc.LocalPath))
                {
                    return FileUtil.CheckFileName(cDoc.LocalPath, name);
                }

                if (StringUtil.RealString(cDoc.FolderPath))
                {
                    name = FileUtil.CombinePaths(cDoc.FolderPath, name);
                }
                return GetFilePath(name);
            }
            return null;
        }

        public static string GetFilePath(string folderPath, string fileName)
        {
            string wkFolder = OptionUtil.GetWorkingFolder();
            if (StringUtil.RealString(wkFolder))
            {
                // Unlike the single-name overload, neither part is normalized and an
                // already-absolute fileName is not detected.
                wkFolder = FileUtil.CombinePaths(wkFolder, folderPath);
                return FileUtil.CombinePaths(wkFolder, fileName);
            }
            return null;
        }

        public static string GetNameByPath(string path, string folderPath = null)
        {
            var wkFolder = OptionUtil.GetWorkingFolder();
            if (StringUtil.RealString(wkFolder) && StringUtil.StringBeginWith(path, wkFolder))
            {
                path = path.Substring(wkFolder.Length);
                FixDocName(ref path);
                return path;
            }
            else
            {
                // Outside the working folder the original folders are dropped and only the file
                // name, optionally placed under folderPath, remains.
                string name = FileUtil.GetFileName(path);
                if (StringUtil.RealString(folderPath))
                {
                    name = FileUtil.CombinePaths(folderPath, name);
                }
                FixDocName(ref name);
                return name;
            }
        }

        public static string GetFolderPathByPath(string path)
        {
            path = FileUtil.GetFolderPath(path);
            var wkFolder = OptionUtil.GetWorkingFolder();
            // Null for paths outside the working folder; otherwise the folder relative to it
            // without a leading separator.
            if (StringUtil.RealString(wkFolder) && StringUtil.StringBeginWith(path, wkFolder))
            {
                path = path.Substring(wkFolder.Length);
                FileUtil.RemoveStartFolderSeparator(ref path);
                return path;
            }
            return null;
        }
        public static bool CheckedOutByMe(ICDocument cDoc)
        {
            // The > 0 guard keeps an unlocked document (LockUserId 0) from counting as checked out
            // by a user whose id is also 0.
            if (cDoc.LockUserId > 0 && cDoc.LockUserId == ICServerInfo.LoginUserId)
            {
                return true;
            }
            return false;
        }

        public static int GetDocCRC(string path)
        {
            if (FileUtil.FileExists(path))
            {
                return FileUtil.GetFileCRC(path);
            }
            // 0 signals a missing file; NeedGetFileFromServer treats a CRC of 0 as unknown.
            return 0;
        }

        public static int GetDocCRC(ICDocument cDoc)
        {
            if (cDoc != null)
            {
                return GetDocCRC(GetFilePath(cDoc));
            }
            return 0;
        }

        public static bool IsDocLocked(ICDocument cDoc)
        {
            if (cDoc != null)
            {
                string path = GetFilePath(cDoc);
                if (FileUtil.FileExists(path))
                {
                    return FileUtil.IsFileLocked(path);
                }
            }
            return false;
        }
        public static CustomFileProperties GetFileProperties(ICDocument cDoc)
        {
            // Callers always get an object; it keeps its defaults when the document is null or its
            // file is missing.
            CustomFileProperties fileProp = new CustomFileProperties();
            if (cDoc != null)
            {
                var path = GetFilePath(cDoc);
                if (FileUtil.FileExists(path))
                {
                    fileProp.Locked = FileUtil.IsFileLocked(path);
                    fileProp.CRC = FileUtil.GetFileCRC(path);
                }
            }
            return fileProp;
        }

        public static bool NeedGetFileFromServer(ICDocument cDoc)
        {
            var path = GetFilePath(cDoc);
            if (FileUtil.FileExists(path))
            {
                var crc = FileUtil.GetFileCRC(path);
                // A zero CRC cannot be compared, so it falls through to requesting the file.
                if (crc != 0)
                {
                    if (crc == cDoc.Version.File.FileCRC)
                    {
                        // same file, no need to get file
                        return false;
                    }
                    else if (FileUtil.IsFileLocked(path))
                    {
                        // checked out file, and has different version, no need to get file
                        return false;
                    }
                }
            }
            // Reached when the file is missing or its CRC is 0.
            return true;
        }

        public static CheckOutState GetCheckOutState(string fileName)
        {
            // GetDocByName normalizes the name, so paths and document names both work here.
            var doc = GetDocByName(fileName);
            if (doc != null)
            {
                return GetCheckOutState(doc);
            }
            // not checked out yet, cannot decide
            return CheckOutState.Unknown;
        }

        public static CheckOutState GetCheckOutState(ICSimpleDoc sDoc)
        {
            if (sDoc != null)
            {
                if (sDoc.State == DMState.Normal)
                {
                    // In the Normal state a lock user id of 0 means nobody holds the document.
                    if (sDoc.LockUserId == 0)
                    {
                        // ready to checkout
                        return CheckOutState.ReadyToCheckOut;
                    }
                    if (sDoc.LockUserId == ICServerInfo.LoginUserId)
                    {
                        // checked out by me
                        return CheckOutState.CheckedOutByMe;
                    }
                    else
                    {
                        // checked out by others
                        return CheckOutState.CheckedOutByOthers;
                    }
                }
                else if (sDoc.State == DMState.CheckedOut)
                {
                    return CheckOutState.CheckedOut;
                }
                else
                {
                    // Any state other than Normal and CheckedOut maps to NotInDoc.
                    return CheckOutState.NotInDoc;
                }
            }
            return CheckOutState.Unknown;
        }

        public static bool SetFileReadOnly(ICDocument cDoc)
        {
            return cDoc != null && SetFileReadOnly(CreateSimpleDoc(cDoc));
        }

        public static bool SetFileReadOnly(ICSimpleDoc sDoc)
        {
            if (sDoc != null)
            {
                // The file stays writable while the login user may check it in; otherwise it is
                // made read-only.
                if (sDoc.CanCheckIn(ICServerInfo.LoginUserId))
                {
                    // checked out or is private doc
                    return SetFileReadOnly(sDoc, false);
                }
                else
                {
                    return SetFileReadOnly(sDoc, true);
                }
            }
            return false;
        }

        public static bool SetFileReadOnly(string path, bool bReadOnly)
        {
            return FileUtil.FileExists(path) && FileUtil.MakeFileReadOnly(path, bReadOnly);
        }

        public static bool SetFileReadOnly(ICSimpleDoc sDoc, bool bReadOnly)
        {
            // The path comes from DocName resolved under the working folder, so it is false if no
            // working folder is set or the file is absent.
            return sDoc != null && SetFileReadOnly(GetFilePath(sDoc.DocName), bReadOnly);
        }

        public static bool SetFileReadOnly(ICSimpleDocList list, bool bReadOnly)
        {
            // True if at least one file's flag was changed; failures of other entries are not
            // reported.
            bool bResult = false;
            if (list != null && list.Count > 0)
            {
                foreach (var sDoc in list.List)
                {
                    if (SetFileReadOnly(sDoc, bReadOnly))
                    {
                        bResult = true;
                    }
                }
            }

            return bResult;
        }

        #region build Information methods

        public static ICDocument GetICDocumentById(long id, bool withContent)
        {
            var sDoc = GetDocById(id);
            if (sDoc != null)
            {
                ICDocument cDoc = new ICDocument(sDoc);
                // withContent chooses whether the file content or only its properties are loaded
                // into cDoc; a result that is not Good gives null.
                var result = withContent ? LocalFileUtil.GetFileContent(cDoc) : LocalFileUtil.GetFileProperties(cDoc);
                if (result.Good)
                {
                    return cDoc;
                }
            }
            return null;
        }

        public static ICDocument GetICDocumentByName(string name, bool withContent)
        {
            var sDoc = GetDocByName(name);
            // A file present in the working folder but absent from the index still yields a
            // document, built from a bare entry holding only its name; that entry is not added to
            // the index.
            if (sDoc == null)
            {
                // try doc sys file
                var path = GetFilePath(name);
                if (FileUtil.FileExists(path))
                {
                    FixDocName(ref name);
                    sDoc = new ICSimpleDoc()
                    {
                        DocName = name
                    };
                }
            }

            if (sDoc != null)
            {
                ICDocument cDoc = new ICDocument(sDoc);
                var result = withContent ? LocalFileUtil.GetFileContent(cDoc) : LocalFileUtil.GetFileProperties(cDoc);
                if (result.Good)
                {
                    return cDoc;
                }
            }
            return null;
        }

        public static ICSimpleDoc CreateSimpleDoc(ICDocument cDoc)
        {
            // Reads Version.File.FileCRC, so cDoc must carry a version with file data.
            var sDoc = new ICSimpleDoc()
            {
                DocId = cDoc.Id,
                FolderId = cDoc.ParentId,
                State = cDoc.State,
                LockUserId = cDoc.LockUserId,
                CRC = cDoc.Version.File.FileCRC
            };

            // Name precedence: FolderPath plus Name, then LocalPath made relative to the working
            // folder, then Name alone.
            string name = null;
            if (StringUtil.RealString(cDoc.FolderPath))
            {
                name = FileUtil.CombinePaths(cDoc.FolderPath, cDoc.Name);
            }

            if (StringUtil.EmptyString(name))
            {
                if (StringUtil.RealString(cDoc.LocalPath))
                {
                    name = GetNameByPath(FileUtil.CheckFileName(cDoc.LocalPath, cDoc.Name));
                }
                else
                {
                    name = cDoc.Name;
                }
            }

            // Normalizing here keeps stored names in the same form that GetDocByName looks up.
            FixDocName(ref name);
            sDoc.DocName = name;

            return sDoc;
        }

        #endregion

        public static bool DocumentExists(string fileName)
        {
            return FileUtil.FileExists(GetFilePath(fileName));
        }

        public static bool DocumentFromWorkingFolder(string filePath)
        {
            var wkFolder = OptionUtil.GetWorkingFolder();
            // A plain prefix test against the working folder; false when none is configured.
            return StringUtil.RealString(wkFolder) && StringUtil.StringBeginWith(filePath, wkFolder);
        }

        // detect document exists in sys folder by relative path, or by file name
        public static bool CanMoveToWorkingFolder(string filePath, string folderPath)
        {
            // current file need move to sys folder
            if (!DocumentFromWorkingFolder(filePath))
            {
                // and doc to checkin existes in sys folder
                if (DocumentExists(GetNameByPath(filePath, folderPath)))
                {
                    // False only for a file outside the working folder whose derived document name
                    // already exists there; C:\Temp\x.docx with folderPath "p" is blocked if
                    // p\x.docx exists in the working folder.
                    return false;
                }
            }
            return true;
        }

        private static string GetPath()
        {
            var folder = FileUtil.GetAppDataFolder(ICServerInfo.APPDATA_FOLDER_NAME);
            // The cache always has this fixed file name inside the application's app data folder.
            return FileUtil.CombinePaths(folder, "FileList.json");
        }

        private static void FixDocName(ref string name)
        {
            // Null or empty names pass through unchanged.
            if (StringUtil.RealString(name))
            {
                FileUtil.RemoveStartFolderSeparator(ref name);
                FileUtil.FixDBFolderSeparator(ref name);
            }
        }

        #region serialize & deserialize methods

        private static List<ICSimpleDoc> GetICDocumentListFromJson(string jsonText)
        {
            return JsonUtil.GetObjectFromJson<List<ICSimpleDoc>>(jsonText);
        }

        private static ICSimpleDoc GetICDocumentFromJson(string jsonText)
        {
            if (StringUtil.RealString(jsonText))
            {
                // Text is parsed only when present; otherwise null is returned.
                return JsonUtil.GetObjectFromJson<ICSimpleDoc>(jsonText);
            }
            return null;
        }

        private static string FromICDocumentList(List<ICSimpleDoc> list)
        {
            if (list != null && list.Count > 0)
            {
                return JsonUtil.FromObjectToString(list);
            }
            // An empty or null list gives string.Empty, which SaveList writes as the cache text.
            return string.Empty;
        }

        private static string FromICDocument(ICSimpleDoc doc)
        {
            if (doc != null)
            {
                return JsonUtil.FromObjectToString(doc);
            }
            // A null document gives null rather than a JSON text.
            return null;
        }

        #endregion
    }

}
