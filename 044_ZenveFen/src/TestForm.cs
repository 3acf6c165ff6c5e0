using System;
using System.Windows.Forms;

namespace ZenveFen
{
    // Asks for a link and runs the program on it
    internal class TestForm : Form
    {
        TextBox txtLink = new TextBox();
        Button btnOK = new Button();

        internal TestForm()
        {
            Text = Properties.Resources.IDS_MESSAGE_TITLE;
            ClientSize = new System.Drawing.Size(480, 70);
            txtLink.SetBounds(12, 12, 456, 20);
            btnOK.SetBounds(393, 40, 75, 23);
            btnOK.Text = "OK";
            btnOK.Click += btnOK_Click;
            AcceptButton = btnOK;
            Controls.Add(txtLink);
            Controls.Add(btnOK);
        }

        void btnOK_Click(object sender, EventArgs e)
        {
            ICHelper.RunProgram(txtLink.Text.Trim());
            Close();
        }
    }
}
