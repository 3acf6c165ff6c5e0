/*
 * Describes one file upload: its document and file ids, the computer and local path it came from,
 * its size and CRC, whether the upload finished, and the check-in date and user. DocUploadBag
 * gathers these entries per user.
 */
using System;

namespace PELVILIN.Common.DM.Objects
{
    public class DocFileUpload
    {
        public DocFileUpload() { }
        public string DocId { get; set; }
        public string FileId { get; set; }
        public string FileName { get; set; }
        public string VaultId { get; set; }
        public string Computer { get; set; }
        public string LocalPath { get; set; }
        public int FileSize { get; set; }
        public int FileCRC { get; set; }
        public bool Uploaded { get; set; }
        public DateTime CheckInDate { get; set; }
        public string UserId { get; set; }
        public string UserName { get; set; }
    }
}
