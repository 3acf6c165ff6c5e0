/*
 * Formats dates and numbers as strings, where date formats are composite format strings with a {0}
 * placeholder and the DateTime extremes produce an empty string.
 */
using System;

namespace VELVEVO.Common.Utils
{
	public static class FormatUtil
	{
		private const string DEFAULT_DATE_FORMAT = "{0:yyyy-MM-dd}";

		public static string FormatDate(DateTime date, string format = DEFAULT_DATE_FORMAT)
		{
			string str = string.Empty;
			// The bounds are exclusive, so DateTime.MinValue and DateTime.MaxValue both give an
			// empty string.
			if (date > DateTime.MinValue && date < DateTime.MaxValue)
			{
				// An empty format falls back to the default; a null format is passed to
				// string.Format, which throws.
				if (format == string.Empty)
				{
					format = DEFAULT_DATE_FORMAT;
				}
				str = string.Format(format, date);
			}

			return str;
		}

		public static string FormatDate(object obj, string format = DEFAULT_DATE_FORMAT)
		{
			if (obj is DateTime)
			{
				DateTime oDate = (DateTime)obj;
				return FormatDate(oDate, format);
			}
			return string.Empty;
		}

		public static string FormatDate(DateTime? date)
		{
			if (date.HasValue)
			{
				return FormatDate(date.Value, DEFAULT_DATE_FORMAT);
			}
			return string.Empty;
		}

		public static string FormatFileDate(DateTime fileDate)
		{
			return FormatDate(fileDate, "{0:M/d/yyyy h:mm tt}");
		}

		public static string FormatDBDate(DateTime fileDate)
		{
			return FormatDate(fileDate, DEFAULT_DATE_FORMAT);
		}

		/// <summary>
		/// Left-pads with zeros to the given width, e.g. (42, 5) gives "00042"; longer numbers are
		/// not cut.
		/// </summary>
		public static string FormatNumber(long number, int digits)
		{
			string str = number.ToString();
			int lenDiff = digits - str.Length;
			if (lenDiff > 0)
			{
				str = new string('0', lenDiff) + str;
			}
			return str;
		}

		/// <summary>
		/// Eight hex digits of the int's bit pattern: 255 gives "0x000000FF" and -1 gives
		/// "0xFFFFFFFF".
		/// </summary>
		public static string FormatErrorNumber(int hr)
		{
			return string.Format("0x{0:X8}", hr);
		}
	}
}
