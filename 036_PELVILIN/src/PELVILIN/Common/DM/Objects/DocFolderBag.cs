/*
 * Groups DocFolderBagItem entries under one FolderId. The item list is created only on the first
 * Add, so an unused bag carries a null list.
 */
using System.Collections.Generic;

namespace PELVILIN.Common.DM.Objects
{
    public class DocFolderBag
    {
        public DocFolderBag() { }

        public string FolderId { get; set; }
        public List<DocFolderBagItem> ItemList { get; set; }

        /// <summary>
        /// Returns 0 until the first Add, because ItemList stays null until then.
        /// </summary>
        public int ItemCount
        {
            get
            {
                if (ItemList != null)
                {
                    return ItemList.Count;
                }
                return 0;
            }
        }
        /// <summary>
        /// Appends in call order without checking for duplicates.
        /// </summary>
        public void Add(DocFolderBagItem item)
        {
            if (ItemList == null)
            {
                ItemList = new List<DocFolderBagItem>();
            }
            ItemList.Add(item);
        }

    }
}
