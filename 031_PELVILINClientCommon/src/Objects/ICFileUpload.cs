/*
 * Records one file's check-in upload: the document and file, the computer and local path it came
 * from, its size and checksum, whether the upload finished, and who checked it in when.
 */
using System;

namespace PELVILIN.Client.Common.Objects
{
    public class ICFileUpload
    {
        public ICFileUpload()
        {
        }

        public long DocumentId { get; set; }
        public long FileId { get; set; }
        public string FileName { get; set; }
        public string Computer { get; set; }
        public string LocalPath { get; set; }
        public int FileSize { get; set; }
        public int FileCRC { get; set; }
        public bool Uploaded { get; set; }
        public DateTime CheckInDate { get; set; }
        public long UserId { get; set; }
        public string UserName { get; set; }
    }
}
