// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The newer typed API
// (interop.ValvaVik) over the same scene as the late-bound one: each shape is reached as a typed
// element through a thin view (Shape.Element: an Element, a PartElement or an AssemblyElement by
// the shape's type), which reads and writes the shape itself. The element tree is the shape tree
// (the scene root is the top element, an assembly); transforms (meters, radians) come from the
// position (4) and anchor (5) components (page units); BOM fields, custom properties, links and extension objects are kept on
// the shape (and in the scene file).
using System;
using System.Collections.Generic;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Shape
    {
        private Element m_element;
        internal LinkGroup LinkGroup;
        internal readonly Dictionary<string, object> m_extensions = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

        /// <summary>The shape as a typed element; the same view object while the kind stays.</summary>
        public Element Element
        {
            get
            {
                var kind = ElementTypes.KindOf(ElementTypes.Of(this));
                if (m_element == null || m_element.GetType() != kind)
                    m_element = (Element)Activator.CreateInstance(kind, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance, null, new object[] { this }, null);
                return m_element;
            }
        }

        /// <summary>The tree id of the shape: the id of its typed element.</summary>
        public int TSID => SystemID;

        // BOM fields (the part number is BOMPartNo), visibility, the file an imported element links
        // to, and the custom properties.
        public string BOMDescription { get; set; } = "";
        public bool IncludedInBOM { get; set; } = true;
        public bool UseUserSetBOMQuantity { get; set; }
        public double UserSetBOMQuantity { get; set; } = 1;
        public bool ExpandedInBOM { get; set; } = true;
        public bool CountParentNotIncludedInBOM { get; set; }
        public bool IsHidden { get; set; }
        public string ExternalLink { get; set; } = "";
        public CustomProperties CustomProperties { get; } = new CustomProperties();

        /// <summary>A copy of the shape and everything under it, made a child of parent.</summary>
        internal Shape CopyTo(Shape parent)
        {
            var c = new Shape(parent.Page, Type, Name);
            parent.Adopt(c, Holder);
            c.BOMPartNo = BOMPartNo; c.Suppressed = Suppressed; c.IsExplodeLine = IsExplodeLine;
            c.BOMDescription = BOMDescription; c.IncludedInBOM = IncludedInBOM; c.UseUserSetBOMQuantity = UseUserSetBOMQuantity;
            c.UserSetBOMQuantity = UserSetBOMQuantity; c.ExpandedInBOM = ExpandedInBOM;
            c.CountParentNotIncludedInBOM = CountParentNotIncludedInBOM; c.IsHidden = IsHidden; c.ExternalLink = ExternalLink;
            c.Material = Material; // Part014.cs
            foreach (var set in AttributeMgr.m_sets)
            {
                var copy = c.AttributeMgr.AddAttributeSet(set.Name);
                foreach (var a in set.m_items) copy.Add(a.AttributeName, a.AttributeValue);
            }
            foreach (var p in CustomProperties.m_items) c.CustomProperties.AddCustomProp(p.Name, p.Value, true);
            foreach (var comp in m_components)
            {
                var nc = new Component(c, comp.Type);
                c.m_components.Add(nc);
                foreach (var v in comp.m_variables.Values)
                {
                    var nv = nc.Variable(v.Index, v.Index2);
                    nv.Value = v.Value;
                    nv.Expression = v.Expression;
                }
            }
            foreach (var child in m_children.ToList()) child.CopyTo(c);
            return c;
        }
    }

    /// <summary>Shapes linked to each other (made by CreateLinks); Number names the group in a
    /// scene file.</summary>
    internal sealed class LinkGroup
    {
        private static int s_last;
        public readonly List<Shape> Members = new List<Shape>();
        public int Number { get; } = ++s_last;
    }

    /// <summary>The typed element kind of a shape type (DordaTra.EyeShapeTypes numbers).</summary>
    internal static class ElementTypes
    {
        private static readonly Dictionary<int, eZElementType> s_types = new Dictionary<int, eZElementType>
        {
            [1] = eZElementType.Z_ELEMENT_ASSEMBLY, [2] = eZElementType.Z_ELEMENT_FACET_PART,
            [3] = eZElementType.Z_ELEMENT_PART, [4] = eZElementType.Z_ELEMENT_FEATURE_SWEEP,
            [5] = eZElementType.Z_ELEMENT_FEATURE_EXTRUDE, [6] = eZElementType.Z_ELEMENT_FEATURE_SPIN,
            [7] = eZElementType.Z_ELEMENT_FEATURE_LOFT, [8] = eZElementType.Z_ELEMENT_FEATURE_BREP,
            [9] = eZElementType.Z_ELEMENT_PROFILE, [10] = eZElementType.Z_ELEMENT_FEATURE_CHAMFER,
            [11] = eZElementType.Z_ELEMENT_FEATURE_EXTRUDE, [12] = eZElementType.Z_ELEMENT_PATTERN,
            [13] = eZElementType.Z_ELEMENT_PART /* a compound shape is a part (Part042.cs) */, [14] = eZElementType.Z_ELEMENT_SHEETMETAL_PART,
            [15] = eZElementType.Z_ELEMENT_SHEETMETAL_FORM, [16] = eZElementType.Z_ELEMENT_SHEETMETAL_CONIC,
            [17] = eZElementType.Z_ELEMENT_SHEETMETAL_BEND, [18] = eZElementType.Z_ELEMENT_ASSEMBLY,
            [Shape.WireType] = eZElementType.Z_ELEMENT_WIRE, // Part042.cs
        };

        /// <summary>The scene root is the top assembly; a shape type with no element kind is unknown.</summary>
        public static eZElementType Of(Shape s)
            => s.Parent == null ? eZElementType.Z_ELEMENT_ASSEMBLY : s_types.TryGetValue(s.Type, out var t) ? t : eZElementType.Z_ELEMENT_UNKNOWN;

        public static Type KindOf(eZElementType t)
        {
            switch (t)
            {
                case eZElementType.Z_ELEMENT_ASSEMBLY: return typeof(AssemblyElement);
                case eZElementType.Z_ELEMENT_PART: case eZElementType.Z_ELEMENT_SHEETMETAL_PART:
                case eZElementType.Z_ELEMENT_FACET_PART: case eZElementType.Z_ELEMENT_WIRE:
                case eZElementType.Z_ELEMENT_WIRE_PART: case eZElementType.Z_ELEMENT_PROFILE_PART:
                    return typeof(PartElement);
                default: return typeof(Element);
            }
        }

        public static Shape ShapeOf(IZElement element)
            => (element as Element)?.Shape ?? throw new ArgumentException("not an element of this host");
    }

    /// <summary>A shape as a typed element (features and other elements); parts and assemblies
    /// are the subclasses.</summary>
    public partial class Element : IZElement, IZSceneElement, IZExtensibility
    {
        private int m_cursor = -1;

        internal Element(Shape shape) { Shape = shape; }

        public Shape Shape { get; }
        public eZElementType Type => ElementTypes.Of(Shape);
        public int Id => Shape.SystemID;
        public string Name { get => Shape.Name; set => Shape.Name = value; }
        public IZBaseApp Application => Shape.Application;
        public IZDoc OwningDoc => Shape.Page;
        public ZAttributeMgr AttributeMgr => Shape.AttributeMgr;
        public override string ToString() => Name;

        // The tree: the parent of a top-level element is the top element; the top element has none.
        public IZElement GetParent() => Shape.Parent?.Element;
        public object GetChildren() => Shape.m_children.Select(s => (IZElement)s.Element).ToArray();
        public int GetChildrenCount() => Shape.m_children.Count;
        public IZArray GetChildrenZArray() => new ElementArray(Shape.m_children.Select(s => s.Element));

        /// <summary>GetFirstChild starts a walk over the children; GetNextChild goes on (Nothing at the end).</summary>
        public IZElement GetFirstChild() { m_cursor = -1; return GetNextChild(); }

        public IZElement GetNextChild()
        {
            if (m_cursor < Shape.m_children.Count) m_cursor++;
            return m_cursor < Shape.m_children.Count ? Shape.m_children[m_cursor].Element : null;
        }

        public bool GetStateStatus(eZElementState eStateType)
        {
            switch (eStateType)
            {
                case eZElementState.Z_SUPPRESSED: return Shape.Suppressed;
                case eZElementState.Z_HIDDEN: return Shape.IsHidden;
                case eZElementState.Z_LINKED: return Shape.ExternalLink != "";
                case eZElementState.Z_INVALID: return false;
                default: return true; // valid; the stand-in keeps no faces, so NOFACE holds
            }
        }

        /// <summary>The stand-in has no geometry to mark for regeneration.</summary>
        public void SetDirtyFlag(eZDirtyFlag eFlag) { }

        public void Remove() => Shape.Delete();
        public void RemoveEx(bool vbOption = false) => Shape.Delete();

        // Custom properties: one manager per element, reached five ways; without vbCreate an
        // element with none answers Nothing.
        public IZCustomPropMgr CustomPropertiesMgr(bool vbCreate) => vbCreate || Shape.CustomProperties.Count > 0 ? Shape.CustomProperties : null;
        public IZCustomPropMgr CustomProperties(bool vbCreate) => CustomPropertiesMgr(vbCreate);
        public IZCustomPropMgr CustomPropMgr => Shape.CustomProperties;
        public IZCustomPropMgr CustomData => Shape.CustomProperties;

        [System.Runtime.CompilerServices.IndexerName("Item")]
        public IZCustomPropMgr this[bool vbCreate] => CustomPropertiesMgr(vbCreate);

        // BOM fields and the external link (IZPart and IZAssembly).
        public string BOMPartNumber { get => Shape.BOMPartNo; set => Shape.BOMPartNo = value ?? ""; }
        public string BOMDescription { get => Shape.BOMDescription; set => Shape.BOMDescription = value ?? ""; }
        public bool IncludedInBOM { get => Shape.IncludedInBOM; set => Shape.IncludedInBOM = value; }
        public bool UseUserSetBOMQuantity => Shape.UseUserSetBOMQuantity;
        public int UserSetBOMQuantity => (int)Math.Round(Shape.UserSetBOMQuantity);
        public double UserSetBOMQuantityDbl => Shape.UserSetBOMQuantity;
        public bool IsHidden { get => Shape.IsHidden; set => Shape.IsHidden = value; }

        public string GetExternallyLinkedInfo(out bool pvbLinked)
        {
            pvbLinked = Shape.ExternalLink != "";
            return Shape.ExternalLink;
        }

        // Transforms (row vectors, as ZMathMatrix): position = rotation, then the position point;
        // anchor = the anchor point; to parent = back by the anchor, then the position.
        public ZMathMatrix GetTransformToParent() => Xform.ToZ(Xform.ToParent(Shape));
        public ZMathMatrix GetPositionTransform() => Xform.ToZ(Xform.Position(Shape));
        public ZMathMatrix GetAnchorTransform() => Xform.ToZ(Xform.Anchor(Shape));

        public ZMathMatrix GetTransformToGlobal()
        {
            var m = Xform.Identity();
            for (var s = Shape; s != null; s = s.Parent) m = Xform.Mul(m, Xform.ToParent(s));
            return Xform.ToZ(m);
        }

        public void SetPositionTransform(IZMathMatrix piMatrix) => Xform.SetPosition(Shape, piMatrix);
        public void SetTransformToParent(IZMathMatrix piMatrix) => Xform.SetPosition(Shape, Xform.ToZ(Xform.Mul(Xform.Anchor(Shape), Xform.Of(piMatrix))));

        /// <summary>Copies beside the element: copy k is placed where the element is, moved k
        /// times by piTransform (in the parent's frame).</summary>
        public object CreateCopies(int lCount, IZMathMatrix piTransform) => Copies(lCount, piTransform, false);

        /// <summary>As CreateCopies, and the copies are linked with the element.</summary>
        public object CreateLinks(int lCount, IZMathMatrix piTransform) => Copies(lCount, piTransform, true);

        private object Copies(int count, IZMathMatrix transform, bool link)
        {
            var result = new List<IZElement>();
            var m = Xform.ToParent(Shape);
            var parent = Shape.Parent ?? throw new InvalidOperationException("The top element cannot be copied.");
            for (int k = 1; k <= count; k++)
            {
                m = Xform.Mul(m, Xform.Of(transform));
                var copy = Shape.CopyTo(parent);
                copy.Element.SetTransformToParent(Xform.ToZ(m));
                if (link)
                {
                    if (Shape.LinkGroup == null) { Shape.LinkGroup = new LinkGroup(); Shape.LinkGroup.Members.Add(Shape); }
                    copy.LinkGroup = Shape.LinkGroup;
                    Shape.LinkGroup.Members.Add(copy);
                }
                result.Add(copy.Element);
            }
            return result.ToArray();
        }

        /// <summary>The element and the elements linked with it (the element first).</summary>
        public object GetInternallyLinkedElements()
            => new[] { Shape }.Concat(Shape.LinkGroup?.Members.Where(s => s != Shape) ?? Enumerable.Empty<Shape>())
                .Select(s => (IZElement)s.Element).ToArray();

        public int GetInternallyLinkedElementsCount() => Shape.LinkGroup?.Members.Count ?? 1;
        public void HasInternalLinks(out bool pvbisLinked) => pvbisLinked = Shape.LinkGroup != null;

        public void Unlink()
        {
            var group = Shape.LinkGroup;
            if (group == null) return;
            group.Members.Remove(Shape);
            Shape.LinkGroup = null;
            if (group.Members.Count == 1) group.Members[0].LinkGroup = null;
        }

        public void ExportSelfBOM(out int plCount, out object pvarArrLabel, out object pvarArrValue, out object pvarArrType, out object pvarArrUnit)
            => throw new NotSupportedException("ExportSelfBOM: not in the stand-in");

        public IZParameterMgr ParameterMgr => new ParameterMgr(Shape);

        /// <summary>The extension object of a ProgId that the element carries (created by ProgId
        /// when asked to); Nothing when it has none.</summary>
        public object GetExtensionObject(string bstrProgId, bool vbCreate)
        {
            if (!Shape.m_extensions.TryGetValue(bstrProgId, out var obj) && vbCreate)
                Shape.m_extensions[bstrProgId] = obj = Hosted.CreateObject(bstrProgId);
            return obj;
        }

        public void RemoveExtensionObject(string bstrProgId, bool vbOption) => Shape.m_extensions.Remove(bstrProgId);
    }

    public partial class PartElement : Element, IZPart
    {
        internal PartElement(Shape shape) : base(shape) { }

        /// <summary>The stand-in has no geometry kernel: its box bodies count as ACIS ones (040's weight counts a kernel's parts).</summary>
        public eZKernelType KernelType => eZKernelType.Z_KERNEL_ACIS;
        public void Update() => Shape.Update();
        public ZSurfaceFinish SurfaceFinish => Shape.Component((int)DordaTra.EyeShapeComponentTypes.eyeComponentSurfaceFinish, true).SurfaceFinish;   // Part040b.cs
        public void GetActiveBodies(bool vbForceLoad, out object pvarZBodies) => throw new NotSupportedException("GetActiveBodies: the stand-in keeps no bodies");
        public IZBody GetBody(bool vbForceLoad) => new Body(Shape); // Part014.cs
    }

    public partial class AssemblyElement : Element, IZAssembly
    {
        internal AssemblyElement(Shape shape) : base(shape) { }

        /// <summary>Moves piChild (with what is under it) into this assembly.</summary>
        public void AddChild(IZElement piChild)
            => Shape.Adopt(ElementTypes.ShapeOf(piChild), Shape.Parent == null ? (int?)null : (int)DordaTra.EyeShapeComponentTypes.eyeComponentGroup);

        /// <summary>Whether the assembly is expanded in the BOM; pvbCountParentNotIncluded its
        /// setting to count the parts of an assembly left out of the BOM.</summary>
        public bool GetExpansionStateInBOM(out bool pvbCountParentNotIncluded)
        {
            pvbCountParentNotIncluded = Shape.CountParentNotIncludedInBOM;
            return Shape.ExpandedInBOM;
        }

        public void GetBOMSetting(out string pbstrPartNumber, out string pbstrDescription, out bool pvbUseUserSetQuantity, out double pdQuantity)
        {
            pbstrPartNumber = Shape.BOMPartNo;
            pbstrDescription = Shape.BOMDescription;
            pvbUseUserSetQuantity = Shape.UseUserSetBOMQuantity;
            pdQuantity = Shape.UserSetBOMQuantity;
        }
    }

    /// <summary>The host's list (ZArray): Count and Get (0-based) answer through out parameters.</summary>
    public class ElementArray : ZArray
    {
        private readonly List<object> m_items;

        public ElementArray(IEnumerable<object> items) { m_items = items.ToList(); }

        public void Count(out int plCount) => plCount = m_items.Count;
        public void Get(int lIndex, out object pvarItem) => pvarItem = m_items[lIndex];
    }

    /// <summary>4 x 4 matrices as double[16], row by row, acting on row vectors (as ZMathMatrix).</summary>
    internal static class Xform
    {
        public static double[] Identity() => new double[] { 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1 };

        public static double[] Translation(double x, double y, double z)
        {
            var m = Identity();
            m[12] = x; m[13] = y; m[14] = z;
            return m;
        }

        /// <summary>A turn by angle (radians) about the axis through the origin.</summary>
        public static double[] Rotation(double x, double y, double z, double angle)
        {
            double len = Math.Sqrt(x * x + y * y + z * z);
            if (len < 1e-12 || angle == 0) return Identity();
            x /= len; y /= len; z /= len;
            double c = Math.Cos(angle), s = Math.Sin(angle), t = 1 - c;
            // The column-vector rotation, transposed for row vectors.
            return new[]
            {
                t * x * x + c,     t * x * y + s * z, t * x * z - s * y, 0,
                t * x * y - s * z, t * y * y + c,     t * y * z + s * x, 0,
                t * x * z + s * y, t * y * z - s * x, t * z * z + c,     0,
                0, 0, 0, 1,
            };
        }

        /// <summary>a, then b.</summary>
        public static double[] Mul(double[] a, double[] b)
        {
            var r = new double[16];
            for (int i = 0; i < 4; i++)
                for (int j = 0; j < 4; j++)
                    for (int k = 0; k < 4; k++)
                        r[i * 4 + j] += a[i * 4 + k] * b[k * 4 + j];
            return r;
        }

        public static double[] Of(IZMathMatrix m) => (double[])m.Data;

        public static ZMathMatrix ToZ(double[] d)
        {
            var m = new ZMathMatrixClass();
            m.MultiplyBy(new Raw(d));
            return m;
        }

        private static double V(Shape s, int component, int variable)
        {
            var v = s.Component(component)?.Variable(variable).Value;
            return v == null ? 0.0 : Convert.ToDouble(v);
        }

        // The variables are in page units (as Shape.Transform.cs reads them); matrices in meters and radians.
        private static double M(Shape s) => s.Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTLength);
        private static double Rad(Shape s) => s.Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTAngle);

        public static double[] Position(Shape s)
            => Mul(Rotation(V(s, 4, 4), V(s, 4, 5), V(s, 4, 6), V(s, 4, 7) * Rad(s)), Translation(V(s, 4, 1) * M(s), V(s, 4, 2) * M(s), V(s, 4, 3) * M(s)));

        public static double[] Anchor(Shape s) => Translation(V(s, 5, 1) * M(s), V(s, 5, 2) * M(s), V(s, 5, 3) * M(s));

        public static double[] ToParent(Shape s) => Mul(Translation(-V(s, 5, 1) * M(s), -V(s, 5, 2) * M(s), -V(s, 5, 3) * M(s)), Position(s));

        /// <summary>Writes a position matrix into the position component (4): X, Y, Z, the
        /// rotation axis and angle (left out while the shape has no rotation).</summary>
        public static void SetPosition(Shape s, IZMathMatrix m)
        {
            var d = Of(m);
            var c = s.Component((int)DordaTra.EyeShapeComponentTypes.eyeComponentPosition, true);
            c.Variable(1).Value = d[12] / M(s);
            c.Variable(2).Value = d[13] / M(s);
            c.Variable(3).Value = d[14] / M(s);
            m.GetRotationAngleAxis(out var angle, out var axis);
            if (angle > 1e-12 || c.Variable(7).Value != null)
            {
                c.Variable(4).Value = axis.X;
                c.Variable(5).Value = axis.Y;
                c.Variable(6).Value = axis.Z;
                c.Variable(7).Value = angle / Rad(s);
            }
        }

        /// <summary>Plain numbers handed to ZMathMatrix.MultiplyBy (which reads only Data).</summary>
        private sealed class Raw : IZMathMatrix
        {
            private readonly double[] m_data;
            public Raw(double[] data) { m_data = data; }
            public object Data => m_data;
            public void GetTranslation(out double pdX, out double pdY, out double pdZ) => throw new NotSupportedException();
            public void SetTranslation(double dX, double dY, double dZ) => throw new NotSupportedException();
            public void MultiplyBy(IZMathMatrix piMatrix) => throw new NotSupportedException();
            public void Invert() => throw new NotSupportedException();
            public void GetRotationAngleAxis(out double pdAngle, out IZMathVector ppiAxis) => throw new NotSupportedException();
        }
    }
}
