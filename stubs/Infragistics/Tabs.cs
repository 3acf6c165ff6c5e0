// Stand-in for Infragistics.Win.UltraWinTabControl: the tab control on a WinForms TabControl. Each
// UltraTab owns an UltraTabPageControl (a TabPage); the shared controls page is moved into whichever
// tab is selected, so its controls show on every tab. Only the members parts 014, 040, 041 and 042 use.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinTabs
{
    public enum TabOrientation { Default, TopLeft, BottomLeft, RightTop }
    public enum TabLayoutStyle { Default, SingleRowFixed }
}

namespace Infragistics.Win.UltraWinTabControl
{
    using Infragistics.Win.UltraWinTabs;

    public enum UltraTabControlStyle { Default, Office2010 }

    public class UltraTabPageControl : TabPage
    {
        internal UltraTab Tab;
    }

    public class UltraTabSharedControlsPage : Panel
    {
        public UltraTabSharedControlsPage() { Dock = DockStyle.Fill; }
    }

    public class UltraTab : Component
    {
        string text = "";
        bool visible = true;
        internal UltraTabControl Owner;

        public UltraTab() { }
        public UltraTab(string key, string text) { Key = key; Text = text; }

        public string Key { get; set; } = "";
        public object Tag { get; set; }
        public string ForceApplyResources { get; set; }
        /// <summary>
        /// Tab appearances are only stored in this stub, so the WinForms tab draws without them.
        /// The Infragistics tab paints its header and client area from them.
        /// </summary>
        public Appearance Appearance { get; set; }
        public Appearance ClientAreaAppearance { get; set; }
        public UltraTabPageControl TabPage { get; set; }
        public string Text { get => text; set { text = value ?? ""; if (TabPage != null) TabPage.Text = text; } }
        public int Index => Owner == null ? -1 : Owner.Tabs.IndexOf(this);

        public bool Visible
        {
            get => visible;
            set { visible = value; Owner?.SyncPages(); }
        }

        public bool Selected
        {
            get => Owner != null && Owner.SelectedTab == this;
            set { if (value && Owner != null) Owner.SelectedTab = this; }
        }
    }

    public class UltraTabsCollection : IEnumerable
    {
        readonly List<UltraTab> items = new List<UltraTab>();
        readonly UltraTabControl owner;
        internal UltraTabsCollection(UltraTabControl owner) { this.owner = owner; }

        public int Count => items.Count;
        public UltraTab this[int index] => items[index];
        public UltraTab this[string key] => items.Find(t => t.Key == key) ?? throw new ArgumentException("No tab has the key " + key);
        public int IndexOf(UltraTab tab) => items.IndexOf(tab);

        public UltraTab Add(string key, string text)
        {
            var tab = new UltraTab(key, text);
            AddRange(new[] { tab });
            return tab;
        }

        public void AddRange(UltraTab[] tabs)
        {
            foreach (var tab in tabs)
            {
                if (tab.TabPage == null) tab.TabPage = new UltraTabPageControl();
                tab.TabPage.Tab = tab;
                tab.TabPage.Text = tab.Text;
                tab.Owner = owner;
                items.Add(tab);
            }
            owner.SyncPages();
        }

        public void RemoveAt(int index)
        {
            var tab = items[index];
            items.RemoveAt(index);
            tab.Owner = null;
            tab.TabPage.Tab = null;
            owner.SyncPages();
        }

        public void Clear()
        {
            foreach (var tab in items) { tab.Owner = null; tab.TabPage.Tab = null; }
            items.Clear();
            owner.SyncPages();
        }

        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab previousSelectedTab, UltraTab tab) { PreviousSelectedTab = previousSelectedTab; Tab = tab; }
        public UltraTab PreviousSelectedTab { get; }
        public UltraTab Tab { get; }
    }

    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);

    public class UltraTabControl : TabControl, ISupportInitialize
    {
        UltraTabSharedControlsPage sharedPage;
        UltraTab selectedTab;
        bool syncing;
        TabOrientation orientation;

        public UltraTabControl() { Tabs = new UltraTabsCollection(this); }
        public void BeginInit() { }
        public void EndInit() { }

        public UltraTabsCollection Tabs { get; }
        public List<Control> SharedControls { get; } = new List<Control>();
        /// <summary>
        /// These appearances are kept but not applied to the TabControl. The Infragistics control
        /// paints its tabs and client area with them.
        /// </summary>
        public new Appearance Appearance { get; set; }
        public Appearance ActiveTabAppearance { get; set; }
        public Appearance ClientAreaAppearance { get; set; }
        /// <summary>
        /// Style, TabLayoutStyle and MinTabWidth are stored but have no effect on the WinForms tab
        /// strip. Infragistics uses them to style the tabs, lay them out and set their minimum
        /// width.
        /// </summary>
        public UltraTabControlStyle Style { get; set; }
        public TabLayoutStyle TabLayoutStyle { get; set; }
        public int MinTabWidth { get; set; }

        public TabOrientation TabOrientation
        {
            get => orientation;
            set
            {
                orientation = value;
                Alignment = value == TabOrientation.BottomLeft ? TabAlignment.Bottom : value == TabOrientation.RightTop ? TabAlignment.Right : TabAlignment.Top;
            }
        }

        public UltraTabSharedControlsPage SharedControlsPage
        {
            get => sharedPage;
            set { sharedPage = value; PlaceSharedPage(); }
        }

        public UltraTab SelectedTab
        {
            get => selectedTab;
            set
            {
                if (value == null || value.Owner != this) return;
                if (value.TabPage.Parent == this) base.SelectedTab = value.TabPage;
                SetSelected(value);
            }
        }

        public event SelectedTabChangedEventHandler SelectedTabChanged;

        void SetSelected(UltraTab tab)
        {
            if (tab == selectedTab) return;
            var previous = selectedTab;
            selectedTab = tab;
            PlaceSharedPage();
            if (tab != null) SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(previous, tab));
        }

        /// <summary>Shows the pages of the visible tabs in the order of Tabs.</summary>
        internal void SyncPages()
        {
            syncing = true;
            try
            {
                var wanted = new List<TabPage>();
                foreach (UltraTab t in Tabs) if (t.Visible) wanted.Add(t.TabPage);
                bool same = TabPages.Count == wanted.Count;
                for (int i = 0; same && i < wanted.Count; i++) same = TabPages[i] == wanted[i];
                if (!same)
                {
                    TabPages.Clear();
                    foreach (var p in wanted) TabPages.Add(p);
                }
            }
            finally { syncing = false; }
            if (selectedTab != null && (selectedTab.Owner != this || !selectedTab.Visible)) selectedTab = null;
            UltraTab current = (base.SelectedTab as UltraTabPageControl)?.Tab;
            if (selectedTab != null && base.SelectedTab != selectedTab.TabPage) base.SelectedTab = selectedTab.TabPage;
            else if (selectedTab == null && current != null) SetSelected(current);
            PlaceSharedPage();
        }

        void PlaceSharedPage()
        {
            if (sharedPage == null) return;
            var page = selectedTab?.TabPage;
            if (page == null || sharedPage.Parent == page) return;
            sharedPage.Parent?.Controls.Remove(sharedPage);
            page.Controls.Add(sharedPage);
            sharedPage.SendToBack();
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (syncing) return;
            var tab = (base.SelectedTab as UltraTabPageControl)?.Tab;
            if (tab != null) SetSelected(tab);
        }

        protected override Control.ControlCollection CreateControlsInstance() => new TabControlsCollection(this);

        /// <summary>Takes the designer's pages and shared page: a page shows once its tab is added.</summary>
        class TabControlsCollection : TabControl.ControlCollection
        {
            readonly UltraTabControl owner;
            public TabControlsCollection(UltraTabControl owner) : base(owner) { this.owner = owner; }

            public override void Add(Control value)
            {
                if (value is UltraTabSharedControlsPage shared) { owner.SharedControlsPage = shared; return; }
                if (value is UltraTabPageControl page && (page.Tab == null || page.Tab.Owner != owner)) return;
                base.Add(value);
            }
        }
    }
}
