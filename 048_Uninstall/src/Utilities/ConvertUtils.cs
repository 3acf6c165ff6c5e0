using System;
using System.Windows.Forms;

namespace Uninstall.Utilities {
	public  class ConvertUtils {
		 
		 public static string ToString(object input) {
			  // Null and DBNull both map to an empty string, never null.
			  if (input == null || input == DBNull.Value) {
					return string.Empty;
			  }

			  return input.ToString().Trim();
		 }
		 
		 /// <summary>
		 /// Convert the input string to integer.
		 /// </summary>
		 /// <param name="input"></param>
		 /// <param name="minOnError">Specifies whether to return Int32.MinValue on converting error.</param>
		 /// <returns></returns>
		 public static int ToInt(string input, bool minOnError = false) {
			 int value = 0;

			 // Int32.MinValue lets callers tell a failed parse apart from a real "0".
			 if (minOnError) {
				 value = Int32.MinValue;
			 }

			 int number;

			 if (!String.IsNullOrEmpty(input) && Int32.TryParse(input, out number)) {
				 value = number;
			 }

			 return value;
		 }
		 
		 /// <summary>
		 /// Convert a double value to integer value.
		 /// </summary>
		 /// <param name="input"></param>
		 /// <returns></returns>
		 public static int ToInt(double input) {
			 // Math.Round rounds halves to even: 2.5 gives 2, 3.5 gives 4.
			 return (int)System.Math.Round(input);
		 }
		 
		 /// <summary>
		 /// Convert the input object to integer value.
		 /// </summary>
		 /// <param name="input"></param>
		 /// <returns></returns>
		 public static int ToInt(object input) {
			 int value = 0;

			 try {
				 if (input != null && input != DBNull.Value) {
					 value = Convert.ToInt32(input);
				 }
			 }
			 catch {
				 // Overflow or unconvertible values give 0, the same as null.
				 value = 0;
			 }

			 return value;
		 }
		 
		 /// <summary>
		 /// Compare two integer values represented as string.
		 /// </summary>
		 /// <param name="s1">The value represented as string.</param>
		 /// <param name="s2">The 2nd string represents a int value.</param>
		 /// <returns>Returns true if s2 value greater (or equal) to s1, otherwise returns false.</returns>
		 public static bool CompareInt(string s1, string s2) {
			 // A zero from s1, whether "0" or unparseable text, means no lower bound, so any s2
			 // passes; e.g. ("5","7") is true and ("5","0") false.
			 int v1 = ToInt(s1);

			 if (v1 == 0) {
				 return true;
			 }

			 int v2 = ToInt(s2);

			 if (v2 == 0) {
				 return false;
			 }

			 return v2 >= v1;
		 }
		 
		 public static DateTime ToDate(string input) {
			 DateTime value = DateTime.MinValue;

			 // Failure yields DateTime.MinValue, which CompareDate reads as no date given. Parsing
			 // follows the current culture.
			 if (!String.IsNullOrEmpty(input) && !DateTime.TryParse(input, out value)) {
				 value = DateTime.MinValue;
			 }

			 return value;
		 }
		 
		 public static DateTime ToDate(object input) {
			 DateTime value = DateTime.MinValue;

			 if (input != null && input != DBNull.Value) {
				 try {
					 value = Convert.ToDateTime(input);
				 }
				 catch {
					 value = DateTime.MinValue;
				 }
			 }

			 return value;
		 }
		 
		 public static DateTime ToInstallDate(string input) {
			 // Eight digits are read as yyyyMMdd, so "20190315" gives 15 March 2019. Input must
			 // not be null, and digits naming no real date make the constructor throw.
			 if (input.Length == 8 && StringUtils.IsNumeric(input)) {
				 int year = ToInt(input.Substring(0, 4));
				 int month = ToInt(input.Substring(4, 2));
				 int day = ToInt(input.Substring(6, 2));

				 return new DateTime(year, month, day);
			 }

			 return ToDate(input);
		 }
		 
		 /// <summary>
		 /// Compare two date values, one is represented as string.
		 /// </summary>
		 /// <param name="s1">A date value represented as string.</param>
		 /// <param name="s2">A date value represented as string.</param>
		 /// <returns>Returns true if s2 value greater (or equal) to s1, otherwise returns false.</returns>
		 public static bool CompareDate(string s1, string s2) {
			 DateTime dt1 = ToDate(s1);

			 if (dt1 == DateTime.MinValue) {
				 return true;
			 }

			 DateTime dt2 = ToDate(s2);

			 if (dt2 == DateTime.MinValue) {
				 return false;
			 }

			 return dt2 >= dt1;
		 }
		 
		 public static bool ToBoolean(object input) {
			 return (input != null && input != DBNull.Value && Convert.ToBoolean(input));
		 }
		 
		 public static bool ToBoolean(string input) {
			 if (!String.IsNullOrEmpty(input)) {
				 if (String.Compare(input, "TRUE", true) == 0) {
					 return true;
				 }

				 if (String.Compare(input, "Yes", true) == 0) {
					 return true;
				 }

				 if (String.Compare(input, "1", true) == 0) {
					 return true;
				 }

				 int number;

				 // Any nonzero integer, such as "-2", counts as true.
				 if (Int32.TryParse(input, out number)) {
					 return ToBoolean(number);
				 }
			 }

			 return false;
		 }
		 
		 public static bool ToBoolean(int input) {
			 return (input != 0);
		 }
		 
		 public static float ToFloat(string input) {
			 float value = 0.0f;

			 if (!String.IsNullOrEmpty(input) && !Single.TryParse(input, out value)) {
				 value = 0.0f;
			 }

			 return value;
		 }
		 
		 public static float ToFloat(object input) {
			 float value = 0.0f;

			 try {
				 if (input != null && input != DBNull.Value) {
					 value = Convert.ToSingle(input);
				 }
			 }
			 catch {
				 // silent
			 }

			 return value;
		 }
		 
		 public static Version ToVersion(string input) {
			 if (StringUtils.StringValid(input)) {
				 try {
					 // Version needs two to four numeric parts, so "1" alone returns null.
					 return new Version(input);
				 }
				 catch {
					 // silent
				 }
			 }

			 return null;
		 }
		 
		 /// <summary>
		 /// Compare two version values, one is represented as string.
		 /// </summary>
		 /// <param name="s1">A version value represented as string.</param>
		 /// <param name="s2">A version value represented as string.</param>
		 /// <returns>Returns true if s2 value greater (or equal) to s1, otherwise returns false.</returns>
		 public static bool CompareVersion(string s1, string s2) {
			 Version v1 = ToVersion(s1);

			 // A missing or unparseable s1 means no minimum version, so any s2 passes.
			 if (v1 == null) {
				 return true;
			 }

			 Version v2 = ToVersion(s2);

			 if (v2 == null) {
				 return false;
			 }

			 return v2 >= v1;
		 }
		 
		 public static bool To64Bit(string input) {
			 // Anything StringEqual does not match to "x86" is treated as 64-bit.
			 return (!StringUtils.StringEqual(input, "x86"));
		 }
	}
}
