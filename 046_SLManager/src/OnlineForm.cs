/*
 * A Windows Forms dialog that manages licenses held on an online licensing server: it registers
 * the user, refreshes license data, and checks out, checks in or releases one license at a time.
 * On load it reads the local online license file into m_info, fills the server, user and token
 * boxes, and lists the licenses in GridList; whether the server box is filled decides
 * m_registered. Each server action first builds a request through GetLicenseRequest, which
 * validates the three boxes and sets HttpRequestUtils.BaseURL. It then calls OnlineUtils and, on
 * success, re-reads the license file, merges the server's answer, saves the file and rebinds the
 * grid. The selected row decides which of the check-out, check-in and release buttons is enabled.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using PELVILIN.Core.Objects;
using VELVEVO.Common.Web;
namespace SLManager
{
    public partial class OnlineForm : Form
    {
        public OnlineForm()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Parsed contents of the local online license file; null when the file could not be read.
        /// UpdateFile and UpdateFileList replace it with a fresh read before merging server data.
        /// </summary>
        private OnlineInfo m_info;
        /// <summary>
        /// Chooses between updating and registering in btnServer_Click; set only by ProcessForm
        /// from whether the server box held text after loading.
        /// </summary>
        private bool m_registered;

        //获取当前选中的授权信息
        internal LicenseInfo GetSelectedLicense()
        {
            // GridList disallows multi-select, so this is 0 or 1; with no selection the method
            // returns null and every caller does nothing.
            if (this.GridList.SelectedRows.Count == 1)
            {
                // The first column is taken as the license name and matched against m_info by
                // name, so names are the lookup key.
                string license_name = this.GridList.SelectedRows[0].Cells[0].Value.ToString();
                return m_info.GetLicenseByName(license_name);
            }
            return null;
        }

        private void OnlineForm_Load(object sender, EventArgs e)
        {
            // The file must be read before ProcessForm, which fills the boxes and grid from
            // m_info.
            this.m_info = ReadInfoFromFile();
            ProcessForm();
        }

        private void btnServer_Click(object sender, EventArgs e)
        {
            // No license and no operation type: this request covers every license of the user, and
            // a null result means a box was empty, so nothing is sent.
            LicenseRequest request = GetLicenseRequest(null,LicenseOperationType.None);
            if (request != null)
            {
                string info = null;
                string operationType;
                APIResult result;

                // An already configured server asks for updated license info; otherwise the same
                // request registers the licenses.
                if (m_registered)
                {
                    result = OnlineUtils.UpdateLicenses(request);
                    operationType = Properties.Resources.IDS_OL_OPERATION_NAME_GET_INFO;
                }
                else
                {
                    result = OnlineUtils.RegisterLicenses(request);
                    operationType = Properties.Resources.IDS_OL_OPERATION_NAME_REGISTER;
                }


                // A null result gets the "unknown error" message, and a failed one shows the
                // server's message; either way the file and grid stay as they were.
                if (result != null)
                {
                    if (result.Success)
                    {
                        info = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_SUCCESS, operationType);

                        //更新授权
                        List<CLicenseInfo> list = HttpRequestUtils.GetObjectFromJson<List<CLicenseInfo>>(result.JsonText);
                        // A successful call with an empty or unparsable list still reports
                        // success, but the file and grid are not touched; the grid is rebound only
                        // if the merged file was saved.
                        if (list != null && list.Count > 0)
                        {
                            //转化成授权数组
                            List<LicenseInfo> license_list = new List<LicenseInfo>();
                            foreach (CLicenseInfo item in list)
	                       {
		                        LicenseInfo license = new LicenseInfo(item);
                                license_list.Add(license);
	                        }

                            //更新文件
                            if (true == UpdateFileList(request, list))
                            {
                                //更新授权表格
                                UpdateLicenseTable();
                            }
                        }
                    }
                    else
                    {
                        info = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_ERROR, operationType, result.Message);
                    }
                }
                else
                {
                    info = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_ERROR_UNKNOWN, operationType);
                }


                // Reached for every outcome once a request was built, so the user always sees
                // exactly one message.
                StartForm.ShowMessage(info);
            }
        }

        private void BtnCheckout_Click(object sender, EventArgs e)
        {
            LicenseInfo info = GetSelectedLicense();
            // Check-out is refused for licenses that do not allow it or are already checked out.
            if (info != null && info.AllowCheckout && info.UseType != LicenseUseType.Checkout)
            {
                // For check-out this also opens the day-count dialog; cancelling it returns null
                // and nothing is sent.
                LicenseRequest request = GetLicenseRequest(info, LicenseOperationType.CheckOutLicense);
                if (request != null)
                {
                    string msg = null;
                    APIResult result = OnlineUtils.LicenseOperation(request);
                    if (result != null)
                    {
                        if (result.Success)
                        {
                            msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_SUCCESS, Properties.Resources.IDS_OL_OPERATION_NAME_CHECK_OUT);
                            // The server answers with the single updated license; UpdateFile
                            // merges it and sets the local check-out state.
                            CLicenseInfo license = HttpRequestUtils.GetObjectFromJson<CLicenseInfo>(result.JsonText);
                            if (license != null && UpdateFile(request, license))
                            {
                                UpdateLicenseTable();
                            }
                        }
                        else
                        {
                            msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_ERROR, Properties.Resources.IDS_OL_OPERATION_NAME_CHECK_OUT, result.Message);
                        }
                    }
                    else
                    {
                        msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_ERROR_UNKNOWN, Properties.Resources.IDS_OL_OPERATION_NAME_CHECK_OUT);
                    }

                    StartForm.ShowMessage(msg);
                }
            }
        }
        private void BtnCheckIn_Click(object sender, EventArgs e)
        {
            LicenseInfo info = GetSelectedLicense();
            // Only a checked-out license can be checked in; the flow matches check-out except for
            // the operation type and message names.
            if (info != null && info.UseType == LicenseUseType.Checkout)
            {
                LicenseRequest request = GetLicenseRequest(info, LicenseOperationType.CheckInLicense);
                if (request != null)
                {
                    string msg = null;
                    APIResult result = OnlineUtils.LicenseOperation(request);
                    if (result != null)
                    {
                        if (result.Success)
                        {
                            msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_SUCCESS, Properties.Resources.IDS_OL_OPERATION_NAME_CHECK_IN);
                            CLicenseInfo license = HttpRequestUtils.GetObjectFromJson<CLicenseInfo>(result.JsonText);
                            if (license != null && UpdateFile(request, license))
                            {
                                UpdateLicenseTable();
                            }
                        }
                        else
                        {
                            msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_ERROR, Properties.Resources.IDS_OL_OPERATION_NAME_CHECK_IN, result.Message);
                        }
                    }
                    else
                    {
                        msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_ERROR_UNKNOWN, Properties.Resources.IDS_OL_OPERATION_NAME_CHECK_IN);
                    }

                    StartForm.ShowMessage(msg);
                }
            }
        }

        private void BtnRelease_Click(object sender, EventArgs e)
        {
            LicenseInfo info = GetSelectedLicense();
            // Only a license in online use can be released.
            if (info != null && info.UseType == LicenseUseType.Online)
            {
                LicenseRequest request = GetLicenseRequest(info, LicenseOperationType.ReleaseLicense);
                if (request != null)
                {
                    string msg = null;
                    APIResult result = OnlineUtils.LicenseOperation(request);
                    if (result != null)
                    {
                        if (result.Success)
                        {
                            // After a successful release, UpdateFile applies only the server's
                            // values to the license and sets no local use state.
                            msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_SUCCESS, Properties.Resources.IDS_OL_OPERATION_NAME_RELEASE);
                            CLicenseInfo license = HttpRequestUtils.GetObjectFromJson<CLicenseInfo>(result.JsonText);
                            if (license != null && UpdateFile(request, license))
                            {
                                UpdateLicenseTable();
                            }
                        }
                        else
                        {
                            msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_ERROR, Properties.Resources.IDS_OL_OPERATION_NAME_RELEASE, result.Message);
                        }
                    }
                    else
                    {
                        msg = string.Format(Properties.Resources.IDS_OL_MSG_OPERATION_ERROR_UNKNOWN, Properties.Resources.IDS_OL_OPERATION_NAME_RELEASE);
                    }

                    StartForm.ShowMessage(msg);
                }
            }
        }

        private void BtnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Button states depend on the selected row, so they are recomputed whenever the selection
        /// changes.
        /// </summary>
        private void GridList_SelectionChanged(object sender, EventArgs e)
        {
            RefreshButtons();
        }

        //读取联机授权文件
        private byte[] ReadOnlineLicenseFile()
        {
            string msg;
            byte[] bytes = OnlineUtils.ReadOnlineLicenseFile(out msg);

            // A null array with an empty message is returned silently; callers then treat the file
            // as absent.
            if (bytes == null && !string.IsNullOrEmpty(msg))
            {
                StartForm.ShowMessage(msg);
            }
            return bytes;
        }

        //从文件中读取信息
        private OnlineInfo ReadInfoFromFile()
        {
            // Returns null when the file is unreadable, which leaves m_info null and ProcessForm
            // skips filling the boxes.
            byte[] bytes = ReadOnlineLicenseFile();
            if (bytes != null)
            {
                OnlineInfo info = new OnlineInfo();
                info.FromFile(bytes);
                return info;
            }
            return null;
        }

        private void ProcessForm()
        {
            // With no file data the boxes keep their designer values and the grid is not bound.
            if (this.m_info != null)
            {
                this.txtServer.Text = m_info.LicenseServer;
                this.txtUser.Text = m_info.UserName;
                this.txtToken.Text = m_info.AccessToken;

                UpdateLicenseTable();
            }

            //判断是否已注册
            if (!string.IsNullOrEmpty(this.txtServer.Text))
            {
                //设置按钮显示
                this.btnServer.Text = Properties.Resources.IDS_BTN_SERVER_TEXT_AFTER_SETUP;
                // Registration is judged only by a non-empty server address; the user name and
                // token are not checked here.
                this.m_registered = true;
            }
            else
            {
                //默认地址
                this.txtServer.Text = RalnoToUtils.GetAppSetting(
                    "licenseServer", "https://licensing.vendor.example/");
                // The address shown is the app setting "licenseServer" or the built-in default,
                // but the form still counts as unregistered, so the next server click registers.
                this.m_registered = false;
            }
        }

        //更新授权表格
        private void UpdateLicenseTable()
        {
            // A null or empty license list clears the grid rather than binding an empty table.
            if (m_info.Licenses != null && m_info.Licenses.Count > 0)
            {
                DataTable dataSource = m_info.ExportLicensesToTable();
                this.GridList.DataSource = dataSource;
            }
            else
            {
                this.GridList.DataSource = null;
            }
        }

        private void RefreshButtons()
        {
            // Disabling all three first means at most one button ends up enabled, and none when
            // nothing is selected.
            this.btnCheckIn.Enabled = false;
            this.btnCheckout.Enabled = false;
            this.BtnRelease.Enabled = false;

            LicenseInfo info = GetSelectedLicense();
            if (info != null)
            {
                // The branches are exclusive: checked out allows check-in; online allows release;
                // any other state allows check-out if the license permits it.
                if (info.UseType == LicenseUseType.Checkout)
                {
                    this.btnCheckIn.Enabled = true;
                }
                else if(info.UseType == LicenseUseType.Online)
                {
                    //判断对应程序是否在运行
                    if (OnlineUtils.IsApplicationRunning(info.Name + ".exe") == false)
                    {
                        // Release is offered only when no process named after the license is
                        // running; for a license named "Editor" the check looks for "Editor.exe".
                        this.BtnRelease.Enabled = true;
                    }
                }
                else if (info.AllowCheckout)
                {
                    this.btnCheckout.Enabled = true;
                }
            }
        }

        //访问联机授权服务所需要表单数据
        private LicenseRequest GetLicenseRequest(LicenseInfo info, LicenseOperationType type)
        {
            // Fields are checked in the order server, user, token; the first empty one is
            // reported, focused, and no request is built.
            if (string.IsNullOrEmpty(this.txtServer.Text))
            {
                StartForm.ShowMessage(Properties.Resources.IDS_OL_MSG_SERVER_URL_MISSING);
                this.txtServer.Focus();
                return null;
            }

            if (string.IsNullOrEmpty(this.txtUser.Text))
            {
                StartForm.ShowMessage(Properties.Resources.IDS_OL_MSG_USER_NAME_MISSING);
                this.txtUser.Focus();
                return null;
            }

            if (string.IsNullOrEmpty(this.txtToken.Text))
            {
                StartForm.ShowMessage(Properties.Resources.IDS_OL_MSG_ACCESS_TOKEN_MISSING);
                this.txtToken.Focus();
                return null;
            }

            // The boxes are tested with IsNullOrEmpty but sent trimmed, so text made only of
            // spaces passes the checks and is sent as an empty value.
            LicenseRequest request = new LicenseRequest
            {
                UserName = this.txtUser.Text.Trim(),
                AccessToken = this.txtToken.Text.Trim(),
                //机器名
                DeviceName = System.Environment.MachineName,
                OperationType = type
            };
            // Only per-license operations pass a license; the name and version identify it on the
            // server.
            if (info != null)
            {
                request.LicenseName = info.Name;
                request.LicenseVersion = info.Version;
            }

            // Check-out callers always pass the selected license, so info is set on this path.
            if (type == LicenseOperationType.CheckOutLicense)
            {
                CheckOutForm dlg = new CheckOutForm();
                dlg.Machine = System.Environment.MachineName;
                dlg.MaxDays = info.MaxCheckoutDays;
                // A maximum of 0 lets the dialog offer up to 100 days instead.
                if (info.MaxCheckoutDays == 0)
                {
                    //默认最大值
                    dlg.MaxDays = 100;
                }

                // The chosen day count goes into the request; cancelling abandons the whole
                // operation.
                if (DialogResult.OK == dlg.ShowDialog())
                {
                    request.OperationDays = dlg.CheckoutDays;
                }
                else
                {
                    return null;
                }
            }
            // The static base URL is set only once the request is complete, so a cancelled check-out
            // leaves it, and the licence server the next save stores, unchanged.
            HttpRequestUtils.BaseURL = this.txtServer.Text.Trim();
            return request;
        }

        //更新授权列表信息到文件
        private bool UpdateFileList(LicenseRequest request, List<CLicenseInfo> list)
        {
            // This byte array is the one saved at the end, after m_info.UpdateFile has been called
            // on it.
            byte[] bytes = ReadOnlineLicenseFile();
            if (bytes != null)
            {
                // m_info is rebuilt from a fresh read of the file rather than the copy in memory,
                // so merging starts from what is on disk.
                m_info = ReadInfoFromFile();

                if (m_info != null)
                {
                    //基本信息更新
                    m_info.LicenseServer = HttpRequestUtils.BaseURL;
                    // User name and token are taken from the request, so the trimmed values that
                    // were sent are the ones stored.
                    m_info.UserName = request.UserName;
                    m_info.AccessToken = request.AccessToken;
                    m_info.LastAccessTime = DateTime.Now;

                    if (list != null)
                    {
                        //授权信息更新
                        if (m_info.Licenses == null)
                        {
                            m_info.Licenses = new List<LicenseInfo>();
                        }

                        foreach (CLicenseInfo item in list)
                        {
                            // Licenses are merged by name: if the file holds A and B and the
                            // server returns B and C, B is updated from the server, C is appended
                            // and A is kept unchanged.
                            LicenseInfo old_license = m_info.GetLicenseByName(item.Name);
                            if(old_license != null)
                            {
                                old_license.UpdateFromServer(item);
                            }
                            else
                            {
                                LicenseInfo new_license = new LicenseInfo(item);
                                m_info.Licenses.Add(new_license);
                            }
                        }
                    }

                    m_info.UpdateFile(bytes);
                    string msg;
                    // Returns true only when the file was saved; a failure shows the message
                    // given, and the grid is then not refreshed.
                    if (OnlineUtils.SaveOnlineLicenseFile(bytes, out msg))
                    {
                        return true;
                    }
                    else
                    {
                        if (!string.IsNullOrEmpty(msg))
                        {
                            StartForm.ShowMessage(msg);
                        }
                    }
                }
            }
            return false;
        }

        //更新授权信息到文件
        private bool UpdateFile(LicenseRequest request, CLicenseInfo info)
        {
            // Same read, rebuild and save sequence as UpdateFileList, but for the single license
            // returned by one operation.
            byte[] bytes = ReadOnlineLicenseFile();
            if (bytes != null)
            {
                m_info = ReadInfoFromFile();

                if (m_info != null)
                {
                    //基本信息更新
                    m_info.LicenseServer = HttpRequestUtils.BaseURL;
                    m_info.UserName = request.UserName;
                    m_info.AccessToken = request.AccessToken;
                    m_info.LastAccessTime = DateTime.Now;

                    if (info != null)
                    {
                        //授权信息更新
                        LicenseInfo license = m_info.GetLicenseByName(info.Name);
                        // A returned license whose name is not in the file changes nothing in the
                        // list; only the base fields above are updated and saved.
                        if (license != null)
                        {
                            license.UpdateFromServer(info);

                            if (request.OperationType == LicenseOperationType.CheckOutLicense)
                            {
                                // Check-out state is kept locally: use count reset, start at now,
                                // end after the server's day count; with 7 days started at noon on
                                // the 1st, the end is noon on the 8th.
                                license.UseType = LicenseUseType.Checkout;
                                license.UseCount = 0;
                                license.StartTime = DateTime.Now;
                                license.EndTime = license.StartTime.AddDays(info.OperationDays);
                            }
                            else if (request.OperationType == LicenseOperationType.CheckInLicense)
                            {
                                // Check-in returns the license to free with cleared times,
                                // DateTime.MinValue marking "no period".
                                license.UseType = LicenseUseType.Free;
                                license.UseCount = 0;
                                license.StartTime = DateTime.MinValue;
                                license.EndTime = DateTime.MinValue;
                            }
                            else if (request.OperationType != LicenseOperationType.ReleaseLicense)
                            {
                                // Any other operation except release resets the license in the
                                // same way as check-in; after a release only the server's values
                                // remain.
                                license.UseType = LicenseUseType.Free;
                                license.UseCount = 0;
                                license.StartTime = DateTime.MinValue;
                                license.EndTime = DateTime.MinValue;
                            }
                        }
                    }


                    m_info.UpdateFile(bytes);
                    string msg;
                    if (OnlineUtils.SaveOnlineLicenseFile(bytes, out msg))
                    {
                        return true;
                    }
                    else
                    {
                        if (!string.IsNullOrEmpty(msg))
                        {
                            StartForm.ShowMessage(msg);
                        }
                    }
                }
            }
            // Reached when the file could not be read, could not be parsed into m_info, or could
            // not be saved.
            return false;
        }
    }
}
