// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The start: lists the
// hosted classes beside it, runs a class's events on a scene as the host would, or loads an add-in
// server and clicks its commands; then prints the scene.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;

namespace CadHost
{
    public static class Program
    {
        private const string Usage = @"usage:
  CadHost.exe list
  CadHost.exe [options] <ProgId> <event> [<event> ...]
  CadHost.exe [options] addin <ProgId> [<command> ...]
                   (a command word may also be a user's step: open:FILE, select:NAME, close; Part033b.cs)
options:
  --scene FILE     start from this scene file (else from an empty scene)
  --save FILE      save the scene after the events
  --shape NAME     call the events on this shape of the scene (name or path A\B);
                   else the catalog item's drop makes a new shape
  --parent NAME    the parent for Create and for the dropped shape (else the scene root)
  --hit NAME       the shape under the drop (drag-drop hook, second shape of DroppedOn)
  --point X,Y,Z    the drop point (the hook's hit point; X and Y go to Drop and DblClick)
  --select NAME    select this shape of the scene before the events
  --keys K[,K]     keys held during a drag-drop: shift, right (the right mouse button)";

        [STAThread]
        public static int Main(string[] args)
        {
            var opts = new Dictionary<string, string>();
            var words = new List<string>();
            for (int i = 0; i < args.Length; i++)
                if (args[i].StartsWith("--") && i + 1 < args.Length) opts[args[i].Substring(2)] = args[++i];
                else words.Add(args[i]);
            if (words.Count == 1 && words[0] == "list") return List();
            if (words.Count < 2) { Console.Error.WriteLine(Usage); return 2; }

            var app = new Application();
            var context = new EventContext(app);
            try
            {
                if (opts.TryGetValue("scene", out var scene))
                {
                    var empty = app.ActivePage;
                    SceneFile.Load(app, scene);
                    app.Pages.Remove(empty);
                }
                context.ParentShape = Find(app, opts, "parent");
                context.HitShape = Find(app, opts, "hit");
                if (opts.ContainsKey("shape")) context.Shape = Find(app, opts, "shape");
                if (opts.ContainsKey("select")) app.ActivePage.SelectItem(Find(app, opts, "select"));
                if (opts.TryGetValue("keys", out var keys))
                {
                    context.ShiftPressed = keys.Split(',').Contains("shift");
                    context.RightButtonDown = keys.Split(',').Contains("right");
                }
                if (opts.TryGetValue("point", out var point))
                {
                    context.Point = point.Split(',').Select(p => double.Parse(p, CultureInfo.InvariantCulture)).Concat(new double[3]).Take(3).ToArray();
                    context.X = (int)Math.Round(context.Point[0]);
                    context.Y = (int)Math.Round(context.Point[1]);
                }
            }
            catch (Exception e) { Console.Error.WriteLine(e.Message); return 2; }

            int rc = words[0] == "addin" ? Addin(app, words[1], words.Skip(2)) : Events(context, words[0], words.Skip(1));
            // A modeless window that the events left open (a selection prompt) is served as the host would.
            while (System.Windows.Forms.Application.OpenForms.Cast<System.Windows.Forms.Form>().Any(f => f != app.Frame.Form))
            {
                System.Windows.Forms.Application.DoEvents();
                System.Threading.Thread.Sleep(10);
            }

            Console.WriteLine();
            if (app.ActivePage != null) SceneFile.Write(app.ActivePage, Console.Out);   // an add-in may close the last document
            if (app.ActivePage != null && opts.TryGetValue("save", out var save)) SceneFile.Save(app.ActivePage, save);
            return rc;
        }

        private static Shape Find(Application app, Dictionary<string, string> opts, string key)
        {
            if (!opts.TryGetValue(key, out var name)) return null;
            return app.ActivePage.FindShape(name) ?? throw new ArgumentException("--" + key + ": no shape '" + name + "' in the scene");
        }

        private static int List()
        {
            Console.WriteLine("Hosted classes in " + Hosted.Folder + ":");
            foreach (var pair in Hosted.Classes.OrderBy(p => p.Key, StringComparer.OrdinalIgnoreCase))
            {
                var events = Hosted.EventsOf(pair.Value).ToList();
                Console.WriteLine(pair.Key + "  (" + pair.Value.FullName + ", " + pair.Value.Assembly.GetName().Name + ")");
                Console.WriteLine("    " + (events.Count == 0 ? "no events" : string.Join(", ", events))
                    + (events.Contains("InitSelf") ? "  [add-in server: its commands show with 'addin " + pair.Key + "']" : ""));
            }
            return 0;
        }

        private static object Create(string progId)
        {
            var obj = Hosted.CreateObject(progId);
            Console.WriteLine("created " + progId + " (" + obj.GetType().FullName + ")");
            return obj;
        }

        private static int Events(EventContext context, string progId, IEnumerable<string> events)
        {
            try
            {
                context.ProgId = progId;
                var obj = Create(progId);
                foreach (var ev in events)
                {
                    Console.WriteLine("event " + ev);
                    var result = Hosted.Call(obj, ev, context);
                    if (result != null) Console.WriteLine("  returned " + result);
                }
                return 0;
            }
            catch (Exception e) { Console.Error.WriteLine("error: " + e); return 1; }
        }

        private static int Addin(Application app, string progId, IEnumerable<string> commands)
        {
            try
            {
                var obj = Create(progId);
                var init = obj.GetType().GetMethod("InitSelf") ?? throw new MissingMethodException(progId, "InitSelf");
                var site = new AddinSite(app);
                var param = init.GetParameters().FirstOrDefault()?.ParameterType;
                if (param != null && !param.IsInstanceOfType(site))
                    throw new NotSupportedException("InitSelf takes " + param.FullName + ", which the stand-in's AddinSite does not implement");
                Invoke(init, obj, param == null ? new object[0] : new object[] { site });
                app.AddinServers.Add(obj);   // Part033b.cs: its tree-browser icons
                Console.WriteLine("commands:");
                foreach (var c in app.Commands) c.Update();
                foreach (var c in app.Commands) Console.WriteLine("  " + c.Name + (c.Caption != c.Name ? "  \"" + c.Caption + "\"" : "") + (c.Enabled ? "" : "  (disabled)")
                    + (c.Places.Count > 0 ? "  [" + string.Join(", ", c.Places) + "]" : ""));
                foreach (var name in commands)
                {
                    if (UserSteps.Run(app, name)) continue;   // Part033b.cs: open:FILE, select:NAME, close (a step waits as a click does below)
                    var command = app.Commands.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) || string.Equals(c.Caption, name, StringComparison.OrdinalIgnoreCase))
                        ?? throw new ArgumentException("no command '" + name + "'");
                    Console.WriteLine("click " + command.Name);
                    command.Update();
                    command.Click();
                    UserSteps.WaitForWindows();   // Part033b.cs
                }
                UserSteps.WriteTreeIcons(app, Console.Out);   // Part033b.cs
                var deinit = obj.GetType().GetMethod("DeInitSelf", Type.EmptyTypes);
                if (deinit != null) Invoke(deinit, obj, new object[0]);
                return 0;
            }
            catch (Exception e) { Console.Error.WriteLine("error: " + e); return 1; }
        }

        private static void Invoke(MethodInfo method, object obj, object[] args)
        {
            try { method.Invoke(obj, args); }
            catch (TargetInvocationException e) when (e.InnerException != null) { System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(e.InnerException).Throw(); }
        }
    }
}
