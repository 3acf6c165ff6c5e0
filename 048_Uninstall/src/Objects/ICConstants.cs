/*
 * Shared string constants for registry subkey paths, registry value names, file names and button
 * names, plus two static fields that act as writable process-wide settings. Nothing here is
 * computed, and the subkey paths carry no hive prefix, so callers choose the root key they open
 * them under.
 */
using System;

namespace Uninstall.Objects
{    
    public static class ICConstants
    {
        /// <summary>
        /// Static and writable, so any code can change the title; it is null until something
        /// assigns it.
        /// </summary>
        public static String g_msgTitle;
        /// <summary>
        /// Starts false, and since it is one shared field, a change is seen by every reader.
        /// </summary>
        public static Boolean g_64Bit = false;

        #region ic specific constants
        /// <summary>
        /// Relative subkey path with no hive prefix; the GUID segment is used exactly as written.
        /// </summary>
        public const String C_REG_KEY_IC_INSTALLED_PRODUCT = "SOFTWARE\\Classes\\Component Categories\\{6CA5004A-8CD0-454d-88BA-E9700C9789A6}\\InstalledProduct";
        public const String C_REG_VALUE_IC_PRODUCT_NAME = "ProductName";
        public const String C_REG_VALUE_IC_PRODUCT_VERSION = "ProductVersion";
        public const String C_REG_VALUE_IC_PARENT_PRODUCT = "ParentProduct";
        public const String C_REG_VALUE_IC_COMPONENT = "Component";
        #endregion

        #region uninstall specific constants
        public const String C_REG_KEY_UNINSATLL = "SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Uninstall";
        public const String C_REG_VALUE_DISPLAY_NAME = "DisplayName";
        public const String C_REG_VALUE_DISPLAY_VERSION = "DisplayVersion";
        public const String C_REG_VALUE_INSTALL_LOCATION = "InstallLocation";
        public const String C_REG_VALUE_INSTALL_LOCATION_STORE = "InstallLocation_Store";
        public const String C_REG_VALUE_INSTALL_SOURCE = "InstallSource";
        public const String C_REG_VALUE_INSTALL_DATE = "InstallDate";
        public const String C_REG_VALUE_UNISTALL_STRING = "UninstallString";
        #endregion

        #region application constansts
        public const String C_APP_NAME_MSI = "MsiExec.exe";
        public const String C_APP_EXTENSION_EXE = ".exe";
        public const String C_APP_FILE_CONFIG_XML = "UninstallConfig.xml";
        #endregion

        #region miscellaneous constants
        public const String C_FILE_UNINSTALL_ISS_NAME = "uninstall.iss";        
        #endregion

        #region button constants
        /// <summary>
        /// The name is the lookup key, which UrlButtonList.GetItemByName compares
        /// case-insensitively; the display name is separate text.
        /// </summary>
        public const String C_BUTTON_NAME_SUPPORT = "Support";        
        public const String C_BUTTON_DISPLAY_NAME_SUPPORT = "Support Information";
        #endregion
    }
}
