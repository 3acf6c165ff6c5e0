/*
 * Declares a dispatch-only COM interface for reading a BOM component, whose related objects arrive
 * as untyped dispatch wrappers and whose Type is a plain int. Each member binds by DispId and the
 * interface by its Guid, so those must match the server.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DordaTra
{
    [ComImport, Guid("3DE04026-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface BOMComponent
    {
        [DispId(0x10001)]
        object Application { [return: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.InternalCall)][DispId(0x10001)] get; }
        [DispId(0x10002)]
        object Shape { [return: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.InternalCall)][DispId(0x10002)] get; }
        [DispId(0x10003)]
        int Type { [MethodImpl(MethodImplOptions.InternalCall)][DispId(0x10003)] get; }
        [DispId(1)]
        object BOMTable { [return: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.InternalCall)][DispId(1)] get; }

        /// <summary>
        /// The indexer compiles to get_Variable and set_Variable under DispId 0x10004; both keys go
        /// as VARIANTs, so any boxed value fits, and reads return an untyped wrapper the caller
        /// must cast.
        /// </summary>
        [IndexerName("Variable")]
        [DispId(0x10004)]
        object this[[MarshalAs(UnmanagedType.Struct)] object Type, [MarshalAs(UnmanagedType.Struct)] object Index] { [return: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(0x10004)] get; [param: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(0x10004)] set; }
    }
}
