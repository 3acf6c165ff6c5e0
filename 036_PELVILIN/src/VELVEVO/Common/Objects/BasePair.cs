using System;
using System.Collections.Generic;
using System.Data;
using System.Reflection;

using VELVEVO.Common.Utils;

namespace VELVEVO.Common.Objects
{
    /// <summary>
    /// A named entry that can be switched off; lists leave inactive entries out of their tables
    /// unless asked for all. New entries are active.
    /// </summary>
    public class BasePair
    {
        public string Name { get; set; }
        public bool Active { get; set; } = true;
    }

    /// <summary>
    /// Id/name pair with a numeric id, e.g. a combo box item.
    /// </summary>
    public class IDNamePair : BasePair
    {
        public const string COLUMN_NAME_ID = "Id";
        public const string COLUMN_NAME_NAME = "Name";

        public IDNamePair() { }
        public IDNamePair(int id, string name)
        {
            Id = id;
            Name = name;
        }

        public int Id { get; set; }
    }

    public class IDNamePairList
    {
        private readonly List<IDNamePair> m_list = new List<IDNamePair>();

        public int Count
        {
            get { return m_list.Count; }
        }
        public List<IDNamePair> List
        {
            get { return m_list; }
        }

        /// <summary>
        /// Columns "Id" (int) and "Name". With firstLineEmpty a row with id 0 and no name comes
        /// first. Inactive pairs are left out.
        /// </summary>
        public DataTable ExportToDataTable(bool firstLineEmpty = false)
        {
            DataTable dataTable = new DataTable();
            dataTable.Columns.Add(IDNamePair.COLUMN_NAME_ID, typeof(int));
            dataTable.Columns.Add(IDNamePair.COLUMN_NAME_NAME, typeof(string));

            if (firstLineEmpty)
                dataTable.Rows.Add(new object[] { 0, string.Empty });
            foreach (IDNamePair pair in m_list)
            {
                if (pair.Active)
                    dataTable.Rows.Add(new object[] { pair.Id, pair.Name });
            }
            return dataTable;
        }

        /// <summary>
        /// One pair per member of the enum, in the order declared, with the member's number and
        /// name. The zero member is left out unless includeZero is set. With firstNameOnly a value
        /// that has several names (an alias) is listed once, under the name declared first.
        /// </summary>
        public static IDNamePairList FromEnum<T>(bool includeZero, bool firstNameOnly) where T : struct
        {
            IDNamePairList list = new IDNamePairList();
            HashSet<int> values = new HashSet<int>();
            foreach (FieldInfo field in typeof(T).GetFields(BindingFlags.Public | BindingFlags.Static))
            {
                int value = Convert.ToInt32(field.GetValue(null));
                if ((value == 0 && !includeZero) || (firstNameOnly && values.Contains(value)))
                    continue;
                values.Add(value);
                list.m_list.Add(new IDNamePair(value, field.Name));
            }
            return list;
        }
    }

    /// <summary>
    /// Id/name pair with a long id: a server object such as a folder or a document.
    /// </summary>
    public class LongIDNamePair : BasePair
    {
        public LongIDNamePair() { }
        public LongIDNamePair(long id, string name)
        {
            Id = id;
            Name = name;
        }

        public long Id { get; set; }

        /// <summary>
        /// The same object on both sides: same id and same name, ignoring case, so two new
        /// objects (id 0) differ by their names.
        /// </summary>
        public bool Equals(LongIDNamePair other)
        {
            return other != null && Id == other.Id && StringUtil.StringEqual(Name, other.Name, true);
        }
    }
}
