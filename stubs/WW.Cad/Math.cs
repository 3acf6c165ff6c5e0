// Stand-in for the DXF library's geometry types (not available here): the plain points the callers build.
namespace WW.Math
{
    /// <summary>A point in model space.</summary>
    public struct Point3D
    {
        public double X, Y, Z;
        public Point3D(double x, double y, double z) { X = x; Y = y; Z = z; }
    }

    /// <summary>A point in the plane.</summary>
    public struct Point2D
    {
        public double X, Y;
        public Point2D(double x, double y) { X = x; Y = y; }
    }
}
