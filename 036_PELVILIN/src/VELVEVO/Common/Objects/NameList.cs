using System.Collections.Generic;

namespace VELVEVO.Common.Objects
{
    /// <summary>
    /// A list of strings that is joined into one text with Separator, e.g. the sections of a
    /// storage path.
    /// </summary>
    public class NameList
    {
        public const string DEFAULT_SEPARATOR = ",";

        private readonly List<string> m_list = new List<string>();

        public string Separator { get; set; } = DEFAULT_SEPARATOR;

        public List<string> List
        {
            get { return m_list; }
        }

        public int Count
        {
            get { return m_list.Count; }
        }

        public string[] StringArray
        {
            get { return m_list.ToArray(); }
        }

        public void Add(string name)
        {
            m_list.Add(name);
        }

        /// <summary>
        /// With unique a name already in the list (same case) is not added again, and false is
        /// returned.
        /// </summary>
        public bool Add(string name, bool unique)
        {
            if (unique && m_list.Contains(name))
            {
                return false;
            }
            m_list.Add(name);
            return true;
        }

        public void Insert(int index, string name)
        {
            m_list.Insert(index, name);
        }

        /// <summary>
        /// The names joined by Separator, with one more Separator at the end when endWithSeparator
        /// is set.
        /// </summary>
        public string OutputToText(bool endWithSeparator)
        {
            string text = string.Join(Separator, m_list);
            if (endWithSeparator)
            {
                text += Separator;
            }
            return text;
        }

        /// <summary>
        /// Cuts the text into pieces of size characters: "00000000000000000123" with 4 gives
        /// "0000", "0000", "0000", "0000", "0123". When the length is not a multiple of size the
        /// short piece is the last one, or the first one when fromEnd is set ("12345" with 2 gives
        /// "12", "34", "5", or with fromEnd "1", "23", "45"). Null or empty text gives an empty
        /// list.
        /// </summary>
        public static NameList BreakupString(string text, int size, bool fromEnd)
        {
            NameList list = new NameList();
            if (!string.IsNullOrEmpty(text) && size > 0)
            {
                int first = fromEnd ? text.Length % size : 0;
                if (first > 0)
                {
                    list.Add(text.Substring(0, first));
                }
                for (int i = first; i < text.Length; i += size)
                {
                    list.Add(text.Substring(i, System.Math.Min(size, text.Length - i)));
                }
            }
            return list;
        }
    }
}
