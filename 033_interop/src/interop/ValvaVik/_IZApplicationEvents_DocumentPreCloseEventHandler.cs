/*
 * Handler signature run before a document closes, receiving that IZDoc.
 */
namespace interop.ValvaVik {
    using System.Runtime.InteropServices;
    
    
    public delegate void _IZApplicationEvents_DocumentPreCloseEventHandler([MarshalAs(UnmanagedType.Interface)] IZDoc pNewDoc);
}
