/*
 * Describes one product with registry-style details such as code, version, location and uninstall
 * string. It also carries flags for selection, outcome and cursor position, and two lazily created
 * lists of child products and prerequisites.
 */
using System;

using Uninstall.Utilities;

namespace Uninstall.Objects
{
    public class Product
    {
        private ProductList m_children;
        private ProductList m_preRequisites;

        public Product()
        {
            // New products default to 64-bit; ProductList.SetBit can overwrite this for a whole
            // list.
            this.Is64Bit = true;
        }

        public String ProductCode { get; set; }
        public String Name { get; set; }
        public String DisplayName { get; set; }
        public Version ProductVersion { get; set; }
        public Boolean Is64Bit { get; set; }
        public Boolean Exists { get; set; }
        public Boolean Component { get; set; }
        public String InstallLocation { get; set; }
        /// <summary>
        /// Cursor flag that ProductList.Start and MoveNext set and clear.
        /// </summary>
        public Boolean Current { get; set; }
        public String InstallSource { get; set; }
        public String UnInstallString { get; set; }
        public Boolean Success { get; set; }

        public DateTime InstallDate { get; set; }
        public Boolean Uninstall { get; set; }
        public Boolean MainProduct { get; set; }

        public ProductList Children {
            get {
                // Created on first read, so this getter never returns null; assigning null just
                // makes the next read create a fresh empty list.
                if (m_children == null)
                {
                    m_children = new ProductList();
                }

                return m_children;
            }
            set
            {
                this.m_children = value;
            }
        }        

        public ProductList PreRequisites {
            get
            {
                if (m_preRequisites == null)
                {
                    m_preRequisites = new ProductList();
                }

                return m_preRequisites;
            }
            set
            {
                this.m_preRequisites = value;
            }
        }

        
    }

    
}
