/*
 * Describes one entry of a DocFolderBag by id, parent id and name, with Folder marking folder
 * entries.
 */
namespace PELVILIN.Common.DM.Objects
{
    public class DocFolderBagItem
    {
        public DocFolderBagItem() { }

        public string EntityId { get; set; }
        public string ParentId { get; set; }
        public string Name { get; set; }
        public bool Folder { get; set; }
    }
}
