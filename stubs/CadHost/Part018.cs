// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the extrude tool (018)
// calls: a history's InsertShape (a copy of a shape with its paths and profiles, put into the
// history), whether a part is an engineering part, and a shape's instancing switch.
using System.Linq;

namespace CadHost
{
    public partial class Component
    {
        /// <summary>Of a history or group component: a copy of shape and everything under it,
        /// held by this component. The copy is returned; shape stays where it was.</summary>
        public Shape InsertShape(object shape)
        {
            var source = (Shape)shape;
            var copy = source.CopyTo(Shape);
            copy.Holder = Type;
            CopyGeometry(source, copy);
            return copy;
        }

        /// <summary>What Shape.CopyTo leaves out: the curves, flags and settings of each component,
        /// a profile component's profile, through the shapes under it.</summary>
        private static void CopyGeometry(Shape from, Shape to)
        {
            for (int i = 0; i < from.m_components.Count; i++)
            {
                Component a = from.m_components[i], b = to.m_components[i];
                b.Closed = a.Closed;
                b.Construction = a.Construction;
                foreach (var s in a.m_settings) b.m_settings[s.Key] = s.Value;
                foreach (var c in a.CurveList) b.CurveList.Add(c.CopyTo(b));
                if (a.m_profile != null)
                {
                    var holder = new Shape(to.Page, 0, "");
                    b.m_profile = a.m_profile.CopyTo(holder);
                    holder.m_children.Clear();
                    b.m_profile.Parent = null;
                    CopyGeometry(a.m_profile, b.m_profile);
                }
            }
            foreach (var pair in from.m_children.Zip(to.m_children, (x, y) => (x, y))) CopyGeometry(pair.x, pair.y);
        }
    }

    public partial class Curve
    {
        internal Curve CopyTo(Component path) => new Curve(path, Type)
        {
            Degree = Degree, Periodic = Periodic, Closed = Closed,
            m_controlPoints = m_controlPoints, m_fitPoints = m_fitPoints, m_weights = m_weights, m_knots = m_knots,
        };
    }

    public partial class Shape
    {
        /// <summary>A part shape (not an assembly, a profile or a feature).</summary>
        public bool IsEngPart => Type == (int)DordaTra.EyeShapeTypes.eyeShapeTypePart;

        /// <summary>Whether the shape may be inserted elsewhere as an instance of itself.</summary>
        public bool CanInstance { get; set; } = true;
    }
}
