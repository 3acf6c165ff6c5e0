/*
 * Holds string name/value pairs and a list of them keyed by name. NameValuePair converts a pair to
 * and from "name=value" text. NameValuePairList builds on that to parse query strings, export a
 * two-column DataTable and join pairs into delimited text. Names stay unique only through
 * Add(NameValuePair), which the two-argument Add and FromQueryString go through. Insert, AddList
 * and the parameterless Add append without a name lookup.
 */
using VELVEVO.Common.Utils;
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;


namespace VELVEVO.Common.Objects
{
    public class NameValuePair : BasePair, IComparable
    {
        public const string COLUMN_NAME_NAME = "Name";
        public const string COLUMN_NAME_VALUE = "Value";

        public NameValuePair() { }
        public NameValuePair(string name)
        {
            Name = name;
        }
        public NameValuePair(string name, string value)
        {
            Name = name;
            Value = value;
        }

        public string Value { get; set; }

        /// <summary>
        /// Orders pairs by Name alone, using culture-sensitive string comparison, and ignores
        /// Value. A null argument sorts before this pair, and any argument that is not a
        /// NameValuePair throws; List.Sort relies on this method.
        /// </summary>
        public int CompareTo(object obj)
        {
            if (obj == null) return 1;
            NameValuePair otherPair = obj as NameValuePair;
            if (otherPair != null)
                return Name.CompareTo(otherPair.Name);
            else
                throw new ArgumentException("Object is not a NameValuePair");
        }

        /// <summary>
        /// Returns only Value, so displaying a pair shows its value, not its name.
        /// </summary>
        public override string ToString()
        {
            return Value;
        }
        /// <summary>
        /// Spaces surround the delimiter, e.g. name "a", delimiter ":" and value "1" give "a : 1".
        /// </summary>
        public string OutputToText(string delimiter)
        {
            return string.Format("{0} {1} {2}", Name, delimiter, Value);
        }
        /// <summary>
        /// Both parts are trimmed, so " a " and " 1 " give "a=1", the form FromEquation reads back.
        /// </summary>
        public string OutputToEquation()
        {
            return string.Format("{0}={1}", Name.Trim(), Value.Trim());
        }
        /// <summary>
        /// Returns null when StringUtil finds no '=' in the text; otherwise the first two pieces
        /// are trimmed, so " a = 1 " gives Name "a" and Value "1".
        /// </summary>
        public static NameValuePair FromEquation(string equation)
        {
            if (StringUtil.StringContains(equation, "=", PartialStringOption.Any))
            {
                string[] result = equation.Split('=');
                return new NameValuePair(result[0].Trim(), result[1].Trim());
            }
            return null;
        }
    }


    public class NameValuePairList
    {
        /// <summary>
        /// Exposed as it is through List, so callers can change it without the name check in Add.
        /// </summary>
        private List<NameValuePair> m_list;

        public NameValuePairList()
        {
            m_list = new List<NameValuePair>();
        }

        public int Count
        {
            get { return m_list.Count; }
        }
        public List<NameValuePair> List
        {
            get { return m_list; }
        }

        public NameValuePair Add()
        {
            NameValuePair item = new NameValuePair();
            m_list.Add(item);
            return item;
        }
        public NameValuePair Add(string name, string value)
        {
            NameValuePair item = new NameValuePair(name, value);
            Add(item);
            return item;
        }
        /// <summary>
        /// If a pair with the same Name exists, only its Value is overwritten, the passed object is
        /// not stored, and false is returned; true means the pair itself was appended.
        /// </summary>
        public bool Add(NameValuePair pair)
        {
            NameValuePair item = GetItemByName(pair.Name);
            if (item == null)
            {
                m_list.Add(pair);
                return true;
            }
            else
            {
                item.Value = pair.Value;
                return false;
            }
        }
        /// <summary>
        /// Inserts at the index without looking up the name, so a duplicate name can be added here.
        /// </summary>
        public void Insert(int index, NameValuePair pair)
        {
            m_list.Insert(index, pair);
        }
        public void Insert(int index, string name, string value)
        {
            NameValuePair item = new NameValuePair(name, value);
            m_list.Insert(index, item);
        }
        /// <summary>
        /// Appends the other list's pair objects without a name check, so both lists then hold the
        /// same objects.
        /// </summary>
        public void AddList(NameValuePairList list)
        {
            m_list.AddRange(list.List);
        }
        public void Clear()
        {
            m_list.Clear();
        }

        public bool Remove(NameValuePair pair)
        {
            return m_list.Remove(pair);
        }

        /// <summary>
        /// Linear scan that returns the first pair whose Name matches exactly (ordinal,
        /// case-sensitive), or null.
        /// </summary>
        public NameValuePair GetItemByName(string name)
        {
            foreach (NameValuePair pair in m_list)
            {
                if (pair.Name == name)
                    return pair;
            }
            return null;
        }

        public void Sort()
        {
            m_list.Sort();
        }

        /// <summary>
        /// firstLineEmpty puts a blank row ahead of the data; pairs whose Active is false are left
        /// out unless bAll is true.
        /// </summary>
        public DataTable ExportToDataTable(bool firstLineEmpty = false, bool bAll = false)
        {
            DataTable dataTable = new DataTable();
            dataTable.Columns.Add(NameValuePair.COLUMN_NAME_NAME, typeof(string));
            dataTable.Columns.Add(NameValuePair.COLUMN_NAME_VALUE, typeof(string));

            if (firstLineEmpty)
                dataTable.Rows.Add(new object[] { string.Empty, string.Empty });
            foreach (NameValuePair pair in m_list)
            {
                if (pair.Active || bAll)
                    dataTable.Rows.Add(new object[] { pair.Name, pair.Value });
            }
            return dataTable;
        }

        public NameList ToNameList()
        {
            NameList list = new NameList();
            foreach (NameValuePair item in m_list)
            {
                list.Add(item.Name);
            }
            return list;
        }

        public NameList ToValueList()
        {
            NameList list = new NameList();
            foreach (NameValuePair item in m_list)
            {
                list.Add(item.Value);
            }
            return list;
        }

        /// <summary>
        /// Lines are joined with Environment.NewLine and have no trailing newline; an empty list
        /// gives an empty string.
        /// </summary>
        public string OutputToText(string delimiter)
        {
            StringBuilder sb = new StringBuilder();
            bool firstLine = true;
            foreach (NameValuePair item in m_list)
            {
                if (!firstLine)
                    sb.Append(Environment.NewLine);

                sb.Append(item.OutputToText(delimiter));
                firstLine = false;
            }
            return sb.ToString();
        }

        /// <summary>
        /// Leading and trailing '?' are trimmed and each '&amp;' segment goes through FromEquation.
        /// Segments without '=' are dropped, a repeated name keeps its last value through Add, and
        /// text is not URL-decoded. Example: "?a=1&amp;b&amp;a=2" yields one pair, a=2.
        /// </summary>
        public static NameValuePairList FromQueryString(string queryString)
        {
            NameValuePairList list = new NameValuePairList();
            queryString = queryString.Trim('?');
            string[] eqations = queryString.Split('&');
            foreach (string equation in eqations)
            {
                NameValuePair item = NameValuePair.FromEquation(equation);
                if (item != null)
                    list.Add(item);
            }
            return list;
        }
    }
}
