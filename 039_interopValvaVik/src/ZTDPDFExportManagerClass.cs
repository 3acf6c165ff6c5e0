/*
 * Wraps a creatable COM object that writes PDF files from one drawing, one sheet, or several
 * sheets collected in a ZArray. It also exposes a switch, ForceTrueRepresentation, read by the
 * object itself. Each extern method is forwarded by the runtime to the COM object, and file names
 * are passed as BSTRs.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
	/// <summary>
	/// Rappresenta la classe COM ZTDPDFExportManagerClass.
	/// </summary>
	/// <remarks>
	/// Classe <see cref="T:interop.ValvaVik.ZTDPDFExportManagerClass" /> wrapper per l'oggetto COM ZTDPDFExportManager.
	/// </remarks>
	[Guid("C0B019B2-7A6A-42DC-B77D-08C9794E162E")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
	[ComImport]
	public class ZTDPDFExportManagerClass : IZTDPDFExportManager, ZTDPDFExportManager
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ExportDrawing([In][MarshalAs(UnmanagedType.BStr)] string bstrFileName);

		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ExportSheet([MarshalAs(UnmanagedType.Interface)][In] ZTDSheet piSheet, [In][MarshalAs(UnmanagedType.BStr)] string bstrFileName);

		/// <summary>
		/// The sheets are passed as a single ZArray interface pointer, not as a VARIANT array.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ExportMultiSheet([MarshalAs(UnmanagedType.Interface)][In] ZArray piSheets, [In][MarshalAs(UnmanagedType.BStr)] string bstrFileName);

		/// <summary>
		/// The flag is declared as an int rather than a bool, so it travels as a 32-bit integer.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ForceTrueRepresentation([In] int bForceTrueRep);
	}
}
