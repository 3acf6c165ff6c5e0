/*
 * Wraps a creatable COM sheet object that holds drawing views. It lists and counts them, creates
 * standard or general views from a scene document, hides or shows elements per view, returns the
 * sheet text and redraws. ComSourceInterfaces lets .NET handlers subscribe to the sheet's events.
 * Each creator comes in three forms: direction vectors passed as VARIANTs, the same with an
 * explicit scale type and factor, and a COM variant that passes the vectors as pointers to
 * doubles.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace interop.ValvaVik
{
	/// <summary>
	/// Rappresenta la classe COM ZTDSheetClass.
	/// </summary>
	/// <remarks>
	/// Classe <see cref="T:interop.ValvaVik.ZTDSheetClass" /> wrapper per l'oggetto COM ZTDSheet.
	/// </remarks>
	[ComSourceInterfaces("interop.ValvaVik._IZTDSheetEvents\0\0")]
	[Guid("0D9FB6DB-C48D-47AB-BE7D-50F44166175A")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
	[ComImport]
	public class ZTDSheetClass : IZTDSheet, ZTDSheet, _IZTDSheetEvents_Event
	{
		/// <summary>
		/// The views come back as an untyped VARIANT, so callers must cast the object themselves.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object GetTDViews();

		/// <summary>
		/// The count is returned directly, so it can be read without fetching and unpacking the
		/// views VARIANT.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetTDViewsCount();

		/// <summary>
		/// Both direction vectors are passed as VARIANTs, so any array the caller builds is boxed
		/// as an object. lConfigID is forwarded as a plain 32-bit int.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDView CreateStandardTDView([MarshalAs(UnmanagedType.Interface)][In] IZSceneDoc piScene, [In] int lConfigID, [ComAliasName("interop.ValvaVik.eZTDViewType")][In] eZTDViewType eViewType, [MarshalAs(UnmanagedType.Struct)][In] object varFrontLookVec, [MarshalAs(UnmanagedType.Struct)][In] object varFrontUpVec);

		/// <summary>
		/// Same as CreateStandardTDView but without an eZTDViewType argument.
		/// </summary>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDView CreateGeneralTDView([MarshalAs(UnmanagedType.Interface)][In] IZSceneDoc piScene, [In] int lConfigID, [MarshalAs(UnmanagedType.Struct)][In] object varFrontLookVec, [MarshalAs(UnmanagedType.Struct)][In] object varFrontUpVec);

		/// <summary>
		/// Takes no arguments and returns nothing, with DispId 11.
		/// </summary>
		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void StartUndoTransaction();

		/// <summary>
		/// Takes no arguments and returns nothing, with DispId 12.
		/// </summary>
		[DispId(12)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void EndUndoTransaction();

		/// <summary>
		/// Takes no arguments and returns nothing, with DispId 13.
		/// </summary>
		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void AbortUndoTransaction();

		/// <summary>
		/// Unlike CreateStandardTDView, the vectors are passed by reference as doubles. The runtime
		/// hands the COM object a pointer to the caller's first double instead of a VARIANT.
		/// </summary>
		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDView CreateStandardTDViewCOM([MarshalAs(UnmanagedType.Interface)][In] IZSceneDoc piScene, [In] int lConfigID, [ComAliasName("interop.ValvaVik.eZTDViewType")][In] eZTDViewType eViewType, [In] ref double pdFrontLookVec, [In] ref double pdFrontUpVec);

		/// <summary>
		/// Pointer-based form of CreateGeneralTDView: each vector is passed as a reference to a
		/// double, not as a VARIANT.
		/// </summary>
		[DispId(15)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDView CreateGeneralTDViewCOM([MarshalAs(UnmanagedType.Interface)][In] IZSceneDoc piScene, [In] int lConfigID, [In] ref double pdFrontLookVec, [In] ref double pdFrontUpVec);

		/// <summary>Rappresenta il metodo AutoItemBubbleView.</summary>
		/// <remarks>Il metodo AutoItemBubbleView è un metodo definito in <see cref="T:interop.ValvaVik.ZTDSheetClass" />.</remarks>
		[DispId(16)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void AutoItemBubbleView([MarshalAs(UnmanagedType.Interface)][In] ZTDView piZTDView, [MarshalAs(UnmanagedType.Interface)][In] ZBOMTableDefinition piZBOM);

		/// <summary>
		/// The elements and the views are both passed as VARIANTs, so the caller packs each set
		/// into an object before the call.
		/// </summary>
		[DispId(17)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void HideElementsInViews([MarshalAs(UnmanagedType.Struct)][In] object varArrElements, [In][MarshalAs(UnmanagedType.Struct)] object varArrViews);

		/// <summary>
		/// Takes the same two VARIANT arguments as HideElementsInViews, in the same order.
		/// </summary>
		[DispId(18)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ShowElementsInViews([MarshalAs(UnmanagedType.Struct)][In] object varArrElements, [In][MarshalAs(UnmanagedType.Struct)] object varArrViews);

		/// <summary>
		/// Takes no arguments, so it applies to the sheet's views as a whole.
		/// </summary>
		[DispId(19)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ShowAllElementsOnSheetViews();

		/// <summary>
		/// Extends CreateStandardTDView with two final arguments, an eZTDViewScaleType and a double
		/// scaleFactor, passed by value.
		/// </summary>
		[DispId(21)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDView CreateStandardTDViewWithScale([MarshalAs(UnmanagedType.Interface)][In] IZSceneDoc piScene, [In] int lConfigID, [ComAliasName("interop.ValvaVik.eZTDViewType")][In] eZTDViewType eViewType, [MarshalAs(UnmanagedType.Struct)][In] object varFrontLookVec, [MarshalAs(UnmanagedType.Struct)][In] object varFrontUpVec, [ComAliasName("interop.ValvaVik.eZTDViewScaleType")][In] eZTDViewScaleType eScaleType, [In] double scaleFactor);

		/// <summary>
		/// Extends CreateGeneralTDView with the same two scale arguments as
		/// CreateStandardTDViewWithScale.
		/// </summary>
		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZTDView CreateGeneralTDViewWithScale([MarshalAs(UnmanagedType.Interface)][In] IZSceneDoc piScene, [In] int lConfigID, [MarshalAs(UnmanagedType.Struct)][In] object varFrontLookVec, [MarshalAs(UnmanagedType.Struct)][In] object varFrontUpVec, [ComAliasName("interop.ValvaVik.eZTDViewScaleType")][In] eZTDViewScaleType eScaleType, [In] double scaleFactor);

		/// <summary>
		/// Unlike GetTDViews, the result is typed as a ZArray interface rather than a VARIANT.
		/// </summary>
		[DispId(23)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ZArray GetSheetText();

		/// <summary>
		/// Takes no arguments and returns nothing.
		/// </summary>
		[DispId(25)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Redraw();
	}
}
