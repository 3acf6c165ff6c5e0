/*
 * Builds status strings from a prefix and fields joined by ":", such as "E_FAIL:text",
 * "FILE:name:msg", "FILE:msg" and "S_OK:msg".
 */
using VELVEVO.Common.Utils;

namespace VELVEVO.Common.Web
{
    public static class WebMessage
    {
        public const string MESSAGE_OK = "S_OK";
        public const string MESSAGE_FAIL = "E_FAIL";
        public const string MESSAGE_SEPARATOR = ":";
        public const string MESSAGE_FILE = "FILE";
        public const string MESSAGE_TRUE = "S_TRUE";
        public const string MESSAGE_FALSE = "S_FALSE";

        /// <summary>
        /// The error text is appended as it is, so a null error gives "E_FAIL:".
        /// </summary>
        public static string GetErrorMessage(string error)
        {
            return MESSAGE_FAIL + MESSAGE_SEPARATOR + error;
        }

        public static string GetFileMessage(string msg)
        {
            return GetFileMessage(msg, string.Empty);
        }

        /// <summary>
        /// A null or empty name drops the name field, giving "FILE:msg".
        /// </summary>
        public static string GetFileMessage(string msg, string name)
        {
            if (!string.IsNullOrEmpty(name))
                return MESSAGE_FILE + MESSAGE_SEPARATOR + name + MESSAGE_SEPARATOR + msg;
            else
                return MESSAGE_FILE + MESSAGE_SEPARATOR + msg;
        }

        /// <summary>
        /// A null or empty msg gives just "S_OK", with no separator.
        /// </summary>
        public static string GetOKMessage(string msg)
        {
            if (!string.IsNullOrEmpty(msg))
                return MESSAGE_OK + MESSAGE_SEPARATOR + msg;
            else
                return MESSAGE_OK;
        }
    }
}
