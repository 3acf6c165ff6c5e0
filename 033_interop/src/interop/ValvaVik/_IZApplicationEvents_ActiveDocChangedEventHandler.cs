/*
 * Handler signature for active-document changes, which receives the new document as IZDoc.
 */
namespace interop.ValvaVik {
    using System.Runtime.InteropServices;
    
    
    public delegate void _IZApplicationEvents_ActiveDocChangedEventHandler([In()] [MarshalAs(UnmanagedType.Interface)] IZDoc piNewDoc);
}
