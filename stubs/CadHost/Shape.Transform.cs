// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). Where a shape sits in its
// parent: its position component (4: X, Y, Z of the anchor in the parent, rotation axis X, Y, Z
// and angle) and its anchor (5: X, Y, Z in the shape's own frame), in page units. The shape's
// moves and point transforms take centimetres and radians, as the parts hand them over; the
// local-to-parent matrix is in meters, rows as the parts read it (translation in elements 12..14).
using System;

namespace CadHost
{
    public partial class Shape
    {
        private double CmPerUnit => Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTLength) * 100;
        private double RadiansPerUnit => Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTAngle);

        private double Var(int component, int variable)
        {
            var v = Component(component)?.Variable(variable).Value;
            return v == null ? 0.0 : Convert.ToDouble(v);
        }

        /// <summary>The anchor's place in the parent, in centimetres.</summary>
        private double[] PositionCm => new[] { Var(4, 1) * CmPerUnit, Var(4, 2) * CmPerUnit, Var(4, 3) * CmPerUnit };
        private double[] AnchorCm => new[] { Var(5, 1) * CmPerUnit, Var(5, 2) * CmPerUnit, Var(5, 3) * CmPerUnit };
        private double[,] OrientationMatrix => Rotation(new[] { Var(4, 4), Var(4, 5), Var(4, 6) }, Var(4, 7) * RadiansPerUnit);

        private void Place(double[] position, double[,] orientation)
        {
            var c = Component(4, true);
            for (int i = 0; i < 3; i++) c.Variable(i + 1).Value = position[i] / CmPerUnit;
            AxisAngle(orientation, out var axis, out var angle);
            for (int i = 0; i < 3; i++) c.Variable(i + 4).Value = axis[i];
            c.Variable(7).Value = angle / RadiansPerUnit;
        }

        /// <summary>Turns the shape about its own axis (1 X, 2 Y, 3 Z) through its anchor.</summary>
        public void Rotate(object axis, double radians)
        {
            var a = new double[3];
            a[Keys.Int(axis) - 1] = 1;
            Place(PositionCm, Multiply(OrientationMatrix, Rotation(a, radians)));
        }

        /// <summary>Moves the shape along its own axes, or the parent's with useParent.</summary>
        public void Shift(double x, double y, double z, bool useParent = false)
        {
            var d = useParent ? new[] { x, y, z } : Apply(OrientationMatrix, new[] { x, y, z });
            var p = PositionCm;
            Place(new[] { p[0] + d[0], p[1] + d[1], p[2] + d[2] }, OrientationMatrix);
        }

        /// <summary>A point and a rotation given in this shape's frame, into its parent's frame.</summary>
        public void GetPointTransformUp(ref double x, ref double y, ref double z, ref double rotX, ref double rotY, ref double rotZ, ref double angle)
        {
            var r = OrientationMatrix;
            var a = AnchorCm;
            var p = Apply(r, new[] { x - a[0], y - a[1], z - a[2] });
            var t = PositionCm;
            x = p[0] + t[0]; y = p[1] + t[1]; z = p[2] + t[2];
            AxisAngle(Multiply(r, Rotation(new[] { rotX, rotY, rotZ }, angle)), out var axis, out angle);
            rotX = axis[0]; rotY = axis[1]; rotZ = axis[2];
        }

        /// <summary>A point and a rotation given in this shape's frame, into the frame of child (a
        /// shape below this one).</summary>
        public void GetPointTransformDown(object child, ref double x, ref double y, ref double z, ref double rotX, ref double rotY, ref double rotZ, ref double angle)
        {
            var c = (Shape)child;
            if (c.Parent != this && c.Parent != null) GetPointTransformDown(c.Parent, ref x, ref y, ref z, ref rotX, ref rotY, ref rotZ, ref angle);
            var back = Transpose(c.OrientationMatrix);
            var t = c.PositionCm;
            var a = c.AnchorCm;
            var p = Apply(back, new[] { x - t[0], y - t[1], z - t[2] });
            x = p[0] + a[0]; y = p[1] + a[1]; z = p[2] + a[2];
            AxisAngle(Multiply(back, Rotation(new[] { rotX, rotY, rotZ }, angle)), out var axis, out angle);
            rotX = axis[0]; rotY = axis[1]; rotZ = axis[2];
        }

        /// <summary>The 4x4 matrix from this shape's frame to its parent's, meters, for row
        /// vectors: elements 0..11 the rotation rows, 12..14 the translation, 15 one.</summary>
        public void GetLocalToParentXform(double[] matrix)
        {
            var r = OrientationMatrix;
            var a = Apply(r, AnchorCm);
            var t = PositionCm;
            for (int i = 0; i < 3; i++)
            {
                for (int j = 0; j < 3; j++) matrix[i * 4 + j] = r[j, i];
                matrix[i * 4 + 3] = 0;
                matrix[12 + i] = (t[i] - a[i]) / 100;
            }
            matrix[15] = 1;
        }

        private static double[,] Rotation(double[] axis, double angle)
        {
            double n = Math.Sqrt(axis[0] * axis[0] + axis[1] * axis[1] + axis[2] * axis[2]);
            var r = new double[3, 3] { { 1, 0, 0 }, { 0, 1, 0 }, { 0, 0, 1 } };
            if (n == 0 || angle == 0) return r;
            double x = axis[0] / n, y = axis[1] / n, z = axis[2] / n, c = Math.Cos(angle), s = Math.Sin(angle), k = 1 - c;
            return new double[3, 3]
            {
                { c + x * x * k, x * y * k - z * s, x * z * k + y * s },
                { x * y * k + z * s, c + y * y * k, y * z * k - x * s },
                { x * z * k - y * s, y * z * k + x * s, c + z * z * k },
            };
        }

        private static void AxisAngle(double[,] r, out double[] axis, out double angle)
        {
            angle = Math.Acos(Math.Max(-1, Math.Min(1, (r[0, 0] + r[1, 1] + r[2, 2] - 1) / 2)));
            axis = new[] { r[2, 1] - r[1, 2], r[0, 2] - r[2, 0], r[1, 0] - r[0, 1] };
            double n = Math.Sqrt(axis[0] * axis[0] + axis[1] * axis[1] + axis[2] * axis[2]);
            if (n < 1e-9)
            {
                if (angle < 1e-9) { axis = new double[] { 0, 0, 1 }; angle = 0; return; }
                // A half turn, R = 2aa' - I: the axis from the column of the largest diagonal.
                int k = r[0, 0] >= r[1, 1] && r[0, 0] >= r[2, 2] ? 0 : r[1, 1] >= r[2, 2] ? 1 : 2;
                double ak = Math.Sqrt((r[k, k] + 1) / 2);
                axis = new double[3];
                for (int i = 0; i < 3; i++) axis[i] = i == k ? ak : r[i, k] / (2 * ak);
                return;
            }
            for (int i = 0; i < 3; i++) axis[i] /= n;
        }

        private static double[] Apply(double[,] r, double[] v)
            => new[] { r[0, 0] * v[0] + r[0, 1] * v[1] + r[0, 2] * v[2], r[1, 0] * v[0] + r[1, 1] * v[1] + r[1, 2] * v[2], r[2, 0] * v[0] + r[2, 1] * v[1] + r[2, 2] * v[2] };

        private static double[,] Multiply(double[,] a, double[,] b)
        {
            var m = new double[3, 3];
            for (int i = 0; i < 3; i++)
                for (int j = 0; j < 3; j++)
                    m[i, j] = a[i, 0] * b[0, j] + a[i, 1] * b[1, j] + a[i, 2] * b[2, j];
            return m;
        }

        private static double[,] Transpose(double[,] a)
        {
            var m = new double[3, 3];
            for (int i = 0; i < 3; i++)
                for (int j = 0; j < 3; j++)
                    m[i, j] = a[j, i];
            return m;
        }
    }
}
