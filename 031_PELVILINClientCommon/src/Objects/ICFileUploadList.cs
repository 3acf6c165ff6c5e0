/*
 * Keeps a list of ICFileUpload records and ignores null additions. A record is found by FileId
 * through a linear scan that returns the first match. ExportToDataTable turns the records into a
 * table for display.
 */
using System.Collections.Generic;
using System.Data;

namespace PELVILIN.Client.Common.Objects
{
    public class ICFileUploadList
    {
        #region Constructor

        public ICFileUploadList()
        {
            this.List = new List<ICFileUpload>();
        }
        #endregion Constructor

        #region Properties

        public List<ICFileUpload> List { get; }
        
        public int Count
        {
            get { return this.List.Count; }
        }

        #endregion Properties

        #region public methods

        /// <summary>
        /// Null items are silently dropped. Duplicates are not checked, so the same FileId may
        /// appear twice, and GetItemByFileId then returns the earlier record.
        /// </summary>
        public void Add(ICFileUpload item)
        {
            if (item != null)
                this.List.Add(item);
        }

        public bool Remove(ICFileUpload item)
        {
            return this.List.Remove(item);
        }

        public void Clear()
        {
            this.List.Clear();
        }

        public ICFileUpload GetItemByFileId(long fileId)
        {
            foreach (ICFileUpload upld in List)
            {
                if (upld.FileId == fileId)
                    return upld;
            }
            return null;
        }

        /// <summary>
        /// The CheckIn Date column is typed string but receives a DateTime, so the date is stored
        /// as text. FileSize, FileCRC and the user fields are not exported.
        /// </summary>
        public DataTable ExportToDataTable()
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("DocId", typeof(long));
            dt.Columns.Add("FileId", typeof(long));
            dt.Columns.Add("File Name", typeof(string));
            dt.Columns.Add("Computer", typeof(string));
            dt.Columns.Add("Local Path", typeof(string));
            dt.Columns.Add("CheckIn Date", typeof(string));
            dt.Columns.Add("Uploaded", typeof(bool));
            foreach (var item in List)
            {
                dt.Rows.Add(item.DocumentId, item.FileId, item.FileName,
                    item.Computer, item.LocalPath, 
                    item.CheckInDate, item.Uploaded);
            }
            return dt;
        }

        #endregion public methods
    }
}
