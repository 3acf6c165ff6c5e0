// Stand-in for the DXF library's GDI+ rendering (not available here): draws the entities of a layout that
// lie on shown layers, each in its own colour or its layer's, through a view (centre and scale), and
// measures the extents of what is shown. Arcs, circles and bulges are drawn as short segments.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using WW.Cad.Model;
using WW.Cad.Model.Entities;
using WW.Math;

namespace WW.Cad.Render
{
    public static class GdiRenderer
    {
        /// <summary>Draws the layout on g, model point (CenterX, CenterY) at the middle of size, scale pixels per unit.</summary>
        public static void Draw(Graphics g, DxfLayout layout, double centerX, double centerY, double scale, Size size, System.Drawing.Color background)
        {
            PointF ToScreen(Point2D p) => new PointF((float)(size.Width / 2.0 + (p.X - centerX) * scale), (float)(size.Height / 2.0 - (p.Y - centerY) * scale));
            g.SmoothingMode = SmoothingMode.AntiAlias;
            var pens = new Dictionary<int, Pen>();
            try
            {
                foreach (var e in layout.Entities)
                {
                    if (!IsShown(e)) continue;
                    int argb = ColourOf(e, background);
                    if (!pens.TryGetValue(argb, out var pen)) pens[argb] = pen = new Pen(System.Drawing.Color.FromArgb(argb));
                    if (e is DxfText t) { DrawText(g, t, ToScreen(Anchor(t)), scale, pen.Color); continue; }
                    foreach (var path in Outline(e))
                    {
                        var pts = path.ConvertAll(ToScreen).ToArray();
                        if (pts.Length > 1) g.DrawLines(pen, pts);
                    }
                }
            }
            finally { foreach (var p in pens.Values) p.Dispose(); }
        }

        /// <summary>The extents of the shown entities of the layout; false when none is shown.</summary>
        public static bool GetExtents(DxfLayout layout, out Point2D min, out Point2D max)
        {
            min = new Point2D(double.MaxValue, double.MaxValue); max = new Point2D(double.MinValue, double.MinValue);
            foreach (var e in layout.Entities)
            {
                if (!IsShown(e)) continue;
                var points = new List<Point2D>();
                if (e is DxfText t)
                {
                    var a = Anchor(t);
                    points.Add(a);
                    points.Add(new Point2D(a.X + t.Height * 0.7 * t.Text.Length, a.Y + t.Height));
                }
                else foreach (var path in Outline(e)) points.AddRange(path);
                foreach (var p in points)
                {
                    min = new Point2D(System.Math.Min(min.X, p.X), System.Math.Min(min.Y, p.Y));
                    max = new Point2D(System.Math.Max(max.X, p.X), System.Math.Max(max.Y, p.Y));
                }
            }
            return min.X <= max.X;
        }

        static bool IsShown(DxfEntity e) => e.Layer == null || e.Layer.Enabled;

        /// <summary>The entity's colour, or its layer's; colour 7 (and by block) is black on a light
        /// background and white on a dark one.</summary>
        static int ColourOf(DxfEntity e, System.Drawing.Color background)
        {
            var c = e.Color;
            if (c.IsByLayer) c = e.Layer?.Color ?? WW.Cad.Drawing.Color.CreateFromColorIndex(7);
            if (c.IsByLayer || c.IsByBlock || (!c.IsTrueColor && c.ColorIndex == 7))
                return background.GetBrightness() > 0.5 ? System.Drawing.Color.Black.ToArgb() : System.Drawing.Color.White.ToArgb();
            return c.ToArgb();
        }

        static List<List<Point2D>> Outline(DxfEntity e)
        {
            var paths = new List<List<Point2D>>();
            switch (e)
            {
                case DxfLine l:
                    paths.Add(new List<Point2D> { new Point2D(l.Start.X, l.Start.Y), new Point2D(l.End.X, l.End.Y) });
                    break;
                case DxfArc a:
                    double sweep = a.EndAngle - a.StartAngle;
                    while (sweep <= 0) sweep += 360;
                    paths.Add(Arc(a.Center.X, a.Center.Y, a.Radius, a.StartAngle * System.Math.PI / 180, sweep * System.Math.PI / 180));
                    break;
                case DxfCircle c:
                    paths.Add(Arc(c.Center.X, c.Center.Y, c.Radius, 0, 2 * System.Math.PI));
                    break;
                case DxfPolyline2D p:
                    var path = new List<Point2D>();
                    int n = p.Vertices.Count;
                    for (int i = 0; i < n; i++)
                    {
                        var v = p.Vertices[i];
                        path.Add(v.Position);
                        if (i == n - 1 && !p.Closed) break;
                        var next = p.Vertices[(i + 1) % n].Position;
                        if (v.Bulge != 0) path.AddRange(Bulge(v.Position, next, v.Bulge));
                        if (i == n - 1) path.Add(next);
                    }
                    paths.Add(path);
                    break;
            }
            return paths;
        }

        static List<Point2D> Arc(double cx, double cy, double r, double start, double sweep)
        {
            int n = System.Math.Max(8, (int)System.Math.Ceiling(sweep / (System.Math.PI / 36)));
            var pts = new List<Point2D>(n + 1);
            for (int i = 0; i <= n; i++)
                pts.Add(new Point2D(cx + r * System.Math.Cos(start + sweep * i / n), cy + r * System.Math.Sin(start + sweep * i / n)));
            return pts;
        }

        /// <summary>The inner points of the arc from p1 to p2 with the given bulge (positive: counter-clockwise).</summary>
        static List<Point2D> Bulge(Point2D p1, Point2D p2, double bulge)
        {
            double dx = p2.X - p1.X, dy = p2.Y - p1.Y, d = System.Math.Sqrt(dx * dx + dy * dy);
            if (d == 0) return new List<Point2D>();
            double theta = 4 * System.Math.Atan(bulge), h = d / 2 / System.Math.Tan(theta / 2);
            double cx = (p1.X + p2.X) / 2 - dy / d * h, cy = (p1.Y + p2.Y) / 2 + dx / d * h;
            double r = System.Math.Sqrt((p1.X - cx) * (p1.X - cx) + (p1.Y - cy) * (p1.Y - cy));
            var pts = Arc(cx, cy, r, System.Math.Atan2(p1.Y - cy, p1.X - cx), theta);
            return pts.GetRange(1, pts.Count - 2);
        }

        /// <summary>The point the text is placed by: the start of its base line, unless it is aligned otherwise.</summary>
        static Point2D Anchor(DxfText t)
        {
            bool aligned = t.HorizontalAlignment != TextHorizontalAlignment.Left || t.VerticalAlignment != 0;
            var p = aligned && t.AlignmentPoint2.HasValue ? t.AlignmentPoint2.Value : t.Position;
            return new Point2D(p.X, p.Y);
        }

        static void DrawText(Graphics g, DxfText t, PointF at, double scale, System.Drawing.Color colour)
        {
            float height = (float)(t.Height * scale);
            if (height < 2 || height > 4000 || string.IsNullOrEmpty(t.Text)) return;
            // Text is always drawn in the generic sans-serif family, with no text style font,
            // width factor or oblique angle. The library's renderer draws each text in the font of
            // its text style.
            using (var font = new Font(FontFamily.GenericSansSerif, height / 0.72f, GraphicsUnit.Pixel))
            using (var brush = new SolidBrush(colour))
            using (var format = new StringFormat())
            {
                var h = t.HorizontalAlignment;
                // Aligned and Fit fall through to near alignment here and keep their own height.
                // In the DXF format, such text is fitted between Position and AlignmentPoint2.
                format.Alignment = h == TextHorizontalAlignment.Center || h == TextHorizontalAlignment.Middle ? StringAlignment.Center
                    : h == TextHorizontalAlignment.Right ? StringAlignment.Far : StringAlignment.Near;
                float ascent = font.Size * font.FontFamily.GetCellAscent(FontStyle.Regular) / font.FontFamily.GetEmHeight(FontStyle.Regular);
                // Vertical alignment 1 (bottom) gets no case of its own, so it is placed as if on
                // the base line. The DXF format puts it on the bottom of the descenders.
                float y = h == TextHorizontalAlignment.Middle || t.VerticalAlignment == 2 ? -ascent + height / 2
                    : t.VerticalAlignment == 3 ? -ascent + height : -ascent;
                var state = g.Save();
                g.TranslateTransform(at.X, at.Y);
                g.RotateTransform((float)-t.Rotation);
                g.DrawString(t.Text, font, brush, 0, y, format);
                g.Restore(state);
            }
        }
    }
}
