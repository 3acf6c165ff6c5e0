/*
 * Describes one version of a document as a DocBase entity that combines revision and iteration
 * fields. DocVersionList is a plain list wrapper with no duplicate check or lookup.
 */
using System.Collections.Generic;


namespace PELVILIN.Common.DM.Objects
{
    public class DocVersion : DocBase
    {
        public DocVersion() { }
        public string DocName { get; set; }
        public string Description { get; set; }
        public string RevisionId { get; set; }
        public string RevisionNumber { get; set; }
        public bool CurrentRevision { get; set; }
        public int State { get; set; }
        public string IterationId { get; set; }
        public bool CurrentIteration { get; set; }
        public string IterationNumber { get; set; }
        /// <summary>
        /// Joins the revision and iteration numbers with a dot, so revision "2" and iteration "3"
        /// give "2.3". Null parts become empty strings, leaving "." when both are null.
        /// </summary>
        public string VersionNumber
        {
            get
            {
                return RevisionNumber + "." + IterationNumber;
            }
        }
    }



    public class DocVersionList
    {
        public DocVersionList()
        {
            List = new List<DocVersion>();
        }

        /// <summary>
        /// Created empty in the constructor and never replaced, so Count needs no null check.
        /// </summary>
        public List<DocVersion> List { get; }
        public int Count
        {
            get
            {
                return List.Count;
            }
        }

        public void Add(DocVersion item)
        {
            List.Add(item);
        }
        public bool Remove(DocVersion item)
        {
            return List.Remove(item);
        }

        public void Clear()
        {
            List.Clear();
        }

    }

}
