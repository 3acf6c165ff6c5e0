/*
 * Shows a cloud document's name with two check boxes and hands their state back to the caller
 * after the dialog closes; linking starts ticked and check-out unticked.
 */
using System.Windows.Forms;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.DALRAREL.Properties;

namespace PELVILIN.Client.DALRAREL.UI
{
    /// <summary>
    /// Asks how a cloud document is inserted into the scene: as a link or not, and whether it is
    /// checked out as well.
    /// </summary>
    public class InsertOptionDialog : Form
    {
        private readonly Label lblName = new Label { Left = 12, Top = 12, Width = 300 };
        private readonly CheckBox chkLink = new CheckBox { Text = "Insert as link", Left = 12, Top = 36, Width = 300, Checked = true };
        private readonly CheckBox chkCheckout = new CheckBox { Text = "Check out", Left = 12, Top = 60, Width = 300 };
        /// <summary>
        /// Both buttons carry a DialogResult, so either one closes the modal dialog without a
        /// handler.
        /// </summary>
        private readonly Button btnOK = new Button { Text = "OK", Left = 156, Top = 92, Width = 75, DialogResult = DialogResult.OK };
        private readonly Button btnCancel = new Button { Text = "Cancel", Left = 237, Top = 92, Width = 75, DialogResult = DialogResult.Cancel };

        public ICDocument Document { get; set; }
        /// <summary>
        /// These read the check boxes directly and stay readable after ShowDialog returns, since
        /// closing a modal form hides it without disposing it.
        /// </summary>
        public bool Checkout => chkCheckout.Checked;
        public bool InsertAsLink => chkLink.Checked;

        public InsertOptionDialog()
        {
            Text = Resources.IDS_ADDIN_BTN_NAME_INSERT;
            ClientSize = new System.Drawing.Size(324, 128);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterScreen;
            Controls.AddRange(new Control[] { lblName, chkLink, chkCheckout, btnOK, btnCancel });
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            // Document is read at Load, so it must be set before the dialog is shown; a null one
            // leaves the label empty.
            Load += (s, e) => lblName.Text = Document != null ? Document.Name : "";
        }
    }
}
