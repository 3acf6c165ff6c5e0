// Stand-in for Infragistics.Win.UltraWinEditors, UltraWinProgressBar, UltraWinToolTip and
// UltraWinCalcManager: the colour picker (a button that opens a ColorDialog), the text editor with
// drop-down buttons (a TextBox whose button drops the given control down), the track bar and progress
// bar (their WinForms namesakes), the tool-tip manager (a WinForms ToolTip) and the calculation
// manager component. Only the members parts 024, 040 and 041 use.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinEditors
{
    public enum TrackBarViewStyle { Default, Office2007 }

    /// <summary>Shows the chosen colour and its name; a click opens a ColorDialog.</summary>
    public class UltraColorPicker : Button, ISupportInitialize
    {
        Color color = Color.Black;

        public UltraColorPicker() { TextAlign = ContentAlignment.MiddleRight; ShowColor(); }

        public Color Color
        {
            get => color;
            set
            {
                if (color == value) return;
                color = value;
                Text = new ColorConverter().ConvertToString(value);   // "Red", or "255, 0, 0" for a colour without a name
                ShowColor();
                ColorChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler ColorChanged;

        void ShowColor()
        {
            var swatch = new Bitmap(16, 16);
            using (var g = Graphics.FromImage(swatch)) { g.Clear(color); g.DrawRectangle(Pens.Black, 0, 0, 15, 15); }
            Image?.Dispose();
            Image = swatch;
            ImageAlign = ContentAlignment.MiddleLeft;
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            using (var dlg = new ColorDialog { Color = color, FullOpen = true })
                if (dlg.ShowDialog(FindForm()) == DialogResult.OK) Color = dlg.Color;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A button of a text editor that drops its Control down below the editor.</summary>
    public class DropDownEditorButton
    {
        public Control Control { get; set; }

        internal void DropDown(Control editor)
        {
            if (Control == null) return;
            var host = new ToolStripControlHost(Control) { AutoSize = false, Size = new Size(Math.Max(editor.Width, Control.Width), Math.Max(Control.Height, 150)) };
            var drop = new ToolStripDropDown { Padding = Padding.Empty };
            drop.Items.Add(host);
            drop.Show(editor, new Point(0, editor.Height));
        }
    }

    public class EditorButtonsCollection
    {
        readonly UltraTextEditor owner;
        readonly List<DropDownEditorButton> items = new List<DropDownEditorButton>();
        internal EditorButtonsCollection(UltraTextEditor owner) { this.owner = owner; }
        public int Count => items.Count;
        public DropDownEditorButton this[int index] => items[index];

        public void Add(DropDownEditorButton button)
        {
            items.Add(button);
            var b = new Button { Dock = DockStyle.Right, Width = 18, Cursor = Cursors.Default, TabStop = false };
            b.Paint += (s, e) => ControlPaint.DrawComboButton(e.Graphics, b.ClientRectangle, b.Enabled ? ButtonState.Normal : ButtonState.Inactive);
            b.Click += (s, e) => button.DropDown(owner);
            owner.Controls.Add(b);
        }
    }

    public class UltraTextEditor : TextBox, ISupportInitialize
    {
        public UltraTextEditor() { ButtonsRight = new EditorButtonsCollection(this); }
        public EditorButtonsCollection ButtonsRight { get; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class TrackBarButtonSettings
    {
        public DefaultableBoolean ShowIncrementButtons { get; set; }
        public DefaultableBoolean ShowMinMaxButtons { get; set; }
    }

    public class TrackBarMidpointSettings
    {
        public DefaultableBoolean Visible { get; set; }
    }

    public class UltraTrackBar : TrackBar
    {
        public UltraTrackBar() { TickStyle = TickStyle.None; }
        public int MinValue { get => Minimum; set => Minimum = value; }
        public int MaxValue { get => Maximum; set => Maximum = value; }
        public AlphaBlendMode AlphaBlendMode { get; set; }
        public Appearance Appearance { get; set; }
        public Color BackColorInternal { get; set; }
        public TrackBarViewStyle ViewStyle { get; set; }
        public TrackBarButtonSettings ButtonSettings { get; } = new TrackBarButtonSettings();
        public TrackBarMidpointSettings MidpointSettings { get; } = new TrackBarMidpointSettings();

        /// <summary>A TrackBar takes no transparent background; a transparent colour is ignored.</summary>
        public override Color BackColor { get => base.BackColor; set { if (value.A == 255) base.BackColor = value; } }
    }
}

namespace Infragistics.Win.UltraWinProgressBar
{
    public class UltraProgressBar : ProgressBar { }
}

namespace Infragistics.Win.UltraWinToolTip
{
    public class UltraToolTipInfo
    {
        public UltraToolTipInfo() { }
        public UltraToolTipInfo(string toolTipText, ToolTipImage toolTipImage, string toolTipTitle, DefaultableBoolean enabled)
        {
            ToolTipText = toolTipText; ToolTipImage = toolTipImage; ToolTipTitle = toolTipTitle; Enabled = enabled;
        }
        public string ToolTipText { get; set; }
        public string ToolTipTitle { get; set; }
        public ToolTipImage ToolTipImage { get; set; }
        public DefaultableBoolean Enabled { get; set; }
    }

    /// <summary>Shows each control's tool tip through a WinForms ToolTip.</summary>
    public class UltraToolTipManager : Component
    {
        readonly ToolTip tip = new ToolTip();

        public UltraToolTipManager() { }
        public UltraToolTipManager(IContainer container) { container?.Add(this); }

        public Control ContainingControl { get; set; }

        public void SetUltraToolTip(Control control, UltraToolTipInfo info)
        {
            string text = info == null || info.Enabled == DefaultableBoolean.False ? null
                : string.IsNullOrEmpty(info.ToolTipTitle) ? info.ToolTipText : info.ToolTipTitle + "\n" + info.ToolTipText;
            tip.SetToolTip(control, text);
        }

        protected override void Dispose(bool disposing) { if (disposing) tip.Dispose(); base.Dispose(disposing); }
    }
}

namespace Infragistics.Win.UltraWinCalcManager
{
    /// <summary>The calculation manager of a form. The stand-in grid computes its formula columns
    /// itself, so taking a control in or out of the calculations changes nothing here.</summary>
    public class UltraCalcManager : Component, ISupportInitialize
    {
        public UltraCalcManager() { }
        public UltraCalcManager(IContainer container) { container?.Add(this); }

        public Control ContainingControl { get; set; }
        public void SetUseInCalcManager(Control control, bool value) { }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
