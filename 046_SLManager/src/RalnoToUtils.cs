using System.Configuration;

namespace SLManager
{
    internal static class RalnoToUtils
    {
        /// <summary>
        /// The appSettings value of key in the program's .config, or defaultValue when it has none.
        /// </summary>
        internal static string GetAppSetting(string key, string defaultValue)
        {
            string value = ConfigurationManager.AppSettings[key];
            return string.IsNullOrEmpty(value) ? defaultValue : value;
        }
    }
}
