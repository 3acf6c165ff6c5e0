// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the host does around
// the extension data objects (EDOs) of 041: an EDO whose callbacks the start calls is attached to
// the event's shape (GetExtensionObject, then OnInitialized); its callbacks get the element, a popup
// menu that shows the entries put in it, the shape selection kind, the frame's handle and, for a
// drop, the hit (--hit: a feature and its part, or a part alone); the menu command chosen is the
// first integer, as for every event (--point 100 chooses entry 100). Before OnPostTriballCopy the host
// copies the shape (moved by --point, in page units) and selects the copy; before
// OnPostTriballMove it moves the shape by --point and selects it (a scene has one configuration,
// the default). A scene file keeps each EDO of a shape ("edo" line; saved and loaded through its
// stream). GetObject(, "<...>.Application") attaches to the running application (the last one
// made). UpdateExcel reads the workbook cells that parameter expressions name:
// excel("<file>", "<cell>"), on the first sheet.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using ClosedXML.Excel;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Application
    {
        /// <summary>The running application: the last one made.</summary>
        public static Application Running { get; private set; }
    }

    /// <summary>GetObject with no path: the running object of a class. The host's application
    /// class answers the running application; any other class is not running here.</summary>
    public static class RunningObjects
    {
        public static object GetObject(string pathName = null, string className = null)
        {
            if (string.IsNullOrEmpty(pathName) && className != null && className.EndsWith(".Application", StringComparison.OrdinalIgnoreCase) && Application.Running != null)
                return Application.Running;
            throw new COMException("Cannot create ActiveX component: " + className);
        }
    }

    public static class ExtensionObjects
    {
        /// <summary>The popup menu the last OnPopupMenu filled.</summary>
        public static PopupMenu LastMenu { get; private set; }

        /// <summary>A parameter of an EDO callback that the host fills: true when filled here.</summary>
        public static bool Fill(object target, MethodInfo method, Type t, string name, EventContext context, List<object> args)
        {
            if (!(target is IZExtensionDataObject edo)) return false;
            if (t == typeof(IZElement))
            {
                if (args.OfType<IZElement>().Any()) return false;
                args.Add(ElementOf(edo, method.Name, context));
            }
            else if (t == typeof(ZMenu)) args.Add(LastMenu = new PopupMenu());
            else if (t == typeof(eZSubSelectionType)) args.Add(eZSubSelectionType.Z_SELECT_SHAPE);
            else if (t == typeof(IZRayTestResult)) args.Add(new RayTestResult(context.HitShape));
            else if (name == "lhwnd") args.Add(Convert.ChangeType(context.Application.Frame.HWND, t));
            else return false;
            return true;
        }

        /// <summary>The element of the event: the EDO is attached to the event's shape first; a
        /// triball copy or move is done before its Post callback.</summary>
        private static IZElement ElementOf(IZExtensionDataObject edo, string callback, EventContext context)
        {
            var shape = context.Shape;
            var progId = context.ProgId ?? Hosted.ProgIdOf(edo.GetType());
            if (!shape.m_extensions.ContainsKey(progId)) Attach(shape, progId, edo).OnInitialized(shape.Element);
            if (callback == "OnPostTriballCopy") shape = shape.Copy();
            if (callback == "OnPostTriballCopy" || callback == "OnPostTriballMove")
            {
                var position = shape.Component((int)DordaTra.EyeShapeComponentTypes.eyeComponentPosition, true);
                for (int i = 0; i < 3; i++)
                    position.Variable(i + 1).Value = Convert.ToDouble(position.Variable(i + 1).Value ?? 0.0) + context.Point[i];
                shape.Page.ClearSelectedItems();
                shape.Page.SelectItem(shape);
            }
            return shape.Element;
        }

        private static IZExtensionDataObject Attach(Shape shape, string progId, IZExtensionDataObject edo)
        {
            shape.m_extensions[progId] = edo;
            return edo;
        }

        /// <summary>The stream an EDO is saved to and loaded from; the EDOs here keep no data in it.</summary>
        internal sealed class Stream : IStream { }
    }

    public static partial class SceneFile
    {
        /// <summary>Scene file: an "edo" line for each EDO of the shape, saved through its stream.</summary>
        private static void WriteExtensionObjects(Shape s, TextWriter w)
        {
            foreach (var pair in s.m_extensions)
            {
                (pair.Value as IPersistStream)?.Save(new ExtensionObjects.Stream(), 1);
                w.WriteLine("  edo " + Quote(pair.Key));
            }
        }

        /// <summary>An "edo" line: the EDO is made by its ProgId, loaded from its stream and told
        /// that the load is complete.</summary>
        private static void ReadExtensionObject(Shape shape, string progId)
        {
            var edo = Hosted.CreateObject(progId);
            (edo as IPersistStream)?.Load(new ExtensionObjects.Stream());
            shape.m_extensions[progId] = edo;
            (edo as IZExtensionDataObject)?.OnLoadCompleted(shape.Element);
        }
    }

    /// <summary>The popup menu of an element: the entries an EDO inserts, each shown as it gets its text.</summary>
    public class PopupMenu : ZMenu
    {
        public List<MenuEntry> Entries { get; } = new List<MenuEntry>();

        public IZMenuEntry InsertMenuItem(int lPosition, int lCommandID, eZMenuEntryType eType)
        {
            var entry = new MenuEntry(lCommandID);
            Entries.Insert(lPosition < 0 || lPosition > Entries.Count ? Entries.Count : lPosition, entry);
            return entry;
        }
    }

    public class MenuEntry : IZMenuEntry
    {
        private string m_text = "";

        public MenuEntry(int id) { Id = id; }

        public int Id { get; }
        public string Description { get; set; } = "";

        public string Text
        {
            get => m_text;
            set { m_text = value ?? ""; Console.WriteLine("  menu entry " + Id + ": " + m_text); }
        }
    }

    /// <summary>What a drop hit: a feature and the part it belongs to, or a part (no feature).</summary>
    public class RayTestResult : IZRayTestResult
    {
        public RayTestResult(Shape hit)
        {
            var part = hit;
            while (part != null && part.Parent != null && ElementTypes.KindOf(ElementTypes.Of(part)) == typeof(Element)) part = part.Parent;
            HitElement = part?.Element;
            HitFeature = hit != null && hit != part ? hit.Element : null;
        }

        public IZElement HitElement { get; }
        public IZElement HitFeature { get; }
    }

    /// <summary>The configurations of a scene: the default one until 040 makes others (Part040b.cs).</summary>
    public partial class ConfigurationMgr : ZConfigurationMgr   // Part040b.cs: the configurations of 040
    {
        public ZConfiguration ActiveConfiguration => Active;   // Part040b.cs
    }

    public class Configuration : ZConfiguration
    {
        public void Activate(bool bUpdateAllConfigsFirst) { }
        public bool IsDefault => true;
    }

    public partial class Page
    {
        private static readonly Regex s_excelCell = new Regex(@"excel\(\s*""([^""]*)""\s*,\s*""([A-Za-z]+[0-9]+)""\s*\)", RegexOptions.IgnoreCase);

        /// <summary>Each user variable whose expression names a workbook cell takes the cell's value
        /// (a number, else its text).</summary>
        internal void UpdateExcelParameters()
        {
            var books = new Dictionary<string, XLWorkbook>(StringComparer.OrdinalIgnoreCase);
            try
            {
                foreach (var v in AllShapes().SelectMany(s => s.Components(ComponentTypes.Variable).Cast<Component>()).SelectMany(c => c.m_variables.Values).ToList())
                {
                    var m = s_excelCell.Match(v.Expression);
                    if (!m.Success) continue;
                    if (!books.TryGetValue(m.Groups[1].Value, out var book)) books[m.Groups[1].Value] = book = new XLWorkbook(m.Groups[1].Value);
                    var cell = book.Worksheet(1).Cell(m.Groups[2].Value);
                    v.Value = cell.Value.IsNumber ? (object)cell.Value.GetNumber() : cell.GetString();
                }
            }
            finally
            {
                foreach (var book in books.Values) book.Dispose();
            }
        }
    }
}
