using System;
using System.Drawing;
using System.Windows.Forms;

namespace SLManager
{
    /// <summary>
    /// The licence manager's start window: opens the Online page and shows the pages' messages.
    /// </summary>
    public class StartForm : Form
    {
        public StartForm()
        {
            Button btnOnline = new Button { Text = "Online...", Location = new Point(12, 12), Size = new Size(120, 26) };
            btnOnline.Click += (sender, e) => { using (OnlineForm form = new OnlineForm()) form.ShowDialog(this); };
            Controls.Add(btnOnline);
            ClientSize = new Size(260, 50);
            Text = "SLManager";
        }

        internal static void ShowMessage(string message)
        {
            MessageBox.Show(message, "SLManager");
        }

        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.Run(new StartForm());
        }
    }
}
