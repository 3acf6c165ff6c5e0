// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). Faces, for the rib tool
// (012): the solids of a shape are its child shapes whose size box has a volume, each a box of six
// faces in the shape's frame (page units). A ray from a point in that frame (centimetres, as the
// host's point calls) finds the faces it meets, nearest first. A feature extruded up to a face of
// its parent keeps the distance from its origin to the face's plane as its extrusion length
// (solid component 14: variable 55 forward, 56 backward; its condition as a setting). A new part
// comes with its filter options component (264), whose Filled flag fills its closed paths.
using System;
using System.Collections.Generic;
using System.Linq;

namespace CadHost
{
    public partial class Shape
    {
        /// <summary>The faces of the solids under this shape that a ray from (x, y, z) along
        /// (dirX, dirY, dirZ) meets, nearest first (only the nearest with firstHitOnly), with the
        /// distances in centimetres.</summary>
        public ItemList GetFacesAlongRay(double x, double y, double z, double dirX, double dirY, double dirZ, bool firstHitOnly = false)
        {
            double n = Math.Sqrt(dirX * dirX + dirY * dirY + dirZ * dirZ);
            var origin = new[] { x / CmPerUnit, y / CmPerUnit, z / CmPerUnit };
            var dir = new[] { dirX / n, dirY / n, dirZ / n };
            var hits = new List<RayHit>();
            foreach (var face in Faces())
            {
                double t = face.Intersect(origin, dir);
                if (t > 0) hits.Add(new RayHit(face, t * CmPerUnit));
            }
            hits.Sort((a, b) => a.Distance.CompareTo(b.Distance));
            return new ItemList(firstHitOnly ? hits.Take(1) : hits);
        }

        /// <summary>The faces of the solids under this shape, in its frame.</summary>
        internal List<Face> Faces()
        {
            var faces = new List<Face>();
            int solid = 0;
            foreach (var child in m_children)
            {
                double l = child.Var(1, 1), w = child.Var(1, 2), h = child.Var(1, 3);
                if (l <= 0 || w <= 0 || h <= 0) continue;
                // The box from the child's own origin, taken into this frame: R (p - anchor) + position.
                var r = child.OrientationMatrix;
                double[] Up(double px, double py, double pz)
                {
                    var p = Apply(r, new[] { px - child.Var(5, 1), py - child.Var(5, 2), pz - child.Var(5, 3) });
                    return new[] { p[0] + child.Var(4, 1), p[1] + child.Var(4, 2), p[2] + child.Var(4, 3) };
                }
                // Faces 1-3 at x = 0, y = 0, z = 0; faces 4-6 opposite them.
                var corners = new[]
                {
                    new[] { Up(0, 0, 0), Up(0, w, 0), Up(0, w, h), Up(0, 0, h) },
                    new[] { Up(0, 0, 0), Up(0, 0, h), Up(l, 0, h), Up(l, 0, 0) },
                    new[] { Up(0, 0, 0), Up(l, 0, 0), Up(l, w, 0), Up(0, w, 0) },
                    new[] { Up(l, 0, 0), Up(l, w, 0), Up(l, w, h), Up(l, 0, h) },
                    new[] { Up(0, w, 0), Up(0, w, h), Up(l, w, h), Up(l, w, 0) },
                    new[] { Up(0, 0, h), Up(l, 0, h), Up(l, w, h), Up(0, w, h) },
                };
                for (int k = 0; k < 6; k++) faces.Add(new Face(child, solid * 6 + k + 1, corners[k]));
                solid++;
            }
            return faces;
        }

        /// <summary>Ends the extrusion of this feature in one direction (1 forward, 2 backward) at a
        /// face of its parent: the extrusion length becomes the distance from the feature's origin
        /// to the face's plane.</summary>
        public void SetExtrudeCondition(object direction, object condition, object face)
        {
            var f = (Face)face;
            var a = Apply(OrientationMatrix, new[] { Var(5, 1), Var(5, 2), Var(5, 3) });
            var origin = new[] { Var(4, 1) - a[0], Var(4, 2) - a[1], Var(4, 3) - a[2] };
            var solid = Component(DordaTra.EyeShapeComponentTypes.eyeComponentSolid, true);
            int d = Keys.Int(direction);
            solid.Variable(d == 1 ? 55 : 56).Value = Math.Abs(f.PlaneDistance(origin));
            solid.ExtrudeCondition(d, Keys.Int(condition));
        }
    }

    /// <summary>A face met by a ray, and how far along the ray (centimetres).</summary>
    public class RayHit
    {
        internal RayHit(Face face, double distance) { Face = face; Distance = distance; }
        public Face Face { get; }
        public double Distance { get; }
    }

    /// <summary>A planar four-sided face of a solid, in the frame of the shape the solid is under.
    /// Index numbers the faces of that shape: six per solid, in the order of the solids.</summary>
    public class Face
    {
        private const double Tol = 1e-7;
        private readonly double[][] m_corners;
        private readonly double[] m_normal;

        internal Face(Shape solid, int index, double[][] corners)
        {
            Solid = solid; Index = index; m_corners = corners;
            var n = Cross(Sub(corners[1], corners[0]), Sub(corners[3], corners[0]));
            double len = Math.Sqrt(Dot(n, n));
            m_normal = new[] { n[0] / len, n[1] / len, n[2] / len };
        }

        internal Shape Solid { get; }
        public int Index { get; }

        /// <summary>The signed distance of a point from the face's plane.</summary>
        internal double PlaneDistance(double[] p) => Dot(m_normal, Sub(p, m_corners[0]));

        /// <summary>Where a ray meets the face (the distance along the unit direction); 0: not at all.</summary>
        internal double Intersect(double[] origin, double[] dir)
        {
            double along = Dot(m_normal, dir);
            if (Math.Abs(along) < Tol) return 0;
            double t = -PlaneDistance(origin) / along;
            if (t <= Tol) return 0;
            return Inside(new[] { origin[0] + t * dir[0], origin[1] + t * dir[1], origin[2] + t * dir[2] }) ? t : 0;
        }

        /// <summary>Whether a point of the face's plane lies on the face (edges included).</summary>
        private bool Inside(double[] p)
        {
            var d = Sub(p, m_corners[0]);
            var e1 = Sub(m_corners[1], m_corners[0]);
            var e2 = Sub(m_corners[3], m_corners[0]);
            double u = Dot(d, e1) / Dot(e1, e1), v = Dot(d, e2) / Dot(e2, e2);
            return u >= -Tol && u <= 1 + Tol && v >= -Tol && v <= 1 + Tol;
        }

        /// <summary>Faces are adjacent when they meet along an edge: two sides of one solid that
        /// are not opposite, or faces of two solids where an edge of one touches the other.</summary>
        public bool IsFaceAdjacent(object other)
        {
            var f = (Face)other;
            if (f.Solid == Solid) return f.Index != Index && Math.Abs(Dot(f.m_normal, m_normal)) < 1 - Tol;
            return Math.Abs(Dot(f.m_normal, m_normal)) < 1 - Tol && (EdgeTouches(f) || f.EdgeTouches(this));
        }

        private bool EdgeTouches(Face f)
        {
            for (int i = 0; i < 4; i++)
            {
                double[] p = m_corners[i], q = m_corners[(i + 1) % 4];
                double dp = f.PlaneDistance(p), dq = f.PlaneDistance(q);
                if (dp * dq > Tol * Tol || Math.Abs(dp - dq) < Tol) continue;
                double s = dp / (dp - dq);
                if (f.Inside(new[] { p[0] + s * (q[0] - p[0]), p[1] + s * (q[1] - p[1]), p[2] + s * (q[2] - p[2]) })) return true;
            }
            return false;
        }

        private static double[] Sub(double[] a, double[] b) => new[] { a[0] - b[0], a[1] - b[1], a[2] - b[2] };
        private static double Dot(double[] a, double[] b) => a[0] * b[0] + a[1] * b[1] + a[2] * b[2];
        private static double[] Cross(double[] a, double[] b)
            => new[] { a[1] * b[2] - a[2] * b[1], a[2] * b[0] - a[0] * b[2], a[0] * b[1] - a[1] * b[0] };
    }

    public partial class Component
    {
        /// <summary>Of the filter options component: the shape's closed paths are drawn filled.</summary>
        public bool Filled { get => Number("Filled") != 0; set => Set("Filled", value ? 1 : 0); }

        internal void ExtrudeCondition(int direction, int condition) => Set("ExtrudeCondition" + direction, condition);
    }
}
