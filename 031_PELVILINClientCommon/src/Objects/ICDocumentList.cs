/*
 * Holds an ordered list of ICDocument items and offers two ways to add them. Add rejects an item
 * that List.Contains already finds through the item's equality, while AddByName rejects one whose
 * name matches an existing top-level item through GetItemByName. Lookups by id or name scan the
 * list in order. When asked to go deep, they descend into each document's ReferenceList, which is
 * itself an ICDocumentList, so a tree of references is searched depth first. ExportToDataTable
 * flattens only the top level into a table for display.
 */
using VELVEVO.Common.Utils;
using System;
using System.Collections.Generic;
using System.Data;

namespace PELVILIN.Client.Common.Objects
{
    public class ICDocumentList
    {
        #region Constructor
        public ICDocumentList()
        {
            this.List = new List<ICDocument>();
        }

        /// <summary>
        /// Wraps the given list without copying it, so later changes made through either reference
        /// are seen by both. A null list makes Count and every lookup throw.
        /// </summary>
        public ICDocumentList(List<ICDocument> list)
        {
            this.List = list;
        }
        #endregion Constructor

        #region Properties
        
        public List<ICDocument> List { get; }

        public int Count
        {
            get { return this.List.Count; }
        }

        public bool ReadOnly { get; set; }

        /// <summary>
        /// True as soon as one document's name passes FileUtil.IsDraftFile; an empty list gives
        /// false.
        /// </summary>
        public bool ContainsDraft
        {
            get
            {
                foreach (var doc in List)
                {
                    if (FileUtil.IsDraftFile( doc.Name))
                        return true;
                }
                return false;
            }
        }

        /// <summary>
        /// Throws ArgumentOutOfRangeException on an empty list, which is why
        /// ICPackage.FirstDocument checks HasDocument first.
        /// </summary>
        public ICDocument FirstDocument
        {
            get { return this.List[0]; }
        }
        #endregion Properties

        #region public methods

        /// <summary>
        /// Returns false without adding when List.Contains already finds the item by its equality,
        /// and true only when the item was appended.
        /// </summary>
        public bool Add(ICDocument item)
        {
            if (!this.List.Contains(item))
            {
                this.List.Add(item);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Matches by name instead: an item whose Name equals an existing top-level name through
        /// StringEqual is skipped even if it is a different object. References are not searched,
        /// because ItemExists calls GetItemByName without bDeep.
        /// </summary>
        public bool AddByName(ICDocument item)
        {
            if (!ItemExists(item))
            {
                this.List.Add(item);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Adds each element through Add and reports whether at least one was new, so an empty
        /// input returns false. An item repeated within the input is added once, since after the
        /// first copy Contains is true for the rest.
        /// </summary>
        public bool AddList(List<ICDocument> list)
        {
            bool bAdded = false;
            foreach (ICDocument doc in list)
            {
                if (Add(doc))
                    bAdded = true;
            }
            return bAdded;
        }

        public bool Remove(ICDocument item)
        {
            return this.List.Remove(item);
        }

        public void Clear()
        {
            this.List.Clear();
        }

        /// <summary>
        /// Searches depth first: each document is tested, and then, when bDeep is set, its
        /// ReferenceList is searched before the next sibling, so the first match in that order
        /// wins. Example: with list [A(id 1, refs [C id 3]), B(id 3)] and bDeep, id 3 returns C,
        /// not B.
        /// </summary>
        public ICDocument GetItemById(long id, bool bDeep = false)
        {
            foreach (ICDocument doc in List)
            {
                if (doc.Id == id)
                    return doc;
                if (bDeep && doc.ReferenceList != null && doc.ReferenceList.Count > 0)
                {
                    ICDocument child = doc.ReferenceList.GetItemById(id, bDeep);
                    if (child != null)
                        return child;
                }
            }
            return null; ;
        }

        /// <summary>
        /// Follows the same depth-first order as GetItemById but matches Name through StringEqual.
        /// </summary>
        public ICDocument GetItemByName(string name, bool bDeep = false)
        {
            foreach (ICDocument doc in List)
            {
                if (doc.Name.StringEqual(name))
                    return doc;
                if (bDeep && doc.ReferenceList != null && doc.ReferenceList.Count > 0)
                {
                    ICDocument child = doc.ReferenceList.GetItemByName(name, bDeep);
                    if (child != null)
                        return child;
                }
            }
            return null; 
        }

        public bool ItemExists(ICDocument item)
        {
            return GetItemByName(item.Name) != null;
        }

        /// <summary>
        /// Exports only top-level documents and leaves referenced children out. Row values are
        /// passed in the same order as the column definitions above, so the two must change
        /// together.
        /// </summary>
        public DataTable ExportToDataTable()
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add("Name", typeof(string));
            dt.Columns.Add("Description", typeof(string));
            dt.Columns.Add("State", typeof(string));
            dt.Columns.Add("Type", typeof(string));
            dt.Columns.Add("Creation Date", typeof(string));
            dt.Columns.Add("Created By", typeof(string));
            foreach (var item in List)
            {
                dt.Rows.Add(item.Id, item.Name, 
                    item.Description, item.DisplayState, item.FileType, 
                    item.DisplayCreateDate, item.CreateUserName);
            }
            return dt;
        }

        #endregion public methods
    }
}
