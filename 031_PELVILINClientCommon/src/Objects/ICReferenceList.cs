/*
 * Keeps references between documents and refuses a new one when an existing entry has the same
 * parent and child. Exists compares both ends through Equals, with the incoming item's documents
 * cast to LongIDNamePair.
 */
using VELVEVO.Common.Objects;
using System.Collections.Generic;

namespace PELVILIN.Client.Common.Objects
{
    public class ICReferenceList
    {
        #region Constructor
        public ICReferenceList()
        {
            this.List = new List<ICReference>();
        }
        #endregion Constructor
        #region Properties
        /// <summary>
        /// Unlike the other lists, List can be replaced; setting it to null makes Count and Add
        /// throw.
        /// </summary>
        public List<ICReference> List { get; set; }

        public int Count
        {
            get { return this.List.Count; }
        }
        #endregion Properties

        public bool Add(ICReference item)
        {
            if (!Exists(item))
            {
                this.List.Add(item);
                return true;
            }
            return false;
        }

        public bool Remove(ICReference item)
        {
            return this.List.Remove(item);
        }

        public void Clear()
        {
            this.List.Clear();
        }

        public bool Exists(ICReference item)
        {
            foreach (ICReference cRef in List)
            {
                // A stored reference with a null Parent or Child throws here. BiDirectional and
                // ReferenceType are not compared, so the same pair with a different type counts as
                // a duplicate.
                bool bParent = cRef.Parent.Equals((LongIDNamePair)item.Parent);
                bool bChild = cRef.Child.Equals((LongIDNamePair)item.Child);

                if (bParent && bChild)
                    return true;
            }
            return false;
        }
    }
}
