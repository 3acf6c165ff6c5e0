// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). Finds the hosted classes
// in the assemblies beside CadHost.exe, creates them by ProgId as CreateObject does, and calls
// their events with what each signature asks.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;

namespace CadHost
{
    public static class Hosted
    {
        /// <summary>The events and entry points the host calls on a hosted class by name
        /// (besides every OnDragDrop... hook).</summary>
        public static readonly string[] EventNames =
        {
            "Drop", "DblClick", "Update", "PostUpdate", "Create", "CreateInPart", "Delete", "DroppedOn",
            "DropHook", "CreateTree", "StartApplication", "InitSelf", "DeInitSelf", "Finish", "ImportBSpline",
            "EditShape",
            "ISMExtrude_OnEdit", "ISMExtrude_OnUpdate", "ISMForm_OnEdit", "ISMForm_OnUpdate", "ISMForm_OnUpdateThickness", "CreateCustomEmboss", // sheet-metal punch and form tools (023, through 009), the custom emboss maker
            "OnPopupMenu", "OnMenuCommand", "OnPostTriballCopy", "OnPostTriballMove", "OnDrop", // EDO callbacks (Part041.cs)
            "IC2DProjectedThreads_Initialize", "IC2DProjectedThreads_GetProjectedThreadInformation", "get_IC2DProjectedThreads_Callout", "get_IC2DProjectedThreads_ProjectionFlags", "get_IC2DProjectedThreads_HoleInformationFlags", // what a drawing asks of a threaded shape (004)
        };

        private static Dictionary<string, Type> s_classes;

        /// <summary>The folder searched: the one CadHost.exe comes from (beside a test, the test's
        /// output folder).</summary>
        public static string Folder => Path.GetDirectoryName(new Uri(typeof(Hosted).Assembly.CodeBase).LocalPath);

        /// <summary>Every hosted class found, by ProgId (a ComClass by RootNamespace.ClassName).</summary>
        public static IDictionary<string, Type> Classes
        {
            get
            {
                if (s_classes != null) return s_classes;
                s_classes = new Dictionary<string, Type>(StringComparer.OrdinalIgnoreCase);
                foreach (var file in Directory.GetFiles(Folder, "*.dll").Concat(Directory.GetFiles(Folder, "*.exe")).OrderBy(f => f))
                    foreach (var type in PublicTypes(file))
                    {
                        var progId = ProgIdOf(type);
                        if (progId != null && !s_classes.ContainsKey(progId)) s_classes[progId] = type;
                    }
                return s_classes;
            }
        }

        private static IEnumerable<Type> PublicTypes(string file)
        {
            try
            {
                var name = AssemblyName.GetAssemblyName(file);
                // Framework and package assemblies are signed; the suite's own are not.
                if (name.GetPublicKeyToken()?.Length > 0 || name.Name == typeof(Hosted).Assembly.GetName().Name) return new Type[0];
                // Loaded as the caller's own references are (a test's reference is the same
                // assembly then), or from the file where that finds none.
                var asm = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(a => a.FullName == name.FullName);
                try { asm = asm ?? Assembly.Load(name); }
                catch (FileNotFoundException) { asm = Assembly.LoadFrom(file); }
                try { return asm.GetExportedTypes(); }
                catch (ReflectionTypeLoadException e) { return e.Types.Where(t => t != null && t.IsPublic); }
            }
            catch (Exception e) when (e is BadImageFormatException || e is FileLoadException || e is FileNotFoundException || e is TypeLoadException)
            {
                return new Type[0];
            }
        }

        public static string ProgIdOf(Type type)
        {
            if (!type.IsClass || type.IsAbstract) return null;
            var progId = type.GetCustomAttribute<ProgIdAttribute>(false);
            if (progId != null) return progId.Value;
            return type.GetCustomAttributes(false).Any(a => a.GetType().FullName == "Microsoft.VisualBasic.ComClassAttribute") ? type.FullName : null;
        }

        /// <summary>A class by ProgId, full type name or "{GUID}".</summary>
        public static Type Find(string id)
        {
            if (Classes.TryGetValue(id, out var type)) return type;
            var all = Classes.Values;
            if (id.StartsWith("{") && Guid.TryParse(id, out var guid))
                return all.FirstOrDefault(t => t.GetCustomAttribute<GuidAttribute>(false) is GuidAttribute g && new Guid(g.Value) == guid);
            return all.FirstOrDefault(t => string.Equals(t.FullName, id, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>Creates a hosted class as CreateObject does; an unknown id fails as there.</summary>
        public static object CreateObject(string id)
        {
            var type = Find(id) ?? throw new COMException("Cannot create ActiveX component: " + id);
            return Activator.CreateInstance(type);
        }

        /// <summary>The events (and OnDragDrop... hooks) a class answers.</summary>
        public static IEnumerable<string> EventsOf(Type type)
            => type.GetMethods(BindingFlags.Public | BindingFlags.Instance)
                .Select(m => m.Name)
                .Where(n => EventNames.Contains(n) || n.StartsWith("OnDragDrop"))
                .Distinct();

        /// <summary>Calls an event of a hosted object, each parameter filled from the context by
        /// its type and name: the shape, the point, the parent, the application, the hook.</summary>
        public static object Call(object target, string eventName, EventContext context)
        {
            var method = target.GetType().GetMethods(BindingFlags.Public | BindingFlags.Instance)
                .Where(m => string.Equals(m.Name, eventName, StringComparison.OrdinalIgnoreCase))
                .OrderByDescending(m => m.GetParameters().Length).FirstOrDefault()
                ?? throw new MissingMethodException(target.GetType().FullName, eventName);
            var args = new List<object>();
            int ints = 0, shapes = 0;
            foreach (var p in method.GetParameters())
            {
                var t = p.ParameterType.IsByRef ? p.ParameterType.GetElementType() : p.ParameterType;
                var name = p.Name.ToLowerInvariant();
                if (ExtensionObjects.Fill(target, method, t, name, context, args)) continue; // Part041.cs
                if (SheetMetalTools.Fill(method, t, name, context, args)) continue; // Part023.cs
                if (t == typeof(bool)) args.Add(false);
                else if (t == typeof(string)) args.Add("");
                else if (t.IsPrimitive && (t == typeof(double) || t == typeof(float))) args.Add(Convert.ChangeType(0, t));
                else if (t.IsPrimitive) args.Add(Convert.ChangeType(ints++ == 0 ? context.X : context.Y, t));
                else if (name.Contains("hook") || method.Name.StartsWith("OnDragDrop")) args.Add(context.Hook());
                else if (name.Contains("app")) args.Add(context.Application);
                else if (name.Contains("page") || name.Contains("doc")) args.Add(context.Page);
                else if (method.Name.StartsWith("Create") || name.Contains("parent")) args.Add(context.Parent);
                else args.Add(shapes++ == 0 ? context.Shape : context.HitShape);
            }
            var argArray = args.ToArray();
            try { return method.Invoke(target, argArray); }
            catch (TargetInvocationException e) when (e.InnerException != null)
            {
                System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(e.InnerException).Throw();
                throw;
            }
        }
    }

    /// <summary>What the host has at hand when it calls an event: the application and page, the
    /// shape the event is for (made on first use, as the catalog item's drop makes it), the parent
    /// for Create, the shape hit by a drop and the point.</summary>
    public class EventContext
    {
        private Shape m_shape;

        public EventContext(Application app) { Application = app; }

        public Application Application { get; }
        public Page Page => Application.ActivePage;
        public string ProgId { get; set; }
        public int X { get; set; }
        public int Y { get; set; }
        public double[] Point { get; set; } = new double[3];
        public Shape ParentShape { get; set; }
        public Shape HitShape { get; set; }

        public Shape Shape
        {
            get => m_shape ?? (m_shape = DropShape(Parent, ProgId));
            set => m_shape = value;
        }

        public Shape Parent => ParentShape ?? Page.Shape;

        public bool ShiftPressed { get; set; }
        public bool RightButtonDown { get; set; }

        public DragDropHook Hook() => new DragDropHook(Application, Page, HitShape ?? m_shape, Point) { ShiftPressed = ShiftPressed, RightButtonDown = RightButtonDown };

        /// <summary>The shape a catalog item of a hosted class drops into parent: a part named
        /// after the class, with the variable component the class keeps its data in and the
        /// behaviour component naming the class.</summary>
        public static Shape DropShape(Shape parent, string progId)
        {
            var shape = parent.Shapes().Add(ShapeTypes.Part);
            shape.Components(ComponentTypes.Variable).Add();
            var behavior = shape.Components(ComponentTypes.Behavior).Add();
            if (!string.IsNullOrEmpty(progId))
            {
                shape.Name = progId.Substring(progId.LastIndexOf('.') + 1);
                behavior.Variable(DordaTra.EyeBehaviorComponentVariables.eyeClassID).Value = progId;
            }
            return shape;
        }
    }
}
