/*
 * Wraps a creatable COM object that writes either a whole drawing or one sheet to a file in a
 * chosen export type, and that sets and reads whether DWG/DXF output follows the view scale. Each
 * method is an extern runtime call, so the CLR forwards it to the COM object. With no class
 * interface generated, the members are reached through the implemented interfaces.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
	/// <summary>
	/// Rappresenta la classe COM ZTDExportControlClass.
	/// </summary>
	/// <remarks>
	/// Classe <see cref="T:interop.ValvaVik.ZTDExportControlClass" /> wrapper per l'oggetto COM ZTDExportControl.
	/// </remarks>
	[Guid("AA579F65-E84B-4C0E-BA2A-B83B2F73927E")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
	[ComImport]
	public class ZTDExportControlClass : IZTDExportControl, ZTDExportControl
	{
		/// <summary>
		/// FHidden keeps this method out of type-library browsers. The file name is passed as a
		/// BSTR.
		/// </summary>
		[DispId(1)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Export([In][MarshalAs(UnmanagedType.BStr)] string bstrFileName, [ComAliasName("interop.ValvaVik.eZExportDrawingType")][In] eZExportDrawingType eExportType);

		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ExportSheet([MarshalAs(UnmanagedType.Interface)][In] ZTDSheet piSheet, [MarshalAs(UnmanagedType.BStr)][In] string bstrFileName, [ComAliasName("interop.ValvaVik.eZExportDrawingType")][In] eZExportDrawingType eExportType);

		[DispId(15)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetDwgDxfBasedOnViewScale([In] bool bBasedOnViewScale, [In] double Scale);

		/// <summary>
		/// Both results come back through out parameters instead of a return value, in the same
		/// order as the arguments of SetDwgDxfBasedOnViewScale.
		/// </summary>
		[DispId(16)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetDwgDxfBasedOnViewScale([Out] out bool pbBasedOnViewScale, out double pScale);
	}
}
