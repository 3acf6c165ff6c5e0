/*
 * Groups what one uninstall package describes: a display name and header version, an optional
 * uninstaller product, and three lists of components, products and URL buttons.
 */
namespace Uninstall.Objects
{
    public class Package
    {
        private ProductList m_componentList;
        private ProductList m_prodList;
        private UrlButtonList m_buttonList;

        /// <summary>
        /// All three lists are created here, so their getters never return null; Uninstaller stays
        /// null until it is set.
        /// </summary>
        public Package()
        {
            m_componentList = new ProductList();
            m_prodList = new ProductList();
            m_buttonList = new UrlButtonList();
        }

        public string DisplayName { get; set; }
        public bool UseDisplayName { get; set; }
        public string HeaderVersion { get; set; }
        public Product Uninstaller { get; set; }
        public ProductList Components {
            get { return m_componentList; }
        }

        public ProductList Products {
            get { return m_prodList; }
        }

        public UrlButtonList Buttons
        {
            get { return m_buttonList; }
        }
    }
}
