/*
 * Handler signature for document destruction notices, passed the IZDoc concerned.
 */
namespace interop.ValvaVik {
    using System.Runtime.InteropServices;
    
    
    public delegate void _IZDocEvents_DocDestroyNotifyEventHandler([In()] [MarshalAs(UnmanagedType.Interface)] IZDoc piDoc);
}
