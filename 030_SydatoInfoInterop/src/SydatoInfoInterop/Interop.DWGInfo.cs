/*
 * Declares the COM dispatch interface for reading a DWG or DXF drawing: open it by path, list its
 * xref paths, then close it.
 */
using System.Runtime.InteropServices;

namespace SydatoInfoInterop
{
    [TypeIdentifier]
    [Guid("5DE840FC-C447-4DE7-8D90-DE3615F1497E")]
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IDWGInfo
    {
        [DispId(3)]
        bool OpenFile(
            [In][MarshalAs(UnmanagedType.BStr)] string DwgFileName);
        [DispId(9)]
        void CloseFile();
        /// <summary>
        /// The SAFEARRAY of BSTR returned by this call is marshaled into a string array.
        /// </summary>
        [DispId(30)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_BSTR)]
        string[] GetXrefInfos();
    }

}
