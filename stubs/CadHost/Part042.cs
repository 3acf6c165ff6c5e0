// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the pipe add-in (042)
// calls: a shape's authored state; the drop hook's hit element (the part under the drop, as a tree
// shape, with the pick point); wires (shape type 24, a wire element) and their curves; and the
// attach points (connectors) of parts.
// - A wire keeps its chain of 3D curves in its path component (3), in page units and in the wire's
//   own frame: Variable(1..3, 0) the start point; for curve i (1-based) Variable(1..3, i) its end
//   point, Variable(4, i) its kind (1 line, 2 fillet; eZCurve3DType) and Variable(5, i) a fillet's
//   radius. A curve starts where the one before ends. The typed API answers in meters.
// - A part's attach points are in its attachment-point component (9), in page units in the part's
//   own frame: for attach point i (1-based, its id) Variable(1..3, i) the point, Variable(4..6, i)
//   its outward direction and Variable(7, i) its name. A coordinate whose expression is
//   "SizeBox\Length|Width|Height" reads the part's own size box. A constraint between two attach
//   points is kept in Variable(8, i) (the other element's id) and Variable(9, i) (its attach point).
//   The stand-in solves no constraints.
// - A ray test finds the parts with an attach point within the ray's radius of the half-line from
//   the ray's point along its direction, nearest first (the stand-in has no solids).
// - A part's size box height through the typed API is in meters.
// - Every shape has its anchor component, a new compound shape its history component, a new sweep
//   or extrude its size box, profile and sweep components (made when first read).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Shape
    {
        /// <summary>Whether the shape is in its authored (catalogue) state.</summary>
        public bool AuthoredState { get; set; }

        internal const int WireType = 24;
        internal const int WireComponent = 3;
        internal const int AttachComponent = (int)DordaTra.EyeShapeComponentTypes.eyeComponentAttachmentPoints;

        private static readonly Regex s_ownSizeBox = new Regex(@"^\s*SizeBox\\(Length|Width|Height)\s*$", RegexOptions.IgnoreCase);

        /// <summary>Variable (v, i) of component c as a number, in page units (0 when unset); an
        /// expression naming the shape's own size box reads it.</summary>
        internal double Number(int c, int v, int i)
        {
            var variable = Component(c)?.Variable(v, i);
            if (variable == null) return 0.0;
            var m = s_ownSizeBox.Match(variable.Expression);
            if (m.Success) return SizeBoxValue(Array.IndexOf(new[] { "length", "width", "height" }, m.Groups[1].Value.ToLowerInvariant()) + 1);
            return variable.Value == null ? 0.0 : Convert.ToDouble(variable.Value);
        }

        internal double MetersPerUnit => Page.UnitsScale(DordaTra.EyeUnitTypes.eyeUTLength);

        /// <summary>The highest index i with a variable (1, i) in component c.</summary>
        internal int LastIndex(int c)
        {
            var comp = Component(c);
            return comp == null ? 0 : comp.m_variables.Values.Where(v => v.Index == 1).Select(v => v.Index2).DefaultIfEmpty(0).Max();
        }
    }

    public partial class DragDropHook
    {
        /// <summary>The part under the drop (Nothing when the drop hits no shape).</summary>
        public HitElement HitElement => Shape == null ? null : new HitElement(Shape, m_point);
    }

    /// <summary>A shape hit by a drop: its part and the pick point.</summary>
    public class HitElement
    {
        private readonly Shape m_hit;
        private readonly double[] m_point;

        public HitElement(Shape hit, double[] point)
        {
            m_hit = hit;
            m_point = point;
        }

        /// <summary>The part holding the hit shape (the shape below the scene root or an
        /// assembly); a shape is its own tree shape here.</summary>
        public Shape Part(bool tree = true)
        {
            var s = m_hit;
            while (s.Parent != null && s.Parent.Parent != null && ElementTypes.Of(s.Parent) != eZElementType.Z_ELEMENT_ASSEMBLY) s = s.Parent;
            return s;
        }

        public double PickPointX => m_point[0];
        public double PickPointY => m_point[1];
        public double PickPointZ => m_point[2];
    }

    public partial class PartElement : IZWire, IZConnectorMgr, IZSizeBox
    {
        double IZSizeBox.Height
        {
            get => Shape.SizeBoxValue(3) * Shape.MetersPerUnit;
            set => Shape.Component((int)DordaTra.EyeShapeComponentTypes.triSizeBox, true).Variable((int)DordaTra.EyeSizeboxComponentVariables.triHeight).Value = value / Shape.MetersPerUnit;
        }

        private double[] Point(int c, int i, int first = 1)
        {
            var m = Shape.MetersPerUnit;
            return new[] { Shape.Number(c, first, i) * m, Shape.Number(c, first + 1, i) * m, Shape.Number(c, first + 2, i) * m };
        }

        // The wire.
        public object GetCurveIds() => Enumerable.Range(1, Shape.LastIndex(Shape.WireComponent)).ToArray();

        public object GetLinearApproximation(int lCrvId)
            => new[] { Point(Shape.WireComponent, lCrvId - 1), Point(Shape.WireComponent, lCrvId) }.SelectMany(p => p).ToArray();

        public eZCurve3DType GetCurveType(int lCrvId)
        {
            var kind = (int)Shape.Number(Shape.WireComponent, 4, lCrvId);
            return kind == 0 ? eZCurve3DType.Z_CURVE3D_LINE : (eZCurve3DType)kind;
        }

        public void GetLineData(int lCrvId, out object pvarStartPoint, out object pvarEndPoint)
        {
            pvarStartPoint = Point(Shape.WireComponent, lCrvId - 1);
            pvarEndPoint = Point(Shape.WireComponent, lCrvId);
        }

        /// <summary>A fillet: its start point (X, Y) and radius; the stand-in keeps no orientation,
        /// elevation or angles.</summary>
        public void GetEllipticalArcData(int lCrvId, out double pdStartX, out double pdStartY, out double pdRadius, out double pdOrientation, out double pdElevation, out double pdStartAngle, out double pdEndAngle)
        {
            var start = Point(Shape.WireComponent, lCrvId - 1);
            pdStartX = start[0];
            pdStartY = start[1];
            pdRadius = Shape.Number(Shape.WireComponent, 5, lCrvId) * Shape.MetersPerUnit;
            pdOrientation = pdElevation = pdStartAngle = pdEndAngle = 0;
        }

        // The attach points.
        public int GetConnectorsCount() => Shape.LastIndex(Shape.AttachComponent);

        public int GetConnectorIdByIndex(int lIndex) => lIndex + 1;

        public string GetConnectorNameByIndex(int lIndex) => Convert.ToString(Shape.Component(Shape.AttachComponent)?.Variable(7, lIndex + 1).Value) ?? "";

        public ZMathPoint GetConnectorPosition(int lConnectorId)
        {
            var p = Point(Shape.AttachComponent, lConnectorId);
            return new ZMathPointClass { X = p[0], Y = p[1], Z = p[2] };
        }

        /// <summary>The attach point's frame in the part's: its Z axis along the direction, its
        /// origin at the point.</summary>
        public ZMathMatrix GetConnectorTransform(int lConnectorId)
        {
            var p = Point(Shape.AttachComponent, lConnectorId);
            double x = Shape.Number(Shape.AttachComponent, 4, lConnectorId), y = Shape.Number(Shape.AttachComponent, 5, lConnectorId), z = Shape.Number(Shape.AttachComponent, 6, lConnectorId);
            var length = Math.Sqrt(x * x + y * y + z * z);
            if (length == 0) { z = 1; length = 1; }
            x /= length; y /= length; z /= length;
            // The axis Z x d and the angle between Z and d; a reversed Z turns about X.
            double ax = -y, ay = x, sin = Math.Sqrt(ax * ax + ay * ay);
            var rotation = sin < 1e-12 ? (z > 0 ? Xform.Identity() : Xform.Rotation(1, 0, 0, Math.PI)) : Xform.Rotation(ax / sin, ay / sin, 0, Math.Atan2(sin, z));
            return Xform.ToZ(Xform.Mul(rotation, Xform.Translation(p[0], p[1], p[2])));
        }

        public void CreateConnectorConstraint(eZConnCoincidentType eType, int lConnectorId, IZElement piOtherElement, int lOtherConnectorId)
        {
            var c = Shape.Component(Shape.AttachComponent, true);
            c.Variable(8, lConnectorId).Value = piOtherElement.Id;
            c.Variable(9, lConnectorId).Value = lOtherConnectorId;
        }
    }

    public partial class ComponentList
    {
        /// <summary>Every shape has its anchor (5), a new compound shape (13) its history (23), and
        /// a new sweep or extrude (4, 5) its size box (1), profile (15) and sweep (24) components:
        /// the first one read from a shape that has none yet is made then (the preview disc of the
        /// cut).</summary>
        private Component FeatureItem(int index)
        {
            if (index != 1 || m_type == null || Count != 0) return null;
            bool history = m_shape.Type == (int)DordaTra.EyeShapeTypes.triCompoundShape && m_type == (int)DordaTra.EyeShapeComponentTypes.triHistory;
            bool feature = (m_shape.Type == 4 || m_shape.Type == 5) && (m_type == 1 || m_type == 15 || m_type == 24);
            bool anchor = m_type == (int)DordaTra.EyeShapeComponentTypes.triAnchor;
            return history || feature || anchor ? Add() : null;
        }
    }

    /// <summary>The ray test of a scene (IZSceneDocUtility.RayTest).</summary>
    public static class RayTests
    {
        public static IZArray Run(Page page, ZRayTestContext context)
        {
            var p = new[] { context.RayPoint.X, context.RayPoint.Y, context.RayPoint.Z };
            var d = new[] { context.RayDirection.X, context.RayDirection.Y, context.RayDirection.Z };
            var length = Math.Sqrt(d[0] * d[0] + d[1] * d[1] + d[2] * d[2]);
            if (length > 0) for (int k = 0; k < 3; k++) d[k] /= length;
            var hits = new List<Tuple<double, Shape>>();
            foreach (var shape in page.AllShapes())
            {
                if (!(shape.Element is PartElement part)) continue;
                var g = Xform.Of(((IZSceneElement)part).GetTransformToGlobal());
                double nearest = double.MaxValue;
                for (int i = 1; i <= part.GetConnectorsCount(); i++)
                {
                    var a = ((IZConnectorMgr)part).GetConnectorPosition(i);
                    var q = new[] { a.X * g[0] + a.Y * g[4] + a.Z * g[8] + g[12], a.X * g[1] + a.Y * g[5] + a.Z * g[9] + g[13], a.X * g[2] + a.Y * g[6] + a.Z * g[10] + g[14] };
                    var v = new[] { q[0] - p[0], q[1] - p[1], q[2] - p[2] };
                    var t = v[0] * d[0] + v[1] * d[1] + v[2] * d[2];
                    var off = Math.Sqrt(Math.Max(0, v[0] * v[0] + v[1] * v[1] + v[2] * v[2] - t * t));
                    if (t >= -1e-9 && off <= context.RayRadius) nearest = Math.Min(nearest, t);
                }
                if (nearest < double.MaxValue) hits.Add(Tuple.Create(nearest, shape));
            }
            var max = context.MaxHitNumber > 0 ? context.MaxHitNumber : int.MaxValue;
            return new ElementArray(hits.OrderBy(h => h.Item1).Take(max).Select(h => (object)new ElementRayHit(h.Item2.Element)));
        }
    }

    /// <summary>A part a ray hit (no feature).</summary>
    public class ElementRayHit : IZRayTestResult, IZRayTestEntityResult
    {
        public ElementRayHit(IZElement element) { HitElement = element; }

        public IZElement HitElement { get; }
        public IZElement HitFeature => null;
    }
}
