/*
 * Handler signature for document opening, given the opened document as IZDoc.
 */
namespace interop.ValvaVik {
    using System.Runtime.InteropServices;
    
    
    public delegate void _IZApplicationEvents_DocumentOpenedEventHandler([In()] [MarshalAs(UnmanagedType.Interface)] IZDoc piNewDoc);
}
