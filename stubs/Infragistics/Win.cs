// Stand-in for Infragistics.Win (the shared appearance and element types of the Infragistics
// WinForms controls): only what parts 014, 024, 040, 041, 042 and 047 use. Appearances are plain
// property bags; the stand-in controls read the colours they can show (grid rows and cells).
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public enum DefaultableBoolean { Default, True, False }
    public enum Alpha { Default, Opaque, Transparent }
    public enum AlphaBlendMode { Default, On }
    public enum UIElementBorderStyle { Default, None, Dotted, Solid }
    public enum GradientStyle { Default, None, Vertical, Horizontal }
    public enum GradientAlignment { Default, Element }
    public enum TextTrimming { Default, None, EllipsisCharacter }
    public enum HeaderStyle { Default, Standard, WindowsXPCommand }
    public enum ToolTipImage { Default, None }
    public enum DropDownResizeHandleStyle { Default, None, VerticalResize }

    /// <summary>A set of display properties as the designers set them.</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Appearance : Component
    {
        public Color BackColor { get; set; } = Color.Empty;
        public Color BackColor2 { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Empty;
        public Color BorderColor { get; set; } = Color.Empty;
        public GradientStyle BackGradientStyle { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public Alpha BackColorAlpha { get; set; }
        public Alpha ForegroundAlpha { get; set; }
        public Alpha ThemedElementAlpha { get; set; }
        public object Image { get; set; }
        public string TextHAlignAsString { get; set; }
        public TextTrimming TextTrimming { get; set; }
        public FontData FontData { get; } = new FontData();
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class FontData
    {
        public string BoldAsString { get; set; }
    }

    /// <summary>A displayed part of a control, as found by <see cref="ElementFromPoint"/>.</summary>
    public class UIElement
    {
        public UIElement(Control control, Rectangle rect) { Control = control; Rect = rect; }
        public Control Control { get; }
        public Rectangle Rect { get; }
        public virtual UIElement ElementFromPoint(Point point) => Rect.Contains(point) ? this : null;
    }
}

namespace Infragistics.Win.Layout
{
    public enum GridBagLayoutAllowMoving { Default, None, AllowAll }
}
