/*
 * Curve visibility kinds 0 to 5, where even values are visible and odd values are hidden.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0531_0013
    {
        Z_VISIBLE_CURVE,
        Z_HIDDEN_CURVE,
        Z_VISIBLE_SILHOUETTE_CURVE,
        Z_HIDDEN_SILHOUETTE_CURVE,
        Z_VISIBLE_SMOOTH_CURVE,
        Z_HIDDEN_SMOOTH_CURVE
    }
}
