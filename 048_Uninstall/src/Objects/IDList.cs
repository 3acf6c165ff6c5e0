using System;
using System.Collections.Generic;
using System.Linq;

using Uninstall.Utilities;

namespace Uninstall.Objects
{
    public class IDList
    {
        private List<int> m_list;

        /// <summary>
        /// IDList constructor
        /// </summary>
        public IDList()
        {
            m_list = new List<int>();
        }

        /// <summary>
        /// Get the count
        /// </summary>
        public int Count
        {
            get { return m_list.Count; }
        }

        /// <summary>
        /// Get the List
        /// </summary>
        public List<int> List
        {
            // Returns the backing list itself, so changes made through it change this IDList.
            get { return m_list; }
        }

        /// <summary>
        /// Add a ID object 
        /// </summary>
        /// <param name="item">ID</param>
        public void Add(int item)
        {
            m_list.Add(item);
        }

        /// <summary>
        /// Gets a list of ID objects from a delimited list og IDs
        /// </summary>
        /// <param name="input">delimited list of IDs</param>
        /// <param name="delimiter">character that separate the IDs</param>
        public static IDList FromDelimitedString(String input, String delimiter)
        {
            IDList idList = new IDList();

            if (input.StringValid())
            {
                String[] splits = input.Split(delimiter.ToCharArray());

                foreach (String split in splits)
                {
                    int i = ConvertUtils.ToInt(split, false);

                    idList.Add(i);
                }
            }

            return idList;
        }
    }
}
