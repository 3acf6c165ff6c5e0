/*
 * Callers set Message to change the label's text while the fixed picture stays beside it.
 */
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI
{
    /// <summary>
    /// A small window, shown modeless while a server operation runs, with the "Wait" picture and
    /// a message; the caller closes it when the operation ends.
    /// </summary>
    public partial class WaitDialog : Form
    {
        public WaitDialog()
        {
            InitializeComponent();
        }

        public string Message
        {
            get { return lblMessage.Text; }
            set { lblMessage.Text = value; }
        }

        #region Windows Form Designer generated code

        private PictureBox picWait;
        private Label lblMessage;

        /// <summary>
        /// With no control box and a fixed tool-window border, the user cannot close it from the
        /// title bar; only code closes it.
        /// </summary>
        private void InitializeComponent()
        {
            this.picWait = new PictureBox() { Name = "picWait", Image = Properties.Resources.Wait, Location = new System.Drawing.Point(12, 12), Size = new System.Drawing.Size(32, 32), SizeMode = PictureBoxSizeMode.CenterImage };
            this.lblMessage = new Label() { Name = "lblMessage", Location = new System.Drawing.Point(54, 12), Size = new System.Drawing.Size(260, 32), TextAlign = System.Drawing.ContentAlignment.MiddleLeft };

            this.ClientSize = new System.Drawing.Size(326, 56);
            this.ControlBox = false;
            this.Controls.AddRange(new Control[] { picWait, lblMessage });
            this.FormBorderStyle = FormBorderStyle.FixedToolWindow;
            this.Name = "WaitDialog";
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = Properties.Resources.IDS_UI_MSG_TITLE;
        }

        #endregion
    }
}
