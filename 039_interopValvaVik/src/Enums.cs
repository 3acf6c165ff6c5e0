/*
 * Declares three integer enumerations with explicit values: one for kinds of drawing style, one
 * for visible or hidden curve categories, and one for curve geometry types. Each enum starts at
 * zero.
 */
namespace interop.ValvaVik
{
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0515_0012
    {
        /// <summary>
        /// Zero is the default value of this enum, so an uninitialized style variable reads as
        /// unknown.
        /// </summary>
        Z_UNKNOWN_STYLE = 0,
        Z_LINE_STYLE = 0x1,
        Z_HATCH_STYLE = 0x2,
        Z_DIMESNION_STYLE = 0x3,
        Z_TEXT_STYLE = 0x4,
        Z_CUTLINE_STYLE = 0x5,
        Z_HOLETABLE_STYLE = 0x6,
        Z_CENTERLINE_STYLE = 0x7,
        Z_COSMETICTHREAD_STYLE = 0x8,
        Z_TDVIEW_STYLE = 0x9,
        Z_REFERENCEINTERSECTION_STYLE = 0xa,
        Z_BENDLINE_STYLE = 0xb,
        Z_BREAKLINE_STYLE = 0xc,
        Z_PAGETEXT_STYLE = 0xd,
        Z_HOLETABLEITEM_STYLE = 0xe,
        Z_REFERENCECURVE_STYLE = 0xf,
        Z_SHEETCURVE_STYLE = 0x10,
        Z_VIEWCURVE_STYLE = 0x11,
        Z_SECTIONLINE_STYLE = 0x12,
        Z_DETAILLINE_STYLE = 0x13,
        Z_FEATURECONTROLFRAME_STYLE = 0x14,
        Z_DATUMFEATURE_STYLE = 0x15,
        Z_ITEMBUBBLE_STYLE = 0x16,
        Z_DATUMTARGET_STYLE = 0x17,
        Z_SURFACETEXTURE_STYLE = 0x18,
        Z_TEXTWITHLEADER_STYLE = 0x19,
        Z_WELDSYMBOL_STYLE = 0x1a,
        Z_HOLETABLEORIGIN_STYLE = 0x1b,
        Z_TDDIMENSION_STYLE = 0x1c
    }

    public enum __MIDL___MIDL_itf_ValvaVik_0001_0515_0013
    {
        /// <summary>
        /// Values come in pairs: each even number is a visible kind and the next odd number is its
        /// hidden form, for example 2 and 3 for silhouette curves.
        /// </summary>
        Z_VISIBLE_CURVE = 0,
        Z_HIDDEN_CURVE = 0x1,
        Z_VISIBLE_SILHOUETTE_CURVE = 0x2,
        Z_HIDDEN_SILHOUETTE_CURVE = 0x3,
        Z_VISIBLE_SMOOTH_CURVE = 0x4,
        Z_HIDDEN_SMOOTH_CURVE = 0x5
    }

    public enum __MIDL___MIDL_itf_ValvaVik_0001_0515_0014
    {
        /// <summary>
        /// Zero marks an unknown curve type and is also what a default-initialized value holds.
        /// </summary>
        Z_CURVE_UNKNOWN = 0,
        Z_CURVE_LINE = 0x1,
        Z_CURVE_CIRCLE = 0x2,
        Z_CURVE_ELLIPSE = 0x3,
        Z_CURVE_SPLINE = 0x4,
        Z_CURVE_POLYLINE = 0x5
    }
}
