using System;
using System.Collections;
using System.IO;
using System.Text;
using System.Windows.Forms;
using Microsoft.Win32;
namespace IPROShapeUtils
{
	/// <summary>
	/// The IronPROXT folders and default custom titles, read as 014's and 040's Utils and DataUtils
	/// modules read them (their Friend VB modules cannot be shared with this C# part).
	/// </summary>
	internal static class Utils
	{
		private const string IRONPROXT_KEY = @"Software\Prirevo\IronPROXT";

		/// <summary>HKCU\Software\Prirevo\IronPROXT, ApplDir; C:\IronPROXT\ when missing.</summary>
		public static string GetAppFolder()
		{
			string strAppFolder = ReadSetting("ApplDir");
			return strAppFolder == "" ? @"C:\IronPROXT\" : strAppFolder;
		}

		/// <summary>PrefsDir (%APPDATA% expanded); C:\IronPROXT\Prefs when missing.</summary>
		public static string GetPrefsFolder()
		{
			string strPrefs = ReadSetting("PrefsDir").Replace("%APPDATA%", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData));
			return strPrefs == "" ? @"C:\IronPROXT\Prefs" : strPrefs;
		}

		public static ArrayList getDefaultCustomNames() => ReadTitles("DefaultTitles.dat");
		public static ArrayList getDefaultCustomPartNames() => ReadTitles("DefaultTitlesP.dat");
		public static ArrayList getDefaultCustomAssemblyNames() => ReadTitles("DefaultTitlesA.dat");

		private static string ReadSetting(string strName)
		{
			using (RegistryKey regKey = Registry.CurrentUser.OpenSubKey(IRONPROXT_KEY))
				return (regKey?.GetValue(strName) as string) ?? "";
		}

		/// <summary>
		/// One title per line of Prefs\Customs\strFile: "#" lines are comments, only the text
		/// before the first tab counts, trimmed. A missing file gives an empty list.
		/// </summary>
		private static ArrayList ReadTitles(string strFile)
		{
			string strTitleFile = GetPrefsFolder() + @"\Customs\" + strFile;
			ArrayList arr = new ArrayList();
			if (File.Exists(strTitleFile)) {
				try
				{
					foreach (string strLine in File.ReadAllLines(strTitleFile, Encoding.Default))
						if (!strLine.StartsWith("#"))
							arr.Add(strLine.Split('\t')[0].Trim());
				}
				catch (Exception ex)
				{
					MessageBox.Show(ex.ToString(), "IPROShapeUtils - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
			return arr;
		}
	}
}
