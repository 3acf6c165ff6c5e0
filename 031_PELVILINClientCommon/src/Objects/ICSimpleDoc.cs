/*
 * Summarises a document's id, name, folder, state, lock holder and checksum, and derives its
 * check-out status from the state and the lock user. Equality is by DocId alone.
 */
using VELVEVO.Common.Objects;
using System;

namespace PELVILIN.Client.Common.Objects
{
    public class ICSimpleDoc: IEquatable<ICSimpleDoc>
    {
        public ICSimpleDoc()
        {
        }

        public long DocId { get; set; }

        public string DocName { get; set; }

        public long FolderId { get; set; }

        public DMState State { get; set; }

        public long LockUserId { get; set; }

        public int CRC { get; set; }

        /// <summary>
        /// Check-out needs the Inital state and no lock holder. IsCheckedOut is that same state
        /// with a lock holder, while CanCheckIn needs only that the given user holds the lock,
        /// whatever the state.
        /// </summary>
        public bool CanCheckOut()
        {
            return State == DMState.Inital && LockUserId == 0;
        }

        public bool CanCheckIn(long userId)
        {
            return LockUserId > 0 && LockUserId == userId;

        }
        public bool IsCheckedOut()
        {
            return State == DMState.Inital && LockUserId > 0;
        }

        public bool Equals(ICSimpleDoc other)
        {
            if (other == null)
                return false;
            return this.DocId.Equals(other.DocId);
        }

        /// <summary>
        /// Copies all the other fields only when the ids match; otherwise it returns false and
        /// changes nothing. A null other throws.
        /// </summary>
        public bool UpdateFromOther(ICSimpleDoc other)
        {
            if (this.DocId == other.DocId)
            {
                this.DocName = other.DocName;
                this.FolderId = other.FolderId;
                this.State = other.State;
                this.LockUserId = other.LockUserId;
                this.CRC = other.CRC;

                return true;
            }
            return false;
        }
    }
}
