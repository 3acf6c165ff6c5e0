// Stand-in for Infragistics.Win.Misc and Infragistics.Win.UltraWinListView: the drop-down button
// (a Button that drops its popup container's control down below itself), the popup control
// container, and the list view (a WinForms ListView). Only the members part 042 uses.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.Misc
{
    /// <summary>Shows its PopupControl in a drop-down under the control that opens it.</summary>
    public class UltraPopupControlContainer : Component
    {
        ToolStripDropDown drop;

        public UltraPopupControlContainer() { }
        public UltraPopupControlContainer(IContainer container) { container?.Add(this); }

        public Control PopupControl { get; set; }
        public Size PreferredDropDownSize { get; set; }
        /// <summary>
        /// The resize handle style is only stored here, and the drop-down shows no grip.
        /// Infragistics draws the chosen resize handle on its drop-down.
        /// </summary>
        public DropDownResizeHandleStyle DropDownResizeHandleStyle { get; set; }

        internal void Show(Control owner)
        {
            if (PopupControl == null) return;
            Size size = PreferredDropDownSize.IsEmpty ? PopupControl.Size : PreferredDropDownSize;
            var host = new ToolStripControlHost(PopupControl) { AutoSize = false, Size = size, Margin = Padding.Empty };
            drop = new ToolStripDropDown { Padding = Padding.Empty };
            drop.Items.Add(host);
            drop.Closed += (s, e) => drop.Items.Clear();
            drop.Show(owner, new Point(0, owner.Height));
        }
    }

    public class UltraDropDownButton : Button
    {
        public UltraPopupControlContainer PopupItemProvider { get; set; }
        public string PopupItemKey { get; set; }
        public Size ImageSize { get; set; }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            PopupItemProvider?.Show(this);
        }
    }
}

namespace Infragistics.Win.UltraWinListView
{
    public enum SelectionType { Default, Single, Extended }
    public enum UltraListViewStyle { Default, Thumbnails }

    public class UltraListViewItemSettings
    {
        readonly ListView owner;
        internal UltraListViewItemSettings(ListView owner) { this.owner = owner; }
        public bool HideSelection { get => owner.HideSelection; set => owner.HideSelection = value; }
        public bool HotTracking { get => owner.HotTracking; set => owner.HotTracking = value; }
        public Appearance SelectedAppearance { get; set; }
        public SelectionType SelectionType { get => owner.MultiSelect ? SelectionType.Extended : SelectionType.Single; set => owner.MultiSelect = value == SelectionType.Extended; }
    }

    public class UltraListViewIconsSettings
    {
        public Size ImageSize { get; set; }
        public Size ItemSize { get; set; }
        public Size Spacing { get; set; }
    }

    public class UltraListView : ListView, ISupportInitialize
    {
        UltraListViewStyle view;

        public UltraListView() { ItemSettings = new UltraListViewItemSettings(this); }

        public UltraListViewItemSettings ItemSettings { get; }
        public UltraListViewIconsSettings ViewSettingsIcons { get; } = new UltraListViewIconsSettings();
        public UltraListViewIconsSettings ViewSettingsThumbnails { get; } = new UltraListViewIconsSettings();
        /// <summary>
        /// Appearance, SelectedAppearance and the icon and thumbnail sizes are only stored in this
        /// stub and are never applied to the ListView. The Infragistics list view draws with them.
        /// </summary>
        public Appearance Appearance { get; set; }

        /// <summary>Thumbnails show as large icons.</summary>
        public new UltraListViewStyle View
        {
            get => view;
            set { view = value; base.View = System.Windows.Forms.View.LargeIcon; }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
