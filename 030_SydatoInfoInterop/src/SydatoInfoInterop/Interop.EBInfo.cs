/*
 * Declares the COM dispatch interface for reading EB design files: open by path, list xref paths
 * and 3D file paths, then close.
 */
using System.Runtime.InteropServices;

namespace SydatoInfoInterop
{
    [TypeIdentifier]
    [Guid("6C8CD4C6-172B-4A33-A912-4D65ACCF01B6")]
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IEBInfo
    {
        /// <summary>
        /// Calls go through IDispatch by these DispId numbers, so each one has to match the COM
        /// server's own.
        /// </summary>
        [DispId(2)]
        bool OpenFile(
            [In][MarshalAs(UnmanagedType.BStr)] string EbFileName);
        [DispId(6)]
        void CloseFile();
        [DispId(21)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_BSTR)]
        string[] GetXrefInfos();

        /// <summary>
        /// The 3D file paths come back as a SAFEARRAY of BSTR, marshaled into a string array.
        /// </summary>
        [DispId(22)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_BSTR)]
        string[] Get3DFileInfo();

    }
}
