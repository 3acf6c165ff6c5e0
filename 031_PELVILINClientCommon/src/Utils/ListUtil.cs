/*
 * Reports whether any IDName in the list carries the given ID by a linear scan; a null or empty
 * list yields false rather than throwing.
 */
using PELVILIN.Common.DM.Objects;
using System.Collections.Generic;

namespace PELVILIN.Client.Common.Utils
{
    public static class ListUtil
    {
        public static bool ListContains(List<IDName> list, int ID)
        {
            if (list != null && list.Count > 0)
            {
                foreach (IDName idName in list)
                {
                    if (idName.ID == ID)
                    {
                        return true;
                    }
                }
            }
            return false;
        }
    }

}
