// Stand-in for the DXF library's table entries (not available here): the layer and the dimension style.
namespace WW.Cad.Model.Tables
{
    /// <summary>A layer: its name, colour and whether its entities are shown.</summary>
    public class DxfLayer
    {
        public DxfLayer(string name) { Name = name; }
        public string Name { get; set; }
        public WW.Cad.Drawing.Color Color { get; set; } = WW.Cad.Drawing.Color.CreateFromColorIndex(7);
        public bool Enabled { get; set; } = true;
        public override string ToString() => Name;
    }

    /// <summary>The dimension settings a drawing carries (defaults as a new drawing has them).</summary>
    public class DxfDimensionStyle
    {
        public string Name { get; set; } = "STANDARD";
        public double TextHeight { get; set; } = 0.18;
        public double ArrowSize { get; set; } = 0.18;
        public short DecimalPlaces { get; set; } = 4;
        public short AngularDimensionDecimalPlaces { get; set; }
        public short ZeroHandling { get; set; }
        public short AngularZeroHandling { get; set; }
        public char DecimalSeparator { get; set; } = '.';
        public double DimensionLineExtension { get; set; }
        public double DimensionLineGap { get; set; } = 0.09;
        public double DimensionLineIncrement { get; set; } = 0.38;
        public short DimensionLineWeight { get; set; } = -2;
        public double ExtensionLineExtension { get; set; } = 0.18;
        public double ExtensionLineOffset { get; set; } = 0.0625;
        public short ExtensionLineWeight { get; set; } = -2;
        public bool TextInsideExtensions { get; set; }
        public bool TextInsideHorizontal { get; set; } = true;
        public bool TextOutsideExtensions { get; set; }
        public bool TextOutsideHorizontal { get; set; } = true;
    }
}
