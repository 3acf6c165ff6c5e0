/*
 * Pairs an integer id with a name and an Active flag. IDNameList keeps such entries unique by id:
 * Add checks Exists by ID before appending, the lookups return the first match or null, and
 * SetActive writes one flag value to every entry. DocUser keeps its rights as a list of these.
 */
using System.Collections.Generic;
using VELVEVO.Common.Utils;

namespace PELVILIN.Common.DM.Objects
{
    public class IDName
    {
        public IDName() { }

        public int ID { get; set; }
        public string Name { get; set; }
        /// <summary>
        /// New entries start active.
        /// </summary>
        public bool Active { get; set; } = true;

    }
    public class IDNameList
    {
        public List<IDName> List { get; set; } = new List<IDName>();

        public IDNameList() { }
        /// <summary>
        /// Keeps the caller's list itself. The list must not be null, because Count, Add and the
        /// lookups dereference it.
        /// </summary>
        public IDNameList(List<IDName> list) {
            List = list;
        }

        public int Count
        {
            get
            {
                return List.Count;
            }
        }

        /// <summary>
        /// Refuses an item whose ID is already present even when its name differs, and returns
        /// false in that case. Entries with the same name and different ids are accepted.
        /// </summary>
        public bool Add(IDName item)
        {
            if (!Exists(item))
            {
                List.Add(item);
                return true;
            }
            return false;
        }
        /// <summary>
        /// IDName does not override Equals, so List.Remove matches by reference, and a different
        /// instance with the same ID is not removed.
        /// </summary>
        public bool Remove(IDName item)
        {
            return List.Remove(item);
        }

        public void Clear()
        {
            List.Clear();
        }

        public bool Exists(IDName item)
        {
            return Exists(item.ID);
        }
        public bool Exists(int id)
        {
            return List.Exists(x => x.ID == id);
        }

        public IDName GetItemByID(int id)
        {
            foreach (IDName item in List)
            {
                if (item.ID == id)
                {
                    return item;
                }
            }
            return null;
        }

        /// <summary>
        /// Compares names through StringUtil.StringEqual. When names repeat, the first match in
        /// list order wins.
        /// </summary>
        public IDName GetItemByName(string name)
        {
            foreach (IDName item in List)
            {
                if (StringUtil.StringEqual(item.Name, name, true))
                {
                    return item;
                }

            }
            return null;
        }

        public void SetActive(bool bActive)
        {
            foreach (IDName item in List)
            {
                item.Active = bActive;
            }
        }
    }
}
