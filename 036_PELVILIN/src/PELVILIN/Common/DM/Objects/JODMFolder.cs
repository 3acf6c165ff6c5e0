/*
 * A folder tree node in the shape that DocUtil.JsonToDMFolderList and DMFolderListToJson read and
 * write as JSON. Its public fields hold the id, text, folder and root flags, path, allowed files
 * and child nodes, and new nodes start with folder set to true.
 */
using System.Collections.Generic;

namespace PELVILIN.Common.DM.Objects
{
    public class JODMFolder
    {
        public string id;
        public string text;
        public bool folder;
        public bool root;
        public string path;
        public string allowedFiles;
        public List<JODMFolder> children;
        public JODMFolder() {
            folder = true;
        }
    }

    public class JODMFolderList
    {
        public JODMFolderList()
        {
            List = new List<JODMFolder>();
        }
        /// <summary>
        /// Keeps the caller's list itself, without copying it.
        /// </summary>
        public JODMFolderList(List<JODMFolder> list)
        {
            List = list;
        }


        public List<JODMFolder> List { get; set; }

    }
}
