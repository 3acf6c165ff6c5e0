// --------------------------------------------------------------------------------------------------------------------
// <summary>
//   Restates the declaration of ICxApp object to support proper masquerading between COM local and remote as we have
//   no IDL file available. In addition, removes a mismatch between the Midl compiler and what the C# 4.0 compiler
//   expects for generating the PIA for the TLB correctly.
// </summary>
// --------------------------------------------------------------------------------------------------------------------

namespace SYDATO.EB.Interop
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Provides graphical user interface and execution control of the sub commands available for the user.
    /// Provides the direct interface to execute commands and receive results by third party programs.
    /// </summary>
    [Guid("CEA53B4E-7B04-41F0-825B-F8847A559DED")]
    [ComImport]
    public interface ICxApp
    {
        /// <summary>
        /// The Open a document button on the File menu is the equivalent of this method.<p />
        /// Disposition of command pipeline with files is also managed by this mechanism.
        /// </summary>
        /// <param name="i_bsFormatOpenString">
        /// Valid Directory\path\sample.cxp or sample.cxl or ex "c:\\apsrun\\sample.cxl;/* Compress;*\/c:\\test\\sample2.cxp;/* Expand;*\/"
        /// </param>
        /// <param name="i_vbSync">
        /// Use false to invoke asynchronous operation. Use true to wait until the operation is complete.
        /// </param>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void OpenFile([MarshalAs(UnmanagedType.BStr), In] string i_bsFormatOpenString = "0", [In] bool i_vbSync = false);

        /// <summary>
        /// Closes the specified document window. The file will be closed, without a save/discard dialog being displayed, so any
        /// changes that were not saved will be lost.
        /// </summary>
        /// <param name="i_ipDocument">
        /// Pointer to document object to be closed. You can perform this operation on the Documents collection instead.
        /// </param>
        /// <param name="i_vbSync">
        /// Use false to invoke asynchronous operation. Use true to wait until the operation is complete.
        /// </param>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void CloseFile([Optional, MarshalAs(UnmanagedType.Interface), In] ICxDocument i_ipDocument, [In] bool i_vbSync = false);

        /// <summary>
        /// Saves the document.
        /// </summary>
        /// <param name="i_iType">
        /// see ICSysCmdType. for values supported by this function.
        /// CX_CMDTYPE_SAVE = 0,
        /// CX_CMDTYPE_SAVE_AS = 2,
        /// CX_CMDTYPE_EXPORT = 1,
        /// CX_CMDTYPE_EXPORT_WITH_REF = 3,
        /// CX_CMDTYPE_VIEW_2DDRAWING_SAVE = 4,
        /// CX_CMDTYPE_VIEW_2DDRAWING_EXPORT = 5,
        /// CX_CMDTYPE_VIEW_3DDRAWING_SAVE = 6,
        /// CX_CMDTYPE_VIEW_3DDRAWING_EXPORT = 7,
        /// CX_CMDTYPE_VIEW_3DIMAGE_EXPORT = 8,
        /// CX_CMDTYPE_VIEW_2DIMAGE_EXPORT = 9,
        /// CX_CMDTYPE_SAVE_CLOUD = 10,
        /// CX_CMDTYPE_SAVE_AS_CLOUD = 11,
        /// CX_CMDTYPE_COM_EXPORT = 17,
        /// CX_CMDTYPE_SAVE_EXTERNALSEARCH_METADATA
        /// </param>
        /// <param name="i_bsFilePathName">
        /// File name and path to save the document as.
        /// </param>
        /// <param name="i_vbSync">
        /// Use false to invoke asynchronous operation. Use true to wait until the operation is complete.
        /// </param>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void SaveFile([In] int i_iType, [MarshalAs(UnmanagedType.BStr), In] string i_bsFilePathName = "0", [In] bool i_vbSync = false);
    }
}
