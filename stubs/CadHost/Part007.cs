// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the helix (007) calls
// on its loft or sweep: the shape's linked copies, a new section of the loft, the match points of a
// section's paths, the page's drawing switch, the sweep's helical path and moving a profile's
// outlines. The stand-in builds no loft or sweep geometry: the helix is kept as its settings.
using System.Collections.Generic;
using System.Linq;

namespace CadHost
{
    public partial class Shape
    {
        /// <summary>The shape and the shapes linked to it (its link group), 1-based.</summary>
        public ItemList Links => new ItemList(new[] { this }.Concat(LinkGroup?.Members.Where(s => s != this) ?? Enumerable.Empty<Shape>()));

        /// <summary>Of a sweep: makes its path (sweep path component 24) a helix of these coils,
        /// initial pitch and pitch ratio (final / initial), base radius and side angle (degrees from
        /// the axis), turning direction, cross-section type, fitted or not, and section size; the
        /// stand-in keeps them as the path's settings.</summary>
        public void UpdateHelix(double coils, double pitch, double pitchRatio, double radius, double angle, bool rotation,
            short section, bool facet, double width, double height)
        {
            var path = Component(DordaTra.EyeShapeComponentTypes.eyePathSweepInfoComponent, true);
            path.SetSetting("HelixCoils", coils);
            path.SetSetting("HelixPitch", pitch);
            path.SetSetting("HelixPitchRatio", pitchRatio);
            path.SetSetting("HelixRadius", radius);
            path.SetSetting("HelixAngle", angle);
            path.SetSetting("HelixRotation", rotation ? 1 : 0);
            path.SetSetting("HelixSection", (int)section);
            path.SetSetting("HelixFacet", facet ? 1 : 0);
            path.SetSetting("HelixWidth", width);
            path.SetSetting("HelixHeight", height);
        }

        /// <summary>Of a profile: moves the outlines of its paths (3) by dx, dy in its plane.</summary>
        public void MoveProfileShape(double dx, double dy, double dz)
        {
            foreach (Component path in Components(DordaTra.EyeShapeComponentTypes.eyeComponentPath))
            {
                void Move(int x, int i)
                {
                    var vx = path.Variable(x, i);
                    var vy = path.Variable(x + 1, i);
                    vx.Value = System.Convert.ToDouble(vx.Value ?? 0.0) + dx;
                    vy.Value = System.Convert.ToDouble(vy.Value ?? 0.0) + dy;
                }
                Move(1, 0);
                foreach (Curve c in path.Curves)
                {
                    Move(1, c.Index);                               // end point, centre or corner
                    if (c.Type == 4) { Move(3, c.Index); Move(5, c.Index); }   // Bezier tangent points
                    if (c.Type == 0) Move(5, c.Index);               // fillet centre
                    if (c.Type == 5) c.Move(dx, dy);
                }
            }
        }
    }

    public partial class Component
    {
        /// <summary>Of a loft component (30): a new section (a profile shape with its position)
        /// in the shape's profile group (29), made section number index (1-based); after the last
        /// section when index is beyond it.</summary>
        public Shape InsertSection(int index)
        {
            var group = Shape.Component(DordaTra.EyeShapeComponentTypes.eyeProfileGroupComponent, true);
            var before = group.Shapes().Cast<Shape>().ElementAtOrDefault(index - 1);
            var section = group.Shapes().Add(DordaTra.EyeShapeTypes.eyeProfileShape);
            section.Components(DordaTra.EyeShapeComponentTypes.eyeComponentPosition).Add();
            if (before != null)
            {
                Shape.m_children.Remove(section);
                Shape.m_children.Insert(Shape.m_children.IndexOf(before), section);
            }
            return section;
        }

        /// <summary>Of a path of a loft section: the path takes part in match point number (the
        /// same number on every section is matched), at its vertex given.</summary>
        public void SetMatchPoint(int number, int vertex) => Set("MatchPoint" + number, vertex);

        internal void SetSetting(string name, object value) => Set(name, value);
    }

    public partial class Curve
    {
        /// <summary>Moves a B-spline's control and fit points.</summary>
        internal void Move(double dx, double dy)
        {
            foreach (var points in new[] { m_controlPoints, m_fitPoints })
                for (int i = 0; i < points.GetLength(0); i++) { points[i, 0] += dx; points[i, 1] += dy; }
        }
    }

    public partial class Page
    {
        /// <summary>Whether the page redraws as the scene changes; the stand-in draws nothing.</summary>
        public bool Draw { get; set; } = true;
    }
}
