/*
 * Keeps a list of simple document records that acts as a merge target. Add finds an existing entry
 * by id, then by name, and either appends the new item or updates the match in place. GetItemById
 * ignores ids of zero or less, so documents without an id fall back to name matching. ToLongIDList
 * extracts the ids in list order.
 */
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System.Collections.Generic;

namespace PELVILIN.Client.Common.Objects
{
    public class ICSimpleDocList
    {
        #region Constructor

        public ICSimpleDocList()
        {
            this.List = new List<ICSimpleDoc>();
        }
        #endregion Constructor

        #region Properties

        public List<ICSimpleDoc> List { get; }

        public int Count
        {
            get { return this.List.Count; }
        }
        #endregion Properties

        #region public methods

        /// <summary>
        /// Example: the list holds {id 5, "a.txt"}. Adding {id 0, "a.txt"} finds no id match but
        /// matches by name; with bUpdate set, UpdateFromOther returns false because the ids differ,
        /// so nothing changes. Adding {id 5, "b.txt"} updates the name. Returns true on an append
        /// or a successful update.
        /// </summary>
        public bool Add(ICSimpleDoc item, bool bUpdate = true)
        {
            ICSimpleDoc cD = GetItemById(item.DocId);
            if(cD == null)
                cD = GetItemByName(item.DocName);

            if (cD == null)
            {
                this.List.Add(item);
                return true;
            }
            else
            {
                if (bUpdate)
                    return cD.UpdateFromOther(item);
            }
            return false;
        }

        /// <summary>
        /// Counts updates as well as appends, so true means some entry was added or changed.
        /// </summary>
        public bool AddList(List<ICSimpleDoc> list)
        {
            bool bAdded = false;
            foreach (ICSimpleDoc doc in list)
            {
                if (Add(doc))
                    bAdded = true;
            }
            return bAdded;
        }

        public bool Remove(ICSimpleDoc item)
        {
            return this.List.Remove(item);
        }

        public void Clear()
        {
            this.List.Clear();
        }

        public ICSimpleDoc GetItemById(long id)
        {
            if (id > 0)
            {
                foreach (ICSimpleDoc doc in List)
                {
                    if (doc.DocId == id)
                        return doc;
                }
            }
            return null;
        }

        public ICSimpleDoc GetItemByName(string name)
        {
            foreach (ICSimpleDoc doc in List)
            {
                if (doc.DocName.StringEqual(name))
                    return doc;
            }
            return null;
        }

        public LongIDList ToLongIDList()
        {
            LongIDList lst = new LongIDList();
            foreach (ICSimpleDoc doc in List)
            {
                lst.Add(doc.DocId, false);
            }
            return lst;
        }
        #endregion public methods
    }
}
