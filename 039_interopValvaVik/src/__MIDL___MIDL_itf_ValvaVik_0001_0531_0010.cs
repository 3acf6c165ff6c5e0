/*
 * BOM style values run from 1 to 4, so a zero-initialized field matches no member.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0531_0010
    {
        Z_BOMSTYLE_PARTSONLY = 1,
        Z_BOMSTYLE_TOPLEVELONLY,
        Z_BOMSTYLE_INDENTEDLIST,
        Z_BOMSTYLE_TOTALCOUNT_PARTS
    }
}
