/*
 * Thin helpers over System.Xml that load a document, select nodes by XPath relative to an element,
 * read element text and attributes, and build XPath strings from names and attribute predicates.
 * Missing elements and attributes give empty text, and the numeric and boolean readers pass that
 * text through ConvertUtils.
 */
using System;
using System.Xml;

namespace Uninstall.Utilities
{
    public static class XMLUtils
    {
        #region -
        /// <summary>
        /// Load throws on a missing file or malformed XML, and this method never returns null, so
        /// errors reach the caller's catch.
        /// </summary>
        public static XmlDocument GetXmlDocByPath(string xmlPathName)
        {
            XmlDocument doc = new XmlDocument();
            doc.Load(xmlPathName);

            return doc;
        }

        public static XmlNodeList GetXmlNodeList(XmlElement pParent, string xPath)
        {
            return pParent.SelectNodes(xPath);
        }

        /// <summary>
        /// The path is made absolute with //, so the count covers matches anywhere in the document,
        /// not only under pParent.
        /// </summary>
        public static int GetTotalNodeCount(XmlElement pParent, string xPath)
        {
            string xNewPath = GetAbsoultePath(xPath);
            return GetXmlNodeList(pParent, xNewPath).Count;
        }

        public static XmlElement GetXmlElemet(XmlElement pParent, string xPath)
        {
            // First match, or null when nothing matches or the match is not an element, such as an
            // attribute.
            return pParent.SelectSingleNode(xPath) as XmlElement;
        }

        public static string GetXmlElemetValue(XmlElement pParent, string xPath)
        {
            string str = string.Empty;
            XmlElement element = GetXmlElemet(pParent, xPath);
            if (element != null)
            {
                str = element.InnerText;
            }

            return str;
        }

        public static bool GetXmlElemetBooleanValue(XmlElement pParent, string xPath)
        {
            return ConvertUtils.ToBoolean(GetXmlElemetValue(pParent, xPath));
        }

        public static int GetXmlElemetIntValue(XmlElement pParent, string xPath)
        {
            return ConvertUtils.ToInt(GetXmlElemetValue(pParent, xPath), false);
        }

        public static float GetXmlElemetFloatValue(XmlElement pParent, string xPath)
        {
            return ConvertUtils.ToFloat(GetXmlElemetValue(pParent, xPath));
        }

        public static XmlAttribute GetAttribute(XmlElement pElement, string attribName)
        {
            return pElement.Attributes.GetNamedItem(attribName) as XmlAttribute;
        }

        public static string GetAttributeValue(XmlElement pElement, string attribName)
        {
            // XmlElement.GetAttribute gives an empty string, not null, for a missing attribute.
            return pElement.GetAttribute(attribName);
        }

        public static int GetAttributeIntValue(XmlElement pElement, string attribName)
        {
            return ConvertUtils.ToInt(XMLUtils.GetAttributeValue(pElement, attribName), false);
        }

        public static float GetAttributeFloatValue(XmlElement pElement, string attribName)
        {
            return ConvertUtils.ToFloat(XMLUtils.GetAttributeValue(pElement, attribName));
        }

        public static bool GetAttributeBooleanValue(XmlElement pElement, string attribName)
        {
            return ConvertUtils.ToBoolean(GetAttributeValue(pElement, attribName));
        }

        /// <summary>
        /// "A/B" becomes "//A/B" and "/A" becomes "//A"; a path already starting with // is kept.
        /// </summary>
        public static string GetAbsoultePath(string path)
        {
            if (path.StartsWith("//"))
            {
                return path;
            }

            if (path.StartsWith("/"))
            {
                return ("/" + path);
            }

            return ("//" + path);
        }

        /// <summary>
        /// ("Products", "Product") gives "Products/Product" and no names give "". Because an empty
        /// result is overwritten, ("", "A") gives "A", while ("A", "", "B") gives "A//B".
        /// </summary>
        public static string GetXPathByNames(params string[] names)
        {
            string str = string.Empty;

            foreach (string name in names)
            {
                if (str == string.Empty)
                {
                    str = name;
                }
                else
                {
                    str = str + "/" + name;
                }
            }

            return str;
        }

        /// 
        /// Gets the xpath in the form [@nodename='nodevalue']
        /// 
        /// The name of the node
        /// The value of the node
        public static string GetXPathByAttribute(string name, string value)
        {
            // ("bit", "x64") yields [@bit='x64'], which is appended straight after a path step.
            return string.Format("[@{0}='{1}']", name, value);
        }
        #endregion
    }
}
