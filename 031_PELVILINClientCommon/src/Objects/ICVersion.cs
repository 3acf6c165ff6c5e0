/*
 * Extends an iteration with its revision's id, number, current flag and state, and joins the
 * revision and iteration numbers with a dot. Example: revision "B" and iteration "3" give "B.3".
 */
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.Common.Objects
{
    public class ICVersion : ICIteration
    {
        public ICVersion()
        {
        }
        #region Properties

        public long RevisionId { get; set; }
        public bool CurrentRevision { get; set; }
        public string RevisionNumber { get; set; }
        public DMState State { get; set; }

        public string VersionNumber
        {
            get { return RevisionNumber + "." + IterationNumber; }
        }

        #endregion Properties
    }
}
