/*
 * Reads typed values from the application's appSettings section, giving back the caller's default
 * when a key is missing or its value cannot be read as the wanted type.
 */
using VELVEVO.Common.Utils;
using System;
using System.Configuration;

namespace PELVILIN.Common.Utils
{
    public static class AppConfigUtil
    {
        #region Public Methods
        public static string GetString(string keyName, string defaultValue)
        {
            string value = ConfigurationManager.AppSettings[keyName];
            // A blank or whitespace-only value counts as missing, but other values come back
            // untrimmed, so " abc " is returned with its spaces.
            if (value == null || value.Trim().Length == 0)
            {
                return defaultValue;
            }
            return value;
        }

        public static int GetInt(string keyName, int defaultValue)
        {
            string value = ConfigurationManager.AppSettings[keyName];
            int result;
            // TryParse fails on a null value, so a missing key also gives the default; parsing
            // uses the current culture, so in GetDouble "1.5" may fail where the decimal separator
            // is a comma.
            if (!int.TryParse(value, out result))
            {
                result = defaultValue;
            }
            return result;
        }

        public static double GetDouble(string keyName, double defaultValue)
        {
            string value = ConfigurationManager.AppSettings[keyName];
            double result;
            if (!double.TryParse(value, out result))
            {
                result = defaultValue;
            }
            return result;
        }

        public static bool GetBool(string keyName, bool defaultValue)
        {
            string value = ConfigurationManager.AppSettings[keyName];
            bool result;

            // bool.TryParse takes "true" or "false" in any letter case; "1" or "yes" give the
            // default.
            if (bool.TryParse(value, out result))
            {
                return result;
            }
            return defaultValue;
        }

        public static DateTime GetDate(string keyName, DateTime defaultDate)
        {
            var value = ConfigurationManager.AppSettings[keyName];

            if (StringUtil.RealString(value))
            {
                DateTime result = ConvertUtil.ToDate(value);
                // A value that converts but is rejected by DateTimeUtil.ValidDate also gives the
                // default.
                if (DateTimeUtil.ValidDate(result))
                {
                    return result;
                }
            }

            return defaultDate;
        }

        public static DateTime GetDate(string keyName)
        {
            // With no default given, a missing or invalid value returns DateTime.MinValue.
            return GetDate(keyName, DateTime.MinValue);
        }
        #endregion
    }
}
