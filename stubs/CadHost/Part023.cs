// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). For the sheet-metal punch
// and form tools (023, through 009's ISMExtrude/ISMForm): the sheet-metal extrude (63) and form (64)
// components' tool table and state, the catalogs, the page's units by unit, the profile of a profile
// component kept in the scene file, what the host hands a form tool when the sheet thickness
// changes, the L-shape (277) and composite (278) components of a form part and its forming shapes,
// a path copied from another, and the host's help file name.
//
// A tool's table and state are the component's settings (scene lines "setting ..."):
//   "Table.Rows" / "Table.Columns" / "Table(r,c)"     the standard sizes of its tool table (rows 1-based)
//   "Params.Rows" / "Params.Columns" / "Params(r,c)"  its custom dimensions (CurrentToolParams)
//   "TableUsed" (0/1), "RowIndex" (0-based standard row), "TableID", "SheetThickness" (a form's sheet)
// A table goes to the tool as the suite's own dimension table, made by its ProgId as the host does.
// Lengths are kept in meters and angles in radians; the sheet thickness is handed over (and set) in
// page units, as the shape's variables.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;

namespace CadHost
{
    public partial class Component
    {
        private const string DimensionTableProgId = "SelroRo.CDimensionTable";

        /// <summary>True when the tool has a table of standard sizes.</summary>
        public bool IsTableAvailable() => Number("Table.Rows") > 0;

        /// <summary>A copy of the standard sizes as a dimension table.</summary>
        public object GetVBDimTable() => ReadTable("Table");

        public bool TableUsed { get => Number("TableUsed") != 0; set => Set("TableUsed", value ? 1 : 0); }
        public int RowIndex { get => (int)Number("RowIndex"); set => Set("RowIndex", value); }
        public int TableID { get => (int)Number("TableID"); set => Set("TableID", value); }
        public double SheetThickness { get => Number("SheetThickness") / Shape.MetersPerUnit; set => Set("SheetThickness", value * Shape.MetersPerUnit); }

        /// <summary>The custom dimensions: read as a new table, written by copying the table given;
        /// the tool then uses them, not a standard (the tools set TableUsed only to True).</summary>
        public object CurrentToolParams
        {
            get => ReadTable("Params");
            set { WriteTable("Params", value); TableUsed = false; }
        }

        /// <summary>The stand-in numbers a path's curves by their place, so once the paths are
        /// removed the next curves start again at 1: nothing is left to reset.</summary>
        public void ResetCurveIDs() { }

        /// <summary>The dimensions in force: the standard row in use, else the custom ones.</summary>
        internal object CurrentDimensions()
        {
            if (!TableUsed) return CurrentToolParams;
            var table = Hosted.CreateObject(DimensionTableProgId);
            int columns = (int)Number("Table.Columns");
            Call(table, "SetTableDimensions", 1, columns, false);
            for (int c = 1; c <= columns; c++) Call(table, "SetValue", 1, c, Number("Table(" + (RowIndex + 1) + "," + c + ")"));
            return table;
        }

        private object ReadTable(string key)
        {
            var table = Hosted.CreateObject(DimensionTableProgId);
            int rows = (int)Number(key + ".Rows"), columns = (int)Number(key + ".Columns");
            Call(table, "SetTableDimensions", rows, columns, false);
            for (int r = 1; r <= rows; r++)
                for (int c = 1; c <= columns; c++) Call(table, "SetValue", r, c, Number(key + "(" + r + "," + c + ")"));
            return table;
        }

        private void WriteTable(string key, object table)
        {
            foreach (var old in m_settings.Keys.Where(k => k.StartsWith(key + "(") || k.StartsWith(key + ".")).ToList()) m_settings.Remove(old);
            var size = new object[] { 0, 0 };
            if (table != null) table.GetType().GetMethod("GetTableDimensions").Invoke(table, size);
            int rows = (int)size[0], columns = (int)size[1];
            Set(key + ".Rows", rows);
            Set(key + ".Columns", columns);
            for (int r = 1; r <= rows; r++)
                for (int c = 1; c <= columns; c++) Set(key + "(" + r + "," + c + ")", Convert.ToDouble(Call(table, "GetValue", r, c)));
        }

        private static object Call(object target, string method, params object[] args)
            => target.GetType().GetMethod(method, BindingFlags.Public | BindingFlags.Instance).Invoke(target, args);

        /// <summary>The scene-file lines of the profile (sketch) of a profile component, after the
        /// component's own: "profile", the profile's components, "endprofile".</summary>
        internal IEnumerable<string> ProfileLines()
        {
            if (m_profile == null || m_profile.m_components.Count == 0) yield break;
            yield return "profile";
            foreach (var c in m_profile.m_components)
                foreach (var line in SceneFile.ComponentLines(c)) yield return "  " + line;
            yield return "endprofile";
        }
    }

    public partial class Component
    {
        /// <summary>Makes this path a copy of another path: its start point, curves and their
        /// values, and flags.</summary>
        public void CopyFromPath(Component path)
        {
            m_variables.Clear();
            CurveList.Clear();
            foreach (var v in path.m_variables.Values)
            {
                var copy = Variable(v.Index, v.Index2);
                copy.Value = v.Value;
                copy.Expression = v.Expression;
            }
            foreach (var c in path.CurveList)
            {
                var curve = new Curve(this, c.Type);
                CurveList.Add(curve);
                if (c.Type == 5) curve.ReadDefinition(("curve 5 " + c.DefinitionText()).Split(' ').ToList());
            }
            Closed = path.Closed;
            Construction = path.Construction;
        }
    }

    public partial class ComponentList
    {
        private const int FormComponent = 64, HistoryComponent = 23, LShapeComponent = 277, CompositeComponent = 278;

        /// <summary>A form part (a shape with a form component, 64) has its composite component
        /// (278: R), and each forming shape in its history its L-shape component (277: b, h); the
        /// first one read from a shape that has none yet is made then (023: the custom emboss).</summary>
        private Component FormItem(int index)
        {
            if (index != 1 || m_type == null || Count != 0) return null;
            bool IsFormPart(Shape s) => s != null && s.Components(FormComponent).Count > 0;
            bool composite = m_type == CompositeComponent && IsFormPart(m_shape);
            bool lShape = m_type == LShapeComponent && m_shape.Holder == HistoryComponent && IsFormPart(m_shape.Parent);
            return composite || lShape ? Add() : null;
        }
    }

    public static partial class SceneFile
    {
        [ThreadStatic] private static Stack<(Shape, Component)> s_outer;

        /// <summary>A component and its variables and data as WriteShape writes them.</summary>
        internal static IEnumerable<string> ComponentLines(Component c)
        {
            yield return "component " + c.Type + Note("EyeShapeComponentTypes", c.Type);
            foreach (var v in c.m_variables.Values)
                yield return "  variable " + v.Index + " " + v.Index2 + " " + Value(v.Value) + (v.Expression != "" ? " expression " + Quote(v.Expression) : "");
            foreach (var data in c.DataLines()) yield return "  " + data;
        }

        /// <summary>"profile": the component lines that follow, up to "endprofile", belong to the
        /// current component's profile.</summary>
        private static void ProfileLine(string kind, ref Shape shape, ref Component comp)
        {
            if (s_outer == null) s_outer = new Stack<(Shape, Component)>();
            if (kind == "profile")
            {
                s_outer.Push((shape, comp));
                shape = comp.Profile;
                comp = null;
            }
            else (shape, comp) = s_outer.Pop();
        }
    }

    public partial class Application
    {
        private CatalogList m_catalogs;

        /// <summary>The full path of the host's help file, beside CadHost.exe. The stand-in ships
        /// none, so the help functions (stubs/NativeWin32) find no file and show nothing.</summary>
        public string FullHelpName => System.IO.Path.Combine(Hosted.Folder, "CadHost.chm");

        /// <summary>The catalogs open in the application (not saved with a scene).</summary>
        public CatalogList Catalogs => m_catalogs ?? (m_catalogs = new CatalogList());
    }

    /// <summary>The catalogs: Item by name (Nothing when none has it) or 1-based index.</summary>
    public class CatalogList : IEnumerable
    {
        private readonly List<Catalog> m_items = new List<Catalog>();

        public int Count => m_items.Count;

        public Catalog this[object key]
            => key is string name ? m_items.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)) : m_items[Keys.Int(key) - 1];

        public Catalog Add(string name = "")
        {
            var catalog = new Catalog { Name = name };
            m_items.Add(catalog);
            return catalog;
        }

        public IEnumerator GetEnumerator() => m_items.GetEnumerator();
    }

    public class Catalog
    {
        public string Name { get; set; } = "";
        public CatalogEntryList Entries { get; } = new CatalogEntryList();
    }

    public class CatalogEntryList : IEnumerable
    {
        private readonly List<CatalogEntry> m_items = new List<CatalogEntry>();

        public int Count => m_items.Count;
        public CatalogEntry this[int index] => m_items[index - 1];

        /// <summary>A new entry that drops the shape given.</summary>
        public CatalogEntry Add(Shape shape)
        {
            var entry = new CatalogEntry { Shape = shape, Label = shape.Name };
            m_items.Add(entry);
            return entry;
        }

        public IEnumerator GetEnumerator() => m_items.GetEnumerator();
    }

    public class CatalogEntry
    {
        public Shape Shape { get; set; }
        public string Label { get; set; } = "";

        /// <summary>The icon file the catalog shows for the entry (read when the catalog is drawn).</summary>
        public string IconFile { get; private set; } = "";
        public int IconIndex { get; private set; }

        public void LoadIcon(string file, int index)
        {
            IconFile = file;
            IconIndex = index;
        }
    }

    public partial class Page
    {
        private static readonly (int unitType, int unit, double scale)[] s_units =
        {
            ((int)DordaTra.EyeUnitTypes.eyUnitLength, (int)DordaTra.EyeUnits.eyInches, 0.0254),
            ((int)DordaTra.EyeUnitTypes.eyUnitLength, (int)DordaTra.EyeUnits.eyeUnitMillimeters, 0.001),
            ((int)DordaTra.EyeUnitTypes.eyUnitAngle, (int)DordaTra.EyeUnits.eyDegrees, Math.PI / 180),
        };

        /// <summary>The page's unit of a unit type (EyeUnits); 0 when its scale is none of them.
        /// Setting it sets the unit's scale.</summary>
        [IndexerName("UnitsEx")]
        public object this[object unitType]
        {
            get
            {
                int type = Keys.Int(unitType);
                return s_units.FirstOrDefault(u => u.unitType == type && Math.Abs(u.scale - UnitsScale(type)) < 1e-12).unit;
            }
            set
            {
                int type = Keys.Int(unitType), unit = Keys.Int(value);
                var u = s_units.FirstOrDefault(x => x.unitType == type && x.unit == unit);
                if (u.unit == 0) throw new ArgumentException("unit " + unit + " is not one of unit type " + type);
                SetUnitsScale(type, u.scale);
            }
        }
    }

    public static class SheetMetalTools
    {
        /// <summary>What the host hands a form tool's ISMForm_OnUpdateThickness: the dimensions in
        /// force on the shape's form component (64) and the sheet thickness kept there.</summary>
        public static bool Fill(MethodInfo method, Type t, string name, EventContext context, List<object> args)
        {
            if (method.Name != "ISMForm_OnUpdateThickness") return false;
            var form = context.Shape.Component(DordaTra.EyeShapeComponentTypes.eyeSMFormComponent);
            if (name == "dimensions") args.Add(form?.CurrentDimensions());
            else if (name == "sheetthickness") args.Add(form?.SheetThickness ?? 0.0);
            else return false;
            return true;
        }
    }
}
