// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). A page: one scene with its
// root shape, unit scales, selection and attribute sets.
using System;
using System.Collections.Generic;
using System.Linq;

namespace CadHost
{
    public partial class Page
    {
        private readonly Dictionary<int, double> m_unitsScale = new Dictionary<int, double>();
        internal readonly List<object> m_selection = new List<object>();

        public Page(Application app, string name)
        {
            Application = app;
            Name = name;
            // The root is an assembly whose group component holds the top-level shapes, as in the host.
            Shape = new Shape(this, (int)DordaTra.EyeShapeTypes.eyeShapeAssembly, name);
            Shape.AddHostComponents();
            // A new scene is drawn in millimetres and degrees (meters and radians per unit).
            SetUnitsScale(DordaTra.EyeUnitTypes.eyeUTLength, 0.001);
            SetUnitsScale(DordaTra.EyeUnitTypes.eyeUTAngle, Math.PI / 180);
        }

        public Application Application { get; }
        public string Name { get; set; }
        public string FullName { get; set; } = "";

        /// <summary>The scene's root shape: the top-level shapes are its children.</summary>
        public Shape Shape { get; }

        /// <summary>Factor from the page's unit of this unit type to the host's own (meters,
        /// radians); a unit type never set is in the host's own unit.</summary>
        public double UnitsScale(object unitType)
            => m_unitsScale.TryGetValue(Keys.Int(unitType), out var scale) ? scale : 1.0;

        public void SetUnitsScale(object unitType, double scale) => m_unitsScale[Keys.Int(unitType)] = scale;
        internal IEnumerable<KeyValuePair<int, double>> UnitsScales => m_unitsScale.OrderBy(p => p.Key);

        public int SelectionContext { get; set; }

        /// <summary>The selected items (shapes or paths); the stand-in keeps no faces or edges, so
        /// asked for faces (3) it gives none, and any other item type asked for does not filter.</summary>
        public ItemList SelectedItems(object type = null) => new ItemList(type != null && Keys.Int(type) == (int)DordaTra.EyeSelectedItemsTypes.eyeSelectedFaces ? new List<object>() : m_selection);

        /// <summary>Selects an item: an action named ...Only replaces the selection, ...Remove or
        /// ...Deselect takes the item out, any other adds it.</summary>
        public void SelectItem(object item, object action = null)
        {
            string act = action is Enum ? action.ToString() : "";
            if (act.IndexOf("Only", StringComparison.OrdinalIgnoreCase) >= 0) m_selection.Clear();
            if (act.IndexOf("Remove", StringComparison.OrdinalIgnoreCase) >= 0 || act.IndexOf("Deselect", StringComparison.OrdinalIgnoreCase) >= 0)
                m_selection.Remove(item);
            else if (!m_selection.Contains(item))
                m_selection.Add(item);
            OnSelectionChanged();   // Part033b.cs
        }

        public void ClearSelectedItems() { m_selection.Clear(); OnSelectionChanged(); }   // Part033b.cs

        /// <summary>The stand-in has no geometry to regenerate or draw.</summary>
        public void Update() { }
        public void Redraw() { }

        public AttributeMgr AttributeMgr { get; } = new AttributeMgr();

        /// <summary>Every shape under the root, depth first.</summary>
        public IEnumerable<Shape> AllShapes() => Shape.Descendants();

        /// <summary>A shape by its name, or by a path of names joined with '\'.</summary>
        public Shape FindShape(string nameOrPath)
        {
            if (nameOrPath.Contains("\\"))
            {
                Shape s = Shape;
                foreach (var part in nameOrPath.Split('\\'))
                    if ((s = s.m_children.FirstOrDefault(c => c.Name == part)) == null) return null;
                return s;
            }
            return AllShapes().FirstOrDefault(s => s.Name == nameOrPath);
        }
    }
}
