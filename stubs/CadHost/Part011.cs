// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the cold-formed steel
// members (011) leave to the host: the size box of an extruded shape that has none is the extent of
// its profile (length X, width Y) by its extrusion length (height Z, solid component 14, variable
// 55). Expressions naming it ("Shape1\Sizebox\Height") are evaluated in Part020.cs.
using System;
using System.Linq;

namespace CadHost
{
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
