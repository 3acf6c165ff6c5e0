using System.Xml;

namespace JalmeVik.Core
{
	/// <summary>
	/// An XML document of the report folder (Reports.XML, ClassPath.XML, ClassAttr.XML): loaded from
	/// its file, or empty when the file does not exist yet.
	/// </summary>
	public class XmlConfigFile : XmlDocument
	{
		public XmlConfigFile()
		{
		}

		public XmlConfigFile(string fileName)
		{
			Load(fileName);
		}
	}
}
