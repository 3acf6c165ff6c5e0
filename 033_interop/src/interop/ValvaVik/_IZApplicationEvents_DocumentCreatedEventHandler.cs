/*
 * Handler signature for document creation, given the created document as IZDoc.
 */
namespace interop.ValvaVik {
    using System.Runtime.InteropServices;
    
    
    public delegate void _IZApplicationEvents_DocumentCreatedEventHandler([In()] [MarshalAs(UnmanagedType.Interface)] IZDoc piNewDoc);
}
