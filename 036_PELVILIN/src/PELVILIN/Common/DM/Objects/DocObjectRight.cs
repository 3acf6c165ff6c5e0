/*
 * Extends DocRight with the user and object ids that its four flags apply to.
 */
namespace PELVILIN.Common.DM.Objects
{
    public class DocObjectRight : DocRight
    {
        public  DocObjectRight() { }
        /// <summary>
        /// Copies all four flags from baseObj, which must not be null.
        /// </summary>
        public  DocObjectRight(DocRight baseObj) {
            UpdateRights(baseObj);
        }

        public string UserId { get; set; }
        public string ObjectId { get; set; }
    }
    
}
