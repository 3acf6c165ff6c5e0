// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the cold-formed steel
// members (011) leave to the host: a variable whose expression names a size-box value of a shape
// under its own ("Shape1\Sizebox\Height": ShapeN is the Nth child shape) reads that value, and the
// size box of an extruded shape that has none is the extent of its profile (length X, width Y) by
// its extrusion length (height Z, solid component 14, variable 55). Other expressions are left to
// the value set.
using System;
using System.Linq;
using System.Text.RegularExpressions;

namespace CadHost
{
    public partial class Variable
    {
        private static readonly Regex s_sizeBoxPath = new Regex(@"^\s*((?:Shape\d+\\)+)SizeBox\\(Length|Width|Height)\s*$", RegexOptions.IgnoreCase);

        /// <summary>The value the expression names, when it is a size-box path; null otherwise.</summary>
        private object ValueOfExpression()
        {
            var m = s_sizeBoxPath.Match(m_expression);
            if (!m.Success) return null;
            var shape = Component.Shape;
            foreach (var step in m.Groups[1].Value.Split(new[] { '\\' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int n = int.Parse(step.Substring(5));
                if (n < 1 || n > shape.m_children.Count) return null;
                shape = shape.m_children[n - 1];
            }
            return shape.SizeBoxValue(Array.IndexOf(new[] { "length", "width", "height" }, m.Groups[2].Value.ToLowerInvariant()) + 1);
        }
    }

    public partial class Shape
    {
        /// <summary>Size-box variable i (1 length X, 2 width Y, 3 height Z): the size box's own, or
        /// for an extruded shape without one, its profile's extent and its extrusion length.</summary>
        public double SizeBoxValue(int i)
        {
            var sizeBox = Component(1);
            if (sizeBox != null) return Convert.ToDouble(sizeBox.Variable(i).Value ?? 0.0);
            if (i == 3) return Convert.ToDouble(Component(14)?.Variable(55).Value ?? 0.0);
            var points = (Component(15)?.Profile.Components(3).Cast<Component>() ?? Enumerable.Empty<Component>())
                .SelectMany(path => path.m_variables.Values.Where(v => v.Index == i && v.Value != null))
                .Select(v => Convert.ToDouble(v.Value)).ToList();
            return points.Count == 0 ? 0.0 : points.Max() - points.Min();
        }
    }
}
