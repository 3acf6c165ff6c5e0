// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the revision manager
// (014) asks of the typed API besides the rest: the material of a part (IZPartProperty; kept on the
// shape and in the scene file), a part's body as far as its bounding box (the boxes of its solids,
// or its own size box, in its frame, meters) and the camera of a scene (plain values; the stand-in
// draws nothing). For 040 a part's mass: its density (kg/m³, kept in the scene file) times the
// volume of its body's boxes; its surface area and volume those of the boxes; an assembly's the sums
// over its parts.
using System;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Shape
    {
        /// <summary>The material name of a part ("" when none is set).</summary>
        public string Material { get; set; } = "";

        /// <summary>The density of a part, kg/m³ (0 when none is set).</summary>
        public double Density { get; set; }
    }

    public partial class PartElement : IZPartProperty
    {
        public void GetMaterialName(out string pbstrMaterialName, out bool pvbInherited)
        {
            pbstrMaterialName = Shape.Material;
            pvbInherited = false;
        }

        public void SetMaterialName(string bstrMaterialName, bool vbOption) => Shape.Material = bstrMaterialName ?? "";

        public double MassDensity => Shape.Density;
        /// <summary>The mass the user set: none is, so 0 (the host then computes it).</summary>
        public double CalculatedMass => 0;
        /// <summary>The body's volume (m³) and that times dDensity (kg); no strings.</summary>
        public void GetMassProperties(double dDensity, bool vbOption, double dAccuracy, out double pdVolume, out double pdMass, out object pvarDispString, out object pvarCGCString)
        {
            pdVolume = new Body(Shape).Volume;
            pdMass = pdVolume * dDensity;
            pvarDispString = null;
            pvarCGCString = null;
        }
        /// <summary>The body's surface area (m²), returned and in pdOut.</summary>
        public double GetSurfaceArea(double dAccuracy, out double pdOut) => pdOut = new Body(Shape).Area;
        /// <summary>The body's volume (m³), returned and in pdOut.</summary>
        public double GetVolume(double dAccuracy, out double pdOut) => pdOut = new Body(Shape).Volume;
    }

    /// <summary>An assembly's mass properties: the sums over the parts below it (each part's mass
    /// with its own density; dDensity is not used).</summary>
    public partial class AssemblyElement : IZAssemblyProperty
    {
        private System.Collections.Generic.IEnumerable<PartElement> Parts(Shape s)
            => s.m_children.SelectMany(c => c.Element is PartElement p ? new[] { p } : c.Element is AssemblyElement ? Parts(c) : Enumerable.Empty<PartElement>());

        public void GetMassProperties(double dDensity, bool vbOption, double dAccuracy, out double pdVolume, out double pdMass, out object pvarDispString, out object pvarCGCString)
        {
            pdVolume = pdMass = 0;
            foreach (var p in Parts(Shape))
            {
                p.GetMassProperties(p.MassDensity, vbOption, dAccuracy, out double dVolume, out double dMass, out _, out _);
                pdVolume += dVolume;
                pdMass += dMass;
            }
            pvarDispString = null;
            pvarCGCString = null;
        }
        public double GetSurfaceArea(double dAccuracy, out double pdOut) => pdOut = Parts(Shape).Sum(p => p.GetSurfaceArea(dAccuracy, out _));
        public double GetVolume(double dAccuracy, out double pdOut) => pdOut = Parts(Shape).Sum(p => p.GetVolume(dAccuracy, out _));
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
            var boxes = Boxes();
            double m = m_shape.Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTLength);
            return new[]
            {
                boxes.Min(b => b.MinX) * m, boxes.Min(b => b.MinY) * m, boxes.Min(b => b.MinZ) * m,
                boxes.Max(b => b.MaxX) * m, boxes.Max(b => b.MaxY) * m, boxes.Max(b => b.MaxZ) * m,
            };
        }

        /// <summary>The sum of the volumes of the solid boxes, m³ (boxes that overlap count twice).</summary>
        public double Volume => Boxes().Sum(b => (b.MaxX - b.MinX) * (b.MaxY - b.MinY) * (b.MaxZ - b.MinZ)) * Math.Pow(m_shape.Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTLength), 3);

        /// <summary>The sum of the surfaces of the solid boxes, 2(ab + bc + ca) each, m².</summary>
        public double Area => Boxes().Sum(b => 2 * ((b.MaxX - b.MinX) * (b.MaxY - b.MinY) + (b.MaxY - b.MinY) * (b.MaxZ - b.MinZ) + (b.MaxZ - b.MinZ) * (b.MaxX - b.MinX))) * Math.Pow(m_shape.Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTLength), 2);

        /// <summary>The solids' boxes, in the part's frame and scene units.</summary>
        private System.Collections.Generic.List<BoundingBox> Boxes()
        {
            var boxes = m_shape.m_children.Select(c => c.BoundingBox).Where(b => b.MaxX > b.MinX && b.MaxY > b.MinY && b.MaxZ > b.MinZ).ToList();
            if (boxes.Count == 0)
            {
                // The size box in the shape's own frame: from its origin along X, Y, Z.
                var own = m_shape.BoundingBox;
                boxes.Add(new BoundingBox { MaxX = own.MaxX - own.MinX, MaxY = own.MaxY - own.MinY, MaxZ = own.MaxZ - own.MinZ });
            }
            return boxes;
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
