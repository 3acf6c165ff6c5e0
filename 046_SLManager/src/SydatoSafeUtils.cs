using System;
using System.Text;

namespace SLManager
{
    /// <summary>
    /// The field codecs of the online licence file (LicenseInfo, OnlineInfo) and the wording of the return
    /// codes of GraphICOnline.dll. Numbers are little-endian; a string is a length byte followed by its ASCII
    /// characters; a date is 6 bytes: year - 1900, month, day, hour, minute, second. All zero bytes are an
    /// unset date (DateTime.MinValue), and a date that does not fit is written as unset.
    /// </summary>
    internal static class SydatoSafeUtils
    {
        internal static long GetIntFromBytes(byte[] bytes, int index, int length)
        {
            long value = 0;
            for (int i = length - 1; i >= 0; i--)
            {
                value = (value << 8) | bytes[index + i];
            }
            return value;
        }

        internal static byte[] GetBytesFromInt(int value, int length)
        {
            byte[] bytes = new byte[length];
            for (int i = 0; i < length; i++)
            {
                bytes[i] = (byte)(value >> (8 * i));
            }
            return bytes;
        }

        internal static byte GetByteFromBoolean(bool value)
        {
            return (byte)(value ? 1 : 0);
        }

        internal static string GetASCIIStringFromBytes(byte[] bytes, int index, int length)
        {
            return Encoding.ASCII.GetString(bytes, index, length).TrimEnd('\0');
        }

        /// <summary>
        /// The length in sizeLength bytes, then at most maxLength characters.
        /// </summary>
        internal static byte[] GetBytesFromString(string text, int maxLength, int sizeLength)
        {
            byte[] chars = Encoding.ASCII.GetBytes(text ?? string.Empty);
            int length = Math.Min(chars.Length, maxLength);
            byte[] bytes = new byte[sizeLength + length];
            Array.Copy(GetBytesFromInt(length, sizeLength), bytes, sizeLength);
            Array.Copy(chars, 0, bytes, sizeLength, length);
            return bytes;
        }

        internal static byte[] GetBytesFromDate(DateTime date)
        {
            if (date.Year <= 1900 || date.Year > 2155)
            {
                return new byte[6];
            }
            return new byte[] { (byte)(date.Year - 1900), (byte)date.Month, (byte)date.Day,
                                (byte)date.Hour, (byte)date.Minute, (byte)date.Second };
        }

        internal static DateTime GetDateTimeFromBytes(byte[] bytes, int index, int length)
        {
            if (bytes[index + 1] == 0)
            {
                return DateTime.MinValue;
            }
            return new DateTime(1900 + bytes[index], bytes[index + 1], bytes[index + 2],
                                bytes[index + 3], bytes[index + 4], bytes[index + 5]);
        }

        internal static DateTime GetDateFromBytes(byte[] bytes, int index, int length)
        {
            return GetDateTimeFromBytes(bytes, index, length).Date;
        }

        /// <summary>
        /// The message for a return code of GraphICOnline.dll; defaultMessage (or the bare code) for one
        /// it does not know.
        /// </summary>
        internal static string GetErrorMessage(int code, string defaultMessage)
        {
            switch (code)
            {
                case 2:
                    return "The online license file cannot be read.";
                case 3:
                    return "The online license file cannot be saved.";
                case 14:
                    return "There is no online license file yet.";
                default:
                    return string.IsNullOrEmpty(defaultMessage) ? "Online license file error " + code + "." : defaultMessage;
            }
        }
    }
}
