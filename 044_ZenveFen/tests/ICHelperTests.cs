using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;
using Xunit;
using ZenveFen;

public class ICHelperTests
{
    [Fact]
    public void ParsesALinkIntoItsPairs()
    {
        var list = ICHelper.ParseGrabCADURL("http://127.0.0.1/open?fileId=bracket%20A.ics&accessToken=t0k&&x");
        Assert.Equal(new[] { "fileId=bracket A.ics", "accessToken=t0k", "x=" }, list.List.Select(p => p.OutputText()));
    }

    [Fact]
    public void DownloadsTheLinkedFileIntoTheWorkingFolderAndLogsTheAbsentHost()
    {
        string shared = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName;
        string name = "part " + Guid.NewGuid().ToString("N") + ".ics";
        File.WriteAllText(Path.Combine(shared, name), "shared part");
        var tcp = new TcpListener(IPAddress.Loopback, 0);
        tcp.Start();
        int port = ((IPEndPoint)tcp.LocalEndpoint).Port;
        tcp.Stop();
        var server = new FileShareServer.FileShareServer(shared, port);
        server.Start();
        GrabCADUtil.ServiceUrl = server.Url;
        string folder = ICHelper.GetWorkingFolder();
        string log = Path.Combine(folder, "ZenveFen.log");
        long logLength = File.Exists(log) ? new System.IO.FileInfo(log).Length : 0;
        // The host is absent here: the message box saying so is closed as a person would
        var timer = new Timer { Interval = 500 };
        timer.Tick += (s, e) => { foreach (Form f in Application.OpenForms.Cast<Form>().ToList()) f.Close(); };
        timer.Start();
        try
        {
            ICHelper.RunProgram(server.Url + "open?fileId=" + Uri.EscapeDataString(name) + "&accessToken=t0k");
        }
        finally
        {
            timer.Stop();
            server.Stop();
        }
        string downloaded = Path.Combine(folder, name);
        Assert.Equal("shared part", File.ReadAllText(downloaded));
        File.Delete(downloaded);
        Directory.Delete(shared, true);
        Assert.Contains("Error in StartDalraRel", File.ReadAllText(log).Substring((int)logLength));
    }
}
