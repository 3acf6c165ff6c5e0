// Stand-in for the DXF library's colour (not available here): an index of the drawing colour table
// (1..255, plus 0 by block and 256 by layer) or a true RGB colour.
namespace WW.Cad.Drawing
{
    public struct Color
    {
        const short ByBlockIndex = 0, ByLayerIndex = 256;
        readonly short index;   // -1: a true colour
        readonly int rgb;

        Color(short index, int rgb) { this.index = index; this.rgb = rgb & 0xFFFFFF; }

        public static readonly Color ByLayer = new Color(ByLayerIndex, 0);
        public static readonly Color ByBlock = new Color(ByBlockIndex, 0);

        public static Color CreateFromColorIndex(short colorIndex) => new Color(colorIndex, 0);

        /// <summary>A true colour from its RGB value (an alpha byte is ignored).</summary>
        public static Color CreateFromRgb(int rgb) => new Color(-1, rgb);

        public bool IsTrueColor => index < 0;
        public bool IsByLayer => index == ByLayerIndex;
        public bool IsByBlock => index == ByBlockIndex;
        public int Rgb => rgb;

        /// <summary>The colour's index; for a true colour, the index of the nearest table colour.</summary>
        public short ColorIndex => IsTrueColor ? Nearest(rgb) : index;

        /// <summary>The colour as ARGB (opaque). By layer and by block have no colour of their own.</summary>
        public int ToArgb()
        {
            if (IsTrueColor) return unchecked((int)0xFF000000) | rgb;
            if (index < 1 || index > 255)
                throw new System.InvalidOperationException("Colour index " + index + " has no RGB value.");
            return unchecked((int)0xFF000000) | Table[index];
        }

        public override string ToString() => IsTrueColor ? "RGB " + rgb.ToString("X6") : "Index " + index;

        // The drawing colour table: 1-9 the named colours, 10-249 24 hues in 10 shades, 250-255 greys.
        static readonly int[] Table = BuildTable();

        static int[] BuildTable()
        {
            var t = new int[256];
            int[] named = { 0, 0xFF0000, 0xFFFF00, 0x00FF00, 0x00FFFF, 0x0000FF, 0xFF00FF, 0xFFFFFF, 0x808080, 0xC0C0C0 };
            for (int i = 1; i <= 9; i++) t[i] = named[i];
            int[] value = { 255, 255, 165, 165, 127, 127, 76, 76, 38, 38 };
            for (int i = 10; i <= 249; i++)
            {
                double h = (i / 10 - 1) * 15 / 60.0, v = value[i % 10], s = i % 2 == 0 ? 1 : 0.5;
                int sector = (int)h;
                double f = h - sector, p = v * (1 - s), q = v * (1 - s * f), u = v * (1 - s * (1 - f));
                double r, g, b;
                switch (sector % 6)
                {
                    case 0: r = v; g = u; b = p; break;
                    case 1: r = q; g = v; b = p; break;
                    case 2: r = p; g = v; b = u; break;
                    case 3: r = p; g = q; b = v; break;
                    case 4: r = u; g = p; b = v; break;
                    default: r = v; g = p; b = q; break;
                }
                t[i] = ((int)r << 16) | ((int)g << 8) | (int)b;
            }
            int[] grey = { 51, 91, 132, 173, 214, 255 };
            for (int i = 250; i <= 255; i++) t[i] = grey[i - 250] * 0x010101;
            return t;
        }

        static short Nearest(int rgb)
        {
            short best = 1; long bestD = long.MaxValue;
            for (short i = 1; i <= 255; i++)
            {
                long dr = ((Table[i] >> 16) & 255) - ((rgb >> 16) & 255), dg = ((Table[i] >> 8) & 255) - ((rgb >> 8) & 255), db = (Table[i] & 255) - (rgb & 255);
                long d = dr * dr + dg * dg + db * db;
                if (d < bestD) { bestD = d; best = i; }
            }
            return best;
        }
    }
}
