/*
 * Bubble association values run from 1 to 3, so the default 0 names no member.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0531_0011
    {
        Z_BUBBLEASSOC_ITEMNUMBER = 1,
        Z_BUBBLEASSOC_QUANTITY,
        Z_BUBBLEASSOC_CUSTOM
    }
}
