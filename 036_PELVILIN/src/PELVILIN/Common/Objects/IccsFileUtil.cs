/*
 * Reads a descriptor entry out of a zip archive and turns the paths it lists into CFile records.
 * GetIccsFileInfo scans the archive for the first entry named info.iccii and deserializes it as
 * IccsInfo through JsonUtil. GetCFiles then reduces each path in Fp to a name via ToFileList and
 * makes one CFile per name carrying the company and user ids of InfoFile.
 */
using PELVILIN.Common.Objects;
using VELVEVO.Common.Constants;
using VELVEVO.Common.Utils;
using VELVEVO.Common.Objects;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;

namespace PELVILIN.Common.Objects
{
    public class IccsInfo
    {
        /// <summary>
        /// Compared with ZipArchiveEntry.Name, the part after the last folder separator, so the
        /// entry is found in any folder of the archive.
        /// </summary>
        public const string ICCS_ITEM_INFO_NAME = "info.iccii";
        public IccsInfo() { }

        // user information
        public CFile InfoFile { get; set; }

        // file list
        public List<string> Fp { get; set; }

        // Convert Fp to NameList
        public NameList ToFileList()
        {
            NameList list = null;
            // A null Fp gives null rather than an empty list; GetCFiles checks for both.
            if (Fp != null)
            {
                list = new NameList();
                foreach (string fp in Fp)
                {
                    string name = FileUtil.GetFileName(fp, false);
                    list.Add(name, true);
                }
            }
            return list;
        }
    }
}

namespace PELVILIN.Common.Utils
{
    public static class IccsFileUtil
    {
        #region Public Methods
        /// <summary>
        /// Throws when the file is missing or is not a readable zip; returns null when no entry
        /// matches. Returning from inside the using blocks still disposes the entry stream, the
        /// archive and the file stream.
        /// </summary>
        public static IccsInfo GetIccsFileInfo(string filePath)
        {
            using (FileStream stream = System.IO.File.OpenRead(filePath))
            {
                using (ZipArchive archive = new ZipArchive(stream, ZipArchiveMode.Read))
                {
                    foreach (ZipArchiveEntry entry in archive.Entries)
                    {
                        if (StringUtil.StringEqual(entry.Name, IccsInfo.ICCS_ITEM_INFO_NAME, true))
                        {
                            using (Stream jsonStream = entry.Open())
                            {
                                return JsonUtil.GetObjectFormStream<IccsInfo>(jsonStream);
                            }
                        }
                    }
                }
            }
            return null;
        }

        public static List<CFile> GetCFiles(IccsInfo info)
        {
            List<CFile> list = new List<CFile>();
            // The result is an empty list, never null, when info, InfoFile or Fp is missing.
            if (info != null)
            {
                if (info.InfoFile != null && info.Fp != null)
                {
                    NameList ctList = info.ToFileList();
                    if (ctList != null && ctList.Count > 0)
                    {
                        foreach (string p in ctList.List)
                        {
                            CFile cFile = CFileUtil.GetFileFromInfo(info.InfoFile);
                            if (cFile != null)
                            {
                                cFile.FileName = p;
                                list.Add(cFile);
                            }
                        }
                    }
                }
            }
            return list;
        }
        #endregion
    }
}
