// Stand-in for the HOOPS 3D toolkit's geometry, which is not available here: the plain shapes that the
// stand-in's operators create (sphere, cylinder, cone, polyline, text), one line each in the stand-in's
// own scene file, and drawn as a GDI+ wireframe through a camera.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Text;

/// <summary>A point or vector in world space.</summary>
public struct HPoint
{
    public double X, Y, Z;

    public HPoint(double x, double y, double z) { X = x; Y = y; Z = z; }

    public static HPoint operator +(HPoint a, HPoint b) => new HPoint(a.X + b.X, a.Y + b.Y, a.Z + b.Z);
    public static HPoint operator -(HPoint a, HPoint b) => new HPoint(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
    public static HPoint operator *(HPoint a, double f) => new HPoint(a.X * f, a.Y * f, a.Z * f);
    public double Dot(HPoint b) => X * b.X + Y * b.Y + Z * b.Z;
    public HPoint Cross(HPoint b) => new HPoint(Y * b.Z - Z * b.Y, Z * b.X - X * b.Z, X * b.Y - Y * b.X);
    public double Length => Math.Sqrt(Dot(this));
    public HPoint Normalized => Length > 0 ? this * (1 / Length) : this;

    internal string Format() => string.Join(" ", new[] { X, Y, Z }.Select(v => v.ToString("R", CultureInfo.InvariantCulture)));
}

/// <summary>One piece of geometry in a segment.</summary>
public abstract class HGeometry
{
    /// <summary>The keyword of its line in the scene file.</summary>
    public abstract string Kind { get; }

    /// <summary>Points whose box encloses it.</summary>
    internal abstract IEnumerable<HPoint> Extent { get; }

    internal abstract void Draw(HProjection view, Graphics g, Pen pen, Brush text);

    /// <summary>The values after the keyword in the scene file.</summary>
    internal abstract IEnumerable<string> Values { get; }

    internal string ToLine() => Kind + " " + string.Join(" ", Values);

    internal static HGeometry Parse(List<string> t)
    {
        double D(int i) => double.Parse(t[i], CultureInfo.InvariantCulture);
        HPoint P(int i) => new HPoint(D(i), D(i + 1), D(i + 2));
        switch (t[0])
        {
            case "sphere" when t.Count == 5: return new HSphere(P(1), D(4));
            case "cylinder" when t.Count == 8: return new HCylinder(P(1), P(4), D(7));
            case "cone" when t.Count == 8: return new HCone(P(1), P(4), D(7));
            case "text" when t.Count == 5: return new HText(P(1), t[4]);
            case "polyline" when t.Count >= 7 && (t.Count - 1) % 3 == 0:
                return new HPolyline(Enumerable.Range(0, (t.Count - 1) / 3).Select(i => P(1 + 3 * i)).ToList());
        }
        throw new FormatException("not a geometry line: " + string.Join(" ", t));
    }

    /// <summary>n points on the circle around center in the plane normal to axis.</summary>
    internal static List<HPoint> Circle(HPoint center, HPoint axis, double radius, int n = 36)
    {
        HPoint a = axis.Normalized;
        HPoint e1 = (Math.Abs(a.X) < 0.9 ? new HPoint(1, 0, 0) : new HPoint(0, 1, 0)).Cross(a).Normalized;
        HPoint e2 = a.Cross(e1);
        return Enumerable.Range(0, n).Select(i => 2 * Math.PI * i / n)
            .Select(t => center + e1 * (radius * Math.Cos(t)) + e2 * (radius * Math.Sin(t))).ToList();
    }

    internal static void DrawLoop(HProjection view, Graphics g, Pen pen, List<HPoint> points)
    {
        g.DrawPolygon(pen, points.Select(view.ToScreen).ToArray());
    }
}

public class HSphere : HGeometry
{
    public HSphere(HPoint center, double radius) { Center = center; Radius = radius; }
    public HPoint Center { get; }
    public double Radius { get; }
    public override string Kind => "sphere";
    internal override IEnumerable<string> Values => new[] { Center.Format(), Radius.ToString("R", CultureInfo.InvariantCulture) };
    internal override IEnumerable<HPoint> Extent => new[] { Center - new HPoint(Radius, Radius, Radius), Center + new HPoint(Radius, Radius, Radius) };

    internal override void Draw(HProjection view, Graphics g, Pen pen, Brush text)
    {
        // outline, and the three great circles through the axes
        PointF c = view.ToScreen(Center);
        float r = (float)(Radius * view.Scale);
        g.DrawEllipse(pen, c.X - r, c.Y - r, 2 * r, 2 * r);
        foreach (HPoint axis in new[] { new HPoint(1, 0, 0), new HPoint(0, 1, 0), new HPoint(0, 0, 1) })
            DrawLoop(view, g, pen, Circle(Center, axis, Radius));
    }
}

public class HCylinder : HGeometry
{
    public HCylinder(HPoint bottom, HPoint top, double radius) { Bottom = bottom; Top = top; Radius = radius; }
    public HPoint Bottom { get; }
    public HPoint Top { get; }
    public double Radius { get; }
    public override string Kind => "cylinder";
    internal override IEnumerable<string> Values => new[] { Bottom.Format(), Top.Format(), Radius.ToString("R", CultureInfo.InvariantCulture) };
    internal override IEnumerable<HPoint> Extent => new[] { Bottom, Top }.SelectMany(p => new[] { p - new HPoint(Radius, Radius, Radius), p + new HPoint(Radius, Radius, Radius) });

    internal override void Draw(HProjection view, Graphics g, Pen pen, Brush text)
    {
        List<HPoint> bottom = Circle(Bottom, Top - Bottom, Radius), top = Circle(Top, Top - Bottom, Radius);
        DrawLoop(view, g, pen, bottom);
        DrawLoop(view, g, pen, top);
        for (int i = 0; i < bottom.Count; i += bottom.Count / 8) g.DrawLine(pen, view.ToScreen(bottom[i]), view.ToScreen(top[i]));
    }
}

public class HCone : HGeometry
{
    public HCone(HPoint bottom, HPoint apex, double radius) { Bottom = bottom; Apex = apex; Radius = radius; }
    public HPoint Bottom { get; }
    public HPoint Apex { get; }
    public double Radius { get; }
    public override string Kind => "cone";
    internal override IEnumerable<string> Values => new[] { Bottom.Format(), Apex.Format(), Radius.ToString("R", CultureInfo.InvariantCulture) };
    internal override IEnumerable<HPoint> Extent => new[] { Bottom - new HPoint(Radius, Radius, Radius), Bottom + new HPoint(Radius, Radius, Radius), Apex };

    internal override void Draw(HProjection view, Graphics g, Pen pen, Brush text)
    {
        List<HPoint> bottom = Circle(Bottom, Apex - Bottom, Radius);
        DrawLoop(view, g, pen, bottom);
        for (int i = 0; i < bottom.Count; i += bottom.Count / 8) g.DrawLine(pen, view.ToScreen(bottom[i]), view.ToScreen(Apex));
    }
}

public class HPolyline : HGeometry
{
    public HPolyline(List<HPoint> points) { Points = points; }
    public List<HPoint> Points { get; }
    public override string Kind => "polyline";
    internal override IEnumerable<string> Values => Points.Select(p => p.Format());
    internal override IEnumerable<HPoint> Extent => Points;

    internal override void Draw(HProjection view, Graphics g, Pen pen, Brush text)
    {
        g.DrawLines(pen, Points.Select(view.ToScreen).ToArray());
    }
}

public class HText : HGeometry
{
    public HText(HPoint position, string text) { Position = position; Text = text; }
    public HPoint Position { get; }
    public string Text { get; }
    public override string Kind => "text";
    internal override IEnumerable<string> Values => new[] { Position.Format(), Quote(Text) };
    internal override IEnumerable<HPoint> Extent => new[] { Position };

    internal override void Draw(HProjection view, Graphics g, Pen pen, Brush text)
    {
        // Text is always drawn in a 9-point generic sans-serif font. No text font or size
        // attribute is read here, unlike the HOOPS toolkit, which draws text with the font
        // settings in effect on its segment.
        using (var font = new Font(FontFamily.GenericSansSerif, 9f))
            g.DrawString(Text, font, text, view.ToScreen(Position));
    }

    internal static string Quote(string s) => "\"" + s.Replace("\\", "\\\\").Replace("\"", "\\\"").Replace("\n", "\\n") + "\"";
}

/// <summary>Camera of a view: where it looks from and to, which way is up, and the visible field.</summary>
public class HCamera
{
    /// <summary>
    /// The camera has no projection setting: every view is drawn through HProjection as an
    /// orthographic projection, whereas a camera in the HOOPS toolkit can also be set to a
    /// perspective or stretched projection.
    /// </summary>
    public HPoint Position = new HPoint(0, 0, 5);
    public HPoint Target = new HPoint(0, 0, 0);
    public HPoint Up = new HPoint(0, 1, 0);
    public double FieldWidth = 4;
    public double FieldHeight = 4;

    internal void CopyTo(HCamera other)
    {
        other.Position = Position;
        other.Target = Target;
        other.Up = Up;
        other.FieldWidth = FieldWidth;
        other.FieldHeight = FieldHeight;
    }
}

/// <summary>Orthographic projection of a camera into a rectangle of a window or page.</summary>
internal class HProjection
{
    readonly HPoint m_target, m_right, m_up;
    readonly PointF m_center;

    internal HProjection(HCamera camera, RectangleF area)
    {
        HPoint forward = (camera.Target - camera.Position).Normalized;
        m_right = forward.Cross(camera.Up).Normalized;
        m_up = m_right.Cross(forward);
        m_target = camera.Target;
        m_center = new PointF(area.X + area.Width / 2, area.Y + area.Height / 2);
        Scale = Math.Min(area.Width / camera.FieldWidth, area.Height / camera.FieldHeight);
    }

    /// <summary>Pixels per world unit.</summary>
    internal double Scale { get; }
    internal HPoint Right => m_right;
    internal HPoint Up => m_up;

    internal PointF ToScreen(HPoint p)
    {
        HPoint d = p - m_target;
        return new PointF((float)(m_center.X + d.Dot(m_right) * Scale), (float)(m_center.Y - d.Dot(m_up) * Scale));
    }

    /// <summary>The world point under a window point, on the plane through the target facing the camera.</summary>
    internal HPoint ToWorld(PointF s)
    {
        return m_target + m_right * ((s.X - m_center.X) / Scale) + m_up * ((m_center.Y - s.Y) / Scale);
    }
}
