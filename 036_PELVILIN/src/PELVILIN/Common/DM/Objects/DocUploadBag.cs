/*
 * Groups DocFileUpload entries for one DocUser. The item list is created on the first Add.
 */
using System.Collections.Generic;


namespace PELVILIN.Common.DM.Objects
{
    public class DocUploadBag
    {
        public DocUploadBag()  { }

        public DocUser User { get; set; }
        public List<DocFileUpload> ItemList { get; set; }

        /// <summary>
        /// Reports 0 until the first Add, while ItemList is still null.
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
        public void Add(DocFileUpload item)
        {
            if (ItemList == null)
            {
                ItemList = new List<DocFileUpload>();
            }
            ItemList.Add(item);
        }
    }
}
