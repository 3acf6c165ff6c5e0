/*
 * Defines the file record the code passes around (CFile), three wrappers that pair a token with
 * one file, a file list or a user, and static helpers that build and merge them. GetFileBag,
 * GetFileBlob and GetFileUser stamp each new wrapper with EncryptUtil.GetStandardToken. The Update
 * methods copy fields from a newer instance onto an existing one in place, and list merging pairs
 * old and new files by FileId when it is positive and by name otherwise. ConvertFileContent moves
 * text content into the byte field and clears the text.
 */
using PELVILIN.Common.Objects;
using VELVEVO.Common.Utils;
using VELVEVO.Common.Objects;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.IO;
using VELVEVO.Common.Constants;

namespace PELVILIN.Common.Objects
{
    public class CFile
    {
        public CFile() { }

        public long FileId { get; set; }
        public long FolderId { get; set; }
        public string FileName { get; set; }
        public long CompanyId { get; set; }
        public long UserId { get; set; }

        public string FileContent { get; set; }
        public byte[] FileRawContent { get; set; }
        public bool GetFile { get; set; }

        /// <summary>
        /// The &amp;&amp; means FileUtil.IsICCatalogFile only sees names that StringUtil.RealString
        /// accepts.
        /// </summary>
        public bool Catalog { get { return StringUtil.RealString(FileName) && FileUtil.IsICCatalogFile(FileName); } }
        public bool HasContent { get { return StringUtil.RealString(FileContent); } }
        /// <summary>
        /// An empty array counts as no raw content, the same as null.
        /// </summary>
        public bool HasRawContent { get { return FileRawContent != null && FileRawContent.Length != 0; } }
    }

    public class CFileBag
    {
        public CFileBag() { }
        public string Token { get; set; }
        public CFile File { get; set; }
    }

    public class CFileBlob
    {
        public CFileBlob() { }
        public string Token { get; set; }
        /// <summary>
        /// Starts as an empty list, so a new blob reports HasDocument false.
        /// </summary>
        public List<CFile> FileList { get; set; } = new List<CFile>();
        public bool HasDocument { get { return this.FileList.Count > 0; } }
    }

    public class CFileUser
    {
        public CFileUser() { }
        public string Token { get; set; }
        public long CompanyId { get; set; }
        public long UserId { get; set; }
    }
}

namespace PELVILIN.Common.Utils
{
    public static class CFileUtil
    {
        #region Public Methods

        /// <summary>
        /// Ready means a positive FileId, or a name plus at least one positive folder, company or
        /// user id. Example: FileId 0, FileName "a.icc", CompanyId 5 gives true; the same record
        /// without a name gives false, and a null file gives false.
        /// </summary>
        public static bool FileReady(CFile cF)
        {
            if (cF != null)
            {
                if (cF.FileId > 0)
                {
                    return true;
                }
                if (StringUtil.RealString(cF.FileName))
                {
                    if (cF.FolderId > 0 || cF.CompanyId > 0 || cF.UserId > 0)
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        public static CFile GetFile(string fileName, long userId)
        {
            CFile cFile = new CFile()
            {
                FileName = fileName,
                UserId = userId
            };
            return cFile;
        }

        /// <summary>
        /// Copies only the owner ids; callers such as IccsFileUtil.GetCFiles set FileName
        /// afterwards. A null refFile throws.
        /// </summary>
        public static CFile GetFileFromInfo(CFile refFile)
        {
            CFile cFile = new CFile()
            {
                CompanyId = refFile.CompanyId,
                UserId = refFile.UserId
            };
            return cFile;
        }

        /// <summary>
        /// Every id, the name and both content fields are overwritten, even with null or 0 from
        /// newFile; GetFile is not copied. Nothing happens if either argument is null.
        /// </summary>
        public static void UpdateFile(CFile origFile, CFile newFile)
        {
            if (origFile != null && newFile != null)
            {
                origFile.FileId = newFile.FileId;
                origFile.FileName = newFile.FileName;
                origFile.FolderId = newFile.FolderId;
                origFile.CompanyId = newFile.CompanyId;
                origFile.UserId = newFile.UserId;
                origFile.FileContent = newFile.FileContent;
                origFile.FileRawContent = newFile.FileRawContent;
            }
        }

        /// <summary>
        /// Returns true when raw bytes already exist or were just made from FileContent, and false
        /// only when the file has neither. If both are set, the raw bytes win and FileContent is
        /// left untouched. A null file throws.
        /// </summary>
        public static bool ConvertFileContent(CFile file)
        {
            bool result = true;
            if (!file.HasRawContent)
            {
                if (file.HasContent)
                {
                    file.FileRawContent = ConvertUtil.ToByteArray(file.FileContent);
                    // Clearing the text leaves only one copy of the content on the record.
                    file.FileContent = null;
                }
                else
                {
                    result = false;
                }
            }
            return result;
        }

        /// <summary>
        /// The first match in list order wins; a null or empty list gives null.
        /// </summary>
        public static CFile GetFileByName(List<CFile> list, string name)
        {
            if (list != null && list.Count > 0)
            {
                foreach (CFile file in list)
                {
                    if (StringUtil.StringEqual(file.FileName, name, true))
                    {
                        return file;
                    }
                }
            }
            return null;
        }

        public static CFile GetFileByFileId(List<CFile> list, long fileId)
        {
            if (list != null && list.Count > 0)
            {
                foreach (CFile file in list)
                {
                    if (file.FileId == fileId)
                    {
                        return file;
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// A positive FileId is looked up by id only, so a file whose id is not in the list is not
        /// then tried by name; an id of 0 or less falls back to the name.
        /// </summary>
        public static CFile GetFileByFile(List<CFile> list, CFile refFile)
        {
            if (refFile != null)
            {
                if (refFile.FileId > 0)
                {
                    return GetFileByFileId(list, refFile.FileId);
                }
                else
                {
                    return GetFileByName(list, refFile.FileName);
                }
            }
            return null;
        }

        /// <summary>
        /// Each old file with a counterpart in nList takes that counterpart's fields; unmatched old
        /// files keep theirs and unmatched new files are not added. If either list is null or empty
        /// nothing changes.
        /// </summary>
        public static void UpdateFileList(List<CFile> oList, List<CFile> nList)
        {
            if (oList != null && oList.Count > 0 && nList != null && nList.Count > 0)
            {
                foreach (CFile cF in oList)
                {
                    CFile nFile = GetFileByFile(nList, cF);
                    if (nFile != null)
                    {
                        UpdateFile(cF, nFile);
                    }
                }
            }
        }

        public static CFileUser GetFileUser(long userId = 0)
        {
            CFileUser user = new CFileUser()
            {
                Token = EncryptUtil.GetStandardToken(),
                UserId = userId
            };
            return user;
        }

        /// <summary>
        /// Only the ids are copied, so user keeps its own Token; returns false when either argument
        /// is null.
        /// </summary>
        public static bool UpdateUser(CFileUser user, CFileUser refUser)
        {
            if (user != null && refUser != null)
            {
                user.UserId = refUser.UserId;
                user.CompanyId = refUser.CompanyId;
                return true;
            }
            return false;
        }

        public static CFileBag GetFileBag()
        {
            CFileBag bag = new CFileBag()
            {
                Token = EncryptUtil.GetStandardToken()
            };
            return bag;
        }

        /// <summary>
        /// A null bag on either side throws here, while a null File on either side is ignored by
        /// UpdateFile.
        /// </summary>
        public static void UpdateFileBag(CFileBag oBag, CFileBag nBag)
        {
            UpdateFile(oBag.File, nBag.File);
        }

        public static CFileBlob GetFileBlob()
        {
            CFileBlob blob = new CFileBlob()
            {
                Token = EncryptUtil.GetStandardToken()
            };
            return blob;
        }

        /// <summary>
        /// The blob tokens are left as they are; only the file lists are merged.
        /// </summary>
        public static void UpdateFileBlob(CFileBlob oBlob, CFileBlob nBlob)
        {
            UpdateFileList(oBlob.FileList, nBlob.FileList);
        }
        #endregion
    }
}
