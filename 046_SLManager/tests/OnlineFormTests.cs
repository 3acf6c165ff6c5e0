using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Windows.Forms;
using PELVILIN.Core.Objects;
using SLManager;
using Xunit;

public class OnlineFormTests
{
    // The licence file stand-in (stubs/GraphICOnline) keeps the file where this variable points
    static string UseNewLicenseFile()
    {
        string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".lic");
        Environment.SetEnvironmentVariable("GRAPHICONLINE_LICENSE_FILE", file);
        return file;
    }

    static T Find<T>(Form form, string name) where T : Control
    {
        return (T)form.Controls.Find(name, true).Single();
    }

    // Shows the Online page; once it is up, act runs on it, and then it closes
    static void ShowOnlineForm(Action<OnlineForm> act)
    {
        using (OnlineForm form = new OnlineForm())
        {
            Timer timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) => { timer.Stop(); act(form); form.Close(); };
            timer.Start();
            form.ShowDialog();
        }
    }

    [Fact]
    public void ShowsTheLicencesOfTheLicenceFile()
    {
        string file = UseNewLicenseFile();
        OnlineInfo info = new OnlineInfo
        {
            LicenseServer = "http://127.0.0.1:1/",
            UserName = "alice",
            AccessToken = "t0k",
            Licenses = new List<LicenseInfo>
            {
                new LicenseInfo { Name = "Modeler", Version = 5, Seats = 3, AllowCheckout = true, MaxCheckoutDays = 14,
                                  ExpirationDate = new DateTime(2030, 1, 1) },
                new LicenseInfo { Name = "Drafter", Version = 5, Seats = 2, UseType = LicenseUseType.Checkout,
                                  EndTime = DateTime.Now.AddDays(3) },
            }
        };
        byte[] bytes = new byte[9020];
        info.UpdateFile(bytes);
        Assert.True(OnlineUtils.SaveOnlineLicenseFile(bytes, out string error), error);

        string[][] rows = null;
        string server = null, user = null, button = null;
        ShowOnlineForm(form =>
        {
            server = Find<TextBox>(form, "txtServer").Text;
            user = Find<TextBox>(form, "txtUser").Text;
            button = Find<Button>(form, "btnServer").Text;
            rows = Find<DataGridView>(form, "GridList").Rows.Cast<DataGridViewRow>()
                .Select(r => new[] { (string)r.Cells[0].Value, (string)r.Cells[2].Value, (string)r.Cells[6].Value }).ToArray();
        });
        File.Delete(file);
        Assert.Equal("http://127.0.0.1:1/", server);
        Assert.Equal("alice", user);
        Assert.Equal("Refresh", button);
        Assert.Equal(new[] { new[] { "Modeler", "2030-01-01", "Available" }, new[] { "Drafter", "", "Checked Out" } }, rows);
    }

    [Fact]
    public void ShowsTheServersRefusalOfARegister()
    {
        string file = UseNewLicenseFile();
        TcpListener tcp = new TcpListener(IPAddress.Loopback, 0);
        tcp.Start();
        int port = ((IPEndPoint)tcp.LocalEndpoint).Port;
        tcp.Stop();
        LicenseServer.LicenseServer server = new LicenseServer.LicenseServer(port);
        server.Start();

        string shown = null;
        try
        {
            ShowOnlineForm(form =>
            {
                Find<TextBox>(form, "txtServer").Text = server.Url;
                Find<TextBox>(form, "txtUser").Text = "alice";
                Find<TextBox>(form, "txtToken").Text = "t0k";
                // The answer comes in a message box: its text is read and it is closed as a person would
                Timer timer = new Timer { Interval = 200 };
                timer.Tick += (s, e) =>
                {
                    Form box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "MessageBoxForm");
                    if (box != null)
                    {
                        timer.Stop();
                        shown = (string)box.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(box);
                        box.Close();
                    }
                };
                timer.Start();
                Find<Button>(form, "btnServer").PerformClick();
            });
        }
        finally
        {
            server.Stop();
        }
        Assert.Equal("Register failed: The license server refuses Register: it grants no license.", shown);
        Assert.False(File.Exists(file));
    }

    [Fact]
    public void ReadsAnExpiredCheckOutAsFree()
    {
        byte[] record = new LicenseInfo { Name = "Sheet", AllowCheckout = true, UseType = LicenseUseType.Checkout,
                                          StartTime = DateTime.Now.AddDays(-8), EndTime = DateTime.Now.AddMinutes(-1) }.ExportToByteArray();
        LicenseInfo license = new LicenseInfo(record);
        Assert.Equal(LicenseUseType.Free, license.UseType);
        Assert.Equal("Available", license.StatusName);
    }
}
