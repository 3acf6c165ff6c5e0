/*
 * Carries one document's file content as raw bytes, together with its document, file, folder,
 * vault and user ids.
 */
namespace PELVILIN.Common.DM.Objects
{
    public class DocRawFile
    {
        public DocRawFile() { }

        public string DocId { get; set; }
        public string FileId { get; set; }
        public string FolderId { get; set; }
        public string VaultId { get; set; }
        public string DocName { get; set; }
        public string UserId { get; set; }
        public byte[] FileContent { get; set; }

        /// <summary>
        /// False both for null content and for a zero-length array, so a file of zero bytes counts
        /// as having no content.
        /// </summary>
        public bool HasContent
        {
            get
            {
                return (FileContent != null) && (FileContent.Length > 0);
            }
        }
    }
}
