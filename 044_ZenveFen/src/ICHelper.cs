using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using System.Reflection;
using Microsoft.Win32;
using ZenveFen.Objects;

namespace ZenveFen
{
    // Represents the type of request being made
    internal enum RequestType { Project = 0, Projects, File, Files, Folder, Folders, Download };

    // Class that provides access to the GrabCAD URL
    internal class ICHelper
    {
        // Method used to run the process
        internal static void RunProgram(string file)
        {
            // Each step runs only if the previous one produced a result, and each failure point
            // shows its own resource message.
            try
            {
                // Get the information required to download
                OpenFileInfo ofi = OpenFileInfo.CreateFromUri(file);
                if (ofi != null)
                {
                    // Get the file information
                    Objects.FileInfo fi = GrabCADUtil.GetFileInfo(ofi);
                    if (fi != null)
                    {
                        // Prepare to download the file
                        string path = GrabCADUtil.DownloadFile(fi, ofi.AccessToken, GetWorkingFolder());
                        // An empty path means the download step reported failure; a non-empty path
                        // is still checked on disk before launching.
                        if (path != string.Empty)
                        {
                            // Check for the file existence
                            if (File.Exists(path) == true)
                            {
                                // Start a new instance of DALRAREL
                                StartDalraRel(path);
                            }
                            else
                            {
                                string msg = string.Format(Properties.Resources.IDS_MSG_ERROR_FILE_NOT_FOUND, path);
                                ShowMessage(msg);
                            }
                        }
                        else
                        {
                            ShowMessage(Properties.Resources.IDS_MSG_ERROR_DOWNLOAD_FAILURE);
                        }
                    }
                    else
                    {
                        ShowMessage(Properties.Resources.IDS_MSG_ERROR_FILE_INFO_FAILURE);
                    }
                }
                else
                {
                    ShowMessage(Properties.Resources.IDS_MSG_ERROR_QUERY_STRING_FAILURE);
                }
            }
            catch (Exception ex)
            {
                // Any exception along the chain ends here: it is written to the log file and also
                // shown to the user.
                LogErrorMessage("Error in RunProgram, message = " + ex.Message);

                string msg = string.Format(Properties.Resources.IDS_MSG_ERROR_UNKNOWN, ex.Message);
                ShowMessage(msg);
            }
        }

        // Method prompts the user for the input value and runs the progrram
        internal static void RunTest()
        {
            TestForm dlg = new TestForm();
            dlg.ShowDialog();
        }

        // Method used to start DALRAREL and open a file
        internal static void StartDalraRel(string file)
        {
            string path = GetDALRARELApp();
            if (path != string.Empty)
            {
                // The path is quoted so a download folder containing spaces stays one argument
                // after "/si".
                string arg = "/si " + AddQuotesToString(file);
                System.Diagnostics.Process.Start(path, arg);
            }
            else
            {
                // Reaching here means neither the local executable nor the registry entry gave a
                // path.
                LogErrorMessage("Error in StartDalraRel, message = " + Properties.Resources.IDS_MSG_ERROR_DALRAREL_NOT_FOUND);
                ShowMessage(Properties.Resources.IDS_MSG_ERROR_DALRAREL_NOT_FOUND);
            }
        }

        // Method used to parse the raw URL from the data portion
        internal static NameValuePairList ParseGrabCADURL(string url)
        {
            NameValuePairList list = new NameValuePairList();
            // Without a "?" there are no pairs and an empty list is returned rather than null.
            int index = url.IndexOf("?");
            if (index > -1)
            {
                // Trim off the front part of the URL and cover the data to the raw 
                // name-value pairs
                url = url.Substring(index + 1);

                // Split the url string into the list of NameValuePair elements
                string[] pairs = url.Split(new char[] { '&' });
                foreach (string item in pairs)
                {
                    // Every piece after a split on "&" is handed over as is, including empty ones
                    // from "&&" or a trailing "&".
                    list.AddRaw(item);
                }
            }
            return list;
        }

        // Utility method used for testing
        internal static void WriteTextToFile(string fileName, string text)
        {
            using (FileStream fs = File.Create(fileName))
            {
                TextWriter writer = new StreamWriter(fs);

                if (writer != null)
                {
                    writer.WriteLine(text);

                    writer.Close();
                    fs.Close();
                }
            }
        }

        // Utility method used for testing
        internal static void WriteTextToFile(string fileName, NameValuePairList list)
        {
            using (FileStream fs = File.Create(fileName))
            {
                TextWriter writer = new StreamWriter(fs);

                if (writer != null)
                {
                    foreach (NameValuePair item in list.List)
                    {
                        writer.WriteLine("Item: " + item.OutputText());
                    }

                    writer.Close();
                    fs.Close();
                }
            }
        }

        // Show the message in the dialog
        internal static void ShowMessage(string msg)
        {
            string title = Properties.Resources.IDS_MESSAGE_TITLE;
            MessageBox.Show(msg, title);
        }

        // Log error messages to disk
        internal static void LogErrorMessage(string message)
        {
            try
            {
                string path = string.Empty;
                path = GetWorkingFolder();
                string fileName = path + @"\ZenveFen.log";

                // FileMode.Append creates the log on first use and otherwise adds to the end, so
                // earlier entries are kept.
                FileStream fs = File.Open(fileName, FileMode.Append, FileAccess.Write);

                TextWriter writer = new StreamWriter(fs);
                writer.WriteLine(FormatLogMsg(message));

                writer.Close();
                fs.Close();
            }
            catch (Exception ex)
            {
                // Failures while logging are shown rather than logged again, which would recurse
                // into this method.
                string msg = string.Format(Properties.Resources.IDS_MSG_ERROR_FILE_INFO_FAILURE, ex.Message);
                ShowMessage(msg);
            }
        }

        // Method used to query the "My Documents" folder under Windows
        internal static string GetWorkingFolder()
        {
            // The working folder is created on demand, so logging and downloads can rely on it
            // existing.
            string path = Environment.GetFolderPath(Environment.SpecialFolder.Personal);

            // Add target folder and make sure it exist
            path = Path.Combine(path, "OpenWithDalraRel");

            // Make sure the target storage folder exists
            if (Directory.Exists(path) == false)
            {
                Directory.CreateDirectory(path);
            }
            return path;
        }

        // Method used to invoke the app folder
        internal static string GetAppFolder()
        {
            string path = Assembly.GetExecutingAssembly().CodeBase;
            UriBuilder builder = new UriBuilder(path);
            // CodeBase is a file URI with escaped characters such as %20; unescaping the builder's
            // path gives a usable local path.
            path = Uri.UnescapeDataString(builder.Path);
            path = Path.GetDirectoryName(path);

            // Cleanup
            if (path.EndsWith(@"\") == true)
            {
                path = path.Substring(0, path.Length - 1);
            }
            return path;
        }

        // Method used to write binary data to disk
        internal static bool WriteBinaryFile(string fileName, byte[] contents)
        {
            // FileMode.Create overwrites an existing file of the same name, so a repeated download
            // replaces the earlier copy.
            FileStream fs = File.Open(fileName, FileMode.Create, FileAccess.Write);
            if (fs != null)
            {
                BinaryWriter writter = new BinaryWriter(fs);
                if (writter != null)
                {
                    writter.Write(contents);
                    writter.Close();
                    fs.Close();
                    return true;
                }
                else
                {
                    fs.Close();
                }
            }
            return false;
        }

        #region Implementation
        // Method used to get the full path to DALRAREL
        static string GetDALRARELApp()
        {
            // A copy next to this assembly wins over the registered server, so a side-by-side
            // install is used even when another version is registered.
            string path = GetAppFolder() + @"\IRONCAD.exe";
            if (File.Exists(path) == true)
            {
                return path;
            }

            // Try to get the path from the registry
            RegistryKey key = Registry.ClassesRoot.OpenSubKey(@"CLSID\{0002C522-0000-0000-C000-000000000046}\LocalServer32");
            if (key != null)
            {
                // Query for the string value
                path = key.GetValue("", string.Empty).ToString();
                if (path.Length > 0)
                {
                    // Cut off the extra arguments
                    int index = path.IndexOf(@" /");
                    if (index > -1)
                    {
                        path = path.Substring(0, index);
                    }
                    return path;
                }
            }
            return string.Empty;
        }

        // Method adds quotes to the input string
        static string AddQuotesToString(string input)
        {
            // No escaping is done, so an input that already contains a quote character ends up
            // with unbalanced quotes.
            return @"""" + input + @"""";
        }

        // Method formats the log message
        static string FormatLogMsg(string msg)
        {
            string str;
            DateTime dt = DateTime.Now;
            // Date and time use the current culture's short formats, so the log text differs
            // between locales.
            str = @"[Date: " + dt.ToShortDateString() + "]";
            str = str + @"[Time: " + dt.ToShortTimeString() + "]";
            str = str + @"[Message: " + msg + "]";
            return str;
        }
        #endregion // Implementation
    }
}
