// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the fastener drop
// (005) asks the drop hook: the parent a fastener goes into with that parent's frame, the kind of
// element hit and the normal at the hit point. The stand-in picks no edges or faces: no typed
// element is hit (0) and the normal is that of the drop plane (+Z).
namespace CadHost
{
    public partial class DragDropHook
    {
        /// <summary>The assembly the fastener goes into (the hit shape's parent, or the scene root),
        /// and in matrix (16 values, row vectors, meters) its frame in the scene.</summary>
        public Shape GetFastenerParent(double[] matrix)
        {
            var parent = Shape?.Parent ?? Page.Shape;
            var world = new double[16] { 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1 };
            var local = new double[16];
            for (var s = parent; s != null && s.Parent != null; s = s.Parent)
            {
                s.GetLocalToParentXform(local);
                world = Multiply(world, local);
            }
            if (matrix != null) System.Array.Copy(world, matrix, System.Math.Min(16, matrix.Length));
            return parent;
        }

        /// <summary>The kind of element under the drop (DordaTra.EyeHitElementTypes); none here.</summary>
        public int HitElementType => 0;

        public double HitNormalX(int index = 1) => 0;
        public double HitNormalY(int index = 1) => 0;
        public double HitNormalZ(int index = 1) => 1;

        private static double[] Multiply(double[] a, double[] b)
        {
            var r = new double[16];
            for (int i = 0; i < 4; i++)
                for (int j = 0; j < 4; j++)
                    for (int k = 0; k < 4; k++) r[i * 4 + j] += a[i * 4 + k] * b[k * 4 + j];
            return r;
        }
    }
}

namespace CadHost
{
    public partial class Shape
    {
        /// <summary>The shape's own Z axis (the normal of its profile plane, the axis of a spin) in
        /// its parent's frame.</summary>
        public void GetNormal(ref double x, ref double y, ref double z)
        {
            var n = Apply(OrientationMatrix, new double[] { 0, 0, 1 });
            x = n[0]; y = n[1]; z = n[2];
        }
    }

    public partial class ComponentList
    {
        /// <summary>Every shape of the host has its position component (4), transformation component (268) and
        /// size box (1), and every feature (sweep 4, extrude 5, spin 6, loft 7) its solid component (14): the first
        /// one read from a shape that has none yet is made then (005: Shapes.SetPosition, the head reshaping, a bolt
        /// assembly's size box, the cotter pin's sweep).</summary>
        private Component HostItem(int index)
        {
            if (index != 1 || m_type == null || Count != 0) return null;
            bool position = m_type == (int)DordaTra.EyeShapeComponentTypes.eyeComponentPosition
                || m_type == (int)DordaTra.EyeShapeComponentTypes.IC_TRANSFORMATION_COMPONENT;
            bool solid = m_type == (int)DordaTra.EyeShapeComponentTypes.eyeComponentSolid && m_shape.Type >= 4 && m_shape.Type <= 7;
            bool sizebox = m_type == (int)DordaTra.EyeShapeComponentTypes.eyeScmSizebox;
            return position || solid || sizebox ? Add() : null;
        }
    }
}
