// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). Custom properties (of a
// shape or a document), the attribute sets as the typed API reaches them, and an element's
// parameters: the user variables of its variable component (34), as the late-bound API keeps
// them (Variable(1, n) the name, Variable(2, n) the number and its expression).
using System;
using System.Collections.Generic;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    /// <summary>Named values in the order they were added; indexes are 0-based.</summary>
    public class CustomProperties : ZCustomPropMgr, IZCustomDocPropertiesMgr
    {
        internal readonly List<CustomProperty> m_items = new List<CustomProperty>();

        public int Count => m_items.Count;
        int IZCustomDocPropertiesMgr.PropertyCount => m_items.Count;

        private CustomProperty Find(string name) => m_items.FirstOrDefault(p => p.Name == name);

        public void GetAt(int lIndex, out string pbstrName, out object pvarValue)
        {
            pbstrName = m_items[lIndex].Name;
            pvarValue = m_items[lIndex].Value;
        }

        /// <summary>The value of a property; Nothing when there is none of that name.</summary>
        public object GetValueByName(string bstrName) => Find(bstrName)?.Value;

        public void SetValueAt(int lIndex, object varValue) => m_items[lIndex].Value = varValue;

        public void SetValueByName(string bstrName, object varValue)
            => (Find(bstrName) ?? throw new ArgumentException("No custom property '" + bstrName + "'.")).Value = varValue;

        /// <summary>Adds a property; one of that name keeps its value unless vbOverwrite.</summary>
        public void AddCustomProp(string bstrName, object varValue, bool vbOverwrite)
        {
            var p = Find(bstrName);
            if (p == null) m_items.Add(new CustomProperty { Name = bstrName, Value = varValue });
            else if (vbOverwrite) p.Value = varValue;
        }

        /// <summary>A document property by name (or 0-based index).</summary>
        object IZCustomDocPropertiesMgr.this[object varIndex]
            => varIndex is string name ? (Find(name) ?? throw new ArgumentException("No document property '" + name + "'.")).Value : m_items[Keys.Int(varIndex)].Value;
    }

    public class CustomProperty
    {
        public string Name { get; set; }
        public object Value { get; set; }
    }

    public partial class AttributeMgr : ZAttributeMgr
    {
        IZAttributeSet IZAttributeMgr.GetAttributeSet(string bstrName) => GetAttributeSet(bstrName);
        IZAttributeSet IZAttributeMgr.CreateAttributeSet(string bstrName) => AddAttributeSet(bstrName);
    }

    public partial class AttributeSet : IZAttributeSet
    {
        /// <summary>An attribute by 1-based index or by name.</summary>
        ZAttribute IZAttributeSet.Item(object varIndex)
            => varIndex is string name ? m_items.FirstOrDefault(a => a.AttributeName == name) : this[Keys.Int(varIndex)];

        void IZAttributeSet.Add(string bstrName, object varValue, bool vbOption) => Add(bstrName, varValue, vbOption);
    }

    public partial class Attribute : ZAttribute
    {
    }

    /// <summary>The parameters of an element: one per named user variable, in order.</summary>
    public class ParameterMgr : IZParameterMgr
    {
        private readonly Shape m_shape;

        internal ParameterMgr(Shape shape) { m_shape = shape; }

        private List<Parameter> Items => m_shape.Components(ComponentTypes.Variable).Cast<Component>()
            .SelectMany(c => c.m_variables.Values.Where(v => v.Index == 1 && v.Value != null).Select(v => new Parameter(c, v.Index2)))
            .ToList();

        public int Count => Items.Count;
        public IZParameter GetParameter(int lIndex) => Items[lIndex];

        /// <summary>The parameter of that name; Nothing when there is none.</summary>
        public IZParameter GetParameterByName(string bstrName) => Items.FirstOrDefault(p => p.Name == bstrName);
    }

    /// <summary>A user variable as a parameter; the stand-in keeps no units, so a number is a
    /// scalar.</summary>
    public class Parameter : IZParameter
    {
        private readonly Component m_component;
        private readonly int m_index;

        internal Parameter(Component component, int index) { m_component = component; m_index = index; }

        private Variable Number => m_component.Variable(2, m_index);

        public string Name => Convert.ToString(m_component.Variable(1, m_index).Value);
        public string Expression => Number.Expression;
        public eZParamType Type => IsNumber ? eZParamType.Z_PARAMETER_TYPE_SCALAR : eZParamType.Z_PARAMETER_TYPE_NONE;
        public double Value => IsNumber ? Convert.ToDouble(Number.Value) : 0.0;

        private bool IsNumber => Number.Value is IConvertible c && c.GetTypeCode() >= TypeCode.SByte && c.GetTypeCode() <= TypeCode.Decimal;
    }
}
