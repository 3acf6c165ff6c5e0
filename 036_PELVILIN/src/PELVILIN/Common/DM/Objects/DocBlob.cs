/*
 * Bundles documents, references and folders with the requesting user's context into one payload,
 * which the DocUtil helpers read and trim. Documents and References start as empty lists, while
 * Folders starts null. The three count properties return 0 for a null list, so callers can test
 * them without a null check.
 */
using System.Collections.Generic;

namespace PELVILIN.Common.DM.Objects
{
    public class DocBlob
    {
        /// <summary>
        /// Starts true for every new blob. DocUserBag has a flag of the same name that stays false
        /// unless set.
        /// </summary>
        public bool FileAction { get; set; } = true;
        public List<DocItem> Documents { get; set; } = new List<DocItem>();
        public List<DocReference> References { get; set; } = new List<DocReference>();
        public DocBlob() { }

        public bool KeepState { get; set; }
        public string UserId { get; set; }
        public string CompanyId { get; set; }
        public string ClientIP { get; set; }
        public bool ReadOnly { get; set; }
        public DocUser User { get; set; }

        public int DocCount
        {
            get
            {
                if (Documents != null)
                {
                    return Documents.Count;
                }
                return 0;
            }
        }
        public int RefCount
        {
            get
            {
                if (References != null)
                {
                    return References.Count;
                }
                return 0;
            }
        }
        /// <summary>
        /// Stays null until it is assigned. FolderCount guards against that.
        /// </summary>
        public List<DocFolder> Folders { get; set; }

        public int FolderCount
        {
            get
            {
                if (Folders != null)
                {
                    return Folders.Count;
                }
                return 0;
            }
        }
    }

}
