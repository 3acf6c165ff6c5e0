/*
 * Resolves and caches the folder and file paths the report code uses, plus three shared XML
 * documents. Each getter computes its value once, while the backing field still holds its initial
 * "" (or null for the documents), and then returns the cached value; a setter replaces that value
 * outright. The report folders form a chain under the Common Program Files folder:
 * SydatoReportPath, then TemplatePath, then ReportPath, then ReportPath's subfolders and XML file
 * names. Reading any of them first builds, and where shown creates, each folder above it. A cached
 * child is not rebuilt when a parent is set later.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;

namespace JalmeVik.Core
{
	public class SxFilePath
	{
		// 提供应用路径
		// 取运行目录的上一级目录
		public static String AppPath
		{
			get
			{
				// Setting this to "" through the setter makes the next read recompute it, while a
				// null value is returned as it is.
				if (_AppPath == "")
				{
					_AppPath = System.AppDomain.CurrentDomain.BaseDirectory;
					if (_AppPath.EndsWith("\\"))
					{
						_AppPath = _AppPath.Remove(_AppPath.Length - 1);
					}

					// Cutting at the last separator drops the final folder: C:\App\bin\ becomes
					// C:\App\bin and then C:\App. If no backslash is left, LastIndexOf gives -1
					// and Substring throws.
					int lastSeparator = _AppPath.LastIndexOf("\\");
					_AppPath = _AppPath.Substring(0, lastSeparator);
				}
				return _AppPath;
			}
			set
			{
				_AppPath = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取资源目录
		// 以特殊系统目录为准: CommonProgramFiles
        public static String SydatoReportPath
		{
			get
			{
				if (_SydatoReportPath == "")
				{
					// 以特殊系统目录为准: CommonProgramFiles 
					_SydatoReportPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles);
                    _SydatoReportPath += "\\SYDATO Shared\\SydatoReport";
					// CreateDirectory also builds any missing intermediate folders, so SYDATO
					// Shared and SydatoReport both appear in one call.
					if (!Directory.Exists(_SydatoReportPath)) Directory.CreateDirectory(_SydatoReportPath);
				}
				return _SydatoReportPath;
			}
			set
			{
				_SydatoReportPath = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取模板目录
		// 以资源目录为准
		// 属于CaxaReportPath
		public static String TemplatePath
		{
			get
			{
				if (_TemplatePath == "")
				{
					// Reading SydatoReportPath here creates that folder first, so the template
					// folder always has an existing parent.
					_TemplatePath = SydatoReportPath + "\\template";
					if (!Directory.Exists(_TemplatePath)) Directory.CreateDirectory(_TemplatePath);
				}
				return _TemplatePath;
			}
			set
			{
				_TemplatePath = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取报表工程目录
		// 以模板目录为准，增加报表工程名
		// 属于TemplatePath
		public static String ReportPath
		{
			get
			{
				if (_ReportPath == "")
				{
					// Two levels are added at once, and CreateDirectory makes both CAXAPLM and
					// REPORT.
					_ReportPath = TemplatePath + "\\CAXAPLM\\REPORT";
					if (!Directory.Exists(_ReportPath)) Directory.CreateDirectory(_ReportPath);
				}
				return _ReportPath;
			}
			set
			{
				_ReportPath = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取配置文件目录
		// 属于ReportPath
		public static String ConfigFilePath
		{
			get
			{
				if (_ConfigFilePath == "")
				{
					_ConfigFilePath = ReportPath + "\\ConfigFile";
					if (!Directory.Exists(_ConfigFilePath)) Directory.CreateDirectory(_ConfigFilePath);
					// Only this path keeps a trailing backslash, added after the folder is
					// created, so callers append a bare file name, for example ConfigFilePath +
					// "a.xml".
					_ConfigFilePath += "\\";
				}
				return _ConfigFilePath;
			}
			set
			{
				_ConfigFilePath = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取模板文件目录
		// 属于ReportPath
		public static String TemplateFilePath
		{
			get
			{
				if (_TemplateFilePath == "")
				{
					_TemplateFilePath = ReportPath + "\\TemplateFile";
					if (!Directory.Exists(_TemplateFilePath)) Directory.CreateDirectory(_TemplateFilePath);
				}
				return _TemplateFilePath;
			}
			set
			{
				_TemplateFilePath = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取数据信息目录
		// 属于ReportPath
		public static String DataPath
		{
			get
			{
				if (_DataPath == "")
				{
					_DataPath = ReportPath + "\\Data";
					if (!Directory.Exists(_DataPath)) Directory.CreateDirectory(_DataPath);
				}
				return _DataPath;
			}
			set
			{
				_DataPath = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取报表文件信息
		// 属于ReportPath
		public static String ReportFileName
		{
			get
			{
				if (_ReportFileName == "")
				{
					// Only the name is built here and no file is created, though reading
					// ReportPath still creates its folders.
					_ReportFileName = ReportPath + "\\Reports.XML";
				}
				return _ReportFileName;
			}
			set
			{
				_ReportFileName = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取报表分类信息
		// 属于ReportPath
		public static String ClassPath
		{
			get
			{
				if (_ClassPath == "")
				{
					_ClassPath = ReportPath + "\\ClassPath.XML";
				}
				return _ClassPath;
			}
			set
			{
				_ClassPath = value;
			}
		}
		//-------------------------------------------------------------------
		// 获取模板分类属性信息
		// 属于ReportPath
		public static String ClassAttr
		{
			get
			{
				if (_ClassAttr == "")
				{
					_ClassAttr = ReportPath + "\\ClassAttr.XML";
				}
				return _ClassAttr;
			}
			set
			{
				_ClassAttr = value;
			}
		}
		//-------------------------------------------------------------------
		// 属于ReportPath
		public static String SysInfo
		{
			get
			{
				if (_SysInfo == "")
				{
					_SysInfo = ReportPath + "\\SysInfo.XML";
				}
				return _SysInfo;
			}
			set
			{
				_SysInfo = value;
			}
		}


		#region 操作XML文档的属性
		public static XmlConfigFile XmlReportDoc
		{
			// 操作报表记录用的XML
			get
			{
				if (_XmlReportDoc == null)
				{
					// The existence check runs only on the first read. A file written later is not
					// loaded until this property is set to null.
					if (File.Exists(ReportFileName))
					{
						_XmlReportDoc = new XmlConfigFile(ReportFileName);
					}
					else
					{
						// When no file is on disk, an instance from the parameterless constructor
						// is cached in its place.
						_XmlReportDoc = new XmlConfigFile();
					}
				}
				return _XmlReportDoc;
			}
			set
			{
				_XmlReportDoc = value;
			}
		}

		public static XmlConfigFile XmlClassPathDoc
		{
			// 操作分类访问路径存储的XML
			get
			{
				if (_XmlClassPathDoc == null)
				{
					// Same load-or-construct rule as XmlReportDoc, keyed on the ClassPath file
					// name.
					if (File.Exists(ClassPath))
					{
						_XmlClassPathDoc = new XmlConfigFile(ClassPath);
					}
					else
					{
						_XmlClassPathDoc = new XmlConfigFile();
					}
				}
				return _XmlClassPathDoc;
			}
			set
			{
				_XmlClassPathDoc = value;
			}
		}


		public static XmlConfigFile XmlClassAttrDoc
		{
			// 操作分类属性存储的XML
			get
			{
				if (_XmlClassAttrDoc == null)
				{
					// Same rule again, keyed on the ClassAttr file name.
					if (File.Exists(ClassAttr))
					{
						_XmlClassAttrDoc = new XmlConfigFile(ClassAttr);
					}
					else
					{
						_XmlClassAttrDoc = new XmlConfigFile();
					}
				}
				return _XmlClassAttrDoc;
			}
			set
			{
				_XmlClassAttrDoc = value;
			}
		}
        #endregion

		//-------------------------------------------------------------------
		private static String _AppPath = "";
		/// <summary>
		/// Each path field starts as "", which its getter treats as not yet resolved.
		/// </summary>
		private static String _SydatoReportPath = "";
		private static String _TemplatePath = "";
		private static String _ReportPath = "";
		private static String _ConfigFilePath = "";
		private static String _TemplateFilePath = "";
		private static String _DataPath = "";
		private static String _ReportFileName = "";
		private static String _ClassPath= "";
		private static String _ClassAttr= "";
		private static String _SysInfo = "";
		/// <summary>
		/// Document fields start as null, the value their getters test before loading.
		/// </summary>
		private static XmlConfigFile _XmlReportDoc = null;
		private static XmlConfigFile _XmlClassPathDoc = null;
		private static XmlConfigFile _XmlClassAttrDoc = null;
	}
}
