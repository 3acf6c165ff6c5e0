/*
 * Keeps storage vault settings and a list of them in which each VaultId appears at most once. Add
 * drops a vault whose id is already present, and GetItemById treats id 0 as a request for the
 * vault flagged Current rather than as an id to search for.
 */
using VELVEVO.Common.Utils;
using System.Collections.Generic;

namespace PELVILIN.Common.DF.Objects
{
    public class CFileVault
    {
        public long VaultId { get; set; }
        public string Name { get; set; }
        public int VaultType { get; set; }
        public string Server { get; set; }
        public string Region { get; set; }
        public string RootPath { get; set; }
        public string Login { get; set; }
        public string Password { get; set; }
        public string AccessKey { get; set; }
        public string SecretKey { get; set; }
        /// <summary>
        /// GetCurrent returns the first vault in list order with this set; nothing here stops more
        /// than one vault carrying it.
        /// </summary>
        public bool Current { get; set; }
    }

    public class CFileVaultList
    {
        public CFileVaultList()
        {
            List = new List<CFileVault>();
        }

        public List<CFileVault> List { get; }
        public int Count { get { return List.Count; } }

        /// <summary>
        /// A duplicate id is ignored, so the first vault added for that id is the one kept; a null
        /// vault throws when its VaultId is read.
        /// </summary>
        public void Add(CFileVault vault)
        {
            if (!Exists(vault.VaultId))
            {
                List.Add(vault);
            }
        }

        public bool Exists(long vaultId)
        {
            foreach (CFileVault v in List)
            {
                if (v.VaultId == vaultId)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Example: with vault 3 (Current) and vault 7, GetItemById(0) returns vault 3,
        /// GetItemById(7) returns vault 7 and GetItemById(9) returns null. A vault whose VaultId is
        /// 0 is never found here.
        /// </summary>
        public CFileVault GetItemById(long id)
        {
            if (id == 0)
            {
                return GetCurrent();
            }
            else
            {
                foreach (CFileVault v in List)
                {
                    if (v.VaultId == id)
                    {
                        return v;
                    }
                }
            }
            return null;
        }

        public CFileVault GetCurrent()
        {
            foreach (CFileVault v in List)
            {
                if (v.Current)
                {
                    return v;
                }
            }
            return null;
        }
    }
}
