/*
 * Holds the view, edit, add and delete flags for one right, and UpdateRights copies all four from
 * another instance.
 */
namespace PELVILIN.Common.DM.Objects
{
    public class DocRight
    {
        public DocRight() { }

        public bool View { get; set; }
        public bool Edit { get; set; }
        public bool Add { get; set; }
        public bool Delete { get; set; }

        /// <summary>
        /// Overwrites every flag, including with false, so it replaces rights rather than merging
        /// them. The right argument must not be null.
        /// </summary>
        public void UpdateRights(DocRight right)
        {
            this.View   = right.View;
            this.Edit   = right.Edit;
            this.Add    = right.Add;
            this.Delete = right.Delete;
        }
    }
}
