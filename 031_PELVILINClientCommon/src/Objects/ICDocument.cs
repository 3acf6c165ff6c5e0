/*
 * Client-side document model. ICDocBase holds the parent id and audit fields, and formats its
 * dates as text after passing them through ICObjectUtil.ConvertServerDate. ICDocument adds lock
 * state, the current version, reference data and per-operation flags. Constructors fill a document
 * from a simple server record or from a version. The Display* properties and the
 * CanCheckOut/CanCheckIn checks are worked out from State and LockUserId. CloneForReference makes
 * a slim copy, and UpdateFromAnother merges values returned by the server onto an existing
 * instance, but only the values that are set.
 */
using System;
using PELVILIN.Common.Utils;
using PELVILIN.Common.Objects;
using PELVILIN.Core.Objects;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using PELVILIN.Client.Common.Utils;

namespace PELVILIN.Client.Common.Objects
{
    public abstract class ICDocBase : LongIDNamePair
    {
        public string Description { get; set; }
        public long ParentId { get; set; }
        public long CreateUserId { get; set; }
        public string CreateUserName { get; set; }
        public DateTime CreateDate { get; set; }
        public long UpdateUserId { get; set; }
        public string UpdateUserName { get; set; }
        public DateTime UpdateDate { get; set; }

        /// <summary>
        /// Converts the stored server time first, then formats it with seconds and a 24-hour clock.
        /// </summary>
        public string DisplayCreateDate
        {
            get { return FormatUtil.FormatDate(ICObjectUtil.ConvertServerDate(this.CreateDate), "{0:yyyy-MM-dd HH:mm:ss}"); }
        }

        public string DisplayUpdateDate
        {
            get { return FormatUtil.FormatDate(ICObjectUtil.ConvertServerDate(this.UpdateDate), "{0:yyyy-MM-dd HH:mm:ss}"); }
        }
    }
    public class ICDocument : ICDocBase
    {
        public ICDocument()
        {
        }
        /// <summary>
        /// DocName carries a path. Name receives its file-name part and FolderPath its folder part.
        /// The CRC is written into the Version object made by the property initializer.
        /// </summary>
        public ICDocument(ICSimpleDoc sDoc)
        {
            this.Id = sDoc.DocId;
            this.Name = FileUtil.GetFileName(sDoc.DocName, false);
            this.ParentId = sDoc.FolderId;
            this.State = sDoc.State;
            this.LockUserId = sDoc.LockUserId;
            this.Version.File.FileCRC = sDoc.CRC;
            this.FolderPath = FileUtil.GetFolderPath(sDoc.DocName);
        }
        /// <summary>
        /// Id comes from version.ParentId, because the version's parent is the document itself. The
        /// given version replaces the default one.
        /// </summary>
        public ICDocument(ICVersion version)
        {
            this.Id = version.ParentId;
            this.Name = version.Name;
            this.Version = version;
        }
        public DMState State { get; set; }
        public string FileType { get; set; }
        public long LockUserId { get; set; }
        public string LockUserName { get; set; }
        public string LockComputer { get; set; }
        public string LocalPath { get; set; }
        public string LockDescription { get; set; }
        public DateTime LockDate { get; set; }
        public string FolderPath { get; set; }
        /// <summary>
        /// Initialised so the constructors and UpdateFromAnother can reach Version.File without the
        /// version itself being null.
        /// </summary>
        public ICVersion Version { get; set; } = new ICVersion();
        public ICVersionList VersionList { get; set; }
        public ICDocumentList ReferenceList { get; set; }
        public ICDocumentList WhereUsedList { get; set; }
        public bool OpTarget { get; set; }
        public string OpDescription { get; set; }
        public bool GetFile { get; set; }
        public bool Undo { get; set; }
        public bool IgnoreSave { get; set; }
        public bool ReadOnly { get; set; }
        public string OldFileName { get; set; }
        /// <summary>
        /// "Checked Out" is returned only for a Standard document with a lock holder; any other
        /// state gives the enum name even when locked. For example, Standard with LockUserId 12
        /// gives "Checked Out", and Standard with 0 gives "Standard".
        /// </summary>
        public string DisplayState
        {
            get
            {
                if (this.State == DMState.Standard && this.LockUserId > 0)
                {
                    return "Checked Out";
                }
                return this.State.ToString();
            }
        }
        /// <summary>
        /// Falls back to the extension taken from Name when FileType is not a real string.
        /// </summary>
        public string DisplayFileType
        {
            get
            {
                if (StringUtil.RealString(this.FileType))
                {
                    return this.FileType;
                }
                return FileUtil.GetFileExtension(this.Name, true);
            }
        }

        /// <summary>
        /// Date only, unlike the audit dates, which include the time.
        /// </summary>
        public string DisplayLockDate
        {
            get { return FormatUtil.FormatDate(ICObjectUtil.ConvertServerDate(this.LockDate), "{0:yyyy-MM-dd}"); }
        }

        /// <summary>
        /// Needs a Standard state and no lock holder, meaning LockUserId is 0.
        /// </summary>
        public bool CanCheckOut
        {
            get { return this.State == DMState.Standard && this.LockUserId == 0; }
        }
        /// <summary>
        /// Only the lock holder may check in. An unlocked document (LockUserId 0) never qualifies,
        /// even for a userId of 0.
        /// </summary>
        public bool CanCheckIn(long userId)
        {
            return this.LockUserId > 0 && this.LockUserId == userId;
        }

        public long ReferenceId { get; set; }
        public ReferenceType ReferenceType { get; set; }
        /// <summary>
        /// Integer view of ReferenceType. The setter casts any int without a range check.
        /// </summary>
        public int ReferenceTypeInt
        {
            get { return (int)ReferenceType; }
            set { ReferenceType = (ReferenceType)value; }
        }
        public bool BiDirectional { get; set; }

        /// <summary>
        /// The copy carries only Id, Name, State and the revision id; every other field keeps its
        /// default.
        /// </summary>
        public ICDocument CloneForReference()
        {
            ICDocument doc = new ICDocument()
            {
                Id = this.Id,
                Name = this.Name,
                State = this.State,
                Version = new ICVersion()
                {
                    RevisionId = this.Version.RevisionId,
                }
            };
            return doc;
        }

        /// <summary>
        /// Null input is ignored. Id, ParentId and UpdateUserId are copied only when greater than
        /// 0. Name is always overwritten, even with null. The four file fields are copied together
        /// only when FileId is greater than 0.
        /// </summary>
        public void UpdateFromAnother(ICDocument oDoc)
        {
            if (oDoc != null)
            {
                if (oDoc.Id > 0)
                {
                    this.Id = oDoc.Id;
                }
                if (oDoc.ParentId > 0)
                {
                    this.ParentId = oDoc.ParentId;
                }
                this.Name = oDoc.Name;
                if (oDoc.Version.File.FileId > 0)
                {
                    this.Version.File.FileId = oDoc.Version.File.FileId;
                    this.Version.File.VaultId = oDoc.Version.File.VaultId;
                    this.Version.File.FileSize = oDoc.Version.File.FileSize;
                    this.Version.File.FileCRC = oDoc.Version.File.FileCRC;
                }

                if (oDoc.UpdateUserId > 0)
                {
                    this.UpdateUserId = oDoc.UpdateUserId;
                }
            }
        }
    }
}
