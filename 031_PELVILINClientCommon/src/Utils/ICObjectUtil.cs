/*
 * Converts between the server's document-management transfer types (DocFolder, DocItem, DocBlob,
 * DocReference, DocVersion, DocFile, upload bags) and the client's IC object model, in both
 * directions. Inbound methods build IC objects from Doc objects, recursing into nested version,
 * reference and where-used lists, then apply name/value DocProperty lists onto typed fields.
 * Outbound methods build Doc objects from IC objects, flatten typed fields back into DocProperty
 * lists using the same property names, and stamp the logged-in user's id from ICServerInfo onto
 * every blob, item, reference and folder they produce. Most collection converters return null for
 * null or empty input; the upload-bag builders return an empty bag instead.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Common.DM.Objects;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;

using System;
using System.Collections.Generic;
using System.Diagnostics;


namespace PELVILIN.Client.Common.Utils
{
    /// <summary>
    /// Stateless helpers; the only shared state read is ICServerInfo (LoginUser and UseTimeZone),
    /// so outbound conversions depend on a user being logged in.
    /// </summary>
    public static class ICObjectUtil
    {
        #region CMFolder

        /// <summary>
        /// Builds a new ICFolder from the server folder, turning the string ids into longs;
        /// FolderPath is not set here, whereas the DocFolder overload of UpdateICFolder copies it.
        /// </summary>
        public static ICFolder GetICFolder(DocFolder docFolder)
        {
            ICFolder folder = new ICFolder
            {
                Id = ConvertUtil.ToLong(docFolder.EntityId),
                Name = docFolder.FolderName,
                ParentId = ConvertUtil.ToLong(docFolder.ParentId),
                Description = docFolder.Description,
            };

            return folder;
        }

        /// <summary>
        /// Overwrites an existing ICFolder in place so references held elsewhere see the new
        /// values; returns false and changes nothing when either argument is null.
        /// </summary>
        public static bool UpdateICFolder(ICFolder folder, DocFolder docFolder)
        {
            if ((folder != null) && (docFolder != null))
            {
                folder.Id = ConvertUtil.ToLong(docFolder.EntityId);
                folder.Name = docFolder.FolderName;
                folder.ParentId = ConvertUtil.ToLong(docFolder.ParentId);
                folder.Description = docFolder.Description;
                folder.FolderPath = docFolder.FolderPath;

                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns null (after a trace message) when the bag is null; a bag with a null or empty
        /// ItemList still yields a package carrying only the FolderId.
        /// </summary>
        public static ICFolderPackage GetICFolderPackage(DocFolderBag bag)
        {
            if (bag != null)
            {
                ICFolderPackage package = new ICFolderPackage
                {
                    FolderId = ConvertUtil.ToLong(bag.FolderId)
                };
                // ItemList may be null, so it is tested before iterating; each entry becomes one
                // content item in the same order.
                if ((bag.ItemList != null) && (bag.ItemList.Count > 0))
                {
                    foreach (DocFolderBagItem dItem in bag.ItemList)
                    {
                        ICFolderContentItem item = GetICFolderContentItem(dItem);
                        package.Add(item);
                    }
                }

                return package;
            }

            Trace.WriteLine("Failed to get folder contents");
            return null;
        }

        /// <summary>
        /// Flat field copy; the Folder flag is passed through unchanged so callers can tell folders
        /// from documents in the package.
        /// </summary>
        public static ICFolderContentItem GetICFolderContentItem(DocFolderBagItem dItem)
        {

            ICFolderContentItem item = new ICFolderContentItem
            {
                Id = ConvertUtil.ToLong(dItem.EntityId),
                Name = dItem.Name,
                ParentId = ConvertUtil.ToLong(dItem.ParentId),
                Folder = dItem.Folder,
            };
            return item;
        }
        #endregion

        #region CMDocument
        /// <summary>
        /// Document and reference lists are only attached when the blob reports a positive count,
        /// so a blob with none leaves those package lists at their defaults.
        /// </summary>
        public static ICPackage GetICPackage(DocBlob blob)
        {
            if (blob != null)
            {
                ICPackage package = new ICPackage
                {
                    FileAction = blob.FileAction,
                    ReadOnly = blob.ReadOnly,
                };
                if (blob.DocCount > 0)
                {
                    package.DocumentList = GetICDocumentList(blob);
                }
                if (blob.RefCount > 0)
                {
                    package.ReferenceList = GetICReferenceList(blob);
                }

                return package;
            }

            return null;
        }

        /// <summary>
        /// Returns null for a null blob or a zero DocCount, which GetICPackage relies on when it
        /// skips the call; the list inherits the blob's ReadOnly flag.
        /// </summary>
        public static ICDocumentList GetICDocumentList(DocBlob blob)
        {
            if ((blob != null) && (blob.DocCount > 0))
            {
                ICDocumentList docList = new ICDocumentList
                {
                    ReadOnly = blob.ReadOnly,
                };
                foreach (DocItem item in blob.Documents)
                {
                    ICDocument doc = GetICDocument(item);
                    // Null conversions are skipped, so the list can be shorter than DocCount.
                    if (doc != null)
                    {
                        docList.Add(doc);
                    }
                }

                return docList;
            }

            return null;
        }

        /// <summary>
        /// Converts one server document into an ICDocument, recursing through GetICDocument for
        /// each reference and where-used entry, so a whole reference tree is rebuilt from the
        /// nested DocItems.
        /// </summary>
        public static ICDocument GetICDocument(DocItem item)
        {
            ICDocument doc = new ICDocument
            {
                Id = ConvertUtil.ToLong(item.EntityId),
                Name = item.DocName,
                ParentId = ConvertUtil.ToLong(item.ParentId),
                Description = item.Description,
                State = item.State,
                FileType = item.DocType,
                OpTarget = item.OpTarget,
                GetFile = item.GetFile,
                Undo = item.Undo,
                ReadOnly = item.ReadOnly
            };
            // Content is only decoded when DocContent is a real string; otherwise the version's
            // FileContent is left as the ICDocument constructor set it. GetDocItem performs the
            // reverse with ToBase64String.
            if (StringUtil.RealString(item.DocContent))
            {
                doc.Version.File.FileContent = ConvertUtil.ToByteArray(item.DocContent);
            }

            // Properties are applied after the base fields, so values such as RevisionId or
            // IterationId from the property list land on doc.Version and doc.Version.File.
            UpdateICDocumentProperties(doc, item.Properties);
            // Each version is converted through GetICVersion, which applies that version's own
            // property list as well.
            if (item.VersionCount > 0)
            {
                doc.VersionList = new ICVersionList();
                foreach (DocVersion version in item.VersionList)
                {
                    ICVersion iVersion = GetICVersion(version);
                    doc.VersionList.Add(iVersion);
                }
            }

            // Nested references are full documents, each converted with its own properties and
            // nested lists.
            if (item.ReferenceCount > 0)
            {
                doc.ReferenceList = new ICDocumentList();
                foreach (DocItem reference in item.ReferenceList)
                {
                    ICDocument refDoc = GetICDocument(reference);
                    doc.ReferenceList.Add(refDoc);
                }
            }

            if (item.WhereUsedCount > 0)
            {
                doc.WhereUsedList = new ICDocumentList();
                foreach (DocItem whereUsed in item.WhereUsedList)
                {
                    ICDocument usedDoc = GetICDocument(whereUsed);
                    doc.WhereUsedList.Add(usedDoc);
                }
            }

            return doc;
        }

        /// <summary>
        /// Fills only missing identity: Id is taken from version.ParentId when it is 0, and Name
        /// from version.Name when it is empty. For example a doc with Id 0 and a version with
        /// ParentId 42 ends with Id 42, while a doc with Id 7 keeps 7.
        /// </summary>
        public static void UpdateICDocument(ICDocument doc, ICVersion version)
        {
            if ((doc != null) && (version != null))
            {
                if (doc.Id == 0)
                {
                    doc.Id = version.ParentId;
                }
                if (StringUtil.EmptyString(doc.Name))
                {
                    doc.Name = version.Name;
                }
            }
        }

        /// <summary>
        /// Flattens a reference tree depth-first, each document followed by all of its descendants
        /// before its next sibling. For example A referencing B, where B references C, followed by
        /// D yields A, B, C, D.
        /// </summary>
        public static ICDocumentList ConvertToFlatList(ICDocumentList treeList)
        {
            ICDocumentList flatList = null;
            // A null or empty input returns null, not an empty list; the recursive call below
            // checks for that.
            if (treeList != null && treeList.Count > 0)
            {
                flatList = new ICDocumentList();
                foreach (ICDocument doc in treeList.List)
                {
                    // The same document objects are added, not copies, and their ReferenceList
                    // stays attached.
                    flatList.Add(doc);

                    if (doc.ReferenceList != null && doc.ReferenceList.Count > 0)
                    {
                        ICDocumentList subList = ConvertToFlatList(doc.ReferenceList);
                        if (subList != null && subList.Count > 0)
                        {
                            flatList.AddList(subList.List);
                        }
                    }
                }
            }

            return flatList;
        }
        #endregion

        #region CMReference
        /// <summary>
        /// Mirrors GetICDocumentList: null for a null blob or zero RefCount, and null conversions
        /// are skipped.
        /// </summary>
        public static ICReferenceList GetICReferenceList(DocBlob blob)
        {
            if ((blob != null) && (blob.RefCount > 0))
            {
                ICReferenceList refList = new ICReferenceList();
                foreach (DocReference item in blob.References)
                {
                    ICReference reference = GetICReference(item);
                    if (reference != null)
                    {
                        refList.Add(reference);
                    }
                }

                return refList;
            }

            return null;
        }

        /// <summary>
        /// Parent and child are converted with GetICDocument, so each end carries its full
        /// properties and nested lists; the reference type stays as its integer form in
        /// ReferenceTypeInt.
        /// </summary>
        public static ICReference GetICReference(DocReference docRef)
        {
            ICReference iCRef = new ICReference
            {
                Id = ConvertUtil.ToLong(docRef.EntityId),
                Parent = GetICDocument(docRef.Parent),
                Child = GetICDocument(docRef.Child),
                BiDirectional = docRef.BiDirectional,
                ReferenceTypeInt = docRef.ReferenceType,
            };

            return iCRef;
        }
        #endregion

        #region CMVersion
        /// <summary>
        /// The integer state from the server is cast straight to DMState, and the version's
        /// property list is applied after the base fields so it can fill create/update and file
        /// size/CRC details.
        /// </summary>
        public static ICVersion GetICVersion(DocVersion dVersion)
        {
            ICVersion version = new ICVersion
            {
                Id = ConvertUtil.ToLong(dVersion.EntityId),
                Name = dVersion.DocName,
                ParentId = ConvertUtil.ToLong(dVersion.ParentId),
                RevisionId = ConvertUtil.ToLong(dVersion.RevisionId),
                RevisionNumber = dVersion.RevisionNumber,
                CurrentRevision = dVersion.CurrentRevision,
                State = (DMState)dVersion.State,
                IterationNumber = dVersion.IterationNumber,
                CurrentIteration = dVersion.CurrentIteration,
            };
            UpdateICVersionProperties(version, dVersion.Properties);

            return version;
        }
        #endregion

        #region CMFile
        /// <summary>
        /// The DocFile content arrives as a string and is turned into bytes with
        /// ConvertUtil.ToByteArray.
        /// </summary>
        public static ICFile GetICFile(DocFile dFile)
        {
            ICFile iFile = new ICFile
            {
                FileId = ConvertUtil.ToLong(dFile.FileId),
                FileName = dFile.DocName,
                VaultId = ConvertUtil.ToLong(dFile.VaultId),
                FileContent = ConvertUtil.ToByteArray(dFile.FileContent)
            };

            return iFile;
        }

        /// <summary>
        /// DocRawFile already carries bytes, so its content is assigned directly without
        /// conversion.
        /// </summary>
        public static ICFile GetICFile(DocRawFile dFile)
        {
            ICFile iFile = new ICFile
            {
                FileId = ConvertUtil.ToLong(dFile.FileId),
                FileName = dFile.DocName,
                VaultId = ConvertUtil.ToLong(dFile.VaultId),
                FileContent = dFile.FileContent
            };

            return iFile;
        }
        #endregion

        #region CMProperty
        #region ICDocument
        /// <summary>
        /// Applies each property in list order; when a name repeats, the later value wins because
        /// each assignment overwrites the earlier one.
        /// </summary>
        public static void UpdateICDocumentProperties(ICDocument doc, List<DocProperty> list)
        {
            if ((doc != null) && (list != null) && (list.Count > 0))
            {
                foreach (DocProperty item in list)
                {
                    UpdateICDocumentProperty(doc, item);
                }
            }
        }

        /// <summary>
        /// Maps one name/value property onto the matching typed field of the document or its
        /// version and file. Properties with a null or non-real value are ignored, so existing
        /// values are kept, and unknown names are ignored too.
        /// </summary>
        public static void UpdateICDocumentProperty(ICDocument doc, DocProperty prop)
        {
            if ((doc != null) && (prop != null) && StringUtil.RealString(prop.Value))
            {
                // Revision fields are matched in this first chain and every other name in the
                // second chain; since no name appears in both, at most one field is written per
                // property.
                if (StringUtil.StringEqual(prop.Name, "RevisionId", true))
                {
                    doc.Version.RevisionId = ConvertUtil.ToLong(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "RevisionNumber", true))
                {
                    doc.Version.RevisionNumber = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "CurrentRevision", true))
                {
                    doc.Version.CurrentRevision = ConvertUtil.ToBoolean(prop.Value);
                }

                // IterationId sets both the file id and the version id to the same value, so a
                // property "IterationId"=17 leaves Version.File.FileId and Version.Id both at 17.
                if (StringUtil.StringEqual(prop.Name, "IterationId", true))
                {
                    doc.Version.File.FileId = ConvertUtil.ToLong(prop.Value);
                    doc.Version.Id = doc.Version.File.FileId;
                }
                else if (StringUtil.StringEqual(prop.Name, "IterationNumber", true))
                {
                    doc.Version.IterationNumber = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "VaultId", true))
                {
                    doc.Version.File.VaultId = ConvertUtil.ToLong(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "IterationRevision", true))
                {
                    doc.Version.CurrentIteration = ConvertUtil.ToBoolean(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "FileSize", true))
                {
                    doc.Version.File.FileSize = ConvertUtil.ToInt(prop.Value, false);
                }
                else if (StringUtil.StringEqual(prop.Name, "FileCRC", true))
                {
                    doc.Version.File.FileCRC = ConvertUtil.ToInt(prop.Value, false);
                }
                else if (StringUtil.StringEqual(prop.Name, "LockDate", true))
                {
                    doc.LockDate = ConvertUtil.ToDate(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "LockUserId", true))
                {
                    doc.LockUserId = ConvertUtil.ToLong(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "LockUserName", true))
                {
                    doc.LockUserName = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "LockComputer", true))
                {
                    doc.LockComputer = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "LockPath", true))
                {
                    doc.LocalPath = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "LockDescription", true))
                {
                    doc.LockDescription = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "CreateDate", true))
                {
                    doc.CreateDate = ConvertUtil.ToDate(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "CreateUserId", true))
                {
                    doc.CreateUserId = ConvertUtil.ToLong(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "CreateUserName", true))
                {
                    doc.CreateUserName = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "UpdateDate", true))
                {
                    doc.UpdateDate = ConvertUtil.ToDate(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "UpdateUserId", true))
                {
                    doc.UpdateUserId = ConvertUtil.ToLong(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "UpdateUserName", true))
                {
                    doc.UpdateUserName = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "ReferenceId", true))
                {
                    doc.ReferenceId = ConvertUtil.ToLong(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "ReferenceType", true))
                {
                    doc.ReferenceTypeInt = ConvertUtil.ToInt(prop.Value, false);
                }
                else if (StringUtil.StringEqual(prop.Name, "BiDirectional", true))
                {
                    doc.BiDirectional = ConvertUtil.ToBoolean(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "FolderPath", true))
                {
                    doc.FolderPath = prop.Value;
                }
            }
        }
        #endregion

        #region ICVersion
        public static void UpdateICVersionProperties(ICVersion version,
            List<DocProperty> list)
        {
            if ((version != null) && (list != null) && (list.Count > 0))
            {
                foreach (DocProperty item in list)
                {
                    UpdateICVersionProperty(version, item);
                }
            }
        }

        /// <summary>
        /// Handles only the file size/CRC and create/update fields that a version carries; any
        /// other property name, including revision and lock data, is ignored here.
        /// </summary>
        public static void UpdateICVersionProperty(ICVersion version,
            DocProperty prop)
        {
            if ((version != null) && (prop != null) && StringUtil.RealString(prop.Value))
            {
                if (StringUtil.StringEqual(prop.Name, "FileSize", true))
                {
                    version.File.FileSize = ConvertUtil.ToInt(prop.Value, false);
                }
                else if (StringUtil.StringEqual(prop.Name, "FileCRC", true))
                {
                    version.File.FileCRC = ConvertUtil.ToInt(prop.Value, false);
                }
                else if (StringUtil.StringEqual(prop.Name, "CreateDate", true))
                {
                    version.CreateDate = ConvertUtil.ToDate(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "CreateUserId", true))
                {
                    version.CreateUserId = ConvertUtil.ToLong(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "CreateUserName", true))
                {
                    version.CreateUserName = prop.Value;
                }
                else if (StringUtil.StringEqual(prop.Name, "UpdateDate", true))
                {
                    version.UpdateDate = ConvertUtil.ToDate(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "UpdateUserId", true))
                {
                    version.UpdateUserId = ConvertUtil.ToLong(prop.Value);
                }
                else if (StringUtil.StringEqual(prop.Name, "UpdateUserName", true))
                {
                    version.UpdateUserName = prop.Value;
                }
            }
        }
        #endregion

        #region ICMUpload
        #region ICFileUploadList
        /// <summary>
        /// Returns null when the bag is null or has no items; each item is converted in order with
        /// no null filtering.
        /// </summary>
        public static ICFileUploadList GetICFileUploadList(DocUploadBag bag)
        {

            ICFileUploadList list = null;
            if ((bag != null) && (bag.ItemCount > 0))
            {
                list = new ICFileUploadList();

                foreach (DocFileUpload item in bag.ItemList)
                {
                    ICFileUpload upload = GetICFileUpload(item);
                    list.Add(upload);
                }
            }

            return list;
        }

        /// <summary>
        /// Flat copy where the string DocId, FileId and UserId become longs; size, CRC, upload flag
        /// and check-in date pass through unchanged.
        /// </summary>
        public static ICFileUpload GetICFileUpload(DocFileUpload dUpload)
        {
            ICFileUpload upload = new ICFileUpload
            {
                DocumentId = ConvertUtil.ToLong(dUpload.DocId),
                FileId = ConvertUtil.ToLong(dUpload.FileId),
                FileName = dUpload.FileName,
                Computer = dUpload.Computer,
                LocalPath = dUpload.LocalPath,
                FileSize = dUpload.FileSize,
                FileCRC = dUpload.FileCRC,
                Uploaded = dUpload.Uploaded,
                CheckInDate = dUpload.CheckInDate,
                UserId = ConvertUtil.ToLong(dUpload.UserId),
                UserName = dUpload.UserName
            };

            return upload;
        }
        #endregion
        #endregion
        #endregion

        #region CMBlob
        /// <summary>
        /// Builds the outbound blob for a package; Documents and References are null when the
        /// package lists are null or empty because the list converters return null then.
        /// </summary>
        public static DocBlob GetDocBlob(ICPackage pack)
        {
            DocBlob blob = new DocBlob
            {
                User = ICServerInfo.LoginUser,
                FileAction = pack.FileAction,
                Documents = GetDocItemList(pack.DocumentList),
                References = GetDocReferenceList(pack.ReferenceList)
            };
            // Called after the lists are assigned so the user id stamp reaches every document and
            // reference in the blob.
            UpdateUserId(blob);

            return blob;
        }

        public static DocBlob GetDocBlob(DocFolder docFolder)
        {
            DocBlob blob = new DocBlob
            {
                User = ICServerInfo.LoginUser
            };

            // The Folders list is created on demand before the folder is added, so the blob always
            // holds exactly this one folder.
            if (blob.Folders == null)
            {
                blob.Folders = new List<DocFolder>();
            }
            blob.Folders.Add(docFolder);
            UpdateUserId(blob);

            return blob;
        }

        public static DocBlob GetDocBlob(DocItem item)
        {
            // The collection initializer adds the item to the Documents collection the DocBlob
            // constructor already created, rather than assigning a new list.
            DocBlob blob = new DocBlob
            {
                User = ICServerInfo.LoginUser,
                Documents = { item }
            };
            UpdateUserId(blob);

            return blob;
        }

        public static DocBlob GetDocBlob(ICReference reference, bool bDelete = false)
        {
            DocBlob blob = new DocBlob
            {
                User = ICServerInfo.LoginUser
            };

            // The reference's parent and child are converted through GetDocItem; the Delete flag
            // tells the server whether to remove rather than save the link.
            DocReference docRef = GetDocReference(reference);
            docRef.Delete = bDelete;
            blob.References.Add(docRef);
            UpdateUserId(blob);

            return blob;
        }
        #endregion

        #region CMDocFolder
        /// <summary>
        /// Ids go back to strings with ToString, so an unset id of 0 is sent as "0"; the owner is
        /// the logged-in user.
        /// </summary>
        public static DocFolder GetDocFolder(ICFolder folder)
        {
            DocFolder dFolder = new DocFolder
            {
                EntityId = folder.Id.ToString(),
                FolderName = folder.Name,
                ParentId = folder.ParentId.ToString(),
                Description = folder.Description,
                UserId = ICServerInfo.LoginUser.UserId
            };

            return dFolder;
        }
        #endregion

        #region CMDocItem
        public static DocUserBag GetDocUserBag(string targetId)
        {
            return new DocUserBag
            {
                BagTargetId = targetId,
                User = ICServerInfo.LoginUser
            };
        }

        /// <summary>
        /// Returns null for null or empty input, which GetDocBlob stores as-is in the blob.
        /// </summary>
        public static List<DocItem> GetDocItemList(ICDocumentList list)
        {
            if ((list != null) && (list.Count > 0))
            {
                List<DocItem> docList = new List<DocItem>();
                foreach (ICDocument doc in list.List)
                {
                    DocItem item = GetDocItem(doc);
                    docList.Add(item);
                }

                return docList;
            }

            return null;
        }

        /// <summary>
        /// Reverse of GetICDocument for the outbound direction: base fields are copied, content is
        /// Base64-encoded only when there are bytes, typed fields are flattened into properties,
        /// and the item is stamped with the login user id.
        /// </summary>
        public static DocItem GetDocItem(ICDocument doc)
        {
            DocItem dItem = new DocItem
            {
                EntityId = doc.Id.ToString(),
                DocName = doc.Name,
                Description = doc.Description,
                ParentId = doc.ParentId.ToString(),
                State = doc.State,
                OpTarget = doc.OpTarget,
                GetFile = doc.GetFile,
                Undo = doc.Undo
            };
            if (doc.Version.File.FileContent != null && doc.Version.File.FileContent.Length > 0)
            {
                dItem.DocContent = ConvertUtil.ToBase64String(doc.Version.File.FileContent);
            }
            // Rebuilds item.Properties from scratch, so any properties already on the item are
            // discarded.
            UpdateDocItemProperties(dItem, doc);
            UpdateUserId(dItem);

            return dItem;
        }
        #endregion

        #region CMReference
        /// <summary>
        /// Returns null for null or empty input; otherwise one DocReference per entry in order.
        /// </summary>
        public static List<DocReference> GetDocReferenceList(ICReferenceList list)
        {
            if ((list != null) && (list.Count > 0))
            {
                List<DocReference> refList = new List<DocReference>();
                foreach (ICReference item in list.List)
                {
                    DocReference refer = GetDocReference(item);
                    refList.Add(refer);
                }

                return refList;
            }

            return null;
        }

        /// <summary>
        /// Both ends are converted through GetDocItem, so each carries its own flattened properties
        /// and login user id as well as the reference.
        /// </summary>
        public static DocReference GetDocReference(ICReference iCRef)
        {
            DocReference docRef = new DocReference
            {
                EntityId = iCRef.Id.ToString(),
                Parent = GetDocItem(iCRef.Parent),
                Child = GetDocItem(iCRef.Child),
                BiDirectional = iCRef.BiDirectional,
                ReferenceType = iCRef.ReferenceTypeInt,
                UserId = ICServerInfo.LoginUser.UserId
            };

            return docRef;
        }
        #endregion

        #region CMProperty
        /// <summary>
        /// Flattens the document's typed fields into name/value properties using the names
        /// UpdateICDocumentProperty reads. Numeric ids are only sent when positive, strings only
        /// when real and dates only when DateTimeUtil accepts them, so unset fields are left out
        /// and do not overwrite server values.
        /// </summary>
        public static void UpdateDocItemProperties(DocItem item, ICDocument doc)
        {
            if ((doc != null) && (item != null))
            {
                // Replaces any existing list, so the result reflects only the current document
                // state.
                item.Properties = new List<DocProperty>();

                DocProperty prop;
                if (doc.Version.RevisionId > 0)
                {
                    prop = new DocProperty("RevisionId", doc.Version.RevisionId);
                    item.Properties.Add(prop);
                }
                if (doc.Version.File.FileId > 0)
                {
                    prop = new DocProperty("IterationId", doc.Version.File.FileId);
                    item.Properties.Add(prop);
                }
                if (doc.Version.File.VaultId > 0)
                {
                    prop = new DocProperty("VaultId", doc.Version.File.VaultId);
                    item.Properties.Add(prop);
                }
                // The two flags are always sent, false included, unlike the conditional fields
                // around them.
                prop = new DocProperty("CurrentRevision", doc.Version.CurrentRevision);
                item.Properties.Add(prop);
                prop = new DocProperty("IterationRevision", doc.Version.CurrentIteration);
                item.Properties.Add(prop);

                if (StringUtil.RealString(doc.Version.RevisionNumber))
                {
                    prop = new DocProperty("RevisionNumber", doc.Version.RevisionNumber);
                    item.Properties.Add(prop);
                }
                if (StringUtil.RealString(doc.Version.IterationNumber))
                {
                    prop = new DocProperty("IterationNumber", doc.Version.IterationNumber);
                    item.Properties.Add(prop);
                }
                if (doc.Version.File.FileSize > 0)
                {
                    prop = new DocProperty("FileSize", doc.Version.File.FileSize);
                    item.Properties.Add(prop);
                }
                // CRC is tested against zero rather than greater than zero, so a negative CRC
                // value is still sent.
                if (doc.Version.File.FileCRC != 0)
                {
                    prop = new DocProperty("FileCRC", doc.Version.File.FileCRC);
                    item.Properties.Add(prop);
                }
                // OpDescription is only sent outbound; UpdateICDocumentProperty has no branch that
                // reads it back.
                if (StringUtil.RealString(doc.OpDescription))
                {
                    prop = new DocProperty("OpDescription", doc.OpDescription);
                    item.Properties.Add(prop);
                }
                if (doc.LockUserId > 0)
                {
                    prop = new DocProperty("LockUserId", doc.LockUserId);
                    item.Properties.Add(prop);
                }
                if (StringUtil.RealString(doc.LockUserName))
                {
                    prop = new DocProperty("LockUserName", doc.LockUserName);
                    item.Properties.Add(prop);
                }
                if (StringUtil.RealString(doc.LockComputer))
                {
                    prop = new DocProperty("LockComputer", doc.LockComputer);
                    item.Properties.Add(prop);
                }
                // LocalPath travels under the name LockPath to match the inbound mapping.
                if (StringUtil.RealString(doc.LocalPath))
                {
                    prop = new DocProperty("LockPath", doc.LocalPath);
                    item.Properties.Add(prop);
                }
                if (StringUtil.RealString(doc.LockDescription))
                {
                    prop = new DocProperty("LockDescription", doc.LockDescription);
                    item.Properties.Add(prop);
                }
                if (DateTimeUtil.ValidDate(doc.LockDate))
                {
                    prop = new DocProperty("LockDate", doc.LockDate);
                    item.Properties.Add(prop);
                }

                if (DateTimeUtil.ValidDate(doc.CreateDate))
                {
                    prop = new DocProperty("CreateDate", doc.CreateDate);
                    item.Properties.Add(prop);
                }
                if (doc.CreateUserId > 0)
                {
                    prop = new DocProperty("CreateUserId", doc.CreateUserId);
                    item.Properties.Add(prop);
                }
                if (StringUtil.RealString(doc.CreateUserName))
                {
                    prop = new DocProperty("CreateUserName", doc.CreateUserName);
                    item.Properties.Add(prop);
                }

                if (DateTimeUtil.ValidDate(doc.UpdateDate))
                {
                    prop = new DocProperty("UpdateDate", doc.UpdateDate);
                    item.Properties.Add(prop);
                }
                if (doc.UpdateUserId > 0)
                {
                    prop = new DocProperty("UpdateUserId", doc.UpdateUserId);
                    item.Properties.Add(prop);
                }
                if (StringUtil.RealString(doc.UpdateUserName))
                {
                    prop = new DocProperty("UpdateUserName", doc.UpdateUserName);
                    item.Properties.Add(prop);
                }
                if (StringUtil.RealString(doc.FolderPath))
                {
                    prop = new DocProperty("FolderPath", doc.FolderPath);
                    item.Properties.Add(prop);
                }
            }
        }

        /// <summary>
        /// Replaces the reference's property list; it ends empty unless the reference type is
        /// positive, in which case it holds only ReferenceType.
        /// </summary>
        public static void UpdateDocReferenceProperties(DocReference docRef, ICReference iCRef)
        {
            if ((docRef != null) && (iCRef != null))
            {
                docRef.Properties = new List<DocProperty>();

                if (iCRef.ReferenceTypeInt > 0)
                {
                    DocProperty prop = new DocProperty("ReferenceType", iCRef.ReferenceTypeInt);
                    docRef.Properties.Add(prop);
                }
            }
        }
        #endregion

        #region CMUpload
        #region DocUploadBag
        /// <summary>
        /// Always returns a bag, empty when the list is null or empty, unlike GetICFileUploadList
        /// which returns null; null conversions are skipped.
        /// </summary>
        public static DocUploadBag GetDocUploadBag(ICFileUploadList list)
        {
            DocUploadBag bag = new DocUploadBag();
            if ((list != null) && (list.Count > 0))
            {
                foreach (ICFileUpload item in list.List)
                {
                    DocFileUpload dUpload = GetDocFileUpload(item);
                    if (dUpload != null)
                    {
                        bag.Add(dUpload);
                    }
                }
            }

            return bag;
        }

        /// <summary>
        /// Returns null for a null upload; the long ids are written back as strings.
        /// </summary>
        public static DocFileUpload GetDocFileUpload(ICFileUpload upload)
        {
            if (upload != null)
            {
                DocFileUpload dUpload = new DocFileUpload
                {
                    DocId = upload.DocumentId.ToString(),
                    FileId = upload.FileId.ToString(),
                    FileName = upload.FileName,
                    Computer = upload.Computer,
                    LocalPath = upload.LocalPath,
                    FileSize = upload.FileSize,
                    FileCRC = upload.FileCRC,
                    Uploaded = upload.Uploaded,
                    CheckInDate = upload.CheckInDate,
                    UserId = upload.UserId.ToString(),
                    UserName = upload.UserName
                };

                return dUpload;
            }

            return null;
        }

        /// <summary>
        /// Wraps a single document's upload record in a bag; a null document yields an empty bag
        /// rather than null.
        /// </summary>
        public static DocUploadBag GetDocUploadBag(ICDocument cDoc, bool bUploaded = true)
        {
            DocUploadBag bag = new DocUploadBag();
            DocFileUpload fileUpload = GetDocFileUpload(cDoc, bUploaded);
            if (fileUpload != null)
            {
                bag.Add(fileUpload);
            }

            return bag;
        }

        /// <summary>
        /// Builds the upload record from the document's current version file: the computer comes
        /// from LockComputer, the check-in date from UpdateDate and the user from the update user
        /// fields. The upload flag defaults to true.
        /// </summary>
        public static DocFileUpload GetDocFileUpload(ICDocument cDoc, bool bUploaded = true)
        {
            if (cDoc != null)
            {
                DocFileUpload dFile = new DocFileUpload
                {
                    DocId = cDoc.Id.ToString(),
                    FileId = cDoc.Version.File.FileId.ToString(),
                    FileName = cDoc.Name,
                    VaultId = cDoc.Version.File.VaultId.ToString(),
                    Computer = cDoc.LockComputer,
                    LocalPath = cDoc.LocalPath,
                    FileSize = cDoc.Version.File.FileSize,
                    FileCRC = cDoc.Version.File.FileCRC,
                    Uploaded = bUploaded,
                    CheckInDate = cDoc.UpdateDate,
                    UserId = cDoc.UpdateUserId.ToString(),
                    UserName = cDoc.UpdateUserName
                };

                return dFile;
            }

            return null;
        }
        #endregion
        #endregion

        #region CMAdmin
        #region FolderAll
        /// <summary>
        /// Returns null for null or empty input; otherwise each JODMFolder is turned into an
        /// ICFolder through its constructor, in input order.
        /// </summary>
        public static ICFolderList GetICFolderList(List<JODMFolder> jList)
        {
            ICFolderList folders = null;
            if (jList != null && jList.Count > 0)
            {
                folders = new ICFolderList();

                foreach (JODMFolder item in jList)
                {
                    ICFolder folder = new ICFolder(item);
                    if (folder != null)
                    {
                        folders.Add(folder);
                    }
                }
            }

            return folders;
        }

        /// <summary>
        /// Copies id, name, path and root flag; ParentId and Description are left unchanged because
        /// this source does not provide them.
        /// </summary>
        public static bool UpdateICFolder(ICFolder folder, JODMFolder jFolder)
        {
            if ((folder != null) && (jFolder != null))
            {
                folder.Id = ConvertUtil.ToLong(jFolder.id);
                folder.Name = jFolder.text;
                folder.FolderPath = jFolder.path;
                folder.Root = jFolder.root;

                return true;
            }

            return false;
        }
        #endregion
        #endregion

        /// <summary>
        /// Converts a server timestamp to local time only when ICServerInfo.UseTimeZone is set;
        /// otherwise the value is returned unchanged.
        /// </summary>
        public static DateTime ConvertServerDate(DateTime serverDate)
        {
            if (ICServerInfo.UseTimeZone)
            {
                return DateTimeUtil.DateTimeToLocal(serverDate);
            }
            else
            {
                return serverDate;
            }
        }

        #region Private

        /// <summary>
        /// Reads the login user id once and writes it to the blob and to each document, reference
        /// and folder it contains, so everything in one request carries the same id.
        /// </summary>
        private static void UpdateUserId(DocBlob blob)
        {
            if (blob != null)
            {
                string userId = ICServerInfo.LoginUser.UserId;
                blob.UserId = userId;

                // Each list is only walked when its count is positive, which covers blobs whose
                // lists were left null by the list converters.
                if (blob.DocCount > 0)
                {
                    foreach (DocItem item in blob.Documents)
                    {
                        item.UserId = userId;
                    }
                }
                if (blob.RefCount > 0)
                {
                    foreach (DocReference reference in blob.References)
                    {
                        reference.UserId = userId;
                    }
                }
                if (blob.FolderCount > 0)
                {
                    foreach (DocFolder folder in blob.Folders)
                    {
                        folder.UserId = userId;
                    }
                }
            }
        }

        /// <summary>
        /// Used for a single item built outside a blob, such as by GetDocItem.
        /// </summary>
        private static void UpdateUserId(DocItem item)
        {
            if (item != null)
            {
                item.UserId = ICServerInfo.LoginUser.UserId;
            }
        }
        #endregion
    }
}
