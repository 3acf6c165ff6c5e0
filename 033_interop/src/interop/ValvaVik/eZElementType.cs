/*
 * Enumerates the element kinds reported by IZElement.Type, numbered consecutively from 0 to 51
 * with no gaps.
 */
namespace interop.ValvaVik {
    using System.Security;
    using System.Security.Permissions;
    
    
    /// <summary>
    /// Every value is explicit and crosses COM as a plain integer, so changing any number makes
    /// Type report a different kind, while source order itself does not matter. A number the server
    /// returns outside 0 to 51 still converts to this enum without error, so switch statements
    /// should keep a default branch.
    /// </summary>
    public enum eZElementType {
        
        /// <summary>
        /// Zero is both the default of an unassigned field and the unknown kind, so an
        /// uninitialised variable reads as Z_ELEMENT_UNKNOWN.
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
        
        /// <summary>
        /// Names ending in PART occur at 1, 20, 25, 28 and 29 rather than in one block, so grouping
        /// by name needs explicit value lists instead of a numeric range.
        /// </summary>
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
}
