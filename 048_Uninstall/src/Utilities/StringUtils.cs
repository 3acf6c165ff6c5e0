/*
 * String helpers: a string is valid unless it is null, empty or whitespace, and equality ignores
 * case and is false when either side is invalid.
 */
using System;

namespace Uninstall.Utilities
{
	public static class StringUtils
	{
		public static bool StringValid(this string input)
		{
			return (!String.IsNullOrWhiteSpace(input));
		}
		
		public static bool StringEqual(string s1, string s2)
		{
			// also do case insensitive compare
			return (StringValid(s1) && StringValid(s2) &&
				(String.Compare(s1, s2, true) == 0));
		}

		public static bool StringContain(string szMainString, string szTest)
		{
			return ((szMainString.ToLower()).IndexOf(szTest.ToLower())>-1);
		}

		// here we are checking simple digits only
		public static bool IsNumeric(string input)
		{
			// An empty string has nothing to reject, so it returns true.
			foreach (char c in input)
			{
				if (!Char.IsDigit(c))
				{
					return false;
				}
			}

			return true;
		}
	}
}
