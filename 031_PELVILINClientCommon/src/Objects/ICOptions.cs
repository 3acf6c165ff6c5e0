/*
 * Stores client settings as name-value pairs, added either as pairs or as equation strings parsed
 * by NameValuePair.FromEquation. Names beginning with "*" are hidden settings, such as the last
 * open folder id, and are marked inactive when parsed. OutputToEquationList turns the pairs back
 * into equation strings, which a caller can save and later re-add line by line through
 * Add(string). GetOption reads a value by name.
 */
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System;
using System.Collections.Generic;

namespace PELVILIN.Client.Common.Objects
{
    public class ICOptions
    {
        public NameValuePairList OptionList { get; set; } = new NameValuePairList();
        public const string OPTION_NAME_SERVER_URL_OLD = "Cloud URL";
        public const string OPTION_NAME_SERVER_URL = "URL";
        public const string OPTION_NAME_LOGIN = "Login";
        public const string OPTION_NAME_WORKING_FOLDER = "Working Folder";
        public const string OPTION_NAME_LAST_FOLDER_ID = "*LastOpenFolderId";
        public const string OPTION_NAME_USE_VAULT_DIRECT = "Use Vault Direct";

        /// <summary>
        /// Boolean options are stored as these words, not as true or false.
        /// </summary>
        public const string OPTION_VALUE_TRUE = "Yes";
        public const string OPTION_VALUE_FALSE = "No";

        private const string OPTION_HIDDEN_NAME_PREFIX = "*";

        public ICOptions()
        {
        }

        public bool Add(NameValuePair item)
        {
            if (item != null)
            {
                OptionList.Add(item);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns false for input rejected by StringUtil.RealString and for text that FromEquation
        /// cannot parse. Only this path applies the hidden-prefix rule; a pair passed straight to
        /// Add(NameValuePair) keeps its own Active value. Duplicate names are not checked.
        /// </summary>
        public bool Add(string equation)
        {
            if (StringUtil.RealString(equation))
            {
                NameValuePair item = NameValuePair.FromEquation(equation);
                if (item != null)
                {
                    if (item.Name.StartsWith(OPTION_HIDDEN_NAME_PREFIX))
                        item.Active = false;

                    return Add(item);
                }
            }
            return false;
        }

        public List<string> OutputToEquationList()
        {
            List<string> lst = new List<string>();
            if (OptionList != null && OptionList.Count > 0)
            {
                foreach (NameValuePair item in OptionList.List)
                {
                    lst.Add(item.OutputToEquation());
                }
            }
            return lst;
        }

        /// <summary>
        /// Returns an empty string, not null, for a missing option, so an absent option looks the
        /// same as an empty one; use GetOptionObject when the difference matters.
        /// </summary>
        public string GetOption(string name)
        {
            NameValuePair item = this.OptionList.GetItemByName(name);
            if (item != null)
                return item.Value;
            return string.Empty;

        }

        public NameValuePair GetOptionObject(string name)
        {
            return this.OptionList.GetItemByName(name);
        }
    }
}
