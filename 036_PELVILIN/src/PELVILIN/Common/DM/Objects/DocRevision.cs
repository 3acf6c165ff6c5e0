/*
 * Describes one revision of a document as a DocBase entity, with its number, whether it is
 * current, an integer state, and who created it and when. DocRevisionList is a plain list wrapper
 * with no duplicate check or lookup.
 */
using System.Collections.Generic;


namespace PELVILIN.Common.DM.Objects
{
    public class DocRevision : DocBase
    {
        public DocRevision() { }
        public string Description { get; set; }
        public string RevisionId { get; set; }
        public string RevisionNumber { get; set; }
        public bool CurrentRevision { get; set; }
        public int State { get; set; }
        public string CreatedBy { get; set; }
        /// <summary>
        /// Kept as a string, not as a DateTime.
        /// </summary>
        public string CreatedDate { get; set; }
    }


    public class DocRevisionList
    {
        public DocRevisionList()
        {
            List = new List<DocRevision>();
        }

        /// <summary>
        /// Created empty in the constructor and never replaced, so Count needs no null check.
        /// </summary>
        public List<DocRevision> List { get; }
        public int Count
        {
            get
            {
                return List.Count;
            }
        }

        public void Add(DocRevision item)
        {
            List.Add(item);
        }
        public bool Remove(DocRevision item)
        {
            return List.Remove(item);
        }

        public void Clear()
        {
            List.Clear();
        }

    }

}
