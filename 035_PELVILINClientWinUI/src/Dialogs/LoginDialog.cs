/*
 * Prefills the server URL and login from the saved options when the form opens. On Login it checks
 * that the login and password are filled, sets ICServerInfo.ServerURL and calls
 * WebAPIUtil.LoginAsync, then accepts only when the call is good and ICServerInfo.LoginUser has
 * been set. The URL and login are written back to the options only after success, so a failed
 * attempt leaves the saved values as they were.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Properties;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI.Dialogs
{
    /// <summary>
    /// Logs in at the document server: sets the server URL and, on success, the login user
    /// (ICServerInfo.LoginUser), then keeps the URL and login in the options for the next time.
    /// </summary>
    public partial class LoginDialog : Form
    {
        public LoginDialog()
        {
            InitializeComponent();
        }

        private void LoginDialog_Load(object sender, EventArgs e)
        {
            WinControlUtil.SetTextBoxText(txtURL, OptionUtil.GetOptionByName(ICOptions.OPTION_NAME_SERVER_URL));
            WinControlUtil.SetTextBoxText(txtLogin, OptionUtil.GetOptionByName(ICOptions.OPTION_NAME_LOGIN));
        }

        private async void BtnOK_Click(object sender, EventArgs e)
        {
            string url = WinControlUtil.GetTextBoxTextString(txtURL);
            string login = WinControlUtil.GetTextBoxTextString(txtLogin);
            string password = WinControlUtil.GetTextBoxTextString(txtPassword, false);

            // The URL is not checked for emptiness; only the login and password are required
            // before the request.
            if (StringUtil.EmptyString(login))
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_LOGIN_IS_EMPTY);
                return;
            }
            if (StringUtil.EmptyString(password))
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_PASSWORD_IS_EMPTY);
                return;
            }

            // ServerURL is set before the login call and stays changed even if the login fails.
            ICServerInfo.ServerURL = url;
            // Disabling the button during the await keeps a second click, or Enter through the
            // form's accept button, from starting another login.
            btnOK.Enabled = false;
            ProcessResult pr = await WebAPIUtil.LoginAsync(login, password);
            btnOK.Enabled = true;

            // Both checks are needed: a good result alone does not accept unless LoginUser has
            // also been set.
            if (pr.Good && ICServerInfo.LoginUser != null)
            {
                OptionUtil.UpdateOption(ICOptions.OPTION_NAME_SERVER_URL, url);
                OptionUtil.UpdateOption(ICOptions.OPTION_NAME_LOGIN, login);
                DialogResult = DialogResult.OK;
                Close();
            }
            else
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_LOGIN_ERROR + Environment.NewLine + pr.Message);
            }
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        #region Windows Form Designer generated code

        private Label lblURL;
        private TextBox txtURL;
        private Label lblLogin;
        private TextBox txtLogin;
        private Label lblPassword;
        private TextBox txtPassword;
        private Button btnOK;
        private Button btnCancel;

        private void InitializeComponent()
        {
            this.lblURL = new Label() { Text = "Server:", Location = new System.Drawing.Point(12, 13), Size = new System.Drawing.Size(80, 17) };
            this.txtURL = new TextBox() { Name = "txtURL", Location = new System.Drawing.Point(95, 12), Size = new System.Drawing.Size(260, 20), TabIndex = 0 };
            this.lblLogin = new Label() { Text = "Login ID:", Location = new System.Drawing.Point(12, 39), Size = new System.Drawing.Size(80, 17) };
            this.txtLogin = new TextBox() { Name = "txtLogin", Location = new System.Drawing.Point(95, 38), Size = new System.Drawing.Size(260, 20), TabIndex = 1 };
            this.lblPassword = new Label() { Text = "Password:", Location = new System.Drawing.Point(12, 65), Size = new System.Drawing.Size(80, 17) };
            this.txtPassword = new TextBox() { Name = "txtPassword", Location = new System.Drawing.Point(95, 64), Size = new System.Drawing.Size(260, 20), TabIndex = 2, UseSystemPasswordChar = true };
            this.btnOK = new Button() { Name = "btnOK", Text = "Login", Location = new System.Drawing.Point(199, 98), Size = new System.Drawing.Size(75, 23), TabIndex = 3 };
            this.btnCancel = new Button() { Name = "btnCancel", Text = "Cancel", Location = new System.Drawing.Point(280, 98), Size = new System.Drawing.Size(75, 23), TabIndex = 4 };
            this.btnOK.Click += new EventHandler(this.BtnOK_Click);
            this.btnCancel.Click += new EventHandler(this.BtnCancel_Click);

            this.AcceptButton = this.btnOK;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(367, 133);
            this.Controls.AddRange(new Control[] { lblURL, txtURL, lblLogin, txtLogin, lblPassword, txtPassword, btnOK, btnCancel });
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "LoginDialog";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Login";
            this.Load += new EventHandler(this.LoginDialog_Load);
        }

        #endregion
    }
}
