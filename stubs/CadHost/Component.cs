// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). A component of a shape
// (variable, behaviour, position, anchor, size box, solid, group, history, ...) with its variables.
// Variables are keyed by one or two indexes, as the parts call them: Variable(v) (as Variable(v, 0)) or Variable(v, i).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace CadHost
{
    public partial class Component
    {
        internal readonly SortedDictionary<(int, int), Variable> m_variables = new SortedDictionary<(int, int), Variable>();

        public Component(Shape shape, int type) { Shape = shape; Type = type; }

        public Shape Shape { get; }
        public int Type { get; }

        /// <summary>A variable of the component; one that was never set reads as Nothing. The
        /// add-on component (26) keeps its class id, Variable(1), apart from an add-on's own data
        /// Variable(1, i) (020's bevel gear): under the second index -1.</summary>
        public Variable Variable(object index, object index2 = null)
        {
            var key = (Keys.Int(index), index2 != null ? Keys.Int(index2) : Type == 26 ? -1 : 0);
            return m_variables.TryGetValue(key, out var v) ? v : new Variable(this, key.Item1, key.Item2);
        }

        /// <summary>The variables set so far, in index order.</summary>
        public ItemList Variables => new ItemList(m_variables.Values);
        public int Count => m_variables.Count;

        /// <summary>The shapes that this component holds (group, history, assembly members), of
        /// one shape type when a type is given.</summary>
        public ShapeList Shapes(object type = null)
            => new ShapeList(Shape, Type, type == null ? (int?)null : Keys.Int(type));
    }

    public partial class ComponentList : IEnumerable
    {
        private readonly Shape m_shape;
        private readonly int? m_type;

        public ComponentList(Shape shape, int? type) { m_shape = shape; m_type = type; }

        private List<Component> Items => m_shape.m_components.Where(c => m_type == null || c.Type == m_type).ToList();

        public int Count => Items.Count;
        public Component this[int index] => HostItem(index) ?? FormItem(index) ?? FeatureItem(index) ?? Items[index - 1]; // FormItem: Part023.cs, FeatureItem: Part042.cs

        public Component Add()
        {
            if (m_type == null && m_shape.Type == 9) return new ComponentList(m_shape, 3).Add(); // a sketch adds a path (026)
            if (m_type == null) throw new InvalidOperationException("Components().Add needs a component type.");
            var c = new Component(m_shape, m_type.Value);
            m_shape.m_components.Add(c);
            return c;
        }

        /// <summary>Removes a component, given as the component or as its 1-based index here.</summary>
        public void Remove(object item)
            => m_shape.m_components.Remove(item as Component ?? Items[Keys.Int(item) - 1]);

        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    /// <summary>One variable: its value and expression. It joins its component when first set.
    /// It converts to its value (IConvertible, implicit operators), so a part may compare or
    /// convert the variable itself, as with a default property.</summary>
    public partial class Variable : IConvertible
    {
        private object m_value;
        private string m_expression = "";

        public Variable(Component component, int index, int index2)
        {
            Component = component;
            Index = index;
            Index2 = index2;
        }

        public Component Component { get; }
        public int Index { get; }
        public int Index2 { get; }

        public object Value
        {
            get => ValueOfExpression() ?? m_value; // an expression the stand-in can evaluate (Part020.cs) gives the value
            set { m_value = value is Enum ? Convert.ChangeType(value, Enum.GetUnderlyingType(value.GetType())) : value; Attach(); }
        }

        public string Expression
        {
            get => m_expression;
            set { m_expression = value ?? ""; Attach(); }
        }

        private void Attach() => Component.m_variables[(Index, Index2)] = this;

        public override string ToString() => Convert.ToString(Value);

        public static implicit operator double(Variable v) => Convert.ToDouble(v.Value);
        public static implicit operator string(Variable v) => Convert.ToString(v.Value);

        private IConvertible V => Value as IConvertible ?? "";
        TypeCode IConvertible.GetTypeCode() => V.GetTypeCode();
        bool IConvertible.ToBoolean(IFormatProvider p) => V.ToBoolean(p);
        byte IConvertible.ToByte(IFormatProvider p) => V.ToByte(p);
        char IConvertible.ToChar(IFormatProvider p) => V.ToChar(p);
        DateTime IConvertible.ToDateTime(IFormatProvider p) => V.ToDateTime(p);
        decimal IConvertible.ToDecimal(IFormatProvider p) => V.ToDecimal(p);
        double IConvertible.ToDouble(IFormatProvider p) => V.ToDouble(p);
        short IConvertible.ToInt16(IFormatProvider p) => V.ToInt16(p);
        int IConvertible.ToInt32(IFormatProvider p) => V.ToInt32(p);
        long IConvertible.ToInt64(IFormatProvider p) => V.ToInt64(p);
        sbyte IConvertible.ToSByte(IFormatProvider p) => V.ToSByte(p);
        float IConvertible.ToSingle(IFormatProvider p) => V.ToSingle(p);
        string IConvertible.ToString(IFormatProvider p) => V.ToString(p);
        object IConvertible.ToType(Type t, IFormatProvider p) => V.ToType(t, p);
        ushort IConvertible.ToUInt16(IFormatProvider p) => V.ToUInt16(p);
        uint IConvertible.ToUInt32(IFormatProvider p) => V.ToUInt32(p);
        ulong IConvertible.ToUInt64(IFormatProvider p) => V.ToUInt64(p);
    }
}
