using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
    /// <summary>
    /// Declares the add-in entry interface that the CAD program calls; the signatures and order
    /// must match its COM layout exactly, because an IUnknown interface is bound by vtable slot.
    /// </summary>
    [ComImport()]
    [Guid("2c08d687-3532-4f9b-812d-a381306d53a1")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IZAddinServer
    {
        /// <summary>
        /// InternalCall with Runtime code type means the body comes from COM interop, so these
        /// members have no managed implementation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InitSelf([In, MarshalAs(UnmanagedType.Interface)] ZAddinSite piAddinSite);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DeInitSelf();
    }

    /// <summary>
    /// The Guid is the program's interface id, so it has to stay unchanged for casts to work.
    /// </summary>
    [ComImport()]
    [Guid("a5b9af7d-228b-4ed1-ba42-d51318f7ea20")]
    public interface IZBaseApp
    {
        /// <summary>
        /// Returns the open document with the matching name (from 033's copy).
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IZDoc GetOpenDocByName([In, MarshalAs(UnmanagedType.BStr)] System.String bstrName);

        [DispId(5)]
        IZDoc ActiveDoc
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(5)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(5)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
    
        [DispId(12)]
        ZEnvironmentMgr EnvironmentMgr
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(12)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// Opens the file and returns its document (from 033's copy). When pbAlreadyOpen yields true,
        /// the return is the document that was already open.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(23)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IZDoc OpenFile2([In, MarshalAs(UnmanagedType.BStr)] System.String bstrFileName, [In] System.Boolean vbAsReadOnly, [In] System.Boolean vbVisible, out System.Boolean pbAlreadyOpen);

        /// <summary>
        /// All open documents as a VARIANT array (from 033's copy).
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(38)]
        [return: MarshalAs(UnmanagedType.Struct)]
        System.Object GetAllOpenDocs();
    
        /// <summary>
        /// The stock names and thicknesses come back as VARIANT arrays inside object, with plCount
        /// giving how many entries were returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(80)]
        void ExportStockTable(out int plCount, [MarshalAs(UnmanagedType.Struct)] out System.Object pvarStockNames, [MarshalAs(UnmanagedType.Struct)] out System.Object pvarStockThickness);

        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        ZFrame Frame { get; }

        ZAttributeMgr AttributeMgr { get; }

        System.Int32 GetProcessID();

        System.String ApiVersion { get; }

        System.Int32 GetElementIconIdx(IZElement piElement, System.Boolean vbOption);
    }

    [ComImport()]
    [Guid("7affa1e0-f43d-47da-9aa2-9fc9c7f587d7")]
    public interface IZConfiguration
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(9)]
        void Activate([In] bool bUpdateAllConfigsFirst);

        /// <summary>
        /// Called by the parts and declared by no copy, so it carries no DispId.
        /// </summary>
        System.Boolean IsDefault { get; }
    }

    [ComImport()]
    [Guid("4fda96c8-058e-4977-8a1f-fa2ccdbff315")]
    public interface IZConfigurationMgr
    {
        [DispId(7)]
        ZConfiguration ActiveConfiguration
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(7)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }

    [ComImport()]
    [Guid("408f2326-f171-443b-a9ef-4ab250a2b1a8")]
    public interface IZDoc
    {
        /// <summary>
        /// Save, SaveAs, Modified and Close2 come from 033's copy.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        void Save();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(4)]
        void SaveAs([In, MarshalAs(UnmanagedType.BStr)] System.String bstrFileName);

        [DispId(5)]
        System.String Name
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(5)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        [DispId(10)]
        System.Boolean Modified
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(10)]
            get;
        }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(17)]
        void Close2([In] System.Boolean vbCloseImmediately);

        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        eZDocType Type { get; }

        void SetModifiedFlag(System.Boolean vbModified);

        IZCustomDocPropertiesMgr CustomDocPropertiesMgr { get; }
    }

    [ComImport()]
    [Guid("69ef5583-a26d-4913-a2f6-dbff73e1b8a3")]
    public interface IZElement
    {
        /// <summary>
        /// The value is read as eZElementType, so the enum below has to keep the program's numeric
        /// values.
        /// </summary>
        [DispId(1)]
        eZElementType Type
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            get;
        }
    
        [DispId(2)]
        System.Int32 Id
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(2)]
            get;
        }
    
        [DispId(3)]
        System.String Name
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(3)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(3)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
    
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IZElement GetParent();
    
        /// <summary>
        /// Children come back as a VARIANT holding an array of elements, so the caller has to cast
        /// the object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(6)]
        [return: MarshalAs(UnmanagedType.Struct)]
        System.Object GetChildren();
    
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(10)]
        System.Boolean GetStateStatus([In] eZElementState eStateType);

        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// The custom property manager is reached five ways: CustomPropertiesMgr(True),
        /// CustomProperties(True), CustomPropMgr, CustomData and the default member Item(True).
        /// </summary>
        IZBaseApp Application { get; }

        IZDoc OwningDoc { get; }

        ZAttributeMgr AttributeMgr { get; }

        IZCustomPropMgr CustomPropertiesMgr(System.Boolean vbCreate);

        IZCustomPropMgr CustomProperties(System.Boolean vbCreate);

        IZCustomPropMgr CustomPropMgr { get; }

        IZCustomPropMgr CustomData { get; }

        [IndexerName("Item")]
        IZCustomPropMgr this[System.Boolean vbCreate] { get; }

        IZElement GetFirstChild();

        IZElement GetNextChild();

        System.Int32 GetChildrenCount();

        IZArray GetChildrenZArray();

        void SetDirtyFlag(eZDirtyFlag eFlag);

        void Remove();

        void RemoveEx(System.Boolean vbOption = false);
    }

#if false // IZSceneDoc is built from 038's copy (interop.ValvaVik project)
    [ComImport()]
    [Guid("3845c6da-89d6-43f7-8b10-4be36e0e758b")]
    [TypeIdentifier()]
    public interface IZSceneDoc
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(20)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IZElement GetFirstChild();
    
        [DispId(23)]
        ZSelectionMgr SelectionMgr
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(23)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    
        [DispId(36)]
        ZConfigurationMgr ConfigurationMgr
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(36)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }
#endif

    [ComImport()]
    [Guid("63ac94cb-6f77-4640-8442-6891c61d006b")]
    public interface IZSceneDocProperty
    {
        [DispId(1)]
        eZLengthUnit LengthUnit
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            [param: In]
            set;
        }

        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        eZMassUnit DensityMassUnit { get; }

        eZLengthUnit DensityLengthUnit { get; }
    }

#if false // IZSceneElement is built from 038's copy (interop.ValvaVik project)
    [ComImport()]
    [Guid("75dcda23-5d9e-4d01-8049-2cfc7a1d40f9")]
    [TypeIdentifier()]
    public interface IZSceneElement
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(5)]
        System.Int32 GetInternallyLinkedElementsCount();
    
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(6)]
        [return: MarshalAs(UnmanagedType.Struct)]
        System.Object GetInternallyLinkedElements();
    
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(15)]
        void Unlink();
        
        /// <summary>
        /// The four out arrays run in parallel: entry i of label, value, type and unit all describe
        /// the same BOM row, and plCount gives the row count.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(30)]
        void ExportSelfBOM(out int plCount, [MarshalAs(UnmanagedType.Struct)] out System.Object pvarArrLabel, [MarshalAs(UnmanagedType.Struct)] out System.Object pvarArrValue, [MarshalAs(UnmanagedType.Struct)] out System.Object pvarArrType, [MarshalAs(UnmanagedType.Struct)] out System.Object pvarArrUnit);
    }
#endif

    [ComImport()]
    [Guid("3ef4ad5f-be10-4a79-868b-ccffbb2405b8")]
    public interface IZSelectionMgr
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.Struct)]
        System.Object GetSelectedElements();

        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        void AddElementToSelection(IZElement piElement, System.Boolean vbAppend = false);

        void RemoveElementFromSelection(IZElement piElement);

        void RemoveAllFromSelection();

        void SelectAllTopLevelElements();

        IZArray GetSelectedElementsZArray();

        System.Boolean SelectionsAvailable { get; }

        void HideSelectedElements();

        void UnhideAllElements();

        CZInteractor CreateInteractor();
    }

    [ComImport()]
    [Guid("05667879-65cd-4417-afb8-16e09a669d06")]
    public interface IZSheetMetalPart
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1)]
        void Unfold();
    
        [DispId(3)]
        System.Boolean IsFolded
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(3)]
            get;
        }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(5)]
        System.Int32 GetUnfoldConfiguration();

        /// <summary>
        /// Every value is returned through out parameters in one call, so a caller gets name, code,
        /// weight, gauge, thickness, K factor and minimum bend radius together.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(8)]
        void GetStockProperties([MarshalAs(UnmanagedType.BStr)] out System.String strName, [MarshalAs(UnmanagedType.BStr)] out System.String strCode, out System.Double pfWeight, out System.Int32 plGauge, out System.Double pdThickness, out System.Double pdKfactor, out System.Double pdMinBendRadius);

        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        System.Double Thickness { get; }

        IZElement GetFlatPart();

        void Refold();
    }

    [ComImport()]
    [Guid("48e2de8a-2705-42c2-a7a2-b4d63c8ccc0e")]
    public interface IZTDLayer
    {
        [DispId(1)]
        System.String Name
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
    }

    [ComImport()]
    [Guid("f73c75dd-4639-41ba-93fe-bf357a802a02")]
    public interface IZTDLayerMgr
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.Struct)]
        System.Object GetLayers();
    }

#if false // these are built from 038's copies (interop.ValvaVik project)
    /// <summary>
    /// These delegates and enums are matched to the program's type library by the identifier and
    /// full name given in each attribute.
    /// </summary>
    [TypeIdentifier("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik._IZCommandEvents_OnClickEventHandler")]
    public delegate void _IZCommandEvents_OnClickEventHandler();
    [TypeIdentifier("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik._IZCommandEvents_OnUpdateEventHandler")]
    public delegate void _IZCommandEvents_OnUpdateEventHandler();
    [TypeIdentifier("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZElementState")]
    public enum eZElementState
    {
        Z_SUPPRESSED = 0,
        Z_INVALID = 1,
        Z_HIDDEN = 2,
        Z_NOFACE = 3,
        Z_VALID = 4,
        /// <summary>
        /// This value is 0x10000000, one high bit, unlike the small sequential values before it.
        /// </summary>
        Z_LINKED = 268435456,
    }

    [TypeIdentifier("0C40AF17-BFB7-4746-B9E6-AE387A3FDDEF", "interop.ValvaVik.eZElementType")]
    public enum eZElementType
    {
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
        /// <summary>
        /// The values must match the program's numbering exactly, because elements report their
        /// Type as these raw integers.
        /// </summary>
        Z_ELEMENT_FEATURE_SWEEP_CUSTOMHOLE = 51,
    }
#endif
}
