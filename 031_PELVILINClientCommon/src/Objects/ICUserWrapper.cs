/*
 * Computes a user's edit and view rights once, in the constructor, and caches them. Edit is
 * granted to user types whose value is at or below Admin's, or to holders of the Admin or DMUser
 * right. View is granted to anyone who can edit or who holds the Auditor or DMViewer right.
 * CanEdit must be set before CanViewEx runs, which the constructor's order ensures.
 */
using PELVILIN.Client.Common.Utils;
using PELVILIN.Common.DM.Objects;
using PELVILIN.Core.Objects;

namespace PELVILIN.Client.Common.Objects
{  
    internal class ICUserWrapper
    {
        public ICUserWrapper(DocUser user)
        {
            InnerUser = user;
            this.CanEdit = CanEditEx();
            this.CanView = CanViewEx();
        }

        public DocUser InnerUser { get; private set; }
        
        public bool CanEdit { get; private set; }
        
        public bool CanView { get; private set; }

        private bool CanEditEx()
        {
            if (InnerUser != null)
            {
                // Compares by number: any UserType whose value is at most Admin's passes.
                if (InnerUser.UserType <= (int)UserType.Admin)
                    return true;
                if (ListUtil.ListContains(InnerUser.Rights, (int)RightItem.Admin))
                    return true;
                if (ListUtil.ListContains(InnerUser.Rights, (int)RightItem.DMUser))
                    return true;
            }
            return false;
        }

        private bool CanViewEx()
        {
            if (InnerUser != null)
            {
                if (CanEdit)
                    return true;
                if (ListUtil.ListContains(InnerUser.Rights, (int)RightItem.Auditor))
                    return true;
                if (ListUtil.ListContains(InnerUser.Rights, (int)RightItem.DMViewer))
                    return true;
            }
            return false;
        }
    }
}
