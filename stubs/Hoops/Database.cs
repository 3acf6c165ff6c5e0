// Stand-in for the HOOPS 3D toolkit's graphics database, which is not available here: a plain tree of
// segments (each with a key, its geometry and its driver options), the HCS calls that 002_csharpsimple
// makes on it, the database object HDB and its timer manager. No rendering engine and no licence check:
// the system options (the licence key among them) are recorded as given.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Text;
using System.Windows.Forms;

/// <summary>One segment of the scene tree.</summary>
public class HSegment
{
    internal HSegment(long key, string name, HSegment parent)
    {
        Key = key;
        Name = name;
        Parent = parent;
    }

    public long Key { get; }
    public string Name { get; }
    public HSegment Parent { get; internal set; }
    public List<HSegment> Children { get; } = new List<HSegment>();
    public List<HGeometry> Geometry { get; } = new List<HGeometry>();
    public Dictionary<string, string> DriverOptions { get; } = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
    /// <summary>Set when the scene changed since this (driver) segment was last drawn.</summary>
    public bool RedrawPending { get; internal set; }

    public HSegment Child(string name) => Children.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));

    public IEnumerable<HSegment> SelfAndDescendants() => new[] { this }.Concat(Children.SelectMany(c => c.SelfAndDescendants()));
}

/// <summary>The one segment database of the process (HCS calls are static).</summary>
internal static class SceneDb
{
    static long s_nextKey = 1;
    static readonly Dictionary<long, HSegment> s_keys = new Dictionary<long, HSegment>();
    static readonly Stack<HSegment> s_open = new Stack<HSegment>();
    internal static HSegment Root { get; private set; } = NewRoot();
    internal static readonly Dictionary<string, string> SystemOptions = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

    static HSegment NewRoot()
    {
        var root = new HSegment(s_nextKey++, "", null);
        s_keys[root.Key] = root;
        return root;
    }

    internal static void Reset()
    {
        s_keys.Clear();
        s_open.Clear();
        Root = NewRoot();
    }

    internal static HSegment Current => s_open.Count > 0 ? s_open.Peek() : Root;

    /// <summary>The segment at path (absolute, or relative to the open segment), created when missing.</summary>
    internal static HSegment Create(string path)
    {
        HSegment segment = path.StartsWith("/") ? Root : Current;
        foreach (string name in path.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries))
        {
            if (name == ".") continue;
            if (name == "..") { segment = segment.Parent ?? segment; continue; }
            segment = CreateChild(segment, name);
        }
        return segment;
    }

    internal static HSegment CreateChild(HSegment parent, string name)
    {
        HSegment child = parent.Child(name);
        if (child != null) return child;
        child = new HSegment(s_nextKey++, name, parent);
        parent.Children.Add(child);
        s_keys[child.Key] = child;
        return child;
    }

    internal static HSegment Find(string path)
    {
        HSegment segment = path.StartsWith("/") ? Root : Current;
        foreach (string name in path.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries))
        {
            if (name == ".") continue;
            segment = name == ".." ? segment.Parent : segment.Child(name);
            if (segment == null) return null;
        }
        return segment;
    }

    internal static HSegment ByKey(long key)
    {
        HSegment segment;
        if (!s_keys.TryGetValue(key, out segment)) throw new ArgumentException("HOOPS stand-in: no segment has the key " + key);
        return segment;
    }

    internal static void Open(HSegment segment) => s_open.Push(segment);

    internal static void Close()
    {
        if (s_open.Count == 0) throw new InvalidOperationException("HOOPS stand-in: Close_Segment without an open segment");
        s_open.Pop();
    }

    internal static void Delete(HSegment segment)
    {
        if (segment.Parent == null) throw new InvalidOperationException("HOOPS stand-in: the root segment cannot be deleted");
        segment.Parent.Children.Remove(segment);
        foreach (HSegment s in segment.SelfAndDescendants()) s_keys.Remove(s.Key);
        segment.Parent = null;
    }

    /// <summary>The scene changed: every driver segment (window) has to be drawn again.</summary>
    internal static void MarkRedraw()
    {
        HSegment drivers = Root.Child("driver");
        if (drivers == null) return;
        foreach (HSegment s in drivers.SelfAndDescendants().Where(s => s.DriverOptions.ContainsKey("use window ID")))
            s.RedrawPending = true;
    }

    /// <summary>Splits an option list "a = 1, b = `x, y`, no c" at the commas outside quotes.</summary>
    internal static IEnumerable<KeyValuePair<string, string>> ParseOptions(string list)
    {
        var parts = new List<string>();
        var part = new StringBuilder();
        char quote = '\0';
        foreach (char c in list)
        {
            if (quote != '\0') { if (c == quote) quote = '\0'; part.Append(c); }
            else if (c == '`' || c == '"' || c == '\'') { quote = c; part.Append(c); }
            else if (c == ',') { parts.Add(part.ToString()); part.Clear(); }
            else part.Append(c);
        }
        parts.Add(part.ToString());
        foreach (string p in parts.Select(p => p.Trim()).Where(p => p.Length > 0))
        {
            int eq = p.IndexOf('=');
            if (eq < 0)
                yield return p.StartsWith("no ", StringComparison.OrdinalIgnoreCase)
                    ? new KeyValuePair<string, string>(p.Substring(3).Trim(), "off")
                    : new KeyValuePair<string, string>(p, "on");
            else
                yield return new KeyValuePair<string, string>(p.Substring(0, eq).Trim(), p.Substring(eq + 1).Trim().Trim('`', '"', '\''));
        }
    }
}

/// <summary>The toolkit's flat C-style calls on the database.</summary>
public static class HCS
{
    static readonly Stopwatch s_clock = Stopwatch.StartNew();

    /// <summary>Records each "name = value" of the list (the licence, font directory, ...) as given.</summary>
    public static void Define_System_Options(string list)
    {
        foreach (var option in SceneDb.ParseOptions(list)) SceneDb.SystemOptions[option.Key] = option.Value;
    }

    /// <summary>Seconds since the toolkit was loaded.</summary>
    public static void Show_Time(ref float time)
    {
        time = (float)s_clock.Elapsed.TotalSeconds;
    }

    public static long Open_Segment(string segment)
    {
        HSegment s = SceneDb.Create(segment);
        SceneDb.Open(s);
        return s.Key;
    }

    public static void Open_Segment_By_Key(long key) => SceneDb.Open(SceneDb.ByKey(key));

    public static void Close_Segment() => SceneDb.Close();

    public static void Delete_Segment(string segment)
    {
        HSegment s = SceneDb.Find(segment);
        if (s == null) throw new ArgumentException("HOOPS stand-in: no segment " + segment);
        SceneDb.Delete(s);
    }

    /// <summary>Records the driver options on the open segment.</summary>
    public static void Set_Driver_Options(string list)
    {
        foreach (var option in SceneDb.ParseOptions(list)) SceneDb.Current.DriverOptions[option.Key] = option.Value;
    }

    /// <summary>"redraw" marks the segment's window for drawing at the next tick, "unset redraw" clears the mark.</summary>
    public static void Control_Update_By_Key(long key, string list)
    {
        HSegment segment = SceneDb.ByKey(key);
        foreach (var option in SceneDb.ParseOptions(list))
        {
            string name = option.Key.Trim().ToLowerInvariant();
            if (name == "redraw" || name == "set redraw") segment.RedrawPending = option.Value != "off";
            else if (name == "unset redraw") segment.RedrawPending = false;
            else throw new ArgumentException("HOOPS stand-in: unknown update control '" + option.Key + "'");
        }
    }

    /// <summary>
    /// Information about the window of a driver segment (driver "." is the open segment): "pixels" gives
    /// "width,height" of its window.
    /// </summary>
    public static void Show_Device_Info(string driver, string item, StringBuilder data)
    {
        HSegment segment = SceneDb.Find(driver);
        string window;
        while (segment != null && !segment.DriverOptions.TryGetValue("use window ID", out window)) segment = segment.Parent;
        if (segment == null) throw new ArgumentException("HOOPS stand-in: " + driver + " is not a driver segment with a window");
        if (!string.Equals(item, "pixels", StringComparison.OrdinalIgnoreCase))
            throw new NotSupportedException("HOOPS stand-in: device info '" + item + "'");
        Control control = Control.FromHandle(new IntPtr(Convert.ToInt64(segment.DriverOptions["use window ID"], 16)));
        data.Clear();
        if (control != null) data.Append(control.ClientSize.Width).Append(',').Append(control.ClientSize.Height);
    }
}

/// <summary>The database object: sets up the segment tree and owns the timer manager.</summary>
public class HDB : IDisposable
{
    static readonly HTManager s_manager = new HTManager();

    public static HTManager GetHTManager() => s_manager;

    public void Init()
    {
        SceneDb.Create("/include library");
        SceneDb.Create("/driver");
    }

    public void Dispose()
    {
        SceneDb.Reset();
    }
}

/// <summary>Timer manager: on each tick, the views whose window needs drawing are drawn.</summary>
public class HTManager
{
    internal event Action<float> Clients;

    public void Tick(float time)
    {
        Clients?.Invoke(time);
    }
}
