// Stand-in for the DXF library's readers and writers (not available here). DxfReader reads an ASCII DXF
// file: its layers, the plain entities (LINE, ARC, CIRCLE, LWPOLYLINE, POLYLINE, TEXT) of the model and
// of the paper layouts, and the layout names; other entities are skipped. DwgWriter writes the model in
// the ASCII DXF form, UTF-8 (the binary DWG format is not written here): header units and dimension settings,
// the layer and dimension style tables and the model-space entities. The reader reads what it writes.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using WW.Cad.Drawing;
using WW.Cad.Model;
using WW.Cad.Model.Entities;
using WW.Cad.Model.Tables;
using WW.Math;

namespace WW.Cad.IO
{
    public static class DxfReader
    {
        /// <summary>One object of the file: its type (the value of group 0) and its groups.</summary>
        class Record
        {
            public string Type;
            public readonly List<KeyValuePair<int, string>> Groups = new List<KeyValuePair<int, string>>();
            public string Get(int code, string dflt = null) { foreach (var g in Groups) if (g.Key == code) return g.Value; return dflt; }
            public double Num(int code, double dflt = 0) { var v = Get(code); return v == null ? dflt : double.Parse(v, CultureInfo.InvariantCulture); }
        }

        public static DxfModel Read(string fileName)
        {
            // Every file is decoded with Encoding.Default, whatever its $ACADVER or $DWGCODEPAGE
            // says. In the DXF format, text in files from AC1021 on is UTF-8, and older files use
            // the code page named in $DWGCODEPAGE; this reader looks at neither.
            string[] lines = File.ReadAllLines(fileName, Encoding.Default);
            if (lines.Length > 0 && (lines[0].StartsWith("AC10") || lines[0].StartsWith("AutoCAD Binary DXF")))
                throw new NotSupportedException(fileName + " is a binary drawing; only the ASCII DXF form is read.");

            var records = new List<Record>();
            for (int i = 0; i + 1 < lines.Length; i += 2)
            {
                int code = int.Parse(lines[i].Trim(), CultureInfo.InvariantCulture);
                string value = code == 1 ? lines[i + 1].TrimEnd() : lines[i + 1].Trim();
                if (code == 0) records.Add(new Record { Type = value });
                else if (records.Count > 0) records[records.Count - 1].Groups.Add(new KeyValuePair<int, string>(code, value));
            }

            var model = new DxfModel();
            var spaces = new Dictionary<string, DxfLayout>(StringComparer.OrdinalIgnoreCase) { { "*Model_Space", model.Layouts[0] } };
            var paper = new List<DxfLayout>();
            var tabs = new Dictionary<DxfLayout, int>();
            var blockRecords = new Dictionary<string, string>();   // handle -> block name
            DxfLayout Space(string block)
            {
                if (!spaces.TryGetValue(block, out var layout))
                {
                    layout = new DxfLayout(block.TrimStart('*'));
                    spaces.Add(block, layout);
                    paper.Add(layout);
                }
                return layout;
            }

            string section = null;
            DxfLayout target = null;        // where the entities being read go; null: skipped
            DxfPolyline2D polyline = null;  // a POLYLINE collecting its VERTEX records
            foreach (var r in records)
            {
                switch (r.Type)
                {
                    case "SECTION": section = r.Get(2); target = section == "ENTITIES" ? model.Layouts[0] : null; continue;
                    case "ENDSEC": section = null; target = null; continue;
                    case "SEQEND": polyline = null; continue;
                    case "VERTEX":
                        if (polyline != null) polyline.Vertices.Add(new DxfVertex2D(r.Num(10), r.Num(20)) { Bulge = r.Num(42) });
                        continue;
                }
                if (section == "TABLES")
                {
                    if (r.Type == "LAYER")
                    {
                        var layer = model.GetLayer(r.Get(2, "0"));
                        short index = short.Parse(r.Get(62, "7"), CultureInfo.InvariantCulture);
                        layer.Color = r.Get(420) != null ? Color.CreateFromRgb(int.Parse(r.Get(420), CultureInfo.InvariantCulture)) : Color.CreateFromColorIndex(System.Math.Abs(index));
                        layer.Enabled = index >= 0 && (int.Parse(r.Get(70, "0"), CultureInfo.InvariantCulture) & 1) == 0;
                    }
                    else if (r.Type == "BLOCK_RECORD" && r.Get(5) != null) blockRecords[r.Get(5)] = r.Get(2, "");
                }
                else if (section == "BLOCKS")
                {
                    if (r.Type == "BLOCK") target = r.Get(2, "").StartsWith("*Paper_Space", StringComparison.OrdinalIgnoreCase) ? Space(r.Get(2)) : null;
                    else if (r.Type == "ENDBLK") target = null;
                    else if (target != null) polyline = AddEntity(model, r, target) ?? polyline;
                }
                else if (section == "ENTITIES")
                {
                    polyline = AddEntity(model, r, r.Get(67) == "1" ? Space("*Paper_Space") : model.Layouts[0]) ?? polyline;
                }
                else if (section == "OBJECTS" && r.Type == "LAYOUT")
                {
                    // The block record of the layout is the first 330 after its AcDbLayout marker.
                    int marker = r.Groups.FindIndex(g => g.Key == 100 && g.Value == "AcDbLayout");
                    var owner = r.Groups.Skip(marker + 1).FirstOrDefault(g => g.Key == 330).Value;
                    if (marker < 0 || owner == null || !blockRecords.TryGetValue(owner, out var block)) continue;
                    var layout = Space(block);
                    if (layout == model.Layouts[0]) continue;
                    layout.Name = r.Get(1, layout.Name);
                    tabs[layout] = int.Parse(r.Get(71, "0"), CultureInfo.InvariantCulture);
                }
            }
            model.Layouts.AddRange(paper.OrderBy(l => tabs.TryGetValue(l, out var t) ? t : int.MaxValue));
            if (model.Layers.Count == 0) model.GetLayer("0");
            return model;
        }

        /// <summary>Adds a plain entity to the layout; returns a POLYLINE that now takes VERTEX records.</summary>
        static DxfPolyline2D AddEntity(DxfModel model, Record r, DxfLayout layout)
        {
            DxfEntity e;
            DxfPolyline2D open = null;
            switch (r.Type)
            {
                case "LINE":
                    e = new DxfLine { Start = P3(r, 10), End = P3(r, 11) };
                    break;
                case "CIRCLE":
                    e = new DxfCircle { Center = P3(r, 10), Radius = r.Num(40) };
                    break;
                case "ARC":
                    e = new DxfArc { Center = P3(r, 10), Radius = r.Num(40), StartAngle = r.Num(50), EndAngle = r.Num(51) };
                    break;
                case "LWPOLYLINE":
                    var lw = new DxfPolyline2D { Closed = (int.Parse(r.Get(70, "0")) & 1) != 0 };
                    foreach (var g in r.Groups)
                    {
                        double v = g.Key == 10 || g.Key == 20 || g.Key == 42 ? double.Parse(g.Value, CultureInfo.InvariantCulture) : 0;
                        if (g.Key == 10) lw.Vertices.Add(new DxfVertex2D(v, 0));
                        else if (g.Key == 20) lw.Vertices[lw.Vertices.Count - 1].Position = new Point2D(lw.Vertices[lw.Vertices.Count - 1].Position.X, v);
                        else if (g.Key == 42) lw.Vertices[lw.Vertices.Count - 1].Bulge = v;
                    }
                    e = lw;
                    break;
                case "POLYLINE":
                    e = open = new DxfPolyline2D { Closed = (int.Parse(r.Get(70, "0")) & 1) != 0 };
                    break;
                case "TEXT":
                    var t = new DxfText(r.Get(1, ""), P3(r, 10), r.Num(40, 1))
                    {
                        Rotation = r.Num(50),
                        HorizontalAlignment = (TextHorizontalAlignment)int.Parse(r.Get(72, "0")),
                        VerticalAlignment = short.Parse(r.Get(73, "0"))
                    };
                    if (r.Get(11) != null) t.AlignmentPoint2 = P3(r, 11);
                    e = t;
                    break;
                default:
                    return null;
            }
            e.Layer = model.GetLayer(r.Get(8, "0"));
            if (r.Get(420) != null) e.Color = Color.CreateFromRgb(int.Parse(r.Get(420), CultureInfo.InvariantCulture));
            else if (r.Get(62) != null) e.Color = Color.CreateFromColorIndex(short.Parse(r.Get(62), CultureInfo.InvariantCulture));
            layout.Entities.Add(e);
            return open;
        }

        static Point3D P3(Record r, int code) => new Point3D(r.Num(code), r.Num(code + 10), r.Num(code + 20));
    }

    public static class DwgWriter
    {
        static readonly Dictionary<DxfVersion, string> Versions = new Dictionary<DxfVersion, string>
        {
            { DxfVersion.Dxf12, "AC1009" }, { DxfVersion.Dxf13, "AC1012" }, { DxfVersion.Dxf14, "AC1014" }, { DxfVersion.Dxf15, "AC1015" },
            { DxfVersion.Dxf18, "AC1018" }, { DxfVersion.Dxf21, "AC1021" }, { DxfVersion.Dxf24, "AC1024" }, { DxfVersion.Dxf27, "AC1027" },
        };

        // Dimension settings: header variable, its group code, the group code in the DIMSTYLE table, the value.
        static readonly (string Name, int HeaderCode, int StyleCode, Func<DxfDimensionStyle, object> Value)[] DimVars =
        {
            ("$DIMTXT", 40, 140, d => d.TextHeight), ("$DIMASZ", 40, 41, d => d.ArrowSize),
            ("$DIMDEC", 70, 271, d => d.DecimalPlaces), ("$DIMADEC", 70, 179, d => d.AngularDimensionDecimalPlaces),
            ("$DIMZIN", 70, 78, d => d.ZeroHandling), ("$DIMAZIN", 70, 79, d => d.AngularZeroHandling),
            ("$DIMDSEP", 70, 278, d => (int)d.DecimalSeparator), ("$DIMDLE", 40, 46, d => d.DimensionLineExtension),
            ("$DIMGAP", 40, 147, d => d.DimensionLineGap), ("$DIMDLI", 40, 43, d => d.DimensionLineIncrement),
            ("$DIMLWD", 70, 371, d => d.DimensionLineWeight), ("$DIMEXE", 40, 44, d => d.ExtensionLineExtension),
            ("$DIMEXO", 40, 42, d => d.ExtensionLineOffset), ("$DIMLWE", 70, 372, d => d.ExtensionLineWeight),
            ("$DIMTIX", 70, 174, d => d.TextInsideExtensions ? 1 : 0), ("$DIMTIH", 70, 73, d => d.TextInsideHorizontal ? 1 : 0),
            ("$DIMTOFL", 70, 172, d => d.TextOutsideExtensions ? 1 : 0), ("$DIMTOH", 70, 74, d => d.TextOutsideHorizontal ? 1 : 0),
        };

        public static void Write(string fileName, DxfModel model)
        {
            using (var w = new StreamWriter(fileName, false, new UTF8Encoding(false)))
            {
                void G(int code, object value) { w.WriteLine(code.ToString().PadLeft(3)); w.WriteLine(Convert.ToString(value, CultureInfo.InvariantCulture)); }
                void Colour(Color c, bool hidden = false)
                {
                    if (c.IsTrueColor) { G(62, (short)(hidden ? -c.ColorIndex : c.ColorIndex)); G(420, c.Rgb); }
                    else if (!c.IsByLayer || hidden) G(62, (short)(hidden ? -c.ColorIndex : c.ColorIndex));
                }

                G(0, "SECTION"); G(2, "HEADER");
                G(9, "$ACADVER"); G(1, Versions[model.Version]);
                G(9, "$INSUNITS"); G(70, (int)model.Header.InsUnits);
                foreach (var v in DimVars) { G(9, v.Name); G(v.HeaderCode, v.Value(model.Header.DimensionStyleOverrides)); }
                G(0, "ENDSEC");

                G(0, "SECTION"); G(2, "TABLES");
                var layers = model.Layers.ToList();
                if (!layers.Any(l => l.Name == "0")) layers.Insert(0, new DxfLayer("0"));
                G(0, "TABLE"); G(2, "LAYER"); G(70, layers.Count);
                foreach (var l in layers) { G(0, "LAYER"); G(2, l.Name); G(70, 0); Colour(l.Color, !l.Enabled); G(6, "CONTINUOUS"); }
                G(0, "ENDTAB");
                G(0, "TABLE"); G(2, "DIMSTYLE"); G(70, 1);
                G(0, "DIMSTYLE"); G(2, model.CurrentDimensionStyle.Name); G(70, 0);
                foreach (var v in DimVars) G(v.StyleCode, v.Value(model.CurrentDimensionStyle));
                G(0, "ENDTAB");
                G(0, "ENDSEC");

                G(0, "SECTION"); G(2, "ENTITIES");
                foreach (var e in model.Entities)
                {
                    void Head(string type) { G(0, type); G(8, e.Layer?.Name ?? "0"); Colour(e.Color); }
                    switch (e)
                    {
                        case DxfLine l:
                            Head("LINE"); G(10, l.Start.X); G(20, l.Start.Y); G(30, l.Start.Z); G(11, l.End.X); G(21, l.End.Y); G(31, l.End.Z);
                            break;
                        case DxfArc a:
                            Head("ARC"); G(10, a.Center.X); G(20, a.Center.Y); G(30, a.Center.Z); G(40, a.Radius); G(50, a.StartAngle); G(51, a.EndAngle);
                            break;
                        case DxfCircle c:
                            Head("CIRCLE"); G(10, c.Center.X); G(20, c.Center.Y); G(30, c.Center.Z); G(40, c.Radius);
                            break;
                        case DxfPolyline2D p:
                            Head("LWPOLYLINE"); G(90, p.Vertices.Count); G(70, p.Closed ? 1 : 0);
                            foreach (var v in p.Vertices) { G(10, v.Position.X); G(20, v.Position.Y); if (v.Bulge != 0) G(42, v.Bulge); }
                            break;
                        case DxfText t:
                            Head("TEXT"); G(10, t.Position.X); G(20, t.Position.Y); G(30, t.Position.Z); G(40, t.Height); G(1, t.Text);
                            if (t.Rotation != 0) G(50, t.Rotation);
                            if (t.HorizontalAlignment != 0) G(72, (int)t.HorizontalAlignment);
                            if (t.AlignmentPoint2 is Point3D ap) { G(11, ap.X); G(21, ap.Y); G(31, ap.Z); }
                            if (t.VerticalAlignment != 0) G(73, t.VerticalAlignment);
                            break;
                    }
                }
                G(0, "ENDSEC");
                G(0, "EOF");
            }
        }
    }
}
