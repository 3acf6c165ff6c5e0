// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The few type numbers the
// stand-in itself uses, taken from the DordaTra enums.
using DordaTra;

namespace CadHost
{
    public static class ShapeTypes
    {
        public const int Part = (int)EyeShapeTypes.eyeShapeTypePart;
    }

    public static class ComponentTypes
    {
        public const int Variable = (int)EyeShapeComponentTypes.triVariable;
        public const int Behavior = (int)EyeShapeComponentTypes.triUIBehavior;
    }
}
