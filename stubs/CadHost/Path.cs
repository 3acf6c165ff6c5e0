// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). A path component (type 3 in
// a profile): a start point and a chain of curves. The numbers are kept as the component's
// variables, as the parts read them: Variable(1, 0)/(2, 0) the start point, Variable(v, i) the
// values of curve i (1 X, 2 Y, 3 C, 4 D, 5 E, 6 F, 8 Theta, 9 S1, 10 S2). Curve types are those of
// DordaTra.EyeCurveTypes (1 line, 2 arc, 3 Bezier, 4 ellipse, 5 B-spline; 0 a fillet). The
// stand-in computes no geometry: a fillet keeps its corner and radius, a B-spline its definition.
using System;
using System.Collections.Generic;
using System.Linq;

namespace CadHost
{
    public partial class Component
    {
        private List<Curve> m_curves;

        private List<Curve> CurveList => m_curves ?? (m_curves = new List<Curve>());

        /// <summary>The curves of a path, 1-based.</summary>
        public ItemList Curves => new ItemList(CurveList);

        public bool Closed { get; set; }

        /// <summary>1 for construction geometry, 0 for a profile's own outline.</summary>
        public int Construction { get; set; }

        public void SetStartPoint(double x, double y)
        {
            Variable(1, 0).Value = x;
            Variable(2, 0).Value = y;
        }

        public Curve AddLineTo(double x, double y) => AddCurve(1, x, y);

        /// <summary>An arc to (x, y); hFactor (S1) gives its bulge.</summary>
        public Curve AddArcTo(double x, double y, double hFactor = 0)
        {
            var curve = AddCurve(2, x, y);
            Variable(9, curve.Index).Value = hFactor;
            return curve;
        }

        /// <summary>A circle of the radius given, or an ellipse with a minor height and a point on
        /// it (relative to the centre). A circle keeps -1 as its minor height.</summary>
        public Curve AddEllipse(double centerX, double centerY, double radiusOrMinor, object xPtOnCurve = null, object yPtOnCurve = null)
        {
            var curve = AddCurve(3, centerX, centerY);
            bool circle = xPtOnCurve == null && yPtOnCurve == null;
            Variable(3, curve.Index).Value = circle ? radiusOrMinor : Convert.ToDouble(xPtOnCurve);
            Variable(4, curve.Index).Value = circle ? 0.0 : Convert.ToDouble(yPtOnCurve ?? 0.0);
            Variable(9, curve.Index).Value = circle ? -1.0 : radiusOrMinor;
            return curve;
        }

        /// <summary>A Bezier curve to (x, y) with its two tangent points.</summary>
        public Curve AddSplineTo(double x, double y, double tan1X, double tan1Y, double tan2X, double tan2Y)
        {
            var curve = AddCurve(4, x, y);
            Variable(3, curve.Index).Value = tan1X;
            Variable(4, curve.Index).Value = tan1Y;
            Variable(5, curve.Index).Value = tan2X;
            Variable(6, curve.Index).Value = tan2Y;
            return curve;
        }

        /// <summary>A B-spline ending at (x, y); its definition is set on the curve returned.</summary>
        public Curve AddBSplineTo(double x, double y) => AddCurve(5, x, y);

        /// <summary>Rounds the corner before side number side (side 1: at the start point): a
        /// fillet curve goes in as curve number side, the later curves move up one place, and it
        /// holds the corner (X, Y) and the radius (C).</summary>
        public Curve AddFilletAt(int side, double radius)
        {
            if (side < 1 || side > CurveList.Count) throw new ArgumentOutOfRangeException(nameof(side));
            var moved = m_variables.Where(p => p.Key.Item2 >= side).ToList();
            foreach (var p in moved) m_variables.Remove(p.Key);
            foreach (var p in moved) m_variables[(p.Key.Item1, p.Key.Item2 + 1)] = new Variable(this, p.Key.Item1, p.Key.Item2 + 1) { Value = p.Value.Value, Expression = p.Value.Expression };
            var fillet = new Curve(this, 0);
            CurveList.Insert(side - 1, fillet);
            Variable(1, side).Value = Variable(1, side - 1).Value;
            Variable(2, side).Value = Variable(2, side - 1).Value;
            Variable(3, side).Value = radius;
            return fillet;
        }

        private Curve AddCurve(int type, double x, double y)
        {
            var curve = new Curve(this, type);
            CurveList.Add(curve);
            Variable(1, curve.Index).Value = x;
            Variable(2, curve.Index).Value = y;
            return curve;
        }

        internal int IndexOf(Curve curve) => CurveList.IndexOf(curve) + 1;
    }

    /// <summary>One curve of a path; a B-spline also keeps its definition (points 1-based).</summary>
    public partial class Curve
    {
        private readonly Component m_path;
        private double[,] m_controlPoints = new double[0, 2], m_fitPoints = new double[0, 2];
        private double[] m_weights = new double[0], m_knots = new double[0];

        public Curve(Component path, int type) { m_path = path; Type = type; }

        public int Type { get; }
        public int Index => m_path.IndexOf(this);

        public int Degree { get; set; }
        public bool Periodic { get; set; }
        public bool Closed { get; set; }
        public int ControlPoints => m_controlPoints.GetLength(0);
        public int FitPoints => m_fitPoints.GetLength(0);
        public int Knots => m_knots.Length;
        public int Weights => m_weights.Length;

        /// <summary>The definition by control points: rows of the array are the points, X in
        /// column 1 and Y in column 2; weights and knots as given (Nothing: none).</summary>
        public void SetDefinition(int degree, bool periodic, bool closed, double[,] controlPoints, double[] weights, double[] knots)
        {
            Degree = degree; Periodic = periodic; Closed = closed;
            m_controlPoints = Points(controlPoints);
            m_weights = weights ?? new double[0];
            m_knots = knots ?? new double[0];
        }

        /// <summary>The definition by points the curve passes through (rows as in SetDefinition).</summary>
        public void SetDefinitionByFitPoints(int degree, bool periodic, bool closed, double[,] fitPoints, object startTangent = null, object endTangent = null)
        {
            Degree = degree; Periodic = periodic; Closed = closed;
            m_fitPoints = Points(fitPoints);
        }

        public void GetControlPoint(int index, ref double x, ref double y) { x = m_controlPoints[index - 1, 0]; y = m_controlPoints[index - 1, 1]; }
        public void GetFitPoint(int index, ref double x, ref double y) { x = m_fitPoints[index - 1, 0]; y = m_fitPoints[index - 1, 1]; }
        public double GetKnot(int index) => m_knots[index - 1];
        public double GetWeight(int index) => m_weights[index - 1];

        private static double[,] Points(double[,] rows)
        {
            if (rows == null) return new double[0, 2];
            int first = rows.GetLowerBound(0), n = rows.GetLength(0), xCol = rows.GetLowerBound(1) + 1;
            var points = new double[n, 2];
            for (int i = 0; i < n; i++)
            {
                points[i, 0] = rows[first + i, xCol];
                points[i, 1] = rows[first + i, xCol + 1];
            }
            return points;
        }
    }
}

namespace CadHost
{
    // The scene file's lines for what a component keeps beside its variables (see SceneFile.cs):
    //   closed | construction 1              flags of a path
    //   curve 5 degree 3 periodic false closed false fit 3 0 0 10 5 20 0 control 0 weights 0 knots 0
    //                                        a curve of a path in order (a B-spline with its lists)
    //   setting "Radius1" double 1.25        a named setting of a feature component
    public partial class Component
    {
        private static readonly System.Globalization.CultureInfo Inv = System.Globalization.CultureInfo.InvariantCulture;

        internal IEnumerable<string> DataLines()
        {
            if (Closed) yield return "closed";
            if (Construction != 0) yield return "construction " + Construction;
            foreach (var c in CurveList) yield return "curve " + c.Type + (c.Type == 5 ? " " + c.DefinitionText() : "");
            foreach (var s in m_settings)
                yield return "setting \"" + s.Key + "\" " + (s.Value is int i ? "int " + i.ToString(Inv) : "double " + Convert.ToDouble(s.Value).ToString("R", Inv));
            foreach (var line in ProfileLines()) yield return line; // a profile component's sketch (Part023.cs)
        }

        internal void ReadDataLine(List<string> t)
        {
            switch (t[0])
            {
                case "closed": Closed = true; break;
                case "construction": Construction = int.Parse(t[1], Inv); break;
                case "curve":
                    var curve = new Curve(this, int.Parse(t[1], Inv));
                    CurveList.Add(curve);
                    if (t.Count > 2) curve.ReadDefinition(t);
                    break;
                case "setting": m_settings[t[1]] = t[2] == "int" ? (object)int.Parse(t[3], Inv) : double.Parse(t[3], Inv); break;
            }
        }
    }

    public partial class Curve
    {
        private static readonly System.Globalization.CultureInfo Inv = System.Globalization.CultureInfo.InvariantCulture;

        internal string DefinitionText()
        {
            string List(IEnumerable<double> values) => string.Join(" ", values.Select(v => v.ToString("R", Inv)));
            IEnumerable<double> Flat(double[,] p) { for (int i = 0; i < p.GetLength(0); i++) { yield return p[i, 0]; yield return p[i, 1]; } }
            return "degree " + Degree + " periodic " + (Periodic ? "true" : "false") + " closed " + (Closed ? "true" : "false")
                + " fit " + FitPoints + " " + List(Flat(m_fitPoints)) + " control " + ControlPoints + " " + List(Flat(m_controlPoints))
                + " weights " + Weights + " " + List(m_weights) + " knots " + Knots + " " + List(m_knots);
        }

        internal void ReadDefinition(List<string> t)
        {
            int i = 2;
            double Next() => double.Parse(t[i++], Inv);
            double[] Values(int n) { var v = new double[n]; for (int k = 0; k < n; k++) v[k] = Next(); return v; }
            double[,] Points(int n) { var p = new double[n, 2]; for (int k = 0; k < n; k++) { p[k, 0] = Next(); p[k, 1] = Next(); } return p; }
            i++; Degree = int.Parse(t[i++], Inv);
            i++; Periodic = bool.Parse(t[i++]);
            i++; Closed = bool.Parse(t[i++]);
            i++; m_fitPoints = Points(int.Parse(t[i++], Inv));
            i++; m_controlPoints = Points(int.Parse(t[i++], Inv));
            i++; m_weights = Values(int.Parse(t[i++], Inv));
            i++; m_knots = Values(int.Parse(t[i++], Inv));
        }
    }
}
