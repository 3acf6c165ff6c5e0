// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). How the host evaluates a
// variable's expression, as the parts write them (020 gears, 011/003/027 members):
// numbers, + - * /, parentheses and host references, a path of child shapes (ShapeN is the Nth
// child of the shape before it, starting at the variable's own shape) then
//   SizeBox\Length|Width|Height   that child's size box (Shape.SizeBoxValue, Part011.cs);
//   Variable\Number[i]            number i of that shape's variable component (34), itself evaluated;
//   PathN\LengthA[i]              the first length of curve i of that shape's Nth path (3): a circle's
//                                 radius, an ellipse's major half-axis (Component.CurveLengthA), in page
//                                 units as a size box, scaled as a size box is (below).
// A feature's sketch (the profile of its profile component) counts as its child after its child shapes.
// The own shape's size box named without a path (a parameter bound to it, whose value 042 pushes
// into the size box; 016's anchor ratios) is left to the value set, as before.
// A size box holds page units, as every shape variable; an expression gives the host's own units
// (meters): a size box it names is scaled by the page's length scale, a Variable\Number it names is
// taken as that variable holds it. An expression naming anything else (or itself), or naming
// nothing (a constant, such as the "1" with which 008 unlinks a variable before setting its value),
// is left to the value set.
using System;
using System.Collections.Generic;
using System.Globalization;

namespace CadHost
{
    public partial class Variable
    {
        [ThreadStatic] private static HashSet<Variable> s_evaluating;

        /// <summary>The value of the expression; null when there is none or the stand-in cannot
        /// resolve what it names.</summary>
        private object ValueOfExpression()
        {
            if (string.IsNullOrWhiteSpace(m_expression)) return null;
            var evaluating = s_evaluating ?? (s_evaluating = new HashSet<Variable>());
            if (!evaluating.Add(this)) return null; // a circular reference
            try { return new ExpressionReader(m_expression, Component.Shape).Read(); }
            catch (Exception e) when (e is FormatException || e is InvalidCastException) { return null; }
            finally { evaluating.Remove(this); }
        }
    }

    public partial class Component
    {
        /// <summary>The first length of curve i of a path: a circle's radius (C, its minor height -1)
        /// or an ellipse's half-axis to its point on the curve (C, D).</summary>
        internal double CurveLengthA(int i)
        {
            double V(int v, int j) => Convert.ToDouble(Variable(v, j).Value ?? 0.0, CultureInfo.InvariantCulture);
            var curve = (Curve)Curves[i];
            if (curve.Type == 3 && V(9, i) == -1.0) return V(3, i);
            if (curve.Type == 3) return Math.Sqrt(V(3, i) * V(3, i) + V(4, i) * V(4, i));
            throw new FormatException("The stand-in holds no LengthA of this curve.");
        }
    }

    /// <summary>Reads one expression: sum of products of factors.</summary>
    internal sealed class ExpressionReader
    {
        private readonly string m_text;
        private readonly Shape m_shape;
        private int m_pos;
        private bool m_named;

        public ExpressionReader(string text, Shape shape) { m_text = text; m_shape = shape; }

        public double Read()
        {
            double value = Sum();
            if (Peek() != '\0') throw new FormatException("Unexpected text in the expression.");
            if (!m_named) throw new FormatException("The expression names nothing of the host.");
            return value;
        }

        private char Peek()
        {
            while (m_pos < m_text.Length && char.IsWhiteSpace(m_text[m_pos])) m_pos++;
            return m_pos < m_text.Length ? m_text[m_pos] : '\0';
        }

        private double Sum()
        {
            double value = Product();
            for (char c = Peek(); c == '+' || c == '-'; c = Peek())
            {
                m_pos++;
                value = c == '+' ? value + Product() : value - Product();
            }
            return value;
        }

        private double Product()
        {
            double value = Factor();
            for (char c = Peek(); c == '*' || c == '/'; c = Peek())
            {
                m_pos++;
                value = c == '*' ? value * Factor() : value / Factor();
            }
            return value;
        }

        private double Factor()
        {
            char c = Peek();
            if (c == '-' || c == '+') { m_pos++; return c == '-' ? -Factor() : Factor(); }
            if (c == '(')
            {
                m_pos++;
                double value = Sum();
                if (Peek() != ')') throw new FormatException("A parenthesis is not closed.");
                m_pos++;
                return value;
            }
            if (char.IsDigit(c) || c == '.')
            {
                int start = m_pos;
                while (m_pos < m_text.Length && (char.IsDigit(m_text[m_pos]) || m_text[m_pos] == '.')) m_pos++;
                return double.Parse(m_text.Substring(start, m_pos - start), CultureInfo.InvariantCulture);
            }
            if (char.IsLetter(c)) return Reference();
            throw new FormatException("Unexpected text in the expression.");
        }

        /// <summary>A host reference: names joined by '\', the last one may carry an [index].</summary>
        private double Reference()
        {
            var names = new List<string>();
            int index = 0;
            while (true)
            {
                int start = m_pos;
                while (m_pos < m_text.Length && (char.IsLetterOrDigit(m_text[m_pos]) || m_text[m_pos] == '_')) m_pos++;
                if (m_pos == start) throw new FormatException("A name is missing in a reference.");
                names.Add(m_text.Substring(start, m_pos - start).ToLowerInvariant());
                if (m_pos < m_text.Length && m_text[m_pos] == '[')
                {
                    int close = m_text.IndexOf(']', m_pos);
                    if (close < 0 || !int.TryParse(m_text.Substring(m_pos + 1, close - m_pos - 1), out index))
                        throw new FormatException("A bad index in a reference.");
                    m_pos = close + 1;
                    break;
                }
                if (m_pos < m_text.Length && m_text[m_pos] == '\\') { m_pos++; continue; }
                break;
            }

            m_named = true;
            var shape = m_shape;
            int k = 0;
            for (; k < names.Count - 1 && names[k].StartsWith("shape") && int.TryParse(names[k].Substring(5), out int n); k++)
            {
                // A feature's sketch (the profile of its profile component, 15) follows its child shapes.
                var children = new List<Shape>(shape.m_children);
                if (shape.Component(15) != null) children.Add(shape.Component(15).Profile);
                if (n < 1 || n > children.Count) throw new FormatException("No such shape.");
                shape = children[n - 1];
            }
            if (names.Count - k == 2 && names[k].StartsWith("path") && int.TryParse(names[k].Substring(4), out int p) && names[k + 1] == "lengtha")
            {
                var paths = shape.Components(3);
                if (p < 1 || p > paths.Count || index < 1 || index > paths[p].Curves.Count) throw new FormatException("No such curve.");
                return paths[p].CurveLengthA(index) * shape.MetersPerUnit;
            }
            if (k > 0 && names.Count - k == 2 && names[k] == "sizebox")
            {
                int i = Array.IndexOf(new[] { "length", "width", "height" }, names[k + 1]) + 1;
                if (i > 0) return shape.SizeBoxValue(i) * shape.MetersPerUnit;
            }
            if (names.Count - k == 2 && names[k] == "variable" && names[k + 1] == "number")
            {
                var value = shape.Component(34)?.Variable(1, index).Value;
                if (value != null) return Convert.ToDouble(value, CultureInfo.InvariantCulture);
            }
            throw new FormatException("The stand-in holds nothing of this name.");
        }
    }
}
