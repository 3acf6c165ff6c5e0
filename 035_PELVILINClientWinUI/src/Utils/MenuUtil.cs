/*
 * Builds context menus and decides which toolbar actions are enabled, based on the user's rights
 * in ICServerInfo. Menu items are made by ResourceInfo and wired to handlers taken from an array
 * indexed by MenuAction, so the caller's array must follow the enum's order. Each method has one
 * overload for folders of the tree and another for items of a folder's content. Edit rights,
 * collaboration status and the create permission from CreatePermited decide what appears and what
 * is enabled.
 */
using PELVILIN.Client.Common;
using PELVILIN.Client.Common.Objects;
using VELVEVO.Common.Objects;
using System;
using System.Windows.Forms;
using Global = PELVILIN.Client.Common.Utils;

namespace PELVILIN.Client.WinUI.Utils
{
    public class MenuUtil
    {
        /// <summary>
        /// The numeric value of each member is the index of its handler in the ehs array. The array
        /// therefore needs at least twelve entries in this order, and inserting or reordering
        /// members shifts every lookup.
        /// </summary>
        public enum MenuAction
        {
            OpenClick, ReloadClick, RenameClick, SetRdClick,
            ExportClick, EmailClick, DeleteClick, EditClick,
            CreateClick, NewRefClick, AddRstClick, NewBasClick
        }

        /// <summary>
        /// For a null folder the menu is left untouched. Otherwise items are added in a fixed
        /// order, with "-" separators between groups.
        /// </summary>
        public static void BuildMenuItems(ContextMenu cm, EventHandler[] ehs, Boolean new_ic, ICFolder parent)
        {
            if (parent != null)
            {
                // Open and Edit come first for any non-null folder, without a rights check.
                cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.PDO, ehs[(int)MenuAction.OpenClick]));
                cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Edit, ehs[(int)MenuAction.EditClick]));
                cm.MenuItems.Add("-");
                // A new object (new_ic true) gets no reload entry, but the separators around it
                // are still added.
                if (!new_ic)
                {
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.GET, ehs[(int)MenuAction.ReloadClick]));
                }
                cm.MenuItems.Add("-");
                cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Rename, ehs[(int)MenuAction.RenameClick]));
                cm.MenuItems.Add("-");
                cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.ExportTo, ehs[(int)MenuAction.ExportClick]));
                cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Delete, ehs[(int)MenuAction.DeleteClick]));
                cm.MenuItems.Add("-");
                cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.ADDREF, ehs[(int)MenuAction.NewRefClick]));
                cm.MenuItems.Add("-");
                // The package submenu, which carries both the create and the add handlers, and the
                // add-base item appear only where CreatePermited allows. Whether the folder has a
                // release is passed to the add-base item.
                if(CreatePermited(parent))
                {
                    cm.MenuItems.Add(ResourceInfo.CreatePackageResMI(ehs[(int)MenuAction.CreateClick], ehs[(int)MenuAction.AddRstClick]));
                    cm.MenuItems.Add(ResourceInfo.CreateADDBASMI(ICServerInfo.FolderHasRelease(parent), ehs[(int)MenuAction.NewBasClick]));
                    cm.MenuItems.Add("-");
                }
                cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Email, ehs[(int)MenuAction.EmailClick]));
            }
        }

        /// <summary>
        /// A null item leaves the menu untouched. Documents get nearly the full menu, while folders
        /// are filtered by server rights.
        /// </summary>
        public static void BuildMenuItems(ContextMenu cm, EventHandler[] ehs, Boolean isCollaboration,ICFolderContentItem item)
        {
            if (item != null)
            {
                if(!item.Folder)
                {
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.PDO, ehs[(int)MenuAction.OpenClick]));
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Edit, ehs[(int)MenuAction.EditClick]));
                    cm.MenuItems.Add("-");
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.GET, ehs[(int)MenuAction.ReloadClick]));
                    cm.MenuItems.Add("-");
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Rename, ehs[(int)MenuAction.RenameClick]));
                    // Collaboration users lose Set_Rd and Delete on documents; the other document
                    // entries do not depend on rights here.
                    if(!isCollaboration)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Set_Rd, ehs[(int)MenuAction.SetRdClick]));
                    }
                    cm.MenuItems.Add("-");
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.ExportTo, ehs[(int)MenuAction.ExportClick]));
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Email, ehs[(int)MenuAction.EmailClick]));
                    if(!isCollaboration)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Delete, ehs[(int)MenuAction.DeleteClick]));
                    }
                    cm.MenuItems.Add("-");
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.ADDREF, ehs[(int)MenuAction.NewRefClick]));
                }
                else
                {
                    // For folders, Open needs CanTransform, while Edit, Rename, Delete,
                    // add-reference and the package submenu need CanEdit.
                    if (ICServerInfo.CanTransform)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.PDO, ehs[(int)MenuAction.OpenClick]));
                    }
                    if (ICServerInfo.CanEdit)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Edit, ehs[(int)MenuAction.EditClick]));
                    }
                    cm.MenuItems.Add("-");
                    // Reload, Export and Delete are also hidden for collaboration users, while
                    // Email is always present.
                    if (!isCollaboration)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.GET, ehs[(int)MenuAction.ReloadClick]));
                    }
                    cm.MenuItems.Add("-");
                    if (ICServerInfo.CanEdit)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Rename, ehs[(int)MenuAction.RenameClick]));
                    }
                    cm.MenuItems.Add("-");
                    if (!isCollaboration)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.ExportTo, ehs[(int)MenuAction.ExportClick]));
                    }
                    cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Email, ehs[(int)MenuAction.EmailClick]));
                    if (ICServerInfo.CanEdit && !isCollaboration)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.Delete, ehs[(int)MenuAction.DeleteClick]));
                    }
                    cm.MenuItems.Add("-");
                    if (ICServerInfo.CanEdit)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreateMenuItem(ResourceInfo.ResourceAction.ADDREF, ehs[(int)MenuAction.NewRefClick]));
                    }
                    if (ICServerInfo.CanEdit)
                    {
                        cm.MenuItems.Add(ResourceInfo.CreatePackageResMI(ehs[(int)MenuAction.CreateClick], ehs[(int)MenuAction.AddRstClick]));
                    }
                }
            }
        }

        /// <summary>
        /// With edit rights, the actions that only break fall through to the final return true.
        /// Delete, Export, Set_Rd and Reload are disabled for collaboration users, Create follows
        /// CreatePermited, and any other action is disabled. Without edit rights, only Open, Edit
        /// and Email are enabled. The folder is read only for Create.
        /// </summary>
        public static Boolean CanToolStripItemEnabled(ICFolder folder, MenuAction action)
        {
            if(ICServerInfo.CanEdit)
            {
                switch(action)
                {
                    case MenuAction.OpenClick:break;
                    case MenuAction.DeleteClick:
                        return !ICServerInfo.CollaborationUser;
                    case MenuAction.RenameClick:break;
                    case MenuAction.ExportClick:
                        return !ICServerInfo.CollaborationUser;
                    case MenuAction.EmailClick:break;
                    case MenuAction.EditClick:break;
                    case MenuAction.SetRdClick:
                        return !ICServerInfo.CollaborationUser;
                    case MenuAction.ReloadClick:
                        return !ICServerInfo.CollaborationUser;
                    case MenuAction.CreateClick:
                        // For example, an editor whose login does not require a package checker
                        // gets Create only on folders where HasAuthority is true.
                        return CreatePermited(folder);
                    default:
                        return false;
                }
            }
            else
            {
                switch(action)
                {
                    case MenuAction.OpenClick:
                    case MenuAction.EditClick:
                    case MenuAction.EmailClick:
                        return true;
                    case MenuAction.DeleteClick:
                        return false;
                    case MenuAction.RenameClick:
                        return false;
                    case MenuAction.ExportClick:
                        return false;
                    case MenuAction.SetRdClick:
                        return false;
                    case MenuAction.ReloadClick:
                        return false;
                    case MenuAction.CreateClick:
                        return false;
                    default:
                        return false;
                }
            }
            // Reached only when an edit-branch case ends with break, that is for Open, Rename,
            // Email and Edit.
            return true;
        }

        /// <summary>
        /// True only with edit rights plus either a package-checker requirement on the login user
        /// or authority over the folder. LoginUser is read only when CanEdit is true.
        /// </summary>
        public static Boolean CreatePermited(ICFolder folder)
        {
            return ICServerInfo.CanEdit && (ICServerInfo.LoginUser.PackageCheckerRequired || ICServerInfo.HasAuthority(folder));
        }

        /// <summary>
        /// Mirrors the folder overload with two differences: Create is enabled only when the item
        /// is a folder, and Export has no collaboration test.
        /// </summary>
        public static Boolean CanToolStripItemEnabled(ICFolderContentItem item, MenuAction action)
        {
            if (ICServerInfo.CanEdit)
            {
                switch (action)
                {
                    case MenuAction.OpenClick: break;
                    case MenuAction.DeleteClick:
                        return !ICServerInfo.CollaborationUser;
                    case MenuAction.RenameClick: break;
                    case MenuAction.ExportClick:
                    // ExportClick shares EmailClick's break, so with edit rights Export is enabled
                    // for collaboration users too.
                    case MenuAction.EmailClick: break;
                    case MenuAction.EditClick: break;
                    case MenuAction.SetRdClick:
                        return !ICServerInfo.CollaborationUser;
                    case MenuAction.ReloadClick:
                        return !ICServerInfo.CollaborationUser;
                    case MenuAction.CreateClick:
                        return item.Folder;
                    default:
                        return false;
                }
            }
            else
            {
                switch (action)
                {
                    case MenuAction.OpenClick:
                    case MenuAction.EditClick:
                    case MenuAction.EmailClick:
                        return true;
                    case MenuAction.DeleteClick:
                        return false;
                    case MenuAction.RenameClick:
                        return false;
                    case MenuAction.ExportClick:
                        return false;
                    case MenuAction.SetRdClick:
                        return false;
                    case MenuAction.ReloadClick:
                        return false;
                    case MenuAction.CreateClick:
                        return false;
                    default:
                        return false;
                }
            }
            // Reached only through the break cases of the edit branch.
            return true;
        }

        
    }
}
