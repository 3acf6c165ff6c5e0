/*
 * Lists the items found in one folder, each marked as a sub-folder or not, with FolderId naming
 * the folder they belong to. Items are appended without duplicate checks and looked up by Id
 * through a linear first-match scan. They are exported to a three-column table for display.
 */
using System.Collections.Generic;
using System.Data;

namespace PELVILIN.Client.Common.Objects
{
    public class ICFolderPackage
    {
        #region Constructor

        public ICFolderPackage()
        {
            this.List = new List<ICFolderContentItem>();
        }

        #endregion Constructor

        public long FolderId { get; set; }

        #region Properties

        public List<ICFolderContentItem> List { get;  }

        public int Count
        {
            get { return this.List.Count; }
        }
        #endregion Properties

        #region public methods

        public void Add(ICFolderContentItem item)
        {
            this.List.Add(item);
        }

        public bool Remove(ICFolderContentItem item)
        {
            return this.List.Remove(item);
        }

        public void Clear()
        {
            this.List.Clear();
        }

        /// <summary>
        /// Returns null when no item has the id; with duplicate ids, the earliest added item wins.
        /// </summary>
        public ICFolderContentItem GetItemById(long id)
        {
            foreach (ICFolderContentItem ci in List)
            {
                if (ci.Id == id)
                    return ci;
            }
            return null;
        }
        public DataTable ExportToDataTable()
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add("Name", typeof(string));
            dt.Columns.Add("Folder", typeof(string));

            foreach (var item in List)
            {
                // Folders show "Yes" and other items an empty cell, so the column reads as a
                // marker rather than as true or false.
                string sFolder = item.Folder ? "Yes" : "";
                dt.Rows.Add(item.Id, item.Name, sFolder);
            }
            return dt;
        }

        #endregion public methods
    }

    /// <summary>
    /// One entry of a folder listing; Folder tells a sub-folder apart from other content.
    /// </summary>
    public class ICFolderContentItem
    {
        public ICFolderContentItem()
        {
        }     

        public long Id { get; set; }
        public string Name { get; set; }
        public long ParentId { get; set; }
        public bool Folder { get; set; }
    }
}
