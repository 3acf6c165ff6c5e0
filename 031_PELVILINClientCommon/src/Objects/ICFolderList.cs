using System;
using System.Collections.Generic;

namespace PELVILIN.Client.Common.Objects
{
    /// <summary>
    /// Plain folder list; Add allows duplicates and null.
    /// </summary>
    public class ICFolderList
    {
        #region Constructor
        public ICFolderList()
        {
            this.List = new List<ICFolder>();
        }
        #endregion Constructor
        
        #region Properties     

        public List<ICFolder> List { get; }
       
        public int Count
        {
            get { return this.List.Count; }
        }
        #endregion Properties

        public void Add(ICFolder item)
        {
            this.List.Add(item);
        }

        public bool Remove(ICFolder item)
        {
            return this.List.Remove(item);
        }

        public void Clear()
        {
            this.List.Clear();
        }

        #region Sorting

        /// <summary>
        /// Sorts by name in place; with deep, every level below is sorted the same way.
        /// </summary>
        public void Sort(bool desc, bool deep)
        {
            if (desc)
                this.List.Sort(CompareNameDesc);
            else
                this.List.Sort(CompareNameAsc);

            if (deep)
            {
                foreach (var folder in List)
                {
                    if (folder.HasChildren)
                        folder.Children.Sort(desc, deep);
                }
            }
        }

        /// <summary>
        /// Sorts nulls first; a folder with a null Name throws here.
        /// </summary>
        private static int CompareNameAsc(ICFolder f1, ICFolder f2)
        {
            // If f1 is null, and f2 is not, f1 is less than f2 (return -1.)
            // If f2 is null, and f1 is not, f1 is greater than f2 (return 1.)
            // Is both are null, f1 is equal to f2 (return 0.)
            if (f1 == null)
                return f2 == null ? 0 : -1;
            if (f2 == null)
                return 1;
            // CompareTo uses the current culture, so order may change between machines.
            return f1.Name.CompareTo(f2.Name);
        }

        /// <summary>
        /// Reverse of CompareNameAsc, so nulls sort last.
        /// </summary>
        private static int CompareNameDesc(ICFolder f1, ICFolder f2)
        {
            // If f1 is null, and f2 is not, f1 is greater than f2 (return 1.)
            // If f2 is null, and f1 is not, f1 is less than f2 (return -1.)
            // Is both are null, f1 is equal to f2 (return 0.)
            if (f1 == null)
                return f2 == null ? 0 : 1;
            if (f2 == null)
                return -1;
            return f2.Name.CompareTo(f1.Name);
        }
        #endregion Sorting
    }
}
