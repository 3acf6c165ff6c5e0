/*
 * Drives SimpleAppForm end to end without real input. Click reads a private toolbar field by
 * reflection, calls PerformClick and then Application.DoEvents so queued window messages run;
 * Mouse invokes Control's protected OnMouse* handlers on the view panel with synthetic arguments.
 * One test opens a new view and drags out a sphere, checking its radius against the view scale.
 * The other writes a cone model to a temporary file and loads it through the real open dialog,
 * which a timer fills in.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using csharp_simple;
using Xunit;

public class SimpleAppFormTests
{
    /// <summary>
    /// Runs once, before the first test instance is created; a SystemRoot that is already set is
    /// left alone.
    /// </summary>
    static SimpleAppFormTests()
    {
        // Mono has no %SystemRoot%; the README's start command sets it the same way.
        if (Environment.GetEnvironmentVariable("SystemRoot") == null) Environment.SetEnvironmentVariable("SystemRoot", "/usr/share");
    }

    static void Click(SimpleAppForm app, string button)
    {
        // The button is found by field name, so a renamed field makes GetField return null and the
        // GetValue call throws NullReferenceException.
        var item = (ToolStripItem)typeof(SimpleAppForm).GetField(button, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(app);
        item.PerformClick();
        Application.DoEvents();
    }

    static void Mouse(Control panel, string handler, int x, int y, MouseButtons buttons)
    {
        // handler names a protected Control method such as OnMouseDown; calling it directly runs
        // the panel's mouse handling without a pointer, with one click and a wheel delta of 0.
        typeof(Control).GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance)
            .Invoke(panel, new object[] { new MouseEventArgs(buttons, 1, x, y, 0) });
    }

    [Fact]
    public void ANewViewGetsASphereDraggedOutFromItsCentre()
    {
        using (var app = new SimpleAppForm())
        {
            app.Show();
            Click(app, "toolNew");
            var child = (SimpleHNForm)app.ActiveMdiChild;
            // The first new view is numbered 1, and its title also carries the driver name passed
            // to the view.
            Assert.Equal("HoopsPart1(msw)", child.Text);

            Click(app, "toolCreateSphere");
            Control panel = child.m_pHNPanel;
            // The drag starts at the panel centre, which the empty view maps to the origin, so the
            // sphere's centre is expected at 0.
            int x = panel.ClientSize.Width / 2, y = panel.ClientSize.Height / 2;
            // Press, two moves and release, all with the left button, end 60 pixels to the right
            // of the start; that distance becomes the radius.
            Mouse(panel, "OnMouseDown", x, y, MouseButtons.Left);
            Mouse(panel, "OnMouseMove", x + 30, y, MouseButtons.Left);
            Mouse(panel, "OnMouseMove", x + 60, y, MouseButtons.Left);
            Mouse(panel, "OnMouseUp", x + 60, y, MouseButtons.Left);

            // The empty view shows 4 x 4 units, so 60 pixels are 240 / the shorter side of the panel.
            var sphere = Assert.IsType<HSphere>(Assert.Single(child.m_pHNPanel.m_pHModel.Segment.Geometry));
            // Example: a 400 x 300 panel gives 240 / 300 = 0.8 units, compared to 6 decimal
            // places.
            Assert.Equal(240.0 / Math.Min(panel.ClientSize.Width, panel.ClientSize.Height), sphere.Radius, 6);
            Assert.Equal(0, sphere.Center.Length, 6);
            app.Close();
        }
    }

    [Fact]
    public void AModelFileOpensIntoANewView()
    {
        using (var app = new SimpleAppForm())
        {
            var saved = new HBaseModel();
            saved.Init();
            saved.Segment.Geometry.Add(new HCone(new HPoint(1, 2, 3), new HPoint(1, 4, 3), 0.5));
            // A GUID in "N" format (32 hex digits) gives a fresh file name, so repeated runs don't
            // collide.
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".hsf");
            // The test stops here if the model can't be written.
            Assert.True(saved.Write(file, null));

            app.Show();
            // The open dialog is filled and confirmed as a person would.
            var timer = new Timer { Interval = 300 };
            timer.Tick += (s, e) =>
            {
                // Each tick looks for the newest modal form and waits another 300 ms if none is
                // shown yet.
                Form dialog = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Modal);
                if (dialog == null) return;
                // Stopped before the dialog is touched, so a later tick can't fill it twice.
                timer.Stop();
                var controls = dialog.Controls.Cast<Control>().ToList();
                // The file-name box is the control whose type is exactly ComboBox and whose style
                // is the editable DropDown; subclasses and DropDownList boxes are passed over.
                controls.OfType<ComboBox>().First(c => c.GetType() == typeof(ComboBox) && c.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                controls.OfType<Button>().First(b => b.Text == "Open").PerformClick();
            };
            timer.Start();
            Click(app, "toolOpen");
            // By now the dialog has closed and the model has been read, so the file can be
            // removed.
            File.Delete(file);

            // Exactly one child view must exist, the one opened from the file, with no empty view
            // made first.
            var child = (SimpleHNForm)Assert.Single(app.MdiChildren);
            var cone = Assert.IsType<HCone>(Assert.Single(child.m_pHNPanel.m_pHModel.Segment.Geometry));
            // Bottom, apex and radius are compared as one array, so a mismatch shows all seven
            // values together.
            Assert.Equal(new[] { 1.0, 2, 3, 1, 4, 3, 0.5 }, new[] { cone.Bottom.X, cone.Bottom.Y, cone.Bottom.Z, cone.Apex.X, cone.Apex.Y, cone.Apex.Z, cone.Radius });
            app.Close();
        }
    }
}
