/*
 * Loads a package description from an XML file into a Package, checks the machine's Uninstall
 * registry entries to mark which products are installed, and runs their uninstall commands.
 * LoadPackage reads the buttons first, then the component products, then Self, then the Products
 * entries whose bit attribute matches ICConstants.g_64Bit. It builds each of these through
 * GetProductFromXmlNode, which recurses into child products and links prerequisites by name to the
 * components already loaded. UpdateProductFromUninstallRegistry fills version, uninstall string,
 * install date and Exists, first from the product's own registry view and then, for 64-bit
 * products, from the 32-bit view. UninstallProduct uses that uninstall string: it builds a quiet
 * MsiExec run from the product code when the string starts with MsiExec.exe, and otherwise runs
 * the registered executable and waits for it to exit.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Xml;
using Microsoft.Win32;

using Uninstall.Objects;
using Uninstall.Properties;

namespace Uninstall.Utilities
{
	/// <summary>
	/// Holds no state: each member is static and works only on its arguments and on the registry,
	/// files and processes it touches.
	/// </summary>
	public static class InstallUtils
	{
		#region constants
		/// <summary>
		/// Attribute names read from the package XML; XmlElement.GetAttribute matches them exactly,
		/// case included.
		/// </summary>
		private const string XML_ATTRIB_NAME_NAME = "name";
		private const string XML_ATTRIB_NAME_DISPLAY_NAME = "displayName";
		private const string XML_ATTRIB_NAME_COMPONENT = "component";
		private const string XML_ATTRIB_NAME_BIT = "bit";
		private const string XML_ATTRIB_NAME_MAIN_PRODUCT = "mainProd";
		private const string XML_ATTRIB_NAME_USE = "use";
		private const string XML_ATTRIB_NAME_URL = "url";
		private const string XML_ATTRIB_NAME_COORDINATES = "coordinates";
		private const string XML_ATTRIB_NAME_HEADER_VERSION = "headerVersion";

		/// <summary>
		/// Element names joined into relative XPath expressions such as Products/Product, evaluated
		/// from the document element.
		/// </summary>
		private const string XML_NODE_NAME_SELF = "Self";
		private const string XML_NODE_NAME_PRODUCT = "Product";
		private const string XML_NODE_NAME_PRODUCTS = "Products";
		private const string XML_NODE_NAME_PRODUCT_CODE = "ProductCode";
		private const string XML_NODE_NAME_PRODUCT_VERSION = "ProductVersion";
		private const string XML_NODE_NAME_PREREQUISITES = "PreRequisites";
		private const string XML_NODE_NAME_PREREQUISITE = "PreRequisite";
		private const string XML_NODE_NAME_CHILD_PRODUCTS = "ChildProducts";
		private const string XML_NODE_NAME_COMPONENT_PRODUCTS = "ComponentProducts";
		private const string XML_NODE_NAME_UI = "UI";
		private const string XML_NODE_NAME_BUTTON = "Button";
		#endregion

		#region Loading XML
		/// <summary>
		/// Returns null when loading, parsing or product building throws; the error is shown in a
		/// message box and does not propagate. A document whose DocumentElement is null yields a
		/// Package with nothing read into it.
		/// </summary>
		public static Package LoadPackage(string path)
		{
			Package package = null;

			try
			{
				XmlDocument doc = XMLUtils.GetXmlDocByPath(path);
				if (doc != null)
				{
					package = new Package();

					XmlElement pParent = doc.DocumentElement;
					if (pParent != null)
					{
						package.DisplayName = XMLUtils.GetAttributeValue(pParent, XML_ATTRIB_NAME_DISPLAY_NAME);
						package.UseDisplayName = XMLUtils.GetAttributeBooleanValue(pParent, XML_ATTRIB_NAME_USE);
						package.HeaderVersion = XMLUtils.GetAttributeValue(pParent, XML_ATTRIB_NAME_HEADER_VERSION);

						// Gives "UI/Button", relative to the root, so only Button elements under a
						// direct UI child of the root are read.
						string xPathUIButton = XMLUtils.GetXPathByNames(XML_NODE_NAME_UI, XML_NODE_NAME_BUTTON);
						foreach (XmlElement elementButton in XMLUtils.GetXmlNodeList(pParent, xPathUIButton))
						{
							package.Buttons.Add(GetButtonFromXmlNode(elementButton));
						}

						// ComponentProducts
						string xPath = XMLUtils.GetXPathByNames(XML_NODE_NAME_COMPONENT_PRODUCTS, 
							XML_NODE_NAME_PRODUCT);
						// Components must be filled before Self and Products are read.
						// GetProductFromXmlNode resolves prerequisite names through
						// package.Components, so a product read earlier finds none of them.
						foreach (XmlElement element in XMLUtils.GetXmlNodeList(pParent, xPath))
						{
							Product product = GetProductFromXmlNode(element, package);
							if (product != null)
							{
								package.Components.Add(product);
							}
						}

						// self
						xPath = XML_NODE_NAME_SELF;
						// Only the first Self element is used; without one, Uninstaller is not
						// set.
						XmlElement elementSelf = XMLUtils.GetXmlElemet(pParent, xPath);
						if (elementSelf != null)
						{
							package.Uninstaller = GetProductFromXmlNode(elementSelf, package);
						}

						// Products
						xPath = XMLUtils.GetXPathByNames(XML_NODE_NAME_PRODUCTS, XML_NODE_NAME_PRODUCT);
						// With ICConstants.g_64Bit true this appends [@bit='x64'], giving
						// Products/Product[@bit='x64']; products marked x86 or with no bit
						// attribute are then skipped.
						string xKey = XMLUtils.GetXPathByAttribute(XML_ATTRIB_NAME_BIT, GetBitAttributeValue(ICConstants.g_64Bit));
						xPath += xKey;
						foreach (XmlElement element in XMLUtils.GetXmlNodeList(pParent, xPath))
						{
							Product product = GetProductFromXmlNode(element, package);
							if (product != null)
							{
								package.Products.Add(product);
							}
						}
					}
				}

				return package;
			}
			catch (Exception ex)
			{
				// The message gets the exception text; callers see only the null below.
				UIUtils.ShowMessage(string.Format(Resources.IDS_MSG_ERROR_LOADING_XML, ex.Message));
			}

			return null;
		}
		#endregion

		#region GetProductFromXmlNode
		/// <summary>
		/// GetAttribute yields empty strings for missing attributes, so Name, DisplayName and
		/// ButtonUrl are never null; only a null element returns null.
		/// </summary>
		public static UrlButton GetButtonFromXmlNode(XmlElement element)
		{
			if (element != null)
			{
				UrlButton button = new UrlButton
				{
					Name = XMLUtils.GetAttributeValue(element, XML_ATTRIB_NAME_NAME),
					DisplayName = XMLUtils.GetAttributeValue(element, XML_ATTRIB_NAME_DISPLAY_NAME),
					ButtonUrl = XMLUtils.GetAttributeValue(element, XML_ATTRIB_NAME_URL)
				};

				string coordinate = XMLUtils.GetAttributeValue(element, XML_ATTRIB_NAME_COORDINATES);
				if (StringUtils.StringValid(coordinate))
				{
					// coordinates is a comma-separated list, e.g. "10,20,100,30" gives four
					// entries passed in order to Coordinates; a null list or fewer than four
					// entries leaves Coordinates unset, and entries past the fourth are ignored.
					IDList idList = IDList.FromDelimitedString(coordinate, ",");
					if ((idList != null) && (idList.Count > 3))
					{
						button.Coordinates = new Coordinates(idList.List[0], idList.List[1], 
							idList.List[2], idList.List[3]);
					}
				}

				return button;
			}

			return null;
		}

		/// <summary>
		/// Returns null only for a null element. Component products keep just their attributes and
		/// ProductCode and ProductVersion text: they get no children and no prerequisites.
		/// </summary>
		public static Product GetProductFromXmlNode(XmlElement element, Package package)
		{
			Product product = null;

			if (element != null)
			{
				product = new Product
				{
					Name = XMLUtils.GetAttributeValue(element, XML_ATTRIB_NAME_NAME),
					DisplayName = XMLUtils.GetAttributeValue(element, XML_ATTRIB_NAME_DISPLAY_NAME),
					Component = XMLUtils.GetAttributeBooleanValue(element, XML_ATTRIB_NAME_COMPONENT),
					Is64Bit = ConvertUtils.To64Bit(XMLUtils.GetAttributeValue(element, XML_ATTRIB_NAME_BIT)),
					MainProduct = ConvertUtils.ToBoolean(XMLUtils.GetAttributeValue(element, XML_ATTRIB_NAME_MAIN_PRODUCT)),
					ProductCode = XMLUtils.GetXmlElemetValue(element, XML_NODE_NAME_PRODUCT_CODE),
					ProductVersion = ConvertUtils.ToVersion(XMLUtils.GetXmlElemetValue(element, XML_NODE_NAME_PRODUCT_VERSION)),
				};

				if (!product.Component)
				{
					// immediate child
					string xPath = XMLUtils.GetXPathByNames(XML_NODE_NAME_CHILD_PRODUCTS, XML_NODE_NAME_PRODUCT);
					// Each ChildProducts/Product is built by this same method, so nested lists
					// form a tree; package is passed down so deeper products can resolve
					// prerequisites too.
					foreach (XmlElement childElement in XMLUtils.GetXmlNodeList(element, xPath))
					{
						Product childProduct = GetProductFromXmlNode(childElement, package);
						if (childProduct != null)
						{
							product.Children.Add(childProduct);
						}
					}

					// other products exist! 
					bool otherProductExist = OtherDalraRelProductExists(product.ProductCode);
					// Prerequisites are linked only when the installed-product list holds no code
					// other than this product's; otherwise PreRequisites stays empty.
					if (!otherProductExist)
					{
						// PreRequisites
						xPath = XMLUtils.GetXPathByNames(XML_NODE_NAME_PREREQUISITES, XML_NODE_NAME_PREREQUISITE);
						foreach (XmlElement reqElement in XMLUtils.GetXmlNodeList(element, xPath))
						{
							string name = XMLUtils.GetAttributeValue(reqElement, XML_ATTRIB_NAME_NAME);
							// A prerequisite name with no matching component is dropped without
							// error.
							Product prerQuisite = package.Components.GetItemByName(name);
							if (prerQuisite != null)
							{
								product.PreRequisites.Add(prerQuisite);
							}
						}
					}
				}
			}

			return product;
		}
		#endregion

		#region GetInstallInfoFromRegistry
		/// <summary>
		/// Updates each top-level product in place; Children and PreRequisites of those products
		/// are not visited.
		/// </summary>
		public static void UpdateProductsFromUninstallRegistry(ProductList list)
		{
			foreach (Product prod in list.List)
			{
				UpdateProductFromUninstallRegistry(prod);
			}
		}

		/// <summary>
		/// this method checks the uninstall registry to see if the product is installed
		/// </summary>
		public static void UpdateProductFromUninstallRegistry(Product prod)
		{
			// A null product or one with an empty or whitespace ProductCode is left untouched.
			if ((prod != null) && StringUtils.StringValid(prod.ProductCode))
			{
				// Path.Combine joins with a backslash, giving
				// SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\<ProductCode>.
				string subKey = RegistryUtils.CombineRegistryKey("SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Uninstall", prod.ProductCode);

				// Opens the key in the view matching the product's bitness; a missing key or view
				// leaves the product unchanged.
				using (RegistryKey hKeyApp = RegistryUtils.GetLMKey(subKey, prod.Is64Bit))
				{
					if (hKeyApp != null)
					{
						Version version = ConvertUtils.ToVersion(RegistryUtils.GetRegistryValueString(hKeyApp, "DisplayVersion"));
						// When ToVersion gives null, the version read from the XML is kept.
						if (version != null)
						{
							prod.ProductVersion = version;
						}

						prod.UnInstallString = RegistryUtils.GetRegistryValueString(hKeyApp, "UninstallString");
						prod.InstallDate = RegistryUtils.GetRegistryValueDate(hKeyApp, "InstallDate");
						prod.Exists = true;
					}
				}

				// also look under 32-bit!
				if (!prod.Exists && prod.Is64Bit)
				{
					// Fallback for 64-bit products registered in the 32-bit view. It runs only
					// while Exists is false, and Exists is never reset here, so a product already
					// marked found is not read again.
					using (RegistryKey hKeyApp = RegistryUtils.GetLMKey(subKey, false))
					{
						if (hKeyApp != null)
						{
							Version version = ConvertUtils.ToVersion(RegistryUtils.GetRegistryValueString(hKeyApp, "DisplayVersion"));
							if (version != null)
							{
								prod.ProductVersion = version;
							}

							prod.UnInstallString = RegistryUtils.GetRegistryValueString(hKeyApp, "UninstallString");
							prod.InstallDate = RegistryUtils.GetRegistryValueDate(hKeyApp, "InstallDate");
							prod.Exists = true;
						}
					}
				}
			}
		}

		/// <summary>
		/// Returns true as soon as any subkey name under the fixed InstalledProduct key differs,
		/// ignoring case, from prodCode. For example, subkeys {A} and {B} with prodCode {A} give
		/// true, {A} alone gives false, and a missing key gives false. StringEqual is false for an
		/// empty prodCode, so then any subkey counts.
		/// </summary>
		public static bool OtherDalraRelProductExists(string prodCode)
		{
			string[] prodCodes = RegistryUtils.GetLMSubKeyList("SOFTWARE\\Classes\\Component Categories\\{6CA5004A-8CD0-454d-88BA-E9700C9789A6}\\InstalledProduct", ICConstants.g_64Bit);
			if (prodCodes != null)
			{
				foreach (string code in prodCodes)
				{
					if (!StringUtils.StringEqual(code, prodCode))
					{
						return true;
					}
				}
			}

			return false;
		}

		/// <summary>
		/// Same two-view lookup as UpdateProductFromUninstallRegistry, but it reads no values and
		/// changes nothing on the product.
		/// </summary>
		public static bool ProductExists(Product prod)
		{
			if ((prod != null) && StringUtils.StringValid(prod.ProductCode))
			{
				string subKey = RegistryUtils.CombineRegistryKey("SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Uninstall", prod.ProductCode);

				using (RegistryKey hKeyApp = RegistryUtils.GetLMKey(subKey, prod.Is64Bit))
				{
					if (hKeyApp != null)
					{
						return true;
					}
				}

				// also look under 32-bit!
				if (prod.Is64Bit)
				{
					using (RegistryKey hKeyApp = RegistryUtils.GetLMKey(subKey, false))
					{
						if (hKeyApp != null)
						{
							return true;
						}
					}
				}
			}

			return false;
		}
		#endregion

		#region uninstall
		/// <summary>
		/// Relies on UnInstallString set by UpdateProductFromUninstallRegistry, so that must run
		/// first; with no uninstall string nothing starts and false is returned. prod must not be
		/// null.
		/// </summary>
		public static bool UninstallProduct(Product prod)
		{
			if (StringUtils.StringValid(prod.UnInstallString))
			{
				// For MsiExec entries the registered command is not run; a quiet MsiExec run is
				// built from the product code instead.
				if (IsNormalUninstall(prod.UnInstallString))
				{
					return UninstallProductMsi(prod.ProductCode);
				}

				return UninstallProduct(prod.UnInstallString);
			}

			return false;
		}

		/// <summary>
		/// Prefers InstallLocation_Store and falls back to InstallLocation when that is empty or
		/// whitespace.
		/// </summary>
		private static string GetInstallLocation(RegistryKey key)
		{
			string location = RegistryUtils.GetRegistryValueString(key, "InstallLocation_Store");
			if (!StringUtils.StringValid(location))
			{
				location = RegistryUtils.GetRegistryValueString(key, "InstallLocation");
			}

			return location;
		}
		
		/// <summary>
		/// MsiExec commands give an empty string; any other registered command is returned as read.
		/// </summary>
		private static string GetUninstallString(string prodCode, bool bit64)
		{
			string uninstallString = RegistryUtils.GetLMRegistryValueString(RegistryUtils.CombineRegistryKey("SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Uninstall", prodCode),
				"UninstallString", bit64);
			if (IsNormalUninstall(uninstallString))
			{
				return string.Empty;
			}

			return uninstallString;
		}

		/// <summary>
		/// Case-insensitive prefix test: "msiexec.exe /I..." matches, but a command that begins
		/// with a quote mark does not.
		/// </summary>
		private static bool IsNormalUninstall(string uninstallString)
		{
			return StringUtils.StringValid(uninstallString) && uninstallString.StartsWith("MsiExec.exe", StringComparison.OrdinalIgnoreCase);
		}

		/// <summary>
		/// Compares Major only, so 2.0 and 2.9 count as the same; a null on either side gives
		/// false.
		/// </summary>
		private static bool SameVersion(Version verSeach, Version verInstalled)
		{
			if ((verSeach != null) && (verInstalled != null))
			{
				return verSeach.Major == verInstalled.Major;
			}

			return false;
		}

		/// <summary>
		/// Produces the values used in the XML bit attribute.
		/// </summary>
		private static string GetBitAttributeValue(bool bit64)
		{
			return bit64 ? "x64" : "x86";
		}

		/// <summary>
		/// Quotes are removed from the code so it stays one quoted argument, giving /x
		/// "&lt;code&gt;" /qn /norestart. Only exit code 0 counts as success; a start failure shows
		/// a message and returns false.
		/// </summary>
		private static bool UninstallProductMsi(string prodCode)
		{
			try
			{
				// do the uninstallation quietly
				string args = string.Format("/x \"{0}\" /qn /norestart",
					(prodCode ?? string.Empty).Replace("\"", string.Empty));

				// Blocks the calling thread until MsiExec exits.
				Process process = Process.Start(new ProcessStartInfo("MsiExec.exe", args));
				process.WaitForExit();

				return (process.ExitCode == 0);
			}
			catch (Exception ex)
			{
				UIUtils.ShowMessage(string.Format(Resources.IDS_MSG_ERROR_UNINSTALL_PROCESS, ex.Message));
			}

			return false;
		}

		/// <summary>
		/// 
		/// </summary>
		/// <param name="unistallString"></param>
		private static bool UninstallProduct(string unistallString)
		{
			string szExe = ".exe";
			if (unistallString.StartsWith("\""))
			{
				szExe += "\"";
			}

			int index = unistallString.IndexOf(szExe, StringComparison.OrdinalIgnoreCase);
			// A command with no .exe, matched ignoring case, is not run and gives false.
			if (index > -1)
			{
				string mainCmd = unistallString.Substring(0, index + szExe.Length);
				string commandLine = unistallString.Substring(index + szExe.Length);

				// also look for the response file!
				string issFile = GetFilePath(mainCmd, "uninstall.iss");
				bool hasIssFile = false;
				// A uninstall.iss next to the executable replaces the registered arguments
				// completely with a silent run that uses that response file.
				if (File.Exists(issFile))
				{
					commandLine = string.Format("/s /f1\"{0}\"", issFile);
					hasIssFile = true;
				}

				try
				{
					Process process = Process.Start(new ProcessStartInfo(mainCmd, commandLine));
					process.WaitForExit();

					// With a response file the exit code is ignored and success is reported once
					// the process ends.
					if (hasIssFile)
					{
						return true;
					}

					return (process.ExitCode == 0);
				}
				catch (Exception ex)
				{
					UIUtils.ShowMessage(string.Format(Resources.IDS_MSG_ERROR_UNINSTALL_PROCESS, ex.Message));
				}
			}

			return false;
		}

		/// <summary>
		/// Strips surrounding quotes and returns fileName in mainFileName's folder. Any exception,
		/// such as an invalid path or a null folder, gives an empty string, for which File.Exists
		/// is false.
		/// </summary>
		private static string GetFilePath(string mainFileName, string fileName)
		{
			try
			{
				// IDDraft.exe s /f1"Toolsc.iss" says ISS file is missing!
				mainFileName = mainFileName.Trim('\"');

				FileInfo info = new FileInfo(mainFileName);
				return Path.Combine(info.DirectoryName, fileName);
			}
			catch
			{ 
			}

			return string.Empty;
		}
		#endregion
	}
}
