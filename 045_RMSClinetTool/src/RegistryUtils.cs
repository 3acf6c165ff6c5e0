/*
 * Reads, writes and clears values under HKEY_LOCAL_MACHINE, and reports any failure to the user in
 * a message box instead of throwing. Callers get a key from GetRegistryKey and then pass it to the
 * value helpers. Those helpers do nothing when given a null key and return null, empty, zero or
 * false. SystemUtils supplies the bitness checks that choose the registry view, lenient converters
 * that turn missing values into empty strings or 0, and the error dialog.
 */
using Microsoft.Win32;
using System;
using System.Windows.Forms;
using System.Security.AccessControl;


namespace RMSClinetTool
{
    public static class RegistryUtils
    {
        public const string REGISTRY_KEY_SEPARATER = "\\";
        /// <summary>
        /// A 64-bit process, or any process on a 32-bit OS, uses the default LocalMachine root.
        /// Only a 32-bit process on a 64-bit OS opens the 32-bit view explicitly through
        /// OpenBaseKey.
        /// </summary>
        public static RegistryKey GetLocalMachineKey()
        {
            if (SystemUtils.Is64bitProcess())
            {
                return Registry.LocalMachine;
            }
            else
            {
                if (SystemUtils.Is64bitSystem())
                {
                    return RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32);
                }
                else
                {
                    return Registry.LocalMachine;
                }
            }
        }

        /// <summary>
        /// When writable is true, CreateSubKey creates the key if it is absent and opens it for
        /// writing. Otherwise OpenSubKey opens it read-only and yields null when it does not exist.
        /// Errors are shown to the user and null is returned, so callers must check for null and
        /// dispose any key they receive.
        /// </summary>
        public static RegistryKey GetRegistryKey(string keyName, bool writable)
        {
            try
            {
                RegistryKey localMachine = GetLocalMachineKey();
                if (localMachine != null)
                {
                    RegistryKey theKey = null;
                    if (writable)
                    {
                        theKey = localMachine.CreateSubKey(keyName);
                    }
                    else
                    {
                        theKey = localMachine.OpenSubKey(keyName);
                    }
                    return theKey;
                }
            }
            catch (System.Security.SecurityException ex)
            {
                SystemUtils.ShowError(Properties.Resources.IDS_ERR_MSG_SECURITY, ex);
            }
            catch (System.Exception ex)
            {
                SystemUtils.ShowError(Properties.Resources.IDS_ERR_MSG_SYSTEM, ex);
            }
            return null;
        }
        public static object GetRegistryValue(RegistryKey theKey, string valueName)
        {
            if (theKey != null)
            {
                return theKey.GetValue(valueName);
            }
            return null;
        }

        public static string GetRegistryValueString(RegistryKey theKey, string valueName)
        {

            // A missing value and a null key both come back as an empty string. A present value is
            // converted with ToString and trimmed.
            return SystemUtils.ToString(GetRegistryValue(theKey, valueName));

        }

        public static int GetRegistryValueInt(RegistryKey theKey, string valueName)
        {
            // A missing value, a null key and a value that cannot be converted all yield 0, so a
            // stored 0 cannot be told apart from absence.
            return SystemUtils.ToInt(GetRegistryValue(theKey, valueName));
        }

        /// <summary>
        /// Returns true only when the write completed. A null key returns false without showing any
        /// message.
        /// </summary>
        public static bool SetRegistryValue(RegistryKey key, string valueName, object oValue)
        {
            try
            {
                if (key != null)
                {
                    key.SetValue(valueName, oValue);
                    return true;
                }
            }
            catch (System.Security.SecurityException ex)
            {
                SystemUtils.ShowError(Properties.Resources.IDS_ERR_MSG_SECURITY, ex);
            }
            catch (System.Exception ex)
            {
                SystemUtils.ShowError(Properties.Resources.IDS_ERR_MSG_SYSTEM, ex);
            }
            return false;
        }


        /// <summary>
        /// Removes every value stored directly in this key and leaves its subkeys and the key
        /// itself in place. If a deletion fails midway, the values already removed stay deleted,
        /// and false is returned after the error dialog.
        /// </summary>
        public static bool DeleteKeyValues(RegistryKey key)
        {
            try
            {
                if (key != null)
                {
                    string[] valueNames = key.GetValueNames();
                    foreach (string valueName in valueNames)
                    {
                        key.DeleteValue(valueName);
                    }
                    return true;
                }
            }
            catch (System.Security.SecurityException ex)
            {
                SystemUtils.ShowError(Properties.Resources.IDS_ERR_MSG_SECURITY, ex);
            }
            catch (System.Exception ex)
            {
                SystemUtils.ShowError(Properties.Resources.IDS_ERR_MSG_SYSTEM, ex);
            }
            return false;
        }
    }

    public static class SystemUtils
    {
        public static bool Is64bitProcess()
        {
            return System.Environment.Is64BitProcess;
        }
        public static bool Is64bitSystem()
        {
            return System.Environment.Is64BitOperatingSystem;
        }

        public static int ToInt(object input)
        {
            int result = 0;
            try
            {
                // Conversion failures are swallowed and give 0. For example, "42" gives 42, while
                // "abc" or a number beyond the int range gives 0.
                if (input != null && input != DBNull.Value)
                {
                    result = Convert.ToInt32(input);
                }
            }
            catch
            {
                result = 0;
            }
            return result;
        }

        public static string ToString(object input)
        {
            if (input != null && input != DBNull.Value)
            {
                return input.ToString().Trim();
            }
            return string.Empty;
        }

        public static void ShowError(string error, Exception ex)
        {
            if (ex != null)
            {
                // The exception text is inserted through a format resource and appended after the
                // generic message.
                error = error + " " + string.Format(Properties.Resources.IDS_ERR_MSG_EXCEPTION, ex.Message);
            }
            // The dialog is modal, so the caller waits until the user dismisses it.
            System.Windows.Forms.MessageBox.Show(error, Properties.Resources.IDS_MSG_TITLE);

        }
    }
}
