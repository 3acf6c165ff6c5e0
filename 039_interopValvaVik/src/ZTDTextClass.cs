/*
 * Wraps a creatable text object whose style and layer are read and written through paired get_ and
 * set_ methods. SpecialName marks these methods as property accessors. Each pair shares one
 * DispId.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
	/// <summary>
	/// Rappresenta la classe COM ZTDTextClass.
	/// </summary>
	/// <remarks>
	/// Classe <see cref="T:interop.ValvaVik.ZTDTextClass" /> wrapper per l'oggetto COM ZTDText.
	/// </remarks>
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("69C8270B-1973-45DB-840D-C08DD8FBE34D")]
	[ComImport]
	public class ZTDTextClass : IZTDText, ZTDText
	{
		/// <summary>Rappresenta la proprietà Style.</summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IZTDStyle get_Style();

		/// <summary>
		/// The setter takes an int while get_Style returns an IZTDStyle interface, so the value
		/// written and the value read have different types at DispId 1.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		public virtual extern void set_Style([In] int ppiStyle);

		/// <summary>
		/// Returns the layer as a ZTDStyLayer interface.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDStyLayer get_Layer();

		/// <summary>
		/// As with set_Style, the layer is written as an int but read back as a ZTDStyLayer, both
		/// at DispId 2.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		public virtual extern void set_Layer([In] int ppiLayer);
	}
}
