/*
 * Static helpers over System.IO for paths, folders, text and binary reads and writes, copying,
 * moving and renaming, attributes, extension tests and size formatting. Most operations catch
 * exceptions, report them through LogUtil and return false, null or an empty value instead of
 * throwing, so callers must check the return value. Path building goes through CombinePaths and
 * the private separator trimmers. Copy and move first call CreateFolder on the destination folder.
 * The class keeps no mutable state: its fields are constants or a static readonly array.
 */
using System;
using System.Collections.Generic;
using System.IO;

using VELVEVO.Common.Objects;

namespace VELVEVO.Common.Utils
{
	/// <summary>
	/// A wrapper for the file IO classes.
	/// </summary>
	public static class FileUtil
	{
		#region Token Constants

		/// <summary>
		/// MIME type strings kept here for callers; no method in this class reads them.
		/// </summary>
		public const string CONTENT_TYPE_DEFAULT = "application/unknown";
		public const string CONTENT_TYPE_HTML = "text/html";
		public const string CONTENT_TYPE_JSON = "application/json";
		public const string CONTENT_TYPE_OCTET = "application/octet-stream";

		public const string REQUEST_CONTENT_TYPE_FORM = "application/x-www-form-urlencoded";
		public const string CONTENT_TYPE_MULTIPART_FORM = "multipart/form-data";
		#endregion Token Constants

		#region File extensions

		public const string FILE_SEPARATOR = ".";
		public const string FILE_EXTENSION_CSV = ".csv";
		public const string FILE_EXTENSION_TXT = ".txt";

		/// <summary>
		/// Characters that NormalizeFileName replaces; the NO_FOLDER variant also covers the double
		/// quote and the backslash, and both include the dot, so an extension's dot is replaced
		/// too.
		/// </summary>
		public const string FILE_NAME_FORBIDDEN_LETTERS = "&;*,# ()[]?!./";
		public const string FILE_NAME_FORBIDDEN_LETTERS_NO_FOLDER = "\"&;*,# ()[]?!./\\";


		public const string FILE_EXTENSION_HTML = ".html";
		public const string FILE_EXTENSION_HTM = ".htm";

		public const string FILE_EXTENSION_PDF = ".pdf";
		public const string FILE_EXTENSION_XML = ".xml";
		public const string FILE_EXTENSION_XPS = ".xps";

		public const string FILE_EXTENSION_EXCEL_2007 = ".xlsx";
		public const string FILE_EXTENSION_EXCEL_2003 = ".xls";

		public const string FILE_EXTENSION_WORD_2007 = ".docx";
		public const string FILE_EXTENSION_WORD_2003 = ".doc";
		public const string FILE_EXTENSION_BMP = ".bmp";

		public const string FILE_EXTENSION_ZIP = ".zip";
		public const string FILE_EXTENSION_RAR = ".rar";
		public const string FILE_EXTENSION_7Z = ".7z";
		public const string FILE_EXTENSION_BZ2 = ".bz2";
		public const string FILE_EXTENSION_GZ = ".gz";
		public const string FILE_EXTENSION_TAR = ".tar";
		public const string FILE_EXTENSION_XZ = ".xz";

		public const string FILE_EXTENSION_ICS = ".ics";
		public const string FILE_EXTENSION_ICD = ".icd";
		public const string FILE_EXTENSION_ICC = ".icc";
		public const string FILE_EXTENSION_IC3D = ".ic3d";

		public const string FILE_EXTENSION_ICCS = ".iccs";
		public const string FILE_EXTENSION_ICWC = ".icwc";

		public const string FILE_EXTENSION_3JS = ".3js";

		public const string FILE_EXTENSION_EXB = ".exb";
		public const string FILE_EXTENSION_DWG = ".dwg";
		public const string FILE_EXTENSION_DXF = ".dxf";

		#endregion File extensions
		public const char FILE_SEPARATOR_CHAR = '.';
		/// <summary>
		/// Both platform separators; on systems where they are the same character, the array holds
		/// that character twice.
		/// </summary>
		public static readonly char[] DirectorySeparators = new char[] { System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar };
		
		#region folder / path

		public static bool FolderExists(string folderPath)
		{
			return Directory.Exists(folderPath);
		}

		public static string GetFolderPath(string path)
		{
			return System.IO.Path.GetDirectoryName(path);
		}

		public static string GetParentFolderPath(string path)
		{
			return RemoveLastFolder(path);
		}

		/// <summary>
		/// Drops the first path segment only when the path starts with a separator, e.g.
		/// "/root/a/b" becomes "a/b", then converts alternate separators to the primary one if
		/// fixSeparator is set.
		/// </summary>
		public static string RemoveRootFolder(string path, bool fixSeparator = true)
		{
			if(path.IndexOfAny( DirectorySeparators ) == 0)
			{
				path = path.Substring(1);
				int index = path.IndexOfAny( DirectorySeparators );
				// With no second separator, as in "/root", only the leading separator is removed
				// and "root" is returned.
				if (index > -1)
				{
					path = path.Substring(index+1);
				}
			}

			if(fixSeparator)
			{
				path = path.Replace(System.IO.Path.AltDirectorySeparatorChar, System.IO.Path.DirectorySeparatorChar);
			}
			return path;

		}

		public static string GetLastFolderName(string path)
		{
			RemoveEndFolderSeparator(ref path);
			// Only the primary separator is searched, so a path that uses just the alternate
			// separator comes back whole.
			int index = path.LastIndexOf(System.IO.Path.DirectorySeparatorChar);
			if (index < 0)
			{
				return path;
			}
			return path.Substring(index + 1);
		}

		/// <summary>
		/// Returns true both when the folder already exists and when it was created; any failure,
		/// including a null path, is logged and gives false.
		/// </summary>
		public static bool CreateFolder(string folderPath)
		{
			try
			{
				if (!FolderExists(folderPath))
				{
					Directory.CreateDirectory(folderPath);
				}
				return true;
			}
			catch (Exception ex)
			{
				LogUtil.LogError(ex, "FiltUtil.CreateFolder");
			}
			return false;
		}

		public static bool CreateFileFolder(string filePath)
		{
			return CreateFolder(GetFolderPath(filePath));
		}

		/// <summary>
		/// Deletes recursively, with all contents, and returns true when the folder was already
		/// absent.
		/// </summary>
		public static bool DeleteFolder(string folderPath)
		{
			try
			{
				if (FolderExists(folderPath))
				{
					Directory.Delete(folderPath, true);
				}
				return true;
			}
			catch (Exception ex)
			{
				LogUtil.LogError(ex, "FiltUtils.DeleteFolder");
			}
			return false;
		}

		/// <summary>
		/// Moves the folder to a sibling named newName in the same parent; returns false without
		/// acting when the folder is missing, newName is rejected by StringUtil.RealString, or the
		/// names compare equal.
		/// </summary>
		public static bool RenameFolder(string fullPath, string newName)
		{
			try
			{
				if (FolderExists(fullPath) && StringUtil.RealString(newName))
				{
					string name = GetLastFolderName(fullPath);
					if (!StringUtil.StringEqual(name, newName, true))
					{
						string parentFolder = GetParentFolderPath(fullPath);
						if (FolderExists(parentFolder) && !StringUtil.StringEqual(name, parentFolder, true))
						{
							string dest = CombinePaths(parentFolder, newName);
							// The existence check is repeated just before the move; if the folder
							// vanished in between, the method returns false.
							if (FolderExists(fullPath))
							{
								Directory.Move(fullPath, dest);
								return true;
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				LogUtil.LogError(ex, "FiltUtils.RenameFolder");
			}
			return false;
		}

		#endregion folder / path

		#region special folders

		/// <summary>
		/// Folder of the assembly that contains this class, not necessarily the process's entry
		/// assembly.
		/// </summary>
		public static string GetAppPath()
		{
			return System.IO.Path.GetDirectoryName(
				System.Reflection.Assembly.GetExecutingAssembly().Location);
		}

		/// <summary>
		/// This and the next two helpers append subFolder through CombinePaths only when it is
		/// non-empty; none of them create the folder.
		/// </summary>
		public static string GetAppDataFolder(string subFolder = null)
		{
			string folder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
			if (!string.IsNullOrEmpty(subFolder))
			{
				folder = CombinePaths(folder, subFolder);
			}

			return folder;
		}
		public static string GetTempFolder(string subFolder = null)
		{
			string folder = System.IO.Path.GetTempPath();
			if (!string.IsNullOrEmpty(subFolder))
			{
				folder = CombinePaths(folder, subFolder);
			}

			return folder;
		}

		public static string GetProgramFilesFolder(string subFolder = null)
		{
			string folder = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles);
			if (!string.IsNullOrEmpty(subFolder))
			{
				folder = CombinePaths(folder, subFolder);
			}
			return folder;
		}

		public static string GetCommonProgramFilesFolder(string subFolder = null)
		{
			string folder = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles);
			if (!string.IsNullOrEmpty(subFolder))
			{
				folder = CombinePaths(folder, subFolder);
			}
			return folder;
		}

		#endregion special folders

		#region Read / write text/binary files

		/// <summary>
		/// Returns an empty string both for a missing file and for a read failure, so an empty
		/// result does not tell these apart.
		/// </summary>
		public static string ReadTextFile(string fileName)
		{
			string content = string.Empty;
			if (File.Exists(fileName))
			{
				try
				{
					using (TextReader tr = File.OpenText(fileName))
					{
						content = tr.ReadToEnd();
					}
				}
				catch (Exception ex)
				{
					LogUtil.WriteLog("Failed to read file " + fileName + ", eror = " + ex.Message, "FiltUtil.ReadTextFileContent");
				}
			}
			return content;
		}

		public static List<string> ReadTextFileByLine(string fileName)
		{
			List<string> lines = new List<string>();
			if(File.Exists(fileName))
			{
				try
				{
					using(TextReader tr = File.OpenText(fileName))
					{
						string line;
						while((line = tr.ReadLine()) != null)
						{
							lines.Add(line);
						}
					}
				}
				catch (Exception ex)
				{
					LogUtil.WriteLog("Failed to read file " + fileName + ", eror = " + ex.Message, "FiltUtil.ReadTextFileByLine");
				}
			}
			return lines;
		}

		/// <summary>
		/// Returns null for a missing file or a failure, unlike ReadTextFile, which returns an
		/// empty string.
		/// </summary>
		public static byte[] ReadBinaryFile(string fileName)
		{
			try
			{
				if (File.Exists(fileName))
				{
					// FileShare.ReadWrite lets the read succeed while another process holds the
					// file open for writing.
					using (FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
					{
						using (BinaryReader binReader = new BinaryReader(fs))
						{
							int byteLength = (int)fs.Length;
							return binReader.ReadBytes(byteLength);
						}
					}
				}
			}
			catch (Exception ex)
			{
				LogUtil.WriteLog(string.Format("Failed to open file {0}. Error: {1}", fileName, ex.Message), "FileUtil.ReadBinaryFile");
			}
			return null;
		}

		/// <summary>
		/// Creates or overwrites the file; the folder must already exist, or the exception is
		/// logged and false returned.
		/// </summary>
		public static bool WriteTextFile(string filePath, string fileContent)
		{
			try
			{
				File.WriteAllText(filePath, fileContent);
				return true;
			}
			catch (Exception ex)
			{
				LogUtil.WriteLog(string.Format("Failed to write to file {0}, Error: {1}", filePath, ex.Message), "FileUtil.WriteTextFile");
			}
			return false;
		}

		public static bool WriteTextFileByLines(string filePath, List<string> lines)
		{
			// A null or empty list returns false without creating or truncating the file.
			if (lines != null && lines.Count > 0)
			{
				// File.Open sits outside the try, so an exception while opening is not caught here
				// and reaches the caller.
				using (FileStream fs = File.Open(filePath, FileMode.Create, FileAccess.Write))
				{
					try
					{
						if (fs != null)
						{
							using (TextWriter tw = new StreamWriter(fs))
							{
								if (tw != null)
								{
									foreach (string line in lines)
									{
										tw.WriteLine(line);
									}
									return true;
								}
							}
						}
					}
					catch (Exception ex)
					{
						LogUtil.LogError(ex, "FiltUtils.WriteTextFileByLines");
					}
				}
			}
			return false;
		}

		/// <summary>
		/// FileMode.Create truncates an existing file before writing, so a failure during the write
		/// can leave an empty file behind.
		/// </summary>
		public static bool WriteBinaryFile(string filePath, byte[] file)
		{
			try
			{
				using (FileStream fs = new FileStream(filePath, FileMode.Create, FileAccess.Write))
				{
					if (fs != null)
					{
						using (BinaryWriter sw = new BinaryWriter(fs))
						{
							if (sw != null)
							{
								// BinaryWriter.Write(byte[]) writes the raw bytes with no length
								// prefix, so the file holds exactly the array.
								sw.Write(file);
								return true;
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				LogUtil.LogError(ex, "FiltUtils.WriteBinaryFile");
			}
            return false;
		}
		#endregion Read / write text/binary files

		#region copy / move / delete / rename files

		/// <summary>
		/// When isFolder is true, targetPath is a folder and the source file name is appended, e.g.
		/// ("C:\in\a.txt", "C:\out", true) copies to "C:\out\a.txt"; otherwise targetPath is the
		/// full destination file path.
		/// </summary>
		public static bool CopyFile(string filePath, string targetPath, bool isFolder = false, bool overWrite = true)
		{
			try
			{
				if (FileExists(filePath))
				{
					string path;
					if (isFolder)
					{
						path = targetPath;
						string file = GetFileName(filePath);
						targetPath = CombinePaths(path, file);
					}
					else
					{
						path = GetFolderPath(targetPath);
					}
					// The destination folder is created first, because File.Copy does not create
					// missing folders.
					if (CreateFolder(path))
					{
						File.Copy(filePath, targetPath, overWrite);
						return true;
					}
				}
			}
			catch (Exception ex)
			{
				LogUtil.LogError(ex, "FiltUtils.CopyFile");
			}
			return false;
		}

		/// <summary>
		/// File.Move throws when the target file exists; that exception is logged and false is
		/// returned.
		/// </summary>
		public static bool MoveFile(string filePath, string targetPath)
		{
			try
			{
				if (FileExists(filePath) && CreateFolder(GetFolderPath(targetPath)))
				{
					File.Move(filePath, targetPath);
					return true;
				}
			}
			catch (Exception ex)
			{
				LogUtil.LogError(ex, "FiltUtil.MoveFile");
			}
			return false;
		}

		/// <summary>
		/// Returns true when the file was already absent, matching DeleteFolder.
		/// </summary>
		public static bool DeleteFile(string filePath)
		{
			try
			{
				if (File.Exists(filePath))
				{
					File.Delete(filePath);
				}
				return true;
			}
			catch (Exception ex)
			{
				LogUtil.LogError(ex, "FiltUtils.DeleteFile");
			}
			return false;
		}

		/// <summary>
		/// newName is a bare name placed in the source file's folder; returns false when it matches
		/// the current name or a file of that name already exists.
		/// </summary>
		public static bool RenameFile(string filePath, string newName)
		{
			try
			{
				if (FileExists(filePath) && !StringUtil.StringEqual(GetFileName(filePath), newName, true))
				{
					string dest = CombinePaths(GetFolderPath(filePath), newName);
					if (!FileExists(dest))
					{
						File.Move(filePath, dest);
						return true;
					}
				}
			}
			catch (Exception ex)
			{
				LogUtil.LogError(ex, "FiltUtils.RenameFile");
			}
			return false;
		}

		#endregion copy / move / delete / rename files

		#region check file existance, attributes

		public static bool FileExists(string filePath)
		{
			return File.Exists(filePath);
		}

		public static string GetFileName(string filePath, bool noExtension = false)
		{
			string fileName;
			if (!noExtension)
			{
				fileName = System.IO.Path.GetFileName(filePath);
			}
			else
			{
				fileName = System.IO.Path.GetFileNameWithoutExtension(filePath);
			}
			return fileName;
		}

		/// <summary>
		/// Returns true if the file cannot be opened exclusively
		/// </summary>
		public static bool IsFileLocked(string filePath)
		{
			return IsFileLocked(new FileInfo(filePath));
		}

		/// <summary>
		/// Returns true if the file cannot be opened exclusively
		/// </summary>
		public static bool IsFileLocked(FileInfo fi)
		{
			// Tries an exclusive open; any IOException counts as locked, while a missing file
			// gives false.
			try
			{
				if (fi.Exists)
				{
					using (Stream stream = fi.Open(FileMode.Open, FileAccess.Read, FileShare.None))
					{
						stream.Close();
					}
				}
			}
			catch (IOException)
			{
				// Only IOException is caught; other exceptions, such as
				// UnauthorizedAccessException, reach the caller.
				return true;
			}

			return false;
		}

		/// <summary>
		/// Null or empty input gives 0; the unsigned CRC value is cast to int, so it may come out
		/// negative.
		/// </summary>
		public static int GetFileCRC(byte[] file)
		{
			if (file != null && file.Length > 0)
			{
				Crc32 crc = new Crc32();
				crc.AddData(file);
				return (int)crc.Crc32Value;
			}
			return 0;
		}

		public static int GetFileCRC(string filePath)
		{
			return GetFileCRC(ReadBinaryFile(filePath));
		}

		public static int GetFileSizeKB(byte[] file)
		{
			return GetFileSizeKB(file.Length);
		}

		/// <summary>
		/// Rounds up to whole kilobytes: 1500 bytes gives 1500 / 1024 = 1.46, reported as 2; 0
		/// bytes gives 0.
		/// </summary>
		public static int GetFileSizeKB(int length)
		{
			return (int)Math.Ceiling((double)length / FILE_SIZE_KB);
		}
		public static int GetFileSizeKB(long length)
		{
			return (int)Math.Ceiling((double)length / FILE_SIZE_KB);
		}

		/// <summary>
		/// The integer quotient picks the rounding precision: 5000 bytes gives 5000 / 1024 = 4
		/// whole KB, hence 3 decimals and 4.883; 200000 bytes gives 195, hence 1 decimal and 195.3.
		/// </summary>
		public static double GetFileSizeKilo(int length)
		{
			int digits = GetDecimalDigits(length / FILE_SIZE_KB);
			return Math.Round((double)length / FILE_SIZE_KB, digits);
		}

		public static double GetFileSizeKilo(long length)
		{
			int digits = GetDecimalDigits(length / FILE_SIZE_KB);
			return Math.Round((double)length / FILE_SIZE_KB, digits);
		}
		public static double GetFileSizeMega(int length)
		{
			int digits = GetDecimalDigits(length / FILE_SIZE_MB);
			return Math.Round((double)length / FILE_SIZE_MB, digits);
		}
		public static double GetFileSizeMega(long length)
		{
			int digits = GetDecimalDigits(length / FILE_SIZE_MB);
			return Math.Round((double)length / FILE_SIZE_MB, digits);
		}
		/// <summary>
		/// Larger values get fewer decimals: above 1000 gives 0, above 100 gives 1, above 10 gives
		/// 2, otherwise 3; exactly 1000 falls in the one-decimal band.
		/// </summary>
		private static int GetDecimalDigits(long length)
		{
			if (length > 1000)
			{
				return 0;
			}
			else if (length > 100)
			{
				return 1;
			}
			else if (length > 10)
			{
				return 2;
			}
			else
			{
				return 3;
			}
		}
		private static int GetDecimalDigits(int length)
		{
			if (length > 1000)
			{
				return 0;
			}
			else if (length > 100)
			{
				return 1;
			}
			else if (length > 10)
			{
				return 2;
			}
			else
			{
				return 3;
			}
		}

		/// <summary>
		/// Binary multiples, 1024 and 1048576 bytes, used by the size helpers above.
		/// </summary>
		public const int FILE_SIZE_KB = 1024;
		public const int FILE_SIZE_MB = 1024 * 1024;


		/// <summary>
		/// A missing file reports false rather than throwing.
		/// </summary>
		public static bool IsFileReadOnly(string filePath)
		{
			FileInfo oFileInfo = new FileInfo(filePath);
			return (oFileInfo != null && oFileInfo.Exists && oFileInfo.IsReadOnly);
		}

		/// <summary>
		/// Returns false for a missing file; an exception from setting IsReadOnly is not caught.
		/// </summary>
		public static bool MakeFileReadOnly(string filePath, bool readOnly)
		{
			FileInfo oFileInfo = new FileInfo(filePath);
			if (oFileInfo != null && oFileInfo.Exists)
			{
				oFileInfo.IsReadOnly = readOnly;
				return true;
			}
			return false;
		}

		public static FileAttributes GetFileAttributes(string filePath)
		{
			return File.GetAttributes(filePath);
		}

		/// <summary>
		/// Adds the given flags to the file's existing attributes instead of replacing them;
		/// failures are logged with the path and flags.
		/// </summary>
		public static bool SetFileAttributes(string filePath, FileAttributes attributes )
		{
			try
			{
				FileAttributes existing = File.GetAttributes(filePath);
				existing = AddAttribute(existing, attributes);
				File.SetAttributes(filePath, existing);
				return true;
			}
			catch (Exception ex)
			{
				string method = string.Format("FileUtil.SetFileAttributes({0}, {1}", filePath, attributes.ToString());
				LogUtil.LogError(ex, method);
			}
			return false;
		}

		/// <summary>
		/// Clears the given flags through RemoveAttribute, so a partial match leaves the attributes
		/// unchanged.
		/// </summary>
		public static bool RemoveFileAttributes(string filePath, FileAttributes attributes)
		{
			try
			{
				FileAttributes existing = File.GetAttributes(filePath);
				existing = RemoveAttribute(existing, attributes);
				File.SetAttributes(filePath, existing);
				return true;
			}
			catch (Exception ex)
			{
				string method = string.Format("FileUtil.RemoveFileAttributes({0}, {1}", filePath, attributes.ToString());
				LogUtil.LogError(ex, method);
			}
			return false;
		}
		private static FileAttributes RemoveAttribute(FileAttributes attributes, FileAttributes attributesToRemove)
		{
			// Flags are cleared only when all requested flags are set: removing ReadOnly|Hidden
			// from a file that has only ReadOnly changes nothing.
			if ((attributes & attributesToRemove) == attributesToRemove)
				return attributes & ~attributesToRemove;
			return attributes;
		}

		private static FileAttributes AddAttribute(FileAttributes attributes, FileAttributes attributesToAdd)
		{
			// Add the attribute to the existing file attributes using
			// an incluseive-OR operation.
			return attributes | attributesToAdd;
		}

		#endregion check file existance, attributes

		#region extension

		/// <summary>
		/// FileInfo.Extension keeps the dot and covers only the last suffix, so "a.tar.gz" gives
		/// ".gz", or "gz" with removeDot.
		/// </summary>
		public static string GetFileExtension(string fileName, bool removeDot = false)
		{
			FileInfo info = new FileInfo(fileName);
			if (info != null)
			{
				string ext = info.Extension;
				if (removeDot)
				{
					ext = ext.TrimStart(FILE_SEPARATOR_CHAR);
				}
				return ext;
			}
			return string.Empty;
		}
		/// <summary>
		/// Trailing separators are trimmed first so Path.ChangeExtension works on the last name;
		/// ChangeExtension adds the dot if extention lacks one.
		/// </summary>
		public static string ReplaceExtansion(string fileName, string extention)
		{
			RemoveEndFolderSeparator(ref fileName);
			return System.IO.Path.ChangeExtension(fileName, extention);
		}

		/// <summary>
		/// Plain concatenation; the caller must include the dot in extention.
		/// </summary>
		public static string AddExtansion(string fileName, string extention)
		{
			RemoveEndFolderSeparator(ref fileName);
			return fileName + extention;
		}

		public static string RemoveExtension(string fileName)
		{
			return System.IO.Path.ChangeExtension(fileName, null);
		}

		/// <summary>
		/// Appends extension only when StringUtil.StringEndWith reports the name does not already
		/// end with it.
		/// </summary>
		public static string CheckExtension(string fileName, string extension)
		{
			if (!StringUtil.StringEndWith(fileName, extension))
			{
				return fileName + extension;
			}
			return fileName;
		}

		public static bool HasExtension(string fileName, string extension)
		{
			return StringUtil.StringEndWith(fileName, extension);
		}

		/// <summary>
		/// Compares against the real extension from FileInfo, dot included, whereas HasExtension
		/// tests only the end of the raw string.
		/// </summary>
		public static bool IsFileExtension(string fileName, string extension)
		{
			return StringUtil.StringEqual(GetFileExtension(fileName), extension, true);
		}
		public static bool IsICSFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_ICS);
		}
		public static bool IsICDFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_ICD);
		}
		public static bool IsExbFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_EXB);
		}
		public static bool IsDwgFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_DWG);
		}
		public static bool IsDxfFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_DXF);
		}
		public static bool Is3JSFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_3JS);
		}
		public static bool IsZIPFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_ZIP);
		}
		/// <summary>
		/// The grouped tests combine the single-extension tests: this one is .ics or .icd,
		/// IsDraftFile is .exb, .dwg or .dxf, and IsDrawingFile is .icd or a draft file.
		/// </summary>
		public static bool IsDALRARELFile(string fileName)
		{
			return IsICSFile(fileName) || IsICDFile(fileName);
		}
		public static bool IsDraftFile(string fileName)
		{
			return IsExbFile(fileName) || IsDwgFile(fileName) || IsDxfFile(fileName);
		}
		public static bool IsDrawingFile(string fileName)
		{
			return IsICDFile(fileName) || IsDraftFile(fileName);
		}
		public static bool IsConfiguratorFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_ICCS);
		}
		public static bool IsICCatalogFile(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_ICC);
		}
		public static bool IsConfiguratorCatalog(string fileName)
		{
			return HasExtension(fileName, FileUtil.FILE_EXTENSION_ICWC);
		}
		#endregion extension

		#region path name

		/// <summary>
		/// Leading separators are stripped from path2 because Path.Combine returns a rooted second
		/// argument on its own and discards path1: ("C:\data", "/logs/a.txt") gives
		/// "C:\data\logs\a.txt" on Windows.
		/// </summary>
		public static string CombinePaths(string path1, string path2)
		{
			RemoveStartFolderSeparator(ref path2);
			FixFolderSeparator(ref path2);
			return System.IO.Path.Combine(path1, path2);
		}

		/// <summary>
		/// Parts go to Path.Combine unchanged, so a rooted later part discards everything before
		/// it.
		/// </summary>
		public static string CombinePaths(NameList list)
		{
			return System.IO.Path.Combine(list.StringArray);
		}

		/// <summary>
		/// Trailing separators are trimmed before splitting, so "C:\a\b\" gives folder "C:\a" and
		/// name "b"; with no separator, folder stays empty and name is the whole input.
		/// </summary>
		public static bool SplitFolderAndName(string fullPath, out string folder, out string name)
		{
			folder = string.Empty;
			name = string.Empty;
			if (StringUtil.RealString(fullPath))
			{
				RemoveEndFolderSeparator(ref fullPath);
				int lastIndex = fullPath.LastIndexOfAny(DirectorySeparators);
				if (lastIndex > -1)
				{
					folder = fullPath.Substring(0, lastIndex);
					name = fullPath.Substring(lastIndex + 1);
				}
				else
				{
					name = fullPath;
				}
				return true;
			}
			return false;
		}
		/// <summary>
		/// Builds a short file name from the first words of a display name joined by "_", e.g. "Big
		/// red box" with the defaults gives "Big_red"; a positive number cuts each word through
		/// StringUtil.GetNChars.
		/// </summary>
		public static string GetFileNameFromName(string name, int number = 0, int words = 2, string replacement = "")
		{
			// Splitting on single spaces keeps empty pieces, so "a  b" with two words gives "a_"
			// after joining.
			string[] temp = name.Split(' ');
			string nameLimited = string.Empty;
			if (temp.GetLength(0) < words)
			{
				words = temp.GetLength(0);
			}
			for (int i = 0; i < words; i++)
			{
				if (nameLimited.Length > 0)
				{
					nameLimited += "_";
				}
				if (number > 0)
				{
					nameLimited += StringUtil.GetNChars(temp[i], number, true);
				}
				else
				{
					nameLimited += temp[i];
				}
			}
			if (nameLimited.Length > 0)
			{
				// Normalized with noFolder set, so the backslash and double quote are replaced
				// too; the joining "_" is not a forbidden character and survives.
				nameLimited = NormalizeFileName(nameLimited, replacement, true);
			}
			return nameLimited;
		}
		/// <summary>
		/// Each forbidden character is replaced one at a time, e.g. "a b/c.txt" with "_" gives
		/// "a_b_c_txt", since the dot is forbidden as well.
		/// </summary>
		public static string NormalizeFileName(string fileName, string replacement, bool noFolder = false)
		{
			char[] forbiddenChars = FILE_NAME_FORBIDDEN_LETTERS.ToCharArray();
			if (noFolder)
			{
				forbiddenChars = FILE_NAME_FORBIDDEN_LETTERS_NO_FOLDER.ToCharArray();
			}
			foreach (char letter in forbiddenChars)
			{
				fileName = fileName.Replace(letter.ToString(), replacement);
			}
			return fileName;
		}

		public static string GetRandomFileName()
		{
			return System.IO.Path.GetRandomFileName();
		}
		/// <summary>
		/// Returns path unchanged when it already ends with name, otherwise appends name as a new
		/// segment.
		/// </summary>
		public static string CheckFileName(string path, string name)
		{
			if (StringUtil.StringEndWith(path, name))
			{
				return path;
			}
			return CombinePaths(path, name);
		}

		public static void RemoveStartFolderSeparator(ref string path)
		{
			if (!string.IsNullOrEmpty(path))
			{
				path = path.TrimStart( DirectorySeparators );
			}
		}
		public static void FixFolderSeparator(ref string path)
		{
			if (!string.IsNullOrEmpty(path))
			{
				path = path.Replace(System.IO.Path.AltDirectorySeparatorChar, System.IO.Path.DirectorySeparatorChar);
			}
		}

		/// <summary>
		/// Always converts to forward slashes, whatever the platform separator is.
		/// </summary>
		public static void FixDBFolderSeparator(ref string path)
		{
			if (!string.IsNullOrEmpty(path))
			{
				path = path.Replace('\\', '/');
			}
		}
		private static void RemoveEndFolderSeparator(ref string path)
		{
			if (!string.IsNullOrEmpty(path))
			{
				path = path.TrimEnd(DirectorySeparators);
			}
		}
		/// <summary>
		/// Trims trailing separators, then cuts at the last one: "C:\a\b\" gives "C:\a", "/a" gives
		/// an empty string, and a path with no separator comes back trimmed but otherwise whole.
		/// </summary>
		private static string RemoveLastFolder(string path)
		{
			if (!string.IsNullOrEmpty(path))
			{
				RemoveEndFolderSeparator(ref path);
				int lastIndex = path.LastIndexOfAny(DirectorySeparators);
				if (lastIndex > -1)
				{
					string firstPart = path.Substring(0, lastIndex);
					return firstPart;
				}
			}
			return path;
		}

		#endregion path name

	}
}
