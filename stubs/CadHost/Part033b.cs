// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The application and
// document events of the typed API that add-ins subscribe to (documents created, opened, made
// active, closed; a document's selection changed, modified, destroyed), raised where the model
// does these things; the add-in servers loaded through a site, whose tree-browser callback gives the
// icons of the tree's elements; and the user's own steps between an add-in's command clicks
// (open a scene file, select a shape, close the active document).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Application
    {
        private Page m_activePage;

        public event _IZApplicationEvents_ActiveDocChangedEventHandler ActiveDocChanged;
        public event _IZApplicationEvents_DocumentCreatedEventHandler DocumentCreated;
        public event _IZApplicationEvents_DocumentOpenedEventHandler DocumentOpened;
        public event _IZApplicationEvents_DocumentPreCloseEventHandler DocumentPreClose;
        /// <summary>After a document closed: its file (empty for a scene never saved).</summary>
        public event Action<string> DocumentClosed;

        /// <summary>The add-in servers loaded through a site (InitSelf), in load order.</summary>
        public List<object> AddinServers { get; } = new List<object>();

        private void SetActivePage(Page page)
        {
            if (m_activePage == page) return;
            m_activePage = page;
            ActiveDocChanged?.Invoke(page);
        }

        internal void OnDocumentCreated(Page page) => DocumentCreated?.Invoke(page);
        internal void OnDocumentOpened(Page page) => DocumentOpened?.Invoke(page);

        internal void OnDocumentPreClose(Page page)
        {
            DocumentPreClose?.Invoke(page);
            page.OnDestroy();
        }

        internal void OnDocumentClosed(Page page) => DocumentClosed?.Invoke(page.FullName);

        /// <summary>The icons the loaded add-ins draw for the active scene's elements, as the tree
        /// browser asks each add-in's tree-browser callback when it draws an element.</summary>
        public Dictionary<Shape, stdole.IPictureDisp> TreeIcons()
        {
            var icons = new Dictionary<Shape, stdole.IPictureDisp>();
            if (ActivePage == null) return icons;
            foreach (var browser in AddinServers.OfType<IZEDOTreeBrowserCallback>())
                foreach (var shape in ActivePage.AllShapes())
                {
                    stdole.IPictureDisp icon = null;
                    bool append = true;
                    browser.OnDrawCustomIcon(shape.Element, ref icon, ref append);
                    if (icon != null) icons[shape] = icon;
                }
            return icons;
        }
    }

    public partial class Page
    {
        public event _IZDocEvents_SelectionChangedEventHandler SelectionChanged;
        public event Action<string, bool> DocModifyNotify;
        public event _IZDocEvents_DocDestroyNotifyEventHandler DocDestroyNotify;

        internal void OnSelectionChanged() => SelectionChanged?.Invoke();
        internal void OnModified(bool modified) => DocModifyNotify?.Invoke(FullName != "" ? FullName : Name, modified);
        internal void OnDestroy() => DocDestroyNotify?.Invoke(this);
    }

    /// <summary>What a person does in the host between the clicks of an add-in's commands (the
    /// start's `addin` words of the form kind:argument).</summary>
    public static class UserSteps
    {
        /// <summary>open:FILE opens a scene file, select:NAME selects a shape of the active scene
        /// (name or path A\B), close closes the active document; false for any other word. A step
        /// waits as a command click does (Program.cs).</summary>
        public static bool Run(Application app, string word)
        {
            int colon = word.IndexOf(':');
            string kind = colon > 0 ? word.Substring(0, colon) : word, arg = colon > 0 ? word.Substring(colon + 1) : "";
            switch (kind)
            {
                case "open":
                    ((IZBaseApp)app).OpenFile2(arg, false, true, out bool _);
                    break;
                case "select":
                    app.ActivePage.SelectItem(app.ActivePage.FindShape(arg) ?? throw new ArgumentException("select: no shape '" + arg + "' in the scene"));
                    break;
                case "close":
                    ((IZDoc)app.ActivePage).Close2(true);
                    break;
                default:
                    return false;
            }
            WaitForWindows();   // the check-out offer's wait dialog
            Console.WriteLine(word);
            return true;
        }

        /// <summary>The host's loop runs while a window that a step or a command click opened (a wait
        /// dialog, a modeless form) is open.</summary>
        internal static void WaitForWindows()
        {
            while (System.Windows.Forms.Application.OpenForms.Cast<System.Windows.Forms.Form>().Any(f => f.Visible)) { System.Windows.Forms.Application.DoEvents(); System.Threading.Thread.Sleep(20); }
        }

        /// <summary>The tree browser's view of the add-ins' icons: one line a shape that has one.</summary>
        public static void WriteTreeIcons(Application app, TextWriter w)
        {
            foreach (var pair in app.TreeIcons())
                w.WriteLine("tree icon " + pair.Key.Name + ": " + pair.Value.GetType().Name);
        }
    }
}
