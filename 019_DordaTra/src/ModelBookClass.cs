/*
 * Creatable COM class wrapper for a model book. save, SaveAs and Close are extern members that the
 * runtime forwards to the underlying COM object, and events arrive through the DModelBookEvents
 * source interface.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Security.Permissions;
namespace DordaTra
{
	/// <summary>
	/// ComImport on a class marked FCanCreate lets new ModelBookClass() create the COM object from
	/// this Guid. ComSourceInterfaces names the event interface in a null-terminated list.
	/// </summary>
	[ComImport()]
	[ClassInterface(ClassInterfaceType.None)]
	[ComSourceInterfaces("DordaTra.DModelBookEvents\0\0")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("3DE05009-922D-11CF-AC2E-00A024581E5C")]
	public class ModelBookClass : IModelBookDispatch, ModelBook, DModelBookEvents_Event
	{
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void save();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[DispId(7)]
		public virtual extern void SaveAs([In()] [MarshalAs(UnmanagedType.BStr)] string szNewFileName);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[DispId(8)]
		public virtual extern void Close([In()] bool saveChanges, [In()] [MarshalAs(UnmanagedType.BStr)] string filename);
	}
}
