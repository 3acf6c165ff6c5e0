/*
 * Three color depth choices, valued 0, 1 and 2 in declaration order.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0531_0008
    {
        Z_COLOR_DEPTH_MINIMIZE_STORAGE,
        Z_COLOR_DEPTH_8BIT,
        Z_COLOR_DEPTH_24BIT
    }
}
