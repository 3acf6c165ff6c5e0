/*
 * Declares a dispatch-only COM interface for a BOM node whose inclusion flag and entity type are
 * read and written per tree shape, and that shape is passed each time as an IDispatch pointer.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DordaTra
{
    [ComImport, Guid("3DE0400C-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface BOMSlaveNode
    {
        /// <summary>
        /// Indexed by a tree shape rather than a number, so inclusion is read or set for one shape
        /// at a time.
        /// </summary>
        [IndexerName("IncludeInBOM"), DispId(1)]
        bool this[[In, MarshalAs(UnmanagedType.IDispatch)] object pTreeShapeDisp] { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(1)] get; [param: In][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(1)] set; }
        /// <summary>
        /// Shares DispId 2 with set_BOMEntityType below, forming one parameterized property; an
        /// indexer can't carry it, because IncludeInBOM already takes the same single object
        /// parameter and C# allows one indexer per parameter list.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName]
        EBOMEntityType get_BOMEntityType([In, MarshalAs(UnmanagedType.IDispatch)] object pTreeShapeDisp);
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName]
        void set_BOMEntityType([In, MarshalAs(UnmanagedType.IDispatch)] object pTreeShapeDisp, [In] EBOMEntityType p1);
        [DispId(3)]
        EAssemblyState AssemblyState { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(3)] get; [param: In][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(3)] set; }
        [DispId(4)]
        object CustomPropCollection { [return: MarshalAs(UnmanagedType.IDispatch)][DispId(4)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] get; }
    }
}
