using System.Collections.Generic;
using System.Net;

namespace ZenveFen.Objects
{
    // One "name=value" pair of a link's query string
    internal class NameValuePair
    {
        internal string Name { get; set; }
        internal string Value { get; set; }

        internal string OutputText()
        {
            return Name + "=" + Value;
        }
    }

    // The pairs of a link's query string, in the order given
    internal class NameValuePairList
    {
        List<NameValuePair> m_list = new List<NameValuePair>();

        internal List<NameValuePair> List
        {
            get { return m_list; }
        }

        // Adds one raw "name=value" piece of a query string; the value is URL-decoded and
        // empty pieces are skipped
        internal void AddRaw(string raw)
        {
            if (raw.Length == 0)
            {
                return;
            }
            NameValuePair item = new NameValuePair();
            int index = raw.IndexOf('=');
            item.Name = index > -1 ? raw.Substring(0, index) : raw;
            item.Value = index > -1 ? WebUtility.UrlDecode(raw.Substring(index + 1)) : string.Empty;
            m_list.Add(item);
        }
    }
}
