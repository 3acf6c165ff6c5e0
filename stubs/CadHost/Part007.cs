// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the helix (007) calls
// on its loft: the shape's linked copies, a new section of the loft, the match points of a
// section's paths and the page's drawing switch. The stand-in builds no loft geometry.
using System.Collections.Generic;
using System.Linq;

namespace CadHost
{
    public partial class Shape
    {
        /// <summary>The shape and the shapes linked to it (its link group), 1-based.</summary>
        public ItemList Links => new ItemList(new[] { this }.Concat(LinkGroup?.Members.Where(s => s != this) ?? Enumerable.Empty<Shape>()));
    }

    public partial class Component
    {
        /// <summary>Of a loft component (30): a new section (a profile shape with its position)
        /// in the shape's profile group (29), made section number index (1-based); after the last
        /// section when index is beyond it.</summary>
        public Shape InsertSection(int index)
        {
            var group = Shape.Component(DordaTra.EyeShapeComponentTypes.eyeProfileGroupComponent, true);
            var before = group.Shapes().Cast<Shape>().ElementAtOrDefault(index - 1);
            var section = group.Shapes().Add(DordaTra.EyeShapeTypes.eyeProfileShape);
            section.Components(DordaTra.EyeShapeComponentTypes.eyeComponentPosition).Add();
            if (before != null)
            {
                Shape.m_children.Remove(section);
                Shape.m_children.Insert(Shape.m_children.IndexOf(before), section);
            }
            return section;
        }

        /// <summary>Of a path of a loft section: the path takes part in match point number (the
        /// same number on every section is matched), at its vertex given.</summary>
        public void SetMatchPoint(int number, int vertex) => Set("MatchPoint" + number, vertex);
    }

    public partial class Page
    {
        /// <summary>Whether the page redraws as the scene changes; the stand-in draws nothing.</summary>
        public bool Draw { get; set; } = true;
    }
}
