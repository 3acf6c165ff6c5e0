/*
 * Drives the uninstall wizard through its pages with fake products. Each test registers products
 * under the machine uninstall key, and each UninstallString points at a shell script that appends
 * its argument to ran.txt, sleeps and exits with a chosen code. Run shows MainForm modally and
 * polls a step callback on a timer, so clicks and checks happen while the dialog's message loop
 * runs. The constructor and Dispose remove the three product keys and create or delete a temporary
 * folder, so each test starts with none of them registered.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Microsoft.Win32;
using Uninstall;
using Uninstall.UI;
using Xunit;

// The wizard as the program runs it: MainForm reads the UninstallConfig.xml shipped beside
// Uninstall.exe and the uninstall keys registered here in Mono's registry.
public class MainFormTests : IDisposable
{
    const string UninstallKey = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\";
    const string MainCode = "{F9FDCFB7-12AC-4D8E-B992-CD5E047E8DAA}";
    const string AddOnCode = "{85B949BF-93F6-491C-9514-35EB103D71B8}";
    const string RuntimeCode = "{B16C372E-EDA0-4918-B90C-09A321DEB939}";

    /// <summary>
    /// Every test instance gets a new folder named after a fresh GUID, so one test never reads
    /// another test's ran.txt.
    /// </summary>
    readonly string dir = Path.Combine(Path.GetTempPath(), "Uninstall.Tests." + Guid.NewGuid().ToString("N"));
    string Ran => Path.Combine(dir, "ran.txt");

    public MainFormTests()
    {
        Unregister();
        Directory.CreateDirectory(dir);
    }

    public void Dispose()
    {
        Unregister();
        Directory.Delete(dir, true);
    }

    static void Unregister()
    {
        // With false as the second argument, DeleteSubKeyTree does not throw when the key is
        // absent.
        foreach (string code in new[] { MainCode, AddOnCode, RuntimeCode })
            Registry.LocalMachine.DeleteSubKeyTree(UninstallKey + code, false);
    }

    // A product's own uninstaller: records the code it was given, waits, exits with exitCode.
    void Register(string code, string version, int exitCode = 0, int seconds = 0, string extension = ".exe")
    {
        // The script is named after the exit code and extension: exit code 3 with ".exe" gives
        // uninst3.exe. Two products with the same exit code therefore share one script file.
        string exe = Path.Combine(dir, "uninst" + exitCode + extension);
        // Each run appends $1, the product code, to ran.txt, so the file lists the uninstallers
        // that started, in order.
        File.WriteAllText(exe, "#!/bin/sh\necho \"$1\" >> \"" + Ran + "\"\nsleep " + seconds + "\nexit " + exitCode + "\n");
        // The file is written without the execute bit, so chmod must run before the wizard can
        // start it.
        Process.Start("chmod", "+x \"" + exe + "\"").WaitForExit();
        using (RegistryKey key = Registry.LocalMachine.CreateSubKey(UninstallKey + code))
        {
            key.SetValue("DisplayVersion", version);
            key.SetValue("InstallDate", "20240315");
            // The product code follows the script path, so the script receives it as its first
            // argument.
            key.SetValue("UninstallString", exe + " " + code);
        }
    }

    static T Find<T>(Form form, string name) where T : Control => (T)form.Controls.Find(name, true)[0];

    static List<ProductControl> Rows(Form form, string panel) =>
        Find<FlowLayoutPanel>(form, panel).Controls.OfType<ProductControl>().ToList();

    // Shows the wizard; step runs on each timer tick until it returns true, then the form is closed.
    static void Run(Func<MainForm, bool> step)
    {
        var form = new MainForm();
        // A Windows Forms timer raises Tick on the UI thread, so step runs inside ShowDialog's
        // message loop.
        var timer = new Timer { Interval = 200 };
        var watch = Stopwatch.StartNew();
        timer.Tick += (s, e) =>
        {
            // After 30 seconds the form is closed anyway, and the assertion below fails the test.
            if (step(form) || watch.Elapsed.TotalSeconds > 30) { timer.Stop(); form.Close(); }
        };
        timer.Start();
        form.ShowDialog();
        timer.Dispose();
        Assert.True(watch.Elapsed.TotalSeconds <= 30, "the wizard did not reach the expected page");
    }

    [Fact]
    public void ListsTheConfiguredProductsThatAreRegistered()
    {
        Register(MainCode, "1.2.3");
        Register(RuntimeCode, "5.0");
        List<ProductControl> rows = null;
        Run(form => { rows = Rows(form, "flpUninstall"); return true; });

        Assert.Equal(new[] { "Main product", "Runtime components" }, rows.Select(r => r.Product.DisplayName));
        Assert.Equal(new Version(1, 2, 3), rows[0].Product.ProductVersion);
        Assert.False(rows[0].Disabled);
        Assert.True(rows[1].Disabled);
    }

    [Theory]
    [InlineData(0, true, ".exe")]
    [InlineData(3, false, ".exe")]
    [InlineData(0, true, ".EXE")]
    public void UninstallRunsTheUninstallStringAndReportsItsOutcome(int exitCode, bool success, string extension)
    {
        Register(MainCode, "1.2.3", exitCode, 0, extension);
        List<ProductControl> results = null;
        int step = 0;
        Run(form =>
        {
            // The first tick checks the first product and starts uninstalling. Later ticks wait
            // until tab 2, the results page, is shown.
            if (step++ == 0)
            {
                Rows(form, "flpUninstall")[0].CheckUninstall.Checked = true;
                Find<Button>(form, "btnUninstall").PerformClick();
                return false;
            }
            if (Find<TabControl>(form, "tabMain").SelectedIndex != 2) return false;
            results = Rows(form, "flpResult");
            return true;
        });

        Assert.Equal(new[] { MainCode }, File.ReadAllLines(Ran));
        Assert.Equal(success, results.Single().Product.Success);
    }

    [Fact]
    public void CancelStopsBeforeTheNextProduct()
    {
        Register(MainCode, "1.2.3", 0, 2);
        Register(AddOnCode, "1.0", 0, 2);
        List<ProductControl> results = null;
        int step = 0;
        Run(form =>
        {
            if (step++ == 0)
            {
                Rows(form, "flpUninstall")[0].CheckUninstall.Checked = true;   // the add-on follows
                Find<Button>(form, "btnUninstall").PerformClick();
                // Cancel is clicked right after the start, while the first uninstaller sleeps for
                // its 2 seconds.
                Find<Button>(form, "btnCancel").PerformClick();
                return false;
            }
            if (Find<TabControl>(form, "tabMain").SelectedIndex != 2) return false;
            results = Rows(form, "flpResult");
            return true;
        });

        // Only the add-on's code reaches ran.txt, and the main product ends unsuccessful. The
        // add-on's uninstaller therefore runs first, and the cancel keeps the main product's from
        // starting.
        Assert.Equal(new[] { AddOnCode }, File.ReadAllLines(Ran));
        Assert.Equal(new[] { "Main product", "Add-on" }, results.Select(r => r.Product.DisplayName));
        Assert.Equal(new[] { false, true }, results.Select(r => r.Product.Success));
    }
}
