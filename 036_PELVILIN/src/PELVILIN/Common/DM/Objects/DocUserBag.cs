/*
 * Pairs a DocUser with a target id and file-action and edit flags. DocUtil.GetIdentity prefers the
 * target id when it converts to a positive number.
 */
namespace PELVILIN.Common.DM.Objects
{
    public class DocUserBag
    {
        public DocUserBag() { }
        public string BagTargetId { get; set; }
        public bool FileAction { get; set; }
        public bool ForEdit { get; set; }
        public DocUser User { get; set; }
    }
}
