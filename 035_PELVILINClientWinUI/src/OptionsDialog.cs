/*
 * Hands ItemList to the list control on load and copies the selected pair's name and value into
 * the two boxes. On Update it writes the typed value into the matching pair in ItemList and
 * refreshes that row. Changes land in the caller's own list objects, and Close returns OK whether
 * or not anything was updated.
 */
using PELVILIN.Client.WinUI.Properties;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System;
using System.Windows.Forms;

namespace PELVILIN.Client.WinUI
{
    /// <summary>
    /// Edits the values of the client's options (URL, Login, Working Folder, Use Vault Direct) in
    /// ItemList, which the caller saves when the dialog closes. Hidden options are not listed.
    /// </summary>
    public partial class OptionsDialog : Form
    {
        public OptionsDialog()
        {
            InitializeComponent();
        }

        public NameValuePairList ItemList { get; set; }

        private void OptionsDialog_Load(object sender, EventArgs e)
        {
            ucOptions.ItemList = ItemList;
            ucOptions.SetData();
        }

        private void UcOptions_ItemSelectionChanged(object sender, ICEventArgs e)
        {
            NameValuePair item = e.EventObject as NameValuePair;
            if (item != null)
            {
                // The name box is read-only, so only this selection fills it, and Update later
                // finds the pair again by that name.
                WinControlUtil.SetTextBoxText(txtName, item.Name);
                WinControlUtil.SetTextBoxText(txtValue, item.Value);
            }
        }

        private void BtnUpdate_Click(object sender, EventArgs e)
        {
            string name = WinControlUtil.GetTextBoxTextString(txtName);
            string value = WinControlUtil.GetTextBoxTextString(txtValue);
            // The checks run in order: empty name, name not found in ItemList, then empty value.
            // An unset ItemList is therefore reported as a missing name.
            if (StringUtil.EmptyString(name))
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_OPTIONS_NAME_IS_EMPTY);
                return;
            }

            NameValuePair item = ItemList?.GetItemByName(name);
            if (item == null)
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_OPTIONS_NAME_NOT_EXISTS);
                return;
            }
            if (StringUtil.EmptyString(value))
            {
                MessageUtil.ShowMessage(Resources.IDS_MSG_OPTIONS_VALUE_IS_EMPTY);
                return;
            }

            // The pair object held in ItemList is changed directly, so no copy needs to be written
            // back.
            item.Value = value;
            ucOptions.UpdateItem(item);
            MessageUtil.ShowMessage(Resources.IDS_MSG_OPTIONS_SAVED_SUCCESSFULLY);
        }

        private void BtnClose_Click(object sender, EventArgs e)
        {
            // Closing always reports OK, even when Escape triggers this button through
            // CancelButton.
            DialogResult = DialogResult.OK;
            Close();
        }

        #region Windows Form Designer generated code

        private NameValueListControl ucOptions;
        private Label lblName;
        private TextBox txtName;
        private Label lblValue;
        private TextBox txtValue;
        private Button btnUpdate;
        private Button btnClose;

        private void InitializeComponent()
        {
            this.ucOptions = new NameValueListControl() { Name = "ucOptions", Location = new System.Drawing.Point(12, 12), Size = new System.Drawing.Size(440, 160), TabIndex = 0 };
            this.lblName = new Label() { Text = "Name:", Location = new System.Drawing.Point(12, 183), Size = new System.Drawing.Size(60, 17) };
            this.txtName = new TextBox() { Name = "txtName", Location = new System.Drawing.Point(75, 182), Size = new System.Drawing.Size(377, 20), ReadOnly = true, TabIndex = 1 };
            this.lblValue = new Label() { Text = "Value:", Location = new System.Drawing.Point(12, 209), Size = new System.Drawing.Size(60, 17) };
            this.txtValue = new TextBox() { Name = "txtValue", Location = new System.Drawing.Point(75, 208), Size = new System.Drawing.Size(377, 20), TabIndex = 2 };
            this.btnUpdate = new Button() { Name = "btnUpdate", Text = "Update", Location = new System.Drawing.Point(296, 240), Size = new System.Drawing.Size(75, 23), TabIndex = 3 };
            this.btnClose = new Button() { Name = "btnClose", Text = "Close", Location = new System.Drawing.Point(377, 240), Size = new System.Drawing.Size(75, 23), TabIndex = 4 };
            this.ucOptions.ItemSelectionChanged += new NameValueListControl.ICEventHandler(this.UcOptions_ItemSelectionChanged);
            this.btnUpdate.Click += new EventHandler(this.BtnUpdate_Click);
            this.btnClose.Click += new EventHandler(this.BtnClose_Click);

            this.CancelButton = this.btnClose;
            this.ClientSize = new System.Drawing.Size(464, 275);
            this.Controls.AddRange(new Control[] { ucOptions, lblName, txtName, lblValue, txtValue, btnUpdate, btnClose });
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "OptionsDialog";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Options";
            this.Load += new EventHandler(this.OptionsDialog_Load);
        }

        #endregion
    }
}
