// Stand-in for the HOOPS 3D toolkit's model and view classes, which are not available here. A model is a
// segment of the stand-in's database, read from and written to the stand-in's own plain scene file (one
// geometry line each, "segment" ... "end" around sub-segments). A view is a driver segment on a window: it
// draws the model, its markup and the axis triad as a GDI+ wireframe through its camera.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

public enum AxisMode
{
    AXIS_OFF,
    AXIS_BOTTOM_LEFT
}

public class HBaseModel
{
    const string Header = "# scene file of the HOOPS stand-in (stubs/Hoops)";
    static int s_count;
    HSegment m_segment;

    /// <summary>The model's segment, with its geometry and sub-segments.</summary>
    public HSegment Segment => m_segment;

    internal long Key => m_segment.Key;

    public virtual void Init()
    {
        m_segment = SceneDb.Create("/include library/model" + ++s_count);
    }

    /// <summary>Empties the model.</summary>
    public virtual void Flush()
    {
        foreach (HSegment child in m_segment.Children.ToList()) SceneDb.Delete(child);
        m_segment.Geometry.Clear();
        SceneDb.MarkRedraw();
    }

    /// <summary>Adds the contents of a scene file to the model; false (nothing added) when it cannot be read.</summary>
    public bool Read(string FileName, HBaseView view)
    {
        var top = new HSegment(0, "", null);
        var open = new Stack<HSegment>();
        open.Push(top);
        try
        {
            foreach (string line in File.ReadLines(FileName))
            {
                List<string> t = Tokens(line);
                if (t.Count == 0 || t[0].StartsWith("#")) continue;
                if (t[0] == "segment" && t.Count == 2)
                {
                    var child = new HSegment(0, t[1], open.Peek());
                    open.Peek().Children.Add(child);
                    open.Push(child);
                }
                else if (t[0] == "end" && t.Count == 1 && open.Count > 1) open.Pop();
                else open.Peek().Geometry.Add(HGeometry.Parse(t));
            }
        }
        catch (Exception e) when (e is IOException || e is FormatException || e is UnauthorizedAccessException || e is ArgumentException)
        {
            return false;
        }
        if (open.Count != 1) return false;
        Copy(top, m_segment);
        SceneDb.MarkRedraw();
        return true;
    }

    /// <summary>Writes the model to a scene file.</summary>
    public bool Write(string FileName, HBaseView view)
    {
        var text = new StringBuilder(Header).AppendLine();
        WriteSegment(m_segment, text, "");
        try
        {
            File.WriteAllText(FileName, text.ToString());
            return true;
        }
        catch (Exception e) when (e is IOException || e is UnauthorizedAccessException)
        {
            return false;
        }
    }

    static void Copy(HSegment from, HSegment to)
    {
        to.Geometry.AddRange(from.Geometry);
        foreach (HSegment child in from.Children) Copy(child, SceneDb.CreateChild(to, child.Name));
    }

    static void WriteSegment(HSegment segment, StringBuilder text, string indent)
    {
        foreach (HGeometry g in segment.Geometry) text.Append(indent).AppendLine(g.ToLine());
        foreach (HSegment child in segment.Children)
        {
            text.Append(indent).Append("segment ").AppendLine(HText.Quote(child.Name));
            WriteSegment(child, text, indent + "  ");
            text.Append(indent).AppendLine("end");
        }
    }

    /// <summary>Splits a line at blanks; "..." is one token (\" and \\ inside).</summary>
    static List<string> Tokens(string line)
    {
        var tokens = new List<string>();
        int i = 0;
        while (i < line.Length)
        {
            if (char.IsWhiteSpace(line[i])) { i++; continue; }
            var token = new StringBuilder();
            if (line[i] == '"')
            {
                for (i++; i < line.Length && line[i] != '"'; i++)
                {
                    if (line[i] == '\\' && i + 1 < line.Length) { i++; token.Append(line[i] == 'n' ? '\n' : line[i]); }
                    else token.Append(line[i]);
                }
                if (i >= line.Length) throw new FormatException("unclosed quote: " + line);
                i++;
            }
            else
                while (i < line.Length && !char.IsWhiteSpace(line[i])) token.Append(line[i++]);
            tokens.Add(token.ToString());
        }
        return tokens;
    }
}

public class HBaseView : IDisposable
{
    static int s_count;
    readonly HBaseModel m_model;
    readonly string m_alias, m_driverType, m_instanceName;
    readonly IntPtr m_window, m_colormap, m_clipOverride, m_window2;
    readonly HCamera m_camera = new HCamera();
    HSegment m_segment, m_markup;
    AxisMode m_axisMode = AxisMode.AXIS_OFF;
    int m_axisSize = 40;

    public HBaseView(HBaseModel model, string alias, string driver_type, string instance_name, IntPtr window_handle, IntPtr colormap, IntPtr clip_override, IntPtr window_handle_2)
    {
        m_model = model;
        m_alias = alias;
        m_driverType = driver_type;
        m_instanceName = instance_name;
        m_window = window_handle;
        m_colormap = colormap;
        m_clipOverride = clip_override;
        m_window2 = window_handle_2;
    }

    public HBaseView(HBaseModel model, string alias, string driver_type, string instance_name, IntPtr window_handle)
        : this(model, alias, driver_type, instance_name, window_handle, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero)
    {
    }

    internal HBaseModel Model => m_model;
    internal HCamera Camera => m_camera;
    internal HSegment Markup => m_markup;
    internal Control Window => Control.FromHandle(m_window);

    /// <summary>Creates the view's driver segment on its window and its markup segment.</summary>
    public virtual void Init()
    {
        string name = string.IsNullOrEmpty(m_instanceName) ? "window" + ++s_count : m_instanceName;
        m_segment = SceneDb.Create("/driver/" + m_driverType + "/" + name);
        m_segment.DriverOptions["use window ID"] = "0x" + m_window.ToString("X");
        if (m_window2 != IntPtr.Zero) m_segment.DriverOptions["use window ID2"] = "0x" + m_window2.ToString("X");
        if (m_colormap != IntPtr.Zero) m_segment.DriverOptions["use colormap ID"] = "0x" + m_colormap.ToString("X");
        if (m_clipOverride != IntPtr.Zero) m_segment.DriverOptions["use clip override"] = "0x" + m_clipOverride.ToString("X");
        m_markup = SceneDb.CreateChild(m_segment, "markup");
        HDB.GetHTManager().Clients += OnTick;
    }

    void OnTick(float time)
    {
        if (m_segment.RedrawPending) Update();
    }

    /// <summary>Draws the view on its window now.</summary>
    public void Update()
    {
        m_segment.RedrawPending = false;
        Control window = Window;
        if (window == null) return;
        window.Invalidate();
        window.Update();
    }

    public void SetAxisMode(AxisMode mode)
    {
        m_axisMode = mode;
        SceneDb.MarkRedraw();
    }

    /// <summary>Sizes the axis triad's corner to the window.</summary>
    public void AdjustAxisWindow()
    {
        Control window = Window;
        if (window != null) m_axisSize = Math.Max(40, Math.Min(window.ClientSize.Width, window.ClientSize.Height) / 6);
    }

    /// <summary>Points the camera at the middle of the model and widens the field to hold all of it.</summary>
    public void FitWorld()
    {
        List<HPoint> points = m_model.Segment.SelfAndDescendants().SelectMany(s => s.Geometry).SelectMany(g => g.Extent).ToList();
        if (points.Count == 0) return;
        var min = new HPoint(points.Min(p => p.X), points.Min(p => p.Y), points.Min(p => p.Z));
        var max = new HPoint(points.Max(p => p.X), points.Max(p => p.Y), points.Max(p => p.Z));
        HPoint center = (min + max) * 0.5;
        double size = Math.Max((max - min).Length, 1e-6);
        HPoint forward = (m_camera.Target - m_camera.Position).Normalized;
        m_camera.Target = center;
        m_camera.Position = center - forward * (size * 2);
        m_camera.FieldWidth = m_camera.FieldHeight = size * 1.1;
        SceneDb.MarkRedraw();
    }

    public string GetDriverType() => m_driverType;

    public long GetViewKey() => m_segment.Key;

    public long GetModelKey() => m_model.Key;

    public void GetCamera(HCamera camera) => m_camera.CopyTo(camera);

    internal HProjection Projection(RectangleF area) => new HProjection(m_camera, area);

    /// <summary>Draws the model segment, the markup and the axis triad as a wireframe into area.</summary>
    internal void Render(Graphics g, RectangleF area, HCamera camera, HSegment model, bool grayscale)
    {
        var view = new HProjection(camera, area);
        g.SmoothingMode = SmoothingMode.AntiAlias;
        g.FillRectangle(Brushes.White, area);
        GraphicsState state = g.Save();
        g.SetClip(area);
        Color Shade(Color c)
        {
            int gray = (c.R * 30 + c.G * 59 + c.B * 11) / 100;
            return grayscale ? Color.FromArgb(gray, gray, gray) : c;
        }
        using (var pen = new Pen(Shade(Color.Navy)))
        using (var text = new SolidBrush(Shade(Color.Black)))
            foreach (HGeometry item in model.SelfAndDescendants().SelectMany(s => s.Geometry)) item.Draw(view, g, pen, text);
        using (var pen = new Pen(Shade(Color.Red)))
        using (var text = new SolidBrush(Shade(Color.Red)))
            foreach (HGeometry item in m_markup.SelfAndDescendants().SelectMany(s => s.Geometry)) item.Draw(view, g, pen, text);
        if (m_axisMode == AxisMode.AXIS_BOTTOM_LEFT)
        {
            var origin = new PointF(area.Left + m_axisSize / 2f, area.Bottom - m_axisSize / 2f);
            float length = m_axisSize * 0.4f;
            var axes = new[] { (new HPoint(1, 0, 0), Color.Red, "X"), (new HPoint(0, 1, 0), Color.Green, "Y"), (new HPoint(0, 0, 1), Color.Blue, "Z") };
            using (var font = new Font(FontFamily.GenericSansSerif, 8f))
                foreach (var (axis, color, label) in axes)
                    using (var pen = new Pen(Shade(color), 2))
                    using (var brush = new SolidBrush(Shade(color)))
                    {
                        var end = new PointF(origin.X + (float)axis.Dot(view.Right) * length, origin.Y - (float)axis.Dot(view.Up) * length);
                        g.DrawLine(pen, origin, end);
                        g.DrawString(label, font, brush, end);
                    }
        }
        g.Restore(state);
    }

    /// <summary>Draws this view's camera and model into its window's area.</summary>
    internal void Render(Graphics g, RectangleF area) => Render(g, area, m_camera, m_model.Segment, false);

    public void Dispose()
    {
        HDB.GetHTManager().Clients -= OnTick;
        if (m_segment?.Parent != null) SceneDb.Delete(m_segment);
    }
}
