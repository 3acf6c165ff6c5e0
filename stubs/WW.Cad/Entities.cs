// Stand-in for the DXF library's entities (not available here): the plain ones, lines, arcs, circles,
// 2D polylines (with bulges) and single-line text, each on a layer and with a colour.
using System.Collections.Generic;
using WW.Math;
using WW.Cad.Model.Tables;

namespace WW.Cad.Model.Entities
{
    /// <summary>Values as the drawing file stores them (group 72 of a text).</summary>
    public enum TextHorizontalAlignment { Left = 0, Center = 1, Right = 2, Aligned = 3, Middle = 4, Fit = 5 }

    public abstract class DxfEntity
    {
        /// <summary>Nothing: layer "0".</summary>
        public DxfLayer Layer { get; set; }
        public WW.Cad.Drawing.Color Color { get; set; } = WW.Cad.Drawing.Color.ByLayer;
    }

    public class DxfLine : DxfEntity
    {
        public Point3D Start { get; set; }
        public Point3D End { get; set; }
    }

    public class DxfCircle : DxfEntity
    {
        public Point3D Center { get; set; }
        public double Radius { get; set; }
    }

    /// <summary>An arc counter-clockwise from StartAngle to EndAngle (degrees, as in the file).</summary>
    public class DxfArc : DxfCircle
    {
        public double StartAngle { get; set; }
        public double EndAngle { get; set; }
    }

    public class DxfVertex2D
    {
        public DxfVertex2D(double x, double y) { Position = new Point2D(x, y); }
        public Point2D Position { get; set; }
        /// <summary>Tangent of a quarter of the included angle of the arc to the next vertex; 0: straight.</summary>
        public double Bulge { get; set; }
    }

    public class DxfPolyline2D : DxfEntity
    {
        public List<DxfVertex2D> Vertices { get; } = new List<DxfVertex2D>();
        public bool Closed { get; set; }
    }

    /// <summary>One line of text. Position is the start of its base line; unless the text is left and
    /// base-line aligned, it is placed by AlignmentPoint2.</summary>
    public class DxfText : DxfEntity
    {
        public DxfText() { }
        public DxfText(string text, Point3D position, double height) { Text = text; Position = position; Height = height; }
        public string Text { get; set; } = "";
        public Point3D Position { get; set; }
        public double Height { get; set; } = 1;
        /// <summary>Degrees, counter-clockwise.</summary>
        public double Rotation { get; set; }
        public Point3D? AlignmentPoint2 { get; set; }
        public TextHorizontalAlignment HorizontalAlignment { get; set; }
        /// <summary>Group 73: 0 base line, 1 bottom, 2 middle, 3 top.</summary>
        public short VerticalAlignment { get; set; }
    }
}
