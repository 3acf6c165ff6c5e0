/*
 * Curve geometry kinds 0 to 5, where UNKNOWN is 0 and is also the default.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0531_0014
    {
        Z_CURVE_UNKNOWN,
        Z_CURVE_LINE,
        Z_CURVE_CIRCLE,
        Z_CURVE_ELLIPSE,
        Z_CURVE_SPLINE,
        Z_CURVE_POLYLINE
    }
}
