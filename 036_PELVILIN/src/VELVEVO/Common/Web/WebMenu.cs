/*
 * Models a navigation menu tree and renders it as nested HTML lists in two markup styles, IC and
 * BS. WebMenuList.ToICHtml or ToBSHtml opens the outer wrapper and asks each non-divider WebMenu
 * to render itself. A top-level item renders its SubMenuItems with subItem set to true, which
 * stops further nesting, so at most two levels are output. Names and links are HTML-encoded, and
 * an ActionLink of "#" gets different classes than a real link.
 */
using VELVEVO.Common.Utils;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Web;

namespace VELVEVO.Common.Web
{
    public class WebMenu
    {
        /// <summary>
        /// Created by the SubMenuItems getter on first use; HasSubMenu reads the field directly, so
        /// checking it never allocates a list.
        /// </summary>
        private WebMenuList m_subItems;

        public WebMenu() { }

        public WebMenu(string name, string link, string desc = null, bool newWin = false)
        {
            MenuName = name;
            ActionLink = link;
            Description = desc;
            NewWindow = newWin;
        }

        public string MenuName { get; set; }
        public bool NewWindow { get; set; }
        public string ActionLink { get; set; }
        /// <summary>
        /// Divider items are skipped by WebMenuList and drawn as a dropdown-divider only inside a
        /// BS submenu.
        /// </summary>
        public bool Divider { get; set; }
        public string Description { get; set; }

        public bool HasSubMenu
        {
            get
            {
                if (m_subItems != null && m_subItems.Count > 0)
                    return true;
                else
                    return false;
            }
        }
        public bool HasLink
        {
            get { return !string.IsNullOrWhiteSpace(ActionLink); }
        }
        public WebMenuList SubMenuItems
        {
            get
            {
                if (m_subItems == null)
                    m_subItems = new WebMenuList();

                return m_subItems;
            }
            set { m_subItems = value; }
        }

        public string GetICLinkStyle()
        {
            if (ActionLink == "#")
                return "icnonlink";
            else
                return "iclink";
        }
        /// <summary>
        /// The class attribute is added only for top-level items; NewWindow adds target="_blank".
        /// </summary>
        public string ToICLink(bool subItem = false)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("<a href=\"" + HttpUtility.HtmlAttributeEncode(ActionLink) + "\"");
            if (NewWindow)
                sb.Append(" target=\"_blank\"");
            if (!subItem)
                sb.Append(" class=\"" + GetICLinkStyle() + "\"");

            sb.Append(">" + HttpUtility.HtmlEncode(MenuName) + "</a>");
            return sb.ToString();
        }

        /// <summary>
        /// A sub item never renders its own submenu, which limits output to two levels. An item
        /// with a blank ActionLink shows its name as plain text in the span.
        /// </summary>
        public string ToICHtml(bool subItem = false)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("<li>");
            sb.Append("<span>");

            if (HasLink)
                sb.Append(ToICLink(subItem));
            else
                sb.Append(HttpUtility.HtmlEncode(MenuName));

            sb.Append("</span>");

            if (!subItem && HasSubMenu)
            {
                sb.Append("<ul>");
                foreach (WebMenu item in SubMenuItems.List)
                {
                    sb.Append(item.ToICHtml(true));
                }
                sb.Append("</ul>");
            }
            sb.Append("</li>");

            return sb.ToString();
        }

        public string GetBSLinkStyle()
        {
            if (ActionLink == "#")
                return "icnonlink";
            else
                return "dropdown-item";
        }
        /// <summary>
        /// Top-level "#" links get the dropdown toggle attributes, other top-level links get
        /// nav-link, and every sub item gets dropdown-item.
        /// </summary>
        public string ToBSLink(bool subItem = false)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("<a href=\"" + HttpUtility.HtmlAttributeEncode(ActionLink) + "\"");
            if (NewWindow)
                sb.Append(" target=\"_blank\"");

            if (!subItem)
            {
                if (ActionLink == "#")
                    sb.Append(" class=\"nav-link dropdown-toggle\" data-toggle=\"dropdown\"");
                else
                    sb.Append(" class=\"nav-link\"");
            }
            else
                sb.Append(" class=\"dropdown-item\"");

            sb.Append(">" + HttpUtility.HtmlEncode(MenuName) + "</a>");
            return sb.ToString();
        }

        /// <summary>
        /// Every item is wrapped in a nav-item dropdown li even without a submenu; alignRight picks
        /// dropdown-menu-right for the submenu panel.
        /// </summary>
        public string ToBSHtml(bool subItem = false, bool alignRight = true)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("<li class=\"nav-item dropdown\">");

            if (HasLink)
                sb.Append(ToBSLink(subItem));
            else
                sb.Append(HttpUtility.HtmlEncode(MenuName));

            if (!subItem && HasSubMenu)
            {
                if (alignRight)
                    sb.Append("<div class=\"dropdown-menu dropdown-menu-right\">");
                else
                    sb.Append("<div class=\"dropdown-menu\">");

                foreach (WebMenu item in SubMenuItems.List)
                {
                    if (!item.Divider)
                        sb.Append(item.ToBSLink(true));
                    else
                        sb.Append("<div class=\"dropdown-divider\"></div>");
                }
                sb.Append("</div>");
            }
            sb.Append("</li>");

            return sb.ToString();
        }
    }

    public class WebMenuList
    {
        public WebMenuList()
        {
            List = new List<WebMenu>();
        }

        /// <summary>
        /// Callers can iterate or change it directly; the private setter keeps the same list
        /// instance for the object's life.
        /// </summary>
        public List<WebMenu> List { get; private set; }

        public int Count
        {
            get { return List.Count; }
        }
        public bool AlignRight { get; set; }

        public void Add(WebMenu item)
        {
            List.Add(item);
        }
        public WebMenu Add(string name, string link, string desc = null, bool newWin = false)
        {
            WebMenu item = new WebMenu(name, link, desc, newWin);
            Add(item);
            return item;
        }

        public WebMenu AddDivider()
        {
            WebMenu item = new WebMenu();
            item.Divider = true;
            Add(item);
            return item;
        }

        public bool Remove(WebMenu item)
        {
            return List.Remove(item);
        }

        public void Clear()
        {
            List.Clear();
        }

        /// <summary>
        /// An empty list gives an empty string with no wrapper. With subItem true, the icmenu div
        /// and icnavbar ul are left out and each item renders as a sub item.
        /// </summary>
        public string ToICHtml(bool subItem = false)
        {
            StringBuilder sb = new StringBuilder();
            if (Count > 0)
            {
                if (!subItem)
                    sb.Append("<div id=\"icmenu\"><ul id=\"icnavbar\">");

                foreach (WebMenu item in List)
                {
                    if (!item.Divider)
                        sb.Append(item.ToICHtml(subItem));
                }
                if (!subItem)
                    sb.Append("</ul></div>");
            }
            return sb.ToString();
        }
        /// <summary>
        /// alignRight adds ml-auto to the outer ul and is also passed to each item to align its
        /// dropdown panel.
        /// </summary>
        public string ToBSHtml(bool subItem = false, bool alignRight = true)
        {
            StringBuilder sb = new StringBuilder();
            if (Count > 0)
            {
                if (!subItem)
                {
                    if (alignRight)
                        sb.Append("<ul class=\"nav navbar-nav ml-auto\">");
                    else
                        sb.Append("<ul class=\"nav navbar-nav\">");
                }

                foreach (WebMenu item in List)
                {
                    if (!item.Divider)
                        sb.Append(item.ToBSHtml(subItem, alignRight));
                } 
                
                if (!subItem)
                    sb.Append("</ul>");
            }
            return sb.ToString();
        }
    }
}
