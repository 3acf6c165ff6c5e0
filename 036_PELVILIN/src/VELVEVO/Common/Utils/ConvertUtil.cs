using System;
using System.Globalization;

namespace VELVEVO.Common.Utils
{
    /// <summary>
    /// Converts loosely typed values (grid cells, option text, property text) into typed ones.
    /// Null, DBNull and text that does not parse give the type's empty value instead of an
    /// exception.
    /// </summary>
    public static class ConvertUtil
    {
        public static long ToLong(object obj)
        {
            if (IsNull(obj))
            {
                return 0;
            }
            if (obj is IConvertible && !(obj is string))
            {
                try
                {
                    return Convert.ToInt64(obj, CultureInfo.InvariantCulture);
                }
                catch (Exception)
                {
                    return 0;
                }
            }
            long result;
            long.TryParse(obj.ToString().Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out result);
            return result;
        }

        /// <summary>
        /// With positiveOnly a negative number gives 0; a CRC or a size is read with it off.
        /// </summary>
        public static int ToInt(object obj, bool positiveOnly = true)
        {
            long value = ToLong(obj);
            if (value > int.MaxValue || value < int.MinValue || (positiveOnly && value < 0))
            {
                return 0;
            }
            return (int)value;
        }

        /// <summary>
        /// True for true, a non-zero number, and the texts "true", "yes", "y" and "1" in any case.
        /// </summary>
        public static bool ToBoolean(object obj)
        {
            if (IsNull(obj))
            {
                return false;
            }
            if (obj is bool)
            {
                return (bool)obj;
            }
            if (obj is string)
            {
                string text = ((string)obj).Trim();
                return text.Equals("true", StringComparison.OrdinalIgnoreCase)
                    || text.Equals("yes", StringComparison.OrdinalIgnoreCase)
                    || text.Equals("y", StringComparison.OrdinalIgnoreCase)
                    || text == "1";
            }
            return ToLong(obj) != 0;
        }

        /// <summary>
        /// Null and DBNull give an empty string.
        /// </summary>
        public static string ToString(object obj)
        {
            if (IsNull(obj))
            {
                return string.Empty;
            }
            return Convert.ToString(obj, CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// A value that is no date gives DateTime.MinValue, which DateTimeUtil.ValidDate rejects.
        /// </summary>
        public static DateTime ToDate(object obj)
        {
            if (IsNull(obj))
            {
                return DateTime.MinValue;
            }
            if (obj is DateTime)
            {
                return (DateTime)obj;
            }
            DateTime result;
            string text = obj.ToString();
            if (DateTime.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, out result)
                || DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out result))
            {
                return result;
            }
            return DateTime.MinValue;
        }

        /// <summary>
        /// Decodes base64 text; empty or broken text gives null.
        /// </summary>
        public static byte[] ToByteArray(string base64)
        {
            if (StringUtil.RealString(base64))
            {
                try
                {
                    return Convert.FromBase64String(base64);
                }
                catch (FormatException)
                {
                }
            }
            return null;
        }

        public static string ToBase64String(byte[] data)
        {
            if (data != null)
            {
                return Convert.ToBase64String(data);
            }
            return null;
        }

        /// <summary>
        /// The text a property value is stored as: dates in round-trip form, numbers and booleans
        /// culture-free, so ToDate and the number parsers read them back on any machine.
        /// </summary>
        public static string ToStringData(object obj)
        {
            if (IsNull(obj))
            {
                return null;
            }
            if (obj is DateTime)
            {
                return ((DateTime)obj).ToString("o", CultureInfo.InvariantCulture);
            }
            return Convert.ToString(obj, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The stored text as the type named by dataType, for a database parameter; missing or
        /// unreadable text gives DBNull, and Empty or Object leaves the text as it is.
        /// </summary>
        public static object ToDBObject(string value, TypeCode dataType)
        {
            if (value == null)
            {
                return DBNull.Value;
            }
            switch (dataType)
            {
                case TypeCode.Empty:
                case TypeCode.Object:
                case TypeCode.String:
                    return value;
                case TypeCode.DBNull:
                    return DBNull.Value;
                case TypeCode.Boolean:
                    return ToBoolean(value);
                case TypeCode.DateTime:
                    DateTime date = ToDate(value);
                    return DateTimeUtil.ValidDate(date) ? (object)date : DBNull.Value;
                default:
                    try
                    {
                        return Convert.ChangeType(value, dataType, CultureInfo.InvariantCulture);
                    }
                    catch (Exception)
                    {
                        return DBNull.Value;
                    }
            }
        }

        private static bool IsNull(object obj)
        {
            return obj == null || obj is DBNull;
        }
    }
}
