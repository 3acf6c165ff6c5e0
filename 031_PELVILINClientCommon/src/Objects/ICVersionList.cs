/*
 * Keeps versions in insertion order without duplicate checks and finds one by Id through a linear
 * scan.
 */
using System.Collections.Generic;

namespace PELVILIN.Client.Common.Objects
{
    public class ICVersionList
    {
        #region Constructor

        public ICVersionList()
        {
            this.List = new List<ICVersion>();
        }
        #endregion Constructor

        #region Properties
        public List<ICVersion> List { get; }

        public int Count
        {
            get { return this.List.Count; }
        }
        #endregion Properties

        #region public methods

        public void Add(ICVersion item)
        {
            this.List.Add(item);
        }

        public bool Remove(ICVersion item)
        {
            return this.List.Remove(item);
        }

        public void Clear()
        {
            this.List.Clear();
        }

        /// <summary>
        /// Returns the first version with that Id, or null when none matches; with repeated ids,
        /// the later versions are never returned.
        /// </summary>
        public ICVersion GetItemById(long id)
        {
            foreach (ICVersion ver in List)
            {
                if (ver.Id == id)
                    return ver;
            }
            return null;
        }
        #endregion public methods
    }
}
