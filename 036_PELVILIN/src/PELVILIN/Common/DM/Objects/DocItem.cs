/*
 * Models a document as a DocBase entity with its content, state and related lists of versions,
 * revisions, references and where-used items. DocItemList is a container for such documents. The
 * display properties derive their text from State and from the lock, version and revision
 * properties stored in the inherited property list. DocItemList finds items by id or name with a
 * first-match scan, and it can refuse an item whose EntityId is already present.
 */
using System.Collections.Generic;

using VELVEVO.Common.Utils;
using VELVEVO.Common.Objects;

namespace PELVILIN.Common.DM.Objects
{
    public class DocItem : DocBase
    {
        public DocItem() { }
        public string DocName { get; set; }
        public string Description { get; set; }
        public string DocType { get; set; }
        public bool OpTarget { get; set; }
        public string DocContent { get; set; }
        public DMState State { get; set; }
        public bool GetFile { get; set; }
        public bool Undo { get; set; }
        public bool ReadOnly { get; set; }
        /// <summary>
        /// Shows "Checked out" only when State is InWork and a lock user id is set. Every other
        /// case falls back to the enum name of State, so a locked document in another state shows
        /// that state's name.
        /// </summary>
        public string DisplayState
        {
            get
            {
                if ((State == DMState.InWork) && StringUtil.RealString(PropertyValue(DocProperty.DM_DOC_PROP_NAME_LOCK_USER_ID)))
                {
                    return "Checked out";
                }
                return State.ToString();
            }
        }

        /// <summary>
        /// An InWork document shows its VersionNumber property as stored. Any other state shows "R"
        /// followed by RevisionNumber, so revision 3 reads "R3", and a missing revision property
        /// yields just "R".
        /// </summary>
        public string DisplayVersion
        {
            get
            {
                if (State == DMState.InWork)
                {
                    return PropertyValue(DocProperty.DM_DOC_PROP_NAME_VERSION_NUMBER);
                }
                return "R" + PropertyValue(DocProperty.DM_DOC_PROP_NAME_REVISION_NUMBER);
            }
        }
        /// <summary>
        /// Uses the same StringUtil.RealString test that DocUtil.RemoveFileContent applies before
        /// it nulls the content.
        /// </summary>
        public bool HasContent
        {
            get
            {
                return StringUtil.RealString(DocContent);
            }
        }

        public List<DocVersion> VersionList { get; set; }

        public int VersionCount
        {
            get
            {
                if (VersionList != null)
                {
                    return VersionList.Count;
                }
                return 0;
            }
        }
        public List<DocRevision> RevisionList { get; set; }

        public int RevisionCount
        {
            get
            {
                if (RevisionList != null)
                {
                    return RevisionList.Count;
                }
                return 0;
            }
        }
        public List<DocItem> ReferenceList { get; set; }

        public int ReferenceCount
        {
            get
            {
                if (ReferenceList != null)
                {
                    return ReferenceList.Count;
                }
                return 0;
            }
        }
        public List<DocItem> WhereUsedList { get; set; }

        public int WhereUsedCount
        {
            get
            {
                if (WhereUsedList != null)
                {
                    return WhereUsedList.Count;
                }
                return 0;
            }
        }
        /// <summary>
        /// Depends only on the lock user id property, whereas DisplayState also requires State to
        /// be InWork.
        /// </summary>
        public bool CheckedOut
        {
            get
            {
                return StringUtil.RealString(PropertyValue(DocProperty.DM_DOC_PROP_NAME_LOCK_USER_ID));
            }
        }
    }

    /// <summary>
    /// Wraps a List&lt;DocItem&gt; reference that is fixed after construction; its contents change
    /// through Add, AddList, Remove and Clear.
    /// </summary>
    public class DocItemList
    {
        public DocItemList()
        {
            List = new List<DocItem>();
        }

        /// <summary>
        /// Keeps the caller's list itself, so changes made through this wrapper show in that list
        /// and the other way round. The list must not be null, because Count and every lookup
        /// dereference it.
        /// </summary>
        public DocItemList(List<DocItem> list)
        {
            List = list;
        }

        public List<DocItem> List { get; }
        public int Count
        {
            get
            {
                return List.Count;
            }
        }

        /// <summary>
        /// With bUnique set, the item is added only when GetItemById finds no item with the same
        /// EntityId. The method returns false in exactly that refused case and always returns true
        /// when bUnique is false.
        /// </summary>
        public bool Add(DocItem item, bool bUnique = false)
        {
            bool bSuccess = true;

            if (bUnique)
            {
                bSuccess = GetItemById(item.EntityId) == null;
            }
            if (bSuccess)
            {
                List.Add(item);
            }
            return bSuccess;
        }

        /// <summary>
        /// Appends every item without a uniqueness check, even when earlier items were added
        /// uniquely.
        /// </summary>
        public void AddList(List<DocItem> list)
        {
            List.AddRange(list);
        }
        public bool Remove(DocItem item)
        {
            return List.Remove(item);
        }

        public void Clear()
        {
            List.Clear();
        }
        /// <summary>
        /// Returns the first match in list order, or null when nothing matches or the list is
        /// empty.
        /// </summary>
        public DocItem GetItemById(string id)
        {
            foreach (DocItem item in List)
            {
                if (StringUtil.StringEqual(item.EntityId, id, true))
                {
                    return item;
                }
            }
            return null;
        }

        public DocItem GetItemByName(string name)
        {
            foreach (DocItem item in List)
            {
                if (StringUtil.StringEqual(item.DocName, name, true))
                {
                    return item;
                }

            }
            return null;
        }
    }
}
