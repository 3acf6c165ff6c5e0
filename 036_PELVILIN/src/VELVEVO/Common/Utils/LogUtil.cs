/*
 * Static file logger whose settings live in static fields changed by the setters. The log folder
 * is resolved lazily on the first write and cached in m_logPath. Each message then appends one
 * timestamped line to a per-day file in that folder. FileUtil reports its own errors through this
 * class, and this class uses FileUtil to build paths and create the folder.
 */
using System;
using System.Text;
using System.IO;

namespace VELVEVO.Common.Utils
{
	public static class LogUtil
	{
		private const string LOG_FOLDER_NAME = "LogFiles";

		private static bool m_useLog = true;
		private static string m_logName = "DalraRel";

		/// <summary>
		/// Empty means "resolve on first use"; once set, later calls to SetUseTemp or SetFolderName
		/// no longer change the folder, and only SetLogFolder can replace it.
		/// </summary>
		private static string m_logPath = string.Empty;

		private static string m_folderName = LOG_FOLDER_NAME;

		private static bool m_useTemp = false;

		public static void SetUseLog(bool useLog)
		{
			m_useLog = useLog;
		}

		public static void SetLogFolder(string folder)
		{
			if (StringUtil.RealString(folder))
			{
				m_logPath = folder;
			}
		}
		public static void SetLogName(string logName)
		{
			if (StringUtil.RealString(logName))
			{
				m_logName = logName;
			}
		}
		public static void SetFolderName(string name)
		{
			if (StringUtil.RealString(name))
			{
				m_folderName = name;
			}
		}
		public static void SetUseTemp(bool useTemp)
		{
			m_useTemp = useTemp;
		}

		/// <summary>
		/// One file per day, for example "DalraRelLog_2020_01_31.txt" style names, in the log
		/// folder.
		/// </summary>
		public static string GetLogfile()
		{
			// The file name carries DateTime.Today, so writes roll over to a new file each day.
			string folder = GetLogFolder();
			string filePath = m_logName + "Log_" + GetDateString() + ".txt";
			return FileUtil.CombinePaths(folder, filePath);
		}
		public static void WriteLog(string logMsg)
		{
			WriteLogEx(FormatLogMsg(logMsg));
		}
		public static void WriteLog(string logMsg, string module)
		{
			WriteLog(logMsg + "(inside of " + module + ")");
		}
		public static void WriteLog(string logMsg, string module, string method)
		{
			WriteLog(logMsg, module + "." + method);
		}
		/// <summary>
		/// Writes the text without a timestamp; null is skipped.
		/// </summary>
		public static void WriteLogRaw(string logMsg)
		{
			if (logMsg != null)
			{
				WriteLogEx(logMsg);
			}
		}
		public static void LogError(Exception ex)
		{
			WriteLog("Error: " + ex.Message);
		}
		public static void LogError(Exception ex, string moduleName)
		{
			WriteLog("Error: " + ex.Message, moduleName);
		}
		public static void LogError(Exception ex, string moduleName, string methodName)
		{
			WriteLog("Error: " + ex.Message, moduleName + "." + methodName);
		}
		/// <summary>
		/// Writes a header plus one line per parameter as a single raw entry, or a notice line when
		/// the array is null or empty.
		/// </summary>
		public static void LogParameters(object[] parameters, string name = null)
		{
			StringBuilder stringBuilder = new StringBuilder();
			stringBuilder.AppendLine("Parameters for " + name);
			if (parameters != null && parameters.Length > 0)
			{
				for (int i = 0; i < parameters.Length; i++)
				{
					stringBuilder.AppendFormat("Parameters[{0}: {1}", i, parameters[i]);
					stringBuilder.AppendLine();
				}
			}
			else
			{
				stringBuilder.AppendLine("There is not any parameter");
			}
			WriteLogRaw(stringBuilder.ToString());
		}

		private static string GetLogFolder()
		{
			if (StringUtil.EmptyString(m_logPath))
			{
				if (m_useTemp)
				{
					// With m_useTemp set, the folder is m_folderName under the system temp folder;
					// otherwise it sits beside the assembly containing FileUtil.
					m_logPath = FileUtil.GetTempFolder(m_folderName);
				}
				else
				{
					m_logPath = FileUtil.GetAppPath();
					m_logPath = FileUtil.CombinePaths(m_logPath, m_folderName);
				}

				// m_logPath is already assigned here, so a failed creation is not retried on later
				// writes.
				if (!FileUtil.FolderExists(m_logPath))
				{
					FileUtil.CreateFolder(m_logPath);
				}
			}

			return m_logPath;
		}
		private static string GetDateString()
		{
			return DateTime.Today.ToString("yyyy_MM_dd");
		}
		private static string GetDetailTime()
		{
			return DateTime.Now.ToString("MM/dd/yyyy HH:mm:ss.fff");
		}
		private static string FormatLogMsg(string msg)
		{
			return string.Format("[Date Time: {0}] [Message: {1}]", GetDetailTime(), msg);
		}

		/// <summary>
		/// When logging is off, nothing happens, not even folder resolution; otherwise
		/// FileMode.Append creates the file if needed, and exceptions reach the caller.
		/// </summary>
		private static void WriteLogEx(string logMsg)
		{
			if (m_useLog)
			{
				using (FileStream fs = File.Open(GetLogfile(), FileMode.Append, FileAccess.Write))
				{
					using (TextWriter tw = new StreamWriter(fs))
					{
						tw.WriteLine(logMsg);
					}
				}
			}
		}
	}
}
