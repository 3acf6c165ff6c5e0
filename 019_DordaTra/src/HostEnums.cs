// The host's enums that the parts name and no file of the first commit declared.
// Values are this suite's own, chosen to agree with the numbers the parts cast.
namespace DordaTra
{
    public enum EyeShapeTypes { }

    public enum EyeShapeComponentTypes { }
}
