/*
 * Dual COM interface for a scene document: it imports a model file as an element, exposes its
 * selection manager, and saves with a choice of link handling.
 */
namespace interop.ValvaVik {
    using System;
    using System.Runtime.InteropServices;
    using System.Security;
    using System.Security.Permissions;
    
    
    [Guid("3845C6DA-89D6-43F7-8B10-4BE36E0E758B")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [ComImport()]
    public interface IZSceneDoc {
        
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IZElement ImportModel([In()] [MarshalAs(UnmanagedType.BStr)] string bstrModelFileName, [In()] bool vbAsLinked);

        [DispId(23)]
        ZSelectionMgr SelectionMgr {
            [DispId(23)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Unlike IZDoc.SaveAs, this overload takes three arguments and is bound to DispId 39, so
        /// the two must not be confused.
        /// </summary>
        [DispId(39)]
        void SaveAs([In()] [MarshalAs(UnmanagedType.BStr)] string bstrFileName, [In()] eZLinksSaveOptions eLinksSaveOptions, [In()] bool vbForceOverwriteExisting);
    }
}
