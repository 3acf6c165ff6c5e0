/*
 * Wraps a creatable COM object that serves both as a drawing layer and as a style. It implements
 * IZTDLayer and IZTDStyle explicitly, so each interface's members are reached only through a
 * reference of that interface type.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
	[Guid("236D0967-08E6-4F3A-A58D-EA70A000F7EF")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class ZTDStyLayerClass : IZTDLayer, ZTDStyLayer, IZTDStyle
	{
		/// <summary>
		/// Explicit implementation lets one class carry both IZTDStyle.Name and IZTDLayer.Name,
		/// even though each sits at DispId 1 of its own interface.
		/// </summary>
		extern string IZTDStyle.Name
		{
			// The name is returned as a BSTR.
			[DispId(1)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[DispId(1)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			set;
		}

		/// <summary>
		/// Only a getter is declared, so the Id cannot be set through IZTDStyle.
		/// </summary>
		extern int IZTDStyle.Id
		{
			[DispId(2)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
		}

		/// <summary>
		/// The layer's name: DispId 1 of IZTDLayer, as IZTDStyle.Name is DispId 1 of IZTDStyle.
		/// </summary>
		extern string IZTDLayer.Name
		{
			[DispId(1)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			// The new name is passed in as a BSTR.
			[DispId(1)]
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			set;
		}
	}
}
