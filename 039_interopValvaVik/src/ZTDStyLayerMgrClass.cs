using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
// eZStyleType is the type library's name for the style-type enum that MIDL numbered 0531_0012.
using eZStyleType = interop.ValvaVik.__MIDL___MIDL_itf_ValvaVik_0001_0531_0012;

namespace interop.ValvaVik
{
	/// <summary>
	/// Rappresenta la classe COM ZTDStyLayerMgrClass.
	/// </summary>
	/// <remarks>
	/// Classe <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" /> wrapper per l'oggetto COM ZTDStyLayerMgr.
	/// </remarks>
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("ACBD37AD-05BA-45B1-AB08-F28BF0A0EF8A")]
	[ComImport]
	public class ZTDStyLayerMgrClass : IZTDLayerMgr, ZTDStyLayerMgr, IZTDStyleMgr
	{
		/// <summary>Rappresenta il metodo CreateLayer.</summary>
		/// <remarks>Il metodo CreateLayer è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		/// <param name="bstrName">bstrName.</param>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDStyLayer CreateLayer([MarshalAs(UnmanagedType.BStr)][In] string bstrName);

		/// <summary>Rappresenta il metodo GetLayers.</summary>
		/// <remarks>Il metodo GetLayers è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object GetLayers();

		/// <summary>Rappresenta il metodo RemoveLayer.</summary>
		/// <remarks>Il metodo RemoveLayer è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		/// <param name="lId">lId.</param>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void RemoveLayer([In] int lId);

		/// <summary>Rappresenta il metodo GetLayerByID.</summary>
		/// <remarks>Il metodo GetLayerByID è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		/// <param name="lId">lId.</param>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDStyLayer GetLayerByID([In] int lId);

		/// <summary>Rappresenta il metodo GetLayerByName.</summary>
		/// <remarks>Il metodo GetLayerByName è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		/// <param name="bstrName">bstrName.</param>
		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDStyLayer GetLayerByName([MarshalAs(UnmanagedType.BStr)][In] string bstrName);

		/// <summary>Rappresenta il metodo GetStyles.</summary>
		/// <remarks>Il metodo GetStyles è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		/// <param name="typeStyle">typeStyle.</param>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object GetStyles([ComAliasName("interop.ValvaVik.eZStyleType")][In] eZStyleType typeStyle);

		/// <summary>Rappresenta il metodo RemoveStyle.</summary>
		/// <remarks>Il metodo RemoveStyle è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		/// <param name="typeStyle">typeStyle.</param>
		/// <param name="lId">lId.</param>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void RemoveStyle([ComAliasName("interop.ValvaVik.eZStyleType")][In] eZStyleType typeStyle, [In] int lId);

		/// <summary>Rappresenta il metodo GetStyleByID.</summary>
		/// <remarks>Il metodo GetStyleByID è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		/// <param name="typeStyle">typeStyle.</param>
		/// <param name="lId">lId.</param>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IZTDStyle GetStyleByID([ComAliasName("interop.ValvaVik.eZStyleType")][In] eZStyleType typeStyle, [In] int lId);

		/// <summary>Rappresenta il metodo GetStyleByName.</summary>
		/// <remarks>Il metodo GetStyleByName è un metodo definito in <see cref="T:interop.ValvaVik.ZTDStyLayerMgrClass" />.</remarks>
		/// <param name="typeStyle">typeStyle.</param>
		/// <param name="bstrName">bstrName.</param>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IZTDStyle GetStyleByName([ComAliasName("interop.ValvaVik.eZStyleType")][In] eZStyleType typeStyle, [MarshalAs(UnmanagedType.BStr)][In] string bstrName);
	}
}
