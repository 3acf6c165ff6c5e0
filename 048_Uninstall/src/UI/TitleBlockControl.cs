/*
 * Draws the title block of a wizard page: OnPaint writes the title in bold at the left, vertically
 * centred and cut off with an ellipsis when too wide, then a gray-to-light-gray line two pixels
 * above the bottom edge. Setting Title repaints the control, and Transparent switches BackColor
 * between Color.Transparent and Color.Empty.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Uninstall.UI
{
    /// <summary>
    /// The title block at the top of a wizard page: the page title in bold over a separating line.
    /// With Transparent set, the page's background picture shows through.
    /// </summary>
    public class TitleBlockControl : System.Windows.Forms.UserControl
    {
        private string m_title = string.Empty;
        private bool m_transparent = false;

        public TitleBlockControl()
        {
            // BackColor accepts Color.Transparent only with SupportsTransparentBackColor set, and
            // ResizeRedraw repaints on resize because both the text rectangle and the line follow
            // Width and Height.
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.ResizeRedraw, true);
        }

        public string Title
        {
            get { return m_title; }
            set
            {
                // A null title is stored as empty, so OnPaint always has a string to draw.
                m_title = value ?? string.Empty;
                Invalidate();
            }
        }

        public bool Transparent
        {
            get { return m_transparent; }
            set
            {
                m_transparent = value;
                BackColor = value ? Color.Transparent : Color.Empty;
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (Font font = new Font(Font, FontStyle.Bold))
            {
                // The text box is inset 3 pixels at each side, and its bottom 3 pixels are left
                // free for the line.
                TextRenderer.DrawText(e.Graphics, m_title, font, new Rectangle(3, 0, Width - 6, Height - 3), ForeColor,
                    TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            }
            using (Brush ln = new LinearGradientBrush(new Point(0, 0), new Point(Width, 0), Color.Gray, Color.LightGray))
            {
                using (Pen p = new Pen(ln))
                {
                    e.Graphics.DrawLine(p, new Point(3, Height - 2), new Point(Width - 3, Height - 2));
                }
            }
        }
    }
}
