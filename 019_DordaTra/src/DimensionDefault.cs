/*
 * Declares a COM interface that the runtime binds to an existing IDispatch object, so each
 * property access becomes a late-bound call by dispatch ID.
 */
namespace DordaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("3DE0501E-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport]
    public interface DimensionDefault
    {
        /// <summary>
        /// Get and set share DispId 1, so the COM object tells them apart by the property-get or
        /// property-put invoke flag, not by ID.
        /// </summary>
        [DispId(1)]
        double AngularLocation { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)] [param: In] set; }

        [DispId(2)]
        bool UseAngularLocation { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)] [param: In] set; }
    }
}
