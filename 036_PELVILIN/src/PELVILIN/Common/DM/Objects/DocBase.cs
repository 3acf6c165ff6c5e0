/*
 * Holds the identity fields and an ordered list of named string properties that documents,
 * folders, references, revisions and versions all inherit. AddProperty appends without checking
 * whether the name is already present. GetPropertyByName scans the list in order and returns the
 * first entry whose name StringUtil.StringEqual accepts, so the earliest entry for a name is the
 * one that is read. PropertyValue builds on that lookup.
 */
using System.Collections.Generic;

using VELVEVO.Common.Utils;

namespace PELVILIN.Common.DM.Objects
{
    public abstract class DocBase
    {
        public string EntityId { get; set; }
        public string ParentId { get; set; }
        public string CompanyId { get; set; }
        public string UserId { get; set; }
        public bool Delete { get; set; }
        /// <summary>
        /// Starts as an empty list. PropertyCount still reports 0 if the list is later set to null.
        /// </summary>
        public List<DocProperty> Properties { get; set; } = new List<DocProperty>();
        public int PropertyCount
        {
            get
            {
                if (Properties != null)
                {
                    return Properties.Count;
                }
                return 0;
            }
        }

        public void AddProperty(DocProperty item)
        {
            Properties.Add(item);
        }

        public DocProperty AddProperty(string name, object value)
        {
            DocProperty item = new DocProperty(name, value);

            AddProperty(item);
            return item;
        }

        /// <summary>
        /// Returns null when the list is empty or no name matches. When a name repeats, the
        /// earliest entry wins.
        /// </summary>
        public DocProperty GetPropertyByName(string name)
        {
            if (PropertyCount > 0)
            {
                foreach (DocProperty prop in Properties)
                {
                    if (StringUtil.StringEqual(name, prop.Name, true))
                    {
                        return prop;
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// A missing property gives string.Empty. A present property gives its Value as stored, so
        /// callers see an absent property and an empty value the same way.
        /// </summary>
        public string PropertyValue(string name)
        {
            DocProperty prop = GetPropertyByName(name);

            if (prop != null)
            {
                return prop.Value;
            }
            return string.Empty;
        }
    }
}
