/*
 * Wraps environment, file and folder checks and tells whether any of a fixed set of executables is
 * running. IsApplicationRunning expands an application type name into executable names through
 * GetApplicationList and checks each one by process name, stopping at the first match.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Reflection;

namespace Uninstall.Utilities
{
	public static class SystemUtils
	{
		/// <summary>
		/// Executable names returned for APP_TYPE_DALRAREL; their extension is stripped before
		/// processes are searched.
		/// </summary>
		public const string APP_TYPE_DALRAREL = "DALRAREL";
		public const string APP_TYPE_DALRAREL_EXE_IC = "DALRAREL.exe";
		public const string APP_TYPE_DALRAREL_EXE_ID = "ICDraft.exe";
		public const string APP_TYPE_DALRAREL_EXE_IG = "ICCompose.exe";
		public const string APP_TYPE_DALRAREL_EXE_IV = "MELNODOR.exe";

		#region process, systems
		public static bool Is64BitProcess()
		{
			return Environment.Is64BitProcess;
		}

		public static bool Is64BitSystem()
		{
			return Environment.Is64BitOperatingSystem;
		}

		public static bool FileExists(string filePath)
		{
			return File.Exists(filePath);
		}

		public static bool FolderExists(string folderPath)
		{
			return Directory.Exists(folderPath);
		}

		public static string GetAppPath()
		{
			// Folder holding the executing assembly file.
			return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
		}
		#endregion

		public static void OpenWebURL(string url)
		{
			Process.Start(url);
		}

		/// <summary>
		/// Only "DALRAREL", in any case, maps to executables; any other name gives an empty list
		/// and false.
		/// </summary>
		public static bool IsApplicationRunning(string appName)
		{
			List<string> list = GetApplicationList(appName);
			if ((list != null) && (list.Count > 0))
			{
				foreach (string name in list)
				{
					if (IsApplicationRunningEX(name))
					{
						return true;
					}
				}
			}

			return false;
		}

		private static bool IsApplicationRunningEX(string appName)
		{
			// GetProcessesByName expects a name without extension, so "X.exe" is searched as "X";
			// any matching process counts.
			return 0 < Process.GetProcessesByName(Path.GetFileNameWithoutExtension(appName)).Length;
		}

		private static List<string> GetApplicationList(string appName)
		{
			List<string> list = new List<string>();
			if (StringUtils.StringEqual(appName, APP_TYPE_DALRAREL))
			{
				list.Add(APP_TYPE_DALRAREL_EXE_IC);
				list.Add(APP_TYPE_DALRAREL_EXE_IV);
				list.Add(APP_TYPE_DALRAREL_EXE_ID);
				list.Add(APP_TYPE_DALRAREL_EXE_IG);
			}

			return list;
		}
	}
}
