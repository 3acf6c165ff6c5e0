/*
 * Maps numeric folder and file ids to nested storage paths and converts between file extensions
 * and FileType values. The three path builders share one scheme: the id is formatted to a fixed
 * width and broken into sections that become path levels. A base path may be placed in front, and
 * the parts are joined either by FileUtil.CombinePaths or with "/" for the AWS form. The extension
 * maps are not exact inverses, because two extensions map to Viewable and Unknown has no
 * extension.
 */
using PELVILIN.Core.Objects;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;

namespace PELVILIN.Core.Utils
{
    public static class PELVILINCommonUtil
    {
        /// <summary>
        /// Default extension appended by GetFilePath and GetAWSFilePath.
        /// </summary>
        public const string     PELVILIN_FILE_EXT           = ".dat";

        /// <summary>
        /// The width divided by the section size gives the number of path levels: 20 / 4 = 5
        /// sections when the formatted id fills the full width.
        /// </summary>
        public const int        PELVILIN_PATH_TOTAL_SIZE    = 20;
        public const int        PELVILIN_PATH_SECTION_SIZE  = 4;

        public const string     AWS_PATH_SEPARATOR      = "/";

        #region Static Methods

        public static string GetFolderPath(string basePath, long folderId)
        {
          

            // Folder paths get no extension, unlike the two file paths below.
            NameList pathParts = NameList.BreakupString(FormatUtil.FormatNumber(folderId, PELVILIN_PATH_TOTAL_SIZE), PELVILIN_PATH_SECTION_SIZE, false);
            // A base path that StringUtil.RealString rejects is skipped, which leaves the id
            // sections alone as the result.
            if (StringUtil.RealString(basePath))
            {
                pathParts.Insert(0, basePath);
            }
            return FileUtil.CombinePaths(pathParts);
        }

        public static string GetFilePath(string basePath, long fileId, string ext = PELVILIN_FILE_EXT)
        {


            NameList pathParts = NameList.BreakupString(FormatUtil.FormatNumber(fileId, PELVILIN_PATH_TOTAL_SIZE), PELVILIN_PATH_SECTION_SIZE, false);
            if (StringUtil.RealString(basePath))
            {
                pathParts.Insert(0, basePath);
            }
            return FileUtil.CombinePaths(pathParts) + ext;
        }
        public static string GetAWSFilePath(string basePath, long fileId, string ext = PELVILIN_FILE_EXT)
        {


            NameList pathParts = NameList.BreakupString(FormatUtil.FormatNumber(fileId, PELVILIN_PATH_TOTAL_SIZE), PELVILIN_PATH_SECTION_SIZE, false);
            if (StringUtil.RealString(basePath))
            {
                pathParts.Insert(0, basePath);
            }
            // Sets "/" as the separator and joins the parts with OutputToText, instead of going
            // through FileUtil.CombinePaths.
            pathParts.Separator = PELVILINCommonUtil.AWS_PATH_SEPARATOR;
            return pathParts.OutputToText(false) + ext;
        }
        /// <summary>
        /// The extension is lowered before matching, so ".ICD" and ".icd" both give Drawing. Any
        /// extension without a case gives Unknown.
        /// </summary>
        public static FileType GetFileTypeByFileName(string fileName)
        {
            // Convert Extension to Lower Case
            switch (FileUtil.GetFileExtension(fileName, false).ToLower())
            {
                case ".ics":
                    return FileType.Scene;
                case ".icd":
                    return FileType.Drawing;
                case ".icc":
                    return FileType.Catalog;
                case ".iccs":
                    return FileType.Configurator;
                case ".icwc":
                    return FileType.WebCatalog;
                // Both extensions map to Viewable, but GetFileExtensionByType returns only ".3js",
                // so a ".zip" name maps back to ".3js".
                case ".3js":
                case ".zip":
                    return FileType.Viewable;


                case ".ic3d":
                    return FileType.Compose;
                case ".exb":
                    return FileType.Draft;
                case ".dwg":
                    return FileType.DWG;
                case ".dxf":
                    return FileType.DXF;

                default:
                    return FileType.Unknown;
            }
        }

        /// <summary>
        /// A type with no case here, such as Unknown, returns string.Empty.
        /// </summary>
        public static string GetFileExtensionByType(FileType type)
        {
            switch (type)
            {
                case FileType.Scene:
                    return ".ics";
                case FileType.Drawing:
                    return ".icd";
                case FileType.Catalog:
                    return ".icc";
                case FileType.Configurator:
                    return ".iccs";
                case FileType.WebCatalog:
                    return ".icwc";
                case FileType.Viewable:
                    return ".3js";
                case FileType.Compose:
                    return ".ic3d";
                case FileType.Draft:
                    return ".exb";

                case FileType.DWG:
                    return ".dwg";
                case FileType.DXF:
                    return ".dxf";
            }
            return string.Empty;
        }
        #endregion
    }
}
