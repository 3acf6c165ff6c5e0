/*
 * Keeps products unique by product code and also works as a cursor: Start marks the first item
 * Current, MoveNext shifts that flag forward, and GetCurrentItem reads it. Lookups are linear
 * scans with case-insensitive comparison that return the first match or null.
 */
using System;
using System.Collections.Generic;

using Uninstall.Utilities;

namespace Uninstall.Objects
{
    public class ProductList
    {
        private List<Product> m_list;

        public ProductList()
        {
            m_list = new List<Product>();
        }

        public Int32 Count
        {
            get { return m_list.Count; }
        }

        public List<Product> List {
            get { return m_list; }
        }        

        public void Add(Product item)
        {
            // A product whose code is already present is skipped, so the first one added wins;
            // since String.Compare treats two nulls as equal, only one product with a null code is
            // kept.
            if (!ProductExists(item.ProductCode))
            {
                m_list.Add(item);
            }
            
        }

        public void Clear()
        {
            m_list.Clear();
        }

        public void Add(ProductList list)
        {
            // Each item goes through the single-item Add, so a merged list keeps the uniqueness
            // rule.
            foreach (Product item in list.List)
            {
                this.Add(item);
            }
        }

        public void SetBit(Boolean bit64)
        {
            foreach (Product product in m_list)
            {
                product.Is64Bit = bit64;
            }
        }

        public Boolean ProductExists(String code)
        {
            foreach (Product item in m_list)
            {
                if (String.Compare(item.ProductCode, code, true) == 0)
                {
                    return true;
                }
            }

            return false;
        }

        public Product GetItemByCode(String code)
        {
            foreach (Product item in m_list)
            {
                if (String.Compare(item.ProductCode, code, true) == 0)
                {
                    return item;
                }
            }

            return null;
        }

        public Product GetItemByName(String name)
        {
            foreach (Product item in m_list)
            {
                if (String.Compare(item.Name, name, true) == 0)
                {
                    return item;
                }
            }

            return null;
        }

        public Product GetCurrentItem()
        {
            foreach (Product item in m_list)
            {
                if (item.Current)
                {
                    return item;
                }
            }

            return null;
        }

        /// <summary>
        /// Needs at least one item, because indexing an empty list throws; it clears Current on
        /// every other item so only the first is flagged.
        /// </summary>
        public Product Start()
        {
            Product item = m_list[0];
            item.Current = true;

            for (Int32 i = 1; i < this.Count; i++)
            {
                m_list[i].Current = false;
            }

            return item;
        }

        public Product MoveNext()
        {
            Int32 count = this.Count;

            // Finds the first Current item and moves the flag to its successor; for example, with
            // A current in [A, B, C] it returns B. If the current item is last, or nothing is
            // current, it returns null and leaves the flags unchanged.
            for (Int32 i = 0 ; i < count; i++)
            {
                Product item = m_list[i];

                if (item.Current)
                {
                    if (i + 1 < count)
                    {
                        item.Current = false;
                        item = m_list[i + 1];
                        item.Current = true;
                        return item;
                    }
                }
            }

            return null;
        }


        /// <summary>
        /// Returns the first product flagged MainProduct, or null if none is.
        /// </summary>
        public Product GetMailProduct()
        {
            foreach (Product item in m_list)
            {
                if (item.MainProduct)
                {
                    return item;
                }
            }

            return null;
        }
    }
}
