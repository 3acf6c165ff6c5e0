// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). Named attribute sets that
// the application, a page or a shape keeps, and the objects the host hands to hooks and add-ins.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace CadHost
{
    public partial class AttributeMgr : IEnumerable
    {
        internal readonly List<AttributeSet> m_sets = new List<AttributeSet>();

        public int Count => m_sets.Count;
        public AttributeSet GetAttributeSet(string name) => m_sets.FirstOrDefault(s => s.Name == name);

        public AttributeSet AddAttributeSet(string name)
        {
            var set = GetAttributeSet(name);
            if (set == null) m_sets.Add(set = new AttributeSet(name));
            return set;
        }

        public void RemoveAttributeSet(string name) => m_sets.RemoveAll(s => s.Name == name);
        public IEnumerator GetEnumerator() => m_sets.GetEnumerator();
    }

    public partial class AttributeSet : IEnumerable
    {
        internal readonly List<Attribute> m_items = new List<Attribute>();

        public AttributeSet(string name) { Name = name; }

        public string Name { get; }
        public int Count => m_items.Count;
        public Attribute this[int index] => m_items[index - 1];

        /// <summary>Adds an attribute, or sets the value of the one of that name.</summary>
        public Attribute Add(string name, object value, bool flag = false)
        {
            var a = m_items.FirstOrDefault(i => i.AttributeName == name);
            if (a == null) m_items.Add(a = new Attribute { AttributeName = name });
            a.AttributeValue = value;
            return a;
        }

        public void Delete(string name) => m_items.RemoveAll(i => i.AttributeName == name);
        public IEnumerator GetEnumerator() => m_items.GetEnumerator();
    }

    public partial class Attribute
    {
        public string AttributeName { get; set; }
        public object AttributeValue { get; set; }
    }

    /// <summary>What a catalog drag-drop hands to an OnDragDrop... handler: the application, the
    /// page, the shape under the drop (with its path from the top) and the 3D drop point.</summary>
    public partial class DragDropHook
    {
        private readonly double[] m_point;

        public DragDropHook(Application app, Page page, Shape hitShape, double[] point)
        {
            Application = app;
            Page = page;
            Shape = hitShape;
            m_point = point ?? new double[3];
        }

        public Application Application { get; }
        public Page Page { get; }
        public Shape Shape { get; }

        /// <summary>The shapes from the top-level one down to the hit shape.</summary>
        public ItemList ShapePath
        {
            get
            {
                var path = new List<Shape>();
                for (var s = Shape; s != null && s.Parent != null; s = s.Parent) path.Insert(0, s);
                return new ItemList(path);
            }
        }

        public double HitPointX(int index = 1) => m_point[0];
        public double HitPointY(int index = 1) => m_point[1];
        public double HitPointZ(int index = 1) => m_point[2];
    }

    /// <summary>The site an add-in server gets in InitSelf: the application and its commands.</summary>
    public partial class AddinSite
    {
        public AddinSite(Application app) { Application = app; }

        public Application Application { get; }

        public Command AddCommand(string name, string caption = null)
        {
            var command = new Command(name, caption);
            Application.Commands.Add(command);
            return command;
        }
    }
}
