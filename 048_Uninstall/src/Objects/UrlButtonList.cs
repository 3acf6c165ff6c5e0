/*
 * A list of URL buttons with case-insensitive lookup by name; GetButtonUrl builds on GetItemByName
 * and returns an empty string instead of null when no button matches.
 */
using System;
using System.Collections.Generic;

using Uninstall.Utilities;
using Uninstall.Objects;

namespace Uninstall.Objects
{    
    public class UrlButtonList
    {
        private List<UrlButton> m_list;

        public UrlButtonList()
        {
            m_list = new List<UrlButton>();
        }

        #region properties
        public Int32 Count
        {
            get { return m_list.Count; }
        }

        public List<UrlButton> List
        {
            get { return m_list; }
        }
        #endregion

        #region public methods
        public void Add(UrlButton item)
        {
            // Null buttons are ignored, but duplicate names are allowed, and a lookup then returns
            // the first one added.
            if (item != null)
            {
                m_list.Add(item);
            }            
        }

        /// <summary>
        /// Builds and adds a button with no coordinates, so UrlButton.PointOnButton will fall back
        /// to its default rectangle; the new button is returned so callers can set more on it.
        /// </summary>
        public UrlButton Add(String name, String dispalyName, String url)
        {
            UrlButton button = new UrlButton();
            button.Name = name;
            button.DisplayName = dispalyName;
            button.ButtonUrl = url;

            this.Add(button);

            return button;
        }
        #endregion

        #region lookup methods
        public UrlButton GetItemByName(String name)
        {
            foreach (UrlButton button in m_list)
            {
                if (String.Compare(button.Name, name, true) == 0)
                {
                    return button;
                }
            }

            return null;
        }

        public String GetButtonUrl(String name)
        {
            UrlButton button = GetItemByName(name);

            if (button != null)
            {
                return button.ButtonUrl;
            }

            return String.Empty;
        }
        #endregion
    }
}
