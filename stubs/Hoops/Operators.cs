// Stand-in for the HOOPS 3D toolkit's interactive operators, which are not available here. The panel
// passes the left-button drag to the current operator: orbit the camera, or create a sphere, cylinder or
// cone in the model (press at the centre, drag out the radius; cylinder and cone stand along the view's
// up direction, twice the radius high), or add a note to the view's markup (press at the point, release
// where the note goes, type it, Enter).
using System;
using System.Drawing;
using System.Windows.Forms;

public class HBaseOperator
{
    protected readonly HBaseView m_pView;
    protected Point m_start, m_current;
    protected bool m_dragging;

    public HBaseOperator(HBaseView view)
    {
        m_pView = view;
    }

    internal virtual void OnLButtonDown(Point p)
    {
        m_start = m_current = p;
        m_dragging = true;
    }

    internal virtual void OnLButtonDownAndMove(Point p)
    {
        m_current = p;
        m_pView.Update();
    }

    internal virtual void OnLButtonUp(Point p)
    {
        m_current = p;
        m_dragging = false;
        m_pView.Update();
    }

    /// <summary>Rubber band drawn over the view while dragging.</summary>
    internal virtual void DrawFeedback(Graphics g)
    {
    }

    internal HProjection Projection => m_pView.Projection(m_pView.Window.ClientRectangle);
}

public class HOpCameraManipulate : HBaseOperator
{
    public HOpCameraManipulate(HBaseView view) : base(view)
    {
    }

    /// <summary>Turns the camera around its target: sideways about the up direction, up and down about the right one.</summary>
    internal override void OnLButtonDownAndMove(Point p)
    {
        HCamera camera = m_pView.Camera;
        HProjection view = Projection;
        HPoint right = view.Right, up = view.Up;
        camera.Position = camera.Target + Rotate(Rotate(camera.Position - camera.Target, up, -(p.X - m_current.X) * 0.01), right, -(p.Y - m_current.Y) * 0.01);
        camera.Up = Rotate(up, right, -(p.Y - m_current.Y) * 0.01);
        base.OnLButtonDownAndMove(p);
    }

    static HPoint Rotate(HPoint v, HPoint axis, double angle)
    {
        HPoint k = axis.Normalized;
        return v * Math.Cos(angle) + k.Cross(v) * Math.Sin(angle) + k * (k.Dot(v) * (1 - Math.Cos(angle)));
    }
}

/// <summary>Press at the centre, drag out the radius; the shape goes into the model on release.</summary>
public abstract class HOpCreateShape : HBaseOperator
{
    protected HOpCreateShape(HBaseView view) : base(view)
    {
    }

    protected abstract HGeometry Shape(HPoint center, double radius, HPoint up);

    internal override void OnLButtonUp(Point p)
    {
        HProjection view = Projection;
        HPoint center = view.ToWorld(m_start);
        double radius = (view.ToWorld(p) - center).Length;
        if (radius * view.Scale >= 2)
        {
            m_pView.Model.Segment.Geometry.Add(Shape(center, radius, view.Up));
            SceneDb.MarkRedraw();
        }
        base.OnLButtonUp(p);
    }

    internal override void DrawFeedback(Graphics g)
    {
        if (!m_dragging) return;
        float r = (float)Math.Sqrt(Math.Pow(m_current.X - m_start.X, 2) + Math.Pow(m_current.Y - m_start.Y, 2));
        using (var pen = new Pen(Color.Gray) { DashStyle = System.Drawing.Drawing2D.DashStyle.Dash })
            g.DrawEllipse(pen, m_start.X - r, m_start.Y - r, 2 * r, 2 * r);
    }
}

public class HOpCreateSphere : HOpCreateShape
{
    public HOpCreateSphere(HBaseView view) : base(view)
    {
    }

    protected override HGeometry Shape(HPoint center, double radius, HPoint up) => new HSphere(center, radius);
}

public class HOpCreateCylinder : HOpCreateShape
{
    public HOpCreateCylinder(HBaseView view) : base(view)
    {
    }

    protected override HGeometry Shape(HPoint center, double radius, HPoint up) => new HCylinder(center, center + up * (2 * radius), radius);
}

public class HOpCreateCone : HOpCreateShape
{
    public HOpCreateCone(HBaseView view) : base(view)
    {
    }

    protected override HGeometry Shape(HPoint center, double radius, HPoint up) => new HCone(center, center + up * (2 * radius), radius);
}

public class HOpMarkupAnnotate : HBaseOperator
{
    TextBox m_edit;

    public HOpMarkupAnnotate(HBaseView view) : base(view)
    {
    }

    /// <summary>Opens a text box where the note goes; Enter puts the leader and the note into the markup.</summary>
    internal override void OnLButtonUp(Point p)
    {
        base.OnLButtonUp(p);
        m_edit?.Dispose();
        HProjection view = Projection;
        HPoint anchor = view.ToWorld(m_start), position = view.ToWorld(p);
        var edit = new TextBox { Location = p, Width = 160 };
        edit.KeyDown += (sender, e) =>
        {
            if (e.KeyCode == Keys.Enter && edit.Text.Length > 0)
            {
                m_pView.Markup.Geometry.Add(new HPolyline(new System.Collections.Generic.List<HPoint> { anchor, position }));
                m_pView.Markup.Geometry.Add(new HText(position, edit.Text));
                SceneDb.MarkRedraw();
            }
            if (e.KeyCode == Keys.Enter || e.KeyCode == Keys.Escape)
            {
                e.SuppressKeyPress = true;
                edit.Dispose();
                m_pView.Update();
            }
        };
        m_edit = edit;
        m_pView.Window.Controls.Add(edit);
        edit.Focus();
    }

    internal override void DrawFeedback(Graphics g)
    {
        if (m_dragging) g.DrawLine(Pens.Gray, m_start, m_current);
    }
}
