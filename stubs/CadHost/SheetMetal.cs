// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The settings of the
// sheet-metal feature components (bend 61, logical sheet metal 62, conic 104, curved-stock solid
// 105, initialization 53) as the parts write them, kept by name and read back the same way; and the
// components the host gives a new shape of a feature type. The stand-in builds no sheet-metal
// geometry.
using System.Collections.Generic;

namespace CadHost
{
    public partial class Component
    {
        private readonly Dictionary<string, object> m_settings = new Dictionary<string, object>();

        /// <summary>A setting by name (with its index, as "ExtrudeDistance1"); Nothing when never set.</summary>
        public object Setting(string name) => m_settings.TryGetValue(name, out var v) ? v : null;

        private double Number(string name) => m_settings.TryGetValue(name, out var v) ? System.Convert.ToDouble(v) : 0.0;
        private void Set(string name, object value) => m_settings[name] = value is System.Enum ? Keys.Int(value) : value;

        public double Angle { get => Number("Angle"); set => Set("Angle", value); }
        public double Radius { get => Number("Radius"); set => Set("Radius", value); }
        public int Direction { get => (int)Number("Direction"); set => Set("Direction", value); }
        public int DropFlags { get => (int)Number("DropFlags"); set => Set("DropFlags", value); }
        public int ReliefType { get => (int)Number("ReliefType"); set => Set("ReliefType", value); }
        public double ReliefWidth { get => Number("ReliefWidth"); set => Set("ReliefWidth", value); }
        public double ReliefDepth { get => Number("ReliefDepth"); set => Set("ReliefDepth", value); }
        public int SuppressedReliefs { get => (int)Number("SuppressedReliefs"); set => Set("SuppressedReliefs", value); }
        public int CurvedStockReferencePathLocation { get => (int)Number("CurvedStockReferencePathLocation"); set => Set("CurvedStockReferencePathLocation", value); }

        public void SetExtrudeDistance(object index, double distance) => Set("ExtrudeDistance" + Keys.Int(index), distance);
        public double GetExtrudeDistance(object index) => Number("ExtrudeDistance" + Keys.Int(index));
        public void SetStockSegmentLength(object index, double length) => Set("StockSegmentLength" + Keys.Int(index), length);
        public void SetCornerReliefDepth(object index, double depth) => Set("CornerReliefDepth" + Keys.Int(index), depth);
        public void SetCornerReliefType(object index, object type) => Set("CornerReliefType" + Keys.Int(index), Keys.Int(type));
        public void SetCornerReliefOrientation(object index, object orientation) => Set("CornerReliefOrientation" + Keys.Int(index), Keys.Int(orientation));

        /// <summary>The conic's angle of one kind (200: the normal).</summary>
        public void SetAngle(object kind, double angle) => Set("Angle" + Keys.Int(kind), angle);
        public void SetCenterLinePt(object location, double x, double y) { Set("CenterLinePtX" + Keys.Int(location), x); Set("CenterLinePtY" + Keys.Int(location), y); }
        public void SetRadius(object end, object radiusType, double radius) { Set("RadiusType" + Keys.Int(end), Keys.Int(radiusType)); Set("Radius" + Keys.Int(end), radius); }

        /// <summary>The curved stock's reference path lies in this profile (its path components, 3).</summary>
        public Shape ReferenceProfile => Profile;

        /// <summary>Set once the host has initialized the feature.</summary>
        public bool Initialized { get; private set; }

        public void Initialize() => Initialized = true;
    }

    public partial class Shape
    {
        /// <summary>The sheet-metal type the shape was initialized as; null before.</summary>
        public int? InitializedAs { get; private set; }

        public void Initialize(object sheetMetalShapeType = null) => InitializedAs = sheetMetalShapeType == null ? 0 : Keys.Int(sheetMetalShapeType);

        /// <summary>Fits the size box to the geometry; the stand-in has none but the child shapes'
        /// boxes (Part008.cs), so without children it stays.</summary>
        public void ResetSizeBox() => FitSizeBoxToChildren();

        /// <summary>The components a new shape of a feature type comes with.</summary>
        internal void AddHostComponents()
        {
            switch (Type)
            {
                case (int)DordaTra.EyeShapeTypes.eyeShapeAssembly:
                    Components(DordaTra.EyeShapeComponentTypes.eyeComponentGroup).Add();
                    break;
                case (int)DordaTra.EyeShapeTypes.EyeSheetMetalBendType:
                    Components(DordaTra.EyeShapeComponentTypes.EyeSheetMetalBendComponent).Add();
                    break;
                case (int)DordaTra.EyeShapeTypes.eyeShapeTypeSheetMetal:
                    Components(DordaTra.EyeShapeComponentTypes.eyeCurvedStockSolidComponent).Add();
                    break;
                case (int)DordaTra.EyeShapeTypes.eyeShapeTypePart: Components(DordaTra.EyeShapeComponentTypes.eyShapeFilterOptionsComponent).Add(); break; // filter options (Part012.cs)
                case 16: // sheet-metal conic
                    Components(DordaTra.EyeShapeComponentTypes.eSizeboxComponentType).Add();
                    break;
            }
        }
    }
}
