/*
 * Declares a late-bound COM dispatch interface for a component. Through it, managed code reads the
 * component's application, shape and type, replaces its surface-finish object, and gets or sets
 * values keyed by two variant arguments. Every call goes through IDispatch::Invoke using the
 * member's DispId, so those numbers must match the server's, while member order does not matter.
 */
namespace DordaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// With ComImport and this Guid, instances are never created in managed code: a cast from a COM
    /// object asks the server for this interface ID, and the cast fails if the server does not
    /// support it.
    /// </summary>
    [Guid("00028F61-0000-0000-C000-000000200046")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface SurfaceFinishComponent
    {
        
        [DispId(65537)]
        object Application
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(65537)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(65538)]
        object Shape
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(65538)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(65539)]
        int Type
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(65539)]
            get;
        }
        
        /// <summary>
        /// Both accessors pass an IDispatch pointer wrapped as object, so callers cast the getter's
        /// result before using it.
        /// </summary>
        [DispId(1)]
        object SurfaceFinish
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1)]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }
        
        /// <summary>
        /// Exposed to other languages under the name Variable, this is a C# indexer whose two
        /// arguments travel as VARIANTs, so a boxed number or a string can be passed in either
        /// position.
        /// </summary>
        [DispId(65540)]
        [IndexerName("Variable")]
        object this[[MarshalAs(UnmanagedType.Struct)] object Type, [MarshalAs(UnmanagedType.Struct)] object Index]
        {
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(65540)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
            [DispId(65540)]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }
    }
}
