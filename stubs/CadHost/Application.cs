// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The application object
// that the hosted parts reach late-bound: its pages (scenes), settings and the add-in commands.
using System.Collections;
using System.Collections.Generic;

namespace CadHost
{
    public partial class Application
    {
        public Application()
        {
            Pages = new PageList(this);
            Pages.Add();
            Running = this; // Part041.cs
        }

        public PageList Pages { get; }
        public PageList Documents => Pages;
        public Page ActivePage { get => m_activePage; set => SetActivePage(value); }   // Part033b.cs: ActiveDocChanged

        /// <summary>Decimal places the host's dialogs show; a setting of the host.</summary>
        public int DialogPrecision { get; set; } = 4;

        /// <summary>Attribute sets of the running application (not saved with a scene).</summary>
        public AttributeMgr AttributeMgr { get; } = new AttributeMgr();

        /// <summary>Commands that add-in servers made through their site, in order.</summary>
        public List<Command> Commands { get; } = new List<Command>();
    }

    /// <summary>The open pages (scenes); adding one makes it the active page.</summary>
    public partial class PageList : IEnumerable
    {
        private readonly Application m_app;
        private readonly List<Page> m_pages = new List<Page>();

        internal PageList(Application app) { m_app = app; }

        public int Count => m_pages.Count;
        public Page this[int index] => m_pages[index - 1];

        public Page Add(string name = null)
        {
            if (TryOpen(name, out var opened)) return opened;
            var page = new Page(m_app, name ?? "Scene" + (m_pages.Count + 1));
            m_pages.Add(page);
            m_app.ActivePage = page;
            m_app.OnDocumentCreated(page);   // Part033b.cs
            return page;
        }

        public void Remove(Page page)
        {
            m_app.OnDocumentPreClose(page);   // Part033b.cs
            m_pages.Remove(page);
            if (m_app.ActivePage == page) m_app.ActivePage = m_pages.Count > 0 ? m_pages[m_pages.Count - 1] : null;
            m_app.OnDocumentClosed(page);   // Part033b.cs
        }

        public IEnumerator GetEnumerator() => m_pages.GetEnumerator();
    }

    /// <summary>A command of an add-in: clicking it raises OnClick, as a ribbon button does.</summary>
    public partial class Command
    {
        public Command(string name, string caption = null) { Name = name; Caption = caption ?? name; }

        public string Name { get; set; }
        public string Caption { get; set; }
        public string ToolTip { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public event System.Action OnClick;

        public void Click() { if (Enabled) OnClick?.Invoke(); }
    }
}
