using System.Collections.Generic;

namespace VELVEVO.Common.Objects
{
    /// <summary>
    /// A list of ids, e.g. the documents to ask the server about in one call.
    /// </summary>
    public class LongIDList
    {
        private readonly List<long> m_list = new List<long>();

        public int Count
        {
            get { return m_list.Count; }
        }

        /// <summary>
        /// With unique an id already in the list is not added again, and false is returned.
        /// </summary>
        public bool Add(long id, bool unique = true)
        {
            if (unique && Exists(id))
            {
                return false;
            }
            m_list.Add(id);
            return true;
        }

        public bool Exists(long id)
        {
            return m_list.Contains(id);
        }

        /// <summary>
        /// The ids joined by commas, "1,2,3"; an empty list gives an empty string.
        /// </summary>
        public string ToCSVString()
        {
            return string.Join(",", m_list);
        }
    }
}
