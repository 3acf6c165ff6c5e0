/*
 * Carries one stored file's id, name, vault, size, checksum and optional bytes; HasContent is true
 * only for a non-null, non-empty byte array.
 */
namespace PELVILIN.Client.Common.Objects
{
    public class ICFile
    {
        public ICFile()
        {
        }

        public long FileId { get; set; }
        public string FileName { get; set; }
        public long VaultId { get; set; }
        public int FileSize { get; set; }
        public int FileCRC { get; set; }
        public byte[] FileContent { get; set; }

        public bool HasContent
        {
            get { return FileContent != null && FileContent.Length > 0; }
        }
    }
}
