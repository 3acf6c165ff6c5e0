/*
 * A Windows Forms row that shows one Product's name, version and install date, plus either an
 * uninstall checkbox or a result image. A caller assigns Product and then calls SetData to fill
 * the controls. GetData copies the checkbox state back into Product.Uninstall. CheckChildren
 * pushes the checkbox state down into the child and component row lists. OnPaint draws a gradient
 * separator under each row.
 */
using System;

using System.Windows.Forms;

using System.Drawing;
using System.Drawing.Drawing2D;

using Uninstall.Objects;
using Uninstall.Properties;

namespace Uninstall.UI
{
    public class ProductControl : System.Windows.Forms.UserControl
    {
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label lblName;
        private System.Windows.Forms.CheckBox chkUninstall;
        private System.Windows.Forms.Label lblVersion;
        private System.Windows.Forms.Label lblInstallDate;
        private System.Windows.Forms.PictureBox pbSucess;

        /// <summary>
        /// SetData does nothing while this is null, but GetData uses it without a check, so Product
        /// must be assigned before GetData is called.
        /// </summary>
        private Uninstall.Objects.Product m_product = null;

        /// <summary>
        /// Both lists are created only on the first read of ChildControls or ComponentControls;
        /// while they are still null, CheckChildren skips them.
        /// </summary>
        private Uninstall.Objects.ProductControlList m_children = null;
        private Uninstall.Objects.ProductControlList m_components = null;

        #region Public

        public ProductControl()
        {
            InitializeComponent();
        }

        public Product Product
        {
            set
            {
                m_product = value;
            }
            get
            {
                return m_product;
            }
        }

        public CheckBox CheckUninstall
        {
            get
            {
                return chkUninstall;
            }
        }

        /// <summary>
        /// Keeps no state of its own: Disabled is simply the inverse of the checkbox's Enabled
        /// flag.
        /// </summary>
        public bool Disabled
        {
            set
            {
                chkUninstall.Enabled = !value;
                return;
            }
            get
            {
                return !chkUninstall.Enabled;
            }
        }

        public ProductControlList ChildControls
        {
            get
            {
                if (m_children == null)
                {
                    m_children = new ProductControlList();
                }
                return m_children;
            }
        }

        public ProductControlList ComponentControls
        {
            get
            {
                if (m_components == null)
                {
                    m_components = new ProductControlList();
                }
                return m_components;
            }
        }


        #endregion

        #region SetData & GetData

        //установить данные элемента из продукта
        public void SetData()
        {
            if (m_product != null)
            {
                lblName.Text = m_product.DisplayName;
                lblVersion.Text = FormatVersion(m_product.ProductVersion);
                lblInstallDate.Text = FormatDate(m_product.InstallDate);
                // A product that still exists gets a checkbox. Otherwise the checkbox is hidden
                // and the image shows the outcome, yes when Success is set and no when it is not.
                if (m_product.Exists)
                {
                    chkUninstall.Visible = true;
                    pbSucess.Visible = false;
                }
                else
                {//дланный элемент отсуствует на диске, или ошибочен
                    chkUninstall.Visible = false;
                    pbSucess.Visible = true;
                    if (m_product.Success)
                    {
                        pbSucess.Image = Resources.yes;
                    }
                    else
                    {
                        pbSucess.Image = Resources.no;
                    }
                }
            }
        }

        //получить данные продукта из элемента
        public bool GetData()
        {
            // Returns the same value it stores, so the caller receives the user's choice directly.
            m_product.Uninstall = chkUninstall.Checked;
            return chkUninstall.Checked;
        }


        #endregion

        #region Public Methods

        public void CheckChildren()
        {
            if (m_children != null)
            {
                // Both lists get the parent's checked state; the second argument is false for
                // child products and true for components.
                m_children.SetFromParent(chkUninstall.Checked, false);
            }
            if (m_components != null)
            {
                m_components.SetFromParent(chkUninstall.Checked, true);
            }

            return;
        }

        //draw additional lines to separate controls
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // The gradient spans x from 0 to 380, the same span as the line, so the colour fades
            // from gray to light gray along its length.
            using (Brush ln = new LinearGradientBrush(new Point(0, 0), new Point(380, 0), Color.Gray, Color.LightGray))
            {
                using (Pen p = new Pen(ln))
                {
                    // Fixed pixel coordinates: the line sits at y=58 and does not follow changes
                    // in the control's size.
                    e.Graphics.DrawLine(p, new Point(3, 58), new Point(380, 58));
                }
            }
        }

        #endregion

        #region Private Methods

        private string FormatDate(DateTime date)
        {
            // DateTime.MinValue counts as no date, so the label is left blank.
            if (date > DateTime.MinValue)
            {
                // The "/" in a custom format string becomes the current culture's date separator,
                // so only the month-day-year order is fixed.
                string sdate = string.Format("{0:MM/dd/yyyy}", date);
                return string.Format(Resources.IDS_LBL_TEXT_INSTALL_DATE, sdate);
            }
            return string.Empty;
        }

        private string FormatVersion(Version ver)
        {
            if (ver != null)
            {
                // Version.ToString prints only the components that were defined, so "1.2" stays
                // two parts.
                return string.Format(Resources.IDS_LBL_TEXT_INSTALL_VAERION, ver.ToString());
            }
            return string.Empty;
        }

        #endregion

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            // The designer container is released only on an explicit Dispose and not on the
            // finalizer path.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProductControl));
            this.lblName = new System.Windows.Forms.Label();
            this.chkUninstall = new System.Windows.Forms.CheckBox();
            this.lblVersion = new System.Windows.Forms.Label();
            this.lblInstallDate = new System.Windows.Forms.Label();
            this.pbSucess = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pbSucess)).BeginInit();
            this.SuspendLayout();
            // 
            // lblName
            // 
            resources.ApplyResources(this.lblName, "lblName");
            this.lblName.Name = "lblName";
            // 
            // chkUninstall
            // 
            resources.ApplyResources(this.chkUninstall, "chkUninstall");
            this.chkUninstall.Name = "chkUninstall";
            this.chkUninstall.UseVisualStyleBackColor = true;
            // 
            // lblVersion
            // 
            resources.ApplyResources(this.lblVersion, "lblVersion");
            this.lblVersion.Name = "lblVersion";
            // 
            // lblInstallDate
            // 
            resources.ApplyResources(this.lblInstallDate, "lblInstallDate");
            this.lblInstallDate.Name = "lblInstallDate";
            // 
            // pbSucess
            // 
            resources.ApplyResources(this.pbSucess, "pbSucess");
            this.pbSucess.Name = "pbSucess";
            this.pbSucess.TabStop = false;
            // 
            // ProductControl
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pbSucess);
            this.Controls.Add(this.lblInstallDate);
            this.Controls.Add(this.lblVersion);
            this.Controls.Add(this.chkUninstall);
            this.Controls.Add(this.lblName);
            this.Name = "ProductControl";
            ((System.ComponentModel.ISupportInitialize)(this.pbSucess)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
