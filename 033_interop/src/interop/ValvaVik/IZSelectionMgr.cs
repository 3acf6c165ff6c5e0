/*
 * Dual COM interface that hands back the current selection as a VARIANT marshalled to object, so
 * callers must check its runtime type before casting.
 */
namespace interop.ValvaVik {
    using System;
    using System.Runtime.InteropServices;
    using System.Security;
    using System.Security.Permissions;
    
    
    [Guid("3EF4AD5F-BE10-4A79-868B-CCFFBB2405B8")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [ComImport()]
    public interface IZSelectionMgr {
        
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSelectedElements();
    }
}
