/*
 * Layout modes in which no member has the value 1.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0531_0009
    {
        Z_LAYOUT_MODE_NONE,
        /// <summary>
        /// Starts at 2, so VHL is 3 and RASTER is 4.
        /// </summary>
        Z_LAYOUT_MODE_PHL = 2,
        Z_LAYOUT_MODE_VHL,
        Z_LAYOUT_MODE_RASTER
    }
}
