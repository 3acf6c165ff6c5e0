// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the revision manager
// (014) asks of the typed API besides the rest: the material of a part (IZPartProperty; kept on the
// shape and in the scene file), a part's body as far as its bounding box (the boxes of its solids,
// or its own size box, in its frame, meters) and the camera of a scene (plain values; the stand-in
// draws nothing).
using System;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Shape
    {
        /// <summary>The material name of a part ("" when none is set).</summary>
        public string Material { get; set; } = "";
    }

    public partial class PartElement : IZPartProperty
    {
        public void GetMaterialName(out string pbstrMaterialName, out bool pvbInherited)
        {
            pbstrMaterialName = Shape.Material;
            pvbInherited = false;
        }

        public void SetMaterialName(string bstrMaterialName, bool vbOption) => Shape.Material = bstrMaterialName ?? "";

        public double MassDensity => throw new NotSupportedException("MassDensity: the stand-in keeps no densities");
        public double CalculatedMass => throw new NotSupportedException("CalculatedMass: the stand-in has no geometry");
        public void GetMassProperties(double dDensity, bool vbOption, double dAccuracy, out double pdVolume, out double pdMass, out object pvarDispString, out object pvarCGCString)
            => throw new NotSupportedException("GetMassProperties: the stand-in has no geometry");
        public double GetSurfaceArea(double dAccuracy, out double pdOut) => throw new NotSupportedException("GetSurfaceArea: the stand-in has no geometry");
        public double GetVolume(double dAccuracy, out double pdOut) => throw new NotSupportedException("GetVolume: the stand-in has no geometry");
    }

    /// <summary>The body of a part: its solids are its child shapes whose size box has a volume
    /// (as Part012's faces); a part without such children is its own size box.</summary>
    public class Body : IZBody
    {
        private readonly Shape m_shape;

        internal Body(Shape shape) { m_shape = shape; }

        public object GetFaceIds() => new int[0];

        /// <summary>Min X, Y, Z then max X, Y, Z, in meters, in the part's frame.</summary>
        public object GetBoundingBox()
        {
            var boxes = m_shape.m_children.Select(c => c.BoundingBox).Where(b => b.MaxX > b.MinX && b.MaxY > b.MinY && b.MaxZ > b.MinZ).ToList();
            if (boxes.Count == 0)
            {
                // The size box in the shape's own frame: from its origin along X, Y, Z.
                var own = m_shape.BoundingBox;
                boxes.Add(new BoundingBox { MaxX = own.MaxX - own.MinX, MaxY = own.MaxY - own.MinY, MaxZ = own.MaxZ - own.MinZ });
            }
            double m = m_shape.Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTLength);
            return new[]
            {
                boxes.Min(b => b.MinX) * m, boxes.Min(b => b.MinY) * m, boxes.Min(b => b.MinZ) * m,
                boxes.Max(b => b.MaxX) * m, boxes.Max(b => b.MaxY) * m, boxes.Max(b => b.MaxZ) * m,
            };
        }
    }

    public partial class Page
    {
        private CameraMgr m_cameraMgr;

        /// <summary>The scene's camera (IZSceneDoc.CameraMgr).</summary>
        public CameraMgr CameraMgr => m_cameraMgr ?? (m_cameraMgr = new CameraMgr());
    }

    public class CameraMgr
    {
        public Camera ActiveCamera { get; } = new Camera();
    }

    /// <summary>Where the view looks from and at (meters), its up direction and its field of
    /// view (radians).</summary>
    public class Camera
    {
        public object Position { get; set; } = new[] { 1.0, -1.0, 1.0 };
        public object CenterOfInterest { get; set; } = new[] { 0.0, 0.0, 0.0 };
        public object Up { get; set; } = new[] { 0.0, 0.0, 1.0 };
        public double FieldOfView { get; set; } = 0.5;
    }
}
