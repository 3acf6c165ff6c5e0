/*
 * Static helpers for DocBlob and DocUserBag payloads. They strip document content and references,
 * build a short identity string for a request, and convert folder trees to and from JSON. The
 * identity helpers take the first populated source in a fixed order.
 */
using System.Collections.Generic;

using VELVEVO.Common.Utils;
using PELVILIN.Common.Utils;
using PELVILIN.Common.DM.Objects;
using PELVILIN.Core.Objects;

namespace PELVILIN.Common.DM.Utils
{
    public static class DocUtil
    {
        /// <summary>
        /// Nulls the content of each document that has some and leaves the documents themselves in
        /// the blob.
        /// </summary>
        public static void RemoveFileContents(DocBlob blob)
        {
            if (blob.DocCount > 0)
            {
                foreach (DocItem item in blob.Documents)
                {
                    RemoveFileContent(item);
                }
            }
        }
        public static void RemoveFileContent(DocItem item)
        {
            if (StringUtil.RealString(item.DocContent))
            {
                item.DocContent = null;
            }
        }
        /// <summary>
        /// Clears the existing list in place, so any other holder of the same list sees it emptied.
        /// </summary>
        public static void RemoveReferences(DocBlob blob)
        {
            if (blob.RefCount > 0)
            {
                blob.References.Clear();
            }
        }

        /// <summary>
        /// Checks the first document, then the first folder, then User.UserId, then blob.UserId.
        /// Example: a blob with no documents and two folders yields "Folder ID = &lt;id&gt; Name =
        /// &lt;name&gt;" built from Folders[0].
        /// </summary>
        public static string GetIdentity(DocBlob blob)
        {
            if (blob.DocCount > 0)
            {
                return GetIdentity(blob.Documents[0]);
            }
            else if (blob.FolderCount > 0)
            {
                return GetIdentity(blob.Folders[0]);
            }
            else if (blob.User != null)
            {
                return blob.User.UserId;
            }
            return blob.UserId;
        }

        /// <summary>
        /// BagTargetId wins when ConvertUtil.ToLong gives a value above 0. Otherwise bag.User must
        /// be set, because its UserId is returned.
        /// </summary>
        public static string GetIdentity(DocUserBag bag)
        {
            if (ConvertUtil.ToLong(bag.BagTargetId) > 0)
            {
                return bag.BagTargetId;
            }
            return bag.User.UserId;
        }

        private static string GetIdentity(DocItem item)
        {
            if (item != null)
            {
                return "Doc ID = " + item.EntityId + " Name = " + item.DocName;
            }
            return null;
        }

        private static string GetIdentity(DocFolder folder)
        {
            if (folder != null)
            {
                return "Folder ID = " + folder.EntityId + " Name = " + folder.FolderName;
            }
            return null;
        }

        /// <summary>
        /// Text that StringUtil.RealString rejects gives null rather than an empty list.
        /// </summary>
        public static List<JODMFolder> JsonToDMFolderList(string jsonText)
        {
            if (StringUtil.RealString(jsonText))
            {
                return PELVILIN.Common.Utils.JsonUtil.GetObjectFromJson<List<JODMFolder>>(jsonText);
            }
            return null;
        }
        /// <summary>
        /// A null or empty list gives null, not a JSON array.
        /// </summary>
        public static string DMFolderListToJson(List<JODMFolder> list)
        {
            if ((list != null) && (list.Count > 0))
            {
                return PELVILIN.Common.Utils.JsonUtil.FromObjectToString(list);
            }
            return null;
        }
    }
}
