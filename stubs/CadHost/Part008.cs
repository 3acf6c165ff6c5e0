// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the rectangular
// pattern (008) calls on its shapes: a copy beside a shape, the links of a shape, and the size
// box fitted to the child shapes (ResetSizeBox). A copy put into a history is Part018.cs's.
using System.Linq;

namespace CadHost
{
    public partial class Shape
    {
        /// <summary>A copy of the shape and everything under it, beside it (same parent and
        /// holder); with linked it joins the shape's link group.</summary>
        public Shape Copy(bool linked = false)
        {
            var copy = CopyTo(Parent);
            if (linked)
            {
                if (LinkGroup == null) { LinkGroup = new LinkGroup(); LinkGroup.Members.Add(this); }
                copy.LinkGroup = LinkGroup;
                LinkGroup.Members.Add(copy);
            }
            return copy;
        }

        /// <summary>Whether the shape links to a file (an imported, linked shape).</summary>
        public bool ExternallyLinked => ExternalLink != "";

        /// <summary>Takes the shape out of its link group and drops its link to a file.</summary>
        public void Unlink()
        {
            Element.Unlink();
            ExternalLink = "";
        }

        /// <summary>The size box (component 1) fitted to the boxes of the child shapes that have
        /// one, in this shape's frame; a shape without such children keeps its box.</summary>
        internal void FitSizeBoxToChildren()
        {
            var boxes = m_children.Where(c => c.Component(1) != null).Select(c => c.BoundingBox).ToList();
            var sizeBox = Component(1);
            if (boxes.Count == 0 || sizeBox == null) return;
            sizeBox.Variable(1).Value = boxes.Max(b => b.MaxX) - boxes.Min(b => b.MinX);
            sizeBox.Variable(2).Value = boxes.Max(b => b.MaxY) - boxes.Min(b => b.MinY);
            sizeBox.Variable(3).Value = boxes.Max(b => b.MaxZ) - boxes.Min(b => b.MinZ);
        }
    }
}
