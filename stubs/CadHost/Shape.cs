// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). A shape: name, type,
// parent, components and child shapes. A child is held by one of its parent's components (group,
// history, assembly, ...) or by none; the type numbers are those of the DordaTra enums.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace CadHost
{
    public partial class Shape
    {
        internal readonly List<Shape> m_children = new List<Shape>();
        internal readonly List<Component> m_components = new List<Component>();

        public Shape(Page page, int type, string name)
        {
            Page = page;
            Type = type;
            Name = name;
        }

        public Page Page { get; internal set; }
        public Application Application => Page.Application;
        public string Name { get; set; }
        public int Type { get; set; }
        public Shape Parent { get; internal set; }

        /// <summary>The type of the parent's component that holds this shape; null: none.</summary>
        public int? Holder { get; internal set; }

        public string BOMPartNo { get; set; } = "";
        public bool Suppressed { get; set; }
        public bool IsExplodeLine { get; set; }
        public AttributeMgr AttributeMgr { get; } = new AttributeMgr();

        /// <summary>The components of one type (all of them when no type is given).</summary>
        public ComponentList Components(object type = null)
            => new ComponentList(this, type == null ? (int?)null : Keys.Int(type));

        /// <summary>The first component of a type; with create, one is added when there is none.</summary>
        public Component Component(object type, bool create = false)
        {
            var list = Components(type);
            return list.Count > 0 ? list[1] : create ? list.Add() : null;
        }

        /// <summary>The child shapes (of one shape type when a type is given).</summary>
        public ShapeList Shapes(object type = null)
            => new ShapeList(this, null, type == null ? (int?)null : Keys.Int(type));

        /// <summary>Takes the shape and everything under it out of the scene.</summary>
        public void Delete()
        {
            Parent?.m_children.Remove(this);
            Page.m_selection.Remove(this);
            Parent = null;
        }

        /// <summary>The stand-in has no geometry to regenerate.</summary>
        public void Update() { }

        internal IEnumerable<Shape> Descendants()
        {
            foreach (var child in m_children)
            {
                yield return child;
                foreach (var s in child.Descendants()) yield return s;
            }
        }

        public override string ToString() => Name;
    }

    /// <summary>A live view of a shape's children: those held by one component type and/or of
    /// one shape type. Item is 1-based; Add puts a new shape there.</summary>
    public partial class ShapeList : IEnumerable
    {
        private readonly Shape m_owner;
        private readonly int? m_holder, m_type;

        public ShapeList(Shape owner, int? holder, int? type) { m_owner = owner; m_holder = holder; m_type = type; }

        private List<Shape> Items => m_owner.m_children
            .Where(s => (m_holder == null || s.Holder == m_holder) && (m_type == null || s.Type == m_type)).ToList();

        public int Count => Items.Count;
        public Shape this[int index] => Items[index - 1];

        public Shape Add(object type = null)
        {
            int t = type != null ? Keys.Int(type) : m_type ?? 0;
            var shape = new Shape(m_owner.Page, t, "Shape" + (m_owner.Page.AllShapes().Count() + 1));
            m_owner.Adopt(shape, m_holder ?? (m_owner.Type == (int)DordaTra.EyeShapeTypes.eyeShapeAssembly ? (int)DordaTra.EyeShapeComponentTypes.eyeComponentGroup : (int?)null));
            shape.AddHostComponents();
            return shape;
        }

        /// <summary>Removes a shape, given as the shape or as its 1-based index here.</summary>
        public void Remove(object item)
        {
            var shape = item as Shape ?? Items[Keys.Int(item) - 1];
            if (shape.Parent == m_owner) shape.Delete();
        }

        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public partial class Shape
    {
        /// <summary>Makes shape a child of this one, held by the component type given.</summary>
        public void Adopt(Shape shape, int? holder)
        {
            shape.Parent?.m_children.Remove(shape);
            shape.Parent = this;
            shape.Holder = holder;
            shape.Page = Page;
            m_children.Add(shape);
        }
    }

    /// <summary>A plain 1-based list (selection, shape path).</summary>
    public partial class ItemList : IEnumerable
    {
        private readonly IList<object> m_items;

        public ItemList(IEnumerable items) { m_items = items.Cast<object>().ToList(); }

        public int Count => m_items.Count;
        public object this[int index] => m_items[index - 1];
        public IEnumerator GetEnumerator() => m_items.GetEnumerator();
    }

    internal static class Keys
    {
        /// <summary>An index or type number as the parts pass it: Short, Integer, Long, Double or
        /// an enum value.</summary>
        public static int Int(object key) => Convert.ToInt32(key is Enum ? Convert.ChangeType(key, Enum.GetUnderlyingType(key.GetType())) : key);
    }
}
