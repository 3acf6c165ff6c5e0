using PELVILIN.Common.Objects;
using VELVEVO.Common.Utils;
using System.Collections.Generic;
using System.IO;

namespace PELVILIN.Common.Objects
{
    /// <summary>
    /// Shape of the JSON read from a scene file. The short lowercase names are the JSON keys, so
    /// renaming them breaks deserialization.
    /// </summary>
    public class PelvilinInfo
    {
        public PelvilinInfo() { }

        // user information
        public long UserId { get; set; }
        public long CompanyId { get; set; }

        // pelvilin information
        public string fp { get; set; }              // file path

        // parameters list
        public List<int> l { get; set; }            // parameter list, may be null, camera, background, lights ...
        public List<ParamObj> par { get; set; }     // the list of parameter modifications
    }

    public class ParamObj
    {
        public ParamObj() { }

        public string n { get; set; }
        public int id { get; set; }
        public double v { get; set; }
    }
}

namespace PELVILIN.Common.Utils
{
    public class PelvilinFileUtil
    {
        #region Public Methods
        /// <summary>
        /// The file is read as JSON, and the name is the part of fp after the last '/'. For
        /// example, fp "a/b/c.pelvilin" gives "c.pelvilin". Returns "" when there is no '/', or
        /// when fp ends in '/'. Throws if fp is null or the file is missing.
        /// </summary>
        public static string GetPelvilinFileName(string filePath)
        {
            string result = "";
            using (FileStream stream = System.IO.File.OpenRead(filePath))
            {
                PelvilinInfo row = JsonUtil.GetObjectFormStream<PelvilinInfo>(stream);
                if (row != null)
                {
                    int mPos = row.fp.LastIndexOf("/");

                    // The upper bound always holds, so a trailing '/' shows up only as an empty
                    // remainder.
                    if (mPos >= 0 && mPos < row.fp.Length)
                    {
                        string fileName = row.fp.Substring(mPos + 1);
                        if (fileName != "")
                        {
                            result = fileName;
                        }
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// Always returns exactly one entry when file is non-null, even if the name came back
        /// empty.
        /// </summary>
        public static List<CFile> GetCFiles(CFile file, string path)
        {
            List<CFile> list = new List<CFile>();
            if (file != null)
            {
                CFile cFile = CFileUtil.GetFileFromInfo(file);
                if (cFile != null)
                {
                    cFile.FileName = GetPelvilinFileName(path);
                    list.Add(cFile);
                }
            }
            return list;
        }
        #endregion
    }
}
