// Stand-in for the DXF library's model (not available here): a drawing with its layers, its model-space
// entities, its layouts (model first, then the paper layouts) and its header settings.
using System.Collections.Generic;
using WW.Cad.Base;
using WW.Cad.Model.Entities;
using WW.Cad.Model.Tables;

namespace WW.Cad.Base
{
    /// <summary>Values as the drawing file stores them ($INSUNITS).</summary>
    public enum DrawingUnits { Unitless = 0, Inches = 1, Feet = 2, Miles = 3, Millimeters = 4, Centimeters = 5, Meters = 6 }
}

namespace WW.Cad.Model
{
    public enum DxfVersion { Dxf12, Dxf13, Dxf14, Dxf15, Dxf18, Dxf21, Dxf24, Dxf27 }

    public class DxfHeader
    {
        public DrawingUnits InsUnits { get; set; } = DrawingUnits.Unitless;
        public DxfDimensionStyle DimensionStyleOverrides { get; } = new DxfDimensionStyle();
    }

    /// <summary>A space of the drawing: the model or a paper layout, with the entities drawn on it.</summary>
    public class DxfLayout
    {
        public DxfLayout(string name) { Name = name; }
        public string Name { get; set; }
        public List<DxfEntity> Entities { get; } = new List<DxfEntity>();
        public override string ToString() => Name;
    }

    public class DxfModel
    {
        public DxfModel() : this(DxfVersion.Dxf24) { }

        public DxfModel(DxfVersion version)
        {
            Version = version;
            Layouts.Add(new DxfLayout("Model"));
        }

        public DxfVersion Version { get; set; }
        public DxfHeader Header { get; } = new DxfHeader();
        public DxfDimensionStyle CurrentDimensionStyle { get; } = new DxfDimensionStyle();
        public List<DxfLayer> Layers { get; } = new List<DxfLayer>();
        public List<DxfLayout> Layouts { get; } = new List<DxfLayout>();

        /// <summary>The model-space entities (those of the first layout).</summary>
        public List<DxfEntity> Entities => Layouts[0].Entities;

        /// <summary>The layer of that name (any case), added with the default colour when missing.</summary>
        public DxfLayer GetLayer(string name)
        {
            foreach (var layer in Layers)
                if (string.Equals(layer.Name, name, System.StringComparison.OrdinalIgnoreCase)) return layer;
            var added = new DxfLayer(name);
            Layers.Add(added);
            return added;
        }
    }
}
