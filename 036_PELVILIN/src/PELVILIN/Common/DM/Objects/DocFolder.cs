/*
 * Represents a folder as a DocBase entity with a name, description, path and an optional list of
 * the documents it contains.
 */
using System.Collections.Generic;
using VELVEVO.Common.Utils;
using PELVILIN.Common.Utils;

namespace PELVILIN.Common.DM.Objects
{
    public class DocFolder : DocBase
    {
        public string FolderName { get; set; }
        public string Description { get; set; }
        public string FolderPath { get; set; }
        /// <summary>
        /// Left null by the constructor. DocCount then reports 0 instead of throwing.
        /// </summary>
        public List<DocItem> Documents { get; set; }

        public int DocCount
        {
            get
            {
                if (Documents != null)
                {
                    return Documents.Count;
                }
                return 0;
            }
        }
        public DocFolder()
        {
        }
    }
    
}
