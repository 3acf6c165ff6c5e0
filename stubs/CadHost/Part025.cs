// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the explode tool
// (025) asks of the host: a page's animation (its total time and the segments put on shapes, each
// with its tracks and their keys; kept in the scene and printed with it, never played or drawn),
// the segments the application makes, a page's SaveAs and its index, and Pages.Add given a scene
// file, which opens that file as a new page.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;

namespace CadHost
{
    public partial class Application
    {
        /// <summary>A new animation segment of a type (DordaTra.EyeAnimationSegmentTypes), not yet on
        /// any shape.</summary>
        public AnimationSegment CreateAnimationSegment(object type) => new AnimationSegment(Keys.Int(type));
    }

    public partial class Page
    {
        private Animation m_animation;

        /// <summary>The page's animation: the segments put on its shapes.</summary>
        public Animation Animation => m_animation ?? (m_animation = new Animation());

        /// <summary>The page's number in the application's pages (1-based).</summary>
        public int Index => Application.Pages.Cast<Page>().ToList().IndexOf(this) + 1;

        /// <summary>Writes the scene to a file, which becomes the page's file.</summary>
        public void SaveAs(string fileName) => ((interop.ValvaVik.IZDoc)this).SaveAs(fileName);
    }

    public partial class PageList
    {
        private static bool s_opening;

        /// <summary>Pages.Add given the full path of a scene file: opens it as a new page (the
        /// active page). False for any other name.</summary>
        private bool TryOpen(string name, out Page page)
        {
            page = null;
            if (s_opening || name == null || !Path.IsPathRooted(name) || !File.Exists(name)) return false;
            s_opening = true;
            try { page = SceneFile.Load(m_app, name); }
            finally { s_opening = false; }
            page.FullName = Path.GetFullPath(name);
            return true;
        }
    }

    /// <summary>A page's animation: the total time and the segments on its shapes, in order.</summary>
    public class Animation
    {
        public double TotalTime { get; set; }
        public List<AnimationSegment> Segments { get; } = new List<AnimationSegment>();

        /// <summary>Puts a segment on a shape.</summary>
        public void AddSegment(AnimationSegment segment, Shape shape)
        {
            segment.Shape = shape;
            Segments.Add(segment);
        }
    }

    /// <summary>An animation segment or a track of one (a track is a segment inside another): its
    /// type, name, length and start, its tracks, and its keys. A new one has one key (the start);
    /// InsertKey adds one after the current key, a copy of it. Position and PanAngle act on the
    /// current key (1-based). Object is the segment's data: the segment itself.</summary>
    public class AnimationSegment
    {
        private int m_currentKey = 1;

        public AnimationSegment(int type) { Type = type; }

        public int Type { get; }
        public string Name { get; set; } = "";
        public double Length { get; set; }
        public double TrackStartTime { get; set; }
        public Shape Shape { get; internal set; }
        public AnimationSegment Object => this;
        public List<AnimationSegment> Tracks { get; } = new List<AnimationSegment>();
        public List<AnimationKey> Keys { get; } = new List<AnimationKey> { new AnimationKey() };

        public AnimationSegment AddTrackWithSegment(object type)
        {
            var track = new AnimationSegment(CadHost.Keys.Int(type));
            Tracks.Add(track);
            return track;
        }

        public void InsertKey() => Keys.Insert(m_currentKey, Keys[m_currentKey - 1].Copy());

        public int CurrentKey
        {
            get => m_currentKey;
            set
            {
                if (value < 1 || value > Keys.Count) throw new ArgumentOutOfRangeException(nameof(CurrentKey), "no key " + value);
                m_currentKey = value;
            }
        }

        public void Position(double x, double y, double z)
        {
            var key = Keys[m_currentKey - 1];
            key.X = x; key.Y = y; key.Z = z;
        }

        public double PanAngle
        {
            get => Keys[m_currentKey - 1].PanAngle;
            set => Keys[m_currentKey - 1].PanAngle = value;
        }
    }

    /// <summary>A key of a track: the position offset and the pan angle at that key.</summary>
    public class AnimationKey
    {
        public double X { get; set; }
        public double Y { get; set; }
        public double Z { get; set; }
        public double PanAngle { get; set; }
        public AnimationKey Copy() => (AnimationKey)MemberwiseClone();
    }

    public static partial class SceneFile
    {
        // Scene lines of the animation (after the shapes):
        //   animation totaltime 6
        //   segment "Part2" type 1 shape 3 length 2 start 0.5     on shape id 3
        //     track "Part2" type 3 length 2                        a track of the segment above
        //       key 2 position 0 0 15 pan 0                         a key of the track (or segment) above
        private static void WriteAnimation(Page page, Dictionary<Shape, int> ids, TextWriter w)
        {
            var anim = page.Animation;
            if (anim.TotalTime == 0 && anim.Segments.Count == 0) return;
            w.WriteLine("animation totaltime " + Num(anim.TotalTime));
            foreach (var s in anim.Segments)
                WriteSegment(s, "  ", "segment", s.Shape != null && ids.TryGetValue(s.Shape, out var id) ? " shape " + id : "", w);
        }

        private static void WriteSegment(AnimationSegment s, string indent, string kind, string shape, TextWriter w)
        {
            var note = Note("EyeAnimationSegmentTypes", s.Type);
            if (s.Shape != null) note = (note == "" ? "  #" : note + ",") + " on " + s.Shape.Name;
            w.WriteLine(indent + kind + " " + Quote(s.Name) + " type " + s.Type + shape + " length " + Num(s.Length) + " start " + Num(s.TrackStartTime) + note);
            for (int i = 0; i < s.Keys.Count; i++)
                w.WriteLine(indent + "  key " + (i + 1) + " position " + Num(s.Keys[i].X) + " " + Num(s.Keys[i].Y) + " " + Num(s.Keys[i].Z) + " pan " + Num(s.Keys[i].PanAngle));
            foreach (var t in s.Tracks) WriteSegment(t, indent + "  ", "track", "", w);
        }

        private static string Num(double d) => d.ToString("R", Inv);

        [ThreadStatic] private static AnimationSegment s_segment, s_track;

        /// <summary>Reads an animation line: a track belongs to the segment read last, a key to the
        /// segment or track read last.</summary>
        private static void ReadAnimation(List<string> t, Page page, Dictionary<int, Shape> shapes)
        {
            var opts = Options(t, t[0] == "animation" ? 1 : 2);
            double D(string key) => opts.TryGetValue(key, out var v) ? double.Parse(v, Inv) : 0.0;
            switch (t[0])
            {
                case "animation":
                    page.Animation.TotalTime = D("totaltime");
                    s_segment = s_track = null;
                    break;
                case "segment":
                case "track":
                    var s = new AnimationSegment(int.Parse(opts["type"], Inv)) { Name = t[1], Length = D("length"), TrackStartTime = D("start") };
                    if (t[0] == "segment")
                    {
                        page.Animation.AddSegment(s, opts.TryGetValue("shape", out var id) ? shapes[int.Parse(id, Inv)] : null);
                        s_segment = s;
                    }
                    else s_segment.Tracks.Add(s);
                    s_track = s;
                    break;
                case "key":
                    int n = int.Parse(t[1], Inv);
                    while (s_track.Keys.Count < n) s_track.Keys.Add(new AnimationKey());
                    var k = s_track.Keys[n - 1];
                    k.X = double.Parse(t[3], Inv); k.Y = double.Parse(t[4], Inv); k.Z = double.Parse(t[5], Inv);
                    k.PanAngle = double.Parse(t[7], Inv);
                    break;
            }
        }
    }
}
