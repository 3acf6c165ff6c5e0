/*
 * Five JPG quality levels, valued 0 for DRAFT up to 4 for HIGHEST.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0531_0007
    {
        Z_JPG_QUALITY_DRAFT,
        Z_JPG_QUALITY_LOW,
        Z_JPG_QUALITY_MEDIUM,
        Z_JPG_QUALITY_HIGH,
        Z_JPG_QUALITY_HIGHEST
    }
}
