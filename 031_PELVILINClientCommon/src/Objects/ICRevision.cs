/*
 * Adds a revision number and a current-revision flag to the shared document base.
 */
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.Common.Objects
{
    public class ICRevision : ICDocBase
    {
        public string RevisionNumber { get; set; }
        public bool CurrentRevision { get; set; }

        public ICRevision()
        {
        }
    }
}
