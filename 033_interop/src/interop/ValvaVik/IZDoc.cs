/*
 * Dual COM interface for saving, saving under a file name, reading the name and modified state,
 * and closing a document owned by the COM server.
 */
namespace interop.ValvaVik {
    using System;
    using System.Runtime.InteropServices;
    using System.Security;
    using System.Security.Permissions;
    
    
    /// <summary>
    /// Declaration order fixes the vtable slots used for early-bound calls, while each DispId
    /// serves late-bound IDispatch calls, so keep both unchanged.
    /// </summary>
    [Guid("408F2326-F171-443B-A9EF-4AB250A2B1A8")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [ComImport()]
    public interface IZDoc {
        
        [DispId(3)]
        void Save();
        
        [DispId(4)]
        void SaveAs([In()] [MarshalAs(UnmanagedType.BStr)] string bstrFileName);
        
        [DispId(5)]
        string Name {
            [DispId(5)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        [DispId(10)]
        bool Modified {
            [DispId(10)]
            get;
        }
        
        [DispId(17)]
        void Close2([In()] bool vbCloseImmediately);
    }
}
