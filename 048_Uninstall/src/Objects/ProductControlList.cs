/*
 * Holds ProductControl items and pushes a parent's checkbox state down to each item's
 * CheckUninstall box.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

using Uninstall.UI;
using Uninstall.Utilities;

namespace Uninstall.Objects
{
    public class ProductControlList
    {
        private List<ProductControl> m_list;

        public ProductControlList()
        {
            m_list = new List<ProductControl>();
        }

        public Int32 Count
        {
            get { return m_list.Count; }
        }

        public List<ProductControl> List
        {
            get { return m_list; }
        }

        public void Add(ProductControl item)
        {
            m_list.Add(item);
        }

        public Boolean Remove(ProductControl item)
        {
            return m_list.Remove(item);
        }

        public void Clear()
        {
            m_list.Clear();
        }

        /// <summary>
        /// If the parent is checked, every child is checked and stays editable only when component
        /// is true. If the parent is unchecked and component is true, children are disabled and
        /// unchecked. If the parent is unchecked and component is false, children are enabled and
        /// keep their current check state.
        /// </summary>
        public void SetFromParent(Boolean parentChecked, Boolean component)
        {            
            foreach (ProductControl item in m_list)
            {
                if (parentChecked )
                {                    
                    item.CheckUninstall.Checked = true;
                    // Checked is set before Enabled, so a disabled child still shows as checked.
                    item.CheckUninstall.Enabled = component;
                }
                else
                {
                    item.CheckUninstall.Enabled = !component;
                    
                    if (component)
                    {
                        item.CheckUninstall.Checked = false;
                    }
                }
            }
        }

    }
}
