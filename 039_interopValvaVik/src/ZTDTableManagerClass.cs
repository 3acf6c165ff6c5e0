using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
	/// <summary>
	/// Rappresenta la classe COM ZTDTableManagerClass.
	/// </summary>
	/// <remarks>
	/// Classe <see cref="T:interop.ValvaVik.ZTDTableManagerClass" /> wrapper per l'oggetto COM ZTDTableManager.
	/// </remarks>
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
	[Guid("E36FDEA2-EA36-41B6-917B-55A33F445BA5")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class ZTDTableManagerClass : IZTDTableManager, ZTDTableManager
	{
		/// <summary>
		/// pbstrTemplateFilePath is passed by reference although it is marked In, so callers must
		/// supply a string variable. varPos is a VARIANT holding the table position.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void CreateTDTableFromTemplate([MarshalAs(UnmanagedType.Interface)][In] ZTDSheet piTDSheet, [MarshalAs(UnmanagedType.BStr)][In] ref string pbstrTemplateFilePath, [MarshalAs(UnmanagedType.Struct)][In] object varPos);
	}
}
