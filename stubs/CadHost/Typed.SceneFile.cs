// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The scene-file lines of
// what the typed API keeps (see the format at the top of SceneFile.cs): custom properties, BOM
// fields, hidden, the external link and link groups, a part's material and density.
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace CadHost
{
    public static partial class SceneFile
    {
        private static void WriteCustom(CustomProperties props, TextWriter w, string indent)
        {
            foreach (var p in props.m_items) w.WriteLine(indent + "custom " + Quote(p.Name) + " " + Value(p.Value));
        }

        private static void WriteTyped(Shape s, TextWriter w)
        {
            var bom = new List<string>();
            if (s.BOMDescription != "") bom.Add("description " + Quote(s.BOMDescription));
            if (!s.IncludedInBOM) bom.Add("included false");
            if (s.UseUserSetBOMQuantity) bom.Add("quantity " + s.UserSetBOMQuantity.ToString("R", Inv));
            if (!s.ExpandedInBOM) bom.Add("expanded false");
            if (s.CountParentNotIncludedInBOM) bom.Add("countparent true");
            if (bom.Count > 0) w.WriteLine("  bom " + string.Join(" ", bom));
            if (s.IsHidden) w.WriteLine("  hidden");
            if (s.ExternalLink != "") w.WriteLine("  link " + Quote(s.ExternalLink));
            if (s.Material != "") w.WriteLine("  material " + Quote(s.Material)); // Part014.cs
            if (s.Density != 0) w.WriteLine("  density " + s.Density.ToString("R", Inv)); // Part014.cs
            if (s.LinkGroup != null) w.WriteLine("  linkgroup " + s.LinkGroup.Number);
            WriteCustom(s.CustomProperties, w, "  ");
            WriteExtensionObjects(s, w); // Part041.cs
        }

        /// <summary>Reads a line of the typed API's kinds; false for any other kind.</summary>
        private static bool ReadTyped(List<string> t, Page page, Shape shape, Dictionary<int, LinkGroup> groups)
        {
            switch (t[0])
            {
                case "custom":
                    (shape?.CustomProperties ?? page.CustomProperties).AddCustomProp(t[1], ParseValue(t, 2), true);
                    return true;
                case "bom":
                    var o = Options(t, 1);
                    if (o.TryGetValue("description", out var d)) shape.BOMDescription = d;
                    if (o.TryGetValue("included", out var i)) shape.IncludedInBOM = bool.Parse(i);
                    if (o.TryGetValue("quantity", out var q)) { shape.UseUserSetBOMQuantity = true; shape.UserSetBOMQuantity = double.Parse(q, Inv); }
                    if (o.TryGetValue("expanded", out var e)) shape.ExpandedInBOM = bool.Parse(e);
                    if (o.TryGetValue("countparent", out var c)) shape.CountParentNotIncludedInBOM = bool.Parse(c);
                    return true;
                case "hidden": shape.IsHidden = true; return true;
                case "link": shape.ExternalLink = t[1]; return true;
                case "material": shape.Material = t[1]; return true; // Part014.cs
                case "density": shape.Density = double.Parse(t[1], Inv); return true; // Part014.cs
                case "edo": ReadExtensionObject(shape, t[1]); return true; // Part041.cs
                case "linkgroup":
                    int n = int.Parse(t[1], Inv);
                    if (!groups.TryGetValue(n, out var group)) groups[n] = group = new LinkGroup();
                    group.Members.Add(shape);
                    shape.LinkGroup = group;
                    return true;
                default: return false;
            }
        }
    }
}
