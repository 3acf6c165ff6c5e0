/*
 * Keeps the client's name/value options in ICServerInfo.Options, created on first access and
 * filled from the options file on first use. Every getter and UpdateOption calls CheckOptions
 * first, so the first read triggers LoadOptions. Each update rewrites the whole file. Reads look
 * in the application-data folder first and then the application folder, but saves always go to the
 * application-data folder.
 */
using PELVILIN.Client.Common.Objects;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System.Collections.Generic;

namespace PELVILIN.Client.Common.Utils
{
    public static class OptionUtil
    {
        public static ICOptions Options
        {
            get
            {
                if (ICServerInfo.Options == null)
                {
                    ICServerInfo.Options = new ICOptions();
                }
                return ICServerInfo.Options;
            }
        }

        /// <summary>
        /// Reloads only while the list is empty. The return value says whether any options exist,
        /// even after a failed load.
        /// </summary>
        public static bool CheckOptions()
        {
            if (Options.OptionList.Count == 0)
            {
                LoadOptions();
            }
            return Options.OptionList.Count > 0;
        }

        public static bool LoadOptions()
        {
            string optionPath = GetOptionPath();
            if (StringUtil.RealString(optionPath) && ReadFromFile(optionPath))
            {
                // A loaded file without "Use Vault Direct" receives it as "No". The list is sorted
                // and saved at once, so the key is written back to the file.
                if (Options.GetOptionObject("Use Vault Direct") == null)
                {
                    UpdateOption("Use Vault Direct", "No", true);
                }
                return true;
            }
            return false;
        }

        public static bool SaveOptions()
        {
            List<string> list = Options.OutputToEquationList();
            return FileUtil.WriteTextFileByLines(GetOptionPath(true), list);
        }

        public static string GetOptionByName(string name)
        {
            CheckOptions();
            return Options.GetOption(name);
        }

        /// <summary>
        /// The whole option list is written to disk on every call, so the return value reports
        /// whether that save succeeded.
        /// </summary>
        public static bool UpdateOption(string name, string val, bool bSort = false)
        {
            CheckOptions();
            Options.OptionList.Add(name, val);
            if (bSort)
            {
                Options.OptionList.Sort();
            }
            return SaveOptions();
        }

        /// <summary>
        /// Returns null when the option is blank or the folder cannot be created. A returned path
        /// has already been passed to CreateFolder.
        /// </summary>
        public static string GetWorkingFolder()
        {
            string path = GetOptionByName("Working Folder");
            if (StringUtil.RealString(path) && FileUtil.CreateFolder(path))
            {
                return path;
            }
            return null;
        }

        public static bool SetWorkingFolder(string folder)
        {
            return UpdateOption("Working Folder", folder, false);
        }

        public static long GetLastOpenFolderId()
        {
            return ConvertUtil.ToLong(GetOptionByName("*LastOpenFolderId"));
        }

        public static bool SaveLastOpenFolderId(long folderId)
        {
            return UpdateOption("*LastOpenFolderId", folderId.ToString(), false);
        }

        public static bool GetVaultDirectOption()
        {
            return ConvertUtil.ToBoolean(GetOptionByName("Use Vault Direct"));
        }

        /// <summary>
        /// For saving, the folder is created and the application-data path is returned even if no
        /// file exists yet. For reading, an application-folder copy is used only when the
        /// application-data file is absent, and an empty string means neither exists.
        /// </summary>
        private static string GetOptionPath(bool forSave = false)
        {
            string appDataFolder = FileUtil.GetAppDataFolder(ICServerInfo.APPDATA_FOLDER_NAME);
            if (forSave)
            {
                FileUtil.CreateFolder(appDataFolder);
            }
            string path = FileUtil.CombinePaths(appDataFolder, "SynergyOptions.dat");
            if (FileUtil.FileExists(path) | forSave)
            {
                return path;
            }
            appDataFolder = FileUtil.GetAppPath();
            path = FileUtil.CombinePaths(appDataFolder, "SynergyOptions.dat");
            if (FileUtil.FileExists(path))
            {
                return path;
            }
            return string.Empty;
        }

        private static bool ReadFromFile(string filePath)
        {
            bool result = false;
            if (FileUtil.FileExists(filePath))
            {
                List<string> list = FileUtil.ReadTextFileByLine(filePath);
                // The list is cleared before parsing, so an empty or unreadable file leaves no
                // options and returns false. True means Options.Add accepted at least one line.
                Options.OptionList.Clear();
                if (list != null && list.Count > 0)
                {
                    foreach (string content in list)
                    {
                        if (Options.Add(content))
                        {
                            result = true;
                        }
                    }
                }
            }

            return result;
        }
    }
}
