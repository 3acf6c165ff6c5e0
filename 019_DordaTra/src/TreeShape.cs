/*
 * Declares a late-bound COM dispatch interface for a shape node. It returns related objects, such
 * as its application, parent, child collections and instance and master shapes, as IDispatch
 * wrappers, and it exposes a name, a link path and many read-only boolean flags. It also looks up
 * values by int id, property name or body id. Strings travel as BSTRs, object values marked Struct
 * travel as VARIANTs, and several methods return data through out and ref parameters, so callers
 * must prepare those arguments before the call.
 */
namespace DordaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComConversionLoss marks that not all native type information is represented here. The IntPtr
    /// parameters below are passed as raw pointers without marshaling.
    /// </summary>
    [Guid("3DE04006-922D-11CF-AC2E-00A024581E5C")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComConversionLoss()]
    public interface TreeShape
    {
        
        [DispId(1)]
        object Application
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(2)]
        object Parent
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(2)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// ChildShapes and ChildShapesForInfo use different DispIds, 4 and 22, so they are separate
        /// server members even though both return dispatch objects.
        /// </summary>
        [DispId(4)]
        object ChildShapes
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(4)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(5)]
        object InstanceShape
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(5)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// Other languages see this indexer as DataObject. The first key is sent as an in-only BSTR
        /// and the second as a bool, and the setter sends a dispatch object along with the same
        /// pair of keys.
        /// </summary>
        [DispId(6)]
        [IndexerName("DataObject")]
        object this[[In()] [MarshalAs(UnmanagedType.BStr)] string Datatype, [In()] bool IsMaster]
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(6)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(6)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }
        
        [DispId(7)]
        bool IsParent
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(7)]
            get;
        }
        
        [DispId(8)]
        string FileGUID
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(8)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        /// <summary>
        /// Both accessors marshal the value as a BSTR, so a null managed string travels as a null
        /// BSTR.
        /// </summary>
        [DispId(9)]
        string Name
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(9)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(9)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// The getter is flagged FRestricted, which hides it from macro-language clients of the
        /// type library; C# code can still call it.
        /// </summary>
        [DispId(10)]
        int BREPSeek
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(10)]
            [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
            get;
        }
        
        /// <summary>
        /// DisplayFlag is declared as a pair of SpecialName methods sharing DispId 11 rather than
        /// as a property, so C# code calls get_DisplayFlag and set_DisplayFlag directly.
        /// </summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [SpecialName()]
        bool get_DisplayFlag();
        
        /// <summary>
        /// The new value is passed by ref, so the caller must supply an assigned bool variable, not
        /// a literal.
        /// </summary>
        [DispId(11)]
        [SpecialName()]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void set_DisplayFlag([In()] ref bool p0);
        
        [DispId(12)]
        int TSID
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(12)]
            get;
        }
        
        /// <summary>
        /// Takes an int whose parameter shares its name with the TSID property, and returns the
        /// match as a dispatch object typed object.
        /// </summary>
        [DispId(13)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        object LookupTreeShape([In()] int TSID);
        
        /// <summary>
        /// A getter that takes an argument, so C# code calls it as a method. IsMaster is passed by
        /// ref, like the DisplayFlag setter's value.
        /// </summary>
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [SpecialName()]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        object get_BOMPropertiesObject([In()] ref bool IsMaster);
        
        [DispId(15)]
        string ModelLinkPath
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(15)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(15)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispId(16)]
        object MasterTreeShape
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(16)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// The result is a VARIANT, so it arrives as a boxed value whose runtime type follows the
        /// variant type: for example, VT_BSTR becomes string and VT_R8 becomes double. Callers
        /// should test the type before casting.
        /// </summary>
        [DispId(17)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        object GetPropertyByName([In()] [MarshalAs(UnmanagedType.BStr)] string Name);
        
        [DispId(18)]
        bool ExcludeFlag
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(18)]
            get;
        }
        
        [DispId(19)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        string GetLinkedFileName2();
        
        [DispId(20)]
        bool IsPart
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(20)]
            get;
        }
        
        [DispId(21)]
        object IZElement
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(21)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(22)]
        object ChildShapesForInfo
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(22)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(23)]
        bool IncludedInBOM
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(23)]
            get;
        }
        
        /// <summary>
        /// pbAllLinkedInstance is out-only, while pbExpand is ref. C# therefore requires pbExpand
        /// to be assigned before the call, and the server may change both.
        /// </summary>
        [DispId(24)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void ExpansionStateInBOM(out bool pbAllLinkedInstance, ref bool pbExpand);

        [DispId(25)]
        bool IsMirror
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(25)]
            get;
        }
        
        [DispId(26)]
        bool IsPattern
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(26)]
            get;
        }
        
        [DispId(27)]
        bool IsProfile
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(27)]
            get;
        }
        
        [DispId(28)]
        bool IsWire
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(28)]
            get;
        }
        
        [DispId(29)]
        bool IsInValidForInfo
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(29)]
            get;
        }
        
        /// <summary>
        /// nQtyType is out-only, while dQtyNum and csQty are ref and must be assigned first. csQty
        /// is marshaled as a BSTR in both directions, so a different string can come back.
        /// </summary>
        [DispId(30)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void QualityInfo(out int nQtyType, ref double dQtyNum, [MarshalAs(UnmanagedType.BStr)] ref string csQty);
        
        /// <summary>
        /// Both arguments are raw IntPtr values that the marshaler passes through unchanged, so the
        /// caller must supply and interpret the memory they point to. Only the first is marked Out.
        /// </summary>
        [DispId(31)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void GetBodyIDsIncludedAndExcludedInBOM([Out()] IntPtr BodyIDsIncludedInBOM, IntPtr BodyIDsExcludedInBOM);
        
        /// <summary>
        /// A getter with two arguments, so C# code calls it as a method. The body id is a uint and
        /// cannot be negative, and the VARIANT result arrives as a boxed value, as with
        /// GetPropertyByName.
        /// </summary>
        [DispId(32)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [SpecialName()]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        object get_GetBodyPropertyByNameByBodyID([In()] uint ulBodyID, [In()] [MarshalAs(UnmanagedType.BStr)] string Name);
        
        /// <summary>
        /// This and the flags after it are read-only bool getters. Dispatch calls carry them as
        /// VARIANT_BOOL, where true is -1 and false is 0.
        /// </summary>
        [DispId(33)]
        bool IsEngPartExportBodies2BOMXML
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(33)]
            get;
        }
        
        [DispId(34)]
        bool IsAsmFeatContainer
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(34)]
            get;
        }
        
        [DispId(35)]
        bool IsPipeAssemblyShape
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(35)]
            get;
        }
        
        [DispId(36)]
        bool Is3DCurveGroupUnderPipeAssemblyShape
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(36)]
            get;
        }
        
        [DispId(37)]
        bool IsConnectorGroupUnderPipeAssemblyShape
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(37)]
            get;
        }
        
        [DispId(38)]
        bool IsRoutingGroupUnderPipeAssemblyShape
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(38)]
            get;
        }
    }
}
