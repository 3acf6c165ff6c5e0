/*
 * Carries one document's file content as a string, together with the document, file, folder, vault
 * and user ids it belongs to. DocRawFile holds the same fields with the content as bytes.
 */
namespace PELVILIN.Common.DM.Objects
{
    public class DocFile
    {
        public DocFile() { }

        public string DocId { get; set; }
        public string FileId { get; set; }
        public string FolderId { get; set; }
        public string VaultId { get; set; }
        public string DocName { get; set; }
        public string UserId { get; set; }
        public string FileContent { get; set; }
    }
}
