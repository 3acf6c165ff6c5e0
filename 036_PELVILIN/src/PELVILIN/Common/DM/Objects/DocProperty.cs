/*
 * Defines a named string property with a declared data type, the property names used by documents
 * and references, and DocPropertyList, a list that refuses a second property with the same name.
 * The constructor turns values into strings, and ToDBValue turns them back into database values
 * according to DataType. Equality and ordering both use Name only, so two properties with the same
 * name and different values count as equal.
 */
using System;
using System.Collections.Generic;

using VELVEVO.Common.Utils;

namespace PELVILIN.Common.DM.Objects
{
    public class DocProperty : IEquatable<DocProperty>, IComparable
    {
        /// <summary>
        /// These are the names under which entries are written to and read from DocBase.Properties.
        /// DocItem reads the lock user, version and revision names for its display and checked-out
        /// state. DocReferenceList writes the three reference names onto related documents.
        /// </summary>
        public const string DM_DOC_PROP_NAME_CREATE_USER_ID         = "CreateUserId";
        public const string DM_DOC_PROP_NAME_CREATE_USER_NAME       = "CreateUserName";
        public const string DM_DOC_PROP_NAME_CREATE_DATE            = "CreateDate";

        public const string DM_DOC_PROP_NAME_UPDATE_USER_ID         = "UpdateUserId";
        public const string DM_DOC_PROP_NAME_UPDATE_USER_NAME       = "UpdateUserName";
        public const string DM_DOC_PROP_NAME_UPDATE_DATE            = "UpdateDate";

        public const string DM_DOC_PROP_NAME_VERSION_NUMBER         = "VersionNumber";
        public const string DM_DOC_PROP_NAME_FOLDER_PATH            = "FolderPath";

        public const string DM_DOC_PROP_NAME_REVISION_ID            = "RevisionId";
        public const string DM_DOC_PROP_NAME_REVISION_NUMBER        = "RevisionNumber";
        public const string DM_DOC_PROP_NAME_CURRENT_REVISION       = "CurrentRevision";

        public const string DM_DOC_PROP_NAME_ITERATION_ID           = "IterationId";
        public const string DM_DOC_PROP_NAME_ITERATION_NUMBER       = "IterationNumber";
        public const string DM_DOC_PROP_NAME_CURRENT_ITERATION      = "IterationRevision";

        public const string DM_DOC_PROP_NAME_FOLDER_ID              = "FolderId";
        public const string DM_DOC_PROP_NAME_VAULT_ID               = "VaultId";
        public const string DM_DOC_PROP_NAME_OP_DESC                = "OpDescription";
        public const string DM_DOC_PROP_NAME_FILE_SIZE              = "FileSize";
        public const string DM_DOC_PROP_NAME_FILE_CRC               = "FileCRC";

        public const string DM_DOC_PROP_NAME_LOCK_USER_ID           = "LockUserId";
        public const string DM_DOC_PROP_NAME_LOCK_USER_NAME         = "LockUserName";
        public const string DM_DOC_PROP_NAME_LOCK_PATH              = "LockPath";
        public const string DM_DOC_PROP_NAME_LOCK_COMPUTER          = "LockComputer";
        public const string DM_DOC_PROP_NAME_LOCK_DATE              = "LockDate";
        public const string DM_DOC_PROP_NAME_LOCK_DESC              = "LockDescription";

        public const string DM_REF_PROP_NAME_REFERENCE_ID           = "ReferenceId";
        public const string DM_REF_PROP_NAME_REFERENCE_TYPE         = "ReferenceType";
        public const string DM_REF_PROP_NAME_BI_DIRECTIONAL         = "BiDirectional";

        public DocProperty() { }
        /// <summary>
        /// Stores the value through ConvertUtil.ToStringData but leaves DataType at its default,
        /// TypeCode.Empty. Callers that need a typed result from ToDBValue must set DataType
        /// afterwards.
        /// </summary>
        public DocProperty(string name, object objValue)
        {
            Name = name;
            Value = ConvertUtil.ToStringData(objValue);

        }
        public string Name { get; set; }
        public string Value { get; set; }
        public TypeCode DataType { get; set; }

        /// <summary>
        /// Converts the stored string according to DataType, so the result depends on DataType
        /// describing what the string holds.
        /// </summary>
        public object ToDBValue()
        {
            return ConvertUtil.ToDBObject(Value, DataType);
        }


        /// <summary>
        /// Compares Name with string.Equals, which is ordinal and case-sensitive, so "VaultId" and
        /// "vaultid" differ here. Name must be non-null on this instance.
        /// </summary>
        public bool Equals(DocProperty prop)
        {

            if (prop == null)
            {
                return false;
            }

            return this.Name.Equals(prop.Name);
        }


        /// <summary>
        /// Orders by Name with string.CompareTo, which is culture-sensitive. A null argument
        /// returns 1, so this instance sorts after null. Any object that is not a DocProperty
        /// raises ArgumentException.
        /// </summary>
        public int CompareTo(object obj)
        {
            if (obj == null)
            {
                return 1;
            }

            DocProperty prop = obj as DocProperty;

            if (prop != null)
            {
                return this.Name.CompareTo(prop.Name);
            }
            else
            {
                throw new ArgumentException("Object is not a DocProperty");
            }
        }



    }
    /// <summary>
    /// Keeps properties in insertion order, and ToDBValueArray builds its array in that same order.
    /// </summary>
    public class DocPropertyList
    {
        public DocPropertyList()
        {
            List = new List<DocProperty>();
        }

        public List<DocProperty> List { get; }
        public int Count
        {
            get
            {
                return List.Count;
            }
        }

        /// <summary>
        /// List.Contains uses the IEquatable Equals above, so an item is refused whenever one with
        /// exactly the same Name is present, whatever its value. Returns true only when the item
        /// was appended.
        /// </summary>
        public bool Add(DocProperty item)
        {
            if (!List.Contains(item))
            {
                List.Add(item);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns the new property, or null when the name was already present. In that case the
        /// existing entry keeps its old value.
        /// </summary>
        public DocProperty Add(string name, object value)
        {
            DocProperty item = new DocProperty(name, value);

            if (Add(item))
            {
                return item;
            }
            return null;
        }

        public bool Remove(DocProperty item)
        {
            return List.Remove(item);
        }

        public void Clear()
        {
            List.Clear();
        }
        /// <summary>
        /// Returns the first property in list order whose name StringUtil.StringEqual accepts, or
        /// null.
        /// </summary>
        public DocProperty GetItemByName(string name)
        {
            foreach (DocProperty item in List)
            {
                if (StringUtil.StringEqual(item.Name, name, true))
                {
                    return item;
                }
            }
            return null;
        }


        /// <summary>
        /// Builds one database value per property, with index i matching List[i]. An empty list
        /// gives an empty array.
        /// </summary>
        public object[] ToDBValueArray()
        {
            object[] values = new object[Count];

            for (int i = 0; i < Count; i++)
            {
                values[i] = List[i].ToDBValue();
            }
            return values;
        }

    }

}
