/*
 * Builds a wizard that lists installed products from UninstallConfig.xml, lets the user pick which
 * to remove, uninstalls them one by one on a BackgroundWorker, and then shows a results page. Load
 * calls SetupUI, which calls LoadXML and then ListProducts to fill the selection page with
 * ProductControls. Each checkbox change rebuilds m_uninstallList through ProcessProducts. The
 * Uninstall button starts a chain: UninstallProduct starts the worker for m_currentProd, and its
 * completion handler records the outcome, advances the list and starts the next product, or lists
 * results when none is left. When the form closes, the package's own uninstaller runs, but only if
 * a main product was removed successfully.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.IO;
using Uninstall.Objects;
using Uninstall.UI;
using Uninstall.Utilities;


namespace Uninstall
{
    public partial class MainForm : Form
    {
        #region Variables

        /// <summary>
        /// Package loaded from the XML config; null if loading failed, in which case no products
        /// are listed.
        /// </summary>
        private Package m_package;
        /// <summary>
        /// Products chosen for removal, rebuilt on every checkbox change. Any main product is
        /// placed after all the others.
        /// </summary>
        private ProductList m_uninstallList;
        /// <summary>
        /// Set by Cancel while the uninstall page is shown; checked after the running product
        /// finishes, so that product is never interrupted.
        /// </summary>
        private bool m_cancelFlag;
        private Product m_currentProd;
        private ProgressCounter m_counter;
        /// <summary>
        /// True only when the most recently processed main product was removed; read by
        /// UninstallSelf when the form closes.
        /// </summary>
        private bool m_uninstallSelf;

        private UrlButton m_supportButton;

        #endregion

        #region Protected/Private Members

        protected override CreateParams CreateParams
        {
            get
            {
                // WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered,
                // which reduces flicker. CS_NOCLOSE disables the title-bar close button, so
                // Cancel/Finish is the way out.
                CreateParams newParams = base.CreateParams;
                newParams.ExStyle |= 0x02000000;    // Turn on WS_EX_COMPOSITED
                newParams.ClassStyle |= 0x0200; // Turn on CS_NOCLOSE
                return newParams;
            }
        }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            // Arrow keys are swallowed here so they cannot move focus or switch pages in tabMain
            // behind the wizard's back.
            if (keyData == Keys.Left || keyData == Keys.Right || keyData == Keys.Up || keyData == Keys.Down)
            {
                return true;
            }
            return base.ProcessCmdKey(ref msg, keyData);
        }

        private bool SetupUI()
        {
            ICConstants.g_64Bit = SystemUtils.Is64BitSystem();

            // The config is read from the application's own folder. Without it, an error is shown
            // and the selection page stays empty, so Uninstall stays disabled.
            if (SystemUtils.FileExists(Path.Combine(SystemUtils.GetAppPath(), "UninstallConfig.xml")))
            {
                if (LoadXML(Path.Combine(SystemUtils.GetAppPath(), "UninstallConfig.xml")))
                {
                    ListProducts();
                }
            }
            else
            {
                UIUtils.ShowMessage(Properties.Resources.IDS_MSG_ERROR_XML_NOT_FOUND);
            }
            return false;
        }

        private bool LoadXML(string path)
        {
            m_package = InstallUtils.LoadPackage(path);
            if (m_package != null)
            {
                // The package display name replaces the resource title set in Load only when
                // UseDisplayName is set and the name is valid.
                if (m_package.UseDisplayName && m_package.DisplayName.StringValid())
                {
                    Text = m_package.DisplayName;
                }
                if (m_package.HeaderVersion.StringValid())
                {
                    lblHeaderVersion.Text = m_package.HeaderVersion;
                }
                else
                {
                    lblHeaderVersion.Text = string.Empty;
                }

                // When the package defines no button named "Support", a default is created with no
                // URL. The click handler then falls back to the support URL in the resources.
                m_supportButton = m_package.Buttons.GetItemByName("Support");
                if (m_supportButton == null)
                {
                    m_supportButton = new UrlButton()
                    {
                        Name = "Support",
                        DisplayName = "Support Information",
                    };
                }

                return true;
            }
            return false;
        }

        private void ListProducts()
        {
            tabMain.SelectedIndex = 0;  // Page 1;

            tbUninstall.Title = Properties.Resources.IDS_BLOCK_TITLE_UNISTALL_PRODCUTS;
            tbUninstall.Transparent = true;

            flpUninstall.Controls.Clear();

            if (m_package != null)
            {
                if (m_package.Uninstaller != null)
                {
                    // The uninstaller entry is refreshed from the registry too, so UninstallSelf
                    // has current data for it.
                    InstallUtils.UpdateProductFromUninstallRegistry(m_package.Uninstaller);
                }

                foreach (Product prod in m_package.Products.List)
                {
                    InstallUtils.UpdateProductFromUninstallRegistry(prod);

                    // Only products found installed get a control. Children and prerequisites are
                    // checked only under an installed parent.
                    if (prod.Exists)
                    {
                        // A running main application only triggers a warning; the product is still
                        // listed and can be selected.
                        if (prod.MainProduct && SystemUtils.IsApplicationRunning(prod.Name))
                        {
                            UIUtils.ShowMessage(string.Format(Properties.Resources.IDS_MSG_APP_RUNNING, prod.Name));
                        }
                        ProductControl pcMain = AddProduct(prod);

                        foreach (Product prodMain in prod.Children.List)
                        {
                            InstallUtils.UpdateProductFromUninstallRegistry(prodMain);
                            if (prodMain.Exists)
                            {
                                ProductControl pcMainChild = AddProduct(prodMain);
                                pcMain.ChildControls.Add(pcMainChild);
                            }
                        }
                        foreach (Product prodPreRequisite in prod.PreRequisites.List)
                        {
                            InstallUtils.UpdateProductFromUninstallRegistry(prodPreRequisite);
                            if (prodPreRequisite.Exists)
                            {
                                ProductControl pcReq = AddProduct(prodPreRequisite);
                                // Prerequisites are listed but disabled. They are attached as
                                // ComponentControls, separate from the ChildControls of selectable
                                // sub-products.
                                pcReq.Disabled = true;
                                pcMain.ComponentControls.Add(pcReq);
                            }
                        }
                    }
                }
            }
        }

        private ProductControl AddProduct(Product prod)
        {
            ProductControl pc = new ProductControl();
            pc.Product = prod;
            // A control may have no checkbox; it is then shown but does not trigger
            // ProcessProducts.
            CheckBox cb = pc.CheckUninstall;
            if (cb!=null)
            {
                cb.CheckedChanged += new EventHandler(Box_CheckedChanged);
            }
            // The control is added to the panel before SetData, so it already has a parent when
            // its data is applied.
            flpUninstall.Controls.Add(pc);
            pc.SetData();
            return pc;
        }

        private void Box_CheckedChanged(object sender, System.EventArgs e)
        {
            // uiMode acts as a re-entrancy guard. It is false while CheckChildren and
            // ProcessProducts run, so any CheckedChanged raised meanwhile returns at once and the
            // list is rebuilt once per user change.
            if (uiMode)
            {
                CheckBox checkBox = sender as CheckBox;
                if (checkBox != null)
                {
                    ProductControl pc = checkBox.Parent as ProductControl;
                    uiMode = false;
                    if (pc != null)
                    {
                        pc.CheckChildren();
                    }
                }
                ProcessProducts();
                uiMode = true;
            }
        }

        private void ProcessProducts()
        {
            if (m_uninstallList == null)
            {
                m_uninstallList = new ProductList();
            }
            m_uninstallList.Clear();

            Product prodMain = null;

            // Controls are scanned in panel order. If several main products are checked, each
            // overwrites prodMain, so only the last one is added.
            foreach (Control control in flpUninstall.Controls)
            {
                if (control is ProductControl)
                {
                    ProductControl prod = control as ProductControl;
                    if (prod.GetData())
                    {
                        if (!prod.Product.MainProduct)
                        {
                            m_uninstallList.Add(prod.Product);
                        }
                        else
                        {
                            prodMain = prod.Product;
                        }
                    }
                }
            }
            
            // Adding the main product after the loop puts it behind every non-main product; for
            // example, selections A, Main, B give the list A, B, Main.
            if (prodMain!=null)
            {
                m_uninstallList.Add(prodMain);
            }

            if (m_uninstallList.Count > 0)
            {
                btnUninstall.Enabled = true;
            }
            else
            {
                btnUninstall.Enabled = false;
            }
        }

        private void UnistallProducts()
        {
            if (m_cancelFlag)
            {
                Close();
            }
            if (m_uninstallList != null && m_uninstallList.Count > 0)
            {
                // Total is the number of selected products and Counter starts at 0. With 3
                // products, each completion increments it to 1, 2, then 3.
                m_counter = new ProgressCounter();
                m_counter.Total = m_uninstallList.Count;
                m_counter.Counter = 0;
                UpdateProgressBar();
                m_currentProd = m_uninstallList.Start();
                // Only the first product is started here. The rest are started one at a time from
                // uninstallWorker_RunWorkerCompleted, so RunWorkerAsync is never called while the
                // worker is busy.
                UninstallProduct();
            }
        }

        private bool UninstallProduct()
        {
            if (m_currentProd != null)
            {
                lblUninstallName.Text = string.Format(Properties.Resources.IDS_LBL_TEXT_UNINSTALL_NAME, m_currentProd.DisplayName);
                // The product is passed as the worker argument, so DoWork reads it from e.Argument
                // and never touches form fields on the background thread.
                uninstallWorker.RunWorkerAsync(m_currentProd);
                return true;
            }
            else
            {
                return false;
            }
        }

        private void UninstallSelf()
        {
            // Runs from FormClosing. It needs both a successful main-product removal and an
            // uninstaller entry in the package.
            if (m_uninstallSelf && m_package.Uninstaller != null)
            {
                InstallUtils.UninstallProduct(m_package.Uninstaller);
            }
        }

        private void UpdateProgressBar()
        {
            if (m_counter != null)
            {
                barProgress.Value = m_counter.Output;
            }
        }

        private void ListResults()
        {
            tabMain.SelectedIndex = 2;
            btnCancel.Text = Properties.Resources.IDS_BUTTON_TEXT_FINISH;

            tbResult.Title = Properties.Resources.IDS_BLOCK_TITLE_UNINSTALL_RESULT;
            tbResult.Transparent = true;

            flpResult.Controls.Clear();

            if (m_uninstallList!= null && m_uninstallList.Count>0)
            {
                // The main product is shown first, then the others in list order. The MainProduct
                // check in the loop keeps it from appearing twice.
                Product prodMain = m_uninstallList.GetMailProduct();
                if (prodMain != null)
                {
                    AddResult(prodMain);
                }
                foreach (Product prod in m_uninstallList.List)
                {
                    if (!prod.MainProduct)
                    {
                        AddResult(prod);
                    }
                }
            }
        }

        private void AddResult(Product prod)
        {
            ProductControl pc = new ProductControl();
            prod.Exists = false;
            pc.Product = prod;
            flpResult.Controls.Add(pc);
            pc.SetData();
        }

        private bool IsMouseInRegion(Point point)
        {
            bool result = false;
            if (m_supportButton != null)
            {
                result = m_supportButton.PointOnButton(point);
            }
            return result;
        }

        #endregion

        #region Event Handlers

        public MainForm()
        {
            InitializeComponent();
        }

        private void MainForm_Load(object sender, EventArgs e)
        {
            Text = Properties.Resources.IDS_APP_TITLE;
            ICConstants.g_msgTitle = Properties.Resources.IDS_MSG_TITLE;

            btnUninstall.Enabled = false;
            btnUninstall.Text = Properties.Resources.IDS_BUTTON_TEXT_UNINSTALL;
            btnCancel.Text = Properties.Resources.IDS_BUTTON_TEXT_CANCEL;

            SetupUI() ;

        }

        private void btnUninstall_Click(object sender, EventArgs e)
        {
            // Page 1 is the progress page. btnCancel_Click relies on this index to tell
            // cancel-during-uninstall apart from closing.
            tabMain.SelectedIndex = 1;
            btnUninstall.Visible = false;
            UnistallProducts();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // During the uninstall, Cancel only sets the flag; the completion handler then stops
            // the chain after the current product and shows results.
            if (tabMain.SelectedIndex == 1)
            {
                m_cancelFlag = true;
            }
            else
            {
                Close();
            }
        }


        private void MainForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            UninstallSelf();
        }

        #endregion

        private void uninstallWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            // Runs on a worker thread. The result is the boolean from
            // InstallUtils.UninstallProduct, or false when no product was passed.
            if (sender is BackgroundWorker)
            {
                Product prod = e.Argument as Product;
                if (prod!= null)
                {
                    e.Result = InstallUtils.UninstallProduct(prod);
                }
                else
                {
                    e.Result = false;
                }
            }

        }

        private void uninstallWorker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Runs on the UI thread after each product.
            if (ConvertUtils.ToBoolean(e.Result))
            {
                m_currentProd.Success = true;
                m_currentProd.Exists = false;
            }
            else
            {
                // A reported failure still counts as success when the product is no longer found
                // installed afterwards.
                if (!InstallUtils.ProductExists(m_currentProd))
                {
                    m_currentProd.Success = true;
                    m_currentProd.Exists = false;
                }
            }
            m_counter.Increment(1);
            UpdateProgressBar();

            if (m_cancelFlag)
            {
                m_currentProd = null;
            }
            else
            {
                // Only a main product changes m_uninstallSelf, and the flag is not updated when
                // the run is cancelled.
                if (m_currentProd.MainProduct)
                {
                    m_uninstallSelf = m_currentProd.Success;
                }

                m_currentProd = m_uninstallList.MoveNext();
            }

            // A null current product, whether from cancel or from the end of the list, ends the
            // chain and switches to the results page.
            if (m_currentProd != null)
            {
                UninstallProduct();
            }
            else
            {
                ListResults();
            }
        }

        private void pbSupport_MouseClick(object sender, MouseEventArgs e)
        {
            if (IsMouseInRegion(e.Location))
            {
                string url = Properties.Resources.IDS_URL_SUPPORT_INFORMATION;
                // The configured button URL is used only when it is valid; otherwise the resource
                // support URL is opened.
                if (m_supportButton != null && m_supportButton.UrlValid)
                {
                    url = m_supportButton.ButtonUrl;
                }
                SystemUtils.OpenWebURL(url);
            }
        }

        private void pbSupport_MouseMove(object sender, MouseEventArgs e)
        {
            // The cursor turns into a hand only over the button's area inside the picture,
            // matching the area where a click opens the URL.
            if (IsMouseInRegion(e.Location))
            {
                Cursor = Cursors.Hand;
            }
            else
            {
                Cursor = Cursors.Default;
            }
        }

    }
}
