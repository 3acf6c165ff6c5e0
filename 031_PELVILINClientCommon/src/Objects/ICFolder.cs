/*
 * Represents a folder node built from a server folder record. It copies the record's id, name,
 * path and root flag, then recursively turns each child record into a child ICFolder whose
 * ParentId is this folder's id. Children is created lazily on the first AddChild, so a leaf folder
 * keeps a null Children, and HasChildren guards that case.
 */
using PELVILIN.Common.DM.Objects;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.Common.Objects
{  
    public class ICFolder : ICDocBase
    {
        public ICFolder()
        {
        }

        /// <summary>
        /// Recursion follows the depth of the source tree. This folder's own ParentId stays at its
        /// default here; it is set by the caller when this folder is itself a child.
        /// </summary>
        public ICFolder(JODMFolder jF)
        {
            Id = ConvertUtil.ToLong(jF.id);
            Name = jF.text;
            FolderPath = jF.path;
            Root = jF.root;
           
            if (jF.children != null && jF.children.Count > 0)
            {
                foreach (var item in jF.children)
                {
                    ICFolder cFolder = new ICFolder(item);
                    cFolder.ParentId = Id;

                    AddChild(cFolder);
                }
            }
        }

        public bool Root { get; set; }

        public string FolderPath { get; set; }

        public ICFolderList Children { get; set; }

        public bool HasChildren
        {
            get { return this.Children != null && this.Children.Count > 0; }
        }

         public void AddChild(ICFolder item)
        {
            if (this.Children == null)
                this.Children = new ICFolderList();
            this.Children.Add(item);
        }
    }
}
