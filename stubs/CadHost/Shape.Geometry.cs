// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What a shape answers about
// its place and extent, taken from its components: the system id, the bounding box (from the size
// box, position and anchor; the stand-in has no geometry, so rotation is left out), the profile
// of a profile component and the names of variables.
using System.Threading;

namespace CadHost
{
    public partial class Shape
    {
        private static int s_lastSystemID;
        private int m_systemID;

        /// <summary>A number unique to the shape in this process, given on first use or kept in a scene file.</summary>
        public int SystemID
        {
            get
            {
                if (Page != null && Page.Shape == this) return 0; // the scene's root: the walks up the parents stop there (017)
                if (m_systemID == 0) m_systemID = Interlocked.Increment(ref s_lastSystemID);
                return m_systemID;
            }
        }

        /// <summary>The system id given so far (0: none yet), as a scene file keeps it; one set on
        /// load makes new ids continue after it.</summary>
        internal int KeptSystemID
        {
            get => m_systemID;
            set { m_systemID = value; if (value > s_lastSystemID) s_lastSystemID = value; }
        }

        /// <summary>The box of the size box (component 1: length, width, height along X, Y, Z) in
        /// the parent's frame: from the position (component 4) less the anchor (component 5).</summary>
        public BoundingBox BoundingBox
        {
            get
            {
                double Value(int component, int variable)
                {
                    var c = Component(component);
                    var v = c?.Variable(variable).Value;
                    return v == null ? 0.0 : System.Convert.ToDouble(v);
                }
                var box = new BoundingBox
                {
                    MinX = Value(4, 1) - Value(5, 1),
                    MinY = Value(4, 2) - Value(5, 2),
                    MinZ = Value(4, 3) - Value(5, 3),
                };
                box.MaxX = box.MinX + Value(1, 1);
                box.MaxY = box.MinY + Value(1, 2);
                box.MaxZ = box.MinZ + Value(1, 3);
                return box;
            }
        }
    }

    public class BoundingBox
    {
        public double MinX { get; set; }
        public double MinY { get; set; }
        public double MinZ { get; set; }
        public double MaxX { get; set; }
        public double MaxY { get; set; }
        public double MaxZ { get; set; }
    }

    public partial class Component
    {
        private Shape m_profile;

        /// <summary>The sketch of a profile component (extrude, spin, sweep cross-section): a
        /// profile shape whose path components (3) hold the outlines.</summary>
        public Shape Profile => m_profile ?? (m_profile = new Shape(Shape.Page, 9, "Profile"));
    }

    public partial class Variable
    {
        /// <summary>The variable's name where the host gives one; empty otherwise.</summary>
        public string Name { get; set; } = "";
    }
}
