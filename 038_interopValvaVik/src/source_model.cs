/*
 * Declares integer codes for element and light kinds in the interop.ValvaVik namespace, and a COM
 * picture interface in the stdole namespace. Each enum member carries an explicit value, so
 * casting to or from int keeps a fixed mapping. IPictureDisp is an IDispatch-only interface that
 * exposes one read-only Handle property, which the runtime fetches through COM dispatch.
 */
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik {
    /// <summary>
    /// The element types of the CAD interop library.
    /// </summary>
    public enum eZElementType {
        /// <summary>
        /// Zero is the default of any enum field, so an eZElementType that was never assigned reads
        /// as Z_ELEMENT_UNKNOWN. Codes run without gaps from 0 to 51.
        /// </summary>
        Z_ELEMENT_UNKNOWN = 0,
        Z_ELEMENT_PART = 1,
        Z_ELEMENT_ASSEMBLY = 2,
        Z_ELEMENT_FEATURE_COMPOUND = 3,
        Z_ELEMENT_FEATURE_EXTRUDE = 4,
        Z_ELEMENT_FEATURE_SWEEP = 5,
        Z_ELEMENT_FEATURE_SPIN = 6,
        Z_ELEMENT_FEATURE_LOFT = 7,
        Z_ELEMENT_FEATURE_BLEND = 8,
        Z_ELEMENT_FEATURE_CHAMFER = 9,
        Z_ELEMENT_FEATURE_BREP = 10,
        Z_ELEMENT_FEATURE_SHELL = 11,
        Z_ELEMENT_FEATURE_RULE_SURFACE = 12,
        Z_ELEMENT_FEATURE_EDGE_SURFACE = 13,
        Z_ELEMENT_FEATURE_MESH_SURFACE = 14,
        Z_ELEMENT_FEATURE_SPIN_SURFACE = 15,
        Z_ELEMENT_FEATURE_LOFT_SURFACE = 16,
        Z_ELEMENT_FEATURE_SWEEP_SURFACE = 17,
        Z_ELEMENT_WIRE = 18,
        Z_ELEMENT_PROFILE = 19,
        Z_ELEMENT_SHEETMETAL_PART = 20,
        Z_ELEMENT_SHEETMETAL_STOCK = 21,
        Z_ELEMENT_SHEETMETAL_BEND = 22,
        Z_ELEMENT_TECHDWG_VIEW = 23,
        Z_ELEMENT_TECHDWG_BOM = 24,
        Z_ELEMENT_FACET_PART = 25,
        Z_ELEMENT_FEATURE_FILLET_SURFACE = 26,
        Z_ELEMENT_FEATURE_EXTEND_SURFACE = 27,
        Z_ELEMENT_WIRE_PART = 28,
        Z_ELEMENT_PROFILE_PART = 29,
        Z_ELEMENT_SHEETMETAL_PUNCH = 30,
        Z_ELEMENT_SHEETMETAL_FORM = 31,
        Z_ELEMENT_PATTERN = 32,
        Z_ELEMENT_FEATURE_PATCH_SURFACE = 33,
        Z_ELEMENT_FEATURE_FACE_BLEND = 34,
        Z_ELEMENT_FEATURE_DRAFT = 35,
        Z_ELEMENT_FEATURE_SPLIT = 36,
        Z_ELEMENT_TECHDWG_TEXT = 37,
        Z_ELEMENT_SECTION_TOOL = 38,
        Z_ELEMENT_ASSEMBLY_FEAT_CONTAINER = 39,
        Z_ELEMENT_3DPROCESSMODEL = 40,
        Z_ELEMENT_SHEETMETAL_CURVESTOCK = 41,
        Z_ELEMENT_SHEETMETAL_CONIC = 42,
        Z_ELEMENT_SHEETMETAL_LOFT = 43,
        Z_ELEMENT_FEATURE_PATTERN = 44,
        Z_ELEMENT_TECHDWG_TABLE = 45,
        Z_ELEMENT_TECHDWG_REVISION_TBL = 46,
        Z_ELEMENT_TECHDWG_REVISION_TAG = 47,
        Z_ELEMENT_REFERENCE_2D_IMPORT = 48,
        Z_ELEMENT_SHEETMETAL_PUNCHBEND = 49,
        Z_ELEMENT_SHEETMETAL_SKETCHBEND = 50,
        Z_ELEMENT_FEATURE_SWEEP_CUSTOMHOLE = 51,
    }
    /// <summary>
    /// Numbering starts at 1, so default(eZLightType) is 0, which matches none of the named members
    /// and prints as the bare number 0.
    /// </summary>
    public enum eZLightType {
        Z_DIRECTIONAL_LIGHT = 1,
        Z_POINT_LIGHT = 2,
        Z_SPOT_LIGHT = 3,
        Z_AREA_LIGHT = 4,
    }
}

namespace stdole {
    /// <summary>
    /// The GUID must stay the standard picture interface identifier for casts of returned
    /// pictures to succeed.
    /// </summary>
    [ComImport]
    [Guid("7BF80981-BF32-101A-8BBB-00AA00300CAB")]
    [DefaultMember("Handle")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IPictureDisp {
        /// <summary>
        /// Dispatch ID 0 is the COM default-member slot, which agrees with DefaultMember("Handle"),
        /// so a late-bound read of the object's value returns Handle. InternalCall leaves the
        /// getter without a managed body, so each read goes through COM dispatch.
        /// </summary>
        [DispId(0)]
        int Handle { [MethodImpl(MethodImplOptions.InternalCall), DispId(0)] get; }
    }
}
