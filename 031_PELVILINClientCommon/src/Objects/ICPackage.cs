/*
 * Bundles the documents and references exchanged with the server, along with flags for deleting
 * local files, read-only opening, opening in an application and file handling. Both lists start
 * null and are created on the first Add, so HasDocument, HasReference and FirstDocument check for
 * null before counting. UpdateFromServer replaces the lists with the server package's instances
 * rather than merging them.
 */
using System.Collections.Generic;

namespace PELVILIN.Client.Common.Objects
{
    public class ICPackage
    {
        public ICDocumentList DocumentList { get; set; }
        public ICReferenceList ReferenceList { get; set; }
        public bool DeleteLocalFiles { get; set; }
        public bool ReadOnly { get; set; }
        public bool OpenInApp { get; set; }
        /// <summary>
        /// FileAction starts true, while the other flags start false.
        /// </summary>
        public bool FileAction { get; set; } = true;
        public ICPackage()
        {
        }
        
        public bool HasDocument
        {
            get { return DocumentList != null && DocumentList.Count > 0; }
        }

        public bool HasReference
        {
            get { return ReferenceList != null && ReferenceList.Count > 0; }
        }

        /// <summary>
        /// A package with neither documents nor references is invalid.
        /// </summary>
        public bool Valid
        {
            get { return HasDocument || HasReference; }
        }

        public ICDocument FirstDocument
        {
            get
            {
                if (HasDocument)
                {
                    return this.DocumentList.FirstDocument;
                }
                return null;
            }
        }

        /// <summary>
        /// Detects duplicates the way ICDocumentList.Add does, by equality; AddByName instead skips
        /// a document whose name already exists.
        /// </summary>
        public bool Add(ICDocument cDoc)
        {
            if (this.DocumentList == null)
                this.DocumentList = new ICDocumentList();

            return this.DocumentList.Add(cDoc);
        }

        public bool AddByName(ICDocument cDoc)
        {
            if (this.DocumentList == null)
                this.DocumentList = new ICDocumentList();

            return this.DocumentList.AddByName(cDoc);
        }

        public bool Add(ICReference cRef)
        {
            if (this.ReferenceList == null)
                this.ReferenceList = new ICReferenceList();
            return this.ReferenceList.Add(cRef);
        }
       
        /// <summary>
        /// Only documents with ParentId 0 get the folder; documents already placed keep their
        /// parent. Example: ParentIds [0, 7] with folderId 5 become [5, 7].
        /// </summary>
        public void SetFolderId(long folderId)
        {
            if (HasDocument)
            {
                foreach (var doc in DocumentList.List)
                {
                    if (doc.ParentId == 0)
                        doc.ParentId = folderId;
                }
            }
        }
        public void SetGetFile(bool bGetFile)
        {
            if (HasDocument)
            {
                foreach (var doc in DocumentList.List)
                {
                    doc.GetFile = bGetFile;
                }
            }
        }

        /// <summary>
        /// This package then shares the server package's list objects, so later changes made
        /// through either are seen by both. Null lists in serverPack overwrite the existing ones,
        /// while a null serverPack leaves this package unchanged.
        /// </summary>
        public void UpdateFromServer(ICPackage serverPack)
        {
            if (serverPack != null)
            {
                this.DocumentList = serverPack.DocumentList;
                this.ReferenceList = serverPack.ReferenceList;
            }
        }
        /// <summary>
        /// Empties the lists but keeps them, so HasDocument becomes false while DocumentList stays
        /// non-null.
        /// </summary>
        public void Clear()
        {
            DocumentList?.Clear();
            ReferenceList?.Clear();
        }
    }
}
