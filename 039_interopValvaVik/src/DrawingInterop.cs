/*
 * Defines three int-backed enumerations, each with explicit consecutive values starting at zero:
 * drawing style categories, curve visibility kinds and curve geometry kinds; nothing in this code
 * acts on them.
 */
namespace interop.ValvaVik {
    /// <summary>
    /// Style categories numbered 0 through 28; zero is the unknown style, so a default-initialized
    /// value of this type lands there.
    /// </summary>
    public enum __MIDL___MIDL_itf_ValvaVik_0001_0325_0012 {
        Z_UNKNOWN_STYLE = 0,
        Z_LINE_STYLE = 1,
        Z_HATCH_STYLE = 2,
        Z_DIMESNION_STYLE = 3,
        Z_TEXT_STYLE = 4,
        Z_CUTLINE_STYLE = 5,
        Z_HOLETABLE_STYLE = 6,
        Z_CENTERLINE_STYLE = 7,
        Z_COSMETICTHREAD_STYLE = 8,
        Z_TDVIEW_STYLE = 9,
        Z_REFERENCEINTERSECTION_STYLE = 10,
        Z_BENDLINE_STYLE = 11,
        Z_BREAKLINE_STYLE = 12,
        Z_PAGETEXT_STYLE = 13,
        Z_HOLETABLEITEM_STYLE = 14,
        Z_REFERENCECURVE_STYLE = 15,
        Z_SHEETCURVE_STYLE = 16,
        Z_VIEWCURVE_STYLE = 17,
        Z_SECTIONLINE_STYLE = 18,
        Z_DETAILLINE_STYLE = 19,
        Z_FEATURECONTROLFRAME_STYLE = 20,
        Z_DATUMFEATURE_STYLE = 21,
        Z_ITEMBUBBLE_STYLE = 22,
        Z_DATUMTARGET_STYLE = 23,
        Z_SURFACETEXTURE_STYLE = 24,
        Z_TEXTWITHLEADER_STYLE = 25,
        Z_WELDSYMBOL_STYLE = 26,
        Z_HOLETABLEORIGIN_STYLE = 27,
        Z_TDDIMENSION_STYLE = 28,
    }


    public enum __MIDL___MIDL_itf_ValvaVik_0001_0325_0013 {
        /// <summary>
        /// Values come in pairs: each even number is a visible curve kind and the next odd number
        /// is its hidden form, e.g. 2 and 3 for silhouette curves.
        /// </summary>
        Z_VISIBLE_CURVE = 0,
        Z_HIDDEN_CURVE = 1,
        Z_VISIBLE_SILHOUETTE_CURVE = 2,
        Z_HIDDEN_SILHOUETTE_CURVE = 3,
        Z_VISIBLE_SMOOTH_CURVE = 4,
        Z_HIDDEN_SMOOTH_CURVE = 5,
    }


    public enum __MIDL___MIDL_itf_ValvaVik_0001_0325_0014 {
        /// <summary>
        /// Zero is the unknown kind, which a default value of this type also takes.
        /// </summary>
        Z_CURVE_UNKNOWN = 0,
        Z_CURVE_LINE = 1,
        Z_CURVE_CIRCLE = 2,
        Z_CURVE_ELLIPSE = 3,
        Z_CURVE_SPLINE = 4,
        Z_CURVE_POLYLINE = 5,
    }

}
