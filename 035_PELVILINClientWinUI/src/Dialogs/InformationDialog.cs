/*
 * Wraps the form's title and a read-only multi-line text box as two string properties, so the
 * caller sets DisplayTitle and Information before showing the form. The Close button and Escape
 * both end in the same handler, which only closes the form.
 */
using System;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.Dialogs
{
    /// <summary>
    /// Shows a piece of information (e.g. a document's share link) in a read-only text box, from
    /// which it can be selected and copied.
    /// </summary>
    public partial class InformationDialog : Form
    {
        public InformationDialog()
        {
            InitializeComponent();
        }

        public string DisplayTitle
        {
            get { return Text; }
            set { Text = value; }
        }

        public string Information
        {
            get { return txtInformation.Text; }
            set { WinControlUtil.SetTextBoxText(txtInformation, value); }
        }

        private void BtnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        #region Windows Form Designer generated code

        private TextBox txtInformation;
        private Button btnClose;

        private void InitializeComponent()
        {
            this.txtInformation = new TextBox() { Name = "txtInformation", Location = new System.Drawing.Point(12, 12), Size = new System.Drawing.Size(440, 60), Multiline = true, ReadOnly = true, TabIndex = 0 };
            this.txtInformation.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.btnClose = new Button() { Name = "btnClose", Text = "Close", Location = new System.Drawing.Point(377, 82), Size = new System.Drawing.Size(75, 23), TabIndex = 1 };
            this.btnClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.btnClose.Click += new EventHandler(this.BtnClose_Click);

            this.CancelButton = this.btnClose;
            this.ClientSize = new System.Drawing.Size(464, 117);
            this.Controls.AddRange(new Control[] { txtInformation, btnClose });
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "InformationDialog";
            this.StartPosition = FormStartPosition.CenterScreen;
        }

        #endregion
    }
}
