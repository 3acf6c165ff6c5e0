' Declares integer enums that mirror types of a COM library. Each enum carries a
' TypeIdentifierAttribute, so the runtime matches it by identity with same-named types from other
' assemblies. Members cross COM boundaries only as their numeric values, so each number must stay
' as it is for the other side to read it correctly.
Imports DraraRen
Namespace Global.interop.ValvaVik

    ''' <summary>
    ''' The scope GUID and the full type name together form the identity used for type equivalence,
    ''' so both strings must match the other side exactly. The image values 1, 3, 7 and 9 are not
    ''' contiguous, so stepping by one from a member can land on an undefined value.
    ''' </summary>
    <System.Runtime.InteropServices.TypeIdentifierAttribute("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZImageFormat")> _
    Public Enum eZImageFormat
        ''' <summary>Bitmap.</summary>
        Z_IMAGE_BMP = &H1
        ''' <summary>JPEG.</summary>
        Z_IMAGE_JPG = &H3
        ''' <summary>TIFF.</summary>
        Z_IMAGE_TIF = &H7
        ''' <summary>GIF.</summary>
        Z_IMAGE_GIF = &H9
    End Enum

    <System.Runtime.InteropServices.TypeIdentifierAttribute("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZParamType")> _
    Public Enum eZParamType
        ''' <summary>
        ''' Zero is the default of any uninitialized eZParamType, so a field that is never set reads
        ''' as NONE.
        ''' </summary>
        Z_PARAMETER_TYPE_NONE = 0
        Z_PARAMETER_TYPE_LENGTH = 1
        Z_PARAMETER_TYPE_ANGLE = 2
        Z_PARAMETER_TYPE_SCALAR = 3
    End Enum

    <System.Runtime.InteropServices.TypeIdentifierAttribute("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZEnvType")> _
    Public Enum eZEnvType
        ''' <summary>
        ''' Members 1, 2, 4 and 8 are distinct bits, but the enum has no Flags attribute, so SCENE
        ''' Or DRAWING gives 6, which matches no member and prints as "6".
        ''' </summary>
        Z_ENV_UNDEF = 0
        Z_ENV_NONE = 1
        Z_ENV_SCENE = 2
        Z_ENV_DRAWING = 4
        Z_ENV_CUSTOM = 8
    End Enum

    <System.Runtime.InteropServices.TypeIdentifierAttribute("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZLengthUnit")> _
    Public Enum eZLengthUnit
        ''' <summary>
        ''' The units run 0 to 5 with no gaps, so a default of 0 means Z_MILLERMETER.
        ''' </summary>
        Z_MILLERMETER = 0
        Z_CENTIMETER = 1
        Z_METER = 2
        Z_INCH = 3
        Z_FOOT = 4
        Z_YARD = 5
    End Enum

    <System.Runtime.InteropServices.TypeIdentifierAttribute("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZMassUnit")> _
    Public Enum eZMassUnit
        ''' <summary>Grams.</summary>
        Z_GRAM = &H0
        ''' <summary>Kilograms.</summary>
        Z_KILOGRAM = &H1
        ''' <summary>Ounces.</summary>
        Z_OUNCE = &H2
        ''' <summary>Pounds.</summary>
        Z_POUND = &H3
    End Enum

    ''' <summary>
    ''' Values 0 to 3 are contiguous, and 0 is the no-kernel case.
    ''' </summary>
    <System.Runtime.InteropServices.TypeIdentifierAttribute("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZKernelType")> _
    Public Enum eZKernelType
        Z_KERNEL_NOKERNEL = 0
        Z_KERNEL_ACIS = 1
        Z_KERNEL_PARASOLID = 2
        Z_KERNEL_LITE = 3
    End Enum

    <System.Runtime.InteropServices.TypeIdentifierAttribute("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZElementState")> _
    Public Enum eZElementState
        Z_SUPPRESSED = 0
        Z_INVALID = 1
        Z_HIDDEN = 2
        Z_NOFACE = 3
        Z_VALID = 4
        ''' <summary>
        ''' 268435456 is the single bit &amp;H10000000, far above the states 0 to 4. A value such as
        ''' 4 Or &amp;H10000000 = 268435460 equals no member, so plain equality against Z_VALID
        ''' fails when that bit is set.
        ''' </summary>
        Z_LINKED = 268435456
    End Enum

    <System.Runtime.InteropServices.TypeIdentifierAttribute("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZElementType")> _
    Public Enum eZElementType
        ''' <summary>
        ''' Element types run from 0 to 48 without gaps, and 0 is the default, Z_ELEMENT_UNKNOWN.
        ''' </summary>
        Z_ELEMENT_UNKNOWN = 0
        Z_ELEMENT_PART = 1
        Z_ELEMENT_ASSEMBLY = 2
        Z_ELEMENT_FEATURE_COMPOUND = 3
        Z_ELEMENT_FEATURE_EXTRUDE = 4
        Z_ELEMENT_FEATURE_SWEEP = 5
        Z_ELEMENT_FEATURE_SPIN = 6
        Z_ELEMENT_FEATURE_LOFT = 7
        Z_ELEMENT_FEATURE_BLEND = 8
        Z_ELEMENT_FEATURE_CHAMFER = 9
        Z_ELEMENT_FEATURE_BREP = 10
        Z_ELEMENT_FEATURE_SHELL = 11
        Z_ELEMENT_FEATURE_RULE_SURFACE = 12
        Z_ELEMENT_FEATURE_EDGE_SURFACE = 13
        Z_ELEMENT_FEATURE_MESH_SURFACE = 14
        Z_ELEMENT_FEATURE_SPIN_SURFACE = 15
        Z_ELEMENT_FEATURE_LOFT_SURFACE = 16
        Z_ELEMENT_FEATURE_SWEEP_SURFACE = 17
        Z_ELEMENT_WIRE = 18
        Z_ELEMENT_PROFILE = 19
        Z_ELEMENT_SHEETMETAL_PART = 20
        Z_ELEMENT_SHEETMETAL_STOCK = 21
        Z_ELEMENT_SHEETMETAL_BEND = 22
        Z_ELEMENT_TECHDWG_VIEW = 23
        Z_ELEMENT_TECHDWG_BOM = 24
        Z_ELEMENT_FACET_PART = 25
        Z_ELEMENT_FEATURE_FILLET_SURFACE = 26
        Z_ELEMENT_FEATURE_EXTEND_SURFACE = 27
        Z_ELEMENT_WIRE_PART = 28
        Z_ELEMENT_PROFILE_PART = 29
        Z_ELEMENT_SHEETMETAL_PUNCH = 30
        Z_ELEMENT_SHEETMETAL_FORM = 31
        Z_ELEMENT_PATTERN = 32
        Z_ELEMENT_FEATURE_PATCH_SURFACE = 33
        Z_ELEMENT_FEATURE_FACE_BLEND = 34
        Z_ELEMENT_FEATURE_DRAFT = 35
        Z_ELEMENT_FEATURE_SPLIT = 36
        Z_ELEMENT_TECHDWG_TEXT = 37
        Z_ELEMENT_SECTION_TOOL = 38
        Z_ELEMENT_ASSEMBLY_FEAT_CONTAINER = 39
        Z_ELEMENT_3DPROCESSMODEL = 40
        Z_ELEMENT_SHEETMETAL_CURVESTOCK = 41
        Z_ELEMENT_SHEETMETAL_CONIC = 42
        Z_ELEMENT_SHEETMETAL_LOFT = 43
        Z_ELEMENT_FEATURE_PATTERN = 44
        Z_ELEMENT_TECHDWG_TABLE = 45
        Z_ELEMENT_TECHDWG_REVISION_TBL = 46
        Z_ELEMENT_TECHDWG_REVISION_TAG = 47
        ''' <summary>
        ''' 48 is the highest value defined, so a larger incoming number has no named member here.
        ''' </summary>
        Z_ELEMENT_REFERENCE_2D_IMPORT = 48
    End Enum
End Namespace
