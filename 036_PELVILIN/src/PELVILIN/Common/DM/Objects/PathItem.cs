/*
 * Describes one step of a path by id, name and order. PathItemList creates its backing list
 * lazily, and each of its members handles a null list.
 */
using System.Collections.Generic;

namespace PELVILIN.Common.DM.Objects
{
    public class PathItem 
    {
        public PathItem() { }

        public string EntityId { get; set; }
        public string Name { get; set; }
        public int Order { get; set; }
        /// <summary>
        /// Any Order above 0 marks a folder, so an Order of 0 or a negative Order does not.
        /// </summary>
        public bool Folder
        {
            get
            {
                return Order > 0;
            }
        }
    }

    public class PathItemList
    {
        public PathItemList() { }

        public List<PathItem> List { get; set; }

        public int Count
        {
            get
            {
                if (List != null)
                {
                    return List.Count;
                }
                return 0;
            }
        }

        /// <summary>
        /// Creates the list only when it is null. Add calls this, so the list first appears on the
        /// first Add.
        /// </summary>
        public void CheckList()
        {
            if (List == null)
            {
                List = new List<PathItem>();
            }
        }
        public void Add(PathItem item)
        {
            CheckList();
            List.Add(item);
        }
        /// <summary>
        /// Returns false when the list was never created or when the item is not in it.
        /// </summary>
        public bool Remove(PathItem item)
        {
            if (List != null)
            {
                return List.Remove(item);
            }
            return false;
        }

        public void Clear()
        {
            if (List != null)
            {
                List.Clear();
            }
        }
    }
}
