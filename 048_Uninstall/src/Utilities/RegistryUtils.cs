/*
 * Opens keys and reads values under HKEY_LOCAL_MACHINE in a chosen 32-bit or 64-bit registry view.
 * GetLocalMachineKey picks the hive for the requested view, given the current process and OS. The
 * LM helpers pass that hive to GetKey, GetSubKeyList and GetRegistryValue, which return null when
 * the hive or key is missing. Typed readers convert the raw value through ConvertUtils.
 */
using System;
using System.IO;
using Microsoft.Win32;

namespace Uninstall.Utilities
{
    public static class RegistryUtils
    {
        #region -
        /// <summary>
        /// Registry.LocalMachine is returned when the process already sees the wanted view;
        /// otherwise that view is opened explicitly. Asking for 64-bit from a process on a 32-bit
        /// OS gives null, which each helper below treats as not found.
        /// </summary>
        public static RegistryKey GetLocalMachineKey(bool bit64)
        {
            if (bit64)
            {
                // here are only 64-bit machines
                if (SystemUtils.Is64BitProcess())
                {
                    return Registry.LocalMachine;
                }
                else if (SystemUtils.Is64BitSystem())
                {
                    return RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64);
                }
            }
            else
            {
                // 64-bit machine but you are looking for 32-bit keys from a 32 bit process
                if (!SystemUtils.Is64BitProcess())
                {
                    return Registry.LocalMachine;
                }
                else
                {
                    return RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32);
                }
            }

            return null;
        }

        /// <summary>
        /// The returned key is open and must be disposed by the caller, as InstallUtils does with
        /// using.
        /// </summary>
        public static RegistryKey GetLMKey(string keyName, bool bit64)
        {
            return GetKey(GetLocalMachineKey(bit64), keyName);
        }

        public static string[] GetLMSubKeyList(string keyName, bool bit64)
        {
            return GetSubKeyList(GetLocalMachineKey(bit64), keyName);
        }

        public static string GetLMRegistryValueString(string key, string valueName, bool bit64)
        {
            return GetRegistryValueString(GetLocalMachineKey(bit64), key, valueName);
        }

        /// <summary>
        /// Joins with Path.Combine, which uses backslashes on Windows; a part starting with a
        /// backslash counts as rooted and discards the parts before it.
        /// </summary>
        public static string CombineRegistryKey(params string[] keys)
        {
            return Path.Combine(keys);
        }

        public static RegistryKey GetKey(RegistryKey hive, string keyName)
        {
            if (hive != null)
            {
                return hive.OpenSubKey(keyName);
            }

            return null;
        }

        public static string[] GetSubKeyList(RegistryKey key)
        {
            if (key != null)
            {
                return key.GetSubKeyNames();
            }

            return null;
        }

        /// <summary>
        /// Opens and disposes the subkey itself; null when the hive or subkey is missing.
        /// </summary>
        public static string[] GetSubKeyList(RegistryKey hive, string keyName)
        {
            if (hive != null)
            {
                using (RegistryKey key = hive.OpenSubKey(keyName))
                {
                    if (key != null)
                    {
                        return GetSubKeyList(key);
                    }
                }
            }

            return null;
        }

        public static object GetRegistryValue(RegistryKey hive, string keyName,
            string valueName)
        {
            if (hive != null)
            {
                // The subkey is disposed before returning; GetValue gives null for an absent
                // value.
                using (RegistryKey key = hive.OpenSubKey(keyName))
                {
                    if (key != null)
                    {
                        return key.GetValue(valueName);
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// These hive-based overloads open keyName afresh on each call.
        /// </summary>
        public static string GetRegistryValueString(RegistryKey hive, string keyName, string valueName)
        {
            return ConvertUtils.ToString(GetRegistryValue(hive, keyName, valueName));
        }

        public static int GetRegistryValueInt(RegistryKey hive, string keyName, string valueName)
        {
            return ConvertUtils.ToInt(GetRegistryValue(hive, keyName, valueName));
        }

        public static DateTime GetRegistryValueDate(RegistryKey hive, string keyName, string valueName)
        {
            return ConvertUtils.ToDate(GetRegistryValue(hive, keyName, valueName));
        }

        public static object GetRegistryValue(RegistryKey key, string valueName)
        {
            if (key != null)
            {
                return key.GetValue(valueName);
            }

            return null;
        }

        public static string GetRegistryValueString(RegistryKey key, string valueName)
        {
            return ConvertUtils.ToString(GetRegistryValue(key, valueName));
        }

        public static int GetRegistryValueInt(RegistryKey key, string valueName)
        {
            return ConvertUtils.ToInt(GetRegistryValue(key, valueName));
        }

        /// <summary>
        /// Unlike the hive-based overload, this reads the value as text and parses it with
        /// ToInstallDate.
        /// </summary>
        public static DateTime GetRegistryValueDate(RegistryKey key, string valueName)
        {
            return ConvertUtils.ToInstallDate(GetRegistryValueString(key, valueName));
        }
        #endregion
    }
}
