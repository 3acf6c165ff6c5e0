// Stand-in for the HOOPS 3D toolkit's WinForms panel and form (hoops_panel), which are not available here:
// a control that paints its view's scene and passes the left-button drag to the current operator, and a
// form that holds one such panel.
using System.Drawing;
using System.Windows.Forms;

namespace hoops_panel
{
    public class HNPanel : UserControl
    {
        public HBaseModel m_pHModel;
        public HBaseView m_pHView;
        HBaseOperator m_pOperator;

        public HNPanel()
        {
            Dock = DockStyle.Fill;
            DoubleBuffered = true;
            BackColor = Color.White;
        }

        public void SetCurrentOperator(HBaseOperator op)
        {
            m_pOperator = op;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            m_pHView?.Render(e.Graphics, ClientRectangle);
            m_pOperator?.DrawFeedback(e.Graphics);
        }

        protected override void OnResize(System.EventArgs e)
        {
            base.OnResize(e);
            m_pHView?.AdjustAxisWindow();
            Invalidate();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button == MouseButtons.Left) m_pOperator?.OnLButtonDown(e.Location);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (e.Button == MouseButtons.Left) m_pOperator?.OnLButtonDownAndMove(e.Location);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Left) m_pOperator?.OnLButtonUp(e.Location);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) m_pHView?.Dispose();
            base.Dispose(disposing);
        }
    }

    public class HNForm : Form
    {
        public HNPanel m_pHNPanel;
    }
}
