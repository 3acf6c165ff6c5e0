/*
 * Style kinds valued 0 to 28 in declaration order. Inserting or reordering members changes the
 * value of every later member.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0531_0012
    {
        /// <summary>
        /// Value 0 is also what an unset field of this type holds.
        /// </summary>
        Z_UNKNOWN_STYLE,
        Z_LINE_STYLE,
        Z_HATCH_STYLE,
        Z_DIMESNION_STYLE,
        Z_TEXT_STYLE,
        Z_CUTLINE_STYLE,
        Z_HOLETABLE_STYLE,
        Z_CENTERLINE_STYLE,
        Z_COSMETICTHREAD_STYLE,
        Z_TDVIEW_STYLE,
        Z_REFERENCEINTERSECTION_STYLE,
        Z_BENDLINE_STYLE,
        Z_BREAKLINE_STYLE,
        Z_PAGETEXT_STYLE,
        Z_HOLETABLEITEM_STYLE,
        Z_REFERENCECURVE_STYLE,
        Z_SHEETCURVE_STYLE,
        Z_VIEWCURVE_STYLE,
        Z_SECTIONLINE_STYLE,
        Z_DETAILLINE_STYLE,
        Z_FEATURECONTROLFRAME_STYLE,
        Z_DATUMFEATURE_STYLE,
        Z_ITEMBUBBLE_STYLE,
        Z_DATUMTARGET_STYLE,
        Z_SURFACETEXTURE_STYLE,
        Z_TEXTWITHLEADER_STYLE,
        Z_WELDSYMBOL_STYLE,
        Z_HOLETABLEORIGIN_STYLE,
        /// <summary>
        /// Last member, with value 28.
        /// </summary>
        Z_TDDIMENSION_STYLE
    }
}
