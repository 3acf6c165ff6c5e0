/*
 * Holds one candidate password and checks it against length limits, a no-space rule and
 * character-category rules, and also builds random passwords from a category's character set.
 * Callers set MinLength, MaxLength and Rules, then call Verify or VerifyWithResult, and Verify
 * records why it failed in Message. ContainsRule tests one category and writes that category's
 * failure text into Message before answering, so whichever check returns false leaves its own text
 * behind. GetNumberRequired turns the Rules value into a category count that is used only for
 * AnyTwo, AnyThree and All. The static Generate draws characters from the set chosen by
 * GetStringByPasswordRule.
 */
using System;
using System.Linq;
using System.Text;

namespace VELVEVO.Common.Objects
{
    public class Password
    {
        const string lower  = "abcdefghijklmnopqrstuvwxyz";
        const string upper  = "ABCDEFGHIJKLMNOPQRSTUVWXYZ";
        const string digits = "0123456789";
        const string symbol = "`~!@#$%^*()_[]{}|";
        /// <summary>
        /// Holds letters and digits but no symbols: ContainsRule trims these off a password to find
        /// a special character, and Alphanumeric generation draws from it.
        /// </summary>
        const string allChars = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789";
        /// <summary>
        /// Holds the text being checked; Verify reads its Length, so it must not be null.
        /// </summary>
        private string m_password;

        /// <summary>
        /// Uses a minimum of 8 and a maximum of 0, which Verify treats as no upper limit.
        /// </summary>
        public Password(string password) : this (password, 8, 0)
        {
        }

        public Password(string password, int minLength) : this(password, minLength, 0)
        {
        }

        public Password(string password, int minLength, int maxLenth)
        {
            m_password = password;
            MinLength = minLength;
            MaxLength = maxLenth;
        }

        public int MinLength
        {
            get;
            set;
        }

        public int MaxLength
        {
            get;
            set;
        }

        public string Message
        {
            get;
            private set;
        }

        public PasswordRules Rules
        {
            get;
            set;
        }

        public bool Verify()
        {
            if (m_password.Length < MinLength)
            {
                this.Message = "Password is too short";
                return false;
            }

            // A MaxLength of zero or below turns this check off.
            if (MaxLength > 0 && m_password.Length > MaxLength)
            {
                this.Message = "Password is too long";
                return false;
            }

            // Only the plain space character is rejected here; tabs and other whitespace pass this
            // check.
            if (m_password.IndexOf(" ") > -1)
            {
                this.Message = "Password contains space";
                return false;
            }

            // handle special case of customized rule
            bool ret = true;
            int require = GetNumberRequired();
            // These three composite values are compared exactly, not as bit flags: the password
            // passes when it has at least the required number of the four categories, e.g.
            // AnyThree on "abc123" finds lower case and digits, so result 2 is below 3 and it
            // fails with the count message.
            if (Rules == PasswordRules.AnyTwo ||
                Rules == PasswordRules.AnyThree ||
                Rules == PasswordRules.All)
            {
                int result = 0;
                if (ContainsRule(PasswordRules.LowerCase)) result++;
                if (ContainsRule(PasswordRules.UpperCase)) result++;
                if (ContainsRule(PasswordRules.Digit)) result++;
                if (ContainsRule(PasswordRules.SpecialChar)) result++;

                if (result < require)
                {
                    this.Message = "Password only contains " + result + " of " + require + " required catagories";
                    ret = false;
                }
                return ret;
            }

            // check password rules...
            if (Convert.ToBoolean(this.Rules & PasswordRules.LowerCase))
            {
                ret = ContainsRule(PasswordRules.LowerCase);
                if (ret == false)
                    return ret;
            }

            if (Convert.ToBoolean(this.Rules & PasswordRules.UpperCase))
            {
                ret = ContainsRule(PasswordRules.UpperCase);
                if (ret == false)
                    return ret;
            }

            if (Convert.ToBoolean(this.Rules & PasswordRules.Digit))
            {
                ret = ContainsRule(PasswordRules.Digit);
                if (ret == false)
                    return ret;
            }

            if (Convert.ToBoolean(this.Rules & PasswordRules.SpecialChar))
            {
                ret = ContainsRule(PasswordRules.SpecialChar);
                if (ret == false)
                    return ret;
            }

            return true;

        }

        /// <summary>
        /// Wraps Verify, copying Message onto a FAILURE result when the check fails.
        /// </summary>
        public ProcessResult VerifyWithResult()
        {
            if (this.Verify())
                return ProcessResult.SUCCESS;

            ProcessResult result = ProcessResult.FAILURE;
            result.Message = this.Message;

            return result;
        }

        bool ContainsRule(PasswordRules rules)
        {
            switch (rules)
            {
                case PasswordRules.LowerCase:
                    this.Message = "Password does not contain any lower case letter";
                    return m_password.IndexOfAny(lower.ToCharArray()) >= 0;

                case PasswordRules.UpperCase:
                    this.Message = "Password does not contain any upper case letter";
                    return m_password.IndexOfAny(upper.ToCharArray()) >= 0;

                case PasswordRules.Digit:
                    this.Message = "Password does not contain any number";
                    return m_password.IndexOfAny(digits.ToCharArray()) >= 0;

                case PasswordRules.SpecialChar:
                    this.Message = "Password does not contain any special character";
                    // Trim strips letters and digits from both ends and stops at the first other
                    // character, so anything left proves at least one character outside a-z, A-Z
                    // and 0-9: "ab!cd" trims to "!" and passes, while "a1b2" trims to empty and
                    // fails. Any such character counts, not just those in symbol.
                    return m_password.Trim(allChars.ToCharArray()).Length > 0;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Verify uses this count only in its composite branch, where it is 2, 3 or 4.
        /// </summary>
        int GetNumberRequired()
        {
            switch (this.Rules)
            {
                case PasswordRules.Digit:
                case PasswordRules.UpperCase:
                case PasswordRules.LowerCase:
                case PasswordRules.SpecialChar:
                    return 1;
                case PasswordRules.MixedCase:
                case PasswordRules.AnyTwo:
                    return 2;
                case PasswordRules.Alphanumeric:
                case PasswordRules.AnyThree:
                    return 3;
                case PasswordRules.All:
                    return 4;
                default:
                    return 0;
            }
        }

        /// <summary>
        /// Each position is picked independently from the rule's character set, so no category is
        /// forced to appear; a length of zero or less gives an empty string.
        /// </summary>
        public static string Generate(int length, PasswordRules rule = PasswordRules.All)
        {
            string chars = GetStringByPasswordRule(rule);

            var result = new StringBuilder();

            for (int i = 0; i < length; i++)
            {
                // The returned value indexes chars directly, so it must stay below chars.Length.
                int value = Utils.DataUtil.GetRandomNumber(0, chars.Length);
                result.Append(chars[value]);
            }

            return result.ToString();
        }

        private static string GetStringByPasswordRule(PasswordRules rule)
        {
            switch (rule)
            {
                case PasswordRules.Digit:
                    return digits;
                case PasswordRules.LowerCase:
                    return lower;
                case PasswordRules.UpperCase:
                    return upper;
                case PasswordRules.MixedCase:
                    return "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ";
                case PasswordRules.Alphanumeric:
                    return allChars;
                default:
                    // AnyTwo, AnyThree, All, SpecialChar and any other value fall through to the
                    // full set of letters, digits and symbols.
                    return lower + upper + digits + symbol;
            }
        }
    }

}
