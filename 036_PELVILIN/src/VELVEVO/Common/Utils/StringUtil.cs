using System;

using VELVEVO.Common.Objects;

namespace VELVEVO.Common.Utils
{
    /// <summary>
    /// String tests used across the library. RealString, StringEqual and ToLong are also
    /// extensions of string, so "text.RealString()" and "StringUtil.RealString(text)" are the same
    /// call. A null string never throws here.
    /// </summary>
    public static class StringUtil
    {
        /// <summary>
        /// True when the text holds something other than white space.
        /// </summary>
        public static bool RealString(this string str)
        {
            return !string.IsNullOrWhiteSpace(str);
        }

        public static bool EmptyString(string str)
        {
            return !RealString(str);
        }

        public static bool StringEqual(this string str1, string str2, bool ignoreCase = false)
        {
            return string.Equals(str1, str2, GetComparison(ignoreCase));
        }

        /// <summary>
        /// Compares two ids held as text by their numbers when both parse, so "007" equals "7";
        /// otherwise as text.
        /// </summary>
        public static bool StringLongEqual(string str1, string str2, bool ignoreCase = false)
        {
            long value1, value2;
            if (long.TryParse(str1, out value1) && long.TryParse(str2, out value2))
            {
                return value1 == value2;
            }
            return StringEqual(str1, str2, ignoreCase);
        }

        public static bool StringBeginWith(string str, string part)
        {
            return StringContains(str, part, PartialStringOption.Begin);
        }

        public static bool StringEndWith(string str, string part)
        {
            return StringContains(str, part, PartialStringOption.End);
        }

        /// <summary>
        /// Any finds the part anywhere, Begin only at the start and End only at the end; case
        /// counts. A null string or part gives false.
        /// </summary>
        public static bool StringContains(string str, string part, PartialStringOption option)
        {
            if (str == null || part == null)
            {
                return false;
            }
            StringComparison comparison = StringComparison.Ordinal;
            switch (option)
            {
                case PartialStringOption.Begin:
                    return str.StartsWith(part, comparison);
                case PartialStringOption.End:
                    return str.EndsWith(part, comparison);
                default:
                    return str.IndexOf(part, comparison) > -1;
            }
        }

        /// <summary>
        /// Drops the text before the first marker, and the marker itself when removeMarker is set:
        /// "S_OK:done" gives "done". Text without the marker comes back unchanged.
        /// </summary>
        public static string RemoveStringBefore(string str, string marker, bool removeMarker = false)
        {
            if (str != null && !string.IsNullOrEmpty(marker))
            {
                int index = str.IndexOf(marker, StringComparison.Ordinal);
                if (index > -1)
                {
                    return str.Substring(removeMarker ? index + marker.Length : index);
                }
            }
            return str;
        }

        /// <summary>
        /// Turns the two characters "\n" written in a stored text into a real line break.
        /// </summary>
        public static string FixStringWithNewLine(string str)
        {
            if (str != null)
            {
                str = str.Replace("\\r\\n", Environment.NewLine).Replace("\\n", Environment.NewLine);
            }
            return str;
        }

        /// <summary>
        /// The first n characters, or the last n when fromBegin is false; a shorter text comes back
        /// whole.
        /// </summary>
        public static string GetNChars(string str, int n, bool fromBegin = true)
        {
            if (str == null || n < 0 || str.Length <= n)
            {
                return str;
            }
            return fromBegin ? str.Substring(0, n) : str.Substring(str.Length - n);
        }

        /// <summary>
        /// The number an id held as text stands for; 0 when it is not a number.
        /// </summary>
        public static long ToLong(this string str)
        {
            return ConvertUtil.ToLong(str);
        }

        private static StringComparison GetComparison(bool ignoreCase)
        {
            return ignoreCase ? StringComparison.OrdinalIgnoreCase : StringComparison.Ordinal;
        }
    }
}
